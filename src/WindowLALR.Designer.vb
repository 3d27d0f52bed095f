Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowLALR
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
        Me.cellStates = New TorrolinLayoutCell()
        Me.tblStates = New CodeTable()
        Me.colState = New CodeTable.Column()
        Me.colEntry = New CodeTable.Column()
        Me.colDetail = New CodeTable.Column()
        Me.ltMain.SuspendLayout()
        Me.cellHeader.SuspendLayout()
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
        Me.lblHeader.Text = "LALR States"
        Me.lblHeader.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblHeader.UseMnemonic = False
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
        Me.cellStates.Location = New System.Drawing.Point(8, 48)
        Me.cellStates.Name = "cellStates"
        Me.cellStates.Row = 1
        Me.cellStates.RowSpan = 1
        Me.cellStates.Size = New System.Drawing.Size(614, 344)
        Me.cellStates.TabIndex = 3
        Me.cellStates.WidthMin = 0
        Me.cellStates.WidthResizable = False
        Me.cellStates.WidthScale = MeasureScale.AutoSize
        Me.cellStates.WidthUnits = 0
        '
        'tblStates
        '
        Me.tblStates.ColumnPadding = 8
        Me.tblStates.Columns.Add(Me.colState)
        Me.tblStates.Columns.Add(Me.colEntry)
        Me.tblStates.Columns.Add(Me.colDetail)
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
        Me.tblStates.Size = New System.Drawing.Size(614, 344)
        Me.tblStates.TabIndex = 4
        Me.tblStates.TableBackColor = System.Drawing.Color.White
        '
        'colState
        '
        Me.colState.Align = CodeTable.ColumnAlign.Left
        Me.colState.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colState.ExpandToContents = True
        Me.colState.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colState.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colState.MinWidth = 8
        Me.colState.Resizable = True
        Me.colState.Title = "State"
        Me.colState.Width = 64
        '
        'colEntry
        '
        Me.colEntry.Align = CodeTable.ColumnAlign.Left
        Me.colEntry.Ellipsis = CodeTable.EllipsisMode.Right
        Me.colEntry.ExpandToContents = True
        Me.colEntry.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.colEntry.HeaderAlign = CodeTable.ColumnAlign.Left
        Me.colEntry.MinWidth = 8
        Me.colEntry.Resizable = True
        Me.colEntry.Title = "Item or Symbol"
        Me.colEntry.Width = 200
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
        Me.colDetail.Title = "Lookahead or Action"
        Me.colDetail.Width = 200
        '
        'WindowLALR
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(630, 400)
        Me.Controls.Add(Me.ltMain)
        Me.Name = "WindowLALR"
        Me.Text = "LALR States"
        Me.ltMain.ResumeLayout(False)
        Me.cellHeader.ResumeLayout(False)
        Me.cellStates.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ltMain As TorrolinLayoutTable
    Friend WithEvents cellHeader As TorrolinLayoutCell
    Friend WithEvents lblHeader As System.Windows.Forms.Label
    Friend WithEvents cellStates As TorrolinLayoutCell
    Friend WithEvents tblStates As CodeTable
    Friend colState, colEntry, colDetail As CodeTable.Column
End Class
