Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowSymbolInfo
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
        Me.cellUsage = New TorrolinLayoutCell()
        Me.lblUsage = New System.Windows.Forms.Label()
        Me.cellTable = New TorrolinLayoutCell()
        Me.tabsInfo = New System.Windows.Forms.TabControl()
        Me.tabProperties = New System.Windows.Forms.TabPage()
        Me.tblProperties = New CodeTable()
        Me.tabProductions = New System.Windows.Forms.TabPage()
        Me.tblProductions = New CodeTable()
        Me.colName = New CodeTable.Column()
        Me.colValue = New CodeTable.Column()
        Me.colIndex = New CodeTable.Column()
        Me.colProduction = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellUsage.SuspendLayout()
        Me.cellTable.SuspendLayout()
        Me.tabsInfo.SuspendLayout()
        Me.tabProperties.SuspendLayout()
        Me.tabProductions.SuspendLayout()
        Me.SuspendLayout()
        '
        'ltMain
        '
        Me.ltMain.ColumnCount = 1
        Me.ltMain.ColumnSpacing = 8
        Me.ltMain.Controls.Add(Me.cellHeader)
        Me.ltMain.Controls.Add(Me.cellUsage)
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
        Me.ltMain.RowCount = 3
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
        Me.lblHeader.Text = "Symbol Name"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellUsage
        '
        Me.cellUsage.AlignH = AlignHorizontal.Stretch
        Me.cellUsage.AlignV = AlignVertical.Stretch
        Me.cellUsage.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellUsage.Column = 0
        Me.cellUsage.Controls.Add(Me.lblUsage)
        Me.cellUsage.HeightMin = 0
        Me.cellUsage.HeightResizable = False
        Me.cellUsage.HeightScale = MeasureScale.Fixed
        Me.cellUsage.HeightUnits = 24
        Me.cellUsage.Name = "cellUsage"
        Me.cellUsage.Row = 1
        '
        'lblUsage
        '
        Me.lblUsage.AutoEllipsis = True
        Me.lblUsage.BackColor = System.Drawing.Color.Transparent
        Me.lblUsage.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblUsage.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblUsage.Name = "lblUsage"
        Me.lblUsage.Text = "The following tabs contain information about the symbol and where it is used."
        Me.lblUsage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblUsage.UseMnemonic = False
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
        Me.cellTable.Row = 2
        '
        'tabsInfo
        '
        Me.tabsInfo.Controls.Add(Me.tabProperties)
        Me.tabsInfo.Controls.Add(Me.tabProductions)
        Me.tabsInfo.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tabsInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabsInfo.Name = "tabsInfo"
        Me.tabsInfo.SelectedIndex = 0
        '
        'tabProperties
        '
        Me.tabProperties.Controls.Add(Me.tblProperties)
        Me.tabProperties.Name = "tabProperties"
        Me.tabProperties.Padding = New System.Windows.Forms.Padding(5)
        Me.tabProperties.Text = "Properties"
        Me.tabProperties.UseVisualStyleBackColor = True
        '
        'tblProperties
        '
        Me.tblProperties.ColumnPadding = 8
        Me.tblProperties.Columns.Add(Me.colName)
        Me.tblProperties.Columns.Add(Me.colValue)
        Me.tblProperties.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblProperties.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblProperties.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblProperties.GridRowColor = System.Drawing.Color.LightGray
        Me.tblProperties.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblProperties.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblProperties.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblProperties.HeaderPadding = 4
        Me.tblProperties.Mode = CodeTable.SelectionMode.Highlight
        Me.tblProperties.Name = "tblProperties"
        Me.tblProperties.RowMinHeight = 0
        Me.tblProperties.RowPadding = 3
        Me.tblProperties.SelectMax = 0
        Me.tblProperties.TableBackColor = System.Drawing.Color.White
        '
        'colName
        '
        Me.colName.Align = CodeTable.ColumnAlign.Left
        Me.colName.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colName.ExpandToContents = True
        Me.colName.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colName.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colName.MinWidth = 8
        Me.colName.Resizable = False
        Me.colName.Title = "Name"
        Me.colName.Width = 64
        '
        'colValue
        '
        Me.colValue.Align = CodeTable.ColumnAlign.Left
        Me.colValue.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colValue.ExpandToContents = True
        Me.colValue.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colValue.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colValue.MinWidth = 8
        Me.colValue.Resizable = True
        Me.colValue.Title = "Value"
        Me.colValue.Width = 64
        '
        'tabProductions
        '
        Me.tabProductions.Controls.Add(Me.tblProductions)
        Me.tabProductions.Name = "tabProductions"
        Me.tabProductions.Padding = New System.Windows.Forms.Padding(5)
        Me.tabProductions.Text = "Productions"
        Me.tabProductions.UseVisualStyleBackColor = True
        '
        'tblProductions
        '
        Me.tblProductions.ColumnPadding = 8
        Me.tblProductions.Columns.Add(Me.colIndex)
        Me.tblProductions.Columns.Add(Me.colProduction)
        Me.tblProductions.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblProductions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblProductions.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblProductions.GridRowColor = System.Drawing.Color.LightGray
        Me.tblProductions.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblProductions.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblProductions.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblProductions.HeaderPadding = 4
        Me.tblProductions.Mode = CodeTable.SelectionMode.Highlight
        Me.tblProductions.Name = "tblProductions"
        Me.tblProductions.RowMinHeight = 0
        Me.tblProductions.RowPadding = 3
        Me.tblProductions.SelectMax = 0
        Me.tblProductions.TableBackColor = System.Drawing.Color.White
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
        'colProduction
        '
        Me.colProduction.Align = CodeTable.ColumnAlign.Left
        Me.colProduction.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colProduction.ExpandToContents = True
        Me.colProduction.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colProduction.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colProduction.MinWidth = 8
        Me.colProduction.Resizable = True
        Me.colProduction.Title = "Production"
        Me.colProduction.Width = 64
        '
        'WindowSymbolInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 336)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowSymbolInfo"
        Me.Text = "Symbol Information"
        Me.tabProductions.ResumeLayout(False)
        Me.tabProperties.ResumeLayout(False)
        Me.tabsInfo.ResumeLayout(False)
        Me.cellTable.ResumeLayout(False)
        Me.cellUsage.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.ltMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellUsage As TorrolinLayoutCell
    Friend WithEvents lblUsage As System.Windows.Forms.Label
    Friend WithEvents cellTable As TorrolinLayoutCell
    Friend WithEvents tabsInfo As System.Windows.Forms.TabControl
    Friend WithEvents tabProperties As System.Windows.Forms.TabPage
    Friend WithEvents tblProperties As CodeTable
    Friend WithEvents tabProductions As System.Windows.Forms.TabPage
    Friend WithEvents tblProductions As CodeTable
    Friend colName, colValue, colIndex, colProduction As CodeTable.Column
End Class
