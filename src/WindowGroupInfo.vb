' Shows one group from BuildTables.Group, chosen by GroupIndex, as a list of its properties and a
' table of the groups nested inside it. UpdateData runs on Load and through IUpdateForm. It checks
' that GroupIndex is still within the group list, then refills both tables, or closes the window
' when the index is past the end. Double-clicking a property row opens symbol information for the
' group's start, end or container. Double-clicking a nesting row opens information for that nested
' group.
Option Compare Text

Imports BuilderUI

Public Class WindowGroupInfo
    Implements IUpdateForm

#Region "Controls"

    Friend colName, colValue As CodeTable.Column
    Friend colIndex, colGroup As CodeTable.Column

#End Region

#Region "Properties"

    ''' <summary>
    ''' Index into BuildTables.Group, read anew every time UpdateData or a double-click handler
    ''' runs.
    ''' </summary>
    Public GroupIndex As Integer

#End Region

#Region "IUpdateForm Implementation"

    Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Group Information"
    End Sub

    Sub RefreshControls() Implements IUpdateForm.RefreshControls

    End Sub

    Sub UpdateData() Implements IUpdateForm.UpdateData
        ' Only the upper bound is compared; with three groups, an index of 3 closes the window.
        If GroupIndex < BuildTables.Group.Count Then
            lblHeader.Text = ("Group: " & BuildTables.Group(GroupIndex).Name)
            LoadProperties()
            LoadNesting()
        Else
            Close()
        End If
    End Sub

#End Region

#Region "Properties"

    Private Sub LoadProperties()
        Dim advanceName As String = ""
        Dim endingName As String = ""

        Dim startName As String = ""
        Dim endName As String = ""

        Dim groupBuild As GroupBuild = BuildTables.Group(GroupIndex)

        With tblProperties
            .ClearRows()
            .BeginPopulate()

            ' Start and End may be Nothing; their names then stay empty so the rows still appear.
            If groupBuild.Start Is Nothing = False Then
                startName = groupBuild.Start.Name()
            End If
            If groupBuild.End Is Nothing = False Then
                endName = groupBuild.End.Name()
            End If
            advanceName = groupBuild.AdvanceName()
            endingName = groupBuild.EndingName()

            ' The double-click handler matches these labels, so renaming Start, End or Container
            ' stops that row from opening symbol information.
            .Add("Table Index", groupBuild.TableIndex)
            .Add("Container", groupBuild.Container.Name)
            .Add("Start", startName)
            .Add("End", endName)
            .Add("Advance", advanceName)
            .Add("Ending", endingName)
            .Add("Nesting", groupBuild.NestingNames)
            .EndPopulate()
        End With

    End Sub

#End Region

#Region "Nesting"

    Private Sub LoadNesting()
        Dim groupBuild As GroupBuild = BuildTables.Group(GroupIndex)

        With tblNesting
            Dim ri As Integer
            Dim nestedGroup As GroupBuild
            Dim r As CodeTable.Row

            .BeginPopulate()
            .ClearRows()

            ' Nesting holds indexes into BuildTables.Group; each row keeps its GroupBuild in Tag
            ' for the double-click handler.
            For ri = 0 To groupBuild.Nesting.Count - 1
                nestedGroup = BuildTables.Group(groupBuild.Nesting(ri))
                r = New CodeTable.Row( _
                    nestedGroup.TableIndex, _
                    nestedGroup.Name)
                r.Tag = nestedGroup
                .Rows.Add(r)
            Next
            .EndPopulate()
        End With
    End Sub

#End Region

#Region "Control Handlers"

    Private Sub WindowGroupInfo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateData()
    End Sub

    Private Sub tblProperties_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblProperties.RowDoubleClicked
        Try
            Dim groupBuild As GroupBuild = BuildTables.Group(GroupIndex)
            ' Column 0 holds the property label; rows other than these three do nothing.
            Select Case UCase(tblProperties.Rows(RowIndex, 0))
                Case "START" : BuilderUI.ShowSymbolInfo(groupBuild.Start.TableIndex)
                Case "END" : BuilderUI.ShowSymbolInfo(groupBuild.End.TableIndex)
                Case "CONTAINER" : BuilderUI.ShowSymbolInfo(groupBuild.Container.TableIndex)
            End Select

        Catch ex As Exception
            ' Any exception, such as a Nothing Start or End, is discarded, so the double-click has
            ' no effect.
            Err.Clear()
        End Try
    End Sub

    Private Sub tblNesting_RowDoubleClicked(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal RowIndex As Integer, ByVal ColumnIndex As Integer) Handles tblNesting.RowDoubleClicked
        ' Rows beyond the last are ignored; the Tag set in LoadNesting supplies the nested group's
        ' TableIndex.
        If RowIndex < tblNesting.Rows.Count Then BuilderUI.ShowGroupInfo(CType(tblNesting.Rows.Item(RowIndex).Tag, GroupBuild).TableIndex)
    End Sub

#End Region

End Class
