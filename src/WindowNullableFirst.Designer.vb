Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowNullableFirst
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
        Me.cellSets = New TorrolinLayoutCell()
        Me.tblSets = New CodeTable()
        Me.colSymbol = New CodeTable.Column()
        Me.colNullable = New CodeTable.Column()
        Me.colFirst = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
        Me.cellSets.SuspendLayout()
        Me.SuspendLayout()
        '
        'ltMain
        '
        Me.ltMain.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.ltMain.BackColor = System.Drawing.SystemColors.Control
        Me.ltMain.ColumnCount = 1
        Me.ltMain.ColumnSpacing = 8
        Me.ltMain.Controls.Add(Me.cellHeader)
        Me.ltMain.Controls.Add(Me.cellSets)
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
        Me.ltMain.RowCount = 2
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
        Me.cellHeader.TabIndex = 1
        Me.cellHeader.WidthMin = 0
        Me.cellHeader.WidthResizable = False
        Me.cellHeader.WidthScale = MeasureScale.AutoSize
        Me.cellHeader.WidthUnits = 0
        '
        'lblHeader
        '
        Me.lblHeader.BackColor = System.Drawing.Color.Transparent
        Me.lblHeader.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblHeader.Location = New System.Drawing.Point(6, 2)
        Me.lblHeader.Name = "lblHeader"
        Me.lblHeader.Size = New System.Drawing.Size(606, 28)
        Me.lblHeader.TabIndex = 2
        Me.lblHeader.Text = "Nullable and First Tables"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellSets
        '
        Me.cellSets.AccessibleRole = System.Windows.Forms.AccessibleRole.Pane
        Me.cellSets.AlignH = AlignHorizontal.Stretch
        Me.cellSets.AlignV = AlignVertical.Stretch
        Me.cellSets.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellSets.Column = 0
        Me.cellSets.ColumnSpan = 1
        Me.cellSets.Controls.Add(Me.tblSets)
        Me.cellSets.EtchLightColor = System.Drawing.SystemColors.ControlLightLight
        Me.cellSets.EtchShadowColor = System.Drawing.SystemColors.ControlDark
        Me.cellSets.HeightMin = 64
        Me.cellSets.HeightResizable = True
        Me.cellSets.HeightScale = MeasureScale.AutoSize
        Me.cellSets.HeightUnits = 0
        Me.cellSets.Location = New System.Drawing.Point(8, 48)
        Me.cellSets.Name = "cellSets"
        Me.cellSets.Row = 1
        Me.cellSets.RowSpan = 1
        Me.cellSets.Size = New System.Drawing.Size(614, 344)
        Me.cellSets.TabIndex = 3
        Me.cellSets.WidthMin = 0
        Me.cellSets.WidthResizable = False
        Me.cellSets.WidthScale = MeasureScale.AutoSize
        Me.cellSets.WidthUnits = 0
        '
        'tblSets
        '
        Me.tblSets.ColumnPadding = 8
        Me.tblSets.Columns.Add(Me.colSymbol)
        Me.tblSets.Columns.Add(Me.colNullable)
        Me.tblSets.Columns.Add(Me.colFirst)
        Me.tblSets.Dock = System.Windows.Forms.DockStyle.Fill
        Me.tblSets.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.tblSets.GridColumnColor = System.Drawing.Color.LightGray
        Me.tblSets.GridRowColor = System.Drawing.Color.LightGray
        Me.tblSets.HeaderBackColor = System.Drawing.SystemColors.Control
        Me.tblSets.HeaderBorderColor = System.Drawing.SystemColors.ControlDark
        Me.tblSets.HeaderForeColor = System.Drawing.SystemColors.ControlText
        Me.tblSets.HeaderPadding = 4
        Me.tblSets.Location = New System.Drawing.Point(0, 0)
        Me.tblSets.Margin = New System.Windows.Forms.Padding(0)
        Me.tblSets.Mode = CodeTable.SelectionMode.Highlight
        Me.tblSets.Name = "tblSets"
        Me.tblSets.RowMinHeight = 0
        Me.tblSets.RowPadding = 3
        Me.tblSets.SelectMax = 0
        Me.tblSets.Size = New System.Drawing.Size(614, 344)
        Me.tblSets.TabIndex = 4
        Me.tblSets.TableBackColor = System.Drawing.Color.White
        '
        'colSymbol
        '
        Me.colSymbol.Align = CodeTable.ColumnAlign.Left
        Me.colSymbol.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colSymbol.ExpandToContents = True
        Me.colSymbol.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colSymbol.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colSymbol.MinWidth = 8
        Me.colSymbol.Resizable = True
        Me.colSymbol.Title = "Nonterminal"
        Me.colSymbol.Width = 150
        '
        'colNullable
        '
        Me.colNullable.Align = CodeTable.ColumnAlign.Left
        Me.colNullable.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colNullable.ExpandToContents = True
        Me.colNullable.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colNullable.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colNullable.MinWidth = 8
        Me.colNullable.Resizable = True
        Me.colNullable.Title = "Nullable"
        Me.colNullable.Width = 64
        '
        'colFirst
        '
        Me.colFirst.Align = CodeTable.ColumnAlign.Left
        Me.colFirst.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colFirst.ExpandToContents = True
        Me.colFirst.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colFirst.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colFirst.MinWidth = 8
        Me.colFirst.Resizable = True
        Me.colFirst.Title = "First"
        Me.colFirst.Width = 200
        '
        'WindowNullableFirst
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 400)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowNullableFirst"
        Me.Text = "Nullable and First Tables"
        Me.ltMain.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.cellSets.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellSets As TorrolinLayoutCell
    Friend WithEvents tblSets As CodeTable
    Friend colSymbol, colNullable, colFirst As CodeTable.Column
End Class
