''' <summary>
''' The LALR step (Project > Create LALR Parse Tables): nullable and first sets, the states, their
''' LALR(1) lookaheads and actions, and the conflicts in the log.
''' </summary>
Public Class LALRTests

    ''' <summary>
    ''' Fills BuildTables as Analyze would from rules "Head ::= parts": the heads are nonterminals,
    ''' the first head is the start symbol, every other name is a terminal. The grammar counts as
    ''' analyzed.
    ''' </summary>
    Private Shared Sub Grammar(ByVal ParamArray Rules() As String)
        ' Each call begins with ResetBuild, so a test can call Grammar twice and every TableIndex
        ' restarts from the Count of the list it is added to.
        BuilderApp.ResetBuild()
        ' A name is a nonterminal only if it heads some rule. In "E ::= E + T" that makes E a
        ' nonterminal and "+" a Content terminal.
        Dim Heads = Rules.Select(Function(Rule) Rule.Split(" "c)(0)).ToList()
        ' Looks a symbol up by name and type before adding it, so a name used several times shares
        ' one SymbolBuild. A new symbol's TableIndex is its position in BuildTables.Symbol.
        Dim Find = Function(Name As String, Type As SymbolType) As SymbolBuild
                       Dim Found = BuildTables.FindSymbol(Name, Type)
                       If Found Is Nothing Then
                           Found = New SymbolBuild(Name, Type) With {.TableIndex = BuildTables.Symbol.Count}
                           BuildTables.Symbol.Add(Found)
                       End If
                       Return Found
                   End Function
        ' EOF and Error are added first and take indexes 0 and 1, before any grammar symbol.
        Find("EOF", SymbolType.EndOfFile)
        Find("Error", SymbolType.Error)
        For Each Rule In Rules
            ' RemoveEmptyEntries makes "A ::=" split into just {"A", "::="}, so Skip(2) leaves an
            ' empty handle: an empty production.
            Dim Parts = Rule.Split(New Char() {" "c}, StringSplitOptions.RemoveEmptyEntries)
            ' A production's TableIndex is the rule's position in the list, so "Reduce 4" in the
            ' assertions means the fifth rule passed to Grammar.
            Dim Made As New ProductionBuild With {.TableIndex = BuildTables.Production.Count, .Head = Find(Parts(0), SymbolType.Nonterminal)}
            For Each Name In Parts.Skip(2)
                Made.Handle.Add(Find(Name, If(Heads.Contains(Name), SymbolType.Nonterminal, SymbolType.Content)))
            Next
            BuildTables.Production.Add(Made)
        Next
        BuildTables.StartSymbol = BuildTables.Production(0).Head
        ' CreateTables refuses to run unless the state says the grammar is ready (see
        ' CreateTablesWaitsForASuccessfulAnalysis), so the helper sets it directly.
        BuilderApp.State = BuilderApp.BuildState.GrammarReady
    End Sub

    ''' <summary>
    ''' The actions of a state as "symbol action value" text, in the table's order.
    ''' </summary>
    Private Shared Function Actions(ByVal State As Integer) As String
        ' Gives text such as "id Shift 5, ( Shift 4" with no sorting, so the assertions also fix
        ' the order in which the table holds the actions.
        Return String.Join(", ", BuildTables.LALR(State).Actions.Select(Function(Action) Action.Symbol.Name & " " & Action.Type.ToString() & " " & Action.Value))
    End Function

    <Fact>
    Public Sub CreateLALRMenuBuildsTheTextbookStates()
        Dim Main As WindowMain = AnalyzeTests.StartMain()
        Try
            BuilderUI.frmGrammar.txtGrammar.Text = String.Join(vbCrLf, {
                """Start Symbol"" = <E>",
                "id = {Letter}+",
                "<E> ::= <E> '+' <T> | <T>",
                "<T> ::= <T> '*' <F> | <F>",
                "<F> ::= '(' <E> ')' | id"})
            ' Analyze must run before Create LALR, because the LALR step needs an analyzed
            ' grammar.
            Main.menuProjectAnalyzeGrammar.PerformClick()
            Main.menuProjectCreateLALR.PerformClick()

            Assert.Equal(BuilderApp.BuildState.LALRReady, BuilderApp.State)
            Assert.Equal(12, BuildTables.LALR.Count)
            Assert.Equal(0, BuildTables.InitialLALRState)
            Assert.Equal(0, BuildTables.LogCount(LogSeverity.Warning) + BuildTables.LogCount(LogSeverity.Error))
            ' The productions are numbered 0 E ::= E + T, 1 E ::= T, 2 T ::= T * F, 3 T ::= F, 4 F
            ' ::= ( E ), 5 F ::= id.
            Assert.Equal("id Shift 5, ( Shift 4, E Goto 1, T Goto 2, F Goto 3", Actions(0))
            Assert.Equal("EOF Accept 0, + Shift 6", Actions(1))
            ' State 2 holds E ::= T · and T ::= T · * F. It reduces by production 1 on EOF, '+'
            ' and ')', the symbols that can follow E, and shifts '*'.
            Assert.Equal("EOF Reduce 1, + Reduce 1, * Shift 7, ) Reduce 1", Actions(2))
            Assert.Equal("EOF Reduce 4, + Reduce 4, * Reduce 4, ) Reduce 4", Actions(11))
            ' E is the start symbol and E appears before '+', so this item's lookaheads are EOF
            ' and '+'.
            Assert.Equal("<E> ::= <E> · '+' <T>", LALRBuild.ItemText(BuildTables.LALR(1).Items(1)))
            Assert.Equal("EOF +", String.Join(" ", BuildTables.LALR(1).Items(1).Lookahead.Select(Function(Item) Item.Name)))

            Main.menuWindowLALR.PerformClick()
            Assert.Equal("LALR States: 12", BuilderUI.frmLALR.lblHeader.Text)
            Main.menuWindowNullableAndFirst.PerformClick()
            ' One row per nonterminal: E, T and F.
            Assert.Equal(3, BuilderUI.frmNullableFirst.tblSets.Rows.Count)
        Finally
            AnalyzeTests.CloseMain(Main)
        End Try
    End Sub

    <Fact>
    Public Sub TheWindowsShowTheStatesAndTheSets()
        Grammar("E ::= E + T", "E ::= T", "T ::= id")
        Dim States As New WindowLALR, Sets As New WindowNullableFirst
        States.Show()
        Sets.Show()
        Try
            Assert.Equal(0, Sets.tblSets.Rows.Count)
            ' The windows are shown before the tables exist, so each needs an explicit UpdateData
            ' afterwards.
            LALRBuild.CreateTables()
            States.UpdateData()
            Sets.UpdateData()
            Assert.Equal("LALR States: 6", States.lblHeader.Text)
            Assert.Equal("State 0", States.tblStates.Rows(0, 0))
            Assert.Equal("(EOF)", States.tblStates.Rows(1, 2))
            ' The Accept row's Tag holds the TableIndex of the symbol it acts on, here EOF.
            Dim Accept = Enumerable.Range(0, States.tblStates.Rows.Count).First(Function(Row) States.tblStates.Rows(Row, 2) = "Accept")
            Assert.Equal(BuildTables.FindSymbol("EOF", SymbolType.EndOfFile).TableIndex, States.tblStates.Rows.Item(Accept).Tag)
            Assert.Contains(Enumerable.Range(0, States.tblStates.Rows.Count), Function(Row) States.tblStates.Rows(Row, 2) = "Reduce <E> ::= <E> '+' <T>")
            ' Columns are symbol, nullable and first set: <E> cannot be empty, and it starts with
            ' id.
            Assert.Equal(New String() {"<E>", "No", "id"}, Enumerable.Range(0, 3).Select(Function(Column) Sets.tblSets.Rows(0, Column)).ToArray())

            ' Once the build is reset, UpdateData empties both windows.
            BuilderApp.ResetBuild()
            States.UpdateData()
            Sets.UpdateData()
            Assert.Equal(0, States.tblStates.Rows.Count)
            Assert.Equal(0, Sets.tblSets.Rows.Count)
        Finally
            States.Close()
            Sets.Close()
        End Try
    End Sub

    <Fact>
    Public Sub EmptyProductionsAreNullableAndPassTheirFirstSetsOn()
        ' Productions: 0 S ::= A B c, 1 S ::= d L, 2 L ::= A B, 3 A ::= a, 4 A ::= (empty), 5 B
        ' ::= b B, 6 B ::= (empty).
        Grammar("S ::= A B c", "S ::= d L", "L ::= A B", "A ::= a", "A ::=", "B ::= b B", "B ::=")

        Assert.True(LALRBuild.CreateTables())
        Dim Table = Function(Name As String)
                        Dim Found = BuildTables.FindSymbol(Name, SymbolType.Nonterminal)
                        ' Gives the nullable flag, then the first set sorted by name, so the text
                        ' does not depend on the order of the set.
                        Return Found.Nullable & " " & String.Join(" ", Found.First.Select(Function(Item) Item.Name).OrderBy(Function(Item) Item))
                    End Function
        ' A and B can both vanish, so c from the first rule joins a and b in S's first set. The d
        ' rule adds d.
        Assert.Equal("False a b c d", Table("S"))
        Assert.Equal("True a b", Table("L"))
        Assert.Equal("True a", Table("A"))
        Assert.Equal("True b", Table("B"))
        ' A vanishes before b or c at the start; after d, before b or the end.
        Assert.Equal("S Goto 1, A Goto 2, c Reduce 4, d Shift 3, a Shift 4, b Reduce 4", Actions(0))
        ' State 3 comes after d, where L ::= A B may be empty. Rule 4 (A ::= empty) therefore
        ' reduces on EOF and b.
        Assert.Equal("EOF Reduce 4, A Goto 8, L Goto 7, a Shift 4, b Reduce 4", Actions(3))
    End Sub

    <Fact>
    Public Sub DanglingElseIsAShiftReduceWarningResolvedAsShift()
        ' Productions 0 and 1 share the prefix "if E then S", so after that prefix, seeing else
        ' allows either a shift or a reduce.
        Grammar("S ::= if E then S", "S ::= if E then S else S", "S ::= other", "E ::= cond")

        Assert.True(LALRBuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.LALRWarning, BuilderApp.State)
        Dim Conflict = BuildTables.Log.Single(Function(Entry) Entry.Severity = LogSeverity.Warning)
        ' Position 4 is the end of the four-symbol handle of production 0, so this picks the state
        ' where that rule is complete.
        Dim Found = BuildTables.LALR.Single(Function(Item) Item.Items.Any(Function(Line) Line.Production.TableIndex = 0 AndAlso Line.Position = 4))
        Assert.Equal("LALR", Conflict.Section)
        Assert.Equal("Shift-Reduce Conflict", Conflict.Title)
        Assert.Equal("State " & Found.TableIndex & " on else: shift in <S> ::= if <E> then <S> else <S>, or reduce <S> ::= if <E> then <S>. Resolved as the shift.", Conflict.Description)
        ' A shift-reduce conflict only raises a warning, and the table keeps the shift.
        Assert.Equal(LRActionType.Shift, Found.Actions.Single(Function(Action) Action.Symbol.Name = "else").Type)
    End Sub

    <Fact>
    Public Sub LookaheadsFollowTheStatesAndMergingCoresCanMakeAReduceReduceError()
        ' Follow sets alone would give a shift-reduce conflict on '=' here; LALR(1) lookaheads don't.
        Grammar("S ::= L = R", "S ::= R", "L ::= * R", "L ::= id", "R ::= L")
        ' Under LALR(1), the reduce R ::= L in the state after L has only EOF as lookahead, so '='
        ' is left to the shift.
        Assert.True(LALRBuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.LALRReady, BuilderApp.State)

        ' LR(1) but not LALR(1): the two states after c share a core, and merging them mixes d and e.
        ' The conflict keeps the lower production, B's, though A's item comes first.
        Grammar("S ::= a A d", "S ::= b B d", "S ::= a B e", "S ::= b A e", "B ::= c", "A ::= c")
        Assert.False(LALRBuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.LALRError, BuilderApp.State)
        Dim Conflicts = BuildTables.Log.Where(Function(Entry) Entry.Severity = LogSeverity.Error).ToList()
        Dim Found = BuildTables.LALR.Single(Function(Item) Item.Items(0).Production.TableIndex >= 4)
        ' One error for d and one for e. Both arise in the merged state.
        Assert.Equal(2, Conflicts.Count)
        Assert.Equal("Reduce-Reduce Conflict", Conflicts(0).Title)
        Assert.Equal("State " & Found.TableIndex & " on d: reduce <A> ::= c, or reduce <B> ::= c. Resolved as <B> ::= c.", Conflicts(0).Description)
        ' On d and on e alike, the state reduces by production 4, B ::= c.
        Assert.Equal("d Reduce 4, e Reduce 4", Actions(Found.TableIndex))
    End Sub

    <Fact>
    Public Sub CreateTablesWaitsForASuccessfulAnalysis()
        Grammar("S ::= a")
        ' Stands for an analysis that failed.
        BuilderApp.State = BuilderApp.BuildState.GrammarError

        ' CreateTables returns False, leaves the state as it was, writes one LALR error to the
        ' log, and builds no states.
        Assert.False(LALRBuild.CreateTables())
        Assert.Equal(BuilderApp.BuildState.GrammarError, BuilderApp.State)
        Assert.Equal("LALR", BuildTables.Log.Single().Section)
        Assert.Equal(LogSeverity.Error, BuildTables.Log.Single().Severity)
        Assert.Empty(BuildTables.LALR)
    End Sub

End Class
