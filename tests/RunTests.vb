''' <summary>The paths that end the setup (End, the log-off) taken in a child process of the built
''' NETAudioSetup.exe beside the tests, its dialogs answered with keys through xdotool.</summary>
Public Class RunTests

    Private Shared Function RunSetup() As Process
        Application.DoEvents() ' sends this host's closed windows away, so that a search finds only the child's
        Return Process.Start(New ProcessStartInfo("mono", """" & Here & "NETAudioSetup.exe""") With {.UseShellExecute = False, .RedirectStandardOutput = True})
    End Function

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

    ''' <summary>Starts the setup, cancels the registration, presses OK and answers the question with its
    ''' first button, OK or Yes; the setup must end.</summary>
    Private Shared Function OKThenFirstButton() As Process
        Dim setup As Process = RunSetup()
        Try
            Press("NETAudio Registration", "Escape")
            Press("NETAudio Setup", "alt+o")
            Press("NETAudio Settings", "Return")
            Assert.True(setup.WaitForExit(20000), "the setup did not end")
        Finally
            If Not setup.HasExited Then setup.Kill()
        End Try
        Return setup
    End Function

    <Fact>
    Public Sub Job11_OnTheFirstRunOKStartsNETAudioBesideTheSetupAndEndsIt()
        Install()
        OKThenFirstButton().Dispose()
        Press("About", "Escape")
    End Sub

    <Fact>
    Public Sub OnALaterRunOKThenYesLogsOff()
        Install("FirstRun=False")
        Using setup As Process = OKThenFirstButton()
            Assert.Contains("ExitWindowsEx(0, 4)", setup.StandardOutput.ReadToEnd())
        End Using
    End Sub

    <Fact>
    Public Sub WithNoSpeakerOutputsTheSetupSaysSoAndEnds()
        Install()
        Devices("Microphone|enabled", "Line Out|loopback")
        Using setup As Process = RunSetup()
            Try
                Press("NETAudio Setup", "Return")
                Assert.True(setup.WaitForExit(20000), "the setup did not end")
            Finally
                If Not setup.HasExited Then setup.Kill()
            End Try
        End Using
    End Sub

End Class
