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
    ''' Opens the Test window: made once, shown as an MDI child, brought to the front and refilled.
    ''' </summary>
    Public Sub ShowTestWindow()
        If frmTest Is Nothing OrElse frmTest.IsDisposed Then
            frmTest = New WindowTest
            frmTest.MdiParent = frmMain
        End If
        frmTest.Show()
        frmTest.Activate()
        frmTest.UpdateData()
    End Sub

    ''' <summary>
    ''' The editor the Edit menu acts on: the Test window's input while that window is the active
    ''' one, else the grammar.
    ''' </summary>
    Public Function ActiveEditor() As CodeBox
        ' joined at merge: the Edit menu's handlers (issue 3) act on ActiveEditor()
        If frmTest IsNot Nothing AndAlso frmMain.ActiveMdiChild Is frmTest Then Return frmTest.txtTest
        Return frmGrammar.txtGrammar
    End Function

End Module
