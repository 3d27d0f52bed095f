Option Compare Text

''' <summary>
''' The user interface's shared state: the grammar file, its modified flag, the open windows, and
''' the fan-out of updates to every window that shows the tables.
''' </summary>
Module BuilderUI

    ''' <summary>
    ''' Every window that shows the grammar or its tables implements this, so that a change reaches
    ''' all of them through UpdateData and RefreshControls.
    ''' </summary>
    Public Interface IUpdateForm
        Sub UpdateWindowTitle()
        Sub RefreshControls()
        Sub UpdateData()
    End Interface

    Public GrammarFileName As String = ""
    Public GrammarModified As Boolean = False
    Public FindLast As String = ""

    Public frmMain As WindowMain
    Public frmGrammar As WindowGrammar
    Public frmProperties As WindowProperties
    Public frmCharSets As WindowCharSets
    Public frmSymbols As WindowSymbols
    Public frmProductions As WindowProductions
    Public frmLog As WindowLog
    Public frmPredefinedSets As WindowPredefinedSets
    Public frmSymbolInfo As WindowSymbolInfo
    Public frmGroupInfo As WindowGroupInfo
    Public frmLALR As WindowLALR
    Public frmNullableFirst As WindowNullableFirst
    Public frmDFA As WindowDFA
    Public frmTest As WindowTest

    ''' <summary>
    ''' Refills the main window and every open window that shows the grammar or its tables.
    ''' </summary>
    Public Sub UpdateAllForms()
        If frmMain Is Nothing Then Return
        frmMain.UpdateData()
        For Each Child As Form In frmMain.MdiChildren
            If TypeOf Child Is IUpdateForm Then CType(Child, IUpdateForm).UpdateData()
        Next
    End Sub

    ''' <summary>
    ''' Opens a tool window: creates it when it is not open (or was closed) as an MDI child of the
    ''' main window in the current scheme's colours, fills it from the tables and brings it to the
    ''' front.
    ''' </summary>
    Public Function ShowWindow(Of T As {Form, IUpdateForm, New})(ByRef Window As T) As T
        If Window Is Nothing OrElse Window.IsDisposed Then Window = New T
        If Window.MdiParent Is Nothing Then
            Window.MdiParent = frmMain
            ColorScheme.Current.ColorTables(Window)
        End If
        Window.Show()
        Window.UpdateData()
        Window.BringToFront()
        Window.Activate()
        Return Window
    End Function

    ''' <summary>
    ''' Shows the grammar editor (hidden when the user closed it) in front.
    ''' </summary>
    Public Sub ShowGrammar()
        frmGrammar.Show()
        frmGrammar.BringToFront()
        frmGrammar.Activate()
    End Sub

    ''' <summary>
    ''' Opens the symbol information window on BuildTables.Symbol(TableIndex).
    ''' </summary>
    Public Sub ShowSymbolInfo(ByVal TableIndex As Integer)
        If TableIndex < 0 Or TableIndex >= BuildTables.Symbol.Count Then Return
        If frmSymbolInfo Is Nothing OrElse frmSymbolInfo.IsDisposed Then frmSymbolInfo = New WindowSymbolInfo
        frmSymbolInfo.SymbolIndex = TableIndex
        ShowWindow(frmSymbolInfo)
    End Sub

    ''' <summary>
    ''' Opens the group information window on BuildTables.Group(TableIndex).
    ''' </summary>
    Public Sub ShowGroupInfo(ByVal TableIndex As Integer)
        If TableIndex < 0 Or TableIndex >= BuildTables.Group.Count Then Return
        If frmGroupInfo Is Nothing OrElse frmGroupInfo.IsDisposed Then frmGroupInfo = New WindowGroupInfo
        frmGroupInfo.GroupIndex = TableIndex
        ShowWindow(frmGroupInfo)
    End Sub

End Module
