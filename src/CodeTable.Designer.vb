<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeTable
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.picTable = New System.Windows.Forms.PictureBox
        Me.hsTable = New System.Windows.Forms.HScrollBar
        Me.vsTable = New System.Windows.Forms.VScrollBar
        CType(Me.picTable, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'picTable
        '
        Me.picTable.BackColor = System.Drawing.SystemColors.Window
        Me.picTable.Cursor = System.Windows.Forms.Cursors.Default
        Me.picTable.Location = New System.Drawing.Point(31, 4)
        Me.picTable.Name = "picTable"
        Me.picTable.Size = New System.Drawing.Size(343, 196)
        Me.picTable.TabIndex = 6
        Me.picTable.TabStop = False
        '
        'hsTable
        '
        Me.hsTable.Location = New System.Drawing.Point(5, 203)
        Me.hsTable.Name = "hsTable"
        Me.hsTable.Size = New System.Drawing.Size(442, 20)
        Me.hsTable.TabIndex = 5
        '
        'vsTable
        '
        Me.vsTable.Location = New System.Drawing.Point(450, 4)
        Me.vsTable.Name = "vsTable"
        Me.vsTable.Size = New System.Drawing.Size(20, 193)
        Me.vsTable.TabIndex = 4
        '
        'CodeTable
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.picTable)
        Me.Controls.Add(Me.hsTable)
        Me.Controls.Add(Me.vsTable)
        Me.Name = "CodeTable"
        Me.Size = New System.Drawing.Size(477, 229)
        CType(Me.picTable, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents picTable As System.Windows.Forms.PictureBox
    Private WithEvents hsTable As System.Windows.Forms.HScrollBar
    Private WithEvents vsTable As System.Windows.Forms.VScrollBar

End Class
