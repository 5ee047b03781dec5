' Stand-in for Windows' control.exe (the Control Panel): it only says which applet it was asked to open.
Module Control

    Sub Main(ByVal args() As String)
        Console.WriteLine("control.exe: open the Control Panel applet " & String.Join(" ", args))
    End Sub

End Module
