Option Compare Text

Imports BuilderUI

''' <summary>
''' The sets every grammar may use without defining them (PredefinedSets).
''' </summary>
Public Class WindowPredefinedSets
    Implements IUpdateForm

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Predefined Set Table"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Sub UpdateData() Implements IUpdateForm.UpdateData
        ' The sets come from PredefinedSets, not BuildTables, so this table is full even before
        ' Analyze runs.
        lblHeader.Text = PredefinedSets.Sets().Count & " predefined sets"
        With tblSets
            .BeginPopulate()
            .ClearRows()
            ' Sets() is called again here, so the header count and the rows each come from their
            ' own call.
            For Each Item As CharSetBuild In PredefinedSets.Sets()
                ' There is no index column; each name is wrapped in braces, as a grammar writes
                ' it.
                .Add("{" & Item.Name & "}", Item.Chars.ToString())
            Next
            .EndPopulate()
        End With
    End Sub

    Private Sub WindowPredefinedSets_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

End Class
