' A scrolling code editor control. Lines of text live in a CodeLineList, and each visible row is
' coloured through KeywordSet.Parse, cached as a bitmap in a LineImage and drawn onto picText
' beside optional line-number and bookmark strips. Keyboard and mouse handlers move the shared
' cursor (m_Cursor) and the anchor/moving-end selection (m_Selection). Edits go through Do*
' primitives that change m_Lines and return an EditAction, which the keyboard and public edit
' paths record through AddUndo, merging runs of typing or backspaces. Most changes end in
' RefreshText, which lays out the child controls, may scroll to the cursor, clamps the viewport in
' ComputeBoundries and repaints. A timer blinks the cursor and, while a drag sits at the top or
' bottom edge, scrolls one line per tick.
Option Compare Text

Imports System.Text

Partial Public Class CodeBox
    Inherits UserControl


#Region "CONSTANTS"
    'Constants
    Private Const MEASURE_MAX As Integer = 1000000 'Max distance a measurement can be
    ''' <summary>
    ''' Also the x where DrawLineNumbers starts the first digit; AlignControls adds 16 to the number
    ''' strip width, leaving 8 pixels on each side.
    ''' </summary>
    Private Const LINE_NUMBER_PADDING As Integer = 8 'Pixels between line numbers and text body
    Private Const BOOKMARK_PADDING As Integer = 2 'Pixel padding on bookmark graphic
    ''' <summary>
    ''' Timer.Interval is in milliseconds, so the timer ticks every 100 ms; each tick can also
    ''' scroll one line during a drag.
    ''' </summary>
    Private Const UPDATE_INTERVAL = 100 'Timer event interval for cursor blinking
    ''' <summary>
    ''' With 5 ticks of 100 ms the cursor toggles between shown and hidden every 500 ms;
    ''' m_BlinkCounter counts these ticks down.
    ''' </summary>
    Private Const UPDATES_PER_BLINK = 5 'Cursor Blink interval = UPDATES_PER_BLINK * UPDATE_INTERVAL
#End Region


#Region "ENUMERATIONS"
    ''' <summary>
    ''' Chosen by TabPressBehavior. With Tab, the key inserts spaces up to the next IndentWidth
    ''' stop; with IndentUnindent it re-indents the cursor line or every selected line, and Shift
    ''' held makes it unindent.
    ''' </summary>
    Public Enum TabBehavior As Integer
        Tab = 0
        IndentUnindent = 1
    End Enum
    ''' <summary>
    ''' Left draws the bare number, Right pads it on the left with spaces to m_MaxNumberWidth digits
    ''' and RightZeros pads with zeros; for example, line index 7 with width 3 and NumberBase 0
    ''' gives "7", "  7" or "007".
    ''' </summary>
    Public Enum LineNumbering As Integer
        None = 0
        Left = 1
        Right = 2
        RightZeros = 3
    End Enum
    ''' <summary>
    ''' Shape drawn by DrawBookmarks on each bookmarked row; None hides the bookmark strip, and
    ''' AlignControls then starts the text area right after the line numbers.
    ''' </summary>
    Public Enum BookmarkFormatting As Integer
        None = 0
        Wedge = 1
        Square = 2
        Diamond = 3
    End Enum
    ''' <summary>
    ''' What HandleKeyDown does after a key: Passive repaints nothing, Update repaints and scrolls
    ''' to the cursor, and Edit also clears the find highlight first.
    ''' </summary>
    Private Enum KeyBehavior As Integer
        Passive = 0
        Update = 1
        Edit = 2
    End Enum
    ''' <summary>
    ''' Decides where the cursor lands after an edit, its undo and its redo (NewPosition,
    ''' OldPosition) and whether two edits may merge; only Typed and Backspace ever merge.
    ''' </summary>
    Private Enum EditType As Byte
        None = 0
        Typed
        Insert
        Delete
        Cut
        Backspace
        Replace
        Indent
        Unindent
        PrefixAdd
        PrefixRemove
    End Enum
#End Region


#Region "STRUCTURES"
    ''' <summary>
    ''' Zero-based line and column; the column is a character index that may equal the line length,
    ''' which is the slot after the last character. -1 in either part marks an unset position (see
    ''' TextRange.Clear).
    ''' </summary>
    Public Structure TextPosition
        Public Line, Column As Integer
        Friend Function IsValid() As Boolean
            ' Only checks for negatives; whether the position lies inside the text is checked by
            ' IsValidPos.
            Return Line >= 0 And Column >= 0
        End Function

        Public Shared Operator =(ByVal Left As TextPosition, ByVal Right As TextPosition) As Boolean
            Return Left.Line = Right.Line And Left.Column = Right.Column
        End Operator
        Public Shared Operator <>(ByVal Left As TextPosition, ByVal Right As TextPosition) As Boolean
            Return (Not (Left = Right))
        End Operator
        Public Shared Operator <(ByVal Left As TextPosition, ByVal Right As TextPosition) As Boolean
            ' Ordering is by line first, then column, so (2,9) < (3,0).
            Return Left.Line < Right.Line Or (Left.Line = Right.Line And Left.Column < Right.Column)
        End Operator
        Public Shared Operator >(ByVal Left As TextPosition, ByVal Right As TextPosition) As Boolean
            Return Left.Line > Right.Line Or (Left.Line = Right.Line And Left.Column > Right.Column)
        End Operator
        Public Shared Operator <=(ByVal Left As TextPosition, ByVal Right As TextPosition) As Boolean
            ' Defined as the negation of >, so equal positions compare as <= and, below, as >=.
            Return (Not (Left > Right))
        End Operator
        Public Shared Operator >=(ByVal Left As TextPosition, ByVal Right As TextPosition) As Boolean
            Return (Not (Left < Right))
        End Operator

        ''' <summary>
        ''' Writes into the structure in place. On a field of a class such as m_Selection.StartPos
        ''' this changes the stored value; on a value returned by a property such as FirstPos it
        ''' would change only a temporary copy.
        ''' </summary>
        Friend Sub Copy(ByVal Position As TextPosition)
            Line = Position.Line
            Column = Position.Column
        End Sub
        Public Overloads Overrides Function ToString() As String
            Return Line & "," & Column
        End Function
        Friend Sub New(ByVal Position As TextPosition)
            Line = Position.Line
            Column = Position.Column
        End Sub
        Friend Sub New(ByVal Line As Integer, ByVal Column As Integer)
            Me.Line = Line
            Me.Column = Column
        End Sub
    End Structure
#End Region


