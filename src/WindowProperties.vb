Option Compare Text

Imports BuilderUI

''' <summary>
''' The grammar's properties ("Name", "Start Symbol", ...) as Analyze read them.
''' </summary>
Public Class WindowProperties
    Implements IUpdateForm

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Properties"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Sub UpdateData() Implements IUpdateForm.UpdateData
        ' The count and the rows both come from BuildTables.Properties, so they stay empty until
        ' Analyze has stored properties there.
        lblHeader.Text = BuildTables.Properties.Count & " properties"
        With tblProperties
            .BeginPopulate()
            .ClearRows()
            For Each Item As PropertyBuild In BuildTables.Properties
                ' Each name and value is shown as stored, in list order, and the table is cleared
                ' and refilled on every call.
                .Add(Item.Name, Item.Value)
            Next
            .EndPopulate()
        End With
    End Sub

    Private Sub WindowProperties_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

End Class
