Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowDFA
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
    Private components As IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ltMain = New TorrolinLayoutTable()
        Me.cellHeader = New TorrolinLayoutCell()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cellUsedLabel = New TorrolinLayoutCell()
        Me.lblUsage = New System.Windows.Forms.Label()
        Me.cellStates = New TorrolinLayoutCell()
        Me.tblStates = New CodeTable()
        Me.colState = New CodeTable.Column()
        Me.colAccept = New CodeTable.Column()
        Me.colChars = New CodeTable.Column()
        Me.colTarget = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellUsedLabel.SuspendLayout()
        Me.cellStates.SuspendLayout()
        Me.SuspendLayout()
        '
        'ltMain
        '
        Me.ltMain.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.ltMain.BackColor = System.Drawing.SystemColors.Control
        Me.ltMain.ColumnCount = 1
        Me.ltMain.ColumnSpacing = 8
        Me.ltMain.Controls.Add(Me.cellHeader)
        Me.ltMain.Controls.Add(Me.cellUsedLabel)
        Me.ltMain.Controls.Add(Me.cellStates)
        Me.ltMain.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ltMain.Location = New System.Drawing.Point(0, 0)
        Me.ltMain.MinHeight = 32
        Me.ltMain.MinWidth = 32
        Me.ltMain.Name = "ltMain"
        Me.ltMain.Padding = New System.Windows.Forms.Padding(8)
        Me.ltMain.ResizeIncrement = 8
        Me.ltMain.ResizeLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.ltMain.ResizeLines = True
        Me.ltMain.ResizeShadowColor = System.Drawing.SystemColors.ControlDark
        Me.ltMain.RowCount = 3
        Me.ltMain.RowSpacing = 8
        Me.ltMain.Size = New System.Drawing.Size(630, 400)
        Me.ltMain.TabIndex = 0
        '
        'cellHeader
        '
        Me.cellHeader.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellHeader.AlignH = AlignHorizontal.Stretch
        Me.cellHeader.AlignV = AlignVertical.Stretch
        Me.cellHeader.BackColor = System.Drawing.SystemColors.Control
        Me.cellHeader.BorderStyle = TorrolinLayoutCell.CellBorderStyle.Etched
        Me.cellHeader.Column = 0
        Me.cellHeader.ColumnSpan = 1
        Me.cellHeader.Controls.Add(Me.lblHeader)
        Me.cellHeader.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellHeader.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellHeader.HeightMin = 0
        Me.cellHeader.HeightResizable = False
        Me.cellHeader.HeightScale = MeasureScale.Fixed
        Me.cellHeader.HeightUnits = 32
        Me.cellHeader.Location = New System.Drawing.Point(8, 8)
        Me.cellHeader.Name = "cellHeader"
        Me.cellHeader.Padding = New System.Windows.Forms.Padding(4, 0, 0, 0)
        Me.cellHeader.Row = 0
        Me.cellHeader.RowSpan = 1
        Me.cellHeader.Size = New System.Drawing.Size(614, 32)
        Me.cellHeader.TabIndex = 0
        Me.cellHeader.WidthMin = 0
        Me.cellHeader.WidthResizable = False
        Me.cellHeader.WidthScale = MeasureScale.AutoSize
        Me.cellHeader.WidthUnits = 0
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(6, 2)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(606, 28)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "DFA States"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellUsedLabel
        '
        Me.cellUsedLabel.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellUsedLabel.AlignH = AlignHorizontal.Stretch
        Me.cellUsedLabel.AlignV = AlignVertical.Stretch
        Me.cellUsedLabel.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellUsedLabel.Column = 0
        Me.cellUsedLabel.ColumnSpan = 1
        Me.cellUsedLabel.Controls.Add(Me.lblUsage)
        Me.cellUsedLabel.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellUsedLabel.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellUsedLabel.HeightMin = 0
        Me.cellUsedLabel.HeightResizable = False
        Me.cellUsedLabel.HeightScale = MeasureScale.Fixed
        Me.cellUsedLabel.HeightUnits = 24
        Me.cellUsedLabel.Location = New System.Drawing.Point(8, 48)
        Me.cellUsedLabel.Name = "cellUsedLabel"
        Me.cellUsedLabel.Row = 1
        Me.cellUsedLabel.RowSpan = 1
        Me.cellUsedLabel.Size = New System.Drawing.Size(614, 24)
        Me.cellUsedLabel.TabIndex = 1
        Me.cellUsedLabel.WidthMin = 0
        Me.cellUsedLabel.WidthResizable = False
        Me.cellUsedLabel.WidthScale = MeasureScale.AutoSize
        Me.cellUsedLabel.WidthUnits = 0
        '
        'lblUsage
        '
        Me.lblUsage.AutoEllipsis = True
        Me.lblUsage.BackColor = System.Drawing.Color.Transparent
        Me.lblUsage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsage.Location = New System.Drawing.Point(0, 0)
        Me.lblUsage.Name = "lblUsage"
        Me.lblUsage.Size = New System.Drawing.Size(614, 24)
        Me.lblUsage.TabIndex = 0
        Me.lblUsage.Text = "The tokenizer reads a character and follows the edge whose set holds it; a state that accepts ends a token."
        Me.lblUsage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cellStates
        '
        Me.cellStates.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellStates.AlignH = AlignHorizontal.Stretch
        Me.cellStates.AlignV = AlignVertical.Stretch
        Me.cellStates.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellStates.Column = 0
        Me.cellStates.ColumnSpan = 1
        Me.cellStates.Controls.Add(Me.tblStates)
        Me.cellStates.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellStates.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellStates.HeightMin = 64
        Me.cellStates.HeightResizable = True
        Me.cellStates.HeightScale = MeasureScale.AutoSize
        Me.cellStates.HeightUnits = 0
        Me.cellStates.Location = New System.Drawing.Point(8, 80)
        Me.cellStates.Name = "cellStates"
        Me.cellStates.Row = 2
        Me.cellStates.RowSpan = 1
        Me.cellStates.Size = New System.Drawing.Size(614, 312)
        Me.cellStates.TabIndex = 2
        Me.cellStates.WidthMin = 0
        Me.cellStates.WidthResizable = False
        Me.cellStates.WidthScale = MeasureScale.AutoSize
        Me.cellStates.WidthUnits = 0
        '
        'tblStates
        '
        Me.tblStates.ColumnPadding = 8
        Me.tblStates.Columns.Add(Me.colState)
        Me.tblStates.Columns.Add(Me.colAccept)
        Me.tblStates.Columns.Add(Me.colChars)
        Me.tblStates.Columns.Add(Me.colTarget)
        Me.tblStates.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblStates.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblStates.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblStates.GridRowColor = System.Drawing.Color.LightGray
        Me.tblStates.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblStates.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblStates.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblStates.HeaderPadding = 4
        Me.tblStates.Location = New System.Drawing.Point(0, 0)
        Me.tblStates.Margin = New System.Windows.Forms.Padding(0)
        Me.tblStates.Mode = CodeTable.SelectionMode.Highlight
        Me.tblStates.Name = "tblStates"
        Me.tblStates.RowMinHeight = 0
        Me.tblStates.RowPadding = 3
        Me.tblStates.SelectMax = 0
        Me.tblStates.Size = New System.Drawing.Size(614, 312)
        Me.tblStates.TabIndex = 0
        Me.tblStates.TableBackColor = System.Drawing.Color.White
        '
        'colState
        '
        Me.colState.Align = CodeTable.ColumnAlign.Left
        Me.colState.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colState.ExpandToContents = True
        Me.colState.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colState.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colState.MinWidth = 8
        Me.colState.Resizable = False
        Me.colState.Title = "State"
        Me.colState.Width = 56
        '
        'colAccept
        '
        Me.colAccept.Align = CodeTable.ColumnAlign.Left
        Me.colAccept.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colAccept.ExpandToContents = True
        Me.colAccept.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAccept.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colAccept.MinWidth = 8
        Me.colAccept.Resizable = True
        Me.colAccept.Title = "Accepts"
        Me.colAccept.Width = 96
        '
        'colChars
        '
        Me.colChars.Align = CodeTable.ColumnAlign.Left
        Me.colChars.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colChars.ExpandToContents = True
        Me.colChars.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colChars.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colChars.MinWidth = 8
        Me.colChars.Resizable = True
        Me.colChars.Title = "Characters"
        Me.colChars.Width = 200
        '
        'colTarget
        '
        Me.colTarget.Align = CodeTable.ColumnAlign.Left
        Me.colTarget.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colTarget.ExpandToContents = True
        Me.colTarget.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colTarget.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colTarget.MinWidth = 8
        Me.colTarget.Resizable = False
        Me.colTarget.Title = "Go To"
        Me.colTarget.Width = 56
        '
        'WindowDFA
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 400)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowDFA"
        Me.Text = "DFA States"
        Me.ltMain.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.cellUsedLabel.ResumeLayout(False)
        Me.cellStates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellUsedLabel As TorrolinLayoutCell
    Friend WithEvents lblUsage As System.Windows.Forms.Label
    Friend WithEvents cellStates As TorrolinLayoutCell
    Friend WithEvents tblStates As CodeTable
    Friend colState, colAccept, colChars, colTarget As CodeTable.Column
End Class
