Option Compare Text

''' <summary>
''' The Project menu's build steps, the state panel's Next button and the Window menu's table
''' windows.
''' </summary>
Partial Public Class WindowMain

#Region "Build"

    ''' <summary>
    ''' Analyzes the editor's grammar as a build step, whose errors and warnings are all in the
    ''' "Grammar" section of the log.
    ''' </summary>
    Private Sub RunAnalyze()
        ' The lambda reads the editor's text only when RunStep calls it, and "Grammar" names the
        ' log section that RunStep checks afterwards.
        RunStep(Function() BuilderApp.AnalyzeGrammar(BuilderUI.frmGrammar.txtGrammar.Text), "Grammar")
    End Sub

    Private Sub menuProjectAnalyzeGrammar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectAnalyzeGrammar.Click
        RunAnalyze()
    End Sub

    ''' <summary>
    ''' Runs a build step, refills every window, and opens the log when the step left errors or
    ''' warnings in it.
    ''' </summary>
    Private Sub RunStep(ByVal BuildStep As Func(Of Boolean), ByVal Section As String)
        ' The step's Boolean result is ignored; only the log decides whether the log window opens.
        BuildStep()
        ' Every window is refilled before the log is shown, so a log window opened here already
        ' holds this step's entries.
        BuilderUI.UpdateAllForms()
        ' Under Option Compare Text the section names match case-insensitively; Details entries
        ' and entries from other sections never open the log.
        If BuildTables.Log.Any(Function(Entry) Entry.Section = Section And Entry.Severity <> LogSeverity.Details) Then BuilderUI.ShowWindow(BuilderUI.frmLog)
    End Sub

    Private Sub menuProjectCreateLALR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectCreateLALR.Click
        ' "LALR" must match the section the LALR step writes its entries under, or its errors
        ' would not open the log.
        RunStep(AddressOf LALRBuild.CreateTables, "LALR")
    End Sub

    Private Sub menuProjectCreateDFA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectCreateDFA.Click
        ' Likewise "DFA" must match the DFA step's log section.
        RunStep(AddressOf DFABuild.CreateTables, "DFA")
    End Sub

    Private Sub menuProjectReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuProjectReset.Click
        ' This goes straight to ResetBuild, not through RunStep, so it neither refills the windows
        ' here nor opens the log.
        BuilderApp.ResetBuild()
    End Sub

    ''' <summary>
    ''' The state panel's Next: runs the step that the current state offers.
    ''' </summary>
    Private Sub btnContinue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnContinue.Click
        ' Any state not named in a Case below leaves Next doing nothing.
        Select Case BuilderApp.State
            ' After an error at any stage, Next starts again from Analyze rather than retrying the
            ' failed step.
            Case BuilderApp.BuildState.Start, BuilderApp.BuildState.GrammarError, BuilderApp.BuildState.LALRError, BuilderApp.BuildState.DFAError : RunAnalyze()
            ' DFAReady leads to the LALR step, so the DFA can be built first and the LALR tables
            ' afterwards.
            Case BuilderApp.BuildState.GrammarReady, BuilderApp.BuildState.GrammarWarning, BuilderApp.BuildState.DFAReady : RunStep(AddressOf LALRBuild.CreateTables, "LALR")
            ' Once the LALR tables are ready, with or without warnings, Next builds the DFA.
            Case BuilderApp.BuildState.LALRReady, BuilderApp.BuildState.LALRWarning : RunStep(AddressOf DFABuild.CreateTables, "DFA")
            Case BuilderApp.BuildState.DFAWarning, BuilderApp.BuildState.Complete, BuilderApp.BuildState.TablesSaved
                ' When the tables are complete Next saves them, but if the LALR list is still
                ' empty it builds the LALR tables first; for example, the DFA may have been built
                ' alone.
                If BuildTables.LALR.Count = 0 Then RunStep(AddressOf LALRBuild.CreateTables, "LALR") Else SaveTablesAs()
        End Select
    End Sub

#End Region

#Region "Windows"

    ''' <summary>
    ''' One handler serves both the menu item and its toolbar button; the grammar uses ShowGrammar,
    ''' while every other window here goes through ShowWindow.
    ''' </summary>
    Private Sub menuWindowGrammar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowGrammar.Click, tsbShowGrammar.Click
        BuilderUI.ShowGrammar()
    End Sub

    Private Sub menuWindowParameters_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowParameters.Click, tsbShowParameter.Click
        BuilderUI.ShowWindow(BuilderUI.frmProperties)
    End Sub

    Private Sub menuWindowCharSets_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowCharSets.Click, tsbShowCharSets.Click
        BuilderUI.ShowWindow(BuilderUI.frmCharSets)
    End Sub

    Private Sub menuWindowSymbols_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowSymbols.Click, tsbShowSymbols.Click
        BuilderUI.ShowWindow(BuilderUI.frmSymbols)
    End Sub

    Private Sub menuWindowRules_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowRules.Click, tsbShowRules.Click
        BuilderUI.ShowWindow(BuilderUI.frmProductions)
    End Sub

    Private Sub menuWindowLog_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowLog.Click, tsbShowLog.Click
        BuilderUI.ShowWindow(BuilderUI.frmLog)
    End Sub

    Private Sub menuWindowLALR_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowLALR.Click, tsbShowLALR.Click
        BuilderUI.ShowWindow(BuilderUI.frmLALR)
    End Sub

    ''' <summary>
    ''' Only the menu item is wired to this window; no toolbar button handles it.
    ''' </summary>
    Private Sub menuWindowNullableAndFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowNullableAndFirst.Click
        BuilderUI.ShowWindow(BuilderUI.frmNullableFirst)
    End Sub

    Private Sub menuWindowDFA_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowDFA.Click, tsbShowDFA.Click
        BuilderUI.ShowWindow(BuilderUI.frmDFA)
    End Sub

    ''' <summary>
    ''' Like Nullable and First, this window is reached only from the menu.
    ''' </summary>
    Private Sub menuWindowPredefined_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles menuWindowPredefined.Click
        BuilderUI.ShowWindow(BuilderUI.frmPredefinedSets)
    End Sub

#End Region

End Class
