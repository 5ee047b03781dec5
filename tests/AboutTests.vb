Imports System.Net
Imports System.Net.Sockets
Imports Microsoft.Win32
Imports NETAudio

''' <summary>NETAudio.exe's jobs 14 to 16 (shared/JOBS.md) and CRegistry's answers.</summary>
Public Class AboutTests

    ''' <summary>
    ''' A key of its own beside the settings key, so the CRegistry tests can delete and recreate it
    ''' without disturbing the entries Install writes under SW_KEY.
    ''' </summary>
    Private Const TestKey As String = "SOFTWARE\DradeLia\NETAudio\Tests"

    <Fact>
    Public Sub Job14_TheLogoShowsAndCopiesTheStreamThenRestoresTheTitle()
        ' The saved port is 6100, yet the title and clipboard below show 6101: the stream address
        ' is one above the saved port number.
        Install("AutoPortNo=6100", "AudioEncoding=OGG")
        Using about As New AboutBox
            about.Show()
            Assert.Equal({"About", " Copyright © 2012, DradeLia Pty Ltd", " All Rights Reserved"}, {about.Text, Ctl(Of Label)(about, "LabelCopyright").Text, Ctl(Of Label)(about, "LabelCompanyName").Text})
            Assert.Contains("NETAudio", Ctl(Of TextBox)(about, "TextBoxDescription").Text)
            Dim address As String = AboutBox.GetIP4Address().ToString()
            Dim logo As PictureBox = Ctl(Of PictureBox)(about, "LogoPictureBox")
            ' The first click puts the stream address and encoding in the title and copies the
            ' http URL. The second click restores the plain title.
            Raise(logo, "OnClick", EventArgs.Empty)
            Assert.Equal("About   Audio Stream: " & address & ":6101   Audio Encoding: OGG", about.Text)
            Assert.Equal("http://" & address & ":6101", Clipboard.GetText())
            Raise(logo, "OnClick", EventArgs.Empty)
            Assert.Equal("About", about.Text)
            Ctl(Of Button)(about, "OKButton").PerformClick()
            Assert.False(about.Visible)
        End Using
        ' False lets the delete pass when the key is already gone. A fresh About box must still
        ' open, and keep its plain title, with no settings key at all.
        Registry.LocalMachine.DeleteSubKeyTree(SW_KEY, False)
        Using fresh As New AboutBox
            fresh.Show()
            Assert.Equal("About", fresh.Text)
        End Using
    End Sub

    <Fact>
    Public Sub Job15_CRegistryCreatesAKeyThenWritesAndReadsItsEntries()
        ' Starts from no key, so CreateKey is tested on a missing key each time.
        Registry.LocalMachine.DeleteSubKeyTree(TestKey, False)
        Dim reg As New CRegistry
        Assert.True(reg.CreateKey("LM", TestKey))
        Assert.True(reg.SetValue("LM", TestKey, "Port", 5384))
        ' An Integer written with SetValue comes back from GetValue as the text "5384".
        Assert.Equal("5384", reg.GetValue("LM", TestKey, "Port"))
    End Sub

    <Fact>
    Public Sub CRegistryAnswersZeroForAMissingEntryAndEmptyOrFalseForAMissingKeyOrUnknownRoot()
        Registry.LocalMachine.DeleteSubKeyTree(TestKey, False)
        Registry.LocalMachine.CreateSubKey(TestKey).Close()
        Dim reg As New CRegistry
        ' An entry missing from an existing key gives "0". A missing key, or a root name CRegistry
        ' does not take such as "HKLM" (it takes "LM"), gives "".
        Assert.Equal("0", reg.GetValue("LM", TestKey, "Port"))
        Assert.Equal("", reg.GetValue("LM", TestKey & "\Missing", "Port"))
        Assert.Equal("", reg.GetValue("HKLM", TestKey, "Port"))
        ' SetValue on a missing subkey answers False and, as the next line checks, does not create
        ' that key.
        Assert.False(reg.SetValue("LM", TestKey & "\Missing", "Port", "5384"))
        Assert.Null(Registry.LocalMachine.OpenSubKey(TestKey & "\Missing"))
    End Sub

    <Fact>
    Public Sub Job16_GetIP4AddressGivesThisHostsFirstIPv4Address()
        Dim addresses As IPAddress() = Dns.GetHostAddresses(Dns.GetHostName())
        ' The expected value is the first IPv4 address, else the first IPv6 one, else Nothing when
        ' the host has neither. So GetIP4Address is held to the same fallback.
        Dim first As IPAddress = If(addresses.FirstOrDefault(Function(a) a.AddressFamily = AddressFamily.InterNetwork), addresses.FirstOrDefault(Function(a) a.AddressFamily = AddressFamily.InterNetworkV6))
        Assert.Equal(first, AboutBox.GetIP4Address())
    End Sub

End Class
