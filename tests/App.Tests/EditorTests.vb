Imports System.Reflection

''' <summary>
''' The main window's start, the grammar language's colouring and the CodeBox paths behind them.
''' </summary>
Public Class EditorTests

    <Fact>
    Public Sub StartShowsTheUntitledGrammarWindow()
        Dim Main As New WindowMain
        Main.Show()
        Try
            ' Mono adds the maximized child's title to the text it reports.
            Assert.StartsWith(BuilderApp.AppNameVersionTitle() & " - (Untitled) - ", Main.Text)
            Assert.Same(Main, BuilderUI.frmGrammar.MdiParent)
            Assert.Contains(BuilderUI.frmGrammar.txtGrammar, BuilderUI.frmGrammar.Controls.Cast(Of Control))

            BuilderUI.frmGrammar.txtGrammar.Insert("<A> ::= 'a'")
            Assert.StartsWith(BuilderApp.AppNameVersionTitle() & " - (Untitled) (Modified) - ", Main.Text)
        Finally
            BuilderUI.GrammarModified = False
            Main.Close()
        End Try
    End Sub

    <Fact>
    Public Sub GrammarLinesSplitIntoColouredPieces()
        Dim Grammar As New WindowGrammar
        Grammar.LoadKeywords(ColorScheme.BuiltIn())
        Dim Words As KeywordSet = Grammar.txtGrammar.Keywords

        Dim Pieces = Words.Parse("<Expr> ::= <Expr> '+' Id  ! sum")
        Assert.Equal("<Expr>| |::=| |<Expr>| |'+'| |Id|  |! sum", String.Join("|", Pieces.Select(Function(p) p.Text)))
        Assert.Equal("Nonterminal", Pieces(0).Type.Name)
        Assert.Equal("Operator", Pieces(2).Type.Name)
        Assert.Equal("Literal", Pieces(6).Type.Name)
        Assert.Equal("Terminal", Pieces(8).Type.Name)
        Assert.Null(Pieces(9).Type)
        Assert.Equal("Comment", Pieces(10).Type.Name)

        Pieces = Words.Parse("{Hex} = [abc] + &1F")
        Assert.Equal(New String() {"Set", Nothing, "Operator", Nothing, "SetLiteral", Nothing, "Operator", Nothing, "Number"}, Pieces.Select(Function(p) If(p.Type Is Nothing, Nothing, p.Type.Name)).ToArray())

        ' Text that no keyword takes comes back whole, with no type.
        Pieces = Words.Parse("   ")
        Assert.Single(Pieces)
        Assert.Null(Pieces(0).Type)
        Assert.Empty(Words.Parse(""))
    End Sub

    <Fact>
    Public Sub IndentThenUndoRestoresTheSelectedLines()
        Dim Box As New CodeBox
        Box.Text = "a" & vbCrLf & "b" & vbCrLf & "c"
        Box.SelectAll()
        Box.Indent()
        Assert.Equal("    a" & vbCrLf & "    b" & vbCrLf & "    c" & vbCrLf, Box.Text)
        Assert.Equal("    a" & vbCrLf & "    b" & vbCrLf & "    c", Box.SelectionText)

        Box.Undo()
        Assert.Equal("a" & vbCrLf & "b" & vbCrLf & "c" & vbCrLf, Box.Text)
    End Sub

    <Fact>
    Public Sub DoubleClickSelectsTheWord()
        Dim Box As New CodeBox
        Box.AutoWordSelect = True
        Box.Text = "Identifier = {Letter}"
        Dim Handler = GetType(CodeBox).GetMethod("picText_MouseDoubleClick", BindingFlags.NonPublic Or BindingFlags.Instance)

        Handler.Invoke(Box, New Object() {Box, New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
        Assert.Equal("Identifier", Box.SelectionText)
    End Sub

End Class
