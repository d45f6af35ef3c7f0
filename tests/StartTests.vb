''' <summary>
''' Checks start-up: the default working folder set on the first run, the /debug log, and that
''' settings survive a normal close. The last two are checked by running the built program under
''' mono as a separate process. Those runs poll with WaitFor for debug.log in TempFolder, which is
''' the process's working folder. They use wmctrl to find and close the window, so they need a
''' display and a window manager.
''' </summary>
Public Class StartTests
    Inherits ProgramTest

    <Fact>
    Public Sub FirstRunSetsAndCreatesTheWorkingFolderAndShowsTheSavedSettings()
        Settings.PApath = "/games/pa/"
        Settings.lastExtractDateTime = "Monday, 1 December 2026"
        Dim main = ShowMain()

        ' workingDirectory starts as "%" from ProgramTest. The first run replaces it with the PAME
        ' folder under LocalApplicationData, which points into UserData.
        Assert.Equal(Environment.GetFolderPath(Environment.SpecialFolder.LocalApplicationData) + "\PAME\", Settings.workingDirectory)
        Assert.True(Directory.Exists(WorkingFolder))
        Assert.Equal("/games/pa/", main.txbPApath.Text)
        Assert.Equal("Monday, 1 December 2026", main.lblLastExtract.Text)
    End Sub

    <Fact>
    Public Sub DebugParameterLogsTheSettingsResetInTheCurrentFolder()
        RunProgram("/debug /clearsettings",
            Sub(program)
                ' The log text is passed as the failure message, so a failure shows what was
                ' written.
                Assert.True(WaitFor(Function() ReadLog().Contains("Settings cleared.")), ReadLog())
                Assert.Contains("Start a new debug session", ReadLog())
            End Sub)
    End Sub

    <Fact>
    Public Sub SettingsAreKeptWhenTheWindowIsClosedNormally()
        RunProgram("",
            Sub(program)
                ' "-l" lists window titles, and the title appearing means the form is up.
                Assert.True(WaitFor(Function() WindowManager("-l").Contains("Prison Architect Mod Editor")))
                ' A close asked for while the window is still starting is not seen, so it is asked again.
                Assert.True(WaitFor(Function() WindowManager("-c ""Prison Architect Mod Editor""") IsNot Nothing AndAlso program.WaitForExit(1000)))
            End Sub)
        ' This second run sees the settings saved by the first one, so the first-run message must
        ' be absent.
        RunProgram("/debug",
            Sub(program)
                Assert.True(WaitFor(Function() WindowManager("-l").Contains("Prison Architect Mod Editor")))
                Assert.Contains("Loading main application", ReadLog())
                Assert.DoesNotContain("Starting PAME for the first time", ReadLog())
            End Sub)
    End Sub

    ''' <summary>Starts the built program in the test's folder, and ends it if it still runs.</summary>
    Private Sub RunProgram(ByVal arguments As String, ByVal use As Action(Of Process))
        Dim exe = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "PrisonArchitectModEditor.exe")
        ' mono runs the quoted exe path directly. TempFolder as the working folder is where
        ' ReadLog looks for debug.log.
        Using program = Process.Start(New ProcessStartInfo("mono", """" & exe & """ " & arguments) With {.WorkingDirectory = TempFolder, .UseShellExecute = False})
            Try
                use(program)
            Finally
                ' Only a process that is still running is killed, so a failed assertion does not
                ' leave the program open.
                If Not program.HasExited Then program.Kill()
            End Try
        End Using
    End Sub

    Private Shared Function WaitFor(ByVal condition As Func(Of Boolean)) As Boolean
        Dim deadline = Now.AddSeconds(60)
        ' Polls every 200 ms for up to 60 seconds. The condition is checked once more after the
        ' loop, so the result reflects the final state.
        Do Until condition() OrElse Now > deadline
            Threading.Thread.Sleep(200)
        Loop
        Return condition()
    End Function

    Private Function ReadLog() As String
        Dim logFile = Path.Combine(TempFolder, "debug.log")
        If Not File.Exists(logFile) Then Return ""
        ' FileShare.ReadWrite lets the log be read while the running program still holds it open
        ' for writing.
        Using reader As New StreamReader(New FileStream(logFile, FileMode.Open, FileAccess.Read, FileShare.ReadWrite))
            Return reader.ReadToEnd()
        End Using
    End Function

    ''' <summary>Runs wmctrl, which asks the window manager on the display; gives what it prints.</summary>
    Private Shared Function WindowManager(ByVal arguments As String) As String
        Using tool = Process.Start(New ProcessStartInfo("wmctrl", arguments) With {.UseShellExecute = False, .RedirectStandardOutput = True, .RedirectStandardError = True})
            ' Standard output is read to the end before WaitForExit, so a full pipe cannot stall
            ' the tool.
            Dim output = tool.StandardOutput.ReadToEnd()
            tool.WaitForExit()
            Return output
        End Using
    End Function
End Class
