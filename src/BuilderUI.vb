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

End Module