#Region "CLASSES"
    ''' <summary>
    ''' StartPos is the anchor and EndPos the moving end, so a range may be reversed when the user
    ''' selects backwards; FirstPos and LastPos give the ordered view. The end is exclusive, and
    ''' Clear sets both ends to -1 to mean no range.
    ''' </summary>
    Private Class TextRange
        Public StartPos, EndPos As TextPosition
        Public Sub New()
        End Sub
        Public Sub New(ByVal Start As TextPosition, ByVal [End] As TextPosition)
            StartPos = Start
            EndPos = [End]
        End Sub

        Public Sub New(ByVal Range As TextRange)
            StartPos = Range.StartPos
            EndPos = Range.EndPos
        End Sub

        ''' <summary>
        ''' The setter writes whichever field currently holds the earlier position, so the ordered
        ''' meaning is kept. For example, with StartPos (5,0) and EndPos (2,3), setting FirstPos
        ''' replaces EndPos.
        ''' </summary>
        Public Property FirstPos() As TextPosition
            Get
                If StartPos <= EndPos Then
                    Return StartPos
                Else
                    Return EndPos
                End If
            End Get
            Set(ByVal value As TextPosition)
                If StartPos <= EndPos Then
                    StartPos = value
                Else
                    EndPos = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Uses &lt; where FirstPos uses &lt;=, so when both ends are equal FirstPos and LastPos
        ''' read the same field and both setters write StartPos.
        ''' </summary>
        Public Property LastPos() As TextPosition
            Get
                If StartPos < EndPos Then
                    Return EndPos
                Else
                    Return StartPos
                End If
            End Get
            Set(ByVal value As TextPosition)
                If StartPos < EndPos Then
                    EndPos = value
                Else
                    StartPos = value
                End If
            End Set
        End Property

        ''' <summary>
        ''' Convenience overload used per character by ColorText.
        ''' </summary>
        Public Function IsInRange(ByVal Line As Integer, ByVal Column As Integer) As Boolean
            Dim Pos As New TextPosition
            Pos.Line = Line
            Pos.Column = Column
            Return IsInRange(Pos)
        End Function
        ''' <summary>
        ''' Half-open in both directions: with StartPos (1,2) and EndPos (1,5), columns 2, 3 and 4
        ''' are inside; the reversed range StartPos (1,5), EndPos (1,2) covers the same three
        ''' columns. An invalid range reaches the empty Else and the function returns its default,
        ''' False, so a cleared selection colours nothing.
        ''' </summary>
        Public Function IsInRange(ByVal Position As TextPosition) As Boolean
            If IsValid() Then
                If StartPos <= EndPos Then
                    Return Position >= StartPos And Position < EndPos
                Else
                    Return Position < StartPos And Position >= EndPos
                End If
            Else
            End If
        End Function

        Public Function IsValid() As Boolean
            Return StartPos.IsValid() And EndPos.IsValid()
        End Function
        ''' <summary>
        ''' Both ends set and equal; such a range still counts as IsValid.
        ''' </summary>
        Public Function IsEmpty() As Boolean
            Return StartPos.IsValid() And EndPos.IsValid() And StartPos = EndPos
        End Function
        ''' <summary>
        ''' -1 is the marker that IsValid rejects; HasSelection, GetTextFromRange and the Edit*
        ''' routines rely on it.
        ''' </summary>
        Public Sub Clear()
            StartPos.Line = -1
            StartPos.Column = -1
            EndPos.Line = -1
            EndPos.Column = -1
        End Sub

        ''' <summary>
        ''' Always prints in document order, for example "1,2:1,5" even for a reversed range.
        ''' </summary>
        Public Overloads Function ToString() As String
            Return FirstPos.ToString & ":" & LastPos.ToString
        End Function

        ''' <summary>
        ''' Copies into the existing fields in place, so other references to this TextRange see the
        ''' new ends.
        ''' </summary>
        Public Sub Copy(ByVal Range As TextRange)
            StartPos.Copy(Range.StartPos)
            EndPos.Copy(Range.EndPos)
        End Sub
    End Class

    ''' <summary>
    ''' One undoable change: OldRange and OldText describe what was there before, NewRange and
    ''' NewText what replaced it. Undo deletes NewRange and inserts OldText at OldRange.FirstPos;
    ''' redo deletes OldRange and inserts NewText at NewRange.FirstPos.
    ''' </summary>
    Private Class EditAction
        Public Type As EditType
        Public OldRange As TextRange
        Public OldText As String
        Public NewRange As TextRange
        Public NewText As String


        ''' <summary>
        ''' Type None marks a failed or rejected edit; every caller tests for None before recording
        ''' or using the ranges, which stay Nothing here.
        ''' </summary>
        Public Sub New()
            Type = EditType.None
        End Sub
        Public Sub New(ByVal Type As EditType, ByVal OldRange As TextRange, ByVal OldText As String, ByVal NewRange As TextRange, ByVal NewText As String)
            Me.Type = Type
            Me.OldRange = OldRange
            Me.OldText = OldText
            Me.NewRange = NewRange
            Me.NewText = NewText
        End Sub
        Public Sub New(ByVal Type As EditType, ByVal OldRange As TextRange, ByVal OldText As String)
            Me.Type = Type
            Me.OldRange = OldRange
            Me.OldText = OldText
        End Sub
        Public Sub New(ByVal Type As EditType)
            Me.Type = Type
        End Sub

        ''' <summary>
        ''' PrefixAdd, PrefixRemove and None fall through to the generic "Edit".
        ''' </summary>
        Public Function Name() As String
            Select Case Type
                Case EditType.Backspace
                    Return "Backspace"
                Case EditType.Cut
                    Return "Cut"
                Case EditType.Delete
                    Return "Delete"
                Case EditType.Insert
                    Return "Insert"
                Case EditType.Replace
                    Return "Replace"
                Case EditType.Typed
                    Return "Typed"
                Case EditType.Indent
                    Return "Indent"
                Case EditType.Unindent
                    Return "Unindent"
                Case Else
                    Return "Edit"
            End Select
        End Function

        Friend Overloads Function ToString() As String
            Return Name() & ": (" & OldRange.ToString & ") '" & OldText & "' --> (" & NewRange.ToString & ") '" & NewText & "'"
        End Function

        ''' <summary>
        ''' Cursor position after the edit is made or redone: deletions leave it where the removed
        ''' text began, whole-line edits put it at the start of the first line, and insertions,
        ''' typing and replacements put it after the new text.
        ''' </summary>
        Public Function NewPosition() As TextPosition
            Select Case Type
                Case EditType.Backspace
                    Return OldRange.FirstPos
                Case EditType.Delete, EditType.Cut
                    Return OldRange.FirstPos
                Case EditType.Indent, EditType.Unindent, EditType.PrefixAdd, EditType.PrefixRemove
                    Return OldRange.FirstPos
                Case Else
                    Return NewRange.LastPos
            End Select
        End Function
        ''' <summary>
        ''' Cursor position after undo. A backspace run returns the cursor to where it was before
        ''' the first backspace (the end of the removed text), while an insertion's OldRange is
        ''' empty, so its LastPos is the insertion point.
        ''' </summary>
        Public Function OldPosition() As TextPosition
            Select Case Type
                Case EditType.Backspace
                    Return OldRange.LastPos
                Case EditType.Delete, EditType.Cut
                    Return OldRange.FirstPos
                Case EditType.Indent, EditType.Unindent, EditType.PrefixAdd, EditType.PrefixRemove
                    Return OldRange.FirstPos
                Case Else
                    Return OldRange.LastPos
            End Select
        End Function

        ''' <summary>
        ''' Backspace merges when the new deletion ends where the previous one began: previous
        ''' removed (3,4)-(3,5), next removes (3,3)-(3,4), and (3,4) = (3,4). Typed merges when the
        ''' new character starts where the previous typed text ended.
        ''' </summary>
        Public Function CanMerge(ByVal Edit As EditAction) As Boolean
            If Type = Edit.Type Then
                Select Case Edit.Type
                    Case EditType.Backspace
                        Return OldRange.FirstPos = Edit.OldRange.LastPos
                    Case EditType.Typed
                        Return NewRange.LastPos = Edit.OldRange.FirstPos
                    Case Else
                        Return False
                End Select
            Else
                Return False
            End If
        End Function
        ''' <summary>
        ''' Only valid after CanMerge returned True. For example, "abcd" with the cursor at (0,3):
        ''' the first backspace removes "c" and the second "b", so OldRange's first position moves
        ''' to (0,1) and OldText becomes "bc"; one undo then reinserts "bc" at (0,1) and puts the
        ''' cursor back at (0,3).
        ''' </summary>
        Public Sub Merge(ByVal Edit As EditAction)
            If Type = Edit.Type Then
                Select Case Edit.Type
                    Case EditType.Backspace
                        OldRange.FirstPos = Edit.OldRange.FirstPos
                        OldText = Edit.OldText & OldText
                    Case EditType.Typed
                        NewRange.LastPos = Edit.NewRange.LastPos
                        NewText &= Edit.NewText
                End Select
            End If
        End Sub
    End Class

    ''' <summary>
    ''' A bounded stack: new actions go on the end and, once the limit is reached, the oldest
    ''' entries at index 0 are dropped.
    ''' </summary>
    Private Class EditActionList
        Inherits ArrayList

        ''' <summary>
        ''' Initialize sets 25 on both undo and redo lists.
        ''' </summary>
        Private m_Limit As Short = 50

        ''' <summary>
        ''' Value is the count the list is about to have. For example, with limit 25 and 25 entries,
        ''' Add passes 26 and one entry is removed from the front.
        ''' </summary>
        Private Sub DeleteOverLimit(ByVal Value As Short)
            If Value > m_Limit Then
                Dim i As Integer
                For i = 1 To (Value - m_Limit)
                    Me.RemoveAt(0)
                Next
            End If
        End Sub

        Public Property Limit() As Short
            Get
                Return m_Limit
            End Get
            Set(ByVal value As Short)
                ' Values below 1 are ignored; shrinking the limit trims the oldest entries at
                ' once.
                If value >= 1 Then
                    m_Limit = value
                    DeleteOverLimit(Me.Count)
                End If
            End Set
        End Property

        Public Overloads Function Add(ByVal value As EditAction) As Integer
            DeleteOverLimit(Me.Count + 1)
            Return MyBase.Add(value)
        End Function

        Default Public Shadows Property Item(ByVal index As Integer) As EditAction
            Get
                Return CType(MyBase.Item(index), EditAction)
            End Get
            Set(ByVal value As EditAction)
                MyBase.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' On an empty list it returns a None action instead of failing; EditUndo and EditRedo
        ''' check Count first anyway.
        ''' </summary>
        Public Function Pop() As EditAction
            If Count >= 1 Then
                Dim Top As EditAction = Me.Item(Me.Count - 1)
                Me.RemoveAt(Me.Count - 1)
                Return Top
            Else
                Return New EditAction
            End If
        End Function
        ''' <summary>
        ''' Same empty behaviour as Pop; AddUndo only calls it when Count is not zero.
        ''' </summary>
        Public Function Top() As EditAction
            If Count >= 1 Then
                Return Me.Item(Me.Count - 1)
            Else
                Return New EditAction
            End If
        End Function
    End Class

    ''' <summary>
    ''' Cache for one visible row: the bitmap drawn from a ColorCharList, kept so DrawBufferLines
    ''' only redraws a row when its colour list differs from the one in Chars.
    ''' </summary>
    Private Class LineImage
        Public Picture As Bitmap
        Public Text As String
        Public Redraw As Boolean
        Public Chars As ColorCharList

        Public Font As Drawing.Font

        Private m_TextFormat As StringFormat

        ''' <summary>
        ''' A 1x1 placeholder so Picture is never Nothing before the first Draw.
        ''' </summary>
        Public Sub New()
            Redraw = True
            Picture = New Bitmap(1, 1)
            Chars = New ColorCharList
            ' Same typographic format as the control uses for measuring, so each glyph lands where
            ' CalculateCharSize expects it.
            m_TextFormat = New StringFormat(StringFormat.GenericTypographic)
            m_TextFormat.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip
        End Sub

        ''' <summary>
        ''' Draws every character in its own fixed cell of CharWidth by CharHeight, so a
        ''' proportional font still sits on the editor's grid. For example, 10 characters at width 8
        ''' give an 80-pixel bitmap. The cursor is a 2-pixel bar at the left edge of its cell.
        ''' </summary>
        Public Sub Draw(ByVal CharWidth As Integer, ByVal CharHeight As Integer, ByVal BackColor As Color, ByVal CursorBrush As Brush, ByVal TextFont As Drawing.Font)

            Dim x As Integer
            Dim w As Integer
            Dim g As Graphics
            Dim i As Integer
            Dim Old As Bitmap

            Try

                w = CharWidth * Chars.Count
                Old = Picture
                ' A Bitmap cannot have zero width or height, so an empty row or unmeasured font
                ' falls back to 1x1.
                If w > 0 And CharHeight > 0 Then
                    Picture = New Bitmap(w, CharHeight)
                Else
                    Picture = New Bitmap(1, 1)
                End If
                ' The old bitmap is released only after the replacement exists, so Picture never
                ' refers to a disposed image.
                If Old IsNot Nothing Then Old.Dispose()

                g = Graphics.FromImage(Picture)
                g.Clear(BackColor)

                x = 0
                For i = 0 To Chars.Count - 1
                    Dim [Char] As ColorChar = Chars.Item(i)

                    ' Background first, so selection and highlight colours fill the whole cell
                    ' behind the glyph.
                    g.FillRectangle([Char].Style.BackBrush, x, 0, CharWidth, Picture.Height)
                    g.DrawString([Char].Text, TextFont, [Char].Style.ForeBrush, x, 0, m_TextFormat)

                    If [Char].Cursor Then
                        g.FillRectangle(CursorBrush, x, 0, 2, Picture.Height)
                    End If

                    x += CharWidth
                Next
                g.Dispose()

            Catch ex As Exception
                ' Any exception while drawing is discarded; the row keeps whatever bitmap was
                ' produced so far.
                Err.Clear()
            End Try
        End Sub
    End Class
    ''' <summary>
    ''' One LineImage per visible row; index 0 is the row at m_LineStart.
    ''' </summary>
    Private Class LineImageList
        Inherits ArrayList

        Default Public Shadows Property Item(ByVal index As Integer) As LineImage
            Get
                Return CType(MyBase.Item(index), LineImage)
            End Get
            Set(ByVal value As LineImage)
                MyBase.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Shrinks from the end and grows with fresh images whose Chars list is empty, so a new row
        ''' is drawn on the next paint unless its colour list is empty too.
        ''' </summary>
        Public Sub Redimension(ByVal Size As Integer)
            Dim i As Integer
            If Size < Me.Count Then
                Me.RemoveRange(Size, Me.Count - Size)
            ElseIf Size > Me.Count Then
                For i = 1 To Size - Me.Count
                    Me.Add(New LineImage)
                Next
            Else
            End If
        End Sub

        Public Overloads Function Add(ByVal value As LineImage) As Integer
            Return MyBase.Add(value)
        End Function
    End Class

    ''' <summary>
    ''' Bookmark is treated as a flag: every writer stores 0 or 1 and readers test for non-zero.
    ''' </summary>
    Private Class CodeLine
        Public Text As String
        Public Bookmark As Byte
        Friend Sub New(ByVal value As String)
            Text = value
        End Sub
    End Class
    Private Class CodeLineList
        Inherits ArrayList

        Public Overloads Function Add(ByVal value As String) As Integer
            Return MyBase.Add(New CodeLine(value))
        End Function
        Public Overloads Function Add() As Integer
            Return MyBase.Add("")
        End Function
        Public Shadows Sub Insert(ByVal Index As Integer, ByVal Value As String)
            MyBase.Insert(Index, New CodeLine(Value))
        End Sub

        ''' <summary>
        ''' Default property, so m_Lines(i) reads or writes a line's text. Writing index 0 of an
        ''' empty list creates that line, which is how DoInsert fills an empty document.
        ''' </summary>
        Default Public Overloads Property Text(ByVal index As Integer) As String
            Get
                If index >= 0 And index <= MyBase.Count - 1 Then
                    Return MyBase.Item(index).Text
                Else
                    Return ""
                End If
            End Get
            Set(ByVal value As String)
                If MyBase.Count = 0 And index = 0 Then
                    MyBase.Add(New CodeLine(value))
                ElseIf index >= 0 And index < MyBase.Count Then
                    MyBase.Item(index).Text = value
                End If
            End Set
        End Property
        ''' <summary>
        ''' Reading index 0 of an empty list creates the line, keeping Count's promise of one line.
        ''' Any other out-of-range index gives a new detached CodeLine, so bookmark or text written
        ''' to it is lost.
        ''' </summary>
        Public Shadows Property Item(ByVal index As Integer) As CodeLine
            'Always returns an object
            Get
                If MyBase.Count = 0 And index = 0 Then
                    MyBase.Add(New CodeLine(""))
                    Return CType(MyBase.Item(0), CodeLine)
                ElseIf index >= 0 And index < MyBase.Count Then
                    Return CType(MyBase.Item(index), CodeLine)
                Else
                    Return New CodeLine("")
                End If
            End Get
            Set(ByVal value As CodeLine)
                If MyBase.Count = 0 And index = 0 Then
                    MyBase.Add(value)
                ElseIf index >= 0 And index < MyBase.Count Then
                    MyBase.Item(index) = value
                End If
            End Set
        End Property

        Public Shadows Sub Clear()
            MyBase.Clear()
        End Sub
        Public Shadows Sub RemoveAt(ByVal index As Integer)
            MyBase.RemoveAt(index)
            EnsureSingle()
        End Sub
        Public Shadows Sub RemoveRange(ByVal index As Integer, ByVal count As Integer)
            MyBase.RemoveRange(index, count)
            EnsureSingle()
        End Sub
        Public Shadows Sub Remove(ByVal obj As Object)
            MyBase.Remove(obj)
            EnsureSingle()
        End Sub

        Private Sub EnsureSingle()
            If MyBase.Count = 0 Then
            End If
        End Sub
        Public Sub New()
            EnsureSingle()
        End Sub
        ''' <summary>
        ''' An empty list reports 1. For example, after ClearData the Text property still returns
        ''' one CR LF for the single empty line.
        ''' </summary>
        Public Function Count() As Integer
            If MyBase.Count = 0 Then
                Return 1
            Else
                Return MyBase.Count
            End If
        End Function
    End Class
    ''' <summary>
    ''' One painted cell: the character, the TextStyle chosen for it and whether the cursor bar is
    ''' drawn there.
    ''' </summary>
    Friend Class ColorChar
        Public Text As Char
        Public Style As TextStyle
        Public Cursor As Boolean

        Public Function Equals(ByVal Ch As ColorChar) As Boolean
            ' Style is compared by reference, so changing the colours inside an existing TextStyle
            ' does not by itself make a cached row differ and redraw.
            Return Text = Ch.Text And Style Is Ch.Style And Cursor = Ch.Cursor
        End Function
    End Class

    Friend Class ColorCharList
        Inherits ArrayList

        Public Overloads Function Add(ByVal value As ColorChar) As Integer
            Return MyBase.Add(value)
        End Function

        Default Public Overloads Property Item(ByVal index As Integer) As ColorChar
            Get
                Return CType(MyBase.Item(index), ColorChar)
            End Get
            Set(ByVal value As ColorChar)
                MyBase.Item(index) = value
            End Set
        End Property

        ''' <summary>
        ''' Lists of different length never match; otherwise cells are compared pairwise, stopping
        ''' at the first difference.
        ''' </summary>
        Public Function Equals(ByVal List As ColorCharList) As Boolean
            Dim i As Integer
            Dim Match As Boolean

            If Me.Count <> List.Count Then
                Match = False
            Else
                Match = True

                i = 0
                Do While i < Me.Count And Match
                    Match = List.Item(i).Equals(Item(i))
                    i += 1
                Loop
            End If

            Return Match
        End Function

        Public Overloads Overrides Function ToString() As String
            Dim i As Integer
            Dim s As String = ""
            For i = 0 To Me.Count - 1
                s &= Item(i).Text
            Next
            Return s
        End Function
    End Class
#End Region


#Region "CODEBOX CONTROL"
    ''' <summary>
    ''' Position is a copy of the cursor when the edit is requested; a handler sets Cancel to stop
    ''' the edit.
    ''' </summary>
    Public Class EditEventArgs
        Public Cancel As Boolean
        Public Position As TextPosition
        Friend Sub New()
            Cancel = False
        End Sub
    End Class
    ''' <summary>
    ''' Indent is the number of spaces the Enter key inserts after the new line break; negative
    ''' values are ignored.
    ''' </summary>
    Public Class EnterEventArgs
        Private m_Indent As Integer = 0
        Public Property Indent() As Integer
            Get
                Return m_Indent
            End Get
            Set(ByVal value As Integer)
                If value >= 0 Then
                    m_Indent = value
                End If
            End Set
        End Property
        Friend Sub New()
        End Sub
    End Class

#Region "EVENT DECLARATIONS"
    ''' <summary>
    ''' The event's MouseEventArgs are converted from picText coordinates to this control's
    ''' coordinates, and the text position under the pointer is passed alongside.
    ''' </summary>
    Public Event MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal LineNumber As Integer, ByVal ColumnNumber As Integer)
    Public Event MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs, ByVal LineNumber As Integer, ByVal ColumnNumber As Integer)
    Public Shadows Event Click(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
    ''' <summary>
    ''' Raised before the line break is inserted, so a handler can change e.Indent.
    ''' </summary>
    Public Event EnterPressed(ByVal LineNumber As Integer, ByVal e As EnterEventArgs)
    ''' <summary>
    ''' Raised after the built-in key handling for every key pressed with Ctrl, except the Ctrl key
    ''' itself.
    ''' </summary>
    Public Event ControlKeyPress(ByVal sender As Object, ByVal Key As System.Windows.Forms.Keys)
    Public Event EditByUser(ByVal e As EditEventArgs)
    Public Event EditByMethod(ByVal e As EditEventArgs)
#End Region


#Region "EVENT: CheckEdit()"
    ''' <summary>
    ''' ReadOnly refuses without raising the event; otherwise a handler of EditByUser can cancel
    ''' using the cursor position it is given.
    ''' </summary>
    Private Function AllowUserEdit() As Boolean
        If m_ReadOnly Then
            Return False
        Else
            Dim e As New EditEventArgs
            e.Cancel = False
            e.Position.Copy(m_Cursor)
            RaiseEvent EditByUser(e)
            Return Not e.Cancel
        End If
    End Function

    ''' <summary>
    ''' One HTML fragment per line from the KeywordSet, each followed by &lt;br/&gt; and a line
    ''' break from AppendLine; ClassPrefix is passed through for the CSS class names.
    ''' </summary>
    Public Function ToHTMLCSS(ByVal ClassPrefix As String) As String
        Dim It As Integer
        Dim Builder As New StringBuilder

        For It = 0 To m_Lines.Count - 1
            Builder.AppendLine(m_Keywords.ToHTMLCSS(m_Lines(It), "", ClassPrefix) & "<br/>")
        Next

        Return Builder.ToString
    End Function

    ''' <summary>
    ''' Same line-by-line output, with the default text colour passed for uncoloured text.
    ''' </summary>
    Public Function ToHTML() As String
        Dim It As Integer
        Dim Builder As New StringBuilder

        For It = 0 To m_Lines.Count - 1
            Builder.AppendLine(m_Keywords.ToHTML(m_Lines(It), m_DefaultStyle.ForeColor) & "<br/>")
        Next

        Return Builder.ToString
    End Function

    ''' <summary>
    ''' ReadOnly is not consulted here; only a handler that sets Cancel can stop a public edit
    ''' method.
    ''' </summary>
    Private Function AllowMethodEdit() As Boolean
        Dim e As New EditEventArgs
        e.Cancel = False
        e.Position.Copy(m_Cursor)
        RaiseEvent EditByUser(e)
        Return Not e.Cancel
    End Function
#End Region


#Region "PROPERTY: Lines"
    ''' <summary>
    ''' Never less than 1, because CodeLineList.Count reports an empty list as one line.
    ''' </summary>
    Public Function LineCount() As Integer
        Return m_Lines.Count
    End Function

    ''' <summary>
    ''' Adds an empty last line and appends into it, so ["a"] with AppendLine("b") becomes
    ''' ["a","b"].
    ''' </summary>
    Public Sub AppendLine(ByRef Value As String)
        m_Lines.Add("")
        Append(Value)
    End Sub
    ''' <summary>
    ''' Reset clears the selection and both undo lists, and the insertion itself is not recorded, so
    ''' text added this way cannot be undone. A CR inside Value starts new lines.
    ''' </summary>
    Public Sub Append(ByRef Value As String)
        Reset()

        If m_Lines.Count >= 1 Then
            Dim iLine As Integer = (m_Lines.Count - 1)
            ' Inserts at the end of the last line; the cursor is not moved.
            DoInsert(Value, New CodeBox.TextPosition(iLine, m_Lines(iLine).Length))
        Else
            m_Lines.Add("")
            DoInsert(Value, New CodeBox.TextPosition(0, 0))
        End If

        RefreshText(True)

    End Sub

    ''' <summary>
    ''' The setter writes the text as given, with no undo entry, no edit event and no tab or
    ''' line-break cleanup; it repaints only when the line is on screen and no BeginPopulate is
    ''' active.
    ''' </summary>
    Default Public Property Line(ByVal Index As Integer) As String
        'http://msdn.microsoft.com/en-us/library/eek61y8d(VS.71).aspx
        Get
            If Index >= 0 And Index < m_Lines.Count Then
                Return m_Lines.Item(Index).Text
            Else
                Return ""
            End If

        End Get
        Set(ByVal value As String)
            If Index >= 0 And Index < m_Lines.Count Then
                m_Lines.Item(Index).Text = value
                If Not m_Populating And IsLineVisible(Index) Then
                    RefreshText(False)
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' Brackets bulk changes through Line or Text: repainting is held back until EndPopulate, which
    ''' repaints once.
    ''' </summary>
    Public Sub BeginPopulate()
        m_Populating = True
    End Sub
    Public Sub EndPopulate()
        m_Populating = False
        RefreshText(True)
    End Sub

    ''' <summary>
    ''' The setter repaints only the bookmark strip, and only when the line is on screen.
    ''' </summary>
    Public Property Bookmark(ByVal Index As Integer) As Boolean
        Get
            If Index >= 0 And Index < m_Lines.Count Then
                Return m_Lines.Item(Index).Bookmark <> 0
            Else
                Return False
            End If

        End Get
        Set(ByVal value As Boolean)
            If Index >= 0 And Index < m_Lines.Count Then
                m_Lines.Item(Index).Bookmark = IIf(value, 1, 0)
                If IsLineVisible(Index) Then
                    picBookmarks.Refresh()
                End If
            End If
        End Set
    End Property
    ''' <summary>
    ''' The upper bound is inclusive, so the partly visible row just below the last full row also
    ''' counts.
    ''' </summary>
    Private Function IsLineVisible(ByVal Index As Integer) As Boolean
        Return Index >= m_LineStart And Index <= (m_LineStart + m_LinesDisplayed)
    End Function
