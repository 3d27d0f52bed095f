Option Compare Text

''' <summary>
''' The LALR step: the nullable and first sets of the nonterminals, the LR(0) item sets of the
''' productions, their LALR(1) lookaheads and each state's actions, with every conflict in the log.
''' </summary>
Module LALRBuild

    ''' <summary>
    ''' The augmented start production &lt;Start'&gt; ::= &lt;Start&gt;, read up to EOF. It stays
    ''' outside BuildTables.Production and has TableIndex -1; its items are in the states.
    ''' </summary>
    Public StartProduction As ProductionBuild

    ''' <summary>
    ''' Refills BuildTables.LALR, InitialLALRState and each nonterminal's Nullable and First from the
    ''' analyzed grammar, logs conflicts and sets the build state to LALRReady, LALRWarning or
    ''' LALRError, or keeps the DFA step's error, or Complete when the DFA tables exist. Returns
    ''' False, leaving the state alone, when the grammar is not analyzed without errors; False also
    ''' when a reduce-reduce conflict made it LALRError.
    ''' </summary>
    Public Function CreateTables() As Boolean
        BuildTables.Log.RemoveAll(Function(Entry) Entry.Section = "LALR")
        If Not BuilderApp.GrammarAnalyzed() Then
            BuildTables.LogAdd(LogSeverity.Error, "LALR", "Grammar not analyzed", "Analyze the grammar without errors before creating the LALR tables.")
            Return False
        End If

        BuildTables.ClearLALR()
        ComputeNullableFirst()
        Dim Gotos As New List(Of Dictionary(Of SymbolBuild, Integer))
        BuildStates(Gotos)
        ComputeLookaheads(Gotos)
        Dim Warnings As Integer = 0, Errors As Integer = 0
        BuildActions(Gotos, Warnings, Errors)
        BuildTables.InitialLALRState = 0
        BuildTables.LogAdd(LogSeverity.Details, "LALR", "LALR Tables Created", BuildTables.LALR.Count & " states, " & Warnings & " shift-reduce and " & Errors & " reduce-reduce conflicts.")

        If Errors > 0 Then
            BuilderApp.State = BuilderApp.BuildState.LALRError
        ElseIf BuilderApp.StepFailed("DFA") Then
            BuilderApp.State = BuilderApp.BuildState.DFAError
        ElseIf BuildTables.DFA.Count > 0 Then
            BuilderApp.State = BuilderApp.BuildState.Complete
        ElseIf Warnings > 0 Then
            BuilderApp.State = BuilderApp.BuildState.LALRWarning
        Else
            BuilderApp.State = BuilderApp.BuildState.LALRReady
        End If
        Return Errors = 0
    End Function

    ''' <summary>
    ''' The item as text, with a dot before Handle(Position): "&lt;E&gt; ::= &lt;E&gt; · '+' &lt;T&gt;".
    ''' </summary>
    Public Function ItemText(ByVal Item As LRItemBuild) As String
        Dim Parts As New List(Of String)(Item.Production.Handle.Select(Function(Part) Part.Text()))
        Parts.Insert(Item.Position, ChrW(&HB7))
        Return Item.Production.Head.Text() & " ::= " & String.Join(" ", Parts)
    End Function

