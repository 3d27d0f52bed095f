Option Compare Text

Imports BuilderUI

''' <summary>
''' One symbol: its index, name, kind, line and group, and the productions that use it.
''' </summary>
Public Class WindowSymbolInfo
    Implements IUpdateForm

    ''' <summary>
    ''' Position of the shown symbol in BuildTables.Symbol, set before UpdateData.
    ''' </summary>
    Public SymbolIndex As Integer

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Symbol Information"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    ''' <summary>
    ''' Fills the tabs; the window closes when the symbol is gone from the table.
    ''' </summary>
    Sub UpdateData() Implements IUpdateForm.UpdateData
        If SymbolIndex >= BuildTables.Symbol.Count Then
            Close()
            Return
        End If
        Dim Symbol As SymbolBuild = BuildTables.Symbol(SymbolIndex)
        lblHeader.Text = "Symbol: " & Symbol.Text()
        With tblProperties
            .BeginPopulate()
            .ClearRows()
            .Add("Table Index", Symbol.TableIndex)
            .Add("Name", Symbol.Name)
            .Add("Kind", Symbol.Type.ToString())
            .Add("Line", WindowLog.LineText(Symbol.Line))
            .Add("Group", If(Symbol.GroupIndex >= 0, BuildTables.Group(Symbol.GroupIndex).Name, ""))
            .EndPopulate()
        End With
        With tblProductions
            .BeginPopulate()
            .ClearRows()
            For Each Item As ProductionBuild In BuildTables.Production.Where(Function(P) P.Handle.Contains(Symbol))
                Dim Row As New CodeTable.Row(Item.TableIndex, Item.Text())
                Row.Tag = Item
                .Rows.Add(Row)
            Next
            .EndPopulate()
        End With
    End Sub

    Private Sub WindowSymbolInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    Private Sub tblProperties_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblProperties.RowDoubleClicked
        If tblProperties.Rows(RowIndex, 0) = "Group" Then ShowGroupInfo(BuildTables.Symbol(SymbolIndex).GroupIndex)
    End Sub

    ''' <summary>
    ''' A production's row opens its head symbol.
    ''' </summary>
    Private Sub tblProductions_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblProductions.RowDoubleClicked
        If RowIndex < tblProductions.Rows.Count Then ShowSymbolInfo(CType(tblProductions.Rows.Item(RowIndex).Tag, ProductionBuild).Head.TableIndex)
    End Sub

End Class