#End Region

#Region "PROPERTY: BookmarkFormat"
    Public Property BookmarkFormat() As BookmarkFormatting
        Get
            Return m_BookmarkFormat
        End Get
        Set(ByVal value As BookmarkFormatting)
            m_BookmarkFormat = value
            ' Re-lays out the strips, since None removes the bookmark strip and widens the text
            ' area.
            AlignControls()
        End Set
    End Property
#End Region

#Region "PROPERTY: LineNumberFormat"
    Public Property LineNumberFormat() As LineNumbering
        Get
            Return m_LineNumberFormat
        End Get
        Set(ByVal value As LineNumbering)
            m_LineNumberFormat = value
            AlignControls()
        End Set
    End Property
#End Region

#Region "PROPERTY: LineNumberWidth"
    ''' <summary>
    ''' The minimum number of digit cells in the line-number strip; AlignControls uses the larger of
    ''' this and the digits of the highest line number. Values below 1 are ignored.
    ''' </summary>
    Public Property LineNumberWidth() As Short
        Get
            Return m_LineNumberWidth
        End Get
        Set(ByVal value As Short)
            If value >= 1 And Not value = m_LineNumberWidth Then
                m_LineNumberWidth = value
                RefreshText(False)
            End If
        End Set
    End Property
#End Region

#Region "PROPERTY: Keywords"
    ''' <summary>
    ''' The live KeywordSet; changes to it show on the next repaint of each row.
    ''' </summary>
    Public ReadOnly Property Keywords() As KeywordSet
        Get
            Return m_Keywords
        End Get
    End Property
#End Region


#Region "FIELD DECLARATIONS: all of them"
    'Window Object
    Private m_LineStart As Integer
    ''' <summary>
    ''' Full rows that fit in picText, computed in ComputeBoundries.
    ''' </summary>
    Private m_LinesDisplayed As Integer
    ''' <summary>
    ''' First visible column, that is the horizontal scroll position in characters.
    ''' </summary>
    Private m_ColumnStart As Integer
    Private m_ColumnsDisplayed As Integer
    ''' <summary>
    ''' Length of the longest visible line plus one, the extra slot being where the cursor sits
    ''' after the last character.
    ''' </summary>
    Private m_ColumnDisplayMax As Integer
    Private m_TextFormat As StringFormat
    ''' <summary>
    ''' Extra pixels added to each row's height in CalculateCharSize.
    ''' </summary>
    Private m_LinePadding As Short
    ''' <summary>
    ''' One cell size for all characters, taken from the widest and tallest printable ASCII
    ''' character.
    ''' </summary>
    Private m_CharWidth As Integer, m_CharHeight As Integer

    'Source Object
    Private m_Lines As New CodeLineList 'Each index is a line in Codebox
    Private m_Keywords As New KeywordSet 'Assigns colors, and languages to Codebox
    Private m_ReadOnly As Boolean

    'Line Numbering Properties
    Private m_NumberBase As Short
    Private m_DefaultStyle As TextStyle
    Private m_SelectionStyle As TextStyle
    Private m_LineNumberStyle As TextStyle
    Private m_BookmarkIconColor As TextStyleColor
    Private m_BookmarkBackColor As TextStyleColor
    Private m_BookmarkLineColor As TextStyleColor
    Private m_BookmarkFormat As BookmarkFormatting
    Private m_CursorStyle As TextStyle
    Private m_HighlightStyle As TextStyle

    Private m_LineNumberFormat As LineNumbering
    Private m_LineNumberWidth As Short
    ''' <summary>
    ''' Digits drawn per line number, set in AlignControls.
    ''' </summary>
    Private m_MaxNumberWidth As Short

    'Edit Information Fields
    Private m_Selection As New TextRange
    ''' <summary>
    ''' Range marked by find and the Highlight* methods; the selection colour wins where both cover
    ''' a character.
    ''' </summary>
    Private m_Highlight As New TextRange
    ''' <summary>
    ''' Last Shift state seen by the key handlers; mouse clicks and the Tab key read it instead of
    ''' querying the keyboard.
    ''' </summary>
    Private m_ShiftHeld As Boolean
    Private m_MouseHeld As Boolean
    Private m_IndentWidth As Integer
    Private m_AutoIndent As Boolean
    Private m_AutoWordSelect As Boolean
    Private m_Cursor As TextPosition
    ''' <summary>
    ''' Current blink phase; ColorText marks the cursor cell only while this is True.
    ''' </summary>
    Private m_CursorVisible As Boolean
    Private m_UndoList As New EditActionList
    Private m_RedoList As New EditActionList
    Private m_AutoEditClipboard As Boolean
    Private m_AutoEditUndo As Boolean
    Private m_TabPressBehavior As TabBehavior
    ''' <summary>
    ''' Where FindNext resumes. A new TextPosition is (0,0), so the first search starts at the top
    ''' of the text rather than at the cursor.
    ''' </summary>
    Private m_FindPos As New TextPosition

    'Interaction Control Fields
    Private m_Populating As Boolean
    ''' <summary>
    ''' Re-entry counter: nonzero while a scrollbar handler is refreshing, so the ValueChanged
    ''' raised by RefreshScrollbars is not handled again, and the blink timer skips its tick.
    ''' </summary>
    Private m_Working As Integer
    ''' <summary>
    ''' Lines scrolled per timer tick while dragging: -1 up, 1 down, 0 none.
    ''' </summary>
    Private m_AutoScroll As Short
    Private m_BlinkCounter As Short

    ''' <summary>
    ''' Row bitmap cache for picText, sized to m_LinesDisplayed.
    ''' </summary>
    Private m_ImagesText As New LineImageList
    Private m_ImagesLine As New LineImageList
    Private m_ImagesBookmark As New LineImageList
#End Region


#Region "CONSTRUCTOR"
    Public Sub New()
        InitializeComponent()
        ' Runs after InitializeComponent because it uses picText and tmrCursorBlink.
        Initialize()
    End Sub

    Private Sub Initialize()
        m_DefaultStyle = New TextStyle(Color.Black, Color.White)
        m_SelectionStyle = New TextStyle(SystemColors.HighlightText, SystemColors.Highlight)
        m_LineNumberStyle = New TextStyle(Color.White, Color.FromArgb(40, 80, 160))
        m_CursorStyle = New TextStyle(SystemColors.WindowText, SystemColors.Window)
        m_HighlightStyle = New TextStyle(SystemColors.InfoText, SystemColors.Info)
        m_BookmarkIconColor = New TextStyleColor(Color.FromArgb(40, 80, 160))
        m_BookmarkBackColor = New TextStyleColor(Color.FromArgb(224, 224, 224))
        m_BookmarkLineColor = New TextStyleColor(Color.FromArgb(80, 80, 80))
        ' Must exist before CalculateCharSize at the end, which measures with it.
        m_TextFormat = New StringFormat(StringFormat.GenericTypographic)
        m_TextFormat.FormatFlags = StringFormatFlags.FitBlackBox Or StringFormatFlags.MeasureTrailingSpaces Or StringFormatFlags.NoWrap Or StringFormatFlags.NoClip
        m_LinePadding = 2
        m_IndentWidth = 4
        m_AutoEditClipboard = True
        m_TabPressBehavior = TabBehavior.Tab
        m_AutoEditUndo = True
        m_Cursor.Line = 0
        m_Cursor.Column = 0
        m_LineNumberFormat = LineNumbering.Right
        m_AutoIndent = False
        m_AutoWordSelect = False
        m_ReadOnly = False
        m_NumberBase = 0
        m_BookmarkFormat = BookmarkFormatting.Wedge
        m_UndoList.Limit = 25
        m_RedoList.Limit = 25
        ' Both lists are kept at the same limit; UndoLimit changes them together.
        tmrCursorBlink.Interval = UPDATE_INTERVAL
        m_BlinkCounter = UPDATES_PER_BLINK
        m_AutoScroll = 0
        m_Populating = False
        ' Last, because it needs m_TextFormat and m_LinePadding set above.
        CalculateCharSize()
    End Sub
#End Region


