Option Compare Text

Imports BuilderUI

''' <summary>
''' The character sets the grammar defines, each with the code points it came to.
''' </summary>
Public Class WindowCharSets
    Implements IUpdateForm

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Character Sets"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Sub UpdateData() Implements IUpdateForm.UpdateData
        ' The two counts come from separate lists: with 5 entries in CharSet and 3 in DFACharSet
        ' the header reads "5 character sets, 3 used by the DFA".
        lblHeader.Text = BuildTables.CharSet.Count & " character sets, " & BuildTables.DFACharSet.Count & " used by the DFA"
        With tblCharSets
            .BeginPopulate()
            ' Rows are cleared on every call, so running UpdateData again after a rebuild replaces
            ' the table instead of appending to it.
            .ClearRows()
            For Each Item As CharSetBuild In BuildTables.CharSet
                .Add(Item.TableIndex, "{" & Item.Name & "}", Item.Chars.ToString())
            Next
            ' DFA sets are listed after all grammar sets, and their first column holds their
            ' position in DFACharSet, counted from 0, rather than a TableIndex.
            For Index As Integer = 0 To BuildTables.DFACharSet.Count - 1
                .Add(Index, "DFA set " & Index, BuildTables.DFACharSet(Index).ToString())
            Next
            .EndPopulate()
        End With
    End Sub

    Private Sub WindowCharSets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

End Class
