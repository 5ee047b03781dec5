Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>What the tests share: the installed settings key, the device list, the setup's start
''' as its application framework makes it, and the answers to its modal dialogs.</summary>
Module Ui

    Public Const SW_KEY As String = "SOFTWARE\DradeLia\NETAudio\Settings"
    Public ReadOnly Here As String = ProgramFolder()
    Public ReadOnly SampleDevices As String() = {"Speakers (HD Audio)|enabled,loopback", "Digital Output (HD Audio)|enabled,loopback", "Microphone (HD Audio)|enabled"}
    Public Shown As List(Of String)

    ''' <summary>The key as the installer leaves it (every entry ""), then the given "Entry=Value" pairs;
    ''' the sample device list, and no licence file nor task beside the tests.</summary>
    Sub Install(ParamArray entries As String())
        Registry.LocalMachine.DeleteSubKeyTree(SW_KEY, False)
        Using key As RegistryKey = Registry.LocalMachine.CreateSubKey(SW_KEY)
            For Each entry As String In {"FirstRun", "AutoStart", "AutoPort", "AutoPortNo", "AutoName", "AutoNameText", "SpeakerDevicePosn", "AudioEncoding"}
                key.SetValue(entry, "")
            Next
            For Each pair As String In entries
                key.SetValue(pair.Split("="c)(0), pair.Split("="c)(1))
            Next
        End Using
        Devices(SampleDevices)
        File.Delete(Path.Combine(Here, "sw.lic"))
        If Directory.Exists(Path.Combine(Here, "Tasks")) Then Directory.Delete(Path.Combine(Here, "Tasks"), True)
    End Sub

    ''' <summary>The test host's folder, ended by "/" as a program's own folder is: the product appends
    ''' file names to AppDomain.CurrentDomain.BaseDirectory.</summary>
    Private Function ProgramFolder() As String
        Dim setup As AppDomainSetup = CType(GetType(AppDomain).GetProperty("SetupInformationNoCopy", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(AppDomain.CurrentDomain), AppDomainSetup)
        setup.ApplicationBase = setup.ApplicationBase.TrimEnd("/"c) & "/"
        Return AppDomain.CurrentDomain.BaseDirectory
    End Function

    Sub Devices(ParamArray lines As String())
        File.WriteAllLines(Path.Combine(Here, "WasapiDevices.txt"), lines)
    End Sub

    Function Reg(entry As String) As String
        Return Registry.LocalMachine.OpenSubKey(SW_KEY).GetValue(entry, "").ToString()
    End Function

    ''' <summary>Each "Entry=Value" pair stands in the settings key.</summary>
    Sub AssertSaved(entries As String())
        For Each entry As String In entries
            Assert.Equal(entry, entry.Split("="c)(0) & "=" & Reg(entry.Split("="c)(0)))
        Next
    End Sub

    ''' <summary>Starts the setup as My.Application does: its splash screen Start shows, then the main
    ''' form NETAudioSetup loads with each dialog answered in turn (their texts land in Shown); the
    ''' splash closes after.</summary>
    Function StartSetup(answers As String(), Optional atSplash As Action(Of Form) = Nothing) As Form
        Dim app As Object = GetType(NETAudioSetup.NETAudioSetup).Assembly.GetType("NETAudioSetup.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing)
        Dim splash As Form = Made(app, "OnCreateSplashScreen", "SplashScreen")
        splash.Show()
        If atSplash IsNot Nothing Then atSplash(splash)
        Dim main As Form = Made(app, "OnCreateMainForm", "MainForm")
        Shown = Answering(Sub() main.Show(), answers)
        splash.Dispose()
        Return main
    End Function

    Private Function Made(app As Object, create As String, form As String) As Form
        Dim flags As BindingFlags = BindingFlags.NonPublic Or BindingFlags.Public Or BindingFlags.Instance
        app.GetType().GetMethod(create, flags).Invoke(app, Nothing)
        Return CType(app.GetType().GetProperty(form, flags).GetValue(app), Form)
    End Function

    ''' <summary>Runs action while a timer answers each modal dialog in turn: "Cancel" presses that button,
    ''' "OK:text" types text first. Returns each dialog's title and message; a dialog beyond the answers
    ''' fails the test.</summary>
    Function Answering(action As Action, ParamArray answers As String()) As List(Of String)
        Dim answered As New List(Of Form)
        Dim texts As New List(Of String)
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick,
            Sub()
                Dim dialog As Form = Application.OpenForms.Cast(Of Form).LastOrDefault(Function(f) f.Modal And f.Visible And Not answered.Contains(f))
                If dialog Is Nothing Then Return
                Dim message As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                texts.Add(dialog.Text & ": " & If(message Is Nothing, String.Join(" ", All(dialog).OfType(Of Label).Select(Function(l) l.Text)), message.GetValue(dialog)))
                Dim answer As String() = If(answered.Count < answers.Length, answers(answered.Count), "").Split(":"c)
                answered.Add(dialog)
                If answer.Length > 1 Then dialog.Controls.OfType(Of TextBox).First().Text = answer(1)
                Dim buttons As IEnumerable(Of Button) = All(dialog).OfType(Of Button)
                Dim button As Button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", "") = answer(0)), buttons.First())
                button.PerformClick()
            End Sub
        timer.Start()
        Try
            action()
        Finally
            timer.Dispose()
        End Try
        Assert.True(texts.Count <= answers.Length, "unanswered dialog: " & String.Join(" | ", texts))
        Return texts
    End Function

    Function All(parent As Control) As IEnumerable(Of Control)
        Return parent.Controls.Cast(Of Control).SelectMany(Function(c) {c}.Concat(All(c)))
    End Function

    Function Ctl(Of T As Control)(form As Form, name As String) As T
        Return CType(form.Controls.Find(name, True)(0), T)
    End Function

    ''' <summary>Raises a control's event as a user's action does: "OnClick", "OnKeyPress" and the like.</summary>
    Sub Raise(control As Control, method As String, e As EventArgs)
        control.GetType().GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {e.GetType()}, Nothing).Invoke(control, {e})
    End Sub

    ''' <summary>A user's click on a check box, which turns it.</summary>
    Sub Toggle(box As CheckBox)
        Raise(box, "OnClick", EventArgs.Empty)
    End Sub

End Module
