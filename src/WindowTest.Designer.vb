Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowTest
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
        Me.components = New Container()
        Me.tmrParse = New System.Windows.Forms.Timer(Me.components)
        Me.ltMain = New TorrolinLayoutTable()
        Me.cellHeader = New TorrolinLayoutCell()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cellInput = New TorrolinLayoutCell()
        Me.txtTest = New CodeBox()
        Me.cellActions = New TorrolinLayoutCell()
        Me.tblActions = New CodeTable()
        Me.colAction = New CodeTable.Column()
        Me.colDetail = New CodeTable.Column()
        Me.colText = New CodeTable.Column()
        Me.colLine = New CodeTable.Column()
        Me.colColumn = New CodeTable.Column()
        Me.colState = New CodeTable.Column()
        Me.cellTree = New TorrolinLayoutCell()
        Me.tblTree = New CodeTable()
        Me.colLevel = New CodeTable.Column()
        Me.colNode = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellInput.SuspendLayout()
        Me.cellActions.SuspendLayout()
        Me.cellTree.SuspendLayout()
        Me.SuspendLayout()
        '
        'tmrParse
        '
        Me.tmrParse.Interval = 20
        '
        'ltMain
        '
        Me.ltMain.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.ltMain.BackColor = System.Drawing.SystemColors.Control
        Me.ltMain.ColumnCount = 2
        Me.ltMain.ColumnSpacing = 8
        Me.ltMain.Controls.Add(Me.cellHeader)
        Me.ltMain.Controls.Add(Me.cellInput)
        Me.ltMain.Controls.Add(Me.cellActions)
        Me.ltMain.Controls.Add(Me.cellTree)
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
        Me.ltMain.Size = New System.Drawing.Size(760, 520)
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
        Me.cellHeader.ColumnSpan = 2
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
        Me.cellHeader.Size = New System.Drawing.Size(744, 32)
        Me.cellHeader.TabIndex = 0
        Me.cellHeader.WidthMin = 0
        Me.cellHeader.WidthResizable = False
        Me.cellHeader.WidthScale = MeasureScale.AutoSize
        Me.cellHeader.WidthUnits = 0
        '
        'lblHeader
        '
        Me.lblHeader.AutoEllipsis = True
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(6, 2)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(736, 28)
        Me.lblHeader.TabIndex = 0
        Me.lblHeader.Text = "Test Grammar"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellInput
        '
        Me.cellInput.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellInput.AlignH = AlignHorizontal.Stretch
        Me.cellInput.AlignV = AlignVertical.Stretch
        Me.cellInput.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellInput.Column = 0
        Me.cellInput.ColumnSpan = 1
        Me.cellInput.Controls.Add(Me.txtTest)
        Me.cellInput.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellInput.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellInput.HeightMin = 64
        Me.cellInput.HeightResizable = True
        Me.cellInput.HeightScale = MeasureScale.Percent
        Me.cellInput.HeightUnits = 40
        Me.cellInput.Location = New System.Drawing.Point(8, 48)
        Me.cellInput.Name = "cellInput"
        Me.cellInput.Row = 1
        Me.cellInput.RowSpan = 1
        Me.cellInput.Size = New System.Drawing.Size(450, 200)
        Me.cellInput.TabIndex = 1
        Me.cellInput.WidthMin = 64
        Me.cellInput.WidthResizable = True
        Me.cellInput.WidthScale = MeasureScale.Percent
        Me.cellInput.WidthUnits = 60
        '
        'txtTest
        '
        Me.txtTest.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtTest.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTest.Location = New System.Drawing.Point(0, 0)
        Me.txtTest.Name = "txtTest"
        Me.txtTest.Size = New System.Drawing.Size(450, 200)
        Me.txtTest.TabIndex = 0
        '
        'cellActions
        '
        Me.cellActions.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellActions.AlignH = AlignHorizontal.Stretch
        Me.cellActions.AlignV = AlignVertical.Stretch
        Me.cellActions.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellActions.Column = 0
        Me.cellActions.ColumnSpan = 1
        Me.cellActions.Controls.Add(Me.tblActions)
        Me.cellActions.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellActions.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellActions.HeightMin = 64
        Me.cellActions.HeightResizable = True
        Me.cellActions.HeightScale = MeasureScale.AutoSize
        Me.cellActions.HeightUnits = 0
        Me.cellActions.Location = New System.Drawing.Point(8, 256)
        Me.cellActions.Name = "cellActions"
        Me.cellActions.Row = 2
        Me.cellActions.RowSpan = 1
        Me.cellActions.Size = New System.Drawing.Size(450, 256)
        Me.cellActions.TabIndex = 2
        Me.cellActions.WidthMin = 64
        Me.cellActions.WidthResizable = True
        Me.cellActions.WidthScale = MeasureScale.Percent
        Me.cellActions.WidthUnits = 60
        '
        'tblActions
        '
        Me.tblActions.ColumnPadding = 8
        Me.tblActions.Columns.Add(Me.colAction)
        Me.tblActions.Columns.Add(Me.colLine)
        Me.tblActions.Columns.Add(Me.colColumn)
        Me.tblActions.Columns.Add(Me.colState)
        Me.tblActions.Columns.Add(Me.colDetail)
        Me.tblActions.Columns.Add(Me.colText)
        Me.tblActions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblActions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblActions.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblActions.GridRowColor = System.Drawing.Color.LightGray
        Me.tblActions.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblActions.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblActions.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblActions.HeaderPadding = 4
        Me.tblActions.Location = New System.Drawing.Point(0, 0)
        Me.tblActions.Margin = New System.Windows.Forms.Padding(0)
        Me.tblActions.Mode = CodeTable.SelectionMode.Highlight
        Me.tblActions.Name = "tblActions"
        Me.tblActions.RowMinHeight = 0
        Me.tblActions.RowPadding = 3
        Me.tblActions.SelectMax = 0
        Me.tblActions.Size = New System.Drawing.Size(450, 256)
        Me.tblActions.TabIndex = 0
        Me.tblActions.TableBackColor = System.Drawing.Color.White
        '
        'colAction
        '
        Me.colAction.Align = CodeTable.ColumnAlign.Left
        Me.colAction.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colAction.ExpandToContents = True
        Me.colAction.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colAction.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colAction.MinWidth = 8
        Me.colAction.Resizable = True
        Me.colAction.Title = "Action"
        Me.colAction.Width = 88
        '
        'colDetail
        '
        Me.colDetail.Align = CodeTable.ColumnAlign.Left
        Me.colDetail.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colDetail.ExpandToContents = True
        Me.colDetail.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colDetail.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colDetail.MinWidth = 8
        Me.colDetail.Resizable = True
        Me.colDetail.Title = "Symbol, Production or Error"
        Me.colDetail.Width = 200
        '
        'colText
        '
        Me.colText.Align = CodeTable.ColumnAlign.Left
        Me.colText.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colText.ExpandToContents = True
        Me.colText.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colText.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colText.MinWidth = 8
        Me.colText.Resizable = True
        Me.colText.Title = "Text"
        Me.colText.Width = 80
        '
        'colLine
        '
        Me.colLine.Align = CodeTable.ColumnAlign.Right
        Me.colLine.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colLine.ExpandToContents = True
        Me.colLine.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colLine.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colLine.MinWidth = 8
        Me.colLine.Resizable = False
        Me.colLine.Title = "Line"
        Me.colLine.Width = 40
        '
        'colColumn
        '
        Me.colColumn.Align = CodeTable.ColumnAlign.Right
        Me.colColumn.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colColumn.ExpandToContents = True
        Me.colColumn.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colColumn.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colColumn.MinWidth = 8
        Me.colColumn.Resizable = False
        Me.colColumn.Title = "Column"
        Me.colColumn.Width = 64
        '
        'colState
        '
        Me.colState.Align = CodeTable.ColumnAlign.Right
        Me.colState.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colState.ExpandToContents = True
        Me.colState.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colState.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colState.MinWidth = 8
        Me.colState.Resizable = False
        Me.colState.Title = "State"
        Me.colState.Width = 48
        '
        'cellTree
        '
        Me.cellTree.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellTree.AlignH = AlignHorizontal.Stretch
        Me.cellTree.AlignV = AlignVertical.Stretch
        Me.cellTree.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellTree.Column = 1
        Me.cellTree.ColumnSpan = 1
        Me.cellTree.Controls.Add(Me.tblTree)
        Me.cellTree.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellTree.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellTree.HeightMin = 64
        Me.cellTree.HeightResizable = True
        Me.cellTree.HeightScale = MeasureScale.AutoSize
        Me.cellTree.HeightUnits = 0
        Me.cellTree.Location = New System.Drawing.Point(466, 48)
        Me.cellTree.Name = "cellTree"
        Me.cellTree.Row = 1
        Me.cellTree.RowSpan = 2
        Me.cellTree.Size = New System.Drawing.Size(286, 464)
        Me.cellTree.TabIndex = 3
        Me.cellTree.WidthMin = 64
        Me.cellTree.WidthResizable = True
        Me.cellTree.WidthScale = MeasureScale.AutoSize
        Me.cellTree.WidthUnits = 0
        '
        'tblTree
        '
        Me.tblTree.ColumnPadding = 8
        Me.tblTree.Columns.Add(Me.colLevel)
        Me.tblTree.Columns.Add(Me.colNode)
        Me.tblTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblTree.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblTree.GridColumnColor = System.Drawing.Color.White
        Me.tblTree.GridRowColor = System.Drawing.Color.White
        Me.tblTree.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblTree.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblTree.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblTree.HeaderPadding = 4
        Me.tblTree.Location = New System.Drawing.Point(0, 0)
        Me.tblTree.Margin = New System.Windows.Forms.Padding(0)
        Me.tblTree.Mode = CodeTable.SelectionMode.Highlight
        Me.tblTree.Name = "tblTree"
        Me.tblTree.RowMinHeight = 0
        Me.tblTree.RowPadding = 1
        Me.tblTree.SelectMax = 0
        Me.tblTree.Size = New System.Drawing.Size(286, 464)
        Me.tblTree.TabIndex = 0
        Me.tblTree.TableBackColor = System.Drawing.Color.White
        '
        'colLevel
        '
        Me.colLevel.Align = CodeTable.ColumnAlign.Right
        Me.colLevel.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colLevel.ExpandToContents = True
        Me.colLevel.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colLevel.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colLevel.MinWidth = 8
        Me.colLevel.Resizable = False
        Me.colLevel.Title = "Level"
        Me.colLevel.Width = 48
        '
        'colNode
        '
        Me.colNode.Align = CodeTable.ColumnAlign.Left
        Me.colNode.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colNode.ExpandToContents = True
        Me.colNode.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colNode.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colNode.MinWidth = 8
        Me.colNode.Resizable = True
        Me.colNode.Title = "Parse Tree"
        Me.colNode.Width = 222
        '
        'WindowTest
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(760, 520)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowTest"
        Me.Text = "Test Grammar"
        Me.ltMain.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.cellInput.ResumeLayout(False)
        Me.cellActions.ResumeLayout(False)
        Me.cellTree.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents tmrParse As System.Windows.Forms.Timer
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellInput As TorrolinLayoutCell
    Friend WithEvents txtTest As CodeBox
    Friend WithEvents cellActions As TorrolinLayoutCell
    Friend WithEvents tblActions As CodeTable
    Friend colAction, colDetail, colText, colLine, colColumn, colState As CodeTable.Column
    Friend WithEvents cellTree As TorrolinLayoutCell
    Friend WithEvents tblTree As CodeTable
    Friend colLevel, colNode As CodeTable.Column
End Class
