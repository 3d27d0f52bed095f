<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowMultiFileTest
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblFolder = New System.Windows.Forms.Label
        Me.txtFolder = New System.Windows.Forms.TextBox
        Me.btnBrowse = New System.Windows.Forms.Button
        Me.lblExtension = New System.Windows.Forms.Label
        Me.txtExtension = New System.Windows.Forms.TextBox
        Me.btnRun = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.tblResults = New CodeTable
        Me.colFile = New CodeTable.Column
        Me.colResult = New CodeTable.Column
        Me.colLine = New CodeTable.Column
        Me.colColumn = New CodeTable.Column
        Me.colMessage = New CodeTable.Column
        Me.lblSummary = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'lblFolder
        '
        Me.lblFolder.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblFolder.Location = New System.Drawing.Point(8, 8)
        Me.lblFolder.Name = "lblFolder"
        Me.lblFolder.Size = New System.Drawing.Size(80, 21)
        Me.lblFolder.TabIndex = 7
        Me.lblFolder.Text = "Folder:"
        Me.lblFolder.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtFolder
        '
        Me.txtFolder.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtFolder.Location = New System.Drawing.Point(88, 8)
        Me.txtFolder.Name = "txtFolder"
        Me.txtFolder.Size = New System.Drawing.Size(400, 21)
        Me.txtFolder.TabIndex = 0
        '
        'btnBrowse
        '
        Me.btnBrowse.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnBrowse.Location = New System.Drawing.Point(496, 2)
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.Size = New System.Drawing.Size(96, 32)
        Me.btnBrowse.TabIndex = 1
        Me.btnBrowse.Text = "Browse..."
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'lblExtension
        '
        Me.lblExtension.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblExtension.Location = New System.Drawing.Point(8, 40)
        Me.lblExtension.Name = "lblExtension"
        Me.lblExtension.Size = New System.Drawing.Size(80, 21)
        Me.lblExtension.TabIndex = 8
        Me.lblExtension.Text = "Extension:"
        Me.lblExtension.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtExtension
        '
        Me.txtExtension.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtExtension.Location = New System.Drawing.Point(88, 40)
        Me.txtExtension.Name = "txtExtension"
        Me.txtExtension.Size = New System.Drawing.Size(96, 21)
        Me.txtExtension.TabIndex = 2
        Me.txtExtension.Text = "txt"
        '
        'btnRun
        '
        Me.btnRun.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRun.Location = New System.Drawing.Point(496, 40)
        Me.btnRun.Name = "btnRun"
        Me.btnRun.Size = New System.Drawing.Size(96, 32)
        Me.btnRun.TabIndex = 3
        Me.btnRun.Text = "Run"
        Me.btnRun.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClose.Location = New System.Drawing.Point(600, 2)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(96, 32)
        Me.btnClose.TabIndex = 4
        Me.btnClose.Text = "Close"
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'tblResults
        '
        Me.tblResults.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.tblResults.ColumnPadding = 5
        Me.tblResults.Columns.Add(Me.colFile)
        Me.tblResults.Columns.Add(Me.colResult)
        Me.tblResults.Columns.Add(Me.colLine)
        Me.tblResults.Columns.Add(Me.colColumn)
        Me.tblResults.Columns.Add(Me.colMessage)
        Me.tblResults.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblResults.HeaderPadding = 4
        Me.tblResults.Location = New System.Drawing.Point(8, 80)
        Me.tblResults.Mode = CodeTable.SelectionMode.Highlight
        Me.tblResults.Name = "tblResults"
        Me.tblResults.RowPadding = 3
        Me.tblResults.Size = New System.Drawing.Size(688, 256)
        Me.tblResults.TabIndex = 5
        Me.tblResults.TableBackColor = System.Drawing.Color.White
        '
        'colFile
        '
        Me.colFile.Align = CodeTable.ColumnAlign.Left
        Me.colFile.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colFile.ExpandToContents = True
        Me.colFile.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colFile.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colFile.MinWidth = 8
        Me.colFile.Resizable = False
        Me.colFile.Title = "File"
        Me.colFile.Width = 64
        '
        'colResult
        '
        Me.colResult.Align = CodeTable.ColumnAlign.Left
        Me.colResult.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colResult.ExpandToContents = True
        Me.colResult.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colResult.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colResult.MinWidth = 8
        Me.colResult.Resizable = False
        Me.colResult.Title = "Result"
        Me.colResult.Width = 64
        '
        'colLine
        '
        Me.colLine.Align = CodeTable.ColumnAlign.Left
        Me.colLine.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colLine.ExpandToContents = True
        Me.colLine.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colLine.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colLine.MinWidth = 8
        Me.colLine.Resizable = False
        Me.colLine.Title = "Line"
        Me.colLine.Width = 64
        '
        'colColumn
        '
        Me.colColumn.Align = CodeTable.ColumnAlign.Left
        Me.colColumn.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colColumn.ExpandToContents = True
        Me.colColumn.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colColumn.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colColumn.MinWidth = 8
        Me.colColumn.Resizable = False
        Me.colColumn.Title = "Column"
        Me.colColumn.Width = 64
        '
        'colMessage
        '
        Me.colMessage.Align = CodeTable.ColumnAlign.Left
        Me.colMessage.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colMessage.ExpandToContents = True
        Me.colMessage.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colMessage.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colMessage.MinWidth = 8
        Me.colMessage.Resizable = True
        Me.colMessage.Title = "Message"
        Me.colMessage.Width = 64
        '
        'lblSummary
        '
        Me.lblSummary.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lblSummary.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.lblSummary.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSummary.Location = New System.Drawing.Point(8, 344)
        Me.lblSummary.Name = "lblSummary"
        Me.lblSummary.Size = New System.Drawing.Size(688, 24)
        Me.lblSummary.TabIndex = 6
        Me.lblSummary.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WindowMultiFileTest
        '
        Me.AcceptButton = Me.btnRun
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.ClientSize = New System.Drawing.Size(704, 376)
        Me.Controls.Add(Me.lblFolder)
        Me.Controls.Add(Me.txtFolder)
        Me.Controls.Add(Me.btnBrowse)
        Me.Controls.Add(Me.lblExtension)
        Me.Controls.Add(Me.txtExtension)
        Me.Controls.Add(Me.btnRun)
        Me.Controls.Add(Me.btnClose)
        Me.Controls.Add(Me.tblResults)
        Me.Controls.Add(Me.lblSummary)
        Me.KeyPreview = True
        Me.MinimizeBox = False
        Me.Name = "WindowMultiFileTest"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Multiple File Test"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblFolder As System.Windows.Forms.Label
    Friend WithEvents txtFolder As System.Windows.Forms.TextBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents lblExtension As System.Windows.Forms.Label
    Friend WithEvents txtExtension As System.Windows.Forms.TextBox
    Friend WithEvents btnRun As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents tblResults As CodeTable
    Friend WithEvents colFile As CodeTable.Column
    Friend WithEvents colResult As CodeTable.Column
    Friend WithEvents colLine As CodeTable.Column
    Friend WithEvents colColumn As CodeTable.Column
    Friend WithEvents colMessage As CodeTable.Column
    Friend WithEvents lblSummary As System.Windows.Forms.Label
End Class
