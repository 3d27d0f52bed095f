Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowGroupInfo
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WindowGroupInfo))
        Me.ltMain = New TorrolinLayoutTable()
        Me.cellHeader = New TorrolinLayoutCell()
        Me.lblHeader = New System.Windows.Forms.Label()
        Me.cellWhereUsed = New TorrolinLayoutCell()
        Me.tabsInfo = New System.Windows.Forms.TabControl()
        Me.tabProperties = New System.Windows.Forms.TabPage()
        Me.tblProperties = New CodeTable()
        Me.colName = New CodeTable.Column()
        Me.colValue = New CodeTable.Column()
        Me.tabNesting = New System.Windows.Forms.TabPage()
        Me.tblNesting = New CodeTable()
        Me.colIndex = New CodeTable.Column()
        Me.colGroup = New CodeTable.Column()
        Me.cellUsedLabel = New TorrolinLayoutCell()
        Me.lblUsage = New System.Windows.Forms.Label()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellWhereUsed.SuspendLayout()
        Me.tabsInfo.SuspendLayout()
        Me.tabProperties.SuspendLayout()
        Me.tabNesting.SuspendLayout()
        Me.cellUsedLabel.SuspendLayout()
        Me.SuspendLayout()
        '
        'ltMain
        '
        Me.ltMain.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.ltMain.BackColor = System.Drawing.SystemColors.Control
        Me.ltMain.ColumnCount = 1
        Me.ltMain.ColumnSpacing = 8
        Me.ltMain.Controls.Add(Me.cellHeader)
        Me.ltMain.Controls.Add(Me.cellWhereUsed)
        Me.ltMain.Controls.Add(Me.cellUsedLabel)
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
        Me.ltMain.Size = New System.Drawing.Size(630, 336)
        Me.ltMain.TabIndex = 11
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
        Me.cellHeader.TabIndex = 6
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
        Me.lblHeader.TabIndex = 7
        Me.lblHeader.Text = "Group Name"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellWhereUsed
        '
        Me.cellWhereUsed.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellWhereUsed.AlignH = AlignHorizontal.Stretch
        Me.cellWhereUsed.AlignV = AlignVertical.Stretch
        Me.cellWhereUsed.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellWhereUsed.Column = 0
        Me.cellWhereUsed.ColumnSpan = 1
        Me.cellWhereUsed.Controls.Add(Me.tabsInfo)
        Me.cellWhereUsed.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellWhereUsed.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellWhereUsed.HeightMin = 64
        Me.cellWhereUsed.HeightResizable = True
        Me.cellWhereUsed.HeightScale = MeasureScale.AutoSize
        Me.cellWhereUsed.HeightUnits = 0
        Me.cellWhereUsed.Location = New System.Drawing.Point(8, 80)
        Me.cellWhereUsed.Name = "cellWhereUsed"
        Me.cellWhereUsed.Row = 2
        Me.cellWhereUsed.RowSpan = 1
        Me.cellWhereUsed.Size = New System.Drawing.Size(614, 248)
        Me.cellWhereUsed.TabIndex = 5
        Me.cellWhereUsed.WidthMin = 0
        Me.cellWhereUsed.WidthResizable = False
        Me.cellWhereUsed.WidthScale = MeasureScale.AutoSize
        Me.cellWhereUsed.WidthUnits = 0
        '
        'tabsInfo
        '
        Me.tabsInfo.Controls.Add(Me.tabProperties)
        Me.tabsInfo.Controls.Add(Me.tabNesting)
        Me.tabsInfo.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabsInfo.Location = New System.Drawing.Point(0, 0)
        Me.tabsInfo.Name = "tabsInfo"
        Me.tabsInfo.SelectedIndex = 0
        Me.tabsInfo.Size = New System.Drawing.Size(614, 248)
        Me.tabsInfo.TabIndex = 5
        '
        'tabProperties
        '
        Me.tabProperties.Controls.Add(Me.tblProperties)
        Me.tabProperties.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabProperties.Location = New System.Drawing.Point(4, 25)
        Me.tabProperties.Name = "tabProperties"
        Me.tabProperties.Padding = New System.Windows.Forms.Padding(5)
        Me.tabProperties.Size = New System.Drawing.Size(606, 219)
        Me.tabProperties.TabIndex = 0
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
        Me.tblProperties.GridColumnColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tblProperties.GridRowColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tblProperties.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblProperties.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblProperties.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblProperties.HeaderPadding = 4
        Me.tblProperties.Location = New System.Drawing.Point(5, 5)
        Me.tblProperties.Margin = New System.Windows.Forms.Padding(3, 4, 3, 4)
        Me.tblProperties.Mode = CodeTable.SelectionMode.Highlight
        Me.tblProperties.Name = "tblProperties"
        Me.tblProperties.RowMinHeight = 0
        Me.tblProperties.RowPadding = 3
        Me.tblProperties.SelectMax = 0
        Me.tblProperties.Size = New System.Drawing.Size(596, 209)
        Me.tblProperties.TabIndex = 0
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
        'tabNesting
        '
        Me.tabNesting.Controls.Add(Me.tblNesting)
        Me.tabNesting.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tabNesting.Location = New System.Drawing.Point(4, 25)
        Me.tabNesting.Name = "tabNesting"
        Me.tabNesting.Padding = New System.Windows.Forms.Padding(5)
        Me.tabNesting.Size = New System.Drawing.Size(606, 219)
        Me.tabNesting.TabIndex = 3
        Me.tabNesting.Text = "Nestable Groups"
        Me.tabNesting.UseVisualStyleBackColor = True
        '
        'tblNesting
        '
        Me.tblNesting.ColumnPadding = 5
        Me.tblNesting.Columns.Add(Me.colIndex)
        Me.tblNesting.Columns.Add(Me.colGroup)
        Me.tblNesting.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblNesting.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblNesting.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblNesting.GridRowColor = System.Drawing.Color.LightGray
        Me.tblNesting.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblNesting.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblNesting.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblNesting.HeaderPadding = 4
        Me.tblNesting.Location = New System.Drawing.Point(5, 5)
        Me.tblNesting.Margin = New System.Windows.Forms.Padding(0)
        Me.tblNesting.Mode = CodeTable.SelectionMode.Highlight
        Me.tblNesting.Name = "tblNesting"
        Me.tblNesting.RowMinHeight = 0
        Me.tblNesting.RowPadding = 3
        Me.tblNesting.SelectMax = 0
        Me.tblNesting.Size = New System.Drawing.Size(596, 209)
        Me.tblNesting.TabIndex = 0
        Me.tblNesting.TableBackColor = System.Drawing.Color.White
        '
        'colIndex
        '
        Me.colIndex.Align = CodeTable.ColumnAlign.Left
        Me.colIndex.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colIndex.ExpandToContents = True
        Me.colIndex.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colIndex.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colIndex.MinWidth = 8
        Me.colIndex.Resizable = False
        Me.colIndex.Title = "Index"
        Me.colIndex.Width = 64
        '
        'colGroup
        '
        Me.colGroup.Align = CodeTable.ColumnAlign.Left
        Me.colGroup.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colGroup.ExpandToContents = True
        Me.colGroup.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colGroup.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colGroup.MinWidth = 8
        Me.colGroup.Resizable = False
        Me.colGroup.Title = "Group"
        Me.colGroup.Width = 64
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
        Me.cellUsedLabel.TabIndex = 3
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
        Me.lblUsage.TabIndex = 6
        Me.lblUsage.Text = "The following tabs contain information about the group and how it is used."
        Me.lblUsage.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'WindowGroupInfo
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 336)
        Me.Controls.Add(Me.ltMain)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WindowGroupInfo"
        Me.Text = "Group Information"
        Me.ltMain.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.cellWhereUsed.ResumeLayout(False)
        Me.tabsInfo.ResumeLayout(False)
        Me.tabProperties.ResumeLayout(False)
        Me.tabNesting.ResumeLayout(False)
        Me.cellUsedLabel.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellWhereUsed As TorrolinLayoutCell
    Friend WithEvents cellUsedLabel As TorrolinLayoutCell
    Friend WithEvents lblUsage As System.Windows.Forms.Label
    Friend WithEvents tabsInfo As TabControl
    Friend WithEvents tabProperties As TabPage
    Friend WithEvents tblProperties As CodeTable
    Friend WithEvents tabNesting As TabPage
    Friend WithEvents tblNesting As CodeTable
End Class
