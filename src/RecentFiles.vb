Option Compare Text

Imports System.Collections.Specialized

''' <summary>
''' A recent-file list as the File and Test menus show it: newest first, no repeats, at most one
''' path for each of the menu's five slots.
''' </summary>
Module RecentFiles

    Public Const SlotCount As Integer = 5

    ''' <summary>
    ''' The list with Path put first and its earlier entries (in any letter case) dropped, cut to
    ''' the five newest. A list that is Nothing, as an unset setting is, starts empty.
    ''' </summary>
    Public Function Add(ByVal List As StringCollection, ByVal Path As String) As StringCollection
        Dim Result As New StringCollection
        Result.Add(Path)
        If List IsNot Nothing Then
            For Each Item As String In List
                If Result.Count < SlotCount And Not String.Equals(Item, Path, StringComparison.OrdinalIgnoreCase) Then
                    Result.Add(Item)
                End If
            Next
        End If
        Return Result
    End Function

    ''' <summary>
    ''' Shows the list in the slots: each slot holds a path as its Tag and text (an ampersand doubled so that it shows), empty slots are
    ''' hidden, and the Clear item is enabled only while there is something to clear.
    ''' </summary>
    Public Sub Show(ByVal List As StringCollection, ByVal Slots() As ToolStripMenuItem, ByVal ClearItem As ToolStripItem)
        Dim Count As Integer = If(List Is Nothing, 0, Math.Min(List.Count, Slots.Length))
        For i As Integer = 0 To Slots.Length - 1
            If i < Count Then
                Slots(i).Text = List(i).Replace("&", "&&")
                Slots(i).Tag = List(i)
            End If
            Slots(i).Available = i < Count
        Next
        ClearItem.Enabled = Count > 0
    End Sub

End Module
