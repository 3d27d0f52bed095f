<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CodeBox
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
        Me.components = New System.ComponentModel.Container()
        Me.vsText = New System.Windows.Forms.VScrollBar()
        Me.hsText = New System.Windows.Forms.HScrollBar()
        Me.picText = New System.Windows.Forms.PictureBox()
        Me.picLineNumbers = New System.Windows.Forms.PictureBox()
        Me.picBookmarks = New System.Windows.Forms.PictureBox()
        Me.tmrCursorBlink = New System.Windows.Forms.Timer(Me.components)
        CType(Me.picText, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picLineNumbers, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.picBookmarks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'vsText
        '
        Me.vsText.Location = New System.Drawing.Point(445, 0)
        Me.vsText.Name = "vsText"
        Me.vsText.Size = New System.Drawing.Size(20, 193)
        Me.vsText.TabIndex = 1
        '
        'hsText
        '
        Me.hsText.Location = New System.Drawing.Point(0, 199)
        Me.hsText.Name = "hsText"
        Me.hsText.Size = New System.Drawing.Size(442, 20)
        Me.hsText.TabIndex = 2
        '
        'picText
        '
        Me.picText.BackColor = System.Drawing.SystemColors.Window
        Me.picText.Cursor = System.Windows.Forms.Cursors.IBeam
        Me.picText.Location = New System.Drawing.Point(99, 0)
        Me.picText.Name = "picText"
        Me.picText.Size = New System.Drawing.Size(343, 196)
        Me.picText.TabIndex = 3
        Me.picText.TabStop = False
        '
        'picLineNumbers
        '
        Me.picLineNumbers.BackColor = System.Drawing.SystemColors.InactiveCaption
        Me.picLineNumbers.Location = New System.Drawing.Point(0, 0)
        Me.picLineNumbers.Name = "picLineNumbers"
        Me.picLineNumbers.Size = New System.Drawing.Size(64, 196)
        Me.picLineNumbers.TabIndex = 4
        Me.picLineNumbers.TabStop = False
        '
        'picBookmarks
        '
        Me.picBookmarks.BackColor = System.Drawing.SystemColors.MenuHighlight
        Me.picBookmarks.Location = New System.Drawing.Point(77, 0)
        Me.picBookmarks.Name = "picBookmarks"
        Me.picBookmarks.Size = New System.Drawing.Size(16, 196)
        Me.picBookmarks.TabIndex = 5
        Me.picBookmarks.TabStop = False
        '
        'tmrCursorBlink
        '
        Me.tmrCursorBlink.Enabled = True
        Me.tmrCursorBlink.Interval = 500
        '
        'Codebox
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(7.0!, 14.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.picBookmarks)
        Me.Controls.Add(Me.picLineNumbers)
        Me.Controls.Add(Me.picText)
        Me.Controls.Add(Me.hsText)
        Me.Controls.Add(Me.vsText)
        Me.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Margin = New System.Windows.Forms.Padding(4)
        Me.Name = "Codebox"
        Me.Size = New System.Drawing.Size(483, 253)
        CType(Me.picText, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picLineNumbers, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.picBookmarks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Private WithEvents hsText As System.Windows.Forms.HScrollBar
    Private WithEvents picText As System.Windows.Forms.PictureBox
    Private WithEvents picLineNumbers As System.Windows.Forms.PictureBox
    Private WithEvents picBookmarks As System.Windows.Forms.PictureBox
    Private WithEvents tmrCursorBlink As System.Windows.Forms.Timer
    Private WithEvents vsText As System.Windows.Forms.VScrollBar

End Class
