Imports System.Security.Principal

''' <summary>
''' Runs code under another Windows account: BeginImpersonation signs the account on (LogonUser)
''' and EndImpersonation returns to the caller's own identity.
''' </summary>
Public Class AliasAccount
    Private ReadOnly _username As String
    Private ReadOnly _domainname As String
    Private ReadOnly _password As String
    Private _tokenHandle As IntPtr = IntPtr.Zero
    Private _impersonatedUser As WindowsImpersonationContext

    ''' <summary>The user may be given as DOMAIN\name or as a plain name.</summary>
    Public Sub New(ByVal username As String, ByVal password As String)
        Dim nameparts() As String = username.Split("\"c)
        If nameparts.Length > 1 Then
            _domainname = nameparts(0)
            _username = nameparts(1)
        Else
            _username = username
        End If
        _password = password
    End Sub

    Public Sub BeginImpersonation()
        ' LOGON32_LOGON_NEW_CREDENTIALS keeps the local identity and uses the account on the network.
        Const LOGON32_LOGON_NEW_CREDENTIALS As Integer = 9
        Const LOGON32_PROVIDER_WINNT50 As Integer = 3
        If Not NativeMethods.LogonUser(_username, _domainname, _password, LOGON32_LOGON_NEW_CREDENTIALS, LOGON32_PROVIDER_WINNT50, _tokenHandle) Then
            Throw New ComponentModel.Win32Exception(Runtime.InteropServices.Marshal.GetLastWin32Error())
        End If
        _impersonatedUser = New WindowsIdentity(_tokenHandle).Impersonate()
    End Sub

    Public Sub EndImpersonation()
        If _impersonatedUser IsNot Nothing Then
            _impersonatedUser.Undo()
            _impersonatedUser = Nothing
        End If
        If _tokenHandle <> IntPtr.Zero Then
            NativeMethods.CloseHandle(_tokenHandle)
            _tokenHandle = IntPtr.Zero
        End If
    End Sub

End Class
