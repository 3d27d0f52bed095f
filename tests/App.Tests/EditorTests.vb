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

        ' A dash first or last in a character group stands for itself.
        Dim Signs As New KeywordSet
        Signs.Add("[a-]", System.Drawing.Color.Blue, "Sign")
        Signs.Add("[-+][0-9]*", System.Drawing.Color.Red, "Signed")
        Assert.Equal("Signed|Sign|Sign", String.Join("|", Signs.Parse("+12a-").Select(Function(p) p.Type?.Name)))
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
    Public Sub KeysKeepTheCursorOnTheText()
        Dim Box As New CodeBox
        Box.Text = "abcdef" & vbCrLf & "ab" & vbCrLf & "abcdef"
        Dim Press = Sub(Key As Keys) GetType(CodeBox).GetMethod("OnKeyDown", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, New Object() {New KeyEventArgs(Key)})
        Dim Type = Sub(Ch As Char) GetType(CodeBox).GetMethod("OnKeyPress", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Box, New Object() {New KeyPressEventArgs(Ch)})

        ' Down onto a shorter line stops at its end.
        Press(Keys.End)
        Press(Keys.Down)
        Type("X"c)
        Assert.Equal("abcdef|abX|abcdef", Box.Text.Replace(vbCrLf, "|").TrimEnd("|"c))

        ' Ctrl+End from beyond the last line's end lands at that end.
        Box.Text = "abcdef" & vbCrLf & "ab"
        Press(Keys.Control Or Keys.Home)
        Press(Keys.End)
        Press(Keys.Control Or Keys.End)
        Type("Y"c)
        Assert.Equal("abcdef|abY", Box.Text.Replace(vbCrLf, "|").TrimEnd("|"c))

        ' New text keeps the cursor within it, and Backspace on a selection leaves the cursor
        ' where the text was taken out.
        Box.Text = "abcdef"
        Press(Keys.Home)
        Press(Keys.Right)
        Press(Keys.Shift Or Keys.ShiftKey)
        Press(Keys.Shift Or Keys.End)
        Press(Keys.Back)
        Type("Z"c)
        Assert.Equal("aZ" & vbCrLf, Box.Text)

        Press(Keys.Control Or Keys.A)
        Assert.Equal("aZ", Box.SelectionText)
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
