Option Compare Text

Imports BuilderUI

''' <summary>
''' The Test window: the test input in an editor, the actions of a run of the built tables on it,
''' and the parse tree of an accepted input. Step, Parse All, Pause and Stop drive the run.
''' </summary>
Public Class WindowTest
    Implements IUpdateForm

    ''' <summary>
    ''' The test file's path; "" while the input is untitled.
    ''' </summary>
    Public FileName As String = ""
    ''' <summary>
    ''' The run going on, Nothing when none is. A run ends at Accept, an error or Stop.
    ''' </summary>
    Public Parser As TestParser
    ''' <summary>
    ''' The tree of the last accepted input, Nothing when the last run was not accepted.
    ''' </summary>
    Public Tree As ParseNode
    Private m_Result As String = ""
    Private m_Running As Boolean

    ''' <summary>
    ''' Whether a Parse All is going on.
    ''' </summary>
    Public Function Running() As Boolean
        Return m_Running
    End Function

#Region "IUpdateForm Implementation"

    Public Sub UpdateWindowTitle() Implements IUpdateForm.UpdateWindowTitle
        Text = "Test Grammar"
    End Sub

    Public Sub RefreshControls() Implements IUpdateForm.RefreshControls
        If frmMain IsNot Nothing Then frmMain.RefreshTestControls()
    End Sub

    ''' <summary>
    ''' A run whose tables were rebuilt or dropped ends; the header and the Test menu and toolbar
    ''' follow the tables and the window.
    ''' </summary>
    Public Sub UpdateData() Implements IUpdateForm.UpdateData
        If Parser IsNot Nothing AndAlso Parser.TablesChanged() Then EndRun("Stopped: the tables changed")
        ShowHeader()
        RefreshControls()
    End Sub

#End Region