#Region "METHODS: Line Drawing"
    Private Function PixelToPosition(ByVal PixelX As Integer, ByVal PixelY As Integer) As TextPosition
        Dim Pos As TextPosition

        ' Int rounds down, so a drag above or left of picText gives negative pixels and can give a
        ' negative position, which callers reject through IsValid.
        Pos.Column = m_ColumnStart + Int(PixelX / m_CharWidth)
        Pos.Line = m_LineStart + Int(PixelY / m_CharHeight)

        If Pos.Line > (m_Lines.Count - 1) Then
            Pos.Line = (m_Lines.Count - 1)
        End If
        If Pos.Column > m_Lines(Pos.Line).Length Then
            Pos.Column = m_Lines(Pos.Line).Length
        End If

        Return Pos
    End Function
    ''' <summary>
    ''' Returns -1 below the last line, so a click under the text toggles nothing.
    ''' </summary>
    Private Function PixelToLine(ByVal PixelY As Integer) As Integer
        Dim Line As Integer = m_LineStart + Int(PixelY / m_CharHeight)
        If Line > m_Lines.Count - 1 Then
            Line = -1
        End If
        Return Line
    End Function

    ''' <summary>
    ''' Two passes: first each visible row's colour list is rebuilt and its bitmap redrawn only when
    ''' the list changed, then every cached bitmap is copied to the screen, cropped at the
    ''' horizontal scroll position.
    ''' </summary>
    Private Sub DrawBufferLines(ByRef g As Graphics)

        picText.SuspendLayout()
        ' The row count may have changed since the last paint, for example after a resize.
        m_ImagesText.Redimension(m_LinesDisplayed)

        Dim i As Integer
        Dim ImageIndex As Integer
        Dim colorLine As ColorCharList
        Dim Image As LineImage

        ImageIndex = m_LineStart
        For i = 0 To m_ImagesText.Count - 1
            Image = m_ImagesText.Item(i)
            ' The appended space gives a cell at column = line length, where the cursor shows at
            ' end of line; rows past the last line read as "" and show blank.
            colorLine = ColorText(m_Lines(ImageIndex) & " ", ImageIndex)
            If Not colorLine.Equals(Image.Chars) Then
                Image.Chars = colorLine
                Image.Draw(m_CharWidth, m_CharHeight, m_DefaultStyle.BackColor, m_CursorStyle.ForeBrush, MyBase.Font)
            End If
            ImageIndex += 1
        Next

        g.Clear(m_DefaultStyle.BackColor)
        ImageIndex = m_LineStart

        ' Text is drawn half a cell to the right, for example 4 pixels with 8-pixel cells, so the
        ' cursor bar at column 0 is not flush with the edge.
        Dim buffer As Integer = CInt(m_CharWidth / 2)
        Dim x As Integer 'X-position of text to draw
        Dim y As Integer = 0 'Y-position of text to draw

        For i = 0 To m_ImagesText.Count - 1
            Image = m_ImagesText.Item(i)
            ' Source x in the row bitmap; for example, scrolled 3 columns with 8-pixel cells, the
            ' first 24 pixels are skipped.
            x = m_ColumnStart * m_CharWidth

            Dim imageRectangle As Rectangle = New Rectangle(x, 0, Image.Picture.Width - x, m_CharHeight)

            g.DrawImage(Image.Picture, buffer, y, imageRectangle, GraphicsUnit.Pixel)

            y += m_CharHeight
            ImageIndex += 1

        Next


        ' Scrollbars are updated on every paint so they follow any scrolling done before it.
        RefreshScrollbars()

        picText.ResumeLayout()

    End Sub
    Private Sub DrawBufferLines_firstworking(ByRef g As Graphics)

        Dim i As Integer
        Dim ImageIndex As Integer
        Dim colorLine As ColorCharList
        Dim Image As LineImage
        Dim y As Integer
        Dim Width As Integer

        Width = picText.ClientRectangle.Width

        picText.SuspendLayout() 'Stop all drawing to the control

        m_ImagesText.Redimension(m_LinesDisplayed) 'Use ArrayList based bitmaps to draw each line	
        ImageIndex = m_LineStart
        For i = 0 To m_ImagesText.Count - 1
            Image = m_ImagesText.Item(i)
            colorLine = ColorText(m_Lines(ImageIndex) & " ", ImageIndex)
            If Not colorLine.Equals(Image.Chars) Then
                Image.Chars = colorLine
                Image.Draw(m_CharWidth, m_CharHeight, m_DefaultStyle.BackColor, m_CursorStyle.ForeBrush, MyBase.Font)
            End If
            ImageIndex += 1
        Next

        g.Clear(m_DefaultStyle.BackColor)
        ImageIndex = m_LineStart
        y = 0

        For i = 0 To m_ImagesText.Count - 1
            Image = m_ImagesText.Item(i)
            g.DrawImage(Image.Picture, -(m_ColumnStart * m_CharWidth), y)
            y += m_CharHeight
            ImageIndex += 1
        Next

        RefreshScrollbars()

        picText.ResumeLayout()

    End Sub
    ''' <summary>
    ''' ComputeBoundries runs first so m_LineStart and m_ColumnStart are within the scrollbar ranges
    ''' before being assigned to Value.
    ''' </summary>
    Private Sub RefreshScrollbars()
        ComputeBoundries()

        With vsText
            .SuspendLayout()
            ' A ScrollBar's reachable top value is Maximum - LargeChange + 1; with 100 lines and
            ' 20 rows shown that is 99 - 20 + 1 = 80, the same limit ComputeBoundries sets.
            .LargeChange = m_LinesDisplayed
            .Maximum = m_Lines.Count - 1
            .Minimum = 0
            ' Disabled when every line already fits.
            .Enabled = m_Lines.Count > m_LinesDisplayed
            If m_LineStart <= (m_Lines.Count - 1) And m_LineStart >= 0 Then
                .Value = m_LineStart
            End If
            .ResumeLayout()
        End With

        With hsText
            .SuspendLayout()
            ' The extra 1 makes the reachable value m_ColumnDisplayMax - m_ColumnsDisplayed; for
            ' example, maximum 81 with 40 columns shown reaches 81 - 41 + 1 = 41 = 81 - 40,
            ' matching ComputeBoundries.
            .LargeChange = m_ColumnsDisplayed + 1
            .Minimum = 0
            .Maximum = m_ColumnDisplayMax
            .Enabled = m_ColumnDisplayMax > m_ColumnsDisplayed
            ' Value outside Minimum..Maximum would throw, so an out-of-range start is left
            ' unassigned.
            If m_ColumnStart <= .Maximum And m_ColumnStart >= 0 Then
                .Value = m_ColumnStart
            End If
            .ResumeLayout()
        End With
    End Sub

    ''' <summary>
    ''' Each number is drawn one digit per cell, each digit centred, so numbers line up with the
    ''' text grid even with a proportional font. The loop stops at the bottom of the clip area or
    ''' after the last line.
    ''' </summary>
    Private Sub DrawLineNumbers(ByVal g As Graphics)
        If Not m_LineNumberFormat = LineNumbering.None Then
            Dim s As String
            Dim i As Integer, x As Integer, y As Integer
            Dim w As Integer
            Dim Line As Integer
            Dim Size As SizeF

            g.Clear(m_LineNumberStyle.BackColor)
            Line = m_LineStart
            y = 0

            Do While y <= g.ClipBounds.Bottom And Line < m_Lines.Count
                Select Case m_LineNumberFormat
                    Case LineNumbering.Left
                        ' The integer sum is converted to a string without padding.
                        s = Line + m_NumberBase
                    Case LineNumbering.Right
                        ' For example, line index 7 with NumberBase 1 and width 3 gives "  8".
                        s = CStr(Line + m_NumberBase).PadLeft(m_MaxNumberWidth, " "c)
                    Case LineNumbering.RightZeros
                        s = CStr(Line + m_NumberBase).PadLeft(m_MaxNumberWidth, "0"c)
                    Case Else
                        s = ""
                End Select

                x = LINE_NUMBER_PADDING

                'Draw number one char at a time to force fixed width
                For i = 0 To s.Length - 1
                    Size = g.MeasureString(s.Chars(i), MyBase.Font, MEASURE_MAX, m_TextFormat)
                    w = CInt(Size.Width)
                    ' Centres the glyph in its cell: with 8-pixel cells and a 6-pixel glyph it
                    ' starts 1 pixel in.
                    g.DrawString(s.Chars(i), MyBase.Font, m_LineNumberStyle.ForeBrush, x + (m_CharWidth - w) / 2, y, m_TextFormat)
                    x += m_CharWidth
                Next

                y += m_CharHeight
                Line += 1
            Loop

        End If
    End Sub
    ''' <summary>
    ''' Icons are centred in the strip horizontally at x and vertically at y within each row, and
    ''' their half-size is a quarter of the row height. For example, a row height of 16 gives 9
    ''' one-pixel rows from y-4 to y+4.
    ''' </summary>
    Private Sub DrawBookmarks(ByVal g As Graphics)
        If Not m_BookmarkFormat = BookmarkFormatting.None Then
            Dim HalfSize As Integer, x As Integer, Offset As Integer
            Dim y As Integer, yoff As Integer, w As Integer
            Dim points(4) As Point
            Dim Pen As Pen
            Dim Line As Integer

            Pen = m_BookmarkIconColor.Pen
            g.Clear(m_BookmarkBackColor.Color)
            With picBookmarks.ClientRectangle
                ' A one-pixel separator down the right edge of the strip.
                g.DrawLine(m_BookmarkLineColor.Pen, .Right - 1, .Top, .Right - 1, .Bottom)
            End With

            Offset = m_CharHeight
            ' Horizontal centre of the strip; each icon spans x - HalfSize to about x + HalfSize.
            x = CInt((picBookmarks.Width / 2) - 1)
            HalfSize = CInt(m_CharHeight / 4)
            y = CInt(m_CharHeight / 2)
            Line = m_LineStart

            ' Rows advance by the cell height, so icons stay level with their text rows.
            Do While y <= g.ClipBounds.Bottom And Line < m_Lines.Count

                If Not m_Lines.Item(Line).Bookmark = 0 Then
                    Select Case m_BookmarkFormat
                        Case BookmarkFormatting.Wedge
                            For yoff = -1 * HalfSize To HalfSize
                                ' Each one-pixel row starts at the left edge and its right end is
                                ' pulled in by the distance from the centre row, giving a triangle
                                ' pointing right; with HalfSize 4 the middle row runs x-4 to x+4
                                ' and the top and bottom rows x-4 to x.
                                g.DrawLine(Pen, x - HalfSize, y + yoff, x + HalfSize - Math.Abs(yoff), y + yoff)
                            Next

                        Case BookmarkFormatting.Diamond
                            For yoff = -1 * HalfSize To HalfSize
                                ' Both ends are pulled in by the distance from the centre row,
                                ' giving a diamond.
                                g.DrawLine(Pen, x - HalfSize + Math.Abs(yoff), y + yoff, x + HalfSize - Math.Abs(yoff) + 1, y + yoff)
                            Next
                        Case BookmarkFormatting.Square
                            For yoff = -1 * HalfSize To HalfSize
                                ' Full-width rows, giving a square of 2 * HalfSize + 1 rows.
                                g.DrawLine(Pen, x - HalfSize, y + yoff, x + HalfSize, y + yoff)
                            Next
                    End Select
                End If

                y += Offset
                Line += 1

            Loop

        End If
    End Sub


    ''' <summary>
    ''' Builds one ColorChar per character of Text. iChar counts across all parse matches, so it is
    ''' the column within the line; syntax style comes from the match type, or the default style
    ''' when the match has none.
    ''' </summary>
    Private Function ColorText(ByRef Text As String, ByVal LineNumber As Integer) As ColorCharList
        Dim i As Integer
        Dim Style As TextStyle
        Dim iSec As Integer
        Dim iChar As Integer
        Dim Match As KeywordSet.Match
        Dim Matches() As KeywordSet.Match
        Dim [Char] As ColorChar

        ColorText = New ColorCharList

        Matches = m_Keywords.Parse(Text)
        iSec = 0
        iChar = 0

        For iSec = 0 To Matches.Count - 1
            Match = Matches(iSec)
            If Match.Type Is Nothing Then
                Style = m_DefaultStyle
            Else
                Style = Match.Type.Style
            End If

            For i = 0 To Match.Text.Length - 1
                'For Each Character in Match.Text + Default
                [Char] = New ColorChar
                [Char].Text = Match.Text.Chars(i)

                ' Precedence is selection, then find highlight, then syntax colour.
                If m_Selection.IsInRange(LineNumber, iChar) Then
                    [Char].Style = m_SelectionStyle
                ElseIf m_Highlight.IsInRange(LineNumber, iChar) Then
                    [Char].Style = m_HighlightStyle
                Else
                    [Char].Style = Style
                End If

                ' The cursor cell is marked only in the shown phase of the blink, so a blink
                ' changes the colour list and forces that row to redraw.
                If m_CursorVisible And LineNumber = m_Cursor.Line And iChar = m_Cursor.Column Then
                    [Char].Cursor = True
                Else
                    [Char].Cursor = False
                End If

                ColorText.Add([Char])

                iChar += 1
            Next


        Next
    End Function

#End Region

#Region "METHODS: Reblit"
    ''' <summary>
    ''' Runs after MouseDown has already moved the cursor and anchored the selection; the word range
    ''' then replaces the selection, and the cursor stays where the click put it.
    ''' </summary>
    Private Sub picText_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText.MouseDoubleClick
        If m_AutoWordSelect Then
            Dim start As TextPosition = PixelToPosition(e.X, e.Y)
            If start.IsValid() And Not m_ShiftHeld And e.Button = Windows.Forms.MouseButtons.Left Then
                Dim Sel As TextRange = SelectWord(start)
                If Sel.IsValid() Then
                    m_Selection = Sel
                    RefreshText(True)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' MouseDown is raised before the cursor moves, so a handler sees the old cursor and selection.
    ''' </summary>
    Private Sub picText_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText.MouseDown
        Dim NewE As MouseEventArgs = New MouseEventArgs(e.Button, e.Clicks, picText.Left + e.X, picText.Top + e.Y, 0)
        Dim Position As TextPosition = PixelToPosition(e.X, e.Y)
        RaiseEvent MouseDown(Me, NewE, Position.Line, Position.Column)
        If e.Button = Windows.Forms.MouseButtons.Left Then
            If Position.IsValid() Then
                m_Cursor.Copy(Position)
                ' Shift-click keeps the existing anchor and moves only the end.
                If m_ShiftHeld Then
                    m_Selection.EndPos.Copy(Position)
                Else
                    ' A plain click clears both ends and sets only the anchor, so the range stays
                    ' invalid, with no selection, until a drag sets EndPos.
                    m_Selection.Clear()
                    m_Selection.StartPos.Copy(Position)
                End If
                m_CursorVisible = True
                RefreshText(True)
                m_AutoScroll = 0
            End If
        End If
    End Sub
    ''' <summary>
    ''' Dragging with the left button moves the cursor and the selection end together; the row band
    ''' at the top or bottom edge turns on autoscroll, which the timer performs.
    ''' </summary>
    Private Sub picText_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText.MouseMove
        'Change cursor position if the mouse moves when mouse button is held
        Dim Position As TextPosition

        If e.Button = Windows.Forms.MouseButtons.Left Then
            Position = PixelToPosition(e.X, e.Y)
            If Position.IsValid() Then
                m_Cursor.Copy(Position)
                m_Selection.EndPos.Copy(Position)
                m_CursorVisible = True
                If e.Y < m_CharHeight Then
                    m_AutoScroll = -1 'Up
                ElseIf e.Y > (picText.Bottom - m_CharHeight) Then
                    m_AutoScroll = 1 'Down
                Else
                    m_AutoScroll = 0
                End If
                ' Only the text is repainted; the view is not scrolled to the cursor here, because
                ' the timer does the scrolling.
                picText.Refresh()
            End If
        End If
    End Sub
    Private Sub picText_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picText.Paint
        ' Mono paints at once when InitializeComponent sets the font, before Initialize has made
        ' the styles; that paint is skipped.
        If m_DefaultStyle Is Nothing Then Return
        DrawBufferLines(e.Graphics)
    End Sub
    Private Sub picLineNumbers_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picLineNumbers.Paint
        DrawLineNumbers(e.Graphics)
    End Sub

#End Region

#Region "METHODS: Edit Actions"

#Region "REBLIT"
    ''' <summary>
    ''' Lays the strips out left to right: line numbers, bookmarks, then text, with 18 pixels kept
    ''' at the right and bottom for the scrollbars.
    ''' </summary>
    Private Sub AlignControls()
        'Aligns all controls based on properties
        Dim x As Integer = 0

        picLineNumbers.SuspendLayout()
        picText.SuspendLayout()
        picBookmarks.SuspendLayout()
        hsText.SuspendLayout()
        vsText.SuspendLayout()

        If Not m_LineNumberFormat = LineNumbering.None Then
            ' The width is the digit count of the highest number shown, but at least
            ' LineNumberWidth. For example, 1000 lines from NumberBase 0 give "999", 3 digits.
            m_MaxNumberWidth = CStr(m_Lines.Count - 1 + m_NumberBase).Length
            If m_MaxNumberWidth < m_LineNumberWidth Then
                m_MaxNumberWidth = m_LineNumberWidth
            End If

            With picLineNumbers
                .Top = 0
                .Left = 0
                .Height = (DisplayRectangle.Height - 18)
                ' Digit cells plus 16 pixels of padding; for example, 3 digits with 8-pixel cells
                ' give 40 pixels.
                .Width = (m_MaxNumberWidth * m_CharWidth) + 16
                .Visible = True
            End With

            x = picLineNumbers.Right
        Else
            picLineNumbers.Visible = False

        End If
        If Not m_BookmarkFormat = BookmarkFormatting.None Then
            With picBookmarks
                .Top = 0
                .Left = x
                .Height = (DisplayRectangle.Height - 18)
                ' As wide as a row is tall plus 5 pixels, so an icon sized from the row height
                ' fits.
                .Width = m_CharHeight + 4 + 1
                .Visible = True
                x = .Right
            End With

        Else
            picBookmarks.Visible = False
        End If

        With picText
            .Top = 0
            .Left = x
            .Height = (DisplayRectangle.Height - 18)
            .Width = (DisplayRectangle.Right - x) - 18
        End With

        With hsText
            .Top = (DisplayRectangle.Bottom - 18)
            .Left = 0
            .Height = 18
            .Width = (DisplayRectangle.Width - 18)
        End With

        With vsText
            .Top = 0
            .Left = (DisplayRectangle.Right - 18)
            .Height = DisplayRectangle.Height - 18
            .Width = 18
        End With

        If m_CharHeight > 0 Then
            ' Uses the row count from the last ComputeBoundries; DrawBufferLines resizes the cache
            ' again before drawing.
            m_ImagesText.Redimension(m_LinesDisplayed)
        End If

        picLineNumbers.ResumeLayout()
        picText.ResumeLayout()
        picBookmarks.ResumeLayout()
        hsText.ResumeLayout()
        vsText.ResumeLayout()
    End Sub


