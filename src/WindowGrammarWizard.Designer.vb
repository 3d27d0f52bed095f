<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowGrammarWizard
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
        Me.lblName = New System.Windows.Forms.Label
        Me.txtName = New System.Windows.Forms.TextBox
        Me.lblAuthor = New System.Windows.Forms.Label
        Me.txtAuthor = New System.Windows.Forms.TextBox
        Me.lblVersion = New System.Windows.Forms.Label
        Me.txtVersion = New System.Windows.Forms.TextBox
        Me.lblAbout = New System.Windows.Forms.Label
        Me.txtAbout = New System.Windows.Forms.TextBox
        Me.lblStartSymbol = New System.Windows.Forms.Label
        Me.txtStartSymbol = New System.Windows.Forms.TextBox
        Me.chkCaseSensitive = New System.Windows.Forms.CheckBox
        Me.grpTerminals = New System.Windows.Forms.GroupBox
        Me.chkIdentifier = New System.Windows.Forms.CheckBox
        Me.chkString = New System.Windows.Forms.CheckBox
        Me.chkNumber = New System.Windows.Forms.CheckBox
        Me.chkLineComment = New System.Windows.Forms.CheckBox
        Me.chkBlockComment = New System.Windows.Forms.CheckBox
        Me.btnCreate = New System.Windows.Forms.Button
        Me.btnCancel = New System.Windows.Forms.Button
        Me.grpTerminals.SuspendLayout()
        Me.SuspendLayout()
        '
        'lblName
        '
        Me.lblName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblName.Location = New System.Drawing.Point(8, 8)
        Me.lblName.Name = "lblName"
        Me.lblName.Size = New System.Drawing.Size(100, 21)
        Me.lblName.TabIndex = 20
        Me.lblName.Text = "Name:"
        Me.lblName.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtName
        '
        Me.txtName.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtName.Location = New System.Drawing.Point(116, 8)
        Me.txtName.Name = "txtName"
        Me.txtName.Size = New System.Drawing.Size(268, 21)
        Me.txtName.TabIndex = 0
        Me.txtName.Text = "New Grammar"
        '
        'lblAuthor
        '
        Me.lblAuthor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAuthor.Location = New System.Drawing.Point(8, 36)
        Me.lblAuthor.Name = "lblAuthor"
        Me.lblAuthor.Size = New System.Drawing.Size(100, 21)
        Me.lblAuthor.TabIndex = 21
        Me.lblAuthor.Text = "Author:"
        Me.lblAuthor.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAuthor
        '
        Me.txtAuthor.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAuthor.Location = New System.Drawing.Point(116, 36)
        Me.txtAuthor.Name = "txtAuthor"
        Me.txtAuthor.Size = New System.Drawing.Size(268, 21)
        Me.txtAuthor.TabIndex = 1
        '
        'lblVersion
        '
        Me.lblVersion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblVersion.Location = New System.Drawing.Point(8, 64)
        Me.lblVersion.Name = "lblVersion"
        Me.lblVersion.Size = New System.Drawing.Size(100, 21)
        Me.lblVersion.TabIndex = 22
        Me.lblVersion.Text = "Version:"
        Me.lblVersion.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtVersion
        '
        Me.txtVersion.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVersion.Location = New System.Drawing.Point(116, 64)
        Me.txtVersion.Name = "txtVersion"
        Me.txtVersion.Size = New System.Drawing.Size(268, 21)
        Me.txtVersion.TabIndex = 2
        Me.txtVersion.Text = "1.0"
        '
        'lblAbout
        '
        Me.lblAbout.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAbout.Location = New System.Drawing.Point(8, 92)
        Me.lblAbout.Name = "lblAbout"
        Me.lblAbout.Size = New System.Drawing.Size(100, 21)
        Me.lblAbout.TabIndex = 23
        Me.lblAbout.Text = "Description:"
        Me.lblAbout.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtAbout
        '
        Me.txtAbout.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAbout.Location = New System.Drawing.Point(116, 92)
        Me.txtAbout.Name = "txtAbout"
        Me.txtAbout.Size = New System.Drawing.Size(268, 21)
        Me.txtAbout.TabIndex = 3
        '
        'lblStartSymbol
        '
        Me.lblStartSymbol.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblStartSymbol.Location = New System.Drawing.Point(8, 120)
        Me.lblStartSymbol.Name = "lblStartSymbol"
        Me.lblStartSymbol.Size = New System.Drawing.Size(100, 21)
        Me.lblStartSymbol.TabIndex = 24
        Me.lblStartSymbol.Text = "Start symbol:"
        Me.lblStartSymbol.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStartSymbol
        '
        Me.txtStartSymbol.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtStartSymbol.Location = New System.Drawing.Point(116, 120)
        Me.txtStartSymbol.Name = "txtStartSymbol"
        Me.txtStartSymbol.Size = New System.Drawing.Size(268, 21)
        Me.txtStartSymbol.TabIndex = 4
        Me.txtStartSymbol.Text = "Program"
        '
        'chkCaseSensitive
        '
        Me.chkCaseSensitive.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCaseSensitive.Location = New System.Drawing.Point(116, 148)
        Me.chkCaseSensitive.Name = "chkCaseSensitive"
        Me.chkCaseSensitive.Size = New System.Drawing.Size(172, 24)
        Me.chkCaseSensitive.TabIndex = 5
        Me.chkCaseSensitive.Text = "Case sensitive"
        Me.chkCaseSensitive.UseVisualStyleBackColor = True
        '
        'grpTerminals
        '
        Me.grpTerminals.Controls.Add(Me.chkIdentifier)
        Me.grpTerminals.Controls.Add(Me.chkString)
        Me.grpTerminals.Controls.Add(Me.chkNumber)
        Me.grpTerminals.Controls.Add(Me.chkLineComment)
        Me.grpTerminals.Controls.Add(Me.chkBlockComment)
        Me.grpTerminals.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.grpTerminals.Location = New System.Drawing.Point(8, 180)
        Me.grpTerminals.Name = "grpTerminals"
        Me.grpTerminals.Size = New System.Drawing.Size(376, 104)
        Me.grpTerminals.TabIndex = 6
        Me.grpTerminals.Text = "Include"
        '
        'chkIdentifier
        '
        Me.chkIdentifier.Checked = True
        Me.chkIdentifier.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkIdentifier.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkIdentifier.Location = New System.Drawing.Point(12, 20)
        Me.chkIdentifier.Name = "chkIdentifier"
        Me.chkIdentifier.Size = New System.Drawing.Size(172, 24)
        Me.chkIdentifier.TabIndex = 7
        Me.chkIdentifier.Text = "Identifier"
        Me.chkIdentifier.UseVisualStyleBackColor = True
        '
        'chkString
        '
        Me.chkString.Checked = True
        Me.chkString.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkString.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkString.Location = New System.Drawing.Point(12, 44)
        Me.chkString.Name = "chkString"
        Me.chkString.Size = New System.Drawing.Size(172, 24)
        Me.chkString.TabIndex = 8
        Me.chkString.Text = "String literal"
        Me.chkString.UseVisualStyleBackColor = True
        '
        'chkNumber
        '
        Me.chkNumber.Checked = True
        Me.chkNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkNumber.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkNumber.Location = New System.Drawing.Point(12, 68)
        Me.chkNumber.Name = "chkNumber"
        Me.chkNumber.Size = New System.Drawing.Size(172, 24)
        Me.chkNumber.TabIndex = 9
        Me.chkNumber.Text = "Number"
        Me.chkNumber.UseVisualStyleBackColor = True
        '
        'chkLineComment
        '
        Me.chkLineComment.Checked = True
        Me.chkLineComment.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkLineComment.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkLineComment.Location = New System.Drawing.Point(188, 20)
        Me.chkLineComment.Name = "chkLineComment"
        Me.chkLineComment.Size = New System.Drawing.Size(172, 24)
        Me.chkLineComment.TabIndex = 10
        Me.chkLineComment.Text = "Line comments  //"
        Me.chkLineComment.UseVisualStyleBackColor = True
        '
        'chkBlockComment
        '
        Me.chkBlockComment.Checked = True
        Me.chkBlockComment.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkBlockComment.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkBlockComment.Location = New System.Drawing.Point(188, 44)
        Me.chkBlockComment.Name = "chkBlockComment"
        Me.chkBlockComment.Size = New System.Drawing.Size(172, 24)
        Me.chkBlockComment.TabIndex = 11
        Me.chkBlockComment.Text = "Block comments  /* */"
        Me.chkBlockComment.UseVisualStyleBackColor = True
        '
        'btnCreate
        '
        Me.btnCreate.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.btnCreate.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCreate.Location = New System.Drawing.Point(184, 292)
        Me.btnCreate.Name = "btnCreate"
        Me.btnCreate.Size = New System.Drawing.Size(96, 32)
        Me.btnCreate.TabIndex = 12
        Me.btnCreate.Text = "Create"
        Me.btnCreate.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Font = New System.Drawing.Font("Arial", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCancel.Location = New System.Drawing.Point(288, 292)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(96, 32)
        Me.btnCancel.TabIndex = 13
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'WindowGrammarWizard
        '
        Me.AcceptButton = Me.btnCreate
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(392, 332)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnCreate)
        Me.Controls.Add(Me.grpTerminals)
        Me.Controls.Add(Me.chkCaseSensitive)
        Me.Controls.Add(Me.txtStartSymbol)
        Me.Controls.Add(Me.lblStartSymbol)
        Me.Controls.Add(Me.txtAbout)
        Me.Controls.Add(Me.lblAbout)
        Me.Controls.Add(Me.txtVersion)
        Me.Controls.Add(Me.lblVersion)
        Me.Controls.Add(Me.txtAuthor)
        Me.Controls.Add(Me.lblAuthor)
        Me.Controls.Add(Me.txtName)
        Me.Controls.Add(Me.lblName)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "WindowGrammarWizard"
        Me.ShowIcon = False
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "New Grammar Wizard"
        Me.grpTerminals.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lblName As System.Windows.Forms.Label
    Friend WithEvents txtName As System.Windows.Forms.TextBox
    Friend WithEvents lblAuthor As System.Windows.Forms.Label
    Friend WithEvents txtAuthor As System.Windows.Forms.TextBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents txtVersion As System.Windows.Forms.TextBox
    Friend WithEvents lblAbout As System.Windows.Forms.Label
    Friend WithEvents txtAbout As System.Windows.Forms.TextBox
    Friend WithEvents lblStartSymbol As System.Windows.Forms.Label
    Friend WithEvents txtStartSymbol As System.Windows.Forms.TextBox
    Friend WithEvents chkCaseSensitive As System.Windows.Forms.CheckBox
    Friend WithEvents grpTerminals As System.Windows.Forms.GroupBox
    Friend WithEvents chkIdentifier As System.Windows.Forms.CheckBox
    Friend WithEvents chkString As System.Windows.Forms.CheckBox
    Friend WithEvents chkNumber As System.Windows.Forms.CheckBox
    Friend WithEvents chkLineComment As System.Windows.Forms.CheckBox
    Friend WithEvents chkBlockComment As System.Windows.Forms.CheckBox
    Friend WithEvents btnCreate As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
