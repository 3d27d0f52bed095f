Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowLog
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
        Me.ltMain = New TorrolinLayoutTable()
        Me.cellHeader = New TorrolinLayoutCell()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cellTable = New TorrolinLayoutCell()
        Me.tblLog = New CodeTable()
        Me.colSeverity = New CodeTable.Column()
        Me.colSection = New CodeTable.Column()
        Me.colTitle = New CodeTable.Column()
        Me.colDescription = New CodeTable.Column()
        Me.colLine = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellTable.SuspendLayout()
        Me.SuspendLayout()
        '
        'ltMain
        '
        Me.ltMain.ColumnCount = 1
        Me.ltMain.ColumnSpacing = 8
        Me.ltMain.Controls.Add(Me.cellHeader)
        Me.ltMain.Controls.Add(Me.cellTable)
        Me.ltMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ltMain.MinHeight = 32
        Me.ltMain.MinWidth = 32
        Me.ltMain.Name = "ltMain"
        Me.ltMain.Padding = New System.Windows.Forms.Padding(8)
        Me.ltMain.ResizeIncrement = 8
        Me.ltMain.ResizeLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.ltMain.ResizeLines = True
        Me.ltMain.ResizeShadowColor = System.Drawing.SystemColors.ControlDark
        Me.ltMain.RowCount = 2
        Me.ltMain.RowSpacing = 8
        Me.ltMain.Size = New System.Drawing.Size(630, 336)
        '
        'cellHeader
        '
        Me.cellHeader.AlignH = AlignHorizontal.Stretch
        Me.cellHeader.AlignV = AlignVertical.Stretch
        Me.cellHeader.BorderStyle = TorrolinLayoutCell.CellBorderStyle.Etched
        Me.cellHeader.Column = 0
        Me.cellHeader.Controls.Add(Me.lblHeader)
        Me.cellHeader.HeightMin = 0
        Me.cellHeader.HeightResizable = False
        Me.cellHeader.HeightScale = MeasureScale.Fixed
        Me.cellHeader.HeightUnits = 32
        Me.cellHeader.Name = "cellHeader"
        Me.cellHeader.Row = 0
        '
        'lblHeader
        '
        Me.lblHeader.AutoEllipsis = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Text = "Log"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellTable
        '
        Me.cellTable.AlignH = AlignHorizontal.Stretch
        Me.cellTable.AlignV = AlignVertical.Stretch
        Me.cellTable.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellTable.Column = 0
        Me.cellTable.Controls.Add(Me.tblLog)
        Me.cellTable.HeightMin = 64
        Me.cellTable.HeightResizable = True
        Me.cellTable.HeightScale = MeasureScale.AutoSize
        Me.cellTable.HeightUnits = 0
        Me.cellTable.Name = "cellTable"
        Me.cellTable.Row = 1
        '
        'tblLog
        '
        Me.tblLog.ColumnPadding = 8
        Me.tblLog.Columns.Add(Me.colSeverity)
        Me.tblLog.Columns.Add(Me.colSection)
        Me.tblLog.Columns.Add(Me.colTitle)
        Me.tblLog.Columns.Add(Me.colDescription)
        Me.tblLog.Columns.Add(Me.colLine)
        Me.tblLog.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblLog.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblLog.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblLog.GridRowColor = System.Drawing.Color.LightGray
        Me.tblLog.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblLog.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblLog.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblLog.HeaderPadding = 4
        Me.tblLog.Mode = CodeTable.SelectionMode.Highlight
        Me.tblLog.Name = "tblLog"
        Me.tblLog.RowMinHeight = 0
        Me.tblLog.RowPadding = 3
        Me.tblLog.SelectMax = 0
        Me.tblLog.TableBackColor = System.Drawing.Color.White
        '
        'colSeverity
        '
        Me.colSeverity.Align = CodeTable.ColumnAlign.Left
        Me.colSeverity.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colSeverity.ExpandToContents = True
        Me.colSeverity.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colSeverity.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colSeverity.MinWidth = 8
        Me.colSeverity.Resizable = False
        Me.colSeverity.Title = "Type"
        Me.colSeverity.Width = 64
        '
        'colSection
        '
        Me.colSection.Align = CodeTable.ColumnAlign.Left
        Me.colSection.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colSection.ExpandToContents = True
        Me.colSection.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colSection.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colSection.MinWidth = 8
        Me.colSection.Resizable = False
        Me.colSection.Title = "Section"
        Me.colSection.Width = 64
        '
        'colTitle
        '
        Me.colTitle.Align = CodeTable.ColumnAlign.Left
        Me.colTitle.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colTitle.ExpandToContents = True
        Me.colTitle.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTitle.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colTitle.MinWidth = 8
        Me.colTitle.Resizable = False
        Me.colTitle.Title = "Title"
        Me.colTitle.Width = 64
        '
        'colDescription
        '
        Me.colDescription.Align = CodeTable.ColumnAlign.Left
        Me.colDescription.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colDescription.ExpandToContents = True
        Me.colDescription.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colDescription.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colDescription.MinWidth = 8
        Me.colDescription.Resizable = True
        Me.colDescription.Title = "Description"
        Me.colDescription.Width = 64
        '
        'colLine
        '
        Me.colLine.Align = CodeTable.ColumnAlign.Left
        Me.colLine.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colLine.ExpandToContents = True
        Me.colLine.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colLine.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colLine.MinWidth = 8
        Me.colLine.Resizable = False
        Me.colLine.Title = "Line"
        Me.colLine.Width = 64
        '
        'WindowLog
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 336)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowLog"
        Me.Text = "Log"
        Me.cellTable.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.ltMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellTable As TorrolinLayoutCell
    Friend WithEvents tblLog As CodeTable
    Friend colSeverity, colSection, colTitle, colDescription, colLine As CodeTable.Column
End Class
