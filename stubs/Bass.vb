' Stand-in for Bass.Net (Un4seen.Bass, Un4seen.BassWasapi), which no registry here serves and whose
' WASAPI needs Windows' audio devices. The devices stand for this machine's: they are read afresh on
' each call from WasapiDevices.txt in the program's folder, one device a line: its name, "|", then its
' flags "enabled" and "loopback", comma-separated.
Namespace Un4seen.Bass

    Public NotInheritable Class BassNet

        ' The real call only hides the library's own start-up banner; there is none here.
        Public Shared Sub Registration(ByVal eMail As String, ByVal registrationKey As String)
        End Sub

    End Class

End Namespace

Namespace Un4seen.BassWasapi

    Public Class BASS_WASAPI_DEVICEINFO
        Public name As String = ""
        Public IsEnabled As Boolean
        Public IsLoopback As Boolean
    End Class

    Public NotInheritable Class BassWasapi

        ' Fills info for device number device and answers True; False past the last device.
        Public Shared Function BASS_WASAPI_GetDeviceInfo(ByVal device As Integer, ByVal info As BASS_WASAPI_DEVICEINFO) As Boolean
            Dim devices() As String = System.IO.File.ReadAllLines(System.IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WasapiDevices.txt"))
            If device < 0 Or device >= devices.Length Then Return False
            Dim parts() As String = devices(device).Split("|"c)
            Dim flags() As String = If(parts.Length > 1, parts(1).Split(","c).Select(Function(flag) flag.Trim()).ToArray(), New String() {})
            info.name = parts(0).Trim()
            info.IsEnabled = flags.Contains("enabled")
            info.IsLoopback = flags.Contains("loopback")
            Return True
        End Function

    End Class

End Namespace
