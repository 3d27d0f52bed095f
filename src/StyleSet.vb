' Holds the colours used to draw highlighted text, the keyword patterns that decide which text
' gets them, and HTML export. A TextStyle keeps a fore and a back TextStyleColor, and each caches
' a pen and brush that are rebuilt whenever its colour changes. KeywordSet is a list of Keyword
' objects. Each Keyword compiles its pattern string through CReader into a PatternItemList, and a
' KeywordPattern walks that list one character at a time, reporting Mismatch, SoFarSoGood or
' Match. A Keyword must be Reset before it is fed characters. ToHTML and ToHTMLCSS turn the Match
' pieces of each source line into coloured font tags or CSS spans.
Option Compare Text

''' <summary>
''' Pairs a foreground and a background colour; every Keyword constructor passes Transparent as the
''' background.
''' </summary>
Class TextStyle
    Private m_ForeColor As TextStyleColor
    Private m_BackColor As TextStyleColor

    Public Sub New(ByVal ForeColor As System.Drawing.Color, ByVal BackColor As System.Drawing.Color)
        m_ForeColor = New TextStyleColor(ForeColor)
        m_BackColor = New TextStyleColor(BackColor)
    End Sub

    ''' <summary>
    ''' Returns the cached pen rather than a new one, so callers must not dispose it, and a pen
    ''' fetched earlier is disposed by the next ForeColor set.
    ''' </summary>
    Public Function ForePen() As System.Drawing.Pen
        Return m_ForeColor.Pen
    End Function

    Public Function BackPen() As System.Drawing.Pen
        Return m_BackColor.Pen
    End Function

    Public Function ForeBrush() As System.Drawing.Brush
        Return m_ForeColor.Brush
    End Function

    Public Function BackBrush() As System.Drawing.Brush
        Return m_BackColor.Brush
    End Function

#Region " Properties "
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor.Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Goes through TextStyleColor.Color so the pen and brush are rebuilt in the new
            ' colour.
            m_ForeColor.Color = Value
        End Set
    End Property
    Public Property BackColor() As System.Drawing.Color
        Get
            Return m_BackColor.Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BackColor.Color = Value
        End Set
    End Property
#End Region

End Class


''' <summary>
''' Keeps one colour together with a solid brush and a pen of that colour, so drawing code need not
''' create them on each call.
''' </summary>
Class TextStyleColor
    Private m_Color As Color
    Private m_Brush As Brush
    Private m_Pen As System.Drawing.Pen

    Public Sub New(ByVal Color As System.Drawing.Color)
        m_Color = Color

        m_Brush = New SolidBrush(m_Color)
        m_Pen = New System.Drawing.Pen(Color)
    End Sub

    Public Function Brush() As System.Drawing.Brush
        Return m_Brush
    End Function

    Public Function Pen() As System.Drawing.Pen
        Return m_Pen
    End Function

#Region " Properties "
    Public Property Color() As System.Drawing.Color
        Get
            Return m_Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_Color = Value
            ' The old brush and pen are disposed before they are replaced, so any reference
            ' obtained earlier from Brush or Pen is no longer usable.
            m_Brush.Dispose()
            m_Pen.Dispose()

            m_Brush = New SolidBrush(m_Color)
            m_Pen = New System.Drawing.Pen(m_Color)
        End Set
    End Property
#End Region

End Class

