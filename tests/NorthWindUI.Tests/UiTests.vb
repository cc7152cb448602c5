' Runs each desktop scenario in its own mono process started from this same test assembly, with
' the scenario name as the only argument, and fails the test when that process exits with a
' non-zero code. The Facts hold no logic of their own: each passes one name to RunScenario, which
' does the whole launch, reads the output and checks the result. Because every scenario gets a
' fresh process, no scenario's forms, static fields or open windows outlive it into the next one.
Imports System.Diagnostics
Imports System.IO
Imports Xunit

''' <summary>
''' One test per job of the desktop program. Each runs its scenario (Scenarios.vb) in a child
''' process of this program, with the real main window and forms (WinForms needs a display: run
''' the tests under Xvfb with DISPLAY set).
''' </summary>
Public Class UiTests

    Private Shared Sub RunScenario(ByVal name As String)
        ' Assembly.Location is the path of the test DLL itself, so mono runs this same assembly
        ' and the scenario name arrives as its command-line argument.
        Dim exe As String = GetType(UiTests).Assembly.Location
        ' The path is quoted so a folder with spaces stays one argument. The name follows
        ' unquoted, so a scenario name with a space would split into two arguments.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """ " & name)
        ' UseShellExecute must be False for stream redirection and for the EnvironmentVariables
        ' entry below to take effect.
        psi.UseShellExecute = False
        psi.RedirectStandardError = True
        psi.RedirectStandardOutput = True
        ' Running from the assembly's folder makes relative paths the scenario opens resolve
        ' beside the built tests.
        psi.WorkingDirectory = Path.GetDirectoryName(exe)
        ' MONO_IOMAP=all makes mono tolerate case and slash differences in file paths.
        psi.EnvironmentVariables("MONO_IOMAP") = "all"
        Using p As Process = Process.Start(psi)
            ' Result blocks until the child closes its error stream, normally at exit. The
            ' collected text becomes the failure message below.
            Dim errText As String = p.StandardError.ReadToEndAsync().Result
            ' Standard output is drained and thrown away. Only the exit code and the error text
            ' decide the result.
            p.StandardOutput.ReadToEnd()
            ' Waits at most 120000 ms, two minutes. A child still running after that is killed
            ' rather than left behind.
            If Not p.WaitForExit(120000) Then p.Kill()
            ' An exit code of 0 is the only pass. Anything else fails with the scenario name and
            ' everything the child wrote to standard error.
            Assert.True(p.ExitCode = 0, name & " failed:" & Environment.NewLine & errText)
        End Using
    End Sub

    ''' <summary>
    ''' Each Fact passes a literal equal to its own method name. The string, not the method name,
    ''' selects the scenario.
    ''' </summary>
    <Fact> Public Sub SwitchboardAndCommandMenuFromLayout()
        RunScenario("SwitchboardAndCommandMenuFromLayout")
    End Sub

    <Fact> Public Sub LogOffClearsAndLogOnRefills()
        RunScenario("LogOffClearsAndLogOnRefills")
    End Sub

    <Fact> Public Sub SignInRefusedAndAccepted()
        RunScenario("SignInRefusedAndAccepted")
    End Sub

    <Fact> Public Sub ChangedPasswordSignsIn()
        RunScenario("ChangedPasswordSignsIn")
    End Sub

    <Fact> Public Sub EachEntityOpens()
        RunScenario("EachEntityOpens")
    End Sub

    <Fact> Public Sub SaveFromFormWritesRow()
        RunScenario("SaveFromFormWritesRow")
    End Sub

    <Fact> Public Sub DeleteRemovesRow()
        RunScenario("DeleteRemovesRow")
    End Sub

    <Fact> Public Sub InvalidFieldBlocksSave()
        RunScenario("InvalidFieldBlocksSave")
    End Sub

    <Fact> Public Sub CancelUndoesChange()
        RunScenario("CancelUndoesChange")
    End Sub

    <Fact> Public Sub AmountsShownInFieldFormat()
        RunScenario("AmountsShownInFieldFormat")
    End Sub

    <Fact> Public Sub ChildRowSavedWithOrder()
        RunScenario("ChildRowSavedWithOrder")
    End Sub

    <Fact> Public Sub ListOpensRecordForm()
        RunScenario("ListOpensRecordForm")
    End Sub

    <Fact> Public Sub PromptFormPicksCustomer()
        RunScenario("PromptFormPicksCustomer")
    End Sub

    <Fact> Public Sub FindAndQuickLaunchFilterRecords()
        RunScenario("FindAndQuickLaunchFilterRecords")
    End Sub

    <Fact> Public Sub BrowseMovesThroughRecords()
        RunScenario("BrowseMovesThroughRecords")
    End Sub

    <Fact> Public Sub RefreshShowsAddedRecords()
        RunScenario("RefreshShowsAddedRecords")
    End Sub

    <Fact> Public Sub OrderLinesEditedAndDeleted()
        RunScenario("OrderLinesEditedAndDeleted")
    End Sub

    <Fact> Public Sub ColoursAndSerialNumbersOfOrderLine()
        RunScenario("ColoursAndSerialNumbersOfOrderLine")
    End Sub

    <Fact> Public Sub FileCloseCloseAllAndExit()
        RunScenario("FileCloseCloseAllAndExit")
    End Sub

    <Fact> Public Sub WindowAndFormLayoutComeBack()
        RunScenario("WindowAndFormLayoutComeBack")
    End Sub

    <Fact> Public Sub SaveKeepsValueStillInEditor()
        RunScenario("SaveKeepsValueStillInEditor")
    End Sub

    <Fact> Public Sub PropertyGridCancelAndNew()
        RunScenario("PropertyGridCancelAndNew")
    End Sub

    <Fact> Public Sub UnknownCustomerRefused()
        RunScenario("UnknownCustomerRefused")
    End Sub

End Class
