Imports System.Runtime.InteropServices

''' <summary>
''' The DHCP server management API (dhcpsapi.dll): looks a client up in a DHCP server's leases.
''' </summary>
Public NotInheritable Class DHCPClient

    Private Sub New()
    End Sub

    Public Enum DhcpGetClientInfoSearchTypes
        Enumerate_ByIpAddress = 0
        Enumerate_ByHwAddress = 1
        Enumerate_ByName = 2
    End Enum

    <StructLayout(LayoutKind.Sequential)>
    Public Structure DHCP_BINARY_DATA
        Public DataLength As UInteger
        Public Data As IntPtr
    End Structure

    ''' <summary>SearchType picks which member of the native union is filled; here, the client's name.</summary>
    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure DHCP_SEARCH_INFO
        Public SearchType As DhcpGetClientInfoSearchTypes
        <MarshalAs(UnmanagedType.LPWStr)> Public ClientName As String
    End Structure

    <StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Unicode)>
    Public Structure DHCP_CLIENT_INFO
        Public ClientIpAddress As UInteger
        Public SubnetMask As UInteger
        Public ClientHardwareAddress As DHCP_BINARY_DATA
        <MarshalAs(UnmanagedType.LPWStr)> Public ClientName As String
        <MarshalAs(UnmanagedType.LPWStr)> Public ClientComment As String
        Public ClientLeaseExpiresLow As UInteger
        Public ClientLeaseExpiresHigh As UInteger
        Public OwnerHostIpAddress As UInteger
        <MarshalAs(UnmanagedType.LPWStr)> Public OwnerHostNetBiosName As String
        <MarshalAs(UnmanagedType.LPWStr)> Public OwnerHostName As String
    End Structure

    ''' <summary>Returns 0 and the client's record in ClientInfo when the server knows the client.</summary>
    <DllImport("dhcpsapi.dll", CharSet:=CharSet.Unicode)>
    Public Shared Function DhcpGetClientInfo(ByVal ServerIpAddress As String, ByRef SearchInfo As DHCP_SEARCH_INFO, ByRef ClientInfo As IntPtr) As Integer
    End Function

End Class