#End Region

    Private Function DoDelete(ByVal Sel As TextRange) As EditAction
        If IsValidRange(Sel) Then
            DoDelete = New EditAction(EditType.Delete)
            With DoDelete
                .OldRange = New TextRange(Sel)
                .OldText = GetTextFromRange(Sel)
                .NewRange = New TextRange(Sel.FirstPos, Sel.FirstPos)
            End With

            m_Lines(Sel.FirstPos.Line) = m_Lines(Sel.FirstPos.Line).Substring(0, Sel.FirstPos.Column) & m_Lines(Sel.LastPos.Line).Substring(Sel.LastPos.Column)

            Dim i As Integer
            For i = 1 To Sel.LastPos.Line - Sel.FirstPos.Line
                ' Always removes at the line after the first, since each removal shifts the
                ' following lines up.
                m_Lines.RemoveAt(Sel.FirstPos.Line + 1)
            Next
        Else
            Return New EditAction(EditType.None)
        End If

    End Function
    ''' <summary>
    ''' Checks only the upper bounds; the column may equal the line length. Negative parts are
    ''' screened by TextPosition.IsValid in IsValidRange.
    ''' </summary>
    Private Function IsValidPos(ByVal Pos As TextPosition) As Boolean
        IsValidPos = False
        If Pos.Line <= m_Lines.Count - 1 Then
            If Pos.Column <= m_Lines(Pos.Line).Length Then
                IsValidPos = True
            End If
        End If
    End Function
    Private Function IsValidRange(ByVal Sel As TextRange) As Boolean
        Return (Sel.IsValid() And IsValidPos(Sel.StartPos) And IsValidPos(Sel.EndPos))
    End Function
    ''' <summary>
    ''' Whole-line range check used by the line-based edits.
    ''' </summary>
    Private Function IsValidRange(ByVal StartLine As Integer, ByVal EndLine As Integer) As Boolean
        Return (StartLine >= 0 And EndLine < m_Lines.Count And StartLine <= EndLine)
    End Function
    Private Function GetTextFromRange(ByVal Sel As TextRange) As String
        Dim s As New StringBuilder
        Dim i As Integer

        If Sel.IsValid Then
            If Sel.FirstPos.Line = Sel.LastPos.Line Then
                s.Append(m_Lines(Sel.FirstPos.Line).Substring(Sel.FirstPos.Column, Sel.LastPos.Column - Sel.FirstPos.Column))
            Else
                s.Append(m_Lines(Sel.FirstPos.Line).Substring(Sel.FirstPos.Column) & vbCrLf)
                For i = Sel.FirstPos.Line + 1 To Sel.LastPos.Line - 1
                    s.Append(m_Lines(i) & vbCrLf)
                Next
                s.Append(m_Lines(Sel.LastPos.Line).Substring(0, Sel.LastPos.Column))
            End If
        Else
        End If

        Return s.ToString
    End Function

    ''' <summary>
    ''' The text goes in without an undo entry, the cursor is not moved and nothing is repainted
    ''' here.
    ''' </summary>
    Public Sub Insert(ByVal Text As String)
        If AllowMethodEdit() Then
            DoInsert(Text, m_Cursor)
        End If
    End Sub
    Public Sub Insert(ByVal Text As String, ByVal Line As Integer, ByVal Column As Integer)
        If AllowMethodEdit() Then
            DoInsert(Text, New TextPosition(Line, Column))
        End If
    End Sub

    ''' <summary>
    ''' SplitLinesClean breaks Text at CR, drops LF and turns tabs into spaces. One piece is spliced
    ''' into the line; several pieces split the line at Pos, the first piece ending it, middle
    ''' pieces becoming new lines and the last piece taking the old tail. For example, "abcd" with
    ''' "X" CR LF "Y" at column 2 becomes "abX" and "Ycd", and NewRange is (line,2)-(line+1,1).
    ''' </summary>
    Private Function DoInsert(ByRef Text As String, ByVal Pos As TextPosition) As EditAction
        If IsValidPos(Pos) Then
            DoInsert = New EditAction(EditType.Insert)

            Dim EndLine As Integer, Pieces() As String, Tail As String
            Dim i As Integer

            Pieces = SplitLinesClean(Text)
            If Pieces.Length = 1 Then
                m_Lines(Pos.Line) = m_Lines(Pos.Line).Insert(Pos.Column, Pieces(0))
                With DoInsert
                    .NewRange = New TextRange(Pos, New TextPosition(Pos.Line, Pos.Column + Pieces(0).Length))
                    ' NewText is read back from the document, so it holds the cleaned text with
                    ' tabs expanded, not the raw argument.
                    .NewText = GetTextFromRange(.NewRange)
                    .OldRange = New TextRange(Pos, Pos)
                End With
            Else
                Tail = m_Lines(Pos.Line).Substring(Pos.Column)
                m_Lines(Pos.Line) = m_Lines(Pos.Line).Substring(0, Pos.Column) & Pieces(0)
                For i = 1 To Pieces.Length - 1
                    m_Lines.Insert(Pos.Line + i, Pieces(i))
                Next
                EndLine = Pos.Line + Pieces.Length - 1
                With m_Lines
                    ' The old tail goes after the last inserted piece.
                    .Text(EndLine) &= Tail
                End With

                With DoInsert
                    .NewRange = New TextRange(Pos, New TextPosition(EndLine, Pieces(Pieces.Length - 1).Length))
                    .NewText = GetTextFromRange(.NewRange)
                    .OldRange = New TextRange(Pos, Pos)
                End With
            End If
        Else
            Return New EditAction(EditType.None)
        End If
    End Function
    ''' <summary>
    ''' Old and new text are both taken as whole lines, so undo and redo swap complete lines. An
    ''' invalid line range returns a None action.
    ''' </summary>
    Private Function DoIndent(ByVal StartLine As Integer, ByVal EndLine As Integer) As EditAction
        If StartLine >= 0 And EndLine <= m_Lines.Count - 1 And StartLine <= EndLine Then
            Dim Edit As New EditAction(EditType.Indent)

            With Edit
                .OldRange = SelectLines(StartLine, EndLine)
                .OldText = GetTextFromRange(.OldRange)
            End With

            ' +1 means one indent step deeper; DoUnindent passes -1.
            ChangeIndent(StartLine, EndLine, 1)

            With Edit
                .NewRange = SelectLines(StartLine, EndLine)
                .NewText = GetTextFromRange(.NewRange)
            End With

            Return Edit
        Else
            Return New EditAction
        End If
    End Function

    Private Function DoUnindent(ByVal StartLine As Integer, ByVal EndLine As Integer) As EditAction
        If StartLine >= 0 And EndLine <= m_Lines.Count - 1 And StartLine <= EndLine Then
            Dim Edit As New EditAction(EditType.Unindent)

            With Edit
                .OldRange = SelectLines(StartLine, EndLine)
                .OldText = GetTextFromRange(.OldRange)
            End With

            ChangeIndent(StartLine, EndLine, -1)

            With Edit
                .NewRange = SelectLines(StartLine, EndLine)
                .NewText = GetTextFromRange(.NewRange)
            End With

            Return Edit
        Else
            Return New EditAction
        End If
    End Function
    Private Sub ChangeIndent(ByVal StartLine As Integer, ByVal EndLine As Integer, ByVal TabChange As Integer)
        Dim Line As Integer
        Dim Text As String
        For Line = StartLine To EndLine
            Text = ChangeTextIndent(m_Lines(Line), TabChange, m_IndentWidth)
            m_Lines(Line) = Text
        Next

    End Sub
    ''' <summary>
    ''' Measures the current indent, rounds it down to whole steps, adds TabChange and rebuilds the
    ''' indent as spaces. With width 4, an indent of 6 becomes 8 when indenting and 0 when
    ''' unindenting. An indent of 2 unindented gives -4 and the line is left unchanged.
    ''' </summary>
    Private Function ChangeTextIndent(ByVal Text As String, ByVal TabChange As Integer, ByVal TabWidth As Integer) As String

        Dim Indent As Integer
        Dim Tabs As Integer
        Dim Padding As Integer

        Indent = GetIndent(Text)
        Tabs = CInt(Int(Indent / TabWidth))
        Padding = m_IndentWidth * (Tabs + TabChange)

        If Padding >= 0 Then
            ' TrimStart removes every kind of leading whitespace, so tabs and non-breaking spaces
            ' in the old indent are replaced by plain spaces.
            Return Space(Padding) & Text.TrimStart()
        Else
            Return Text
        End If
    End Function
    Private Function GetIndent(ByVal Text As String) As Integer
        Return GetIndent(Text, m_IndentWidth)
    End Function
    ''' <summary>
    ''' Width of the leading whitespace in columns: a tab advances to the next IndentWidth stop, and
    ''' a space or non-breaking space counts 1. For example, tab, space, space, "x" with width 4
    ''' gives 6.
    ''' </summary>
    Private Function GetIndent(ByVal Text As String, ByVal TabWidth As Integer) As Integer
        Dim Indent As Integer = 0
        Dim i As Integer = 0
        Dim Done As Boolean = False
        Do While i < Text.Count() And Not Done
            Select Case Text.Chars(i)
                Case vbTab
                    Indent += NextTabPadding(Indent)
                Case " "c, Chr(160)
                    Indent += 1
                Case Else
                    Done = True
            End Select
            i += 1
        Loop

        Return Indent
    End Function

    ''' <summary>
    ''' With a selection, deletes it; otherwise deletes one character forward. At the end of a line
    ''' OffsetPosition wraps to the next line's start, so the two lines join.
    ''' </summary>
    Private Sub EditDelete()
        If m_Selection.IsValid Then
            Dim Edit As EditAction = DoDelete(m_Selection)
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
            End If
            ' The selection is cleared even when the delete was refused.
            m_Selection.Clear()
        Else
            Dim Edit As EditAction = DoDelete(New TextRange(m_Cursor, OffsetPosition(m_Cursor, 0, 1)))
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
            End If
        End If
    End Sub
    ''' <summary>
    ''' Indents every line the selection touches, or the cursor line; afterwards the selection
    ''' covers those whole lines and the cursor sits at the start of the first one.
    ''' </summary>
    Private Sub EditIndent()
        Dim Edit As EditAction

        If m_Selection.IsValid Then
            Edit = DoIndent(m_Selection.FirstPos.Line, m_Selection.LastPos.Line)
        Else
            Edit = DoIndent(m_Cursor.Line, m_Cursor.Line)
        End If

        If Not Edit.Type = EditType.None Then
            AddUndo(Edit)
            m_Cursor = Edit.NewPosition
            m_Selection = New TextRange(Edit.NewRange)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of EditIndent with one step less.
    ''' </summary>
    Private Sub EditUnindent()
        Dim Edit As EditAction

        If m_Selection.IsValid Then
            Edit = DoUnindent(m_Selection.FirstPos.Line, m_Selection.LastPos.Line)
        Else
            Edit = DoUnindent(m_Cursor.Line, m_Cursor.Line)
        End If

        If Not Edit.Type = EditType.None Then
            AddUndo(Edit)
            m_Cursor = Edit.NewPosition
            m_Selection = New TextRange(Edit.NewRange)
        End If
    End Sub
    ''' <summary>
    ''' A selection is replaced as one undo step; otherwise the text goes in at the cursor.
    ''' </summary>
    Private Sub EditInsert(ByRef Text As String)
        'Inserts a string of text into the document, updates cursor and indicator
        If IsValidRange(m_Selection) Then
            m_Cursor = EditReplace(Text, m_Selection)
            m_Selection.Clear()
        Else
            m_Cursor = EditInsertPos(Text, m_Cursor)
        End If
    End Sub
    Private Function EditInsertPos(ByRef Text As String, ByVal Pos As TextPosition) As TextPosition
        'Inserts a string of text into the document at a given position. 
        'AddUndo is called, new cursor position is returned
        Dim Edit As EditAction

        Edit = DoInsert(Text, Pos)
        If Not Edit.Type = EditType.None Then
            AddUndo(Edit)
            Return Edit.NewPosition
        Else
            Return Pos
        End If
    End Function
    ''' <summary>
    ''' Delete and insert are recorded as one Replace action, so a single undo restores the old
    ''' text; the two inner actions are not recorded. If the delete fails, Range.EndPos is returned.
    ''' </summary>
    Private Function EditReplace(ByRef Text As String, ByVal Range As TextRange) As TextPosition
        Dim Del As EditAction
        Dim Edit As New EditAction
        Dim Rep As EditAction
        Dim Pos As TextPosition

        Pos = Nothing
        ' Pos is a local structure, so Copy fills it in place.
        Pos.Copy(Range.EndPos)

        Del = DoDelete(Range)
        If Not Del.Type = EditType.None Then
            Rep = DoInsert(Text, Range.FirstPos)
            If Not Rep.Type = EditType.None Then
                With Edit
                    .Type = EditType.Replace
                    .OldText = Del.OldText
                    .OldRange = Del.OldRange
                    .NewText = Text
                    .NewRange = Rep.NewRange
                End With
                AddUndo(Edit)
                Pos.Copy(Edit.NewPosition)
            End If
        End If

        Return Pos

    End Function
    ''' <summary>
    ''' With a selection the keystroke becomes a Replace, which never merges. Otherwise the Insert
    ''' action is retyped as Typed so consecutive keystrokes merge: typing "ab" at (0,0) leaves one
    ''' action with NewRange (0,0)-(0,2) and NewText "ab".
    ''' </summary>
    Private Sub EditTyped(ByVal Ch As Char)
        Dim Edit As EditAction
        If IsValidRange(m_Selection) Then
            EditInsert(Ch)
        Else
            Edit = DoInsert(Ch, m_Cursor)
            If Not Edit.Type = EditType.None Then
                Edit.Type = EditType.Typed
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
            End If
        End If
    End Sub
#End Region

