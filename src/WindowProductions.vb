Option Compare Text

Imports BuilderUI

''' <summary>
''' The grammar's productions by index; double-clicking one opens its head's information.
''' </summary>
Public Class WindowProductions
    Implements IUpdateForm

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Productions"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Sub UpdateData() Implements IUpdateForm.UpdateData
        ' Rows follow the order of BuildTables.Production, so a row's index equals its position in
        ' that list, which the double-click handler relies on.
        lblHeader.Text = BuildTables.Production.Count & " productions"
        With tblProductions
            .BeginPopulate()
            .ClearRows()
            For Each Item As ProductionBuild In BuildTables.Production
                ' Each row shows the production's TableIndex and its text.
                .Add(Item.TableIndex, Item.Text())
            Next
            .EndPopulate()
        End With
    End Sub

    Private Sub WindowProductions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblProductions_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblProductions.RowDoubleClicked
        ' Double-clicking row 3 opens the head symbol of Production(3), not the production;
        ' indexes at or past the count are ignored.
        If RowIndex < BuildTables.Production.Count Then ShowSymbolInfo(BuildTables.Production(RowIndex).Head.TableIndex)
    End Sub

End Class