#Region "Nullable and First"

    Private Sub ComputeNullableFirst()
        Dim Firsts As New Dictionary(Of SymbolBuild, HashSet(Of SymbolBuild))
        For Each Item As SymbolBuild In BuildTables.Symbol
            If Item.Type = SymbolType.Nonterminal Then
                Item.Nullable = False
                Firsts(Item) = New HashSet(Of SymbolBuild)
            End If
        Next

        Dim Changed As Boolean = True
        Do While Changed
            Changed = False
            For Each Rule As ProductionBuild In BuildTables.Production
                Dim Head As HashSet(Of SymbolBuild) = Firsts(Rule.Head)
                Dim Before As Integer = Head.Count
                Dim Empty As Boolean = True
                For Each Part As SymbolBuild In Rule.Handle
                    If Part.Type = SymbolType.Nonterminal Then
                        Head.UnionWith(Firsts(Part))
                        Empty = Part.Nullable
                    Else
                        Head.Add(Part)
                        Empty = False
                    End If
                    If Not Empty Then Exit For
                Next
                If Empty And Not Rule.Head.Nullable Then Rule.Head.Nullable = True : Changed = True
                If Head.Count <> Before Then Changed = True
            Next
        Loop

        For Each Pair In Firsts
            Pair.Key.First.Clear()
            Pair.Key.First.AddRange(Pair.Value.OrderBy(Function(Item) Item.TableIndex))
        Next
    End Sub

    ''' <summary>
    ''' The terminals that can begin Handle from Start on; Empty tells whether all of it can vanish.
    ''' </summary>
    Private Function FirstOf(ByVal Handle As List(Of SymbolBuild), ByVal Start As Integer, ByRef Empty As Boolean) As HashSet(Of SymbolBuild)
        Dim Result As New HashSet(Of SymbolBuild)
        Empty = True
        For n As Integer = Start To Handle.Count - 1
            If Handle(n).Type = SymbolType.Nonterminal Then
                Result.UnionWith(Handle(n).First)
                Empty = Handle(n).Nullable
            Else
                Result.Add(Handle(n))
                Empty = False
            End If
            If Not Empty Then Exit For
        Next
        Return Result
    End Function

#End Region

#Region "States"

    ''' <summary>
    ''' The LR(0) item sets, numbered in the order they are reached. Gotos(n) maps each symbol after
    ''' a dot in state n to the state the parser goes to on it.
    ''' </summary>
    Private Sub BuildStates(ByVal Gotos As List(Of Dictionary(Of SymbolBuild, Integer)))
        Dim Start As New SymbolBuild(BuildTables.StartSymbol.Name & "'", SymbolType.Nonterminal)
        Start.TableIndex = -1
        StartProduction = New ProductionBuild With {.TableIndex = -1, .Head = Start}
        StartProduction.Handle.Add(BuildTables.StartSymbol)

        Dim Rules As New Dictionary(Of SymbolBuild, List(Of ProductionBuild))
        For Each Rule As ProductionBuild In BuildTables.Production
            If Not Rules.ContainsKey(Rule.Head) Then Rules(Rule.Head) = New List(Of ProductionBuild)
            Rules(Rule.Head).Add(Rule)
        Next

        Dim Known As New Dictionary(Of String, Integer)
        AddState(New List(Of LRItemBuild) From {New LRItemBuild With {.Production = StartProduction}}, Known, Rules)
        Dim n As Integer = 0
        Do While n < BuildTables.LALR.Count
            Dim Order As New List(Of SymbolBuild)
            Dim Kernels As New Dictionary(Of SymbolBuild, List(Of LRItemBuild))
            For Each Item As LRItemBuild In BuildTables.LALR(n).Items
                If Item.Position < Item.Production.Handle.Count Then
                    Dim Part As SymbolBuild = Item.Production.Handle(Item.Position)
                    If Not Kernels.ContainsKey(Part) Then
                        Kernels(Part) = New List(Of LRItemBuild)
                        Order.Add(Part)
                    End If
                    Kernels(Part).Add(New LRItemBuild With {.Production = Item.Production, .Position = Item.Position + 1})
                End If
            Next
            Dim Targets As New Dictionary(Of SymbolBuild, Integer)
            For Each Part As SymbolBuild In Order
                Targets(Part) = AddState(Kernels(Part), Known, Rules)
            Next
            Gotos.Add(Targets)
            n += 1
        Loop
    End Sub

    ''' <summary>
    ''' The index of the state with this kernel, made with its closure when it is new.
    ''' </summary>
    Private Function AddState(ByVal Kernel As List(Of LRItemBuild), ByVal Known As Dictionary(Of String, Integer), ByVal Rules As Dictionary(Of SymbolBuild, List(Of ProductionBuild))) As Integer
        Dim Key As String = String.Join(" ", Kernel.Select(Function(Item) Item.Production.TableIndex & "." & Item.Position).OrderBy(Function(Text) Text, StringComparer.Ordinal))
        Dim Found As Integer
        If Known.TryGetValue(Key, Found) Then Return Found

        Dim Added As New LRStateBuild With {.TableIndex = BuildTables.LALR.Count}
        Added.Items.AddRange(Kernel)
        Dim Expanded As New HashSet(Of SymbolBuild)
        Dim n As Integer = 0
        Do While n < Added.Items.Count
            Dim Item As LRItemBuild = Added.Items(n)
            If Item.Position < Item.Production.Handle.Count Then
                Dim Part As SymbolBuild = Item.Production.Handle(Item.Position)
                If Part.Type = SymbolType.Nonterminal AndAlso Expanded.Add(Part) AndAlso Rules.ContainsKey(Part) Then
                    For Each Rule As ProductionBuild In Rules(Part)
                        Added.Items.Add(New LRItemBuild With {.Production = Rule})
                    Next
                End If
            End If
            n += 1
        Loop
        BuildTables.LALR.Add(Added)
        Known(Key) = Added.TableIndex
        Return Added.TableIndex
    End Function

#End Region

