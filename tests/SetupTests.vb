Imports System.IO

''' <summary>NETAudioSetup.exe's jobs 1 to 13 (shared/JOBS.md) and the rules they rest on.</summary>
Public Class SetupTests
    Implements IDisposable

    ''' <summary>
    ''' The setup's main form, kept so that Dispose closes it: xUnit makes a new instance of the
    ''' class for each test and disposes it afterwards.
    ''' </summary>
    Private Setup As Form
    ''' <summary>
    ''' Lower-cased because the setup saves and shows the machine's name in lower case, as
    ''' AutoNameText is compared with it below.
    ''' </summary>
    Private ReadOnly ComputerName As String = Environment.MachineName.ToLower()
    ''' <summary>
    ''' Where the TaskScheduler stub writes the task registered at "\DradeLia\NETAudio Start-up":
    ''' the backslashes become folders under Tasks in Here.
    ''' </summary>
    Private ReadOnly TaskFile As String = Path.Combine(Here, "Tasks", "DradeLia", "NETAudio Start-up")

    Public Sub Dispose() Implements IDisposable.Dispose
        If Setup IsNot Nothing Then Setup.Dispose()
    End Sub

    Private Function Box(name As String) As TextBox
        Return Ctl(Of TextBox)(Setup, name)
    End Function

    Private Function Check(name As String) As CheckBox
        Return Ctl(Of CheckBox)(Setup, name)
    End Function

    Private Function Speakers() As ListBox
        Return Ctl(Of ListBox)(Setup, "SpeakersListBox")
    End Function

    ''' <summary>
    ''' Raises OnKeyPress directly and returns the arguments, so a test can read back Handled and
    ''' any KeyChar the handler rewrote.
    ''' </summary>
    Private Function Press(field As TextBox, key As Char) As KeyPressEventArgs
        Dim e As New KeyPressEventArgs(key)
        Raise(field, "OnKeyPress", e)
        Return e
    End Function

    <Fact>
    Public Sub Job01_TheSplashCountsUpCentredThenTheMainWindowShowsCentred()
        Install()
        Dim screenSize As Rectangle = Screen.PrimaryScreen.Bounds
        Dim steps As New List(Of String)
        Dim splashAt, splashCentre As Point
        ' The callback runs after the splash shows but before the main form is made. Its
        ' TextChanged handler therefore records only the label changes made while the main form
        ' loads. CInt rounds halves to even, so a width difference of 575 gives 288.
        Setup = StartSetup({"Cancel"}, Sub(splash)
                                           splashAt = splash.Location
                                           splashCentre = New Point(CInt((screenSize.Width - splash.Width) / 2), CInt((screenSize.Height - splash.Height) / 2))
                                           AddHandler Ctl(Of Label)(splash, "StartLabel").TextChanged, Sub(label, e) steps.Add(CType(label, Label).Text)
                                       End Sub)
        Assert.Equal(splashCentre, splashAt)
        ' Exactly three changes, each adding one dot.
        Assert.Equal({"Starting Up..", "Starting Up...", "Starting Up...."}, steps)
        Assert.Equal("NETAudio Setup", Setup.Text)
        Assert.Equal(New Point(CInt((screenSize.Width - Setup.Width) / 2), CInt((screenSize.Height - Setup.Height) / 2)), Setup.Location)
    End Sub

    <Fact>
    Public Sub Job02_EnabledLoopbackOutputsFillTheListAndTheLastAnalogOneIsTheDefault()
        Install()
        ' Only lines that are both enabled and loopback are listed, so Microphone and Line Out
        ' drop out. The default is Headphones, list index 1, the last entry without "Digital" in
        ' its name. Its device number is 2, its line in the device file.
        Devices("Microphone|enabled", "Speakers|enabled,loopback", "Headphones|enabled,loopback", "Line Out|loopback", "SPDIF Digital Out|enabled,loopback")
        Setup = StartSetup({"Cancel"})
        Assert.Equal({"Speakers", "Headphones", "SPDIF Digital Out"}, Speakers().Items.Cast(Of String)())
        Assert.Equal(1, Speakers().SelectedIndex)
        Assert.Equal({"1", "2"}, {Reg("SpeakerDevicePosn"), Reg("SpeakerDeviceNo")})
    End Sub

    <Fact>
    Public Sub OnlyDigitalOutputsMakeTheFirstOfThemTheDefault()
        Install()
        Devices("Microphone|enabled", "Digital Out|enabled,loopback", "DIGITAL Out 2|enabled,loopback")
        Setup = StartSetup({"Cancel"})
        Assert.Equal(0, Speakers().SelectedIndex)
        Assert.Equal({"0", "1"}, {Reg("SpeakerDevicePosn"), Reg("SpeakerDeviceNo")})
    End Sub

    <Fact>
    Public Sub Job03_TheFirstRunRegistersTheStartUpTaskWritesTheDefaultsAndAsksToStart()
        Install()
        Setup = StartSetup({"Cancel"})
        AssertSaved({"FirstRun=False", "AutoStart=True", "AutoPort=True", "AutoPortNo=5384", "AutoName=True", "AutoNameText=" & ComputerName, "SpeakerDevicePosn=0", "SpeakerDeviceNo=0", "AudioEncoding=AAC"})
        Dim task As String() = File.ReadAllLines(TaskFile)
        ' Contains is checked line by line, so the order in which the stub writes the task's lines
        ' does not matter.
        For Each line As String In {"Path=\DradeLia\NETAudio Start-up", "Action=" & Path.Combine(Here, "NETAudio.exe"), "GroupId=Users", "LogonType=Group", "LogonTrigger.Delay=00:00:22", "RunLevel=Highest"}
            Assert.Contains(line, task)
        Next
        Assert.Equal({"5384", ComputerName}, {Box("AutoPortText").Text, Box("AutoNameText").Text})
        Assert.True(Ctl(Of RadioButton)(Setup, "EncodingAAC").Checked)
        ' Cancel on this question leaves the setup open, as the next line checks.
        Assert.Equal({"NETAudio Settings: The NETAudio Streamer will be started with new settings"}, Answering(Sub() Ctl(Of Button)(Setup, "OKButton").PerformClick(), "Cancel"))
        Assert.True(Setup.Visible)
    End Sub

    <Fact>
    Public Sub ALaterRunShowsTheSavedValuesRegistersNoTaskAndAsksToLogOff()
        ' AutoPort and AutoName False leave both text fields enabled with the saved text.
        Install("FirstRun=False", "AutoStart=True", "AutoPort=False", "AutoPortNo=6100", "AutoName=False", "AutoNameText=studio", "SpeakerDevicePosn=1", "AudioEncoding=OGG")
        Setup = StartSetup({"Cancel"})
        ' Install removed the Tasks folder, so a file here could only come from this run; a later
        ' run writes none.
        Assert.False(File.Exists(TaskFile))
        Assert.Equal({False, False, True, True}, {Check("AutoPort").Checked, Check("AutoName").Checked, Box("AutoPortText").Enabled, Box("AutoNameText").Enabled})
        Assert.Equal({"6100", "studio"}, {Box("AutoPortText").Text, Box("AutoNameText").Text})
        Assert.Equal(1, Speakers().SelectedIndex)
        Assert.True(Ctl(Of RadioButton)(Setup, "EncodingOGG").Checked)
        Dim asked As List(Of String) = Answering(Sub() Ctl(Of Button)(Setup, "OKButton").PerformClick(), "Cancel")
        Assert.StartsWith("NETAudio Settings: The NETAudio Streamer needs to be re-started", asked.Single())
        Assert.True(Setup.Visible)
    End Sub

    <Fact>
    Public Sub ASavedOutputThatIsGoneGivesWayToTheAnalogDefault()
        ' The sample devices give only list entries 0 and 1. The saved position 2 has nothing to
        ' point at, so position 0 is chosen and saved.
        Install("FirstRun=False", "SpeakerDevicePosn=2")
        Setup = StartSetup({"Cancel"})
        Assert.Equal(0, Speakers().SelectedIndex)
        AssertSaved({"SpeakerDevicePosn=0", "SpeakerDeviceNo=0"})
    End Sub

    <Fact>
    Public Sub Job04_AnEnteredIDGoesToRegisterAndItsAnswerIsShown()
        Install()
        ' "OK:TX-1234" types TX-1234 into the registration dialog before pressing OK. The second
        ' dialog is the answer from Register. A failed registration leaves no sw.lic.
        Setup = StartSetup({"OK:TX-1234", "OK"})
        Assert.StartsWith("NETAudio Registration: Press OK to Register", Shown(0))
        Assert.EndsWith("You must be connected to the Internet to Register, please check Network connectivity.", Shown(1))
        Assert.False(File.Exists(Path.Combine(Here, "sw.lic")))
    End Sub

    <Fact>
    Public Sub ALicenceFileThatIsNotThisComputersIsRefused()
        Install()
        ' A licence file whose text the setup does not accept for this computer. It brings up a
        ' single dialog and nothing else.
        File.WriteAllText(Path.Combine(Here, "sw.lic"), "bm90IHRoaXMgY29tcHV0ZXI=")
        Setup = StartSetup({"OK"})
        Assert.EndsWith(": An incorrect licencing configuration was found, contact our Helpdesk.", Shown.Single())
    End Sub

    <Fact>
    Public Sub Job05_AClickInTheListSavesThatOutput()
        Install()
        Devices("Microphone|enabled", SampleDevices(0), SampleDevices(1))
        Setup = StartSetup({"Cancel"})
        Speakers().SelectedIndex = 1
        ' Setting SelectedIndex alone saves nothing; the click handler is what writes the
        ' registry.
        Raise(Speakers(), "OnClick", EventArgs.Empty)
        Assert.Equal({"1", "2"}, {Reg("SpeakerDevicePosn"), Reg("SpeakerDeviceNo")})
    End Sub

    <Fact>
    Public Sub Job06_AutoNameLocksTheComputersNameAndUncheckedClearsItForTyping()
        Install()
        Setup = StartSetup({"Cancel"})
        ' Unchecking clears and enables the field and saves AutoName False, but keeps the
        ' computer's name saved in AutoNameText.
        Toggle(Check("AutoName"))
        Assert.Equal({"", "True"}, {Box("AutoNameText").Text, Box("AutoNameText").Enabled.ToString()})
        Assert.Equal({"False", ComputerName}, {Reg("AutoName"), Reg("AutoNameText")})
        Box("AutoNameText").Text = "studio"
        ' Re-checking puts the computer's name back in the locked field. The typed "studio" is
        ' never saved.
        Toggle(Check("AutoName"))
        Assert.Equal({ComputerName, "False"}, {Box("AutoNameText").Text, Box("AutoNameText").Enabled.ToString()})
        Assert.Equal({"True", ComputerName}, {Reg("AutoName"), Reg("AutoNameText")})
    End Sub

    <Fact>
    Public Sub Job07_AutoPortLocks5384AndUncheckedClearsItForTyping()
        Install()
        Setup = StartSetup({"Cancel"})
        ' The same pattern as the name: unchecking clears the field but keeps 5384 saved, and
        ' re-checking restores 5384.
        Toggle(Check("AutoPort"))
        Assert.Equal({"", "True"}, {Box("AutoPortText").Text, Box("AutoPortText").Enabled.ToString()})
        Assert.Equal({"False", "5384"}, {Reg("AutoPort"), Reg("AutoPortNo")})
        Box("AutoPortText").Text = "6100"
        Toggle(Check("AutoPort"))
        Assert.Equal({"5384", "False"}, {Box("AutoPortText").Text, Box("AutoPortText").Enabled.ToString()})
        Assert.Equal({"True", "5384"}, {Reg("AutoPort"), Reg("AutoPortNo")})
    End Sub

    <Fact>
    Public Sub TheNameAndPortFieldsTakeOnlyTheirCharactersAndEnterMovesToOK()
        Install()
        Setup = StartSetup({"Cancel"})
        Toggle(Check("AutoName"))
        Toggle(Check("AutoPort"))
        ' The name field accepts an upper-case letter by rewriting KeyChar to lower case rather
        ' than refusing it. Hyphen and digits pass; underscore and space are refused.
        Dim upper As KeyPressEventArgs = Press(Box("AutoNameText"), "Q"c)
        Assert.Equal({"q", "False"}, {upper.KeyChar.ToString(), upper.Handled.ToString()})
        Assert.Equal({False, False, True, True}, {Press(Box("AutoNameText"), "-"c).Handled, Press(Box("AutoNameText"), "7"c).Handled, Press(Box("AutoNameText"), "_"c).Handled, Press(Box("AutoNameText"), " "c).Handled})
        ' The port field takes digits and Backspace and refuses letters and hyphen.
        Assert.Equal({False, False, True, True}, {Press(Box("AutoPortText"), "7"c).Handled, Press(Box("AutoPortText"), ChrW(Keys.Back)).Handled, Press(Box("AutoPortText"), "a"c).Handled, Press(Box("AutoPortText"), "-"c).Handled})
        For Each field As String In {"AutoNameText", "AutoPortText"}
            Box(field).Focus()
            ' Enter in either field must move the focus to OK.
            Press(Box(field), ChrW(Keys.Enter))
            Assert.True(Ctl(Of Button)(Setup, "OKButton").Focused, field)
        Next
    End Sub

    <Fact>
    Public Sub Job08_AACOrOGGSavesTheAudioEncoding()
        Install()
        Setup = StartSetup({"Cancel"})
        ' OnClick is raised on the radio buttons directly, so the save comes from the click
        ' handler rather than from a change of Checked.
        Raise(Ctl(Of RadioButton)(Setup, "EncodingOGG"), "OnClick", EventArgs.Empty)
        Assert.Equal("OGG", Reg("AudioEncoding"))
        Raise(Ctl(Of RadioButton)(Setup, "EncodingAAC"), "OnClick", EventArgs.Empty)
        Assert.Equal("AAC", Reg("AudioEncoding"))
    End Sub

    <Fact>
    Public Sub Job09_DefaultSavesTheAnalogOutputAutoPortAutoNameAndAAC()
        Install("FirstRun=False", "AutoStart=True", "AutoPort=False", "AutoPortNo=6100", "AutoName=False", "AutoNameText=studio", "SpeakerDevicePosn=1", "AudioEncoding=OGG")
        Setup = StartSetup({"Cancel"})
        ' Default overrides every saved value from Install: analog output 0, port 5384, the
        ' computer's name and AAC. It also resets the controls, which the next two lines check.
        Ctl(Of Button)(Setup, "DefaultButton").PerformClick()
        AssertSaved({"SpeakerDevicePosn=0", "SpeakerDeviceNo=0", "AutoPort=True", "AutoPortNo=5384", "AutoName=True", "AutoNameText=" & ComputerName, "AudioEncoding=AAC"})
        Assert.Equal({0, 5384}, {Speakers().SelectedIndex, CInt(Box("AutoPortText").Text)})
        Assert.True(Check("AutoPort").Checked And Check("AutoName").Checked And Ctl(Of RadioButton)(Setup, "EncodingAAC").Checked)
    End Sub

    ''' <summary>A stand-in control.exe that touches a file named after its argument shows what Setting runs.</summary>
    <Fact>
    Public Sub Job10_SettingOpensTheSoundApplet()
        Install()
        Setup = StartSetup({"Cancel"})
        Dim folder As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "netaudio-control")).FullName
        File.Delete(Path.Combine(folder, "mmsys.cpl"))
        File.Copy("/usr/bin/touch", Path.Combine(folder, "control.exe"), True)
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        Dim current As String = Environment.CurrentDirectory
        Try
            ' Prepended with ":", the Unix path separator, so this copy is found before any other
            ' control.exe.
            Environment.SetEnvironmentVariable("PATH", folder & ":" & searchPath)
            Environment.CurrentDirectory = folder
            Ctl(Of Button)(Setup, "SettingsButton").PerformClick()
            Dim waited As Integer = 0
            ' The program starts on its own, so its file is awaited for up to 50 × 100 ms = 5 s.
            While Not File.Exists(Path.Combine(folder, "mmsys.cpl")) And waited < 50
                Threading.Thread.Sleep(100)
                waited += 1
            End While
            Assert.True(File.Exists(Path.Combine(folder, "mmsys.cpl")))
        Finally
            ' PATH and the working directory are process-wide, so they are restored even when the
            ' test fails, for the tests after it.
            Environment.SetEnvironmentVariable("PATH", searchPath)
            Environment.CurrentDirectory = current
        End Try
    End Sub

    <Fact>
    Public Sub Job11_OKSavesTheSettingsAndNoCloses()
        Install("FirstRun=False")
        Setup = StartSetup({"Cancel"})
        Toggle(Check("AutoPort"))
        Box("AutoPortText").Text = "6100"
        ' "No" answers the restart question, and the form closes and is disposed. The settings
        ' typed before OK are saved all the same.
        Dim asked As List(Of String) = Answering(Sub() Ctl(Of Button)(Setup, "OKButton").PerformClick(), "No")
        Assert.StartsWith("NETAudio Settings: The NETAudio Streamer needs to be re-started", asked.Single())
        Assert.True(Setup.IsDisposed)
        Assert.Equal({"False", "6100", "True", ComputerName}, {Reg("AutoPort"), Reg("AutoPortNo"), Reg("AutoName"), Reg("AutoNameText")})
    End Sub

    <Fact>
    Public Sub Job12_ClosingSavesAndAsksAndCancelKeepsTheWindow()
        Install("FirstRun=False")
        Setup = StartSetup({"Cancel"})
        Toggle(Check("AutoPort"))
        Box("AutoPortText").Text = "6100"
        ' Closing saves first and then asks: after Cancel the window stays, yet 6100 is already in
        ' the registry.
        Assert.StartsWith("NETAudio Settings: The NETAudio Streamer needs to be re-started", Answering(Sub() Setup.Close(), "Cancel").Single())
        Assert.True(Setup.Visible)
        Assert.Equal("6100", Reg("AutoPortNo"))
        Answering(Sub() Setup.Close(), "No")
        Assert.True(Setup.IsDisposed)
    End Sub

    ''' <summary>
    ''' An empty name; a port that is empty, 0 or 65536; and a listed common port (8080) are refused
    ''' through OK. Through closing, 65535 and the common port 5382 are refused, and the close
    ''' path's range message names 65534.
    ''' </summary>
    <Theory>
    <InlineData("OK", "", "6100", "Computer Name: Enter a Name using (letters/numbers/hyphen)", "AutoNameText")>
    <InlineData("OK", "studio", "", "TCP Port Number: Enter a Port between 1 and 65535", "AutoPortText")>
    <InlineData("OK", "studio", "0", "TCP Port Number: Enter a Port between 1 and 65535", "AutoPortText")>
    <InlineData("OK", "studio", "65536", "TCP Port Number: Enter a Port between 1 and 65535", "AutoPortText")>
    <InlineData("OK", "studio", "8080", "TCP Port Number: Port entered may already be in use", "AutoPortText")>
    <InlineData("Close", "studio", "65535", "TCP Port Number: Enter a Port between 1 and 65534", "AutoPortText")>
    <InlineData("Close", "studio", "5382", "TCP Port Number: Port entered may already be in use", "AutoPortText")>
    Public Sub ABadNameOrPortGetsItsWarningAndFocusAndNothingIsSaved(way As String, name As String, port As String, warning As String, focus As String)
        Install("FirstRun=False")
        Setup = StartSetup({"Cancel"})
        Toggle(Check("AutoName"))
        Toggle(Check("AutoPort"))
        Box("AutoNameText").Text = name
        Box("AutoPortText").Text = port
        ' Both paths check the fields before saving; way picks which one runs.
        Dim action As Action = If(way = "OK", Sub() Ctl(Of Button)(Setup, "OKButton").PerformClick(), Sub() Setup.Close())
        Assert.Equal({warning}, Answering(action, "OK"))
        Assert.True(Box(focus).Focused)
        Assert.True(Setup.Visible)
        ' The registry still holds what the two toggles left, 5384 and the computer's name, so the
        ' bad values never reached it.
        Assert.Equal({"5384", ComputerName}, {Reg("AutoPortNo"), Reg("AutoNameText")})
    End Sub

    <Fact>
    Public Sub Job13_TheHelpIconOpensTheAboutBox()
        Install()
        Setup = StartSetup({"Cancel"})
        ' The About box opened from the help icon is itself answered as a modal dialog; its text
        ' is gathered from its labels.
        Dim shown As List(Of String) = Answering(Sub() Raise(Ctl(Of PictureBox)(Setup, "AboutHelp"), "OnClick", EventArgs.Empty), "OK")
        Assert.StartsWith("About: ", shown.Single())
        Assert.Contains("NETAudio™ Streamer 1.1", shown.Single())
    End Sub

    <Fact>
    Public Sub IsCommonPortNoFindsEachListedPortAndNoOther()
        ' Exact ports only: 5383 is listed but the default 5384 is not, and the neighbours 19, 81
        ' and 31338 are not.
        For Each port As Integer In {20, 80, 443, 5383, 8080, 31337}
            Assert.True(NETAudioSetup.NETAudioSetup.IsCommonPortNo(port), port.ToString())
        Next
        For Each port As Integer In {19, 81, 5384, 31338}
            Assert.False(NETAudioSetup.NETAudioSetup.IsCommonPortNo(port), port.ToString())
        Next
    End Sub

    <Fact>
    Public Sub AESDecryptGivesBackTheTextOnlyWithTheSamePassphrase()
        Using form As New NETAudioSetup.NETAudioSetup
            Dim encrypted As String = form.AES_Encrypt("ABC123", "one passphrase")
            Assert.NotEqual("ABC123", encrypted)
            Assert.Equal("ABC123", form.AES_Decrypt(encrypted, "one passphrase"))
            ' A wrong passphrase must yield other text. The test asserts only that it differs, not
            ' that the call fails.
            Assert.NotEqual("ABC123", form.AES_Decrypt(encrypted, "another passphrase"))
        End Using
    End Sub

End Class
