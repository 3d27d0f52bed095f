Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowSymbols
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
        Me.tabsInfo = New System.Windows.Forms.TabControl()
        Me.tabSymbols = New System.Windows.Forms.TabPage()
        Me.tblSymbols = New CodeTable()
        Me.tabGroups = New System.Windows.Forms.TabPage()
        Me.tblGroups = New CodeTable()
        Me.colIndex = New CodeTable.Column()
        Me.colSymbol = New CodeTable.Column()
        Me.colKind = New CodeTable.Column()
        Me.colGroupIndex = New CodeTable.Column()
        Me.colGroupName = New CodeTable.Column()
        Me.colContainer = New CodeTable.Column()
        Me.colStart = New CodeTable.Column()
        Me.colEnd = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellTable.SuspendLayout()
        Me.tabsInfo.SuspendLayout()
        Me.tabSymbols.SuspendLayout()
        Me.tabGroups.SuspendLayout()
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
        Me.lblHeader.Text = "Symbols"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellTable
        '
        Me.cellTable.AlignH = AlignHorizontal.Stretch
        Me.cellTable.AlignV = AlignVertical.Stretch
        Me.cellTable.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellTable.Column = 0
        Me.cellTable.Controls.Add(Me.tabsInfo)
        Me.cellTable.HeightMin = 64
        Me.cellTable.HeightResizable = True
        Me.cellTable.HeightScale = MeasureScale.AutoSize
        Me.cellTable.HeightUnits = 0
        Me.cellTable.Name = "cellTable"
        Me.cellTable.Row = 1
        '
        'tabsInfo
        '
        Me.tabsInfo.Controls.Add(Me.tabSymbols)
        Me.tabsInfo.Controls.Add(Me.tabGroups)
        Me.tabsInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabsInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabsInfo.Name = "tabsInfo"
        Me.tabsInfo.SelectedIndex = 0
        '
        'tabSymbols
        '
        Me.tabSymbols.Controls.Add(Me.tblSymbols)
        Me.tabSymbols.Name = "tabSymbols"
        Me.tabSymbols.Padding = New System.Windows.Forms.Padding(5)
        Me.tabSymbols.Text = "Symbols"
        Me.tabSymbols.UseVisualStyleBackColor = True
        '
        'tblSymbols
        '
        Me.tblSymbols.ColumnPadding = 8
        Me.tblSymbols.Columns.Add(Me.colIndex)
        Me.tblSymbols.Columns.Add(Me.colSymbol)
        Me.tblSymbols.Columns.Add(Me.colKind)
        Me.tblSymbols.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSymbols.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblSymbols.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblSymbols.GridRowColor = System.Drawing.Color.LightGray
        Me.tblSymbols.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblSymbols.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblSymbols.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblSymbols.HeaderPadding = 4
        Me.tblSymbols.Mode = CodeTable.SelectionMode.Highlight
        Me.tblSymbols.Name = "tblSymbols"
        Me.tblSymbols.RowMinHeight = 0
        Me.tblSymbols.RowPadding = 3
        Me.tblSymbols.SelectMax = 0
        Me.tblSymbols.TableBackColor = System.Drawing.Color.White
        '
        'colIndex
        '
        Me.colIndex.Align = CodeTable.ColumnAlign.Left
        Me.colIndex.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colIndex.ExpandToContents = True
        Me.colIndex.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colIndex.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colIndex.MinWidth = 8
        Me.colIndex.Resizable = False
        Me.colIndex.Title = "Index"
        Me.colIndex.Width = 64
        '
        'colSymbol
        '
        Me.colSymbol.Align = CodeTable.ColumnAlign.Left
        Me.colSymbol.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colSymbol.ExpandToContents = True
        Me.colSymbol.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colSymbol.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colSymbol.MinWidth = 8
        Me.colSymbol.Resizable = False
        Me.colSymbol.Title = "Symbol"
        Me.colSymbol.Width = 64
        '
        'colKind
        '
        Me.colKind.Align = CodeTable.ColumnAlign.Left
        Me.colKind.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colKind.ExpandToContents = True
        Me.colKind.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colKind.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colKind.MinWidth = 8
        Me.colKind.Resizable = True
        Me.colKind.Title = "Kind"
        Me.colKind.Width = 64
        '
        'tabGroups
        '
        Me.tabGroups.Controls.Add(Me.tblGroups)
        Me.tabGroups.Name = "tabGroups"
        Me.tabGroups.Padding = New System.Windows.Forms.Padding(5)
        Me.tabGroups.Text = "Groups"
        Me.tabGroups.UseVisualStyleBackColor = True
        '
        'tblGroups
        '
        Me.tblGroups.ColumnPadding = 8
        Me.tblGroups.Columns.Add(Me.colGroupIndex)
        Me.tblGroups.Columns.Add(Me.colGroupName)
        Me.tblGroups.Columns.Add(Me.colContainer)
        Me.tblGroups.Columns.Add(Me.colStart)
        Me.tblGroups.Columns.Add(Me.colEnd)
        Me.tblGroups.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblGroups.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblGroups.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblGroups.GridRowColor = System.Drawing.Color.LightGray
        Me.tblGroups.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblGroups.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblGroups.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblGroups.HeaderPadding = 4
        Me.tblGroups.Mode = CodeTable.SelectionMode.Highlight
        Me.tblGroups.Name = "tblGroups"
        Me.tblGroups.RowMinHeight = 0
        Me.tblGroups.RowPadding = 3
        Me.tblGroups.SelectMax = 0
        Me.tblGroups.TableBackColor = System.Drawing.Color.White
        '
        'colGroupIndex
        '
        Me.colGroupIndex.Align = CodeTable.ColumnAlign.Left
        Me.colGroupIndex.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colGroupIndex.ExpandToContents = True
        Me.colGroupIndex.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colGroupIndex.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colGroupIndex.MinWidth = 8
        Me.colGroupIndex.Resizable = False
        Me.colGroupIndex.Title = "Index"
        Me.colGroupIndex.Width = 64
        '
        'colGroupName
        '
        Me.colGroupName.Align = CodeTable.ColumnAlign.Left
        Me.colGroupName.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colGroupName.ExpandToContents = True
        Me.colGroupName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colGroupName.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colGroupName.MinWidth = 8
        Me.colGroupName.Resizable = False
        Me.colGroupName.Title = "Name"
        Me.colGroupName.Width = 64
        '
        'colContainer
        '
        Me.colContainer.Align = CodeTable.ColumnAlign.Left
        Me.colContainer.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colContainer.ExpandToContents = True
        Me.colContainer.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colContainer.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colContainer.MinWidth = 8
        Me.colContainer.Resizable = False
        Me.colContainer.Title = "Container"
        Me.colContainer.Width = 64
        '
        'colStart
        '
        Me.colStart.Align = CodeTable.ColumnAlign.Left
        Me.colStart.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colStart.ExpandToContents = True
        Me.colStart.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colStart.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colStart.MinWidth = 8
        Me.colStart.Resizable = False
        Me.colStart.Title = "Start"
        Me.colStart.Width = 64
        '
        'colEnd
        '
        Me.colEnd.Align = CodeTable.ColumnAlign.Left
        Me.colEnd.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colEnd.ExpandToContents = True
        Me.colEnd.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colEnd.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colEnd.MinWidth = 8
        Me.colEnd.Resizable = True
        Me.colEnd.Title = "End"
        Me.colEnd.Width = 64
        '
        'WindowSymbols
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 336)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowSymbols"
        Me.Text = "Symbols"
        Me.tabGroups.ResumeLayout(False)
        Me.tabSymbols.ResumeLayout(False)
        Me.tabsInfo.ResumeLayout(False)
        Me.cellTable.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.ltMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellTable As TorrolinLayoutCell
    Friend WithEvents tabsInfo As System.Windows.Forms.TabControl
    Friend WithEvents tabSymbols As System.Windows.Forms.TabPage
    Friend WithEvents tblSymbols As CodeTable
    Friend WithEvents tabGroups As System.Windows.Forms.TabPage
    Friend WithEvents tblGroups As CodeTable
    Friend colIndex, colSymbol, colKind, colGroupIndex, colGroupName, colContainer, colStart, colEnd As CodeTable.Column
End Class
