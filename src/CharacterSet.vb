Option Compare Text

''' <summary>
''' A set of Unicode code points, kept as sorted, disjoint, non-adjacent ranges. Set literals,
''' named sets, the DFA's edges and the predefined sets are all held this way.
''' </summary>
Public Class CharacterSet

    Public Structure CharRange
        Public First, Last As Integer
        Public Sub New(ByVal First As Integer, ByVal Last As Integer)
            Me.First = First
            Me.Last = Last
        End Sub
    End Structure

    Private m_Ranges As New List(Of CharRange)

    Public Sub New()
    End Sub

    ''' <summary>
    ''' The set of every character in Text.
    ''' </summary>
    Public Sub New(ByVal Text As String)
        For Each Ch As Char In Text
            AddRange(AscW(Ch), AscW(Ch))
        Next
    End Sub

    Public Sub New(ByVal First As Integer, ByVal Last As Integer)
        AddRange(First, Last)
    End Sub

    Public Function Ranges() As List(Of CharRange)
        Return m_Ranges
    End Function

    Public Function IsEmpty() As Boolean
        Return m_Ranges.Count = 0
    End Function

    ''' <summary>
    ''' The number of code points in the set.
    ''' </summary>
    Public Function Count() As Integer
        Count = 0
        For Each Range As CharRange In m_Ranges
            Count += Range.Last - Range.First + 1
        Next
    End Function

    Public Function Contains(ByVal CodePoint As Integer) As Boolean
        For Each Range As CharRange In m_Ranges
            If CodePoint < Range.First Then Return False
            If CodePoint <= Range.Last Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Adds First..Last, merging it with the ranges it overlaps or touches.
    ''' </summary>
    Public Sub AddRange(ByVal First As Integer, ByVal Last As Integer)
        If Last < First Then Return
        If m_Ranges.Count = 0 OrElse m_Ranges(m_Ranges.Count - 1).Last < First - 1 Then
            m_Ranges.Add(New CharRange(First, Last))
            Return
        End If
        Dim Index As Integer = 0
        Do While Index < m_Ranges.Count AndAlso m_Ranges(Index).Last < First - 1
            Index += 1
        Loop
        Do While Index < m_Ranges.Count AndAlso m_Ranges(Index).First <= Last + 1
            First = Math.Min(First, m_Ranges(Index).First)
            Last = Math.Max(Last, m_Ranges(Index).Last)
            m_Ranges.RemoveAt(Index)
        Loop
        m_Ranges.Insert(Index, New CharRange(First, Last))
    End Sub

    Public Function Union(ByVal Other As CharacterSet) As CharacterSet
        Dim Result As CharacterSet = Copy()
        For Each Range As CharRange In Other.m_Ranges
            Result.AddRange(Range.First, Range.Last)
        Next
        Return Result
    End Function

    ''' <summary>
    ''' The code points of this set that are not in Other.
    ''' </summary>
    Public Function Difference(ByVal Other As CharacterSet) As CharacterSet
        Dim Result As New CharacterSet
        For Each Range As CharRange In m_Ranges
            Dim First As Integer = Range.First
            For Each Cut As CharRange In Other.m_Ranges
                If Cut.Last < First Or Cut.First > Range.Last Then Continue For
                If Cut.First > First Then Result.AddRange(First, Cut.First - 1)
                First = Cut.Last + 1
            Next
            If First <= Range.Last Then Result.AddRange(First, Range.Last)
        Next
        Return Result
    End Function

    Public Function Intersect(ByVal Other As CharacterSet) As CharacterSet
        Return Difference(Difference(Other))
    End Function

    Public Function Copy() As CharacterSet
        Dim Result As New CharacterSet
        Result.m_Ranges.AddRange(m_Ranges)
        Return Result
    End Function

    Public Function IsEqual(ByVal Other As CharacterSet) As Boolean
        If Other.m_Ranges.Count <> m_Ranges.Count Then Return False
        For Index As Integer = 0 To m_Ranges.Count - 1
            If m_Ranges(Index).First <> Other.m_Ranges(Index).First Or m_Ranges(Index).Last <> Other.m_Ranges(Index).Last Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' The set as the grammar language writes it: printable characters as themselves, others as
    ''' &amp;hex, and runs of three or more as ranges, e.g. "a..z, &amp;20".
    ''' </summary>
    Public Overrides Function ToString() As String
        Dim Parts As New List(Of String)
        For Each Range As CharRange In m_Ranges
            If Range.Last - Range.First >= 2 Then
                Parts.Add(CharText(Range.First) & ".." & CharText(Range.Last))
            Else
                For CodePoint As Integer = Range.First To Range.Last
                    Parts.Add(CharText(CodePoint))
                Next
            End If
        Next
        Return String.Join(", ", Parts)
    End Function

    Public Shared Function CharText(ByVal CodePoint As Integer) As String
        If CodePoint > 32 And CodePoint < 127 Then
            Return ChrW(CodePoint)
        Else
            Return "&" & Hex(CodePoint)
        End If
    End Function

End Class
