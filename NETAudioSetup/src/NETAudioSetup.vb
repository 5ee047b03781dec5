Imports System.Drawing.Drawing2D
Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports System.Net
Imports System.IO
Imports System.Xml
Imports System.Security.Cryptography
Imports Microsoft.Win32.TaskScheduler

''' <summary>
''' Settings form for the NETAudio streamer. It lists loopback speaker devices and keeps the port,
''' name, encoding and speaker choices under SW_KEY. It also handles the licence file and
''' registration, and on confirmation either launches the streamer or logs the user off.
''' </summary>
Public Class NETAudioSetup

    ''' <summary>
    ''' Wrapper used for every settings read and write in this form. Each call passes "LM" and
    ''' SW_KEY, and the code treats an empty string from GetValue as a value that has not been
    ''' written yet.
    ''' </summary>
    Dim myReg As New CRegistry
    ''' <summary>
    ''' Registry path, relative to the "LM" hive, under which each setting of this form is stored.
    ''' </summary>
    Public Const SW_KEY As String = "SOFTWARE\DradeLia\NETAudio\Settings"

    Public AnalogDeviceNo As Integer
    ''' <summary>
    ''' 99 means no enabled loopback device without "digital" in its name was found. Load and
    ''' DefaultButton_Click test for it and then fall back to list index 0.
    ''' </summary>
    Public AnalogDevicePosn As Integer = 99
    Public DigitalDeviceNo As Integer
    ''' <summary>
    ''' Set by OKButton_Click once its checks pass. While it is False, FormClosing cancels the close
    ''' and runs its own validation first.
    ''' </summary>
    Public ValidSettings As Boolean = False
    Public ValidLicence As Boolean = False

    ''' <summary>
    ''' Maps a SpeakersListBox index to the WASAPI device number found during enumeration, so
    ''' skipped devices do not shift the list. It holds indexes 0 to 30.
    ''' </summary>
    Public AudioDevicesNo(30) As Integer
    Public AudioDevicesPosn(30) As Integer
    Public Msgtext As String
    ''' <summary>
    ''' Set in Load. It is False on the first run, when the prompt offers OK/Cancel and then
    ''' launches the streamer, and True afterwards, when the prompt offers Yes/No/Cancel and Yes
    ''' logs the user off. Msgtext holds the matching prompt text.
    ''' </summary>
    Public ReStart As Boolean = True

    Public Shared startingUP As Boolean = True
    Public Shared clientLicence As String = ""
    Public Shared CRLF As String = vbLf & vbCr
    ''' <summary>
    ''' Flag bits matching the Win32 EWX_* options for the first argument of ExitWindowsEx. LogOff
    ''' is zero, so passing it alone requests a plain log off.
    ''' </summary>
    <Flags()> Public Enum ExitWindows As UInteger
        LogOff = 0
        ShutDown = 1
        Reboot = 2
        PowerOff = 8
        RestartApps = 64
        Force = 4
        ForceIfHung = 16
    End Enum
    ''' <summary>
    ''' ExactSpelling is used because user32 exports ExitWindowsEx under exactly this name, with no
    ''' A or W suffix. The function returns nonzero when the request is accepted.
    ''' </summary>
    <System.Runtime.InteropServices.DllImport("user32", CharSet:=Runtime.InteropServices.CharSet.Ansi, _
    ExactSpelling:=True, SetLastError:=True)> _
        Public Shared Function ExitWindowsEx(ByVal dwOptions As Integer, ByVal dwReserved As Integer) As Integer
    End Function

    Private Sub NETAudioSetup_Shown(sender As Object, e As EventArgs) Handles MyBase.Shown

    End Sub

    ''' <summary>
    ''' Runs once before the form shows. It checks for Administrator, centres the form, fills the
    ''' speaker list, seeds missing registry defaults, loads saved settings into the controls, then
    ''' checks or acquires the licence. The splash form Start shows progress text and is hidden
    ''' before any message box.
    ''' </summary>
    Private Sub NETAudioSetup_Load(sender As Object, e As EventArgs) Handles MyBase.Load
        Dim diWasapi As Un4seen.BassWasapi.BASS_WASAPI_DEVICEINFO
        Dim DeviceCount As Integer
        Dim i As Integer
        Dim h As Integer
        Dim w As Integer
        Dim ScreenSize As Rectangle

        ' Without Administrator rights the process stops here through End, before any registry
        ' value is written.
        If Not (My.User.IsInRole(ApplicationServices.BuiltInRole.Administrator)) Then
            Start.Hide()
            MsgBox("Run NETAudio Setup by an Administrator." & CRLF & CRLF & _
                   "Right-Button Click on the NETAudio icon then choose:" & CRLF & CRLF & "Run as admininstrator", MsgBoxStyle.Information, "NETAudio Setup")
            End
        End If
        ScreenSize = Screen.PrimaryScreen.Bounds
        w = ScreenSize.Width
        h = ScreenSize.Height
        ' Centres the form on the primary screen. With a 1920x1080 screen and an 800x600 form, x =
        ' 1120 and y = 480, giving a location of (560, 240).
        Dim x As Integer = w - Me.Width
        Dim y As Integer = h - Me.Height
        Me.Location = New Drawing.Point(x / 2, y / 2)

        Start.StartLabel.Text = "Starting Up.."

        Un4seen.Bass.BassNet.Registration("<BASS-REGISTRATION-EMAIL>", "<BASS-REGISTRATION-KEY>")

        diWasapi = New Un4seen.BassWasapi.BASS_WASAPI_DEVICEINFO
        ' DeviceCount walks every WASAPI device number until BASS_WASAPI_GetDeviceInfo returns
        ' False past the last one. i counts only the devices that are added to the list.
        DeviceCount = 0
        i = 0
        ' Enumerate the audio Out
        While Un4seen.BassWasapi.BassWasapi.BASS_WASAPI_GetDeviceInfo(DeviceCount, diWasapi) = True
            ' Only devices that are both enabled and loopback are listed.
            If diWasapi.IsEnabled And diWasapi.IsLoopback Then
                ' add the device to the list box
                If Not (InStr(LCase(diWasapi.name), "digital") <> 0) Then
                    AnalogDeviceNo = DeviceCount
                    AnalogDevicePosn = i
                End If
                SpeakersListBox.Items.Add(diWasapi.name)
                ' Example: if devices 0 and 1 are skipped and device 2 is the first one listed,
                ' AudioDevicesNo(0) = 2.
                AudioDevicesNo(i) = DeviceCount
                AudioDevicesPosn(i) = DeviceCount
                i += 1
            End If
            DeviceCount += 1
        End While
        ' With no listed device the setup cannot continue, so the process ends after the message.
        If i <= 0 Then
            Start.Hide()
            MsgBox("No speaker outputs found..." & CRLF & CRLF & _
                   "Please contact our Helpdesk:" & CRLF & CRLF & "www.dradelia.com", MsgBoxStyle.Critical, "NETAudio Setup")
            End
        End If
        Start.StartLabel.Text = "Starting Up..."
        ' FirstRun is empty only before the first run. That run registers the logon task and sets
        ' ReStart to False; the write just after this block stores False, so later runs take the
        ' Else branch.
        If myReg.GetValue("LM", SW_KEY, "FirstRun") = "" Then
            myReg.SetValue("LM", SW_KEY, "FirstRun", True)
            PlaceInStartup()
            ReStart = False
            Msgtext = "The NETAudio Streamer will be started with new settings"
        Else
            ReStart = True
            Msgtext = "The NETAudio Streamer needs to be re-started with the new settings." & CRLF & CRLF & _
                      "You'll be logged off, so just log back on again." & CRLF & CRLF & _
                      "Would you like to re-start now?"
        End If
        myReg.SetValue("LM", SW_KEY, "FirstRun", False)

        ' Each following block seeds a default only when the value is missing, so choices saved
        ' earlier are kept. AutoPortNo is seeded only when AutoPort is also missing.
        If myReg.GetValue("LM", SW_KEY, "AutoStart") = "" Then
            myReg.SetValue("LM", SW_KEY, "AutoStart", True)
        End If
        If myReg.GetValue("LM", SW_KEY, "AutoPort") = "" Then
            myReg.SetValue("LM", SW_KEY, "AutoPort", True)
            AutoPort.Checked = True
            If myReg.GetValue("LM", SW_KEY, "AutoPortNo") = "" Then
                myReg.SetValue("LM", SW_KEY, "AutoPortNo", "5384")
                AutoPortText.Text = "5384"
            End If
        End If
        If myReg.GetValue("LM", SW_KEY, "AutoName") = "" Then
            myReg.SetValue("LM", SW_KEY, "AutoName", True)
            AutoName.Checked = True
            If myReg.GetValue("LM", SW_KEY, "AutoNameText") = "" Then
                AutoNameText.Text = LCase(My.Computer.Name)
                myReg.SetValue("LM", SW_KEY, "AutoNameText", AutoNameText.Text)
            End If
        End If
        If AnalogDevicePosn <> 99 Then
            ' A stored position is kept only if it still indexes the list. For example, a stored
            ' "3" with two listed devices is replaced by the analog default, since the device set
            ' may have changed since it was saved.
            If myReg.GetValue("LM", SW_KEY, "SpeakerDevicePosn") = "" OrElse Convert.ToInt32(myReg.GetValue("LM", SW_KEY, "SpeakerDevicePosn")) >= SpeakersListBox.Items.Count Then
                myReg.SetValue("LM", SW_KEY, "SpeakerDevicePosn", AnalogDevicePosn.ToString)
                myReg.SetValue("LM", SW_KEY, "SpeakerDeviceNo", AnalogDeviceNo.ToString)
                SpeakersListBox.SelectedIndex = AnalogDevicePosn
            Else
                SpeakersListBox.SelectedIndex = Convert.ToInt32(myReg.GetValue("LM", SW_KEY, "SpeakerDevicePosn"))
            End If
        Else
            ' No analog device was found, so the first listed device becomes the selection.
            myReg.SetValue("LM", SW_KEY, "SpeakerDevicePosn", "0")
            myReg.SetValue("LM", SW_KEY, "SpeakerDeviceNo", AudioDevicesNo(0).ToString)
            SpeakersListBox.SelectedIndex = 0
        End If
        If myReg.GetValue("LM", SW_KEY, "AudioEncoding") = "" Then
            myReg.SetValue("LM", SW_KEY, "AudioEncoding", "AAC")
            EncodingAAC.Checked = True
        Else
            Dim Audio_Encode As String
            Audio_Encode = myReg.GetValue("LM", SW_KEY, "AudioEncoding")
            ' An unrecognised stored value leaves both encoding buttons unchecked.
            Select Case Audio_Encode
                Case Is = "AAC"
                    EncodingAAC.Checked = True
                Case Is = "OGG"
                    EncodingOGG.Checked = True
            End Select
        End If
        ' The stored strings are converted implicitly. A Boolean written earlier comes back as
        ' text such as "True", which VB converts back to a Boolean for Checked.
        AutoPort.Checked = myReg.GetValue("LM", SW_KEY, "AutoPort")
        AutoPortText.Text = myReg.GetValue("LM", SW_KEY, "AutoPortNo")

        AutoName.Checked = myReg.GetValue("LM", SW_KEY, "AutoName")
        ' With automatic naming on, the box shows the current computer name in lower case rather
        ' than the stored text, so a renamed computer is picked up.
        If Not AutoName.Checked Then
            AutoNameText.Text = myReg.GetValue("LM", SW_KEY, "AutoNameText")
        Else
            AutoNameText.Text = LCase(My.Computer.Name)
        End If

        Start.StartLabel.Text = "Starting Up...."
        ' Licence check: the computer fingerprint is encrypted with a fixed passphrase, and an
        ' existing sw.lic must decrypt back to exactly the same fingerprint. AES_Decrypt returns
        ' an empty string on any failure, so an unreadable or altered file also counts as a
        ' mismatch.
        Dim ComputerIDval As String = ComputerID.FingerPrint.Value()
        Dim encrypted As String = AES_Encrypt(ComputerIDval, "<LICENCE-PASSPHRASE>")
        Dim decrypted As String = AES_Decrypt(encrypted, "<LICENCE-PASSPHRASE>")
        ' The licence file lives beside the executable, in the application base directory.
        Dim filePath As String = AppDomain.CurrentDomain.BaseDirectory & "sw.lic"

        If File.Exists(filePath) Then
            Dim objReader As New System.IO.StreamReader(filePath)
            Dim licence_e As String = objReader.ReadToEnd
            objReader.Close()

            Dim licence As String = AES_Decrypt(licence_e, "<LICENCE-PASSPHRASE>")
            ' On a mismatch only a message is shown; the setup form still continues to load.
            If licence <> ComputerIDval Then
                ValidLicence = False
                Start.Hide()
                MsgBox("An incorrect licencing configuration was found, contact our Helpdesk.", MsgBoxStyle.OkOnly, Nothing)
            End If
        Else
            Start.Hide()
            ' With no licence file the user may register. An empty reply, which is also what
            ' Cancel returns from InputBox, skips registration and leaves ValidLicence False.
            Dim strReply As String = InputBox("Press OK to Register" & CRLF & CRLF & _
                                              "Enter: PayPal TranactionID OR SoftwareID" & CRLF & CRLF & _
                                              "or press Cancel to evaluate", "NETAudio Registration", "")
            ValidLicence = False
            If strReply <> "" Then
                ' Register returns either one of the server's bracketed tokens or a ready-made
                ' message. Messages fall through to Case Else and are shown as they are.
                Dim action As String = Register(strReply, ComputerIDval)
                Select Case action
                    Case = "<REGISTERED>", "<RE-REGISTERED>"
                        ValidLicence = True
                        ' The stored licence is the encrypted fingerprint itself, which the check
                        ' above decrypts and compares on the next run. The file is then marked
                        ' Hidden.
                        Dim licenceFile As New StreamWriter(filePath)
                        licenceFile.Write(encrypted)
                        licenceFile.Close()
                        Dim FileInfo As New FileInfo(filePath)
                        FileInfo.Attributes = System.IO.FileAttributes.Hidden
                        ValidLicence = True
                        MsgBox("NETAudio is now Registered for your computer" & CRLF & CRLF & "Thank you!", MsgBoxStyle.Information, "NETAudio Registration")
                    Case = "<NO-MORE-LICENCES>"
                        MsgBox("You have Registered all the Licences available, purchase more from http://www.dradelia.com", MsgBoxStyle.Critical, "NETAudio Registration")
                    Case = "<NOT-FOUND>" 'The purchased software was not found
                        MsgBox("The ID Entered was not found, please check and re-start to Register.", MsgBoxStyle.Exclamation, "NETAudio Registration")
                    Case = "<MISMATCH>"
                        MsgBox("The ID Entered is not for NETAudio, please check and re-start to Register.", MsgBoxStyle.Exclamation, "NETAudio Registration")
                    Case = "<CANCELLED>"
                        MsgBox("This Licence has been cancelled, please contact our Helpdesk.", MsgBoxStyle.Critical, "NETAudio Registration")
                    Case = "<ERROR>"
                        MsgBox("Licence validation failure, please contact our Helpdesk.", MsgBoxStyle.Critical, "NETAudio Registration")
                    Case = "<NOT-HTTPS>"
                        MsgBox("Registration is not via HTTPS, please contact our Helpdesk.", MsgBoxStyle.Critical, "NETAudio Registration")
                    Case Else
                        MsgBox(action, MsgBoxStyle.OkOnly, Nothing)
                End Select
            End If
        End If

    End Sub

    ''' <summary>
    ''' Close guard: while ValidSettings is False the close is cancelled and the same checks as the
    ''' OK button run. It also checks that the port after the chosen one is not in the common-port
    ''' list, hence the upper bound of 65534. Only a No answer lets the close proceed.
    ''' </summary>
    Private Sub NETAudioSetup_FormClosing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.FormClosing

        Dim response As MsgBoxResult

        If Not ValidSettings Then
            e.Cancel = True
            If AutoNameText.Text = "" Then
                MessageBox.Show("Enter a Name using (letters/numbers/hyphen)", "Computer Name", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                AutoNameText.Focus()
            Else
                If AutoPortText.Text = "" Then
                    MessageBox.Show("Enter a Port between 1 and 65534", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    AutoPortText.Focus()
                Else
                    Dim PortNo As Integer
                    ' The port box accepts only digits through AllowNumericKeyPress, so the text
                    ' is expected to parse as a number.
                    PortNo = Convert.ToInt32(AutoPortText.Text)
                    If PortNo < 1 Or PortNo > 65534 Then
                        MessageBox.Show("Enter a Port between 1 and 65534", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        AutoPortText.Focus()
                    Else
                        If IsCommonPortNo(PortNo) Then
                            MessageBox.Show("Port entered may already be in use", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                            AutoPortText.Focus()
                        Else
                            ' Example: 5382 is not in the list but 5383 is, so 5382 is rejected
                            ' here. The default 5384 passes both checks.
                            If IsCommonPortNo(PortNo + 1) Then
                                MessageBox.Show("Port entered may already be in use", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                                AutoPortText.Focus()
                            Else
                                ' Settings are written only after every check passes. The speaker
                                ' and encoding values were already written by their click
                                ' handlers.
                                myReg.SetValue("LM", SW_KEY, "AutoPort", AutoPort.Checked.ToString)
                                myReg.SetValue("LM", SW_KEY, "AutoPortNo", AutoPortText.Text)
                                myReg.SetValue("LM", SW_KEY, "AutoName", AutoName.Checked.ToString)
                                myReg.SetValue("LM", SW_KEY, "AutoNameText", AutoNameText.Text)
                                If ReStart Then
                                    response = MessageBox.Show(Msgtext, "NETAudio Settings", MessageBoxButtons.YesNoCancel)
                                Else
                                    response = MessageBox.Show(Msgtext, "NETAudio Settings", MessageBoxButtons.OKCancel)
                                End If

                                ' Cancel keeps the form open; No keeps the saved settings and lets
                                ' the form close.
                                If response = MsgBoxResult.Cancel Then
                                    e.Cancel = True
                                ElseIf response = MsgBoxResult.No Then
                                    e.Cancel = False
                                Else
                                    If response = MsgBoxResult.Yes Or MsgBoxResult.Ok Then
                                        ' On the first run the streamer is launched from the
                                        ' application directory and the setup ends. On later runs
                                        ' the user is logged off, as the prompt text announces.
                                        If Not ReStart Then
                                            Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "NETAudio.exe"))
                                            End
                                        End If
                                        ExitWindowsEx(ExitWindows.LogOff, 4)
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        Else

        End If
    End Sub

    Private Sub AboutHelp_Click(sender As Object, e As EventArgs) Handles AboutHelp.Click
        Dim NETAudioAboutBox As New AboutBox
        NETAudioAboutBox.ShowDialog()
    End Sub

    ''' <summary>
    ''' Runs the same checks as the close guard, except the port-plus-one test, with a range of 1 to
    ''' 65535. ValidSettings is set before the prompt, so Me.Close on No goes straight through
    ''' FormClosing without a second round of checks or prompts.
    ''' </summary>
    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Dim response As MsgBoxResult
        If AutoNameText.Text = "" Then
            MessageBox.Show("Enter a Name using (letters/numbers/hyphen)", "Computer Name", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
            AutoNameText.Focus()
        Else
            If AutoPortText.Text = "" Then
                MessageBox.Show("Enter a Port between 1 and 65535", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                AutoPortText.Focus()
            Else
                Dim PortNo As Integer
                PortNo = Convert.ToInt32(AutoPortText.Text)
                If PortNo < 1 Or PortNo > 65535 Then
                    MessageBox.Show("Enter a Port between 1 and 65535", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                    AutoPortText.Focus()
                Else
                    If IsCommonPortNo(PortNo) Then
                        MessageBox.Show("Port entered may already be in use", "TCP Port Number", MessageBoxButtons.OK, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
                        AutoPortText.Focus()
                    Else
                        myReg.SetValue("LM", SW_KEY, "AutoPort", AutoPort.Checked.ToString)
                        myReg.SetValue("LM", SW_KEY, "AutoPortNo", AutoPortText.Text)
                        myReg.SetValue("LM", SW_KEY, "AutoName", AutoName.Checked.ToString)
                        myReg.SetValue("LM", SW_KEY, "AutoNameText", AutoNameText.Text)
                        ValidSettings = True
                        If ReStart Then
                            response = MessageBox.Show(Msgtext, "NETAudio Settings", MessageBoxButtons.YesNoCancel)
                        Else
                            response = MessageBox.Show(Msgtext, "NETAudio Settings", MessageBoxButtons.OKCancel)
                        End If

                        ' Cancel returns to the form, but ValidSettings stays True, so a later
                        ' close needs no further confirmation.
                        If response = MsgBoxResult.Cancel Then
                            Exit Sub
                        Else
                            If response = MsgBoxResult.No Then
                                Me.Close()
                            Else
                                If response = MsgBoxResult.Yes Or MsgBoxResult.Ok Then
                                    If Not ReStart Then
                                        Process.Start(IO.Path.Combine(My.Application.Info.DirectoryPath, "NETAudio.exe"))
                                        End
                                    End If
                                    ExitWindowsEx(ExitWindows.LogOff, 4)
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

    End Sub

    Private Sub SettingsButton_Click(sender As Object, e As EventArgs) Handles SettingsButton.Click
        ' Opens the Windows Sound control panel without waiting for it, then returns focus to OK.
        Shell("control.exe mmsys.cpl", AppWinStyle.NormalFocus, False)
        OKButton.Focus()
    End Sub

    ''' <summary>
    ''' Registers a Task Scheduler task that starts NETAudio.exe from the application directory 22
    ''' seconds after a member of the Users group logs on, at the highest run level. Battery
    ''' conditions do not stop it, parallel instances are allowed and the execution limit is 999
    ''' days. Load calls it only on the first run.
    ''' </summary>
    Public Shared Sub PlaceInStartup()
        ' Get a service instance
        Dim ts As New TaskService()

        Dim td As TaskDefinition = ts.NewTask()
        Dim Trigger_logon As LogonTrigger
        td.RegistrationInfo.Description = "NETAudio Start-up"
        td.RegistrationInfo.Author = "DradeLia Pty Ltd"
        td.RegistrationInfo.Description = "Scheduler for NETAudio Start-up"
        td.Principal.RunLevel = TaskRunLevel.Highest
        td.Principal.GroupId = "Users"
        td.Principal.LogonType = TaskLogonType.Group
        td.Actions.Add(New ExecAction(AppDomain.CurrentDomain.BaseDirectory() & "NETAudio.exe", Nothing, Nothing))
        Trigger_logon = td.Triggers.Add(New LogonTrigger)
        Trigger_logon.Delay = TimeSpan.FromSeconds(22)
        td.Settings.DisallowStartIfOnBatteries = False
        td.Settings.StopIfGoingOnBatteries = False
        td.Settings.MultipleInstances = TaskInstancesPolicy.Parallel
        td.Settings.AllowDemandStart = True
        td.Settings.StartWhenAvailable = True
        td.Settings.ExecutionTimeLimit = TimeSpan.FromDays(999)


        ' Registered under a subfolder path of the root task folder; the service instance is
        ' disposed after registration.
        ts.RootFolder.RegisterTaskDefinition("\DradeLia\NETAudio Start-up", td)
        ts.Dispose()


    End Sub
    Private Sub Analog_CheckedChanged(sender As Object, e As EventArgs)

    End Sub

    Private Sub Digital_CheckedChanged(sender As Object, e As EventArgs)

    End Sub
    Private Sub Analog_Click(sender As Object, e As EventArgs)
        myReg.SetValue("LM", SW_KEY, "Speakers", "Analog")
        myReg.SetValue("LM", SW_KEY, "SpeakersDevice", AnalogDeviceNo.ToString)
    End Sub
    Private Sub Digital_Click(sender As Object, e As EventArgs)
        myReg.SetValue("LM", SW_KEY, "Speakers", "Digital")
        myReg.SetValue("LM", SW_KEY, "SpeakersDevice", DigitalDeviceNo.ToString)
    End Sub
    ''' <summary>
    ''' The name box is editable only while automatic naming is off.
    ''' </summary>
    Private Sub AutoName_CheckedChanged(sender As Object, e As EventArgs) Handles AutoName.CheckedChanged
        If AutoName.Checked Then
            AutoNameText.Enabled = False
        Else
            AutoNameText.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Click runs after the CheckBox has toggled, so Checked holds the new state. Turning automatic
    ''' naming on stores the lower-case computer name. Turning it off stores the current text, then
    ''' clears and focuses the box so the user can type a new name.
    ''' </summary>
    Private Sub AutoName_Click(sender As Object, e As EventArgs) Handles AutoName.Click
        If AutoName.Checked Then
            myReg.SetValue("LM", SW_KEY, "AutoName", True)
            AutoNameText.Text = LCase(My.Computer.Name)
            myReg.SetValue("LM", SW_KEY, "AutoNameText", AutoNameText.Text)
        Else
            myReg.SetValue("LM", SW_KEY, "AutoName", False)
            myReg.SetValue("LM", SW_KEY, "AutoNameText", AutoNameText.Text)
        End If
        ' If the box was already empty, the user is told what to enter instead of the box being
        ' cleared.
        If Not AutoName.Checked Then
            If AutoNameText.Text = "" Then
                MsgBox("Enter a Name using (letters/numbers/hyphen)", MsgBoxStyle.Information, "NETAudio Setup")
            Else
                AutoNameText.Text = ""
            End If
            AutoNameText.Focus()
        End If

    End Sub
    Private Sub AutoPort_CheckedChanged(sender As Object, e As EventArgs) Handles AutoPort.CheckedChanged
        If AutoPort.Checked Then
            AutoPortText.Enabled = False
        Else
            AutoPortText.Enabled = True
        End If
    End Sub
    ''' <summary>
    ''' Mirrors AutoName_Click: checking restores the default port 5384, and unchecking stores the
    ''' current text and then clears the box for a new port.
    ''' </summary>
    Private Sub AutoPort_Click(sender As Object, e As EventArgs) Handles AutoPort.Click
        If AutoPort.Checked Then
            AutoPortText.Text = "5384"
            myReg.SetValue("LM", SW_KEY, "AutoPort", True)
            myReg.SetValue("LM", SW_KEY, "AutoPortNo", AutoPortText.Text)
        Else
            myReg.SetValue("LM", SW_KEY, "AutoPort", False)
            myReg.SetValue("LM", SW_KEY, "AutoPortNo", AutoPortText.Text)
        End If
        If Not AutoPort.Checked Then
            If AutoPortText.Text = "" Then
                MsgBox("Enter a Port", MsgBoxStyle.Information, "NETAudio Setup")
            Else
                AutoPortText.Text = ""
            End If
            AutoPortText.Focus()
        End If

    End Sub
    Private Sub EncodingAAC_CheckedChanged(sender As Object, e As EventArgs) Handles EncodingAAC.CheckedChanged

    End Sub
    ''' <summary>
    ''' The encoding choice is written to the registry on each click, not when OK is pressed.
    ''' </summary>
    Private Sub EncodingAAC_Click(sender As Object, e As EventArgs) Handles EncodingAAC.Click
        myReg.SetValue("LM", SW_KEY, "AudioEncoding", "AAC")
    End Sub
    Private Sub EncodingOGG_CheckedChanged(sender As Object, e As EventArgs) Handles EncodingOGG.CheckedChanged

    End Sub
    Private Sub EncodingOGG_Click(sender As Object, e As EventArgs) Handles EncodingOGG.Click
        myReg.SetValue("LM", SW_KEY, "AudioEncoding", "OGG")
    End Sub
    ''' <summary>
    ''' KeyPress filter for the port box: Backspace passes, and any other non-digit is swallowed by
    ''' setting Handled. Enter first moves focus to the OK button and is then swallowed as a
    ''' non-digit.
    ''' </summary>
    Private Sub AllowNumericKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AutoPortText.KeyPress
        Dim objTextBox As System.Windows.Forms.TextBox
        Dim strAllowableChars As String
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = False : Return
        If e.KeyChar = ChrW(Keys.Enter) Then
            OKButton.Focus()
        End If
        objTextBox = CType(sender, System.Windows.Forms.TextBox)
        strAllowableChars = "1234567890"
        If strAllowableChars.IndexOf(e.KeyChar) = -1 Then
            e.Handled = True
        Else
            If Not e.Handled And objTextBox.Text.Length = 0 Then
            End If
        End If
    End Sub
    ''' <summary>
    ''' Looks up PortNo in a fixed list. OK and the close guard use it to reject ports the list
    ''' contains.
    ''' </summary>
    Public Shared Function IsCommonPortNo(ByVal PortNo As Integer) As Boolean
        Dim Success As Boolean
        Success = False
        ' The list must stay in ascending order, because Array.BinarySearch below gives correct
        ' results only on sorted data; insert new entries in order.
        Dim Ports() As Integer = {20, _
                                  21, _
                                  22, _
                                  23, _
                                  25, _
                                  43, _
                                  53, _
                                  70, _
                                  79, _
                                  80, _
                                  88, _
                                  107, _
                                  109, _
                                  110, _
                                  115, _
                                  119, _
                                  123, _
                                  135, _
                                  137, _
                                  138, _
                                  139, _
                                  143, _
                                  152, _
                                  161, _
                                  194, _
                                  220, _
                                  311, _
                                  384, _
                                  389, _
                                  401, _
                                  443, _
                                  445, _
                                  464, _
                                  520, _
                                  531, _
                                  532, _
                                  543, _
                                  544, _
                                  546, _
                                  547, _
                                  587, _
                                  593, _
                                  631, _
                                  666, _
                                  901, _
                                  989, _
                                  990, _
                                  993, _
                                  995, _
                                  1243, _
                                  1352, _
                                  1433, _
                                  1494, _
                                  1521, _
                                  1664, _
                                  2049, _
                                  3306, _
                                  4000, _
                                  5010, _
                                  5190, _
                                  5332, _
                                  5353, _
                                  5383, _
                                  5800, _
                                  5900, _
                                  6000, _
                                  6001, _
                                  6699, _
                                  6777, _
                                  7070, _
                                  7778, _
                                  8080, _
                                  8081, _
                                  26000, _
                                  27010, _
                                  27960, _
                                  31337}

        ' BinarySearch returns the index when the value is found and a negative number otherwise.
        ' For example, 8080 gives a non-negative index (True) and 5384 a negative one (False).
        Dim Port_Search As Integer = Array.BinarySearch(Ports, PortNo)

        If Port_Search >= 0 Then
            Success = True
        End If

        Return Success
    End Function
    ''' <summary>
    ''' KeyPress filter for the name box: it replaces the typed character with its lower-case form,
    ''' so typing "A" inserts "a". It swallows anything other than a-z, 0-9 and hyphen. Backspace
    ''' passes; Enter moves focus to OK and is then swallowed.
    ''' </summary>
    Private Sub AllowCharKeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles AutoNameText.KeyPress
        Dim objTextBox As System.Windows.Forms.TextBox
        Dim strAllowableChars As String
        If e.KeyChar = ChrW(Keys.Back) Then e.Handled = False : Return
        If e.KeyChar = ChrW(Keys.Enter) Then
            OKButton.Focus()
        End If
        objTextBox = CType(sender, System.Windows.Forms.TextBox)
        strAllowableChars = "abcdefghijklmnopqrstuvwxyz1234567890-"
        e.KeyChar = LCase(e.KeyChar)
        If strAllowableChars.IndexOf(LCase(e.KeyChar)) = -1 Then
            e.Handled = True
        Else
            If Not e.Handled And objTextBox.Text.Length = 0 Then

            End If
        End If
    End Sub
    Private Sub AutoPortText_TextChanged(sender As Object, e As EventArgs) Handles AutoPortText.TextChanged

    End Sub

    ''' <summary>
    ''' Restores the defaults: the analog speaker (or the first listed device), automatic port,
    ''' automatic name and AAC. Setting Checked in code does not raise Click, so each Click handler
    ''' is called directly to write its registry values.
    ''' </summary>
    Private Sub DefaultButton_Click(sender As Object, e As EventArgs) Handles DefaultButton.Click
        If AnalogDevicePosn <> 99 Then
            myReg.SetValue("LM", SW_KEY, "SpeakerDevicePosn", AnalogDevicePosn.ToString)
            myReg.SetValue("LM", SW_KEY, "SpeakerDeviceNo", AnalogDeviceNo.ToString)
            SpeakersListBox.SelectedIndex = AnalogDevicePosn
        Else
            myReg.SetValue("LM", SW_KEY, "SpeakerDevicePosn", "0")
            myReg.SetValue("LM", SW_KEY, "SpeakerDeviceNo", AudioDevicesNo(0).ToString)
            SpeakersListBox.SelectedIndex = 0
        End If
        AutoPort.Checked = True
        AutoPort_Click(sender, New System.EventArgs)
        AutoName.Checked = True
        AutoName_Click(sender, New System.EventArgs)
        EncodingAAC.Checked = True
        EncodingAAC_Click(sender, New System.EventArgs)
        OKButton.Focus()
    End Sub

    ''' <summary>
    ''' Encrypts the ASCII bytes of input with Rijndael in ECB mode and returns Base64, or an empty
    ''' string on any exception. The key comes from the MD5 digest of pass, and AES_Decrypt builds
    ''' it the same way, so the two must be changed together.
    ''' </summary>
    Public Function AES_Encrypt(ByVal input As String, ByVal pass As String) As String

        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim hash As Byte()
        Dim encrypted As String = ""
        Try
            ' The 16-byte digest is copied into the 32-byte key at offset 0 and again at offset
            ' 15, and the second copy overwrites byte 15.
            Dim kHash(31) As Byte

            hash = Hash_AES.ComputeHash(System.Text.Encoding.ASCII.GetBytes(pass))
            Array.Copy(hash, 0, kHash, 0, 16)
            Array.Copy(hash, 0, kHash, 15, 16)
            AES.Key = kHash
            AES.Mode = Security.Cryptography.CipherMode.ECB
            ' Padding is the class default, so a 20-character input becomes 32 bytes of ciphertext
            ' and 44 Base64 characters.
            Dim DESEncrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateEncryptor
            Dim Buffer As Byte() = System.Text.Encoding.ASCII.GetBytes(input)
            encrypted = Convert.ToBase64String(DESEncrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return encrypted

        Catch ex As Exception

            Return encrypted
        End Try
    End Function
    ''' <summary>
    ''' Reverses AES_Encrypt using the same key derivation. Invalid Base64, a wrong key or bad
    ''' padding raises an exception inside the Try and yields an empty string.
    ''' </summary>
    Public Function AES_Decrypt(ByVal input As String, ByVal pass As String) As String
        Dim AES As New System.Security.Cryptography.RijndaelManaged
        Dim Hash_AES As New System.Security.Cryptography.MD5CryptoServiceProvider
        Dim hash As Byte()
        Dim decrypted As String = ""
        Try
            Dim kHash(31) As Byte
            hash = Hash_AES.ComputeHash(System.Text.Encoding.ASCII.GetBytes(pass))
            Array.Copy(hash, 0, kHash, 0, 16)
            Array.Copy(hash, 0, kHash, 15, 16)
            AES.Key = kHash
            AES.Mode = Security.Cryptography.CipherMode.ECB
            Dim DESDecrypter As System.Security.Cryptography.ICryptoTransform = AES.CreateDecryptor
            Dim Buffer As Byte() = Convert.FromBase64String(input)
            decrypted = System.Text.Encoding.ASCII.GetString(DESDecrypter.TransformFinalBlock(Buffer, 0, Buffer.Length))
            Return decrypted
        Catch ex As Exception
            Return decrypted
        End Try

    End Function

    ''' <summary>
    ''' Sends the entered ID and the fingerprint to the registration service as query parameters of
    ''' a GET request. The response is returned only when it equals one of the known tokens; any
    ''' other body maps to a helpdesk message. Any exception, including an HTTP error status raised
    ''' by GetResponse, maps to a connectivity message.
    ''' </summary>
    Public Function Register(ByVal SoftwareID As String, ByVal ComputerID As String) As String
        Dim Registration_URL As String
        Dim responseData As String
        Dim strOutput As String = ""

        Registration_URL = "https://dradelia.com/73e7dg45FS36a/netaudio_register.php"
        Registration_URL &= "?software_id=" & SoftwareID
        Registration_URL &= "&computer_id=" & ComputerID
        Try
            Dim request As HttpWebRequest = CType(WebRequest.Create(Registration_URL), HttpWebRequest)
            request.Method = "GET"
            request.Accept = "text/xml"
            request.ContentType = "text/xml"

            Dim response As HttpWebResponse = CType(request.GetResponse(), HttpWebResponse)
            Dim reader As StreamReader = New StreamReader(response.GetResponseStream(), System.Text.Encoding.UTF8)
            responseData = reader.ReadToEnd()
            ' The whole body must equal a token exactly; surrounding whitespace or extra text
            ' counts as an unknown response.
            Select Case responseData
                Case "<REGISTERED>", "<NO-MORE-LICENCES>", "<NOT-FOUND>", "<CANCELLED>", "<RE-REGISTERED>", "<MISMATCH>", "<NOT-HTTPS>"
                    strOutput = responseData
                Case Else 'Display contact message
                    strOutput = "Licence validation failure, please contact our Helpdesk."
            End Select

        Catch e As Exception
            strOutput = "You must be connected to the Internet to Register, please check Network connectivity."
        End Try
        Return strOutput
    End Function

    ''' <summary>
    ''' Stores both the list position and the mapped WASAPI device number. Load later checks the
    ''' position against the list, and the device number comes from AudioDevicesNo.
    ''' </summary>
    Private Sub SpeakersListBox_Click(sender As Object, e As EventArgs) Handles SpeakersListBox.Click
        myReg.SetValue("LM", SW_KEY, "SpeakerDevicePosn", SpeakersListBox.SelectedIndex.ToString)
        myReg.SetValue("LM", SW_KEY, "SpeakerDeviceNo", AudioDevicesNo(SpeakersListBox.SelectedIndex).ToString)
    End Sub

    ''' <summary>
    ''' Closes the splash, shows this form and sets Opacity; Form clamps values above 1.0, so 100
    ''' means fully opaque.
    ''' </summary>
    Private Sub StartTimer_Tick(sender As Object, e As EventArgs)
        Start.Close()
        Show()
        Opacity = 100
    End Sub
End Class
