Option Compare Text

''' <summary>
''' Save the Tables, the exports, the web page, the log, the skeleton program and the YACC import,
''' on an expression grammar that the fixture fills as Analyze would and builds to Complete.
''' </summary>
Public Class ExportTests
    Inherits TableFixture

    ''' <summary>
    ''' The expression grammar with a line comment group, analyzed, then its LALR and DFA tables
    ''' built. Symbols: 0 EOF, 1 Error, 2 Identifier, 3 Whitespace, 4 Comment, 5 Comment Line, 6 '+',
    ''' 7 '*', 8 '(', 9 ')', 10 &lt;E&gt;, 11 &lt;T&gt;, 12 &lt;F&gt;.
    ''' </summary>
    Private Shared Sub BuildExpressionGrammar()
        ' The build runs with no main window attached and an untitled grammar.
        BuilderUI.frmMain = Nothing
        BuilderUI.GrammarFileName = ""
        BuilderApp.ResetBuild()
        ' A case-insensitive grammar with a line-comment group whose Advance is Character. The
        ' analysis also adds Whitespace and the Comment container.
        Assert.True(BuilderApp.AnalyzeGrammar(String.Join(vbCrLf, {
            """Name"" = 'Expr'",
            """Start Symbol"" = <E>",
            """Case Sensitive"" = False",
            "Identifier = {Letter}{Alphanumeric}*",
            "Comment Line = '//'",
            "Comment @= { Advance = Character }",
            "<E> ::= <E> '+' <T> | <T>",
            "<T> ::= <T> '*' <F> | <F>",
            "<F> ::= '(' <E> ')' | Identifier"})))
        ' The LALR tables come before the DFA, so that the DFA step ends at Complete.
        Assert.True(LALRBuild.CreateTables())
        Assert.True(DFABuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.Complete, BuilderApp.State)
    End Sub

    ''' <summary>
    ''' The tables file's records after its header, each as its type and its fields.
    ''' </summary>
    Private Shared Function ReadRecords(ByVal Path As String) As List(Of Tuple(Of Char, Object()))
        Dim Result As New List(Of Tuple(Of Char, Object()))
        Using Reader As New IO.BinaryReader(IO.File.OpenRead(Path))
            ' A string field is an Int32 byte count followed by that many UTF-8 bytes.
            Dim ReadString = Function() System.Text.Encoding.UTF8.GetString(Reader.ReadBytes(Reader.ReadInt32()))
            Assert.Equal("Grammar Workbench Tables/1", ReadString())
            ' Each record after the header is a type byte and a UInt16 field count. Each field is
            ' a kind byte followed by its value: "i" an Int32, "s" a string, "b" a byte where 1 is
            ' True. An unknown kind throws, so a misaligned file fails the test rather than being
            ' misread.
            Do While Reader.BaseStream.Position < Reader.BaseStream.Length
                Dim Type As Char = ChrW(Reader.ReadByte())
                Dim Fields As New List(Of Object)
                ' A count of 0 leaves the record with no fields.
                For n As Integer = 1 To Reader.ReadUInt16()
                    Select Case ChrW(Reader.ReadByte())
                        Case "i"c : Fields.Add(Reader.ReadInt32())
                        Case "s"c : Fields.Add(ReadString())
                        Case "b"c : Fields.Add(Reader.ReadByte() = 1)
                        Case Else : Throw New IO.InvalidDataException("field kind")
                    End Select
                Next
                Result.Add(Tuple.Create(Type, Fields.ToArray()))
            Loop
        End Using
        Return Result
    End Function

    <Fact>
    Public Sub SaveTheTablesWritesEveryRecordAndThePanelShowsThemSaved()
        BuildExpressionGrammar()
        Dim Main As New WindowMain
        Main.Show()
        Dim Path As String = IO.Path.GetTempFileName()
        Try
            Assert.True(TablesFile.Save(Path))
            Assert.Equal(BuilderApp.BuildState.TablesSaved, BuilderApp.State)
            Assert.Equal("Tables Saved", Main.lblStateTitle.Text)

            Dim Records = ReadRecords(Path)
            ' OfType joins the fields of each record of one type with spaces, so a name that holds
            ' a space reads as two words, and a Boolean reads as "False" or "True".
            Dim OfType = Function(Type As Char) Records.Where(Function(Item) Item.Item1 = Type).Select(Function(Item) String.Join(" ", Item.Item2)).ToList()
            ' Records come in a fixed order: T, I, three P, one C per character set, 13 S, one G,
            ' 6 R, one D per DFA state, and 12 L.
            Assert.Equal("TIPPP" & New String("C"c, BuildTables.DFACharSet.Count) & New String("S"c, 13) & "GRRRRRR" & New String("D"c, BuildTables.DFA.Count) & New String("L"c, 12),
                         String.Join("", Records.Select(Function(Item) Item.Item1)))
            ' The T record gives the counts in the same order as the records: 3 properties, the
            ' character sets, 13 symbols, 1 group, 6 productions, the DFA states and 12 LALR
            ' states.
            Assert.Equal({"3 " & BuildTables.DFACharSet.Count & " 13 1 6 " & BuildTables.DFA.Count & " 12"}, OfType("T"c))
            Assert.Equal({"0 0 False 10"}, OfType("I"c))
            Assert.Equal("Start Symbol <E>", OfType("P"c)(1))
            Assert.Equal("6 + 1", OfType("S"c)(6))
            ' A symbol record is its index, its name (here "Comment Line", two words once joined)
            ' and a type number.
            Assert.Equal("5 Comment Line 4", OfType("S"c)(5))
            ' The group record has Comment (4) as its container, Comment Line (5) as its start and
            ' -1 for its end, because a line comment has no end symbol.
            Assert.Equal({"0 Comment 4 5 -1 1 0"}, OfType("G"c))
            ' A production record is its index, its head, then its body. "0 10 10 6 11" is <E> ::=
            ' <E> '+' <T>.
            Assert.Equal({"0 10 10 6 11", "1 10 11", "2 11 11 7 12", "3 11 12", "4 12 8 10 9", "5 12 2"}, OfType("R"c))
            ' LALR state 1 has two actions, Accept on EOF and Shift 6 on '+', as the XML check
            ' also shows.
            Assert.Equal("1 0 3 0 6 0 6", OfType("L"c)(1))
            Assert.Equal(BuildTables.LALR.Count, OfType("L"c).Count)
            For Each State As DFAStateBuild In BuildTables.DFA
                ' A DFA record is the state's index, the index of its accepted symbol or -1, then
                ' a character-set index and a target for each edge, in edge order.
                Assert.Equal(String.Join(" ", {State.TableIndex, If(State.Accept Is Nothing, -1, State.Accept.TableIndex)}.Concat(State.Edges.SelectMany(Function(Edge) {Edge.CharSetIndex, Edge.Target}))), OfType("D"c)(State.TableIndex))
            Next
            ' The set that holds 'a' but not '0' is the letters-only set used for the identifier's
            ' first character.
            Dim Letters As Integer = BuildTables.DFACharSet.FindIndex(Function(Item) Item.Contains(AscW("a")) And Not Item.Contains(AscW("0")))
            ' A character-set record is its index followed by start and end code pairs: 65–90 for
            ' 'A'–'Z' and 97–122 for 'a'–'z'.
            Assert.Equal(Letters & " 65 90 97 122", OfType("C"c)(Letters))
        Finally
            IO.File.Delete(Path)
            Main.Close()
            BuilderUI.frmMain = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub WritersSayWhatIsMissing()
        BuildExpressionGrammar()
        Dim Path As String = IO.Path.GetTempFileName()
        ' The file is deleted first, so the check after each failed save shows that nothing was
        ' created.
        IO.File.Delete(Path)
        For Each Before As BuilderApp.BuildState In {BuilderApp.BuildState.Start, BuilderApp.BuildState.GrammarError}
            BuilderApp.State = Before
            ' Missing(False) asks only for an analyzed grammar, so it complains only before a
            ' successful analysis.
            Assert.Equal("Analyze the grammar without errors first.", Export.Missing(False))
        Next
        ' DFAError, like the states before the two table steps, has analysis but not both tables,
        ' so Missing(True) names the LALR step and the save fails without changing the state.
        For Each Before As BuilderApp.BuildState In {BuilderApp.BuildState.GrammarReady, BuilderApp.BuildState.LALRReady, BuilderApp.BuildState.DFAError}
            BuilderApp.State = Before
            Assert.Equal("", Export.Missing(False))
            Assert.StartsWith("Create the LALR parse tables", Export.Missing(True))
            Assert.False(TablesFile.Save(Path))
            Assert.False(IO.File.Exists(Path))
            Assert.Equal(Before, BuilderApp.State)
        Next
        BuilderApp.State = BuilderApp.BuildState.DFAReady
        ' Missing(True) checks the tables themselves as well as the state: clearing LALR at
        ' DFAReady is enough to make it complain.
        BuildTables.ClearLALR()
        Assert.NotEqual("", Export.Missing(True))
    End Sub

    <Fact>
    Public Sub FormattedTextAlignsEachTable()
        BuildExpressionGrammar()
        Dim Text As String = Export.FormattedText()
        ' Each column is as wide as its longest entry plus two spaces. "Case Sensitive" (14) sets
        ' the Name column and its 14 dashes, while "Value" and "False" give 5 dashes.
        Assert.StartsWith("Expr" & vbCrLf & vbCrLf & "Properties" & vbCrLf & "Name            Value" & vbCrLf & "--------------  -----" & vbCrLf & "Name            Expr" & vbCrLf, Text)
        ' The Production column is 19 wide, the length of "<E> ::= <E> '+' <T>". The last column
        ' of a row gets no trailing padding.
        Assert.Contains(String.Join(vbCrLf, "Productions", "Index  Production", "-----  -------------------", "0      <E> ::= <E> '+' <T>", "1      <E> ::= <T>",
                                     "2      <T> ::= <T> '*' <F>", "3      <T> ::= <F>", "4      <F> ::= '(' <E> ')'", "5      <F> ::= Identifier", ""), Text)
        Assert.Contains(vbCrLf & "Groups" & vbCrLf & "Index  Name     Container  Start           End  Advance    Ending  Nesting" & vbCrLf, Text)
        ' The group has no end symbol, so its End cell is blank. The row stops after Open because
        ' the last column is blank.
        Assert.Contains(vbCrLf & "0      Comment  Comment    'Comment Line'       Character  Open" & vbCrLf, Text)
        Assert.Contains(vbCrLf & "1      (EOF)       Accept" & vbCrLf, Text)
        For Each Title As String In {"Character Sets", "Symbols", "DFA States", "LALR States"}
            Assert.Contains(vbCrLf & Title & vbCrLf, Text)
        Next
    End Sub

    <Fact>
    Public Sub XMLHoldsTheSameTables()
        BuildExpressionGrammar()
        Dim Path As String = IO.Path.GetTempFileName()
        Try
            Export.XML().Save(Path)
            Dim Root As System.Xml.Linq.XElement = System.Xml.Linq.XDocument.Load(Path).Root
            Assert.Equal("Expr", Root.@Name)
            Assert.Equal("<E>", Root.@StartSymbol)
            Assert.Equal(13, Root.<Symbols>.<Symbol>.Count())
            Assert.Equal("Content", Root.<Symbols>.<Symbol>(6).@Type)
            Assert.Equal("+", Root.<Symbols>.<Symbol>(6).@Name)
            Assert.Equal("10 6 11", String.Join(" ", Root.<Productions>.<Production>(0).<Symbol>.Select(Function(Item) Item.@Index)))
            Assert.Equal("<F> ::= '(' <E> ')'", Root.<Productions>.<Production>(4).@Text)
            ' The group's missing end symbol is written as -1 here, as in the tables file.
            Assert.Equal("-1", Root.<Groups>.<Group>.Single().@End)
            Assert.Equal(BuildTables.DFA.Count, Root.<DFAStates>.<DFAState>.Count())
            ' The descendant axis counts the edges of every DFA state together.
            Assert.Equal(BuildTables.DFA.Sum(Function(State) State.Edges.Count), Root...<Edge>.Count())
            Assert.Equal("0 Accept 0|6 Shift 6", String.Join("|", Root.<LALRStates>.<LALRState>(1).<Action>.Select(Function(Item) Item.@Symbol & " " & Item.@Type & " " & Item.@Value)))
            Assert.Equal(BuildTables.DFACharSet.Count, Root.<CharacterSets>.<CharacterSet>.Count())
        Finally
            IO.File.Delete(Path)
        End Try
    End Sub

    <Fact>
    Public Sub YACCExportWritesTokensAndRules()
        BuildExpressionGrammar()
        ' "Two Words" takes index 13 and becomes a body of <F>. "Empty" gets an empty body, and a
        ' nonterminal named Identifier clashes with the token of that name.
        Dim Words As SymbolBuild = Add("Two Words", SymbolType.Content)
        Rule(BuildTables.Symbol(12), Words)
        Rule(Add("Empty", SymbolType.Nonterminal))
        Rule(Add("Identifier", SymbolType.Nonterminal), BuildTables.Symbol(2))
        ' A name that can't stand as a token becomes T followed by its index, with the original in
        ' a comment. Single-character literals stay quoted and get no %token. A renamed rule gets
        ' a trailing underscore. Continuation lines indent by the head's length plus one: 6 spaces
        ' for "Empty", 12 for "Identifier_".
        Assert.Equal(String.Join(vbCrLf,
            "/* Expr */", "",
            "%token Identifier",
            "%token T13    /* 'Two Words' */",
            "%start E", "",
            "%%", "",
            "E : E '+' T", "  | T", "  ;", "",
            "T : T '*' F", "  | F", "  ;", "",
            "F : '(' E ')'", "  | Identifier", "  | T13", "  ;", "",
            "Empty : /* empty */", "      ;", "",
            "Identifier_ : Identifier", "            ;", "",
            "%%", ""), Export.YACC())
    End Sub

    <Fact>
    Public Sub WebPageHoldsTheColouredGrammarAndEveryTable()
        BuildExpressionGrammar()
        Dim Editor As New WindowGrammar
        Try
            Editor.LoadKeywords(ColorScheme.BuiltIn())
            Editor.txtGrammar.Text = "<E> ::= <E> '+' <T>  ! sum"
            ' The page takes its colours from the editor's keyword set. It writes spaces as &nbsp;
            ' and escapes angle brackets.
            Dim Page As String = WebPage.Create(Editor.txtGrammar)
            Assert.Contains(".gNonterminal { color: #0000C0; }", Page)
            Assert.Contains("<span class=""gNonterminal"">&lt;E&gt;</span>&nbsp;<span class=""gOperator"">::=</span>", Page)
            Assert.Contains("<span class=""gComment"">!&nbsp;sum</span>", Page)
            Assert.Contains("<title>Expr</title>", Page)
            For Each Title As String In {"Properties", "Character Sets", "Symbols", "Groups", "Productions", "DFA States", "LALR States"}
                Assert.Contains("<h2>" & Title & "</h2>", Page)
            Next
            Assert.Contains("<tr><td>4</td><td>&lt;F&gt; ::= '(' &lt;E&gt; ')'</td></tr>", Page)
            Assert.Contains("<tr><td>1</td><td>(EOF)</td><td>Accept</td><td></td></tr>", Page)
            ' An action row that continues a state leaves the state cell blank. Here '+' reduces
            ' by production 1.
            Assert.Contains("<tr><td></td><td>'+'</td><td>Reduce</td><td>1</td></tr>", Page)
            Assert.Contains("<td>Identifier</td><td>Set ", Page)
        Finally
            Editor.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub SaveTheLogWritesEachEntry()
        BuildExpressionGrammar()
        BuildTables.LogAdd(LogSeverity.Warning, "Grammar", "Unused terminal", "The terminal X is not used.", 7)
        ' The log text lists entries in the order they were added: the three build steps, then the
        ' warning added here.
        Dim Lines As String() = Export.LogText().Split({vbCrLf}, StringSplitOptions.None)
        Assert.Equal("Log", Lines(0))
        Assert.Equal("Severity  Section  Title                Description", Lines(1).Substring(0, 51).TrimEnd())
        Assert.StartsWith("Details   Grammar  Grammar analyzed     13 symbols", Lines(3))
        Assert.StartsWith("Details   LALR     LALR Tables Created  12 states, 0 shift-reduce", Lines(4))
        Assert.StartsWith("Details   DFA      DFA Tables Created", Lines(5))
        Assert.StartsWith("Warning   Grammar  Unused terminal      The terminal X is not used.  ", Lines(6))
        ' The 7 passed to LogAdd is written as 6 in the last column.
        Assert.EndsWith("  6", Lines(6))
        ' The single digit ends the line where the header's Line column begins.
        Assert.Equal(Lines(1).IndexOf("Line"), Lines(6).Length - 1)
    End Sub

    <Fact>
    Public Sub SkeletonProgramNamesEverySymbolAndProduction()
        BuildExpressionGrammar()
        ' "Two Words" (13) is a nonterminal and "==" (14) a terminal. "two-words" (15) differs
        ' from "Two Words" only in case once its dash becomes an underscore.
        Rule(Add("Two Words", SymbolType.Nonterminal), Add("==", SymbolType.Content), Add("two-words", SymbolType.Content))
        Dim Template As String = IO.File.ReadAllText(IO.Path.Combine(SkeletonProgram.TemplateFolder(), "Visual Basic .NET.template"))
        Assert.Equal("vb", SkeletonProgram.HeaderValue(Template, "Extension"))

        Dim Program As String = SkeletonProgram.Fill(Template)
        Assert.StartsWith("' Expr: a parser skeleton", Program)
        Assert.Contains("Public Module ExprGrammar", Program)
        Dim Ids As List(Of String) = SkeletonProgram.SymbolIds()
        ' Punctuation becomes names such as Plus or EqEq, and spaces and dashes become
        ' underscores. "two_words" would clash with Two_Words in case-insensitive Visual Basic, so
        ' it gets its index appended.
        Assert.Equal({"EOF", "Error", "Identifier", "Whitespace", "Comment", "Comment_Line", "Plus", "Times", "LParen", "RParen", "E", "T", "F", "Two_Words", "EqEq", "two_words_15"}, Ids)
        For Each Item As SymbolBuild In BuildTables.Symbol
            Assert.Contains("        Sym" & Ids(Item.TableIndex) & " = " & Item.TableIndex & "    ' " & Item.Type.ToString() & " " & Item.Text() & vbCrLf, Program)
        Next
        ' A production id joins the ids of the head and body with underscores.
        Assert.Equal("E_E_Plus_T", SkeletonProgram.ProductionIds()(0))
        For Each Id As String In SkeletonProgram.ProductionIds()
            Assert.Contains("            Case ProductionIndex.Prod" & Id & vbCrLf, Program)
        Next
        Assert.Contains("        ProdF_LParen_E_RParen = 4    ' <F> ::= '(' <E> ')'", Program)
        ' No template markers may be left in the filled program.
        Assert.DoesNotContain("{{", Program)
        Assert.DoesNotContain("##", Program)
    End Sub

    <Fact>
    Public Sub ImportTurnsAYACCFileIntoANewGrammar()
        ' The prologue, including its commented %token NOT, is skipped, as are %union, %left and
        ' %prec. Actions are skipped even when a string inside them holds a brace. Error
        ' alternatives are dropped, and text after the second %% is ignored.
        Dim Source As String = String.Join(vbLf,
            "%{", "#include <stdio.h>  /* %token NOT */", "%}",
            "%union { int value; }",
            "%token <value> NUMBER", "%token EQ ""==""",
            "%left '+'", "%start input",
            "%%",
            "/* the rules */",
            "input : /* empty */ | input line ;",
            "line : '\n' | expr '\n' { printf(""%d\n"", $1); } | error '\n' { yyerrok; }",
            "     | expr EQ expr '\n' ;",
            "expr : expr '+' term { $$ = $1 + $3; if ($$) { puts(""}""); } }",
            "     | term %prec '+'",
            "term : NUMBER | '(' expr "")"" | '\'' // quote",
            "     ;",
            "%%",
            "int main(void) { return yyparse(); }", "skipped : NOT ;")
        Dim Expected As String = String.Join(vbCrLf,
            "! Imported from the YACC / Bison grammar calc",
            """Name"" = 'calc'",
            """Start Symbol"" = <input>",
            """Case Sensitive"" = True", "",
            "! Each token without a definition reads its own name until one replaces it.",
            "NUMBER = 'NUMBER'", "EQ = '=='", "LF = {LF}", "",
            "<input> ::= <input> <line>", "          |", "",
            "<line> ::= LF", "         | <expr> LF", "         | <expr> EQ <expr> LF", "",
            "<expr> ::= <expr> '+' <term>", "         | <term>", "",
            "<term> ::= NUMBER", "         | '(' <expr> ')'", "         | ''''", "")
        Assert.Equal(Expected, YACCImport.ToGrammar(Source, "calc"))
        ' No rules between the two %% markers gives Nothing.
        Assert.Null(YACCImport.ToGrammar("%token A" & vbLf & "%%" & vbLf & "%%" & vbLf & "a : A ;", "none"))

        BuilderUI.GrammarFileName = "old.grm"
        Dim Main As New WindowMain
        Main.Show()
        Try
            BuilderApp.State = BuilderApp.BuildState.Complete
            ' ShowNewGrammar drops the old file name, marks the text modified and returns the
            ' build to Start.
            Main.ShowNewGrammar(Expected)
            Assert.Equal(Expected, BuilderUI.frmGrammar.txtGrammar.Text)
            Assert.True(BuilderUI.GrammarModified)
            Assert.StartsWith(BuilderApp.AppNameVersionTitle() & " - (Untitled) (Modified)", Main.Text)
            Assert.Equal(BuilderApp.BuildState.Start, BuilderApp.State)

            ' The imported grammar builds to Complete with Next alone.
            For Each Expected In {BuilderApp.BuildState.GrammarReady, BuilderApp.BuildState.LALRReady, BuilderApp.BuildState.Complete}
                ' Each press of Next runs the next build step: analysis, then LALR, then DFA.
                Main.btnContinue.PerformClick()
                Assert.Equal(Expected, BuilderApp.State)
            Next
        Finally
            BuilderUI.GrammarModified = False
            Main.Close()
            BuilderUI.frmMain = Nothing
        End Try
    End Sub

End Class
