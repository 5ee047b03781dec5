Imports System.Net.NetworkInformation
Imports System.Security.Cryptography
Imports System.Text

Namespace ComputerID

    ''' <summary>
    ''' This computer's ID, sent to Register and kept encrypted in sw.lic: a hash of the machine's
    ''' name, its processor count and the hardware addresses of its wired and wireless network
    ''' adapters, as hexadecimal text.
    ''' </summary>
    Public NotInheritable Class FingerPrint

        Public Shared Function Value() As String
            Dim adapters As String() = (From adapter In NetworkInterface.GetAllNetworkInterfaces()
                                        Where adapter.NetworkInterfaceType = NetworkInterfaceType.Ethernet Or adapter.NetworkInterfaceType = NetworkInterfaceType.Wireless80211
                                        Select Address = adapter.GetPhysicalAddress().ToString()
                                        Order By Address).ToArray()
            Dim machine As String = Environment.MachineName & "|" & Environment.ProcessorCount & "|" & String.Join(",", adapters)
            Using sha As SHA256 = SHA256.Create()
                Dim hash As Byte() = sha.ComputeHash(Encoding.UTF8.GetBytes(machine))
                Return BitConverter.ToString(hash, 0, 16).Replace("-", "")
            End Using
        End Function

    End Class

End Namespace