#Region "EVENTS: Event Handlers"
    ''' <summary>
    ''' A negative Delta scrolls down. The line count comes from the system wheel setting, with 5
    ''' used when that setting is 0 or negative; ComputeBoundries then clamps m_LineStart.
    ''' </summary>
    Private Sub CodeBox_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseWheel
        Dim lines As Integer = System.Windows.Forms.SystemInformation.MouseWheelScrollLines()
        If lines <= 0 Then
            lines = 5
        End If
        If e.Delta < 0 Then
            m_LineStart += lines
        ElseIf e.Delta > 0 Then
            m_LineStart -= lines
        End If

        ComputeBoundries()
        RefreshText(False)
    End Sub
    Private Sub CodeBox_Resize(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Resize
        ' False keeps the view where it is instead of jumping back to the cursor.
        RefreshText(False)
    End Sub

#End Region

#Region "METHODS: Window Object"
    Private Sub UpdateVerticalScroll()
        With hsText
            .SuspendLayout()
            .Maximum = m_Lines.Count - 1
            .Minimum = 0
            .ResumeLayout()
        End With

    End Sub

    ''' <summary>
    ''' Skipped while a scrollbar handler is refreshing or in the designer.
    ''' </summary>
    Private Sub tmrCursorBlink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrCursorBlink.Tick
        'Blink cursor/mouse event timer
        Dim Refresh As Boolean
        If m_Working = 0 And Not Me.DesignMode Then
            Refresh = False
            m_BlinkCounter -= 1
            If m_BlinkCounter <= 0 Then
                m_CursorVisible = Not m_CursorVisible
                m_BlinkCounter = UPDATES_PER_BLINK
                Refresh = True
            End If

            If m_AutoScroll <> 0 Then
                ' Only the view moves; the cursor and selection end follow on the next MouseMove.
                ' ComputeBoundries keeps the top row in range.
                m_LineStart += m_AutoScroll
                ComputeBoundries()
                Refresh = True
            End If

            If Refresh Then
                picText.Refresh()
            End If

        End If
    End Sub

    ''' <summary>
    ''' Every key, arrows and Tab included, goes to OnKeyDown instead of being used for focus
    ''' navigation.
    ''' </summary>
    Protected Overloads Overrides Function IsInputKey(ByVal keyData As System.Windows.Forms.Keys) As Boolean
        Return True
    End Function
    ''' <summary>
    ''' Returning True sends every typed character to OnKeyPress, so Mono does not take a plain
    ''' letter as a menu mnemonic.
    ''' </summary>
    Protected Overrides Function IsInputChar(ByVal charCode As Char) As Boolean
        Return True
    End Function
    Protected Overloads Overrides Sub OnKeyPress(ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Codes below 32, such as Backspace, Tab and Enter, are left to HandleKeyDown.
        If Asc(e.KeyChar) >= 32 AndAlso AllowUserEdit() Then
            EditTyped(e.KeyChar)
            ' Typing ends any find highlight.
            m_Highlight.Clear()
            RefreshText(True)
        End If
        MyBase.OnKeyPress(e)
    End Sub
    Protected Overloads Overrides Sub OnKeyDown(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' The built-in handling runs first; ControlKeyPress is raised whether or not the key was
        ' handled, and the base class sees only keys that were not.
        Dim Handled As Boolean = HandleKeyDown(e.Control, e.Shift, e.KeyCode)
        If (e.Control And Not e.KeyCode = Windows.Forms.Keys.ControlKey) Then
            RaiseEvent ControlKeyPress(Me, e.KeyCode)
        End If
        If Not Handled Then
            MyBase.OnKeyDown(e)
        End If
    End Sub
    Protected Overloads Overrides Sub OnKeyUp(ByVal e As System.Windows.Forms.KeyEventArgs)
        ' Releasing Shift clears m_ShiftHeld, which the mouse and Tab handling read.
        m_ShiftHeld = e.Shift
        MyBase.OnKeyUp(e)
    End Sub

    ''' <summary>
    ''' Returns whether the key is one this control uses; Behave then decides whether to repaint and
    ''' whether to scroll to the cursor.
    ''' </summary>
    Private Function HandleKeyDown(ByVal Control As Boolean, ByVal Shift As Boolean, ByVal KeyData As Keys) As Boolean
        Dim Process As Boolean = True
        Dim Behave As KeyBehavior = KeyBehavior.Passive
        Dim Clip As String
        Dim e As EnterEventArgs

        If Control Then
            Select Case KeyData
                Case Keys.C 'Copy to Clipboard
                    If m_AutoEditClipboard Then
                        Clip = GetTextFromRange(m_Selection)
                        ' Clipboard.SetText rejects an empty string, so copying with no selection
                        ' does nothing.
                        If Not Clip = "" Then
                            Clipboard.SetText(GetTextFromRange(m_Selection))
                        End If
                    End If

                Case Keys.V 'Paste from Clipboard
                    If m_AutoEditClipboard And AllowUserEdit() Then
                        EditInsert(Clipboard.GetText)
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.X 'Cut text to clipboard
                    If m_AutoEditClipboard And AllowUserEdit() Then
                        Clip = GetTextFromRange(m_Selection)
                        ' Cut with no selection changes nothing but still repaints as an edit.
                        If Not Clip = "" Then
                            Clipboard.SetText(Clip)
                            EditDelete()
                        End If
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.Z 'Undo
                    If m_AutoEditUndo And AllowUserEdit() Then
                        EditUndo()
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.Y 'Redo
                    If m_AutoEditUndo And AllowUserEdit() Then
                        EditRedo()
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.A 'Select All
                    ' The cursor is not moved; the selection covers every whole line.
                    m_Selection = SelectLines(0, m_Lines.Count - 1)
                    Behave = KeyBehavior.Update

                Case Keys.PageDown
                    MoveCursor(m_LinesDisplayed, 0, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.PageUp
                    MoveCursor(-1 * m_LinesDisplayed, 0, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.End
                    ' Ctrl+End and Ctrl+Home change only the line, and the column is kept as far as
                    ' the line reaches.
                    m_Cursor = BoundPosition(New TextPosition(m_Lines.Count - 1, m_Cursor.Column))
                    Behave = KeyBehavior.Update

                Case Keys.Home
                    m_Cursor = BoundPosition(New TextPosition(0, m_Cursor.Column))
                    Behave = KeyBehavior.Update

                Case Keys.ControlKey

                Case Else
                    Process = False

            End Select
        Else
            Select Case KeyData
                Case Keys.Tab
                    If AllowUserEdit() Then
                        Select Case m_TabPressBehavior
                            Case TabBehavior.IndentUnindent
                                ' Reads m_ShiftHeld, which the earlier Shift key press set through
                                ' the end of this method.
                                If m_ShiftHeld Then
                                    EditUnindent()
                                Else
                                    EditIndent()
                                End If


                            Case Else
                                ' Spaces up to the next tab stop from the cursor column, for
                                ' example 2 spaces at column 6 with width 4.
                                EditInsert(Space(NextTabPadding(m_Cursor.Column)))
                        End Select

                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.ShiftKey
                    ' Pressing Shift with no selection anchors it at the cursor, so Shift+arrow
                    ' then extends from here; auto-repeat of Shift does not move the anchor,
                    ' because m_ShiftHeld is already True.
                    If Not m_ShiftHeld And Not m_Selection.IsValid Then
                        m_Selection.StartPos.Copy(m_Cursor)
                        Behave = KeyBehavior.Update
                    End If

                Case Keys.Left
                    MoveCursor(0, -1, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.Right
                    MoveCursor(0, 1, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.Up
                    MoveCursor(-1, 0, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.Down
                    MoveCursor(1, 0, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.PageDown
                    MoveCursor(m_LinesDisplayed, 0, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.PageUp
                    MoveCursor(-1 * m_LinesDisplayed, 0, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.[End]
                    If IsValidPos(m_Cursor) Then
                        ' Moves by the distance to the end of the line; a pure horizontal move
                        ' only wraps when it would go past the end, so this lands exactly at the
                        ' end.
                        MoveCursor(0, m_Lines(m_Cursor.Line).Length - m_Cursor.Column, Shift)
                        Behave = KeyBehavior.Update
                    End If

                Case Keys.Home
                    MoveCursor(0, -1 * m_Cursor.Column, Shift)
                    Behave = KeyBehavior.Update

                Case Keys.Back
                    If AllowUserEdit() Then
                        EditBackspace()
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.Delete
                    If AllowUserEdit() Then
                        EditDelete()
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.Enter
                    e = New EnterEventArgs
                    If AllowUserEdit() Then
                        If m_AutoIndent Then
                            ' Measured from the cursor line; the EnterPressed handler can still
                            ' change it.
                            e.Indent = GetIndent(m_Lines(m_Cursor.Line))
                        End If
                        RaiseEvent EnterPressed(m_Cursor.Line, e)
                        ' With a selection this replaces it; SplitLinesClean breaks at the CR and
                        ' drops the LF.
                        EditInsert(vbCrLf & Space(e.Indent))
                        Behave = KeyBehavior.Edit
                    End If

                Case Keys.Escape
                    ' Behave stays Passive, so the cleared ranges show on the next repaint, at the
                    ' latest the next cursor blink.
                    m_Highlight.Clear()
                    m_Selection.Clear()

                Case Else
                    Process = False
            End Select
        End If

        Select Case Behave
            Case KeyBehavior.Edit
                m_Highlight.Clear()
                RefreshText(True)
            Case KeyBehavior.Passive
            Case KeyBehavior.Update
                RefreshText(True)
        End Select

        m_ShiftHeld = Shift
        Return Process
    End Function

    ''' <summary>
    ''' Shift extends the selection only when an anchor exists; without Shift the selection is
    ''' cleared. The cursor is shown at once so movement is visible mid-blink.
    ''' </summary>
    Private Sub MoveCursor(ByVal LineChange As Integer, ByVal ColumnChange As Integer, ByVal Shift As Boolean)

        m_Cursor = OffsetPosition(m_Cursor, LineChange, ColumnChange)
        m_CursorVisible = True
        If Shift Then
            If m_Selection.StartPos.IsValid() Then
                m_Selection.EndPos.Copy(m_Cursor)
            End If
        Else
            m_Selection.Clear()
        End If
    End Sub
    ''' <summary>
    ''' A column before 0 moves to the end of the previous line, since 100000 is then clamped to its
    ''' length. A pure horizontal move past the end goes to the next line's start. Vertical moves
    ''' keep the column, clamped to the target line. Past the last line gives the end of the last
    ''' line and before the first gives (0,0).
    ''' </summary>
    Private Function OffsetPosition(ByVal OldPos As TextPosition, ByVal LineChange As Integer, ByVal ColumnChange As Integer) As TextPosition
        Dim Position As New TextPosition(OldPos.Line + LineChange, OldPos.Column + ColumnChange)

        If Position.Column < 0 Then
            Position.Line -= 1
            Position.Column = 100000
        ElseIf LineChange = 0 AndAlso Position.Column > m_Lines(Position.Line).Length Then
            Position.Line += 1
            Position.Column = 0
        End If

        If Position.Line >= m_Lines.Count Then
            Position.Line = m_Lines.Count - 1
            Position.Column = m_Lines(Position.Line).Length
        ElseIf Position.Line < 0 Then
            Position.Line = 0
            Position.Column = 0
        End If

        Return BoundPosition(Position)

    End Function

    ''' <summary>
    ''' Builds a reversed range from the cursor back one position, so OldRange.LastPos is the cursor
    ''' position and undo puts the cursor back there. At column 0 the range reaches the end of the
    ''' previous line and the lines join; at (0,0) the range is empty.
    ''' </summary>
    Private Sub EditBackspace()
        'Deletes text before the cursor
        If IsValidRange(m_Selection) Then
            Dim Edit As EditAction = DoDelete(m_Selection)
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
                m_Selection.Clear()
            End If
        Else
            Dim Sel As TextRange = New TextRange(m_Cursor, OffsetPosition(m_Cursor, 0, -1))
            Dim Delete As EditAction = DoDelete(Sel)
            If Not Delete.Type = EditType.None Then
                ' Retyped so CanMerge can chain consecutive backspaces into one undo step.
                Delete.Type = EditType.Backspace
                AddUndo(Delete)
                m_Cursor = Delete.NewPosition()
            End If
        End If
    End Sub


    ''' <summary>
    ''' The line is clamped to the text; the column is clamped to 0..length of Pos.Line as given,
    ''' and a line outside the text reads as empty, giving column 0.
    ''' </summary>
    Private Function BoundPosition(ByVal Pos As TextPosition) As TextPosition
        Dim NewPos As New TextPosition

        If Pos.Line < 0 Then
            NewPos.Line = 0
        ElseIf Pos.Line >= m_Lines.Count Then
            NewPos.Line = m_Lines.Count - 1
        Else
            NewPos.Line = Pos.Line
        End If

        If Pos.Column < 0 Then
            NewPos.Column = 0
        Else
            If m_Lines.Count = 0 Then
                NewPos.Column = 0
            ElseIf Pos.Column >= m_Lines(Pos.Line).Length Then
                NewPos.Column = m_Lines(Pos.Line).Length
            Else
                NewPos.Column = Pos.Column
            End If
        End If

        Return NewPos

    End Function

    ''' <summary>
    ''' Order matters: layout first, then the optional scroll to the cursor, then clamping, then
    ''' repaint. ShowCursor False is used for view-only changes such as scrolling and resizing, so
    ''' they are not undone by jumping back to the cursor.
    ''' </summary>
    Private Sub RefreshText(Optional ByVal ShowCursor As Boolean = True)
        AlignControls()
        If ShowCursor Then
            EnsureCursorVisible()
        End If
        ComputeBoundries()
        picText.Refresh()
        picLineNumbers.Refresh()
        picBookmarks.Refresh()
    End Sub
    Private Sub EnsureCursorVisible()
        EnsurePositionVisible(m_Cursor)
    End Sub
    Private Sub EnsurePositionVisible(ByVal Pos As TextPosition)

        If Pos.Line < m_LineStart Then
            m_LineStart = Pos.Line
        ElseIf Pos.Line > m_LineStart + m_LinesDisplayed - 1 Then
            m_LineStart = Pos.Line - m_LinesDisplayed + 1
        End If

        If Pos.Column < m_ColumnStart Then
            m_ColumnStart = Pos.Column
        ElseIf Pos.Column > m_ColumnStart + m_ColumnsDisplayed - 1 Then
            m_ColumnStart = Pos.Column - m_ColumnsDisplayed + 1
        End If

        ComputeBoundries()

    End Sub
    Private Sub ComputeBoundries()
        ' Skipped until the font has been measured, which avoids dividing by zero.
        If m_CharHeight > 0 And m_CharWidth > 0 Then
            m_LinesDisplayed = Int(picText.ClientSize.Height / m_CharHeight)
            m_ColumnsDisplayed = Int(picText.ClientSize.Width / m_CharWidth)

            Dim ImageIndex As Integer
            m_ColumnDisplayMax = 0
            ImageIndex = m_LineStart
            ' Only the visible lines set the horizontal range, so the scrollbar width follows what
            ' is on screen.
            Do While ImageIndex < m_Lines.Count And ImageIndex < (m_LineStart + m_LinesDisplayed)
                If m_Lines(ImageIndex).Length > m_ColumnDisplayMax Then
                    m_ColumnDisplayMax = m_Lines(ImageIndex).Length
                End If
                ImageIndex += 1
            Loop
            m_ColumnDisplayMax += 1

            ' Clamps the top row; for example, 100 lines, 20 rows shown and a top row of 90 gives
            ' 80. When every line fits, the top row is always 0.
            If m_LinesDisplayed >= m_Lines.Count Then
                m_LineStart = 0
            ElseIf (m_LineStart + m_LinesDisplayed) > m_Lines.Count Then
                m_LineStart = m_Lines.Count - m_LinesDisplayed
            ElseIf m_LineStart < 0 Then
                m_LineStart = 0
            End If
            If m_ColumnsDisplayed >= m_ColumnDisplayMax Then
                m_ColumnStart = 0
            ElseIf (m_ColumnStart + m_ColumnsDisplayed) > m_ColumnDisplayMax Then
                m_ColumnStart = m_ColumnDisplayMax - m_ColumnsDisplayed
            ElseIf m_ColumnStart < 0 Then
                m_ColumnStart = 0
            End If
        End If
    End Sub
#End Region

#Region "METHODS: Edit Undo Sequence"
    ''' <summary>
    ''' Merges into the top action when CanMerge allows, otherwise pushes a new one; any new edit
    ''' empties the redo list.
    ''' </summary>
    Private Sub AddUndo(ByVal Edit As EditAction)
        If m_UndoList.Count = 0 Then
            m_UndoList.Add(Edit)
        Else
            If m_UndoList.Top.CanMerge(Edit) Then
                m_UndoList.Top.Merge(Edit)
            Else
                m_UndoList.Add(Edit)
            End If
        End If
        m_RedoList.Clear()

    End Sub
#End Region

    ''' <summary>
    ''' Splits only at CR, and CleanLine then drops the LF that followed it and expands tabs. "a" CR
    ''' LF "b" gives "a" and "b", while a lone LF starts no line, so "a" LF "b" gives "ab".
    ''' </summary>
    Private Function SplitLinesClean(ByVal Text As String) As String()
        Dim s() As String = Split(Text, vbCr)
        Dim i As Integer

        For i = 0 To s.Length - 1
            s(i) = CleanLine(s(i))
        Next

        Return s
    End Function

    ''' <summary>
    ''' The widest and tallest printable ASCII characters set one cell for the whole grid. For
    ''' example, a widest width of 7.6 gives 7 pixels and a tallest height of 15.4 gives 15 plus 2
    ''' padding, 17. Starting at 1 keeps both sizes non-zero.
    ''' </summary>
    Private Sub CalculateCharSize()
        Dim x, Y, i As Integer
        Dim Graph As Graphics

        Graph = picText.CreateGraphics
        x = 1
        Y = 1
        For i = 32 To 126
            Dim Size As SizeF = Graph.MeasureString(Chr(i), MyBase.Font, MEASURE_MAX, m_TextFormat)
            If Int(Size.Width) > x Then
                x = Fix(Size.Width)
            End If

            If Size.Height > Y Then
                Y = CInt(Size.Height)
            End If
        Next

        m_CharWidth = x
        m_CharHeight = Y + m_LinePadding
        Graph.Dispose()

    End Sub

    ''' <summary>
    ''' The m_Working guard stops the ValueChanged that RefreshScrollbars raises while repainting
    ''' from being handled again.
    ''' </summary>
    Private Sub hsText_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles hsText.ValueChanged
        If m_Working = 0 Then
            m_Working += 1
            m_ColumnStart = hsText.Value
            RefreshText(False)
            m_Working -= 1
        End If
    End Sub
    Private Sub vsText_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles vsText.ValueChanged
        If m_Working = 0 Then
            m_Working += 1
            m_LineStart = vsText.Value
            RefreshText(False)
            m_Working -= 1
        End If
    End Sub

    ''' <summary>
    ''' Removes what the edit put in, reinserts what it replaced and puts the cursor at OldPosition;
    ''' these inner edits are not recorded. The action then moves to the redo list.
    ''' </summary>
    Private Sub EditUndo()

        Dim Edit As EditAction
        If m_UndoList.Count >= 1 Then
            Edit = m_UndoList.Pop
            DoDelete(Edit.NewRange)
            DoInsert(Edit.OldText, Edit.OldRange.FirstPos)
            m_Cursor = Edit.OldPosition
            m_RedoList.Add(Edit)
        End If

    End Sub
    ''' <summary>
    ''' Replays the edit and pushes it straight onto the undo list; going through AddUndo would
    ''' empty the redo list.
    ''' </summary>
    Private Sub EditRedo()

        Dim Edit As EditAction
        If m_RedoList.Count >= 1 Then
            Edit = m_RedoList.Pop
            DoDelete(Edit.OldRange)
            DoInsert(Edit.NewText, Edit.NewRange.FirstPos)
            m_Cursor = Edit.NewPosition
            m_UndoList.Add(Edit)
        End If

    End Sub

    ''' <summary>
    ''' A left click on a row toggles its bookmark; rows below the last line give -1 and are
    ''' ignored.
    ''' </summary>
    Private Sub picBookmarks_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picBookmarks.MouseClick
        Dim Line As Integer = PixelToLine(e.Y)

        If e.Button = Windows.Forms.MouseButtons.Left And Not Line = -1 Then
            Dim State As Byte = m_Lines.Item(Line).Bookmark
            m_Lines.Item(Line).Bookmark = IIf(State = 0, 1, 0)
            RefreshText(False)
        End If

    End Sub
    Private Sub picBookmarks_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picBookmarks.Paint
        DrawBookmarks(e.Graphics)
    End Sub

    ''' <summary>
    ''' Clipboard.SetText rejects empty text, so nothing happens without a selection; the delete
    ''' goes through EditDelete and can be undone.
    ''' </summary>
    Public Sub Cut()
        If AllowMethodEdit() Then
            Dim Text As String = GetTextFromRange(m_Selection)
            If Not Text = "" Then
                Clipboard.SetText(Text)
                EditDelete()
                RefreshText()
            End If
        End If
    End Sub
    Public Sub Paste()
        If AllowMethodEdit() Then
            EditInsert(Clipboard.GetText)
            RefreshText()
        End If
    End Sub
    ''' <summary>
    ''' Not gated by AllowMethodEdit, since the text is not changed.
    ''' </summary>
    Public Sub Copy()
        Dim Text As String = GetTextFromRange(m_Selection)

        If Not Text = "" Then
            Clipboard.SetText(Text)
            RefreshText()
        End If
    End Sub

    Public Sub Delete()
        If AllowMethodEdit() Then
            EditDelete()
            RefreshText()
        End If
    End Sub
    ''' <summary>
    ''' The selection is cleared because its stored ends may no longer match the restored text.
    ''' </summary>
    Public Sub Undo()
        If AllowMethodEdit() Then
            EditUndo()
            m_Selection.Clear()
            RefreshText()
        End If
    End Sub

    Public Sub Redo()
        If AllowMethodEdit() Then
            EditRedo()
            m_Selection.Clear()
            RefreshText()
        End If
    End Sub

    ''' <summary>
    ''' Moves the cursor to the start of the line and scrolls it into view; an index outside the
    ''' text is ignored.
    ''' </summary>
    Public Sub GoToLine(ByVal Index As Integer)
        If Index >= 0 And Index < m_Lines.Count Then
            m_Cursor.Line = Index
            m_Cursor.Column = 0
            EnsureCursorVisible()
            RefreshText()
        End If
    End Sub
    Public Sub GoToEnd()
        If IsValidPos(m_Cursor) Then
            m_Cursor.Column = m_Lines(m_Cursor.Line).Length
            RefreshText()
        End If
    End Sub
    Public Sub GoToHome()
        If IsValidPos(m_Cursor) Then
            m_Cursor.Column = 0
            RefreshText()
        End If
    End Sub
    Public Sub GoToNextBookmark()
        If m_Lines.Count > 0 Then
            Dim Found As Boolean, Found_Line As Integer
            Dim i As Integer
            Found = False
            i = m_Cursor.Line
            Do
                i += 1
                If i > m_Lines.Count - 1 Then
                    i = 0
                End If

                If Not m_Lines.Item(i).Bookmark = 0 Then
                    Found = True
                    Found_Line = i
                End If

            Loop Until i = m_Cursor.Line Or Found
            If Found Then
                GoToLine(Found_Line)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirror of GoToNextBookmark, searching backwards and wrapping to the last line.
    ''' </summary>
    Public Sub GoToPreviousBookmark()
        If m_Lines.Count > 0 Then
            Dim Found As Boolean, Found_Line As Integer
            Dim i As Integer
            Found = False
            i = m_Cursor.Line
            Do
                i -= 1
                If i < 0 Then
                    i = m_Lines.Count - 1
                End If

                If Not m_Lines.Item(i).Bookmark = 0 Then
                    Found = True
                    Found_Line = i
                End If

            Loop Until i = m_Cursor.Line Or Found
            If Found Then
                GoToLine(Found_Line)
            End If
        End If
    End Sub
    Public Sub ClearBookmarks()
        Dim i As Integer
        For i = 0 To m_Lines.Count - 1
            m_Lines.Item(i).Bookmark = 0
        Next
        RefreshText(False)
    End Sub
    Public Sub ToggleBookmark(ByVal Index As Integer)
        If Index >= 0 And Index < m_Lines.Count Then
            ' Bookmarks are stored as 1 or 0.
            m_Lines.Item(Index).Bookmark = IIf(m_Lines.Item(Index).Bookmark = 0, 1, 0)
            RefreshText(False)
        End If
    End Sub
    Public Sub ToggleBookmark()
        ToggleBookmark(m_Cursor.Line)
    End Sub

    ''' <summary>
    ''' Drawing uses this font; changing it remeasures the cell size and re-lays out the strips.
    ''' </summary>
    Public Overloads Overrides Property Font() As System.Drawing.Font
        Get
            Return MyBase.Font
        End Get
        Set(ByVal value As System.Drawing.Font)
            MyBase.Font = value
            CalculateCharSize()
            RefreshText(False)
        End Set
    End Property
    Public Property TextForeColor() As System.Drawing.Color
        Get
            Return m_DefaultStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' A new style, since a cached line image is drawn again only when its styles differ.
            m_DefaultStyle = New TextStyle(Value, m_DefaultStyle.BackColor)
        End Set
    End Property
    Public Property TextBackColor() As System.Drawing.Color
        Get
            Return m_DefaultStyle.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_DefaultStyle = New TextStyle(m_DefaultStyle.ForeColor, Value)
        End Set
    End Property
    Public Property LineNumberForeColor() As System.Drawing.Color
        Get
            Return m_LineNumberStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' The number strip is fully redrawn on each paint, so changing the shared style in
            ' place is enough.
            m_LineNumberStyle.ForeColor = Value
            picLineNumbers.Refresh()
        End Set
    End Property
    Public Property LineNumberBackColor() As System.Drawing.Color
        Get
            Return m_LineNumberStyle.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_LineNumberStyle.BackColor = Value
            picLineNumbers.Refresh()
        End Set
    End Property
    Public Property SelectionForeColor() As System.Drawing.Color
        Get
            Return m_SelectionStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' Changed inside the shared style object; rows already cached are redrawn only when
            ' their characters, style object or cursor flag change.
            m_SelectionStyle.ForeColor = Value
        End Set
    End Property
    Public Property SelectionBackColor() As System.Drawing.Color
        Get
            Return m_SelectionStyle.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_SelectionStyle.BackColor = Value
        End Set
    End Property
    Public Property BookmarkIconColor() As System.Drawing.Color
        Get
            Return m_BookmarkIconColor.Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BookmarkIconColor.Color = Value
            picBookmarks.Refresh()
        End Set
    End Property
    Public Property BookmarkBackColor() As System.Drawing.Color
        Get
            Return m_BookmarkBackColor.Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BookmarkBackColor.Color = Value
            picBookmarks.Refresh()
        End Set
    End Property
    Public Property BookmarkLineColor() As System.Drawing.Color
        Get
            Return m_BookmarkLineColor.Color
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_BookmarkLineColor.Color = Value
            picBookmarks.Refresh()
        End Set
    End Property
    Public Property CursorColor() As System.Drawing.Color
        Get
            Return m_CursorStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            ' The cursor brush is not part of the cached colour list, so rows already drawn keep
            ' the old cursor colour until they change.
            m_CursorStyle.ForeColor = Value
        End Set
    End Property
    Public Property HighlightForeColor() As System.Drawing.Color
        Get
            Return m_HighlightStyle.ForeColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_HighlightStyle.ForeColor = Value
            ' picText is repainted, but cached rows redraw only when their colour lists change.
            picText.Refresh()
        End Set
    End Property
    Public Property HighlightBackColor() As System.Drawing.Color
        Get
            Return m_HighlightStyle.BackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            m_HighlightStyle.BackColor = Value
            picText.Refresh()
        End Set
    End Property

#Region "CODEBOX OLD FILE METHODS"
    ''' <summary>
    ''' Clears the selection and both undo lists; the cursor and text are kept.
    ''' </summary>
    Private Sub Reset()
        m_Selection.Clear()
        m_UndoList.Clear()
        m_RedoList.Clear()
    End Sub
    Public Sub Clear()
        If AllowMethodEdit() Then
            ClearData()
        End If
    End Sub
    ''' <summary>
    ''' After this CodeLineList reports one empty line.
    ''' </summary>
    Private Sub ClearData()
        m_Lines.Clear()
        Reset()
    End Sub
    ''' <summary>
    ''' Every line ends in CR LF on every platform, so the setter, which breaks lines at CR, reads
    ''' the text back unchanged.
    ''' </summary>
    Public Overloads Overrides Property Text() As String
        Get
            Dim i As Integer
            Dim s As New StringBuilder
            For i = 0 To m_Lines.Count - 1
                s.Append(m_Lines(i)).Append(vbCrLf)
            Next
            Return s.ToString
        End Get
        Set(ByVal Value As String)
            ' Tabs become spaces up to the next IndentWidth stop measured from the line start, CR
            ' ends a line and LF is dropped. For example, "a", tab, "b", CR LF, "c" with width 4
            ' gives "a   b" and "c". Nothing is recorded for undo.
            Dim Ch As Char
            Dim Col As Integer
            Dim Pad As Integer
            Dim s As String = ""
            Dim i As Integer

            Col = 0
            ClearData()

            For i = 0 To Value.Length - 1
                Ch = Value.Chars(i)
                Select Case Ch
                    Case ControlChars.Tab
                        ' At column 1 with width 4 this pads 3 spaces.
                        Pad = NextTabPadding(Col)
                        s &= Space(Pad)
                        Col += Pad

                    Case ControlChars.Cr
                        m_Lines.Add(s)
                        s = ""
                        Col = 0

                    Case ControlChars.Lf

                    Case Else
                        s &= Ch
                        Col += 1
                End Select

            Next

            ' A final piece with no CR is kept only when it is not empty, so text ending in CR LF
            ' gains no extra line and the getter's output reads back unchanged.
            If Not s = "" Then
                m_Lines.Add(s)
            End If
            ' The cursor stays where it was as far as the new text reaches.
            m_Cursor = BoundPosition(m_Cursor)

            If Not m_Populating Then
                RefreshText()
            End If

        End Set
    End Property

    Public Overloads Property Text(ByVal StartLine As Integer, ByVal EndLine As Integer) As String
        Get
            Dim i As Integer
            Dim s As New StringBuilder
            For i = StartLine To EndLine
                s.Append(m_Lines(i)).Append(vbCrLf)
            Next
            Return s.ToString
        End Get
        Set(ByVal value As String)
            DoDelete(SelectLines(StartLine, EndLine))
            DoInsert(value, New TextPosition(StartLine, 0))

        End Set
    End Property
    Private Function NextTabPadding(ByVal Column As Integer) As Integer
        Return NextTabPadding(Column, m_IndentWidth)
    End Function
    ''' <summary>
    ''' Distance from Column to the next tab stop, from 1 to TabWidth: column 4 with width 4 gives
    ''' 4, column 6 gives 2.
    ''' </summary>
    Private Function NextTabPadding(ByVal Column As Integer, ByVal TabWidth As Integer) As Integer
        Dim Indent As Integer
        Indent = TabWidth * (CInt(Int(Column / TabWidth)) + 1) - Column
        If Indent >= 0 Then
            Return Indent
        Else
            Return 0
        End If
    End Function
#End Region


#Region "INDENT AND PREFIX"
    ''' <summary>
    ''' Values outside 1 to 80 are ignored. Text already in the document keeps its spaces; only
    ''' later indents, tabs and tab stops use the new width.
    ''' </summary>
    Public Property IndentWidth() As Integer
        Get
            Return m_IndentWidth
        End Get
        Set(ByVal value As Integer)
            If value >= 1 And value <= 80 Then
                m_IndentWidth = value
            End If
        End Set
    End Property

    Public Sub Indent()
        If AllowMethodEdit() Then
            EditIndent()
            ' False leaves the view in place rather than scrolling to the cursor.
            RefreshText(False)
        End If
    End Sub
    Public Sub Unindent()
        If AllowMethodEdit() Then
            EditUnindent()
            RefreshText(False)
        End If
    End Sub
    Public Sub PrefixAdd(ByVal Text As String)
        If AllowMethodEdit() Then
            EditPrefixAdd(Text)
            RefreshText(False)
        End If
    End Sub
    Public Sub PrefixRemove(ByVal Text As String)
        If AllowMethodEdit() Then
            EditPrefixRemove(Text)
            RefreshText(False)
        End If
    End Sub

    ''' <summary>
    ''' On each line, scans across leading spaces for the prefix and removes only the first one
    ''' found, keeping the indent before it. Under Option Compare Text the comparison ignores case.
    ''' For example, with "//" the line "  // x" becomes "   x". A line whose first non-blank text
    ''' is not the prefix is left as it is.
    ''' </summary>
    Private Function DoPrefixRemove(ByVal StartLine As Integer, ByVal EndLine As Integer, ByVal Prefix As String) As EditAction
        Dim Column As Integer
        Dim Done As Boolean, Found As Boolean
        Dim Padding As Integer, Line As Integer
        Dim Edit As New EditAction
        Dim Ch As String

        If IsValidRange(StartLine, EndLine) Then
            With Edit
                .Type = EditType.PrefixRemove
                .OldRange = SelectLines(StartLine, EndLine)
                .OldText = GetTextFromRange(.OldRange)
            End With

            For Line = StartLine To EndLine
                Done = False
                Found = False
                Column = 0
                Padding = 0
                Do While Column < m_Lines(Line).Length And Not Done
                    If Column + Prefix.Length <= m_Lines(Line).Length AndAlso m_Lines(Line).Substring(Column, Prefix.Length) = Prefix Then
                        Found = True
                        Done = True
                    Else
                        Ch = m_Lines(Line).Substring(Column, 1)
                        Select Case Ch
                            Case " ", Chr(160)
                                Padding += 1
                            Case vbTab
                                Padding += NextTabPadding(Column)
                            Case Else
                                Done = True
                        End Select
                    End If
                    Column += 1
                Loop

                If Found Then
                    ' Padding counts one column per space before the prefix, so it also counts the
                    ' characters to keep.
                    m_Lines(Line) = Space(Padding) & m_Lines(Line).Substring(Padding + Prefix.Length)
                End If
            Next

            With Edit
                .NewRange = SelectLines(StartLine, EndLine)
                .NewText = GetTextFromRange(.NewRange)
            End With
        Else
            Edit.Type = EditType.None
        End If

        Return Edit
    End Function
    ''' <summary>
    ''' The prefix goes at column 0, before any indent, so "//" turns "  x" into "//  x";
    ''' DoPrefixRemove on that line gives back "  x".
    ''' </summary>
    Private Function DoPrefixAdd(ByVal StartLine As Integer, ByVal EndLine As Integer, ByVal Prefix As String) As EditAction
        Dim Line As Integer
        Dim Edit As New EditAction

        If IsValidRange(StartLine, EndLine) Then
            With Edit
                .Type = EditType.PrefixAdd
                .OldRange = SelectLines(StartLine, EndLine)
                .OldText = GetTextFromRange(.OldRange)
            End With

            For Line = StartLine To EndLine
                m_Lines(Line) = Prefix & m_Lines(Line)
            Next

            With Edit
                .NewRange = SelectLines(StartLine, EndLine)
                .NewText = GetTextFromRange(.NewRange)
            End With
        Else
            Edit.Type = EditType.None
        End If

        Return Edit
    End Function
    ''' <summary>
    ''' With a selection, every touched line gets the prefix and the selection then covers those
    ''' whole lines; otherwise only the cursor line changes.
    ''' </summary>
    Private Sub EditPrefixAdd(ByVal Prefix As String)
        Dim Edit As EditAction

        If IsValidRange(m_Selection) Then
            Edit = DoPrefixAdd(m_Selection.FirstPos.Line, m_Selection.LastPos.Line, Prefix)
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
                m_Selection = New TextRange(Edit.NewRange)
            End If
        Else
            Edit = DoPrefixAdd(m_Cursor.Line, m_Cursor.Line, Prefix)
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
            End If
        End If
    End Sub
    Private Sub EditPrefixRemove(ByVal Prefix As String)
        Dim Edit As EditAction

        If IsValidRange(m_Selection) Then
            Edit = DoPrefixRemove(m_Selection.FirstPos.Line, m_Selection.LastPos.Line, Prefix)
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
                m_Selection = New TextRange(Edit.NewRange)
            End If
        Else
            Edit = DoPrefixRemove(m_Cursor.Line, m_Cursor.Line, Prefix)
            If Not Edit.Type = EditType.None Then
                AddUndo(Edit)
                m_Cursor = Edit.NewPosition
            End If
        End If
    End Sub
#End Region


    ''' <summary>
    ''' ClearData runs before the file is opened, so on failure the undo history is already gone and
    ''' any lines read so far remain. The reader detects the encoding from a byte order mark, and
    ''' ReadLine accepts CR, LF or CR LF endings. Tabs are expanded through CleanLine, and the
    ''' cursor is not moved.
    ''' </summary>
    Public Function OpenFile(ByVal Path As String) As Boolean
        ClearData()
        m_LineStart = 0

        Try
            Dim Reader As System.IO.TextReader = New System.IO.StreamReader(Path, True)
            Dim s As String
            Do
                s = Reader.ReadLine()
                If Not s Is Nothing Then
                    m_Lines.Add(CleanLine(s))
                End If
            Loop Until s Is Nothing
            Reader.Close()
            RefreshText(False)
            Return True
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Chooses ASCII when every character is at most 127 and UTF-8 otherwise; the scan stops at the
    ''' first wider character. A StreamWriter with Encoding.UTF8 writes a byte order mark first.
    ''' </summary>
    Public Function SaveFile(ByVal Path As String) As Boolean
        Try
            Dim i As Integer
            Dim Index As Integer
            Dim ch As Integer
            Dim Extended As Boolean
            Dim Line As String
            Dim Encode As System.Text.Encoding

            i = 0
            Extended = False
            Do While Not Extended And i < m_Lines.Count
                Line = m_Lines(i)
                Index = 0
                Do While Not Extended And Index < Line.Count
                    ch = AscW(Line.Chars(Index))
                    If ch < 0 Or ch > 127 Then
                        Extended = True
                    End If
                    Index += 1
                Loop
                i += 1
            Loop

            If Extended Then
                Encode = System.Text.Encoding.UTF8
            Else
                Encode = System.Text.Encoding.ASCII
            End If
            Return SaveFile(Path, Encode)

        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Overwrites the file. WriteLine ends every line, the last included, with the platform's
    ''' newline, unlike the Text property, which always uses CR LF.
    ''' </summary>
    Public Function SaveFile(ByVal Path As String, ByVal Encoding As System.Text.Encoding) As Boolean
        Try
            Using s As System.IO.TextWriter = New System.IO.StreamWriter(Path, False, Encoding)
                Dim i As Integer
                For i = 0 To m_Lines.Count - 1
                    s.WriteLine(m_Lines(i))
                Next
            End Using
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

#Region "PROPERTY: AutoIndent"


    ''' <summary>
    ''' Read by the Enter key: when True the new line starts with the current line's indent in
    ''' spaces.
    ''' </summary>
    Public Property AutoIndent() As Boolean
        Get
            Return m_AutoIndent
        End Get
        Set(ByVal Value As Boolean)
            m_AutoIndent = Value
        End Set
    End Property
#End Region

#Region "PROPERTY: AutoWordSelect"
    ''' <summary>
    ''' Read by double-click in the text area.
    ''' </summary>
    Public Property AutoWordSelect() As Boolean
        Get
            Return m_AutoWordSelect
        End Get
        Set(ByVal Value As Boolean)
            m_AutoWordSelect = Value
        End Set
    End Property
#End Region

#Region "PROPERTY: CompanyName"

    Public ReadOnly Property CompanyName() As String
        Get
            Return "Sample Author (www.author.example)"
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Gates only Ctrl+C, Ctrl+V and Ctrl+X; the public Cut, Copy and Paste methods ignore it.
    ''' </summary>
    Public Property AutoEditClipboard() As Boolean
        Get
            Return m_AutoEditClipboard
        End Get
        Set(ByVal Value As Boolean)
            m_AutoEditClipboard = Value
        End Set
    End Property
    ''' <summary>
    ''' Gates only Ctrl+Z and Ctrl+Y; the public Undo and Redo methods ignore it.
    ''' </summary>
    Public Property AutoEditUndo() As Boolean
        Get
            Return m_AutoEditUndo
        End Get
        Set(ByVal Value As Boolean)
            m_AutoEditUndo = Value
        End Set
    End Property
    Public Property TabPressBehavior() As TabBehavior
        Get
            Return m_TabPressBehavior
        End Get
        Set(ByVal Value As TabBehavior)
            m_TabPressBehavior = Value
        End Set
    End Property

#Region "PROPERTY: ReadOnly"
    ''' <summary>
    ''' Read only by AllowUserEdit, so it blocks keyboard edits while the public edit methods still
    ''' work.
    ''' </summary>
    Public Property [ReadOnly]() As Boolean
        Get
            Return m_ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            m_ReadOnly = Value
        End Set
    End Property
#End Region

#Region "INTERACTION: Click"
    Private Sub picText_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles picText.Click
        ' Takes focus so that key events reach this control.
        Me.Focus()
        RaiseEvent Click(Me, e)
    End Sub
#End Region

#Region "INTERACTION: MouseUp"
    Private Sub picText_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picText.MouseUp
        Dim NewE As MouseEventArgs = New MouseEventArgs(e.Button, e.Clicks, picText.Left + e.X, picText.Top + e.Y, 0)
        Dim Position As TextPosition = PixelToPosition(e.X, e.Y)
        ' Releasing the button ends any drag autoscroll.
        m_AutoScroll = 0
        RaiseEvent MouseUp(Me, NewE, Position.Line, Position.Column)
    End Sub
#End Region


#Region "PROPERTY: Undo/Redo"
    ''' <summary>
    ''' Returns the size of the Undo buffer.
    ''' </summary>
    ''' <returns>An integer value representing number of undo actions that currently exist.</returns>
    ''' <remarks>Because the buffer size can be changed from the UndoLimit property, this value should be checked </remarks>
    Public Function UndoCount() As Short
        Return m_UndoList.Count
    End Function

    ''' <summary>
    ''' Returns the size of the Redo buffer.
    ''' </summary>
    ''' <returns>An integer value representing number of redo actions that currently exist.</returns>
    ''' <remarks>Because the buffer size can be changed from the UndoLimit property, this value should be checked </remarks>
    Public Function RedoCount() As Short
        Return m_RedoList.Count
    End Function

    ''' <summary>
    ''' Gets or sets the maximum number of undo/redo actions which codebox should
    ''' be able to keep at any one time.
    ''' </summary>
    ''' <value>Maximum number of values. Values of 0 should not be used, and this property can
    ''' therefor not be used to disable the undo/redo system.</value>
    ''' <remarks>This value can be used to change the behavior of undo/redo from shallow (5-15 undos)
    ''' to "unlimited" (100 + undos). If the undo/redo buffers exceed the size of the property,
    ''' older stored undos will be discarded. You should consider your system memory available,
    ''' and already in use by your application (to house Redo actions and data), before assigning
    ''' something over 50 for this property.</remarks>
    Public Property UndoLimit() As Short
        Get
            Return m_UndoList.Limit
        End Get
        Set(ByVal Value As Short)
            ' Both lists share the limit, and values below 1 are ignored by EditActionList.
            m_UndoList.Limit = Value
            m_RedoList.Limit = Value
        End Set
    End Property
#End Region


#Region "PROPERTIES: Highlight"

    Public Sub HighlightRange(ByVal StartLine As Integer, ByVal StartColumn As Integer, ByVal EndLine As Integer, ByVal EndColumn As Integer)
        HighlightRange(New TextRange(New TextPosition(StartLine, StartColumn), New TextPosition(EndLine, EndColumn)))
    End Sub
    ''' <summary>
    ''' Marks the range and scrolls its start into view; the cursor and selection are left alone.
    ''' </summary>
    Private Sub HighlightRange(ByVal Range As TextRange)
        m_Highlight = Range
        EnsurePositionVisible(Range.StartPos)
        RefreshText(False)
    End Sub
    Public Sub HighlightLines(ByVal StartLine As Integer, ByVal EndLine As Integer)
        m_Highlight = SelectLines(StartLine, EndLine)
        ' The highlighted block's first line becomes the top row, which ComputeBoundries may pull
        ' back near the end of the text.
        m_LineStart = StartLine
        RefreshText(False)
    End Sub
    ''' <summary>
    ''' Walks Length characters, counting each line break as CharsPerNewline, so an offset into a CR
    ''' LF joined string maps onto the lines. With lines "ab" and "cd", start (0,1) and length 4,
    ''' the end is (1,1), covering "b", CR LF, "c".
    ''' </summary>
    Public Sub HighlightText(ByVal StartLine As Integer, ByVal StartColumn As Integer, ByVal Length As Integer, Optional ByVal CharsPerNewline As Short = 2)
        Dim Remaining As Integer = Length
        Dim Column As Integer
        Dim Line As Integer = StartLine
        Column = StartColumn
        Do While Remaining >= 1
            If Column >= m_Lines(Line).Length Then
                Column = 0
                Line += 1
                Remaining -= CharsPerNewline
            Else
                Column += 1
                Remaining -= 1
            End If
        Loop
        HighlightRange(StartLine, StartColumn, Line, Column)
    End Sub
    Public Function CursorPosition() As TextPosition
        ' A copy, so the caller cannot move the cursor through it.
        Return New TextPosition(m_Cursor)
    End Function
    Public Sub ClearHighlight()
        m_Highlight.Clear()
        RefreshText(False)
    End Sub
#End Region

    ''' <summary>
    ''' The token texts of one line as KeywordSet.Parse splits them; a line outside the text gives a
    ''' one-element array whose element is Nothing.
    ''' </summary>
    Public Function ParseText(ByVal LineNumber) As String()
        Dim i As Integer
        Dim Found() As KeywordSet.Match
        Dim Array() As String

        If LineNumber >= 0 And LineNumber < m_Lines.Count Then
            Found = m_Keywords.Parse(m_Lines(LineNumber))

            ReDim Array(UBound(Found))
            For i = 0 To UBound(Found)
                Array(i) = Found(i).Text
            Next
        Else
            ReDim Array(0)
        End If

        Return Array
    End Function
    ''' <summary>
    ''' Tabs become spaces up to the next stop, counted from the start of this string, and CR and LF
    ''' are dropped. For example, "a", tab, "b" with width 4 gives "a   b".
    ''' </summary>
    Private Function CleanLine(ByRef Text As String) As String
        Dim i As Integer, Column As Integer, Ch As Char, Len As Integer
        Dim s As New StringBuilder

        For i = 0 To Text.Length - 1
            Ch = Text.Chars(i)
            Select Case Ch
                Case ControlChars.Tab
                    Len = NextTabPadding(Column)
                    Column += Len
                    s.Append(Space(Len))
                Case ControlChars.Cr, ControlChars.Lf
                Case Else
                    Column += 1
                    s.Append(Ch)
            End Select

        Next
        Return s.ToString
    End Function


#Region "PROPERTY: NumberBase"
    Public Property NumberBase() As Short
        Get
            Return m_NumberBase
        End Get
        Set(ByVal Value As Short)
            ' Any value other than 0 or 1 stores 0.
            If Value = 0 Or Value = 1 Then
                m_NumberBase = Value
            Else
                m_NumberBase = 0
            End If
        End Set
    End Property
#End Region


#Region "PROPERTIES: Selection"
    Public Function HasSelection() As Boolean
        ' True only when both ends are set; after a plain click EndPos is still -1, so there is no
        ' selection. Equal ends still count.
        Return m_Selection.IsValid
    End Function

    'Returns TextPosition object that contains the starting line
    Public Function SelectionStart() As TextPosition
        If m_Selection.IsValid Then
            Return m_Selection.FirstPos
        Else
            ' (-1,-1) means no selection.
            Return New TextPosition(-1, -1)
        End If
    End Function

    'Returns TextPosition that contains the terminating line
    Public Function SelectionEnd() As TextPosition
        If m_Selection.IsValid Then
            Return m_Selection.LastPos
        Else
            Return New TextPosition(-1, -1)
        End If
    End Function

    ''' <summary>
    ''' "" when there is no selection.
    ''' </summary>
    Public Function SelectionText() As String
        Return GetTextFromRange(m_Selection)
    End Function

#End Region

#Region "METHOD: FindNext"
    ''' <summary>
    ''' Case-insensitive by default, unlike FindBookmarkAll.
    ''' </summary>
    Public Function FindNext(ByVal [Find] As String) As Boolean
        Dim CaseSensitive As Boolean = False
        Return FindNext([Find], CaseSensitive)
    End Function

    ''' <summary>
    ''' Highlights the match and scrolls to it; the cursor and selection stay as they are, and the
    ''' next call continues after this match.
    ''' </summary>
    Public Function FindNext(ByVal [Find] As String, ByRef CaseSensitive As Boolean) As Boolean
        Dim Range As TextRange

        Range = FindNextRange([Find], CaseSensitive)
        If Range.IsValid() Then
            HighlightRange(Range)
        End If
        Return Range.IsValid()
    End Function
    Private Function FindNextRange(ByRef [Find] As String, ByVal CaseSensitive As Boolean) As TextRange
        Dim StopSearch As Boolean
        Dim CompareMethod As StringComparison
        Dim Contains As Boolean
        Dim Text As String
        Dim i As Integer

        FindNextRange = New TextRange
        CompareMethod = CompareMode(CaseSensitive)

        FindNextRange.Clear()
        If m_Lines.Count >= 1 And [Find].Length >= 1 Then
            Dim StartLine As Integer

            If Not IsValidPos(m_FindPos) Then
                m_FindPos.Copy(m_Cursor)
            End If

            StartLine = m_FindPos.Line
            Contains = False
            Do
                Text = m_Lines(m_FindPos.Line)
                ' Empty lines are skipped without calling IndexOf.
                If Text.Count >= 1 Then
                    i = Text.IndexOf([Find], m_FindPos.Column, CompareMethod)
                Else
                    i = -1
                End If

                If i = -1 Then
                    StopSearch = True
                Else
                    Contains = True
                    FindNextRange = New TextRange(New TextPosition(m_FindPos.Line, i), New TextPosition(m_FindPos.Line, i + [Find].Length))
                    m_FindPos.Column = i + [Find].Length
                    ' When the match ends the line, the search moves to the next line's start for
                    ' the following call.
                    StopSearch = (m_FindPos.Column >= Text.Count)
                End If
                If StopSearch Then
                    m_FindPos.Column = 0
                    m_FindPos.Line += 1
                    ' Wraps to the top so the search covers the whole text.
                    If m_FindPos.Line >= m_Lines.Count Then
                        m_FindPos.Line = 0
                    End If
                End If


            Loop Until Contains Or m_FindPos.Line = StartLine

        End If

    End Function
    Private Function CompareMode(ByVal CaseSensitive As Boolean) As StringComparison
        ' Ordinal matching, with or without case, so no culture rules apply.
        Return CType(IIf(CaseSensitive, StringComparison.Ordinal, StringComparison.OrdinalIgnoreCase), StringComparison)
    End Function
#End Region

#Region "METHOD: FindBookmarkAll"
    ''' <summary>
    ''' Case-sensitive by default.
    ''' </summary>
    Public Function FindBookmarkAll(ByVal [Find] As String) As Integer
        Return FindBookmarkAll([Find], True)
    End Function
    ''' <summary>
    ''' Sets a bookmark on every line containing Find and returns how many lines matched; existing
    ''' bookmarks are kept, and an empty Find returns 0.
    ''' </summary>
    Public Function FindBookmarkAll(ByVal [Find] As String, ByVal CaseSensitive As Boolean) As Integer
        Dim i As Integer
        Dim CompareMethod As StringComparison
        Dim Count As Integer
        Dim Index As Integer

        Count = 0
        If [Find] = "" Then
            Exit Function
        End If

        CompareMethod = CompareMode(CaseSensitive)
        For i = 0 To m_Lines.Count - 1
            Index = m_Lines(i).IndexOf([Find], CompareMethod)
            If Not Index = -1 Then
                Count += 1
                m_Lines.Item(i).Bookmark = 1
            End If
        Next
        picBookmarks.Refresh()
        Return Count
    End Function

#End Region


#Region "METHOD: FindReplace"
    ''' <summary>
    ''' Replaces the current find highlight and moves m_FindPos to the end of the replacement, so
    ''' the next FindNext does not match inside it, for example when "a" becomes "aa". Returns False
    ''' when nothing is highlighted or the edit is cancelled.
    ''' </summary>
    Public Function FindReplace(ByVal Replace As String) As Boolean
        If IsValidRange(m_Highlight) AndAlso AllowMethodEdit() Then
            m_FindPos = EditReplace(Replace, m_Highlight)
            Return True
        End If

    End Function

    Public Function FindReplaceAll(ByVal [Find] As String, ByVal Replace As String) As Integer
        Return FindReplaceAll(Find, Replace, False)
    End Function
    Public Function FindReplaceAll(ByVal [Find] As String, ByVal Replace As String, ByVal CaseSensitive As Boolean) As Integer
        Dim i As Integer
        Dim ret As Integer
        Dim From As TextPosition

        i = 0
        If AllowMethodEdit() Then
            ret = 0
            ' All means the whole text, wherever the last search stopped.
            m_FindPos = New TextPosition(0, 0)
            Do
                ' CInt(True) is -1 and CInt(False) is 0, so the loop continues while FindNext
                ' succeeds and has not wrapped round to the text already replaced.
                From = m_FindPos
                ret = CInt(FindNext([Find], CaseSensitive))
                ' A match before the previous search position means the search has wrapped.
                If m_Highlight.FirstPos < From Then ret = 0
                If ret <> 0 Then
                    FindReplace(Replace)
                    ' Each replacement is its own undo step and raises its own edit event.
                    i += 1
                End If
            Loop Until ret = 0

            m_Highlight.Clear()
            RefreshText(False)
        End If

        Return i

    End Function
#End Region

#Region "CODEBOX ctrl+a Select All"
    ''' <summary>
    ''' The cursor is not moved, but RefreshText(True) scrolls to it.
    ''' </summary>
    Public Sub SelectAll()
        With SelectLines(0, m_Lines.Count - 1)
            m_Selection.StartPos = .FirstPos
            m_Selection.EndPos = .LastPos
        End With

        RefreshText(True)
    End Sub

    ''' <summary>
    ''' The range of whole lines from the start of StartLine to the end of EndLine. The selection
    ''' is not changed; callers that want it selected assign it.
    ''' </summary>
    Private Function SelectLines(ByVal StartLine As Integer, ByVal EndLine As Integer) As TextRange
        Dim Range As New TextRange
        If IsValidRange(StartLine, EndLine) Then
            Range.StartPos = New TextPosition(StartLine, 0)
            Range.EndPos = New TextPosition(EndLine, m_Lines(EndLine).Length)
        Else
            ' Out-of-range lines give a cleared range, which callers then see as invalid.
            Range.Clear()
        End If
        Return Range
    End Function

    ''' <summary>
    ''' The word (letters, digits and underscores) at or just before Position. Any other
    ''' character gives a range of that character alone, and a position past the text an invalid
    ''' range.
    ''' </summary>
    Private Function SelectWord(ByVal Position As TextPosition) As TextRange
        Dim Range As New TextRange
        Dim Text As String, First As Integer, Last As Integer

        Range.Clear()
        If IsValidPos(Position) Then
            Text = m_Lines(Position.Line)
            First = Position.Column
            ' When the character at the position is not part of a word but the one before it is,
            ' the word ending there is used, so in "foo bar" column 3 (the space) selects "foo"
            ' and column 7 (end) selects "bar".
            If First >= Text.Length OrElse Not IsWordChar(Text.Chars(First)) Then
                If First > 0 AndAlso IsWordChar(Text.Chars(First - 1)) Then
                    First -= 1
                ElseIf First < Text.Length Then
                    Range.StartPos = New TextPosition(Position.Line, First)
                    Range.EndPos = New TextPosition(Position.Line, First + 1)
                    Return Range
                Else
                    Return Range
                End If
            End If
            Last = First
            ' Extends left and right over letters, digits and underscores; Last ends up exclusive.
            Do While First > 0 AndAlso IsWordChar(Text.Chars(First - 1))
                First -= 1
            Loop
            Do While Last < Text.Length AndAlso IsWordChar(Text.Chars(Last))
                Last += 1
            Loop
            Range.StartPos = New TextPosition(Position.Line, First)
            Range.EndPos = New TextPosition(Position.Line, Last)
        End If
        Return Range
    End Function

    Private Function IsWordChar(ByVal Ch As Char) As Boolean
        ' Letters include non-ASCII letters, since Char.IsLetterOrDigit is Unicode-aware.
        Return Char.IsLetterOrDigit(Ch) Or Ch = "_"c
    End Function
#End Region


    Private Sub picText_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles picText.MouseLeave
        m_AutoScroll = 0 'Stop autoscrolling
    End Sub

#End Region
End Class
