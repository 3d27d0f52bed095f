<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowGrammar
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
        Me.txtGrammar = New CodeBox
        Me.SuspendLayout()
        '
        'txtGrammar
        '
        Me.txtGrammar.AutoWordSelect = True
        Me.txtGrammar.Dock = System.Windows.Forms.DockStyle.Fill
        Me.txtGrammar.Font = New System.Drawing.Font("Courier New", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGrammar.Location = New System.Drawing.Point(0, 0)
        Me.txtGrammar.Name = "txtGrammar"
        Me.txtGrammar.Size = New System.Drawing.Size(600, 360)
        Me.txtGrammar.TabIndex = 0
        '
        'WindowGrammar
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(600, 360)
        Me.Controls.Add(Me.txtGrammar)
        Me.Name = "WindowGrammar"
        Me.Text = "Grammar"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents txtGrammar As CodeBox
End Class
