Option Compare Text

''' <summary>
''' The application's name and version, and the build steps that the state panel drives.
''' </summary>
Module BuilderApp

    Public Function AppName() As String
        Return My.Application.Info.Title
    End Function

    Public Function AppVersion() As String
        With My.Application.Info.Version
            Return .Major & "." & .Minor & "." & .Build
        End With
    End Function

    Public Function AppNameVersionTitle() As String
        Return AppName() & " " & AppVersion()
    End Function

    ''' <summary>
    ''' The build's progress, shown by the state panel. Each step's outcome is a state; Next runs the
    ''' step that follows it.
    ''' </summary>
    Public Enum BuildState
        Start
        GrammarWorking
        GrammarReady
        GrammarWarning
        GrammarError
        LALRWorking
        LALRReady
        LALRWarning
        LALRError
        DFAWorking
        DFAReady
        DFAWarning
        DFAError
        Complete
        TablesSaved
    End Enum

    Public State As BuildState = BuildState.Start

    ''' <summary>
    ''' The key of the state's image in WindowMain's imglstStateIcons.
    ''' </summary>
    Public Function StateIconKey(ByVal Value As BuildState) As String
        Select Case Value
            Case BuildState.Start, BuildState.GrammarReady : Return "Grammar Ready"
            Case BuildState.GrammarWorking : Return "Grammar Working"
            Case BuildState.GrammarWarning : Return "Grammar Warning"
            Case BuildState.GrammarError : Return "Grammar Error"
            Case BuildState.LALRWorking : Return "LALR Working"
            Case BuildState.LALRReady : Return "LALR Ready"
            Case BuildState.LALRWarning : Return "LALR Warning"
            Case BuildState.LALRError : Return "LALR Error"
            Case BuildState.DFAWorking : Return "DFA Working"
            Case BuildState.DFAReady : Return "DFA Ready"
            Case BuildState.DFAWarning : Return "DFA Warning"
            Case BuildState.DFAError : Return "DFA Error"
            Case BuildState.Complete : Return "Complete"
            Case Else : Return "CGT Saved"
        End Select
    End Function

    Public Function StateTitle(ByVal Value As BuildState) As String
        Select Case Value
            Case BuildState.Start : Return "Analyze the Grammar"
            Case BuildState.GrammarWorking : Return "Analyzing the Grammar"
            Case BuildState.GrammarReady : Return "Grammar Analyzed"
            Case BuildState.GrammarWarning : Return "Grammar Analyzed with Warnings"
            Case BuildState.GrammarError : Return "Grammar Errors"
            Case BuildState.LALRWorking : Return "Creating the LALR Tables"
            Case BuildState.LALRReady : Return "LALR Tables Created"
            Case BuildState.LALRWarning : Return "LALR Tables Created with Warnings"
            Case BuildState.LALRError : Return "LALR Conflicts"
            Case BuildState.DFAWorking : Return "Creating the DFA Tables"
            Case BuildState.DFAReady : Return "DFA Tables Created"
            Case BuildState.DFAWarning : Return "DFA Tables Created with Warnings"
            Case BuildState.DFAError : Return "DFA Errors"
            Case BuildState.Complete : Return "Complete"
            Case Else : Return "Tables Saved"
        End Select
    End Function

    Public Function StateDescription(ByVal Value As BuildState) As String
        Select Case Value
            Case BuildState.Start : Return "Click Next to read and check the grammar."
            Case BuildState.GrammarWorking, BuildState.LALRWorking, BuildState.DFAWorking : Return "Please wait."
            Case BuildState.GrammarReady, BuildState.GrammarWarning, BuildState.DFAReady, BuildState.DFAWarning : Return "Click Next to create the LALR parse tables."
            Case BuildState.LALRReady, BuildState.LALRWarning : Return "Click Next to create the DFA lexer tables."
            Case BuildState.Complete : Return "Click Next to save the tables."
            Case BuildState.TablesSaved : Return "The tables were saved."
            Case Else : Return "See the log for the errors, mend the grammar and click Next to try again."
        End Select
    End Function

    ''' <summary>
    ''' Whether the grammar was analyzed without errors, which the later steps and the writers need.
    ''' </summary>
    Public Function GrammarAnalyzed() As Boolean
        Return State >= BuildState.GrammarReady AndAlso State <> BuildState.GrammarError
    End Function

    ''' <summary>
    ''' Whether the log holds an error of a build step's section, "LALR" or "DFA", whose state the
    ''' other step keeps.
    ''' </summary>
    Public Function StepFailed(ByVal Section As String) As Boolean
        Return BuildTables.Log.Any(Function(Entry) Entry.Section = Section And Entry.Severity = LogSeverity.Error)
    End Function

    ''' <summary>
    ''' The Analyze step: reads and checks the grammar text into the cleared BuildTables, logging its
    ''' errors and warnings, and sets State to GrammarReady, GrammarWarning or GrammarError. True
    ''' when the grammar has no error.
    ''' </summary>
    Public Function AnalyzeGrammar(ByVal GrammarText As String) As Boolean
        BuildTables.Clear()
        Call New GrammarAnalyzer().Analyze(GrammarText)
        If BuildTables.LogCount(LogSeverity.Error) > 0 Then
            State = BuildState.GrammarError
        ElseIf BuildTables.LogCount(LogSeverity.Warning) > 0 Then
            State = BuildState.GrammarWarning
        Else
            State = BuildState.GrammarReady
        End If
        Return State <> BuildState.GrammarError
    End Function

    ''' <summary>
    ''' Drops the built tables and sends the state panel back to its first step. An edit of the grammar
    ''' keeps the log, so the messages stay in view while the grammar is mended.
    ''' </summary>
    Public Sub ResetBuild(Optional ByVal KeepLog As Boolean = False)
        Dim Kept As New List(Of LogEntry)(BuildTables.Log)
        BuildTables.Clear()
        If KeepLog Then BuildTables.Log.AddRange(Kept)
        State = BuildState.Start
        BuilderUI.UpdateAllForms()
    End Sub

End Module
