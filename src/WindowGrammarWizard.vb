Option Compare Text

''' <summary>
''' The New Grammar Wizard: asks the grammar's properties and the common terminals to include, and
''' writes a starter grammar from them (GrammarText).
''' </summary>
Public Class WindowGrammarWizard

    ''' <summary>
    ''' A starter grammar: the properties, the chosen terminals and comment groups, and a list of
    ''' statements, each a value or an assignment to an identifier, ended by ';'. A value is one of
    ''' the chosen terminals or a parenthesized list of values, so every choice gives a grammar.
    ''' </summary>
    Public Function GrammarText() As String
        Dim Start As String = txtStartSymbol.Text.Trim.TrimStart("<"c).TrimEnd(">"c).Trim
        If Start = "" Then Start = "Program"
        Dim Values As New List(Of String)
        Dim Lines As New List(Of String)

        Lines.Add(PropertyLine("Name", If(txtName.Text.Trim = "", "New Grammar", txtName.Text)))
        If txtAuthor.Text.Trim <> "" Then Lines.Add(PropertyLine("Author", txtAuthor.Text))
        If txtVersion.Text.Trim <> "" Then Lines.Add(PropertyLine("Version", txtVersion.Text))
        If txtAbout.Text.Trim <> "" Then Lines.Add(PropertyLine("About", txtAbout.Text))
        Lines.Add("")
        Lines.Add("""Case Sensitive"" = " & If(chkCaseSensitive.Checked, "True", "False"))
        Lines.Add("""Start Symbol""   = <" & Start & ">")

        If chkIdentifier.Checked Or chkString.Checked Or chkNumber.Checked Then
            Lines.Add("")
            Lines.Add("! -------------------------------------------------- Terminals")
            Lines.Add("")
            If chkIdentifier.Checked Then
                Lines.Add("{ID Head}      = {Letter} + [_]")
                Lines.Add("{ID Tail}      = {Alphanumeric} + [_]")
            End If
            If chkString.Checked Then Lines.Add("{String Chars} = {Printable} - [""]")
            Lines.Add("")
            If chkIdentifier.Checked Then
                Lines.Add("Identifier    = {ID Head}{ID Tail}*")
                Values.Add("Identifier")
            End If
            If chkString.Checked Then
                Lines.Add("StringLiteral = '""' {String Chars}* '""'")
                Values.Add("StringLiteral")
            End If
            If chkNumber.Checked Then
                Lines.Add("Number        = {Digit}+")
                Values.Add("Number")
            End If
        End If

        If chkLineComment.Checked Or chkBlockComment.Checked Then
            Lines.Add("")
            Lines.Add("! -------------------------------------------------- Comments")
            Lines.Add("")
            If chkLineComment.Checked Then Lines.Add("Comment Line  = '//'")
            If chkBlockComment.Checked Then
                Lines.Add("Comment Start = '/*'")
                Lines.Add("Comment End   = '*/'")
            End If
        End If

        Lines.Add("")
        Lines.Add("! -------------------------------------------------- Rules")
        Lines.Add("")
        Lines.Add("<" & Start & "> ::= <Statements>")
        Lines.Add("")
        Lines.Add("<Statements> ::= <Statement> <Statements>")
        Lines.Add("               |")
        Lines.Add("")
        Lines.Add("<Statement>  ::= <Value> ';'")
        If chkIdentifier.Checked Then Lines.Add("               | Identifier '=' <Value> ';'")
        Lines.Add("")
        Values.Add("'(' <Values> ')'")
        Lines.Add("<Value>      ::= " & String.Join(vbCrLf & "               | ", Values))
        Lines.Add("")
        Lines.Add("<Values>     ::= <Value> <Values>")
        Lines.Add("               |")
        Return String.Join(vbCrLf, Lines) & vbCrLf
    End Function

    ''' <summary>
    ''' "Name" = 'Value', with a quote in the value doubled.
    ''' </summary>
    Private Function PropertyLine(ByVal Name As String, ByVal Value As String) As String
        Return ("""" & Name & """").PadRight(10) & "= '" & Value.Trim.Replace("'", "''") & "'"
    End Function

End Class
