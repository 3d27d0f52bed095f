Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowProductions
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
        Me.tblProductions = New CodeTable()
        Me.colIndex = New CodeTable.Column()
        Me.colProduction = New CodeTable.Column()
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
        Me.lblHeader.Text = "Productions"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
        '
        'cellTable
        '
        Me.cellTable.AlignH = AlignHorizontal.Stretch
        Me.cellTable.AlignV = AlignVertical.Stretch
        Me.cellTable.BorderStyle = TorrolinLayoutCell.CellBorderStyle.None
        Me.cellTable.Column = 0
        Me.cellTable.Controls.Add(Me.tblProductions)
        Me.cellTable.HeightMin = 64
        Me.cellTable.HeightResizable = True
        Me.cellTable.HeightScale = MeasureScale.AutoSize
        Me.cellTable.HeightUnits = 0
        Me.cellTable.Name = "cellTable"
        Me.cellTable.Row = 1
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
        'WindowProductions
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 336)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowProductions"
        Me.Text = "Productions"
        Me.cellTable.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.ltMain.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellTable As TorrolinLayoutCell
    Friend WithEvents tblProductions As CodeTable
    Friend colIndex, colProduction As CodeTable.Column
End Class
