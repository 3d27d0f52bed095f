<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class WindowColorScheme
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(WindowColorScheme))
        Me.btnCopyWebpage = New System.Windows.Forms.Button
        Me.tabsPreview = New System.Windows.Forms.TabControl
        Me.tabColorGrammar = New System.Windows.Forms.TabPage
        Me.pnlGrammarBackground = New System.Windows.Forms.Panel
        Me.lblGrammarSetDelimiter = New System.Windows.Forms.Label
        Me.lblGrammarOperator = New System.Windows.Forms.Label
        Me.lblGrammarSet2 = New System.Windows.Forms.Label
        Me.lblGrammarSym4 = New System.Windows.Forms.Label
        Me.lblGrammarTerminal = New System.Windows.Forms.Label
        Me.lblGrammarSym3 = New System.Windows.Forms.Label
        Me.lblGrammarSym2 = New System.Windows.Forms.Label
        Me.lblGrammarSym5 = New System.Windows.Forms.Label
        Me.lblGrammarSym = New System.Windows.Forms.Label
        Me.lblGrammarComment = New System.Windows.Forms.Label
        Me.lblGrammarSetDelimiter2 = New System.Windows.Forms.Label
        Me.lblGrammarNumber = New System.Windows.Forms.Label
        Me.lblGrammarLiteral = New System.Windows.Forms.Label
        Me.lblGrammarSetLiteral = New System.Windows.Forms.Label
        Me.lblGrammarProperty = New System.Windows.Forms.Label
        Me.lblGrammarNonterminal = New System.Windows.Forms.Label
        Me.lblGrammarSet = New System.Windows.Forms.Label
        Me.tabColorEditor = New System.Windows.Forms.TabPage
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label26 = New System.Windows.Forms.Label
        Me.tabColorReport = New System.Windows.Forms.TabPage
        Me.Panel5 = New System.Windows.Forms.Panel
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label35 = New System.Windows.Forms.Label
        Me.tabColorWebpage = New System.Windows.Forms.TabPage
        Me.pnlPreviewWebpage = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.Panel6 = New System.Windows.Forms.Panel
        Me.Label9 = New System.Windows.Forms.Label
        Me.pnlPreviewHeaderBorder = New System.Windows.Forms.Panel
        Me.pnlPreviewHeaderBack = New System.Windows.Forms.Panel
        Me.lblPreviewHeaderText = New System.Windows.Forms.Label
        Me.btnEditColor = New System.Windows.Forms.Button
        Me.cboEditColor = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblSchemeComment = New System.Windows.Forms.Label
        Me.cboScheme = New System.Windows.Forms.ComboBox
        Me.lblModified = New System.Windows.Forms.Label
        Me.btnDeleteScheme = New System.Windows.Forms.Button
        Me.btnSaveScheme = New System.Windows.Forms.Button
        Me.Panel7 = New System.Windows.Forms.Panel
        Me.Panel8 = New System.Windows.Forms.Panel
        Me.Label1 = New System.Windows.Forms.Label
        Me.pnlPreviewTableBorder = New System.Windows.Forms.Panel
        Me.pnlPreviewColumnBack = New System.Windows.Forms.Panel
        Me.lblPreviewColumnText2 = New System.Windows.Forms.Label
        Me.lblPreviewColumnText = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label12 = New System.Windows.Forms.Label
        Me.tabsPreview.SuspendLayout()
        Me.tabColorGrammar.SuspendLayout()
        Me.pnlGrammarBackground.SuspendLayout()
        Me.tabColorEditor.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.tabColorReport.SuspendLayout()
        Me.Panel5.SuspendLayout()
        Me.tabColorWebpage.SuspendLayout()
        Me.pnlPreviewWebpage.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.Panel6.SuspendLayout()
        Me.pnlPreviewHeaderBorder.SuspendLayout()
        Me.pnlPreviewHeaderBack.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.Panel7.SuspendLayout()
        Me.Panel8.SuspendLayout()
        Me.pnlPreviewTableBorder.SuspendLayout()
        Me.pnlPreviewColumnBack.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnCopyWebpage
        '
        Me.btnCopyWebpage.Location = New System.Drawing.Point(8, 228)
        Me.btnCopyWebpage.Name = "btnCopyWebpage"
        Me.btnCopyWebpage.Size = New System.Drawing.Size(68, 28)
        Me.btnCopyWebpage.TabIndex = 52
        Me.btnCopyWebpage.Text = "Button1"
        Me.btnCopyWebpage.UseVisualStyleBackColor = True
        '
        'tabsPreview
        '
        Me.tabsPreview.Controls.Add(Me.tabColorGrammar)
        Me.tabsPreview.Controls.Add(Me.tabColorEditor)
        Me.tabsPreview.Controls.Add(Me.tabColorReport)
        Me.tabsPreview.Controls.Add(Me.tabColorWebpage)
        Me.tabsPreview.Location = New System.Drawing.Point(308, 28)
        Me.tabsPreview.Name = "tabsPreview"
        Me.tabsPreview.SelectedIndex = 0
        Me.tabsPreview.Size = New System.Drawing.Size(276, 268)
        Me.tabsPreview.TabIndex = 51
        '
        'tabColorGrammar
        '
        Me.tabColorGrammar.Controls.Add(Me.pnlGrammarBackground)
        Me.tabColorGrammar.Location = New System.Drawing.Point(4, 22)
        Me.tabColorGrammar.Name = "tabColorGrammar"
        Me.tabColorGrammar.Padding = New System.Windows.Forms.Padding(3)
        Me.tabColorGrammar.Size = New System.Drawing.Size(268, 242)
        Me.tabColorGrammar.TabIndex = 0
        Me.tabColorGrammar.Text = "Grammar"
        Me.tabColorGrammar.UseVisualStyleBackColor = True
        '
        'pnlGrammarBackground
        '
        Me.pnlGrammarBackground.BackColor = System.Drawing.Color.Tan
        Me.pnlGrammarBackground.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSetDelimiter)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarOperator)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSet2)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSym4)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarTerminal)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSym3)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSym2)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSym5)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSym)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarComment)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSetDelimiter2)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarNumber)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarLiteral)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSetLiteral)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarProperty)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarNonterminal)
        Me.pnlGrammarBackground.Controls.Add(Me.lblGrammarSet)
        Me.pnlGrammarBackground.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.pnlGrammarBackground.Location = New System.Drawing.Point(52, 8)
        Me.pnlGrammarBackground.Name = "pnlGrammarBackground"
        Me.pnlGrammarBackground.Size = New System.Drawing.Size(208, 224)
        Me.pnlGrammarBackground.TabIndex = 29
        '
        'lblGrammarSetDelimiter
        '
        Me.lblGrammarSetDelimiter.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSetDelimiter.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSetDelimiter.Location = New System.Drawing.Point(76, 100)
        Me.lblGrammarSetDelimiter.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSetDelimiter.Name = "lblGrammarSetDelimiter"
        Me.lblGrammarSetDelimiter.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarSetDelimiter.TabIndex = 42
        Me.lblGrammarSetDelimiter.Text = "{"
        Me.lblGrammarSetDelimiter.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGrammarSetDelimiter.UseMnemonic = False
        '
        'lblGrammarOperator
        '
        Me.lblGrammarOperator.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarOperator.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarOperator.Location = New System.Drawing.Point(144, 144)
        Me.lblGrammarOperator.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarOperator.Name = "lblGrammarOperator"
        Me.lblGrammarOperator.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarOperator.TabIndex = 41
        Me.lblGrammarOperator.Text = "+"
        Me.lblGrammarOperator.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.lblGrammarOperator.UseMnemonic = False
        '
        'lblGrammarSet2
        '
        Me.lblGrammarSet2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSet2.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSet2.Location = New System.Drawing.Point(100, 144)
        Me.lblGrammarSet2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSet2.Name = "lblGrammarSet2"
        Me.lblGrammarSet2.Size = New System.Drawing.Size(44, 24)
        Me.lblGrammarSet2.TabIndex = 40
        Me.lblGrammarSet2.Text = "{Set}"
        Me.lblGrammarSet2.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarSym4
        '
        Me.lblGrammarSym4.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSym4.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSym4.Location = New System.Drawing.Point(76, 144)
        Me.lblGrammarSym4.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSym4.Name = "lblGrammarSym4"
        Me.lblGrammarSym4.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarSym4.TabIndex = 39
        Me.lblGrammarSym4.Text = "="
        Me.lblGrammarSym4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrammarSym4.UseMnemonic = False
        '
        'lblGrammarTerminal
        '
        Me.lblGrammarTerminal.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarTerminal.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarTerminal.Location = New System.Drawing.Point(8, 144)
        Me.lblGrammarTerminal.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarTerminal.Name = "lblGrammarTerminal"
        Me.lblGrammarTerminal.Size = New System.Drawing.Size(68, 24)
        Me.lblGrammarTerminal.TabIndex = 38
        Me.lblGrammarTerminal.Text = "Terminal"
        Me.lblGrammarTerminal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarSym3
        '
        Me.lblGrammarSym3.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSym3.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSym3.Location = New System.Drawing.Point(52, 100)
        Me.lblGrammarSym3.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSym3.Name = "lblGrammarSym3"
        Me.lblGrammarSym3.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarSym3.TabIndex = 37
        Me.lblGrammarSym3.Text = "|"
        Me.lblGrammarSym3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrammarSym3.UseMnemonic = False
        '
        'lblGrammarSym2
        '
        Me.lblGrammarSym2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSym2.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSym2.Location = New System.Drawing.Point(52, 76)
        Me.lblGrammarSym2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSym2.Name = "lblGrammarSym2"
        Me.lblGrammarSym2.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarSym2.TabIndex = 36
        Me.lblGrammarSym2.Text = "="
        Me.lblGrammarSym2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrammarSym2.UseMnemonic = False
        '
        'lblGrammarSym5
        '
        Me.lblGrammarSym5.AutoEllipsis = True
        Me.lblGrammarSym5.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSym5.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSym5.Location = New System.Drawing.Point(112, 180)
        Me.lblGrammarSym5.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSym5.Name = "lblGrammarSym5"
        Me.lblGrammarSym5.Size = New System.Drawing.Size(36, 24)
        Me.lblGrammarSym5.TabIndex = 35
        Me.lblGrammarSym5.Text = "::="
        Me.lblGrammarSym5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrammarSym5.UseMnemonic = False
        '
        'lblGrammarSym
        '
        Me.lblGrammarSym.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSym.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSym.Location = New System.Drawing.Point(92, 40)
        Me.lblGrammarSym.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSym.Name = "lblGrammarSym"
        Me.lblGrammarSym.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarSym.TabIndex = 34
        Me.lblGrammarSym.Text = "="
        Me.lblGrammarSym.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrammarSym.UseMnemonic = False
        '
        'lblGrammarComment
        '
        Me.lblGrammarComment.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarComment.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarComment.Location = New System.Drawing.Point(8, 8)
        Me.lblGrammarComment.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarComment.Name = "lblGrammarComment"
        Me.lblGrammarComment.Size = New System.Drawing.Size(84, 24)
        Me.lblGrammarComment.TabIndex = 33
        Me.lblGrammarComment.Text = "!Comment"
        Me.lblGrammarComment.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarSetDelimiter2
        '
        Me.lblGrammarSetDelimiter2.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSetDelimiter2.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSetDelimiter2.Location = New System.Drawing.Point(164, 100)
        Me.lblGrammarSetDelimiter2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSetDelimiter2.Name = "lblGrammarSetDelimiter2"
        Me.lblGrammarSetDelimiter2.Size = New System.Drawing.Size(24, 24)
        Me.lblGrammarSetDelimiter2.TabIndex = 32
        Me.lblGrammarSetDelimiter2.Text = "}"
        Me.lblGrammarSetDelimiter2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.lblGrammarSetDelimiter2.UseMnemonic = False
        '
        'lblGrammarNumber
        '
        Me.lblGrammarNumber.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarNumber.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarNumber.Location = New System.Drawing.Point(100, 100)
        Me.lblGrammarNumber.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarNumber.Name = "lblGrammarNumber"
        Me.lblGrammarNumber.Size = New System.Drawing.Size(64, 24)
        Me.lblGrammarNumber.TabIndex = 31
        Me.lblGrammarNumber.Text = "&Number"
        Me.lblGrammarNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblGrammarNumber.UseMnemonic = False
        '
        'lblGrammarLiteral
        '
        Me.lblGrammarLiteral.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarLiteral.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarLiteral.Location = New System.Drawing.Point(116, 40)
        Me.lblGrammarLiteral.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarLiteral.Name = "lblGrammarLiteral"
        Me.lblGrammarLiteral.Size = New System.Drawing.Size(84, 24)
        Me.lblGrammarLiteral.TabIndex = 30
        Me.lblGrammarLiteral.Text = "'Literal'"
        Me.lblGrammarLiteral.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarSetLiteral
        '
        Me.lblGrammarSetLiteral.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSetLiteral.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSetLiteral.Location = New System.Drawing.Point(76, 76)
        Me.lblGrammarSetLiteral.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSetLiteral.Name = "lblGrammarSetLiteral"
        Me.lblGrammarSetLiteral.Size = New System.Drawing.Size(100, 24)
        Me.lblGrammarSetLiteral.TabIndex = 29
        Me.lblGrammarSetLiteral.Text = "[Set Literal]"
        Me.lblGrammarSetLiteral.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarProperty
        '
        Me.lblGrammarProperty.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarProperty.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarProperty.Location = New System.Drawing.Point(8, 40)
        Me.lblGrammarProperty.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarProperty.Name = "lblGrammarProperty"
        Me.lblGrammarProperty.Size = New System.Drawing.Size(84, 24)
        Me.lblGrammarProperty.TabIndex = 25
        Me.lblGrammarProperty.Text = """Property"""
        Me.lblGrammarProperty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarNonterminal
        '
        Me.lblGrammarNonterminal.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarNonterminal.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarNonterminal.Location = New System.Drawing.Point(8, 180)
        Me.lblGrammarNonterminal.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarNonterminal.Name = "lblGrammarNonterminal"
        Me.lblGrammarNonterminal.Size = New System.Drawing.Size(104, 24)
        Me.lblGrammarNonterminal.TabIndex = 27
        Me.lblGrammarNonterminal.Text = "<Nonterminal>"
        Me.lblGrammarNonterminal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblGrammarSet
        '
        Me.lblGrammarSet.Font = New System.Drawing.Font("Courier New", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblGrammarSet.ForeColor = System.Drawing.Color.Black
        Me.lblGrammarSet.Location = New System.Drawing.Point(8, 76)
        Me.lblGrammarSet.Margin = New System.Windows.Forms.Padding(0)
        Me.lblGrammarSet.Name = "lblGrammarSet"
        Me.lblGrammarSet.Size = New System.Drawing.Size(44, 24)
        Me.lblGrammarSet.TabIndex = 26
        Me.lblGrammarSet.Text = "{Set}"
        Me.lblGrammarSet.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabColorEditor
        '
        Me.tabColorEditor.Controls.Add(Me.Panel4)
        Me.tabColorEditor.Controls.Add(Me.Panel3)
        Me.tabColorEditor.Controls.Add(Me.Panel1)
        Me.tabColorEditor.Location = New System.Drawing.Point(4, 22)
        Me.tabColorEditor.Name = "tabColorEditor"
        Me.tabColorEditor.Size = New System.Drawing.Size(268, 242)
        Me.tabColorEditor.TabIndex = 2
        Me.tabColorEditor.Text = "Editor"
        Me.tabColorEditor.UseVisualStyleBackColor = True
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Tan
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.Label26)
        Me.Panel1.Location = New System.Drawing.Point(76, 88)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(160, 95)
        Me.Panel1.TabIndex = 33
        '
        'Label26
        '
        Me.Label26.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(8, 12)
        Me.Label26.Margin = New System.Windows.Forms.Padding(0)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(140, 24)
        Me.Label26.TabIndex = 25
        Me.Label26.Text = "Selected Text"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabColorReport
        '
        Me.tabColorReport.Controls.Add(Me.pnlPreviewTableBorder)
        Me.tabColorReport.Location = New System.Drawing.Point(4, 22)
        Me.tabColorReport.Name = "tabColorReport"
        Me.tabColorReport.Size = New System.Drawing.Size(268, 242)
        Me.tabColorReport.TabIndex = 3
        Me.tabColorReport.Text = "Report"
        Me.tabColorReport.UseVisualStyleBackColor = True
        '
        'Panel5
        '
        Me.Panel5.BackColor = System.Drawing.Color.Tan
        Me.Panel5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel5.Controls.Add(Me.Label12)
        Me.Panel5.Controls.Add(Me.Label8)
        Me.Panel5.Controls.Add(Me.Label27)
        Me.Panel5.Controls.Add(Me.Label29)
        Me.Panel5.Controls.Add(Me.Label30)
        Me.Panel5.Controls.Add(Me.Label33)
        Me.Panel5.Controls.Add(Me.Label34)
        Me.Panel5.Controls.Add(Me.Label35)
        Me.Panel5.Location = New System.Drawing.Point(4, 28)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(216, 152)
        Me.Panel5.TabIndex = 30
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(96, 124)
        Me.Label27.Margin = New System.Windows.Forms.Padding(0)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(84, 24)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "Marker"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label29
        '
        Me.Label29.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(8, 48)
        Me.Label29.Margin = New System.Windows.Forms.Padding(0)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(64, 24)
        Me.Label29.TabIndex = 31
        Me.Label29.Text = "Success"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label29.UseMnemonic = False
        '
        'Label30
        '
        Me.Label30.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(108, 40)
        Me.Label30.Margin = New System.Windows.Forms.Padding(0)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(84, 24)
        Me.Label30.TabIndex = 30
        Me.Label30.Text = "'Literal'"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label33
        '
        Me.Label33.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(120, 88)
        Me.Label33.Margin = New System.Windows.Forms.Padding(0)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(68, 24)
        Me.Label33.TabIndex = 28
        Me.Label33.Text = "Terminal"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label34
        '
        Me.Label34.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(7, 103)
        Me.Label34.Margin = New System.Windows.Forms.Padding(0)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(100, 24)
        Me.Label34.TabIndex = 27
        Me.Label34.Text = "<Nonterminal>"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(8, 72)
        Me.Label35.Margin = New System.Windows.Forms.Padding(0)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(84, 24)
        Me.Label35.TabIndex = 26
        Me.Label35.Text = "{Set Name}"
        Me.Label35.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'tabColorWebpage
        '
        Me.tabColorWebpage.Controls.Add(Me.pnlPreviewWebpage)
        Me.tabColorWebpage.Location = New System.Drawing.Point(4, 22)
        Me.tabColorWebpage.Name = "tabColorWebpage"
        Me.tabColorWebpage.Padding = New System.Windows.Forms.Padding(3)
        Me.tabColorWebpage.Size = New System.Drawing.Size(248, 242)
        Me.tabColorWebpage.TabIndex = 1
        Me.tabColorWebpage.Text = "Webpages"
        Me.tabColorWebpage.UseVisualStyleBackColor = True
        '
        'pnlPreviewWebpage
        '
        Me.pnlPreviewWebpage.BackColor = System.Drawing.Color.Tan
        Me.pnlPreviewWebpage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.pnlPreviewWebpage.Controls.Add(Me.Panel7)
        Me.pnlPreviewWebpage.Controls.Add(Me.Panel2)
        Me.pnlPreviewWebpage.Controls.Add(Me.pnlPreviewHeaderBorder)
        Me.pnlPreviewWebpage.Location = New System.Drawing.Point(12, 8)
        Me.pnlPreviewWebpage.Name = "pnlPreviewWebpage"
        Me.pnlPreviewWebpage.Size = New System.Drawing.Size(224, 224)
        Me.pnlPreviewWebpage.TabIndex = 19
        '
        'Panel2
        '
        Me.Panel2.BackColor = System.Drawing.Color.Peru
        Me.Panel2.Controls.Add(Me.Panel6)
        Me.Panel2.Location = New System.Drawing.Point(8, 52)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(208, 32)
        Me.Panel2.TabIndex = 29
        '
        'Panel6
        '
        Me.Panel6.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel6.Controls.Add(Me.Label9)
        Me.Panel6.Location = New System.Drawing.Point(4, 4)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(200, 24)
        Me.Panel6.TabIndex = 0
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.ForeColor = System.Drawing.Color.White
        Me.Label9.Location = New System.Drawing.Point(4, 0)
        Me.Label9.Name = "Label9"
        Me.Label9.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.Label9.Size = New System.Drawing.Size(96, 24)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Section Text"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPreviewHeaderBorder
        '
        Me.pnlPreviewHeaderBorder.BackColor = System.Drawing.Color.Peru
        Me.pnlPreviewHeaderBorder.Controls.Add(Me.pnlPreviewHeaderBack)
        Me.pnlPreviewHeaderBorder.Location = New System.Drawing.Point(8, 8)
        Me.pnlPreviewHeaderBorder.Name = "pnlPreviewHeaderBorder"
        Me.pnlPreviewHeaderBorder.Size = New System.Drawing.Size(208, 32)
        Me.pnlPreviewHeaderBorder.TabIndex = 23
        '
        'pnlPreviewHeaderBack
        '
        Me.pnlPreviewHeaderBack.BackColor = System.Drawing.Color.SteelBlue
        Me.pnlPreviewHeaderBack.Controls.Add(Me.lblPreviewHeaderText)
        Me.pnlPreviewHeaderBack.Location = New System.Drawing.Point(4, 4)
        Me.pnlPreviewHeaderBack.Name = "pnlPreviewHeaderBack"
        Me.pnlPreviewHeaderBack.Size = New System.Drawing.Size(200, 24)
        Me.pnlPreviewHeaderBack.TabIndex = 22
        '
        'lblPreviewHeaderText
        '
        Me.lblPreviewHeaderText.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewHeaderText.ForeColor = System.Drawing.Color.White
        Me.lblPreviewHeaderText.Location = New System.Drawing.Point(4, 0)
        Me.lblPreviewHeaderText.Name = "lblPreviewHeaderText"
        Me.lblPreviewHeaderText.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.lblPreviewHeaderText.Size = New System.Drawing.Size(96, 24)
        Me.lblPreviewHeaderText.TabIndex = 0
        Me.lblPreviewHeaderText.Text = "Title Text"
        Me.lblPreviewHeaderText.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'btnEditColor
        '
        Me.btnEditColor.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnEditColor.Location = New System.Drawing.Point(240, 264)
        Me.btnEditColor.Name = "btnEditColor"
        Me.btnEditColor.Size = New System.Drawing.Size(48, 24)
        Me.btnEditColor.TabIndex = 49
        Me.btnEditColor.Text = "Edit"
        Me.btnEditColor.UseVisualStyleBackColor = True
        '
        'cboEditColor
        '
        Me.cboEditColor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEditColor.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboEditColor.FormattingEnabled = True
        Me.cboEditColor.IntegralHeight = False
        Me.cboEditColor.Location = New System.Drawing.Point(8, 264)
        Me.cboEditColor.Name = "cboEditColor"
        Me.cboEditColor.Size = New System.Drawing.Size(228, 24)
        Me.cboEditColor.TabIndex = 48
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.btnDeleteScheme)
        Me.GroupBox1.Controls.Add(Me.lblSchemeComment)
        Me.GroupBox1.Controls.Add(Me.cboScheme)
        Me.GroupBox1.Controls.Add(Me.btnSaveScheme)
        Me.GroupBox1.Controls.Add(Me.lblModified)
        Me.GroupBox1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(8, 20)
        Me.GroupBox1.Margin = New System.Windows.Forms.Padding(0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 196)
        Me.GroupBox1.TabIndex = 50
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Color Scheme"
        '
        'Label10
        '
        Me.Label10.BackColor = System.Drawing.Color.Transparent
        Me.Label10.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.ForeColor = System.Drawing.Color.Black
        Me.Label10.Location = New System.Drawing.Point(8, 96)
        Me.Label10.Margin = New System.Windows.Forms.Padding(0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(196, 24)
        Me.Label10.TabIndex = 37
        Me.Label10.Text = "Comment:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblSchemeComment
        '
        Me.lblSchemeComment.AutoEllipsis = True
        Me.lblSchemeComment.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSchemeComment.ForeColor = System.Drawing.Color.Black
        Me.lblSchemeComment.Location = New System.Drawing.Point(8, 124)
        Me.lblSchemeComment.Margin = New System.Windows.Forms.Padding(0)
        Me.lblSchemeComment.Name = "lblSchemeComment"
        Me.lblSchemeComment.Padding = New System.Windows.Forms.Padding(2)
        Me.lblSchemeComment.Size = New System.Drawing.Size(260, 60)
        Me.lblSchemeComment.TabIndex = 28
        Me.lblSchemeComment.Text = "Comment"
        '
        'cboScheme
        '
        Me.cboScheme.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboScheme.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboScheme.FormattingEnabled = True
        Me.cboScheme.IntegralHeight = False
        Me.cboScheme.Location = New System.Drawing.Point(8, 24)
        Me.cboScheme.Name = "cboScheme"
        Me.cboScheme.Size = New System.Drawing.Size(256, 24)
        Me.cboScheme.Sorted = True
        Me.cboScheme.TabIndex = 40
        '
        'lblModified
        '
        Me.lblModified.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblModified.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.lblModified.Location = New System.Drawing.Point(8, 52)
        Me.lblModified.Name = "lblModified"
        Me.lblModified.Size = New System.Drawing.Size(180, 32)
        Me.lblModified.TabIndex = 45
        Me.lblModified.Text = "Modified"
        Me.lblModified.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnDeleteScheme
        '
        Me.btnDeleteScheme.Image = Global.My.Resources.Resources.IconDelete
        Me.btnDeleteScheme.Location = New System.Drawing.Point(232, 52)
        Me.btnDeleteScheme.Name = "btnDeleteScheme"
        Me.btnDeleteScheme.Size = New System.Drawing.Size(32, 32)
        Me.btnDeleteScheme.TabIndex = 42
        Me.btnDeleteScheme.UseVisualStyleBackColor = True
        '
        'btnSaveScheme
        '
        Me.btnSaveScheme.Image = Global.My.Resources.Resources.IconSave
        Me.btnSaveScheme.Location = New System.Drawing.Point(196, 52)
        Me.btnSaveScheme.Name = "btnSaveScheme"
        Me.btnSaveScheme.Size = New System.Drawing.Size(32, 32)
        Me.btnSaveScheme.TabIndex = 41
        Me.btnSaveScheme.UseVisualStyleBackColor = True
        '
        'Panel7
        '
        Me.Panel7.BackColor = System.Drawing.Color.Peru
        Me.Panel7.Controls.Add(Me.Panel8)
        Me.Panel7.Location = New System.Drawing.Point(7, 95)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(208, 32)
        Me.Panel7.TabIndex = 30
        '
        'Panel8
        '
        Me.Panel8.BackColor = System.Drawing.Color.SteelBlue
        Me.Panel8.Controls.Add(Me.Label1)
        Me.Panel8.Location = New System.Drawing.Point(4, 4)
        Me.Panel8.Name = "Panel8"
        Me.Panel8.Size = New System.Drawing.Size(200, 24)
        Me.Panel8.TabIndex = 0
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.White
        Me.Label1.Location = New System.Drawing.Point(4, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Padding = New System.Windows.Forms.Padding(2, 0, 0, 0)
        Me.Label1.Size = New System.Drawing.Size(116, 24)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Subsection Text"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'pnlPreviewTableBorder
        '
        Me.pnlPreviewTableBorder.BackColor = System.Drawing.Color.Peru
        Me.pnlPreviewTableBorder.Controls.Add(Me.pnlPreviewColumnBack)
        Me.pnlPreviewTableBorder.Controls.Add(Me.Panel5)
        Me.pnlPreviewTableBorder.Location = New System.Drawing.Point(12, 12)
        Me.pnlPreviewTableBorder.Name = "pnlPreviewTableBorder"
        Me.pnlPreviewTableBorder.Size = New System.Drawing.Size(224, 184)
        Me.pnlPreviewTableBorder.TabIndex = 31
        '
        'pnlPreviewColumnBack
        '
        Me.pnlPreviewColumnBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.pnlPreviewColumnBack.Controls.Add(Me.lblPreviewColumnText2)
        Me.pnlPreviewColumnBack.Controls.Add(Me.lblPreviewColumnText)
        Me.pnlPreviewColumnBack.Location = New System.Drawing.Point(4, 4)
        Me.pnlPreviewColumnBack.Name = "pnlPreviewColumnBack"
        Me.pnlPreviewColumnBack.Size = New System.Drawing.Size(216, 24)
        Me.pnlPreviewColumnBack.TabIndex = 2
        '
        'lblPreviewColumnText2
        '
        Me.lblPreviewColumnText2.BackColor = System.Drawing.Color.Transparent
        Me.lblPreviewColumnText2.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewColumnText2.ForeColor = System.Drawing.Color.Black
        Me.lblPreviewColumnText2.Location = New System.Drawing.Point(124, 0)
        Me.lblPreviewColumnText2.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPreviewColumnText2.Name = "lblPreviewColumnText2"
        Me.lblPreviewColumnText2.Size = New System.Drawing.Size(72, 24)
        Me.lblPreviewColumnText2.TabIndex = 26
        Me.lblPreviewColumnText2.Text = "Column"
        Me.lblPreviewColumnText2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPreviewColumnText
        '
        Me.lblPreviewColumnText.BackColor = System.Drawing.Color.Transparent
        Me.lblPreviewColumnText.Font = New System.Drawing.Font("Arial", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblPreviewColumnText.ForeColor = System.Drawing.Color.Black
        Me.lblPreviewColumnText.Location = New System.Drawing.Point(20, 0)
        Me.lblPreviewColumnText.Margin = New System.Windows.Forms.Padding(0)
        Me.lblPreviewColumnText.Name = "lblPreviewColumnText"
        Me.lblPreviewColumnText.Size = New System.Drawing.Size(68, 24)
        Me.lblPreviewColumnText.TabIndex = 25
        Me.lblPreviewColumnText.Text = "Column"
        Me.lblPreviewColumnText.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.ForeColor = System.Drawing.Color.Black
        Me.Label11.Location = New System.Drawing.Point(8, 64)
        Me.Label11.Margin = New System.Windows.Forms.Padding(0)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(35, 24)
        Me.Label11.TabIndex = 29
        Me.Label11.Text = "3"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(5, 33)
        Me.Label23.Margin = New System.Windows.Forms.Padding(0)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(39, 24)
        Me.Label23.TabIndex = 28
        Me.Label23.Text = "2"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(8, 8)
        Me.Label24.Margin = New System.Windows.Forms.Padding(0)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(35, 24)
        Me.Label24.TabIndex = 27
        Me.Label24.Text = "1"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.ForeColor = System.Drawing.Color.Black
        Me.Label2.Location = New System.Drawing.Point(8, 64)
        Me.Label2.Margin = New System.Windows.Forms.Padding(0)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(35, 24)
        Me.Label2.TabIndex = 29
        Me.Label2.Text = "3"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(5, 33)
        Me.Label3.Margin = New System.Windows.Forms.Padding(0)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(39, 24)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "2"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Black
        Me.Label4.Location = New System.Drawing.Point(8, 8)
        Me.Label4.Margin = New System.Windows.Forms.Padding(0)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(35, 24)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "1"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Panel4
        '
        Me.Panel4.BackColor = System.Drawing.Color.Gainsboro
        Me.Panel4.Location = New System.Drawing.Point(60, 88)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(20, 95)
        Me.Panel4.TabIndex = 38
        '
        'Panel3
        '
        Me.Panel3.BackColor = System.Drawing.Color.LightCyan
        Me.Panel3.Controls.Add(Me.Label5)
        Me.Panel3.Controls.Add(Me.Label6)
        Me.Panel3.Controls.Add(Me.Label7)
        Me.Panel3.Location = New System.Drawing.Point(12, 88)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(48, 95)
        Me.Panel3.TabIndex = 37
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(8, 64)
        Me.Label5.Margin = New System.Windows.Forms.Padding(0)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(35, 24)
        Me.Label5.TabIndex = 29
        Me.Label5.Text = "3"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(5, 33)
        Me.Label6.Margin = New System.Windows.Forms.Padding(0)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(39, 24)
        Me.Label6.TabIndex = 28
        Me.Label6.Text = "2"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.Black
        Me.Label7.Location = New System.Drawing.Point(8, 8)
        Me.Label7.Margin = New System.Windows.Forms.Padding(0)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(35, 24)
        Me.Label7.TabIndex = 27
        Me.Label7.Text = "1"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(8, 8)
        Me.Label8.Margin = New System.Windows.Forms.Padding(0)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(64, 24)
        Me.Label8.TabIndex = 34
        Me.Label8.Text = "Shift"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label8.UseMnemonic = False
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Courier New", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(75, 63)
        Me.Label12.Margin = New System.Windows.Forms.Padding(0)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(64, 24)
        Me.Label12.TabIndex = 35
        Me.Label12.Text = "Shift"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.Label12.UseMnemonic = False
        '
        'WindowColorScheme
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(594, 322)
        Me.Controls.Add(Me.btnCopyWebpage)
        Me.Controls.Add(Me.tabsPreview)
        Me.Controls.Add(Me.btnEditColor)
        Me.Controls.Add(Me.cboEditColor)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "WindowColorScheme"
        Me.Text = "Color Scheme"
        Me.tabsPreview.ResumeLayout(False)
        Me.tabColorGrammar.ResumeLayout(False)
        Me.pnlGrammarBackground.ResumeLayout(False)
        Me.tabColorEditor.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.tabColorReport.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.tabColorWebpage.ResumeLayout(False)
        Me.pnlPreviewWebpage.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.pnlPreviewHeaderBorder.ResumeLayout(False)
        Me.pnlPreviewHeaderBack.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel8.ResumeLayout(False)
        Me.pnlPreviewTableBorder.ResumeLayout(False)
        Me.pnlPreviewColumnBack.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents btnCopyWebpage As System.Windows.Forms.Button
    Friend WithEvents tabsPreview As System.Windows.Forms.TabControl
    Friend WithEvents tabColorGrammar As System.Windows.Forms.TabPage
    Friend WithEvents pnlGrammarBackground As System.Windows.Forms.Panel
    Friend WithEvents lblGrammarSetDelimiter As System.Windows.Forms.Label
    Friend WithEvents lblGrammarOperator As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSet2 As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSym4 As System.Windows.Forms.Label
    Friend WithEvents lblGrammarTerminal As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSym3 As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSym2 As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSym5 As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSym As System.Windows.Forms.Label
    Friend WithEvents lblGrammarComment As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSetDelimiter2 As System.Windows.Forms.Label
    Friend WithEvents lblGrammarNumber As System.Windows.Forms.Label
    Friend WithEvents lblGrammarLiteral As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSetLiteral As System.Windows.Forms.Label
    Friend WithEvents lblGrammarProperty As System.Windows.Forms.Label
    Friend WithEvents lblGrammarNonterminal As System.Windows.Forms.Label
    Friend WithEvents lblGrammarSet As System.Windows.Forms.Label
    Friend WithEvents tabColorEditor As System.Windows.Forms.TabPage
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents tabColorReport As System.Windows.Forms.TabPage
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents tabColorWebpage As System.Windows.Forms.TabPage
    Friend WithEvents pnlPreviewWebpage As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents pnlPreviewHeaderBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlPreviewHeaderBack As System.Windows.Forms.Panel
    Friend WithEvents lblPreviewHeaderText As System.Windows.Forms.Label
    Friend WithEvents btnEditColor As System.Windows.Forms.Button
    Friend WithEvents cboEditColor As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents btnDeleteScheme As System.Windows.Forms.Button
    Friend WithEvents lblSchemeComment As System.Windows.Forms.Label
    Friend WithEvents cboScheme As System.Windows.Forms.ComboBox
    Friend WithEvents btnSaveScheme As System.Windows.Forms.Button
    Friend WithEvents lblModified As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents Panel8 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlPreviewTableBorder As System.Windows.Forms.Panel
    Friend WithEvents pnlPreviewColumnBack As System.Windows.Forms.Panel
    Friend WithEvents lblPreviewColumnText2 As System.Windows.Forms.Label
    Friend WithEvents lblPreviewColumnText As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
End Class
