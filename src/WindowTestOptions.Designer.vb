<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowTestOptions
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
        Me.lblShow = New System.Windows.Forms.Label
        Me.chkTokens = New System.Windows.Forms.CheckBox
        Me.chkNoise = New System.Windows.Forms.CheckBox
        Me.chkShifts = New System.Windows.Forms.CheckBox
        Me.chkReductions = New System.Windows.Forms.CheckBox
        Me.btnOK = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lblShow
        '
        Me.lblShow.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblShow.Location = New System.Drawing.Point(8, 8)
        Me.lblShow.Name = "lblShow"
        Me.lblShow.Size = New System.Drawing.Size(256, 21)
        Me.lblShow.TabIndex = 6
        Me.lblShow.Text = "The action list shows:"
        Me.lblShow.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'chkTokens
        '
        Me.chkTokens.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTokens.Location = New System.Drawing.Point(16, 32)
        Me.chkTokens.Name = "chkTokens"
        Me.chkTokens.Size = New System.Drawing.Size(248, 24)
        Me.chkTokens.TabIndex = 0
        Me.chkTokens.Text = "Token reads"
        Me.chkTokens.UseVisualStyleBackColor = True
        '
        'chkNoise
        '
        Me.chkNoise.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNoise.Location = New System.Drawing.Point(16, 56)
        Me.chkNoise.Name = "chkNoise"
        Me.chkNoise.Size = New System.Drawing.Size(248, 24)
        Me.chkNoise.TabIndex = 1
        Me.chkNoise.Text = "Noise tokens (whitespace, comments)"
        Me.chkNoise.UseVisualStyleBackColor = True
        '
        'chkShifts
        '
        Me.chkShifts.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkShifts.Location = New System.Drawing.Point(16, 80)
        Me.chkShifts.Name = "chkShifts"
        Me.chkShifts.Size = New System.Drawing.Size(248, 24)
        Me.chkShifts.TabIndex = 2
        Me.chkShifts.Text = "Shifts"
        Me.chkShifts.UseVisualStyleBackColor = True
        '
        'chkReductions
        '
        Me.chkReductions.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkReductions.Location = New System.Drawing.Point(16, 104)
        Me.chkReductions.Name = "chkReductions"
        Me.chkReductions.Size = New System.Drawing.Size(248, 24)
        Me.chkReductions.TabIndex = 3
        Me.chkReductions.Text = "Reductions"
        Me.chkReductions.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        Me.btnOK.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOK.Location = New System.Drawing.Point(280, 8)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(96, 32)
        Me.btnOK.TabIndex = 4
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(280, 48)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 32)
        Me.btnCancel.TabIndex = 5
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'WindowTestOptions
        '
        Me.AcceptButton = Me.btnOK
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(383, 136)
        Me.Controls.Add(Me.lblShow)
        Me.Controls.Add(Me.chkTokens)
        Me.Controls.Add(Me.chkNoise)
        Me.Controls.Add(Me.chkShifts)
        Me.Controls.Add(Me.chkReductions)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WindowTestOptions"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Test Options"
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents lblShow As System.Windows.Forms.Label
    Friend WithEvents chkTokens As System.Windows.Forms.CheckBox
    Friend WithEvents chkNoise As System.Windows.Forms.CheckBox
    Friend WithEvents chkShifts As System.Windows.Forms.CheckBox
    Friend WithEvents chkReductions As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
