Option Compare Text

Imports BuilderUI

''' <summary>
''' The grammar editor: an MDI child of WindowMain whose CodeBox holds the grammar text, coloured
''' by the grammar language.
''' </summary>
Public Class WindowGrammar
    Implements IUpdateForm

#Region "IUpdateForm Implementation"

    Public Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Grammar"
    End Sub

    Public Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Public Sub UpdateData() Implements IUpdateForm.UpdateData

    End Sub

#End Region

#Region "Keywords"

    ''' <summary>
    ''' The pieces of the grammar language, in the scheme's colours: comments, "properties",
    ''' {sets}, [set literals], 'literals', nonterminals, terminal names, the operators and
    ''' &amp;hex and #decimal numbers.
    ''' </summary>
    Public Sub LoadKeywords(ByVal Scheme As ColorScheme)
        With txtGrammar.Keywords
            .Clear()
            .Add("![^]*", Scheme("Comment"), "Comment")
            .Add("""[^""]*""", Scheme("Property"), "Property")
            .Add("{[^}]*}", Scheme("Set"), "Set")
            .Add("\[[^\]]*\]", Scheme("SetLiteral"), "SetLiteral")
            .Add("'[^']*'", Scheme("Literal"), "Literal")
            .Add("<[^>]*>", Scheme("Nonterminal"), "Nonterminal")
            .Add("[A-Za-z_][A-Za-z0-9_.]*", Scheme("Terminal"), "Terminal")
            .Add("::=", Scheme("Operator"), "Operator")
            .Add("@=", Scheme("Operator"), "Operator")
            .Add("[|=+\-*?()]", Scheme("Operator"), "Operator")
            .Add("&[0-9A-Fa-f]+", Scheme("Number"), "Number")
            .Add("#[0-9]+", Scheme("Number"), "Number")
        End With
        txtGrammar.Refresh()
    End Sub

#End Region

#Region "Control Handlers"

    Private Sub WindowGrammar_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        ColorScheme.Current.ColorEditor(txtGrammar)
        LoadKeywords(ColorScheme.Current)
        UpdateWindowTitle()
    End Sub

    ''' <summary>
    ''' CodeBox raises this before every edit, from the keyboard or a method. The tables built from
    ''' the old text are dropped.
    ''' </summary>
    Private Sub txtGrammar_EditByUser(ByVal e As CodeBox.EditEventArgs) Handles txtGrammar.EditByUser
        If Not GrammarModified Then
            GrammarModified = True
            frmMain.UpdateWindowTitle()
        End If
        If BuilderApp.State <> BuilderApp.BuildState.Start Then BuilderApp.ResetBuild(True)
    End Sub

    ''' <summary>
    ''' The editor lives as long as the program: closing it by hand only hides it, and Window &gt;
    ''' Grammar shows it again.
    ''' </summary>
    Private Sub WindowGrammar_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

#End Region

End Class