#Region "Run"

    ''' <summary>
    ''' Performs actions up to the next one that the action list shows, or to the end of the run.
    ''' A new run begins when none is going on.
    ''' </summary>
    Public Sub StepOnce()
        If Running() OrElse Not BeginRun() Then Return
        Do Until PerformAction() OrElse Parser Is Nothing
        Loop
        ShowHeader()
    End Sub

    ''' <summary>
    ''' Runs to the end from where the run is, a batch of actions at each tick of the timer so the
    ''' window stays responsive.
    ''' </summary>
    Public Sub ParseAll()
        If Running() OrElse Not BeginRun() Then Return
        m_Running = True
        tmrParse.Start()
        ShowHeader()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Halts a Parse All where it is; Step or Parse All goes on from there.
    ''' </summary>
    Public Sub PauseRun()
        If Not Running() Then Return
        m_Running = False
        tmrParse.Stop()
        ShowHeader()
        RefreshControls()
    End Sub

    Public Sub StopRun()
        If Parser IsNot Nothing Then EndRun("Stopped")
    End Sub

    ''' <summary>
    ''' Starts a run on the input when none is going on: the list and the tree are cleared. False
    ''' when the tables are not built.
    ''' </summary>
    Private Function BeginRun() As Boolean
        If Parser IsNot Nothing Then Return True
        If Not TestEngine.TablesBuilt() Then
            m_Result = "Build the tables (Analyze, LALR, DFA) before testing"
            ShowHeader()
            Return False
        End If
        tblActions.ClearRows()
        Tree = Nothing
        ShowTree()
        txtTest.ClearHighlight()
        m_Result = ""
        Parser = New TestParser(txtTest.Text)
        RefreshControls()
        Return True
    End Function

    Private Sub EndRun(ByVal Result As String)
        m_Running = False
        tmrParse.Stop()
        Parser = Nothing
        m_Result = Result
        ShowHeader()
        RefreshControls()
    End Sub

    ''' <summary>
    ''' Performs one action, lists it when the options show it, and ends the run at Accept or an
    ''' error, marking the error's text in the editor. Returns whether it was listed.
    ''' </summary>
    Private Function PerformAction() As Boolean
        Dim Action As TestAction = Parser.Parse()
        Dim Listed As Boolean = TestEngine.Shows(Action)
        If Listed Then AddRow(Action)
        Select Case Action.Kind
            Case TestActionKind.Accept
                Tree = Parser.Tree
                EndRun("Accepted")
                ShowTree()
            Case TestActionKind.LexicalError, TestActionKind.SyntaxError
                EndRun(Action.ToString())
                If Action.Line < txtTest.LineCount() Then
                    txtTest.HighlightRange(Action.Line, Action.Column, Action.Line, Action.Column + Math.Max(1, OneLine(Action.Text).Length))
                End If
        End Select
        Return Listed
    End Function

    ''' <summary>
    ''' Performs actions for 50 ms; the refresh measures only the rows the batch added, so a batch
    ''' and its refresh stay short however long the list is, and Pause and Stop come soon.
    ''' The timer waits again from the end of the batch, which leaves the window time for its input.
    ''' </summary>
    Private Sub tmrParse_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrParse.Tick
        tmrParse.Stop()
        Dim Until As Date = Now.AddMilliseconds(50)
        tblActions.BeginPopulate()
        Do While Running() AndAlso Now < Until
            PerformAction()
        Loop
        tblActions.EndPopulate()
        tblActions.EnsureRowVisible(tblActions.Rows.Count - 1)
        If Running() Then tmrParse.Start()
    End Sub

    Private Sub AddRow(ByVal Action As TestAction)
        Dim Row As New CodeTable.Row(Action.KindName(), "", "", Action.State, Action.Detail(), "")
        If Action.Kind <> TestActionKind.Reduce And Action.Kind <> TestActionKind.Accept Then
            Row(1) = Action.Line
            Row(2) = Action.Column
            Row(5) = Action.Text.Replace(vbCr, "\r").Replace(vbLf, "\n")
        End If
        If Action.Kind = TestActionKind.LexicalError Or Action.Kind = TestActionKind.SyntaxError Then Row.ForeColor = Color.Red
        Row.Tag = Action
        tblActions.Rows.Add(Row)
        tblActions.EnsureRowVisible(tblActions.Rows.Count - 1)
    End Sub

    ''' <summary>
    ''' The text up to its first line break.
    ''' </summary>
    Private Shared Function OneLine(ByVal Text As String) As String
        Dim Break As Integer = Text.IndexOfAny(New Char() {ControlChars.Cr, ControlChars.Lf})
        Return If(Break < 0, Text, Text.Substring(0, Break))
    End Function

    Private Sub ShowHeader()
        Dim State As String
        If Running() Then
            State = "Parsing..."
        ElseIf Parser IsNot Nothing Then
            State = "Halted: Step (F5) or Parse All (F6) goes on, Stop (F8) ends the run"
        ElseIf m_Result <> "" Then
            State = m_Result
        ElseIf TestEngine.TablesBuilt() Then
            State = "Ready: Step (F5) or Parse All (F6)"
        Else
            State = "Build the tables (Analyze, LALR, DFA) before testing"
        End If
        lblHeader.Text = If(FileName = "", "(Untitled)", FileUtility.GetFileName(FileName)) & " - " & State
    End Sub

    ''' <summary>
    ''' Shows the tree, trimmed when the options say so, one row a node with its depth, indented by
    ''' it up to 20 levels so that a deep tree stays quick to show.
    ''' </summary>
    Public Sub ShowTree()
        tblTree.BeginPopulate()
        tblTree.ClearRows()
        If Tree IsNot Nothing Then
            For Each Item As KeyValuePair(Of Integer, ParseNode) In TestEngine.TreeNodes(Tree)
                tblTree.Rows.Add(New CodeTable.Row(Item.Key, New String(" "c, Math.Min(Item.Key, 20) * 2) & Item.Value.Label()))
            Next
        End If
        tblTree.EndPopulate()
    End Sub

#End Region

#Region "Files"

    ''' <summary>
    ''' Loads the file as the input, ending any run; False when it can't be read.
    ''' </summary>
    Public Function OpenFile(ByVal Path As String) As Boolean
        If Not IO.File.Exists(Path) OrElse Not txtTest.OpenFile(Path) Then Return False
        StopRun()
        FileName = Path
        tblActions.ClearRows()
        Tree = Nothing
        ShowTree()
        m_Result = ""
        ShowHeader()
        Return True
    End Function

    Public Function SaveFile(ByVal Path As String) As Boolean
        If Not txtTest.SaveFile(Path) Then Return False
        FileName = Path
        ShowHeader()
        Return True
    End Function

#End Region

#Region "Control Handlers"

    Private Sub WindowTest_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        UpdateWindowTitle()
    End Sub

    ''' <summary>
    ''' An edit of the input ends the run, whose positions would no longer match the text.
    ''' </summary>
    Private Sub txtTest_EditByUser(ByVal e As CodeBox.EditEventArgs) Handles txtTest.EditByUser
        If Parser IsNot Nothing Then EndRun("Stopped: the input was edited")
    End Sub

    ''' <summary>
    ''' Closing by hand ends the run and hides the window, keeping the input; Window &gt; Test
    ''' Grammar shows it again.
    ''' </summary>
    Private Sub WindowTest_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        StopRun()
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
            Hide()
        End If
    End Sub

#End Region

End Class
