''' <summary>
''' Sends the Wake-on-LAN magic packet: six bytes of FF, then the MAC address sixteen times, over
''' UDP port 9 to the address in the WakeOnLanAddress setting (the LAN's broadcast address on a real
''' network).
''' </summary>
Public Class WakeOnLan

    ''' <summary>Six hex bytes separated by dashes, for example "00-1a-2b-3c-4d-5e".</summary>
    Public Property macAddress As String

    Public Sub wakeIt()
        Dim mac() As Byte = macAddress.Split("-"c, ":"c).Select(Function(b) Convert.ToByte(b, 16)).ToArray()
        Dim packet As New List(Of Byte)(Enumerable.Repeat(CByte(&HFF), 6))
        For i As Integer = 1 To 16
            packet.AddRange(mac)
        Next
        Using client As New Net.Sockets.UdpClient()
            client.EnableBroadcast = True
            client.Send(packet.ToArray(), packet.Count, My.Settings.WakeOnLanAddress, 9)
        End Using
        Non_Form_Routines.WriteLog("Wake-on-LAN packet for " & macAddress & " sent to " & My.Settings.WakeOnLanAddress)
    End Sub

End Class
