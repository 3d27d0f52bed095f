' Keeps a growable array of TableSpanSize entries and lays them out end to end along one axis.
' CalculateSizes sizes fixed entries first, then percentage entries, then splits what is left
' equally among auto-size entries, shrinks shrinkable entries if the total overflows, and finally
' assigns Start and Ending positions. It also links each resizable entry to the next resizable one
' through SecondResizeIndex. FindResizeGridItem, CanResize and ResizeGridItem use that link to
' move size between a pair of entries. They and GetSpanSize read positions, so CalculateSizes must
' run first.
Option Compare Text

Friend Class TableSpanSizeList
    ''' <summary>
    ''' The array length matches m_Count after Add or ReDimension, and it is Nothing once the list
    ''' is cleared or sized to zero.
    ''' </summary>
    Dim m_List() As TableSpanSize
    Dim m_Count As Integer

    Public Sub New(ByVal Size As Integer)
        ReDimension(Size)
    End Sub
    Public Sub New()
        m_Count = 0
    End Sub

    Public Sub Clear()
        m_List = Nothing
        m_Count = 0
    End Sub

    Public Function Count() As Integer
        Count = m_Count
    End Function

    Default Public Property Item(ByVal Index As Integer) As TableSpanSize
        Get
            ' An out-of-range get returns a new detached entry, so edits to it are lost, and an
            ' out-of-range set does nothing.
            If (Index >= 0 And Index < m_Count) Then
                Return m_List(Index)
            Else
                Return New TableSpanSize()
            End If
        End Get
        Set(ByVal Grid As TableSpanSize)
            If (Index >= 0 And Index < m_Count) Then m_List(Index) = Grid
        End Set
    End Property
    ''' <summary>
    ''' The array grows by one slot on each call. With two entries, the new one lands at index 2,
    ''' which is returned.
    ''' </summary>
    Public Function Add(ByRef Grid As TableSpanSize) As Integer
        m_Count = m_Count + 1
        ReDim Preserve m_List(m_Count - 1)
        m_List(m_Count - 1) = Grid
        Return m_Count - 1
    End Function

    ''' <summary>
    ''' Existing entries survive a resize and new slots get fresh objects. A smaller size drops
    ''' entries at the end, and zero or less empties the list.
    ''' </summary>
    Public Sub ReDimension(ByVal Size As Integer)

        If (Size < 0) Then
            m_Count = 0
            m_List = Nothing
        ElseIf (Size = 0) Then
            m_Count = 0
            m_List = Nothing
        Else
            m_Count = Size

            ReDim Preserve m_List(m_Count - 1)

            For i As Integer = 0 To m_Count - 1
                If (m_List(i) Is Nothing) Then
                    m_List(i) = New TableSpanSize()
                End If
            Next
        End If
    End Sub

    Friend Sub CalculateSizes(ByRef TotalLength As Integer, ByRef InitialStart As Integer, ByVal Spacing As Integer)
        Dim LineLoc As Integer
        Dim AutoSizeSpace As Integer
        Dim i As Short
        Dim NextResizableIndex As Integer

        'First link the resizable items
        NextResizableIndex = -1
        ' Walking backwards lets each resizable entry point to the next resizable entry after it.
        ' With resizable entries 0, 2 and 3, entry 0 points to 2, entry 2 points to 3, and entries
        ' 3 and 1 get -1.
        For i = CShort(m_Count - 1) To 0 Step -1
            If (m_List(i).Resizable) Then
                m_List(i).SecondResizeIndex = CShort(NextResizableIndex)
                NextResizableIndex = i
            Else
                m_List(i).SecondResizeIndex = -1
            End If
        Next

        LineLoc = TotalLength

        'Calculate the absolute sizes
        For i = 0 To CShort(m_Count - 1)
            With m_List(i)
                If (.MeasureBy = MeasureScale.Fixed) Then
                    .CalcSize = .MeasureUnits + .Offset

                    If (.CalcSize < .MinSize) Then
                        .CalcSize = .MinSize
                        .CanShrink = False
                    Else
                        ' A fixed entry can shrink only if it is resizable and was not clamped up
                        ' to MinSize.
                        .CanShrink = .Resizable
                    End If

                    LineLoc = LineLoc - .CalcSize
                End If
            End With
        Next

        'Calculate percentage of the total length ... convert into cell "speak"
        AutoSizeSpace = LineLoc

        For i = 0 To CShort(m_Count - 1)
            With m_List(i)
                If (.MeasureBy = MeasureScale.Percent) Then
                    ' The percentage is taken of the whole TotalLength, not of the space left
                    ' over. For example, 25 of 400 with Offset 2 gives 102.
                    .CalcSize = CInt((.MeasureUnits / 100 * TotalLength) + .Offset)

                    If (.CalcSize < .MinSize) Then
                        .CalcSize = .MinSize
                        .CanShrink = False
                    Else
                        .CanShrink = True
                    End If
                    LineLoc = LineLoc - .CalcSize
                End If
            End With
        Next

        'Now lets look at the auto-size items
        AutoSizeSpace = LineLoc
        Dim AutoSizeCount As Short = 0

        For i = 0 To CShort(m_Count - 1)
            With m_List(i)
                If (.MeasureBy = MeasureScale.AutoSize) Then
                    'the auto-size is just the remaining percentage
                    AutoSizeCount = CShort(AutoSizeCount + 1)

                    ' Offsets come off the shared remainder before it is split and are added back
                    ' per entry. With 300 left and two auto entries of Offset 10, each gets 280/2
                    ' + 10 = 150.
                    AutoSizeSpace = AutoSizeSpace - .Offset
                End If
            End With
        Next

        For i = 0 To CShort(m_Count - 1)
            With m_List(i)
                If (.MeasureBy = MeasureScale.AutoSize) Then
                    .CalcSize = CInt(AutoSizeSpace / AutoSizeCount + .Offset)

                    If (.CalcSize < .MinSize) Then
                        .CalcSize = .MinSize
                        .CanShrink = False
                    Else
                        .CanShrink = True
                    End If

                    LineLoc = LineLoc - .CalcSize
                End If
            End With
        Next

        'Check if we need to shrink the grid item
        If (LineLoc < 0) Then
            AutoSizeCount = 0
            ' The overflow in LineLoc is spread evenly over the shrinkable entries. With -30 and
            ' three such entries, each loses 10, but MinSize clamping can leave the total still
            ' too long.
            For i = 0 To CShort(m_Count - 1)
                If (Me.Item(i).CanShrink) Then
                    AutoSizeCount = CShort(AutoSizeCount + 1)
                End If
            Next

            For i = 0 To CShort(m_Count - 1)
                If (m_List(i).CanShrink) Then
                    m_List(i).CalcSize = CInt(m_List(i).CalcSize + LineLoc / AutoSizeCount)

                    If (m_List(i).CalcSize < m_List(i).MinSize) Then
                        m_List(i).CalcSize = m_List(i).MinSize
                    End If
                End If
            Next
        End If

        'Now lets set the start location
        LineLoc = InitialStart

        ' Ending is inclusive. An entry starting at 10 with size 50 ends at 59, and the next entry
        ' starts at 60 + Spacing.
        For i = 0 To CShort(m_Count - 1)
            m_List(i).Size = m_List(i).CalcSize
            m_List(i).Start = LineLoc
            m_List(i).Ending = LineLoc + m_List(i).CalcSize - 1
            LineLoc = LineLoc + m_List(i).CalcSize + Spacing
        Next
    End Sub
    ''' <summary>
    ''' This returns the first entry that has a resize partner and whose Ending lies between
    ''' Position - Padding and Position. The last entry is never tested, and -1 means none matched.
    ''' </summary>
    Friend Function FindResizeGridItem(ByRef Position As Integer, ByVal Padding As Short) As Short
        Dim i As Short
        Dim Found As Boolean

        FindResizeGridItem = -1
        i = 0
        Found = False

        'Search the size list
        While (Not Found And i < m_Count - 1)
            If (m_List(i).SecondResizeIndex <> -1) And (Position >= m_List(i).Ending) And (Position <= m_List(i).Ending + Padding) Then
                FindResizeGridItem = i
                Found = True
            End If

            i = CShort(i + 1)
        End While
    End Function
    Friend Function CanResize(ByRef Index As Short) As Boolean
        ' The last entry is excluded, and a resizable entry also needs a later resizable partner.
        If (Index >= 0 And Index < m_Count - 1) Then
            Return m_List(Index).Resizable And (m_List(Index).SecondResizeIndex <> -1)
        End If
        Return False
    End Function
    Friend Function CanResizeBy(ByVal Index As Short, ByVal Change As Integer) As Boolean
        ' This checks against Size from the last layout and does no bounds check on Index.
        Return (m_List(Index).Size + Change >= m_List(Index).MinSize)
    End Function
    Friend Function ResizeGridItem(ByVal Index As Short, ByVal MaxChange As Integer) As Boolean
        Dim Shrunk As Integer
        Dim StartCell As TableSpanSize
        Dim EndCell As TableSpanSize

        StartCell = m_List(Index)

        If (StartCell.SecondResizeIndex <> -1) Then
            EndCell = m_List(StartCell.SecondResizeIndex)

            ' A positive MaxChange moves space from the partner into this entry, and a negative
            ' one moves it the other way. Only the amount ShrinkBy reports is added to the other
            ' entry. True means a partner exists, even if nothing moved.
            If (MaxChange > 0) Then
                'lets try growing the start cell
                Shrunk = EndCell.ShrinkBy(System.Math.Abs(MaxChange))
                StartCell.GrowBy(Shrunk)
            Else
                'lets try growing the end cell
                Shrunk = StartCell.ShrinkBy(System.Math.Abs(MaxChange))
                EndCell.GrowBy(Shrunk)
            End If

            Return True
        End If
        Return False
    End Function

    Friend Function GetSpanSize(ByVal Start As Short, ByVal Span As Short) As Integer
        Dim Ending As Integer

        ' A Span below 1 is treated as 1, and a span past the end is clipped to the last entry.
        ' The result covers the first Start through the last Ending, including the spacing gaps in
        ' between.
        Ending = Start + (Span - 1)

        If (Ending < Start) Then
            Ending = Start
        ElseIf (Ending > m_Count - 1) Then
            Ending = m_Count - 1
        End If

        GetSpanSize = m_List(Ending).Ending - m_List(Start).Start + 1
    End Function
End Class
