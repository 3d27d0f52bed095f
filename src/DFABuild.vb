Option Compare Text

''' <summary>
''' The DFA step: every terminal's regular expression (group starts and ends too) becomes part of
''' one NFA over character sets, and subset construction over disjoint code point ranges turns it
''' into BuildTables.DFA, BuildTables.DFACharSet and BuildTables.InitialDFAState.
''' </summary>
Module DFABuild

    ''' <summary>
    ''' One node of the NFA, known by its position in NFA. Edges are moves that read a character,
    ''' Empty lists the states reached without reading one, and Accept is the terminal whose
    ''' expression ends here, or Nothing.
    ''' </summary>
    Private Class NFAState
        Public Edges As New List(Of NFAEdge)
        Public Empty As New List(Of Integer)
        Public Accept As SymbolBuild
    End Class

    ''' <summary>
    ''' A move on any character of Chars to the state whose position in NFA is Target.
    ''' </summary>
    Private Class NFAEdge
        Public Chars As CharacterSet
        Public Target As Integer
    End Class

    ''' <summary>
    ''' Shared by every helper below: NewState and AddExpression append to it, and Closure, Moves
    ''' and ChooseAccept read it by position. CreateTables clears it before and after each build, so
    ''' it only holds states while that build runs.
    ''' </summary>
    Private NFA As New List(Of NFAState)
    ''' <summary>
    ''' Filled on the first FoldCase call and then kept for the rest of the program's run. It is
    ''' built from invariant case mappings alone, so later builds can reuse it.
    ''' </summary>
    Private FoldPairs As List(Of Integer())

    ''' <summary>
    ''' Builds the DFA tables from the analyzed grammar, logs what went wrong under "DFA" and sets
    ''' BuilderApp.State. False when the grammar is not analyzed or the step found errors.
    ''' </summary>
    Public Function CreateTables() As Boolean
        ' With this run's earlier "DFA" entries gone, StepFailed("DFA") and the warning count at
        ' the end judge only what this run logs.
        BuildTables.Log.RemoveAll(Function(Entry) Entry.Section = "DFA")
        If Not BuilderApp.GrammarAnalyzed() Then
            BuildTables.LogAdd(LogSeverity.Error, "DFA", "Grammar not analyzed", "The DFA tables need a grammar that was analyzed without errors.")
            Return False
        End If

        BuildTables.ClearDFA()
        NFA.Clear()
        Dim Fixed As New Dictionary(Of SymbolBuild, Boolean)
        ' Root is the single start state. Each terminal's expression is reached from it by an
        ' empty move, so one NFA reads all terminals at once and the Accept marks tell them apart.
        Dim Root As Integer = NewState()
        For Each Terminal As SymbolBuild In BuildTables.Symbol
            ' Nonterminals and terminals without an expression get no NFA part, so no DFA state
            ' ever accepts them.
            If Terminal.Expression Is Nothing Or Terminal.Type = SymbolType.Nonterminal Then Continue For
            ' If a terminal matched empty text, the start state would accept without reading
            ' anything. The terminal is logged and left out, and the loop goes on so the other
            ' terminals still get their errors.
            If AcceptsEmpty(Terminal.Expression) Then
                BuildTables.LogAdd(LogSeverity.Error, "DFA", "Terminal accepts empty text", "The terminal " & Terminal.Text() & " accepts the empty string; a terminal must read at least one character.", Terminal.Line)
                Continue For
            End If
            ' Ends(0) is the expression's start and Ends(1) its end. The terminal is marked on the
            ' end state, and Fixed records for ChooseAccept whether it reads one fixed string.
            Dim Ends As Integer() = AddExpression(Terminal.Expression)
            NFA(Root).Empty.Add(Ends(0))
            NFA(Ends(1)).Accept = Terminal
            Fixed(Terminal) = IsFixed(Terminal.Expression)
        Next

        ' Subset construction. Keys maps an NFA state set, as its sorted numbers joined like
        ' "0,3,7", to its DFA state number. Closures and Samples run parallel to BuildTables.DFA
        ' by that number. Because Closure sorts, equal sets always give the same key.
        Dim Keys As New Dictionary(Of String, Integer)
        Dim Closures As New List(Of List(Of Integer))
        ' Samples holds a text that leads from the initial state to each DFA state. It is used
        ' only in accept conflict messages, and the initial state's text is "".
        Dim Samples As New List(Of String)
        ' Pair keys of the form "chosen,other" by TableIndex. Each conflicting pair is logged
        ' once, however many DFA states it appears in.
        Dim Reported As New HashSet(Of String)
        Dim First As List(Of Integer) = Closure(New Integer() {Root})
        Keys(String.Join(",", First)) = 0
        Closures.Add(First)
        Samples.Add("")
        BuildTables.DFA.Add(New DFAStateBuild With {.TableIndex = 0})

        ' Closures grows while the loop runs and each index is handled once, so the loop ends when
        ' no step finds a new set. States are found in breadth order.
        Dim Index As Integer = 0
        Do While Index < Closures.Count
            Dim State As DFAStateBuild = BuildTables.DFA(Index)
            ChooseAccept(State, Closures(Index), Fixed, Samples(Index), Reported)
            ' Moves gives disjoint ranges, and several of them can reach the same NFA set, for
            ' example two letter ranges that both continue an identifier. ByTarget unites them, so
            ' each DFA state has at most one edge to each target.
            Dim ByTarget As New Dictionary(Of Integer, CharacterSet)
            For Each Move As KeyValuePair(Of List(Of Integer), CharacterSet) In Moves(Closures(Index))
                Dim Reached As List(Of Integer) = Closure(Move.Key)
                Dim Key As String = String.Join(",", Reached)
                Dim Target As Integer
                If Not Keys.TryGetValue(Key, Target) Then
                    Target = Closures.Count
                    Keys(Key) = Target
                    Closures.Add(Reached)
                    ' The new state's sample is the parent's sample plus the first character of
                    ' this move. States are found breadth-first, so each sample is one of the
                    ' shortest texts that reach its state.
                    Samples.Add(Samples(Index) & CharacterSet.CharText(Move.Value.Ranges()(0).First))
                    BuildTables.DFA.Add(New DFAStateBuild With {.TableIndex = Target})
                End If
                ByTarget(Target) = If(ByTarget.ContainsKey(Target), ByTarget(Target).Union(Move.Value), Move.Value)
            Next
            ' Edges are sorted by their lowest code point, so their order does not depend on the
            ' order in which targets were found.
            For Each Edge As KeyValuePair(Of Integer, CharacterSet) In ByTarget.OrderBy(Function(Item) Item.Value.Ranges()(0).First)
                State.Edges.Add(New DFAEdgeBuild With {.Chars = Edge.Value, .CharSetIndex = CharSetIndex(Edge.Value), .Target = Edge.Key})
            Next
            Index += 1
        Loop
        BuildTables.InitialDFAState = 0
        NFA.Clear()

        ' Only errors from this step decide Failed and the return value. The checks run in a set
        ' order: a DFA error comes first, then an LALR error, then Complete when LALR tables
        ' exist. Warnings decide the state only when there are no LALR tables yet.
        Dim Failed As Boolean = BuilderApp.StepFailed("DFA")
        Dim Warnings As Integer = BuildTables.Log.Where(Function(Entry) Entry.Section = "DFA" And Entry.Severity = LogSeverity.Warning).Count()
        BuildTables.LogAdd(LogSeverity.Details, "DFA", "DFA Tables Created", BuildTables.DFA.Count & " states over " & BuildTables.DFACharSet.Count & " character sets.")
        If Failed Then
            BuilderApp.State = BuilderApp.BuildState.DFAError
        ElseIf BuilderApp.StepFailed("LALR") Then
            BuilderApp.State = BuilderApp.BuildState.LALRError
        ElseIf BuildTables.LALR.Count > 0 Then
            BuilderApp.State = BuilderApp.BuildState.Complete
        ElseIf Warnings > 0 Then
            BuilderApp.State = BuilderApp.BuildState.DFAWarning
        Else
            BuilderApp.State = BuilderApp.BuildState.DFAReady
        End If
        Return Not Failed
    End Function

    ''' <summary>
    ''' Positions stay valid because NFA only grows during a build.
    ''' </summary>
    Private Function NewState() As Integer
        NFA.Add(New NFAState)
        Return NFA.Count - 1
    End Function

    ''' <summary>
    ''' Adds the expression's states to the NFA (Thompson's construction) and returns its start and
    ''' end state. Letters match both cases when the grammar is not case sensitive.
    ''' </summary>
    Private Function AddExpression(ByVal Node As RegExpNode) As Integer()
        ' Thompson's construction. Each case connects its parts only through empty moves and
        ' Start/Finish, so any node can be nested inside any other.
        Dim Start As Integer = NewState()
        Dim Finish As Integer
        Select Case Node.Kind
            Case RegExpKind.CharSet
                Finish = NewState()
                ' Folding happens at each one-set leaf. In a grammar that is not case sensitive,
                ' the literal 'if' then also matches "IF" and "If".
                Dim Chars As CharacterSet = If(BuildTables.CaseSensitive, Node.Chars, FoldCase(Node.Chars))
                NFA(Start).Edges.Add(New NFAEdge With {.Chars = Chars, .Target = Finish})
            Case RegExpKind.Sequence
                ' Sequence adds no end state. For "ab": Start S0; child a gives (S1, S2) and S0
                ' gets an empty move to S1; child b gives (S3, S4) and S2 gets an empty move to
                ' S3; the result is {S0, S4}. An empty sequence returns {Start, Start}.
                Finish = Start
                For Each Child As RegExpNode In Node.Children
                    Dim Part As Integer() = AddExpression(Child)
                    NFA(Finish).Empty.Add(Part(0))
                    Finish = Part(1)
                Next
            Case RegExpKind.Alternation
                Finish = NewState()
                For Each Child As RegExpNode In Node.Children
                    Dim Part As Integer() = AddExpression(Child)
                    NFA(Start).Empty.Add(Part(0))
                    NFA(Part(1)).Empty.Add(Finish)
                Next
            Case Else
                Finish = NewState()
                Dim Part As Integer() = AddExpression(Node.Children(0))
                NFA(Start).Empty.Add(Part(0))
                NFA(Part(1)).Empty.Add(Finish)
                ' The empty move Start to Finish lets the child be skipped, and Part(1) to Part(0)
                ' lets it repeat. "+" gets only the repeat, "?" only the skip, and any other
                ' quantifier gets both.
                If Node.Quantifier <> "+" Then NFA(Start).Empty.Add(Finish)
                If Node.Quantifier <> "?" Then NFA(Part(1)).Empty.Add(Part(0))
        End Select
        Return New Integer() {Start, Finish}
    End Function

    ''' <summary>
    ''' Follows the shapes AddExpression builds. A set reads exactly one character. A sequence,
    ''' including one with no children, is empty-able only if every child is. An alternation needs
    ''' one empty-able branch. A quantified node is empty-able unless it is "+" over a child that is
    ''' not.
    ''' </summary>
    Private Function AcceptsEmpty(ByVal Node As RegExpNode) As Boolean
        Select Case Node.Kind
            Case RegExpKind.CharSet : Return False
            Case RegExpKind.Sequence : Return Node.Children.All(Function(Child) AcceptsEmpty(Child))
            Case RegExpKind.Alternation : Return Node.Children.Any(Function(Child) AcceptsEmpty(Child))
            Case Else : Return Node.Quantifier <> "+" OrElse AcceptsEmpty(Node.Children(0))
        End Select
    End Function

    ''' <summary>
    ''' Whether the expression reads one fixed string (a keyword or an operator), which wins over a
    ''' terminal that reads other texts too.
    ''' </summary>
    Private Function IsFixed(ByVal Node As RegExpNode) As Boolean
        ' This is checked on the unfolded expression, so 'if' still counts as fixed when case
        ' folding lets it match "IF". A quantified node is never fixed, not even "?". Empty
        ' sequences would count as fixed, but AcceptsEmpty has already excluded them.
        Select Case Node.Kind
            Case RegExpKind.CharSet : Return Node.Chars.Count() = 1
            Case RegExpKind.Sequence : Return Node.Children.All(Function(Child) IsFixed(Child))
            Case RegExpKind.Alternation : Return Node.Children.Count = 1 AndAlso IsFixed(Node.Children(0))
            Case Else : Return False
        End Select
    End Function

    ''' <summary>
    ''' The set with the other case of every letter in it that has a simple upper/lower pair.
    ''' </summary>
    Private Function FoldCase(ByVal Chars As CharacterSet) As CharacterSet
        ' Scans code points up to &HFFFF, skipping surrogates, which are not characters on their
        ' own. A pair is kept only when the upper case maps back to the same lower case: 'a' gives
        ' 'A' and 'A' lowers to 'a', so both {a, A} and {A, a} are stored. Higher code points are
        ' not folded.
        If FoldPairs Is Nothing Then
            FoldPairs = New List(Of Integer())
            For Code As Integer = 0 To &HFFFF
                If Code >= &HD800 And Code <= &HDFFF Then Continue For
                Dim Upper As Integer = AscW(Char.ToUpperInvariant(ChrW(Code)))
                If Upper <> Code AndAlso AscW(Char.ToLowerInvariant(ChrW(Upper))) = Code Then
                    FoldPairs.Add(New Integer() {Code, Upper})
                    FoldPairs.Add(New Integer() {Upper, Code})
                End If
            Next
        End If
        Dim Other As New CharacterSet
        For Each Pair As Integer() In FoldPairs
            ' Each call walks every pair, so the cost does not depend on the size of Chars.
            If Chars.Contains(Pair(0)) Then Other.AddRange(Pair(1), Pair(1))
        Next
        Return Chars.Union(Other)
    End Function

    ''' <summary>
    ''' The NFA states reached from States through empty moves, States included, in order.
    ''' </summary>
    Private Function Closure(ByVal States As IEnumerable(Of Integer)) As List(Of Integer)
        ' A depth-first walk over empty moves. Found.Add is False for a state already seen, so the
        ' loops that quantifiers create still end. Sorting gives the canonical order that
        ' CreateTables uses for its keys.
        Dim Found As New HashSet(Of Integer)(States)
        Dim Pending As New Stack(Of Integer)(States)
        Do While Pending.Count > 0
            For Each Target As Integer In NFA(Pending.Pop()).Empty
                If Found.Add(Target) Then Pending.Push(Target)
            Next
        Loop
        Dim Result As List(Of Integer) = Found.ToList()
        Result.Sort()
        Return Result
    End Function

    ''' <summary>
    ''' The moves out of a set of NFA states, split into disjoint code point ranges: for each set
    ''' of edges that hold the same characters, their targets with those characters.
    ''' </summary>
    Private Function Moves(ByVal States As List(Of Integer)) As List(Of KeyValuePair(Of List(Of Integer), CharacterSet))
        ' A sweep over range ends. Each range of edge k adds +(k+1) at First and -(k+1) at Last+1,
        ' and Array.Sort moves Moved along with Points. For example, E0 covers 10..20 and E1
        ' covers 15..15, giving points 10, 15, 16, 21. That yields [10,14] with pattern "10",
        ' [15,15] with "11" and [16,20] with "10".
        Dim Edges As New List(Of NFAEdge)
        For Each Item As Integer In States
            Edges.AddRange(NFA(Item).Edges)
        Next
        Dim Positions As New List(Of Integer)
        Dim Changes As New List(Of Integer)
        For EdgeIndex As Integer = 0 To Edges.Count - 1
            For Each Range As CharacterSet.CharRange In Edges(EdgeIndex).Chars.Ranges()
                Positions.AddRange({Range.First, Range.Last + 1})
                Changes.AddRange({EdgeIndex + 1, -EdgeIndex - 1})
            Next
        Next
        Dim Points As Integer() = Positions.ToArray()
        Dim Moved As Integer() = Changes.ToArray()
        Array.Sort(Points, Moved)

        Dim Active(Edges.Count - 1) As Integer
        Dim Pattern(Edges.Count - 1) As Char
        Dim ByPattern As New Dictionary(Of String, CharacterSet)
        For Index As Integer = 0 To Points.Length - 2
            ' Active(k) counts how many of edge k's ranges cover the current interval, and Pattern
            ' marks the edges with a count above zero.
            Active(Math.Abs(Moved(Index)) - 1) += Math.Sign(Moved(Index))
            ' When several changes share one point, all of them are applied before any interval is
            ' recorded. So the order of equal points after the sort does not matter.
            If Points(Index) = Points(Index + 1) Then Continue For
            For EdgeIndex As Integer = 0 To Edges.Count - 1
                Pattern(EdgeIndex) = If(Active(EdgeIndex) > 0, "1"c, "0"c)
            Next
            Dim Key As New String(Pattern)
            ' An interval that no edge covers gets no DFA edge.
            If Not Key.Contains("1") Then Continue For
            If Not ByPattern.ContainsKey(Key) Then ByPattern(Key) = New CharacterSet
            ByPattern(Key).AddRange(Points(Index), Points(Index + 1) - 1)
        Next
        ' Each pattern becomes one move whose key lists the targets of its edges, each target
        ' once. Intervals with the same pattern, such as [10,14] and [16,20] above, share one
        ' CharacterSet.
        Return ByPattern.Select(Function(Item) New KeyValuePair(Of List(Of Integer), CharacterSet)(
            Enumerable.Range(0, Edges.Count).Where(Function(EdgeIndex) Item.Key(EdgeIndex) = "1"c).Select(Function(EdgeIndex) Edges(EdgeIndex).Target).Distinct().ToList(), Item.Value)).ToList()
    End Function

    ''' <summary>
    ''' Sets what the DFA state accepts: a fixed string wins over other terminals; two of the same
    ''' kind are an accept conflict, logged once for each pair and resolved to the lower TableIndex.
    ''' </summary>
    Private Sub ChooseAccept(ByVal State As DFAStateBuild, ByVal States As List(Of Integer), ByVal Fixed As Dictionary(Of SymbolBuild, Boolean), ByVal Sample As String, ByVal Reported As HashSet(Of String))
        ' Every terminal here was entered into Fixed by CreateTables, so the lookups below always
        ' find a value. With a keyword 'if' and an identifier both ending in this state, only 'if'
        ' is fixed, so it wins and no conflict is logged.
        Dim Accepts As List(Of SymbolBuild) = States.Select(Function(Item) NFA(Item).Accept).Where(Function(Item) Item IsNot Nothing).Distinct().ToList()
        If Accepts.Any(Function(Item) Fixed(Item)) Then Accepts = Accepts.Where(Function(Item) Fixed(Item)).ToList()
        Accepts = Accepts.OrderBy(Function(Item) Item.TableIndex).ToList()
        ' A state whose set holds no accepting NFA state accepts nothing, and its Accept is left
        ' unset.
        If Accepts.Count = 0 Then Return
        State.Accept = Accepts(0)
        For Each Other As SymbolBuild In Accepts.Skip(1)
            ' Accepts is sorted, so Accepts(0) always has the lower TableIndex and each pair's key
            ' is written in one order only.
            If Reported.Add(Accepts(0).TableIndex & "," & Other.TableIndex) Then
                BuildTables.LogAdd(LogSeverity.Error, "DFA", "Accept conflict", Accepts(0).Text() & " and " & Other.Text() & " both accept the text """ & Sample & """ (DFA state " & State.TableIndex & "); " & Accepts(0).Text() & " is taken.", Other.Line)
            End If
        Next
    End Sub

    ''' <summary>
    ''' The set's position in BuildTables.DFACharSet, added there when it is new.
    ''' </summary>
    Private Function CharSetIndex(ByVal Chars As CharacterSet) As Integer
        ' A linear search with IsEqual, so equal sets from different states share one position in
        ' DFACharSet.
        For Index As Integer = 0 To BuildTables.DFACharSet.Count - 1
            If BuildTables.DFACharSet(Index).IsEqual(Chars) Then Return Index
        Next
        BuildTables.DFACharSet.Add(Chars)
        Return BuildTables.DFACharSet.Count - 1
    End Function

End Module
