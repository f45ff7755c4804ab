Imports System.Runtime.InteropServices

''' <summary>
''' Windows API declarations, and the conversion of a binary SID to its S-1-5-... text.
''' </summary>
Friend NotInheritable Class NativeMethods

    Private Sub New()
    End Sub

    <DllImport("advapi32.dll", SetLastError:=True, CharSet:=CharSet.Unicode)>
    Friend Shared Function LogonUser(ByVal lpszUsername As String, ByVal lpszDomain As String, ByVal lpszPassword As String,
                                     ByVal dwLogonType As Integer, ByVal dwLogonProvider As Integer, ByRef phToken As IntPtr) As Boolean
    End Function

    <DllImport("kernel32.dll", SetLastError:=True)>
    Friend Shared Function CloseHandle(ByVal handle As IntPtr) As Boolean
    End Function

    ''' <summary>
    ''' Byte 0 is the revision, byte 1 the number of sub-authorities, bytes 2 to 7 the authority
    ''' (big-endian), then each sub-authority as a little-endian 32-bit number. Nothing gives an
    ''' empty string.
    ''' </summary>
    Friend Shared Function ConvertSid(ByVal sid As Byte()) As String
        If sid Is Nothing Then Return String.Empty
        Dim authority As Long = 0
        For i As Integer = 2 To 7
            authority = (authority << 8) Or sid(i)
        Next
        Dim sb As New Text.StringBuilder("S-" & sid(0) & "-" & authority)
        For i As Integer = 0 To sid(1) - 1
            sb.Append("-" & BitConverter.ToUInt32(sid, 8 + i * 4))
        Next
        Return sb.ToString
    End Function

End Class
