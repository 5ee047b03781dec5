Option Strict On

Imports System.Net

Public NotInheritable Class AboutBox

    Public Const SW_KEY As String = "SOFTWARE\DradeLia\NETAudio\Settings"

    Public Shared myReg As CRegistry = New CRegistry
    Public Shared AudioEncoding As String
    Public Shared IP_Address As String
    Public Shared AutoPortNo As String
    Public Shared Speakers As String
    Private Sub AboutBox_Load(sender As Object, e As EventArgs) Handles Me.Load
        ' Set the title of the form.
        Dim ApplicationTitle As String
        If My.Application.Info.Title <> "" Then
            ApplicationTitle = My.Application.Info.Title
        Else
            ApplicationTitle = System.IO.Path.GetFileNameWithoutExtension(My.Application.Info.AssemblyName)
        End If
        Me.Text = String.Format("About {0}", ApplicationTitle)

        Me.LabelCopyright.Text = " Copyright © 2012, DradeLia Pty Ltd"
        Me.LabelCompanyName.Text = " All Rights Reserved"


        ' The values are read once per load into shared fields, and the logo click uses whatever
        ' the latest load stored.
        AudioEncoding = CStr(myReg.GetValue("LM", SW_KEY, "AudioEncoding"))
        IP_Address = GetIP4Address().ToString
        ' The displayed port is the stored AutoPortNo plus one, so a stored "8000" shows and
        ' copies port 8001, and a missing entry ("0"), an empty one or a missing key ("") gives 1.
        AutoPortNo = (CInt(Val(myReg.GetValue("LM", SW_KEY, "AutoPortNo"))) + 1).ToString
        Speakers = CStr(myReg.GetValue("LM", SW_KEY, "Speakers"))

        ' Load must end with the title exactly "About", or the first logo click would take the
        ' restore branch instead of showing the stream details.
        Me.Text = "About"
    End Sub

    Private Sub OKButton_Click(sender As Object, e As EventArgs) Handles OKButton.Click
        Me.Close()
    End Sub

    Private Sub TableLayoutPanel_Paint(sender As Object, e As PaintEventArgs) Handles TableLayoutPanel.Paint

    End Sub

    Private Sub TextBoxDescription_Click(sender As Object, e As EventArgs) Handles TextBoxDescription.Click
        Dim SourceLink As String = "http://www.dradelia.com"
        System.Diagnostics.Process.Start(SourceLink)
    End Sub

    Private Sub Label1_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub LabelCopyright_Click(sender As Object, e As EventArgs) Handles LabelCopyright.Click

    End Sub

    Private Sub LabelProductName_Click(sender As Object, e As EventArgs)

    End Sub

    Private Sub Label1_Click_1(sender As Object, e As EventArgs) Handles Label1.Click

    End Sub

    Private Sub Label2_Click(sender As Object, e As EventArgs)

    End Sub

    ''' <summary>
    ''' Toggles on the exact title "About": the first click shows the stream address, port and
    ''' encoding and copies the URL, the next click restores the plain title.
    ''' </summary>
    Private Sub LogoPictureBox_Click(sender As Object, e As EventArgs) Handles LogoPictureBox.Click
        If Me.Text = "About" Then
            Me.Text = "About   Audio Stream: " & IP_Address & ":" & AutoPortNo & "   Audio Encoding: " & AudioEncoding
            Clipboard.SetText("http://" & IP_Address & ":" & AutoPortNo)
        Else
            Me.Text = "About"
        End If
    End Sub


    '' Here I`m filtering IPV4 address from array of ipaddress 
    Public Shared Function GetIP4Address() As IPAddress
        ' Returns the first IPv4 address of the local host, else the first IPv6 one, else Nothing;
        ' the result follows the order DNS returns the addresses in.
        Dim IP4Address As IPAddress = Nothing
        Dim address As IPAddress
        Dim ipv4 As String = String.Empty
        For Each address In Dns.GetHostAddresses(Dns.GetHostName())

            If address.AddressFamily.ToString() = "InterNetwork" Then

                ipv4 = address.ToString()
                IP4Address = address
                Exit For

            End If

        Next  'For Each IPAddress 

        ' The ipv4 string only marks that an IPv4 address was found, so the IPv6 pass is skipped.
        If ipv4 <> String.Empty Then
            Return IP4Address
        End If

        '' If it`s not found, try IPV6

        For Each address In Dns.GetHostAddresses(Dns.GetHostName())

            If address.AddressFamily.ToString() = "InterNetworkV6" Then

                IP4Address = address
                Exit For

            End If

        Next  'For Each IPAddress 
        Return IP4Address
    End Function

End Class