Partial Public Class KeywordSet
    Inherits ArrayList

    ''' <summary>
    ''' One step of a compiled pattern: a character set, whether the character must be inside it
    ''' (Goal True) or outside it (Goal False), and a quantifier of "", "*" or "?". CanAccept is
    ''' filled in later by SetAcceptItems.
    ''' </summary>
    Private Class PatternItem
        Friend Characters As String = ""
        Friend Kleene As String = ""
        Friend Goal As Boolean = True
        Friend CanAccept As Boolean = False
        Public Sub New()
        End Sub
        Public Sub New(ByVal Characters As String, ByVal Kleene As String, ByVal Goal As Boolean)
            Me.Characters = Characters
            Me.Kleene = Kleene
            Me.Goal = Goal
        End Sub
        Friend Function Matches(ByVal ch As Char) As Boolean
            ' Contains is case-sensitive whatever Option Compare says. With Characters "abc" and
            ' Goal False, 'x' matches and 'b' does not. With the default empty Characters and Goal
            ' True nothing matches, and MatchChar uses this as an end-of-pattern sentinel.
            Return Characters.Contains(ch) = Goal
        End Function
    End Class

    Private Class PatternItemList
        Inherits ArrayList
        Public Sub New() 'Useful for setting up a default value
        End Sub
        ''' <summary>
        ''' Acceptance flags depend on the whole list, so they are set only after every item has
        ''' been added.
        ''' </summary>
        Friend Sub New(ByVal RegEx As String)
            AddExpression(RegEx)
            SetAcceptItems()
        End Sub
        Private Sub AddExpression(ByVal RegEx As String) 'Generate a list of PatternItem objects representing the regular expression passed in
            ' Supports literal characters, backslash escapes, [..] groups with ^ negation and
            ' ranges, and the quantifiers +, * and ?. Any other character, including . ( ) and |,
            ' is taken literally.
            Dim Reader As New CReader(RegEx)
            Dim Characters As String
            Dim Goal As Boolean
            Dim C As String
            Dim CharacterGroupComplete As Boolean
            Dim i As Integer 'for loops
            Dim Kleene As String

            Do Until Reader.Done
                Characters = ""
                ' NextChar returns the raw character, so an escaped "\[" reaches the Else branch
                ' as a literal instead of opening a group.
                If Reader.NextChar() = "[" Then ' handle a character group set
                    Characters = ""
                    CharacterGroupComplete = False
                    Reader.Read()
                    If Reader.NextChar = "^" Then
                        Goal = False
                        Reader.Read() 'Discard the character
                    Else
                        Goal = True
                    End If
                    ' A group with no closing bracket ends with the input and is still added as an
                    ' item.
                    Do Until Reader.Done Or CharacterGroupComplete 'Add the contents of the hot spot to the characters list
                        Select Case Reader.NextChar()
                            Case "-"
                                Reader.Read() 'Discard the dash
                                ' A dash first in the group, or last before its bracket, stands
                                ' for itself, and what follows it is left to be read.
                                If Reader.NextChar() <> "]" And Characters.Count >= 1 Then C = Reader.Read() Else C = ""
                                If C <> "" And Characters.Count >= 1 Then
                                    ' Builds the range from the character after the last one
                                    ' collected up to C. For "[a-d]", Characters is "a" when the
                                    ' dash is met, and the loop adds "bcd". If C sorts before that
                                    ' last character, nothing is added.
                                    For i = AscW(Right(Characters, 1)) + 1 To AscW(C)
                                        Characters &= Chr(i)
                                    Next
                                Else
                                    Characters += "-"
                                End If
                            Case "]"
                                CharacterGroupComplete = True
                                Reader.Read()
                            Case Else
                                Characters += Reader.Read()
                        End Select
                    Loop

                Else
                    ' Outside a group, one character, which may be escaped, forms the set. An \n
                    ' escape yields two characters, so such an item matches either a line feed or
                    ' a carriage return.
                    Characters = Reader.Read()
                    Goal = True
                End If

                'Add the current pattern item to the items list
                Kleene = Reader.NextChar()
                ' The quantifier is taken from the raw next character, so an escaped "\*" is not a
                ' quantifier and becomes the next item instead. "+" becomes a required item
                ' followed by a "*" item of the same set, so "a+" compiles to [a][a*].
                Select Case Kleene
                    Case "+" 'One or More (1 *)
                        MyBase.Add(New PatternItem(Characters, "", Goal))
                        MyBase.Add(New PatternItem(Characters, "*", Goal)) 'Encoding this way makes it automatically greedy
                        Reader.Read()
                    Case "*", "?" 'Zero or more
                        MyBase.Add(New PatternItem(Characters, Kleene, Goal))
                        Reader.Read()
                    Case Else
                        MyBase.Add(New PatternItem(Characters, "", Goal))
                End Select
            Loop
        End Sub
        ''' <summary>
        ''' Marks every item in the trailing run of "*" and "?" items as able to accept, since the
        ''' pattern may end there. Walking backward, Accept turns False at the first required item
        ''' and stays False. For "ab*" only b* gets CanAccept; for "a+", which is [a][a*], only the
        ''' second item does.
        ''' </summary>
        Private Sub SetAcceptItems()
            Dim Accept As Boolean = True
            Dim Item As PatternItem
            For i As Integer = (MyBase.Count - 1) To 0 Step -1
                Item = DirectCast(MyBase.Item(i), PatternItem)
                Accept = Accept And (Item.Kleene = "?" Or Item.Kleene = "*")
                Item.CanAccept = Accept
            Next
        End Sub

        Friend Shadows Sub Add(ByVal Item As PatternItem) 'A strongly typed collection would be nice.
            MyBase.Add(Item)
        End Sub

        Default Friend Shadows Property Item(ByVal Index As Integer) As PatternItem 'A strongly typed collection would be nice.
            Get
                Return CType(MyBase.Item(Index), PatternItem)
            End Get
            Set(ByVal value As PatternItem)
                MyBase.Item(Index) = value
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Reads a pattern string one logical character at a time, turning a backslash and the
    ''' character after it into a single result.
    ''' </summary>
    Private Class CReader
        Private Text As String
        Private Position As Integer
        Public Sub New(ByVal Text As String)
            Me.Text = Text
            Position = 0
        End Sub
        ''' <summary>
        ''' Peeks without consuming anything or decoding escapes, and returns "" at the end.
        ''' </summary>
        Public Function NextChar() As String
            If Position < Text.Count Then
                Return CStr(Text(Position))
            Else
                Return ""
            End If
        End Function
        Public Function Read() As String
            ' The last character is returned as it stands, so a trailing backslash is a literal
            ' backslash rather than an escape.
            If Position = (Text.Count - 1) Then
                Read = Text(Position)
                Position += 1
            Else
                If Position >= Text.Count Then
                    Return ""
                Else
                    ' \n yields a line feed followed by a carriage return, \t a tab, and \' a
                    ' double quote character. Any other escaped character stands for itself, as in
                    ' "\]" or "\\". Both characters are consumed.
                    If Text(Position) = "\" Then
                        Dim Ch As Char = Text(Position + 1)
                        If Ch = "n"c Then
                            Read = vbLf & vbCr
                        ElseIf Ch = "t"c Then
                            Read = vbTab
                        ElseIf Ch = "'"c Then
                            Read = Chr(34)
                        Else
                            Read = Text(Position + 1)
                        End If
                        Position += 2
                    Else
                        Read = Text(Position)
                        Position += 1
                    End If
                End If
            End If
        End Function
        Public Function Done() As Boolean
            Return Position >= Text.Count
        End Function
    End Class

    ''' <summary>
    ''' One piece of text with the Keyword that claimed it. A Nothing Type means the piece gets the
    ''' default colour or style in ToHTML and ToHTMLCSS.
    ''' </summary>
    Friend Structure Match
        Public Text As String
        Public [Type] As KeywordSet.Keyword
        Friend Index As Integer
        Public Sub New(ByVal Text As String, ByVal [Type] As KeywordSet.Keyword)
            Me.Text = Text
            Me.Type = [Type]
        End Sub
    End Structure

    ''' <summary>
    ''' Mismatch ends a match attempt. SoFarSoGood means the input so far is a prefix of the
    ''' pattern. Match means the input so far is a complete match, though more characters may still
    ''' extend it.
    ''' </summary>
    Public Enum MatchStatus
        Mismatch
        SoFarSoGood
        Match
    End Enum

    ''' <summary>
    ''' Runs a compiled pattern over characters fed one at a time, keeping the current item index
    ''' and the status. A Mismatch stays until Reset is called.
    ''' </summary>
    Private Class KeywordPattern
        Public Pattern As PatternItemList
        Friend Position As Integer = 0
        Friend Status As MatchStatus = MatchStatus.SoFarSoGood
        Public Sub New(ByVal RegEx As String)
            Pattern = New PatternItemList(RegEx)
        End Sub
        ''' <summary>
        ''' Gives an empty list, so MatchChar returns Mismatch for any character; Keyword relies on
        ''' this when it has no override.
        ''' </summary>
        Public Sub New() 'Used as an initialization for an unset value
            Pattern = New PatternItemList
        End Sub
        Public Sub Reset()
            Position = 0
            Status = MatchStatus.SoFarSoGood
        End Sub
        ''' <summary>
        ''' For a "*" or "?" item, the following item is tried first. If it takes the character,
        ''' both items are stepped over, and there is no backtracking. After a character is
        ''' consumed, Match is reported when the position is past the end or rests on an item that
        ''' CanAccept. For "ab*", 'a' moves to b*, which CanAccept, giving Match; 'b' stays on b*
        ''' and gives Match; 'c' gives Mismatch.
        ''' </summary>
        Public Function MatchChar(ByVal Ch As Char) As MatchStatus
            Dim Matched As Boolean = False 'Assume the worst, hope for the best
            Dim NextItem As PatternItem
            Dim CurrItem As PatternItem
            Dim Kleene As String
            'Only check if there are items in the list
            If Status <> MatchStatus.Mismatch And Position < Pattern.Count Then
                'Determine the next item in the list
                If Position + 1 < Pattern.Count Then
                    NextItem = Pattern(Position + 1)
                Else
                    ' The sentinel matches nothing, so a trailing "*" or "?" item falls back to
                    ' testing the current item itself.
                    NextItem = New PatternItem 'A "matches nothing" item
                End If
                CurrItem = Pattern(Position)
                Kleene = CurrItem.Kleene
                'A "feed forward" DFA could make this a bit less cumbersome
                If Kleene = "*" Then 'Zero or more characters
                    If NextItem.Matches(Ch) Then  'If the next item matches the character being looked at
                        ' The next item took the character, so the position skips both the star
                        ' item and that item. For "a*b" fed "b", it moves from 0 to 2 and reports
                        ' Match.
                        Position += 2
                        Matched = True
                    Else
                        If CurrItem.Matches(Ch) Then
                            Matched = True
                        End If
                    End If
                ElseIf Kleene = "?" Then 'Zero or one character optional
                    If NextItem.Matches(Ch) Then
                        Position += 2
                        Matched = True
                    Else
                        If CurrItem.Matches(Ch) Then
                            Position += 1
                            Matched = True
                        End If
                    End If
                Else
                    ' A required item advances even when it fails, but Mismatch is then set, so
                    ' further calls change nothing until Reset.
                    Matched = CurrItem.Matches(Ch)
                    Position += 1
                End If
                If Not Matched Then
                    Status = MatchStatus.Mismatch
                ElseIf Position >= Pattern.Count Then
                    Status = MatchStatus.Match
                ElseIf Pattern(Position).CanAccept Then
                    Status = MatchStatus.Match
                Else
                    Status = MatchStatus.SoFarSoGood
                End If
                CurrItem = Nothing
            Else
                ' Reached when the pattern has already mismatched or has been fully consumed, so
                ' any character after a pattern that ends in a required item mismatches.
                Status = MatchStatus.Mismatch
            End If
            Return Status
        End Function
    End Class

    ''' <summary>
    ''' A highlight rule. Format decides the match, and the optional Override pattern, while it
    ''' matches, takes characters away from Format. Status starts as Mismatch, the enum's default
    ''' value, so Reset must be called before the first MatchChar or every character is rejected.
    ''' </summary>
    Public Class Keyword
        Public Name As String
        ''' <summary>
        ''' Both fields default to empty patterns so MatchChar can call them without checks; an
        ''' empty Override always reports Mismatch.
        ''' </summary>
        Private Format As KeywordPattern = New KeywordPattern
        Private [Override] As KeywordPattern = New KeywordPattern
        Friend Status As MatchStatus
        Private InOverride As Boolean
        Friend Style As TextStyle
        Friend ColorNumber As Int16
        Public Sub New(ByVal RegEx As String, ByVal Color As System.Drawing.Color)
            'This is the main keyworddefinition
            Format = New KeywordPattern(RegEx)
            Style = New TextStyle(Color, System.Drawing.Color.Transparent)
        End Sub
        Public Sub New(ByVal RegEx As String, ByVal Color As System.Drawing.Color, ByVal Name As String)
            'This is the main keyworddefinition
            Format = New KeywordPattern(RegEx)
            Style = New TextStyle(Color, System.Drawing.Color.Transparent)
            Me.Name = Name
        End Sub
        Public Sub New(ByVal RegEx As String, ByVal [Override] As String, ByVal Color As System.Drawing.Color)
            'This version creates and overridden keyworddefinition
            Format = New KeywordPattern(RegEx)
            Me.Override = New KeywordPattern([Override])
            Style = New TextStyle(Color, System.Drawing.Color.Transparent)
        End Sub
        Public Sub New(ByVal RegEx As String, ByVal [Override] As String, ByVal Color As System.Drawing.Color, ByVal Name As String)
            'This version creates and overridden keyworddefinition
            Format = New KeywordPattern(RegEx)
            Me.Override = New KeywordPattern([Override])
            Style = New TextStyle(Color, System.Drawing.Color.Transparent)
            Me.Name = Name
        End Sub

        ''' <summary>
        ''' Restarts both patterns and this keyword's status, so the next character is checked from
        ''' the start of each pattern.
        ''' </summary>
        Friend Sub Reset()
            Format.Reset()
            [Override].Reset()
            Status = MatchStatus.SoFarSoGood
        End Sub
        ''' <summary>
        ''' Each character goes to Override first. While Override is SoFarSoGood, Format is not fed
        ''' and the status is SoFarSoGood. When Override completes, it restarts and the previous
        ''' status is kept. When Override mismatches, only the current character goes to Format and
        ''' Override restarts. With no Override, every character reaches Format.
        ''' </summary>
        Friend Function MatchChar(ByVal ch As Char) As MatchStatus
            Dim ChStatus As MatchStatus

            If Status <> MatchStatus.Mismatch Then
                ChStatus = Me.Override.MatchChar(ch)
                Select Case ChStatus
                    Case MatchStatus.SoFarSoGood
                        Status = MatchStatus.SoFarSoGood
                    Case MatchStatus.Match
                        [Override].Reset()
                    Case Else
                        Status = Format.MatchChar(ch)
                        [Override].Reset()
                End Select
            End If
            Return Status
        End Function
    End Class

    ''' <summary>
    ''' Each Add returns the index from ArrayList.Add. The overloads without a Name leave
    ''' Keyword.Name as Nothing.
    ''' </summary>
    Public Shadows Function Add(ByVal value As Keyword) As Integer
        Return MyBase.Add(value)
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal Color As System.Drawing.Color) As Integer
        Return MyBase.Add(New Keyword(Format, Color))
    End Function

    ''' <summary>
    ''' Color.FromArgb with a single Int32 takes alpha from the top byte. The HTML output reads only
    ''' R, G and B.
    ''' </summary>
    Public Shadows Function Add(ByVal Format As String, ByVal RGB As Int32) As Integer
        Return MyBase.Add(New Keyword(Format, System.Drawing.Color.FromArgb(RGB)))
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal [Override] As String, ByVal Color As System.Drawing.Color) As Integer
        Return MyBase.Add(New Keyword(Format, [Override], Color))
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal [Override] As String, ByVal RGB As Int32) As Integer
        Return MyBase.Add(New Keyword(Format, [Override], System.Drawing.Color.FromArgb(RGB)))
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal Color As System.Drawing.Color, ByVal Name As String) As Integer
        Return MyBase.Add(New Keyword(Format, Color, Name))
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal RGB As Int32, ByVal Name As String) As Integer
        Return MyBase.Add(New Keyword(Format, System.Drawing.Color.FromArgb(RGB), Name))
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal [Override] As String, ByVal Color As System.Drawing.Color, ByVal Name As String) As Integer
        Return MyBase.Add(New Keyword(Format, [Override], Color, Name))
    End Function

    Public Shadows Function Add(ByVal Format As String, ByVal [Override] As String, ByVal RGB As Int32, ByVal Name As String) As Integer
        Return MyBase.Add(New Keyword(Format, [Override], System.Drawing.Color.FromArgb(RGB), Name))
    End Function

#Region " Properties "
    Default Public Shadows Property Item(ByVal index As Integer) As KeywordSet.Keyword
        Get
            Return CType(MyBase.Item(index), Keyword)
        End Get
        Set(ByVal value As KeywordSet.Keyword)
            MyBase.Item(index) = value
        End Set
    End Property
#End Region

#Region " HTML "

    ''' <summary>
    ''' Splits the source only on CR LF and colours each Match that Parse returns for a line. Pieces
    ''' that are empty or hold only spaces are written without a font tag, so they carry no colour.
    ''' </summary>
    Public Function ToHTML(ByVal Source As String, ByVal DefaultColor As System.Drawing.Color) As String
        Dim TagColor As System.Drawing.Color
        Dim Buffer As New System.Text.StringBuilder
        Dim Line As String
        Dim Lines() As String = Split(Source, vbCrLf)
        Dim i As Integer
        Dim LineNumber As Integer = 0
        Dim Match As KeywordSet.Match
        Dim Matches() As KeywordSet.Match
        For Each Line In Lines
            Matches = Parse(Line)

            For i = 0 To Matches.Count - 1
                Match = Matches(i)
                If Match.Type Is Nothing Then
                    TagColor = DefaultColor
                Else
                    TagColor = Match.Type.Style.ForeColor
                End If
                If Trim(Match.Text) = "" Then
                    Buffer.Append(BuilderUtility.HTMLText(Match.Text, True, True))
                Else
                    Buffer.Append("<font color=" & HTMLColor(TagColor) & ">" & BuilderUtility.HTMLText(Match.Text, True, True) & "</font>")
                End If
            Next
            LineNumber += 1
            ' LineNumber counts the lines already written, so breaks go only between lines; a
            ' two-line source gets one <br/>.
            If LineNumber < Lines.Count Then Buffer.Append("<br/>")
        Next
        Return Buffer.ToString
    End Function

    ''' <summary>
    ''' Works like ToHTML, but names a CSS class per keyword as ClassPrefix plus Keyword.Name, and
    ''' uses DefaultStyleName for unclaimed text. When the resulting name is empty, for example an
    ''' empty prefix with an unnamed keyword, the text is written without a span.
    ''' </summary>
    Public Function ToHTMLCSS(ByVal Source As String, ByVal DefaultStyleName As String, ByVal ClassPrefix As String) As String
        Dim Buffer As New System.Text.StringBuilder
        Dim Line As String
        Dim Lines() As String = Split(Source, vbCrLf)
        Dim i As Integer
        Dim LineNumber As Integer = 0
        Dim Match As KeywordSet.Match
        Dim Matches() As KeywordSet.Match
        Dim StyleName As String

        For Each Line In Lines
            Matches = Parse(Line)
            For i = 0 To Matches.Count - 1
                Match = Matches(i)
                If Match.Type Is Nothing Then
                    StyleName = DefaultStyleName
                Else
                    StyleName = ClassPrefix & Match.Type.Name
                End If
                If StyleName = "" Or Trim(Match.Text) = "" Then
                    Buffer.Append(BuilderUtility.HTMLText(Match.Text, True, True))
                Else
                    Buffer.Append("<span class=" & Chr(34) & StyleName & Chr(34) & ">" & BuilderUtility.HTMLText(Match.Text, True, True) & "</span>")
                End If
            Next
            LineNumber += 1
            If LineNumber < Lines.Count Then Buffer.Append("<br/>")
        Next
        Return Buffer.ToString
    End Function

    Private Function HTMLColor(ByVal Color As System.Drawing.Color) As String
        ' Alpha is ignored: R=255, G=10, B=0 gives "#FF0A00".
        Return "#" & Hex2(Color.R) & Hex2(Color.G) & Hex2(Color.B)
    End Function

    ''' <summary>
    ''' Hex of a colour byte has one or two digits, so padding an odd length to even always gives
    ''' exactly two.
    ''' </summary>
    Private Function Hex2(ByRef Value As Short) As String
        Hex2 = Hex(Value)
        If (Hex2.Length Mod 2) = 1 Then
            Hex2 = "0" & Hex2
        End If
    End Function

#End Region

End Class
