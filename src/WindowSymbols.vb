Option Compare Text

Imports BuilderUI

''' <summary>
''' The symbol table and the lexical groups. Double-clicking a symbol opens its information, a
''' group its group information.
''' </summary>
Public Class WindowSymbols
    Implements IUpdateForm

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Symbols"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    ''' <summary>
    ''' Both tables are rebuilt from BuildTables on each call, cleared first so that a repeated call
    ''' does not duplicate rows, with the rows of each table added between BeginPopulate and
    ''' EndPopulate; row i of each table is added for item i of its list.
    ''' </summary>
    Sub UpdateData() Implements IUpdateForm.UpdateData
        lblHeader.Text = BuildTables.Symbol.Count & " symbols, " & BuildTables.Group.Count & " groups"
        With tblSymbols
            .BeginPopulate()
            .ClearRows()
            For Each Item As SymbolBuild In BuildTables.Symbol
                .Add(Item.TableIndex, Item.Text(), Item.Type.ToString())
            Next
            .EndPopulate()
        End With
        With tblGroups
            .BeginPopulate()
            .ClearRows()
            For Each Item As GroupBuild In BuildTables.Group
                ' A group with no end symbol, such as a line comment group, shows an empty end
                ' column instead of failing on Item.End.
                .Add(Item.TableIndex, Item.Name, Item.Container.Text(), Item.Start.Text(), If(Item.End Is Nothing, "", Item.End.Text()))
            Next
            .EndPopulate()
        End With
    End Sub

    Private Sub WindowSymbols_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblSymbols_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblSymbols.RowDoubleClicked
        ' The row index is passed as the symbol's position, which holds because UpdateData adds
        ' one row per symbol in BuildTables.Symbol order.
        ShowSymbolInfo(RowIndex)
    End Sub

    Private Sub tblGroups_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblGroups.RowDoubleClicked
        ' As with symbols, the row index is the group's position in BuildTables.Group.
        ShowGroupInfo(RowIndex)
    End Sub

End Class