Public Class CRegistry

    ''' <summary>
    ''' These codes are the only Key strings the methods accept; any other string leaves myKey
    ''' unassigned.
    ''' </summary>
    Const CU As String = "CU" : Const LM As String = "LM"
    Const CR As String = "CR" : Const UR As String = "UR" : Const CC As String = "CC"

    ''' <summary>
    ''' Retorna o valor de uma chave no registro
    ''' </summary>
    ''' <param name="Key">uma das chaves principais do Registro: CU = HKEY_CURRENT_USER,
    ''' LM = HKEY_LOCAL_MAXHINE, UR = HKEY_USERS or CC = HKEY_CURRENT_CONFIG</param>
    ''' <param name="SubKey">caminho da subchave (ramificação): (ex.: Software\Microsoft\Windows\CurrentVersion).
    ''' </param>
    ''' <param name="Entry">Nome da entrada que se quer ler</param>
    ''' <returns>
    ''' Retorna o valor da entrada, "0" se ela não existir, ou uma string vazia se a subchave não existir
    ''' </returns>
    Public Function GetValue(ByVal Key As String, ByVal SubKey As String, ByVal Entry As String) As Object

        Try

            Dim myKey As Microsoft.Win32.RegistryKey

            Select Case Key

                Case CU : myKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SubKey)
                Case LM : myKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SubKey)
                Case UR : myKey = Microsoft.Win32.Registry.Users.OpenSubKey(SubKey)
                Case CC : myKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(SubKey)
                Case CR : myKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(SubKey)

            End Select

            ' A missing entry yields the default 0, so the caller gets "0"; a missing subkey or
            ' unknown Key leaves myKey Nothing, the call throws, and the Catch returns "".
            Dim Value As String = myKey.GetValue(Entry, 0).ToString
            myKey.Close()
            Return Value

        Catch ex As Exception

            Return ""

        End Try

    End Function

    ''' <summary>
    ''' Cria uma nova chave(ramificação) no registro
    ''' </summary>
    ''' <param name="Key">uma das chaves principais do Registro: CU = HKEY_CURRENT_USER,
    ''' LM = HKEY_LOCAL_MAXHINE, UR = HKEY_USERS or CC = HKEY_CURRENT_CONFIG</param>
    ''' <param name="SubKey">caminho da subchave (ramificação): (ex.: Software\Microsoft\Windows\CurrentVersion).
    ''' Se não existir, é criada.
    ''' </param>
    ''' <returns>
    ''' Retorna True se executado com sucesso. Caso contrário, retorna false</returns>
    Public Function CreateKey(ByVal Key As String, ByVal SubKey As String) As Boolean

        Try

            Dim myKey As Microsoft.Win32.RegistryKey

            Select Case Key

                Case CU : myKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(SubKey)
                Case LM : myKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(SubKey)
                Case UR : myKey = Microsoft.Win32.Registry.Users.CreateSubKey(SubKey)
                Case CC : myKey = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(SubKey)
                Case CR : myKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(SubKey)

            End Select
            If myKey IsNot Nothing Then myKey.Close()

            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' Adiciona ou modifica o valor de uma entrada no registro
    ''' </summary>
    ''' <param name="Key">uma das chaves principais do Registro: CU = HKEY_CURRENT_USER,
    ''' LM = HKEY_LOCAL_MAXHINE, UR = HKEY_USERS or CC = HKEY_CURRENT_CONFIG</param>
    ''' <param name="SubKey">caminho da subchave (ramificação): (ex.: Software\Microsoft\Windows\CurrentVersion).
    ''' </param>
    ''' <param name="Item">Nome da entrada</param>
    ''' <param name="Value">Valor</param>
    ''' <returns>
    ''' True se Ok, false senão
    ''' </returns>
    Public Function SetValue(ByVal Key As String, ByVal SubKey As String, ByVal Item As String, _
                             ByVal Value As Object) As Boolean

        Dim myKey As Microsoft.Win32.RegistryKey

        Try

            Select Case Key

                ' A subkey that does not exist is not created here, so the write fails and returns
                ' False; CreateKey must run first.
                Case CU : myKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(SubKey, True)
                ' The True argument opens the subkey writable; writing under LocalMachine usually
                ' needs administrator rights, and any failure returns False.
                Case LM : myKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(SubKey, True)
                Case UR : myKey = Microsoft.Win32.Registry.Users.OpenSubKey(SubKey, True)
                Case CC : myKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(SubKey, True)
                Case CR : myKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(SubKey, True)

            End Select
            myKey.SetValue(Item, Value)
            myKey.Close()
            Return True

        Catch ex As Exception
            If myKey IsNot Nothing Then myKey.Close()
            Return False

        End Try

    End Function
End Class
