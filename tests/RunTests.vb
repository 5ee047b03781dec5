''' <summary>The paths that end the setup (End, the log-off) taken in a child process of the built
''' NETAudioSetup.exe beside the tests, its dialogs answered with keys through xdotool.</summary>
Public Class RunTests

    Private Shared Function Xdotool(command As String) As Integer
        Using run As Process = Process.Start(New ProcessStartInfo("xdotool", command) With {.UseShellExecute = False, .RedirectStandardError = True})
            run.StandardError.ReadToEnd()
            run.WaitForExit()
            Return run.ExitCode
        End Using
    End Function

    ''' <summary>Waits up to 30 s for the window titled title to show (a search fails while windows
    ''' come and go, so it is tried again), then presses keys in it.</summary>
    Private Shared Sub Press(title As String, keys As String)
        Dim waited As Integer = 0
        While Xdotool("search --onlyvisible --name ""^" & title & "$"" windowfocus") <> 0
            Assert.True(waited < 150, title & " did not show")
            Threading.Thread.Sleep(200)
            waited += 1
        End While
        Threading.Thread.Sleep(300)
        Assert.Equal(0, Xdotool("key " & keys))
        Threading.Thread.Sleep(300)
    End Sub

    ''' <summary>Starts the setup, answers its windows in turn ("title=keys"), and waits for it to end.</summary>
    Private Shared Function RunToTheEnd(ParamArray answers As String()) As Process
        Application.DoEvents() ' sends this host's closed windows away, so that a search finds only the child's
        Dim setup As Process = Process.Start(New ProcessStartInfo("mono", """" & Here & "NETAudioSetup.exe""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Try
            For Each answer As String In answers
                Press(answer.Split("="c)(0), answer.Split("="c)(1))
            Next
            Assert.True(setup.WaitForExit(20000), "the setup did not end")
        Finally
            If Not setup.HasExited Then setup.Kill()
        End Try
        Return setup
    End Function

    ''' <summary>Cancel the registration, press OK, answer the question with its first button (OK or Yes).</summary>
    Private ReadOnly OKThenFirstButton As String() = {"NETAudio Registration=Escape", "NETAudio Setup=alt+o", "NETAudio Settings=Return"}

    <Fact>
    Public Sub Job11_OnTheFirstRunOKStartsNETAudioBesideTheSetupAndEndsIt()
        Install()
        RunToTheEnd(OKThenFirstButton).Dispose()
        Press("About", "Escape")
    End Sub

    <Fact>
    Public Sub OnALaterRunOKThenYesLogsOff()
        Install("FirstRun=False")
        Using setup As Process = RunToTheEnd(OKThenFirstButton)
            Assert.Contains("ExitWindowsEx(0, 4)", setup.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub WithNoSpeakerOutputsTheSetupSaysSoAndEnds()
        Install()
        Devices("Microphone|enabled", "Line Out|loopback")
        RunToTheEnd("NETAudio Setup=Return").Dispose()
    End Sub

End Class
