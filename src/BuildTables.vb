Option Compare Text

''' <summary>
''' The built grammar: what Analyze read (properties, character sets, symbols, productions,
''' groups), what the LALR and DFA steps made from it, and the log of every step. Table indexes
''' are positions in these lists.
''' </summary>
Module BuildTables

    Public Properties As New List(Of PropertyBuild)
    Public CharSet As New List(Of CharSetBuild)
    Public Symbol As New List(Of SymbolBuild)
    Public Production As New List(Of ProductionBuild)
    Public Group As New List(Of GroupBuild)

    ''' <summary>
    ''' The distinct character sets that the DFA's edges use; DFAEdgeBuild.CharSetIndex points here.
    ''' </summary>
    Public DFACharSet As New List(Of CharacterSet)
    Public DFA As New List(Of DFAStateBuild)
    Public LALR As New List(Of LRStateBuild)
    Public InitialDFAState As Integer
    Public InitialLALRState As Integer

    Public StartSymbol As SymbolBuild
    Public CaseSensitive As Boolean

    Public Log As New List(Of LogEntry)

    ''' <summary>
    ''' Drops every table and the log.
    ''' </summary>
    Public Sub Clear()
        Properties.Clear()
        CharSet.Clear()
        Symbol.Clear()
        Production.Clear()
        Group.Clear()
        ClearLALR()
        ClearDFA()
        StartSymbol = Nothing
        CaseSensitive = False
        Log.Clear()
    End Sub

    Public Sub ClearLALR()
        LALR.Clear()
        InitialLALRState = 0
    End Sub

    Public Sub ClearDFA()
        DFA.Clear()
        DFACharSet.Clear()
        InitialDFAState = 0
    End Sub

    Public Sub LogAdd(ByVal Severity As LogSeverity, ByVal Section As String, ByVal Title As String, ByVal Description As String, Optional ByVal Line As Integer = 0)
        Log.Add(New LogEntry(Severity, Section, Title, Description, Line))
    End Sub

    Public Function LogCount(ByVal Severity As LogSeverity) As Integer
        Return Log.Where(Function(Entry) Entry.Severity = Severity).Count()
    End Function

    ''' <summary>
    ''' The value of the named property, or "" when the grammar does not set it.
    ''' </summary>
    Public Function PropertyValue(ByVal Name As String) As String
        For Each Item As PropertyBuild In Properties
            If Item.Name = Name Then Return Item.Value
        Next
        Return ""
    End Function

    Public Function FindSymbol(ByVal Name As String, ByVal Type As SymbolType) As SymbolBuild
        For Each Item As SymbolBuild In Symbol
            If Item.Type = Type AndAlso Item.Name = Name Then Return Item
        Next
        Return Nothing
    End Function

End Module

Public Enum LogSeverity
    Details
    Warning
    [Error]
End Enum

Public Class LogEntry
    Public Severity As LogSeverity
    ''' <summary>
    ''' The step that wrote it: "Grammar", "LALR", "DFA" or "System".
    ''' </summary>
    Public Section As String
    Public Title As String
    Public Description As String
    ''' <summary>
    ''' The grammar line the entry is about, counted from 1; 0 when it has none.
    ''' </summary>
    Public Line As Integer

    Public Sub New(ByVal Severity As LogSeverity, ByVal Section As String, ByVal Title As String, ByVal Description As String, ByVal Line As Integer)
        Me.Severity = Severity
        Me.Section = Section
        Me.Title = Title
        Me.Description = Description
        Me.Line = Line
    End Sub
End Class

Public Class PropertyBuild
    Public Name As String
    Public Value As String
    Public Line As Integer
End Class

Public Class CharSetBuild
    Public TableIndex As Integer
    Public Name As String
    Public Chars As New CharacterSet
    Public Line As Integer
End Class

Public Enum SymbolType
    Nonterminal
    ''' <summary>A terminal the parser sees.</summary>
    Content
    ''' <summary>A terminal the tokenizer reads and the parser never sees: whitespace, a group's container.</summary>
    Noise
    EndOfFile
    GroupStart
    GroupEnd
    [Error]
End Enum

Public Class SymbolBuild
    Public TableIndex As Integer
    Private m_Name As String
    Public Type As SymbolType
    ''' <summary>
    ''' The grammar line that defines it, counted from 1; 0 when the program made it.
    ''' </summary>
    Public Line As Integer
    ''' <summary>
    ''' A terminal's regular expression, kept for the DFA step; Nothing for the others.
    ''' </summary>
    Public Expression As RegExpNode
    ''' <summary>
    ''' The group this symbol starts, ends or contains, or -1.
    ''' </summary>
    Public GroupIndex As Integer = -1

    ''' <summary>
    ''' Filled by the LALR step: whether the nonterminal derives the empty string, and the
    ''' terminals that can begin it.
    ''' </summary>
    Public Nullable As Boolean
    Public First As New List(Of SymbolBuild)

    Public Sub New(ByVal Name As String, ByVal Type As SymbolType)
        m_Name = Name
        Me.Type = Type
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    ''' <summary>
    ''' The symbol as the grammar writes it: &lt;Name&gt; for a nonterminal, a terminal's name as
    ''' it stands when it is a plain name, quoted otherwise.
    ''' </summary>
    Public Function Text() As String
        If Type = SymbolType.Nonterminal Then
            Return "<" & m_Name & ">"
        ElseIf Type = SymbolType.EndOfFile Or Type = SymbolType.Error Then
            Return "(" & m_Name & ")"
        ElseIf IsPlainName() Then
            Return m_Name
        Else
            Return "'" & m_Name.Replace("'", "''") & "'"
        End If
    End Function

    ''' <summary>
    ''' Whether the name is written without quotes: a letter or _, then letters, digits, _ and dots.
    ''' </summary>
    Public Function IsPlainName() As Boolean
        Return System.Text.RegularExpressions.Regex.IsMatch(m_Name, "^[A-Za-z_][A-Za-z0-9_.]*$")
    End Function

    Public Overrides Function ToString() As String
        Return Text()
    End Function
End Class

Public Class ProductionBuild
    Public TableIndex As Integer
    Public Head As SymbolBuild
    Public Handle As New List(Of SymbolBuild)
    Public Line As Integer

    ''' <summary>
    ''' "&lt;Head&gt; ::= symbols", as the grammar writes it.
    ''' </summary>
    Public Function Text() As String
        Return (Head.Text() & " ::= " & String.Join(" ", Handle.Select(Function(Item) Item.Text()))).TrimEnd()
    End Function

    Public Overrides Function ToString() As String
        Return Text()
    End Function
End Class

Public Enum AdvanceMode
    Token
    Character
End Enum

Public Enum EndingMode
    Open
    Closed
End Enum

Public Class GroupBuild
    Public TableIndex As Integer
    Public Name As String
    ''' <summary>
    ''' The symbol that the whole group becomes.
    ''' </summary>
    Public Container As SymbolBuild
    Public Start As SymbolBuild
    ''' <summary>
    ''' Nothing for a line group, which ends at the end of the line.
    ''' </summary>
    Public [End] As SymbolBuild
    Public Advance As AdvanceMode = AdvanceMode.Token
    Public Ending As EndingMode = EndingMode.Closed
    ''' <summary>
    ''' Indexes into BuildTables.Group of the groups that may open inside this one.
    ''' </summary>
    Public Nesting As New List(Of Integer)
    Public Line As Integer

    Public Function AdvanceName() As String
        Return Advance.ToString()
    End Function

    Public Function EndingName() As String
        Return Ending.ToString()
    End Function

    Public Function NestingNames() As String
        Return String.Join(", ", Nesting.Select(Function(Index) BuildTables.Group(Index).Name))
    End Function
End Class

Public Enum RegExpKind
    ''' <summary>One character of Chars.</summary>
    CharSet
    ''' <summary>Children one after another.</summary>
    Sequence
    ''' <summary>Any one of Children.</summary>
    Alternation
    ''' <summary>Children(0) repeated as Quantifier says: "*", "+" or "?".</summary>
    Kleene
End Enum

''' <summary>
''' A terminal's regular expression as the reader parsed it, with set names already replaced by
''' their characters. A literal is a Sequence of one-character sets.
''' </summary>
Public Class RegExpNode
    Public Kind As RegExpKind
    Public Chars As CharacterSet
    Public Children As New List(Of RegExpNode)
    Public Quantifier As String = ""
End Class

Public Class DFAEdgeBuild
    Public Chars As CharacterSet
    Public CharSetIndex As Integer
    Public Target As Integer
End Class

Public Class DFAStateBuild
    Public TableIndex As Integer
    ''' <summary>
    ''' The terminal the state accepts, or Nothing.
    ''' </summary>
    Public Accept As SymbolBuild
    Public Edges As New List(Of DFAEdgeBuild)
End Class

Public Enum LRActionType
    Shift
    Reduce
    [Goto]
    Accept
End Enum

Public Class LRActionBuild
    Public Symbol As SymbolBuild
    Public Type As LRActionType
    ''' <summary>
    ''' The target state of a Shift or Goto, the production of a Reduce; 0 for Accept.
    ''' </summary>
    Public Value As Integer
End Class

''' <summary>
''' An LR item: a production with a dot before Handle(Position), and its lookahead terminals.
''' </summary>
Public Class LRItemBuild
    Public Production As ProductionBuild
    Public Position As Integer
    Public Lookahead As New List(Of SymbolBuild)
End Class

Public Class LRStateBuild
    Public TableIndex As Integer
    Public Items As New List(Of LRItemBuild)
    Public Actions As New List(Of LRActionBuild)
End Class
