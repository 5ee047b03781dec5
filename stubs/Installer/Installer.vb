' Stand-in for the product's Windows installer step: where HKLM\SOFTWARE\DradeLia\NETAudio\Settings
' does not exist yet, it creates it with the entries NETAudioSetup reads, each an empty string
' ("" means not yet set; FirstRun "" means just installed).
Imports Microsoft.Win32

Module Installer

    Sub Main()
        Const SW_KEY As String = "SOFTWARE\DradeLia\NETAudio\Settings"
        If Registry.LocalMachine.OpenSubKey(SW_KEY) IsNot Nothing Then Return
        Using settings As RegistryKey = Registry.LocalMachine.CreateSubKey(SW_KEY)
            For Each entry As String In {"FirstRun", "AutoStart", "AutoPort", "AutoPortNo", "AutoName", "AutoNameText", "SpeakerDevicePosn", "AudioEncoding"}
                settings.SetValue(entry, "")
            Next
        End Using
    End Sub

End Module