#Region "Lookaheads"

    ''' <summary>
    ''' LALR(1) lookaheads by propagation: an item's lookaheads flow to the item it becomes after a
    ''' goto, and to the closure items it adds when what follows the nonterminal can vanish; the
    ''' closure items also get the first set of what follows. Repeated until nothing grows.
    ''' </summary>
    Private Sub ComputeLookaheads(ByVal Gotos As List(Of Dictionary(Of SymbolBuild, Integer)))
        Dim Sets As New Dictionary(Of LRItemBuild, HashSet(Of SymbolBuild))
        For Each Item As LRItemBuild In BuildTables.LALR.SelectMany(Function(Found) Found.Items)
            Sets(Item) = New HashSet(Of SymbolBuild)
        Next
        Sets(BuildTables.LALR(0).Items(0)).Add(BuildTables.Symbol.First(Function(Item) Item.Type = SymbolType.EndOfFile))

        Dim Links As New List(Of KeyValuePair(Of LRItemBuild, LRItemBuild))
        For Each Found As LRStateBuild In BuildTables.LALR
            For Each Item As LRItemBuild In Found.Items
                If Item.Position = Item.Production.Handle.Count Then Continue For
                Dim Part As SymbolBuild = Item.Production.Handle(Item.Position)
                Dim Target As LRStateBuild = BuildTables.LALR(Gotos(Found.TableIndex)(Part))
                Links.Add(New KeyValuePair(Of LRItemBuild, LRItemBuild)(Item, Target.Items.First(Function(Other) Other.Production Is Item.Production AndAlso Other.Position = Item.Position + 1)))
                If Part.Type <> SymbolType.Nonterminal Then Continue For

                Dim Empty As Boolean
                Dim Follow As HashSet(Of SymbolBuild) = FirstOf(Item.Production.Handle, Item.Position + 1, Empty)
                For Each Other As LRItemBuild In Found.Items
                    If Other.Position = 0 AndAlso Other.Production.Head Is Part Then
                        Sets(Other).UnionWith(Follow)
                        If Empty Then Links.Add(New KeyValuePair(Of LRItemBuild, LRItemBuild)(Item, Other))
                    End If
                Next
            Next
        Next

        Dim Changed As Boolean = True
        Do While Changed
            Changed = False
            For Each Link In Links
                Dim Target As HashSet(Of SymbolBuild) = Sets(Link.Value)
                Dim Before As Integer = Target.Count
                Target.UnionWith(Sets(Link.Key))
                If Target.Count <> Before Then Changed = True
            Next
        Loop

        For Each Pair In Sets
            Pair.Key.Lookahead.AddRange(Pair.Value.OrderBy(Function(Item) Item.TableIndex))
        Next
    End Sub

#End Region

#Region "Actions"

    ''' <summary>
    ''' Each state's shifts and gotos, then its reductions (Accept for the start production). A
    ''' reduction on a shifted terminal is a shift-reduce conflict, kept as the shift; two reductions
    ''' on one terminal are a reduce-reduce conflict, kept as the lower production.
    ''' </summary>
    Private Sub BuildActions(ByVal Gotos As List(Of Dictionary(Of SymbolBuild, Integer)), ByRef Warnings As Integer, ByRef Errors As Integer)
        For Each Found As LRStateBuild In BuildTables.LALR
            Dim Actions As New Dictionary(Of SymbolBuild, LRActionBuild)
            For Each Pair In Gotos(Found.TableIndex)
                Actions(Pair.Key) = New LRActionBuild With {.Symbol = Pair.Key, .Value = Pair.Value,
                    .Type = If(Pair.Key.Type = SymbolType.Nonterminal, LRActionType.Goto, LRActionType.Shift)}
            Next

            For Each Item As LRItemBuild In Found.Items
                If Item.Position < Item.Production.Handle.Count Then Continue For
                For Each Ahead As SymbolBuild In Item.Lookahead
                    Dim Action As New LRActionBuild With {.Symbol = Ahead, .Type = LRActionType.Reduce, .Value = Item.Production.TableIndex}
                    If Item.Production Is StartProduction Then Action.Type = LRActionType.Accept : Action.Value = 0
                    Dim Old As LRActionBuild = Nothing
                    Dim Where As String = "State " & Found.TableIndex & " on " & Ahead.Text() & ": "
                    If Not Actions.TryGetValue(Ahead, Old) Then
                        Actions(Ahead) = Action
                    ElseIf Old.Type = LRActionType.Shift Then
                        Warnings += 1
                        Dim Shifts = Found.Items.Where(Function(Other) Other.Position < Other.Production.Handle.Count AndAlso Other.Production.Handle(Other.Position) Is Ahead)
                        BuildTables.LogAdd(LogSeverity.Warning, "LALR", "Shift-Reduce Conflict", Where & "shift in " & _
                            String.Join(" and ", Shifts.Select(Function(Other) Other.Production.Text())) & _
                            ", or reduce " & Item.Production.Text() & ". Resolved as the shift.", Item.Production.Line)
                    Else
                        Errors += 1
                        Dim Kept As ProductionBuild = ActionProduction(Old)
                        If Item.Production.TableIndex < Kept.TableIndex Then Actions(Ahead) = Action : Kept = Item.Production
                        BuildTables.LogAdd(LogSeverity.Error, "LALR", "Reduce-Reduce Conflict", Where & "reduce " & _
                            ActionProduction(Old).Text() & ", or reduce " & Item.Production.Text() & ". Resolved as " & Kept.Text() & ".", Item.Production.Line)
                    End If
                Next
            Next
            Found.Actions.AddRange(Actions.Values.OrderBy(Function(Action) Action.Symbol.TableIndex))
        Next
    End Sub

    Private Function ActionProduction(ByVal Action As LRActionBuild) As ProductionBuild
        If Action.Type = LRActionType.Accept Then Return StartProduction
        Return BuildTables.Production(Action.Value)
    End Function

#End Region

End Module
