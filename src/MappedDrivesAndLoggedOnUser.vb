' Finds who is logged on to the computer being scanned and which network drives that user has
' mapped, adding a "Logged on User" row to the Computer group of the summary list. GetMappedDrives
' calls GetLoggedOnUser, which picks a lookup based on the OS version already shown in the summary
' list. One lookup asks WMI for the owner of explorer.exe; the other reads WinLogon registry
' values and resolves them to a SID through Active Directory or WMI. The SID that comes back is
' stored on the main form and used as the HKEY_USERS subkey whose Network children name the mapped
' drives. Both lookups write user details into main-form fields and into SessionName.
Option Strict On
Option Explicit On 
Option Infer Off

Imports System
Imports Microsoft.VisualBasic
Imports System.Management

Public Class MappedDrivesAndLoggedOnUser
    Implements IDisposable

#Region "Declarations"
    ''' <summary>
    ''' Runs WMI queries against the scanned machine; supplied by the constructor.
    ''' </summary>
    Private ReadOnly wrapper As WMIWrapper
    ''' <summary>
    ''' Every row this class adds goes into the Computer group of the summary list.
    ''' </summary>
    Private ReadOnly lvg As ListViewGroup = NewMainForm.lv_Summary.Groups("lvg_Computer")
    ''' <summary>
    ''' Set by either lookup from the user's Volatile Environment key and compared with "CONSOLE" to
    ''' label the logon as local or remote; it stays empty if that read fails.
    ''' </summary>
    Private SessionName As String = String.Empty
#End Region

#Region "Constructor"
    Public Sub New(ByVal w As WMIWrapper)
        wrapper = w
    End Sub
#End Region

#Region "Methods"
    ''' <summary>
    ''' Maps each subkey name under HKEY_USERS\&lt;SID&gt;\Network to its RemotePath value. The
    ''' result is empty when no SID is found, and in that case a "No user logged on" row is added
    ''' instead.
    ''' </summary>
    Public Function GetMappedDrives() As Dictionary(Of String, String)
        Dim DriveList As String = String.Empty
        Dim DriveCollection As New Dictionary(Of String, String)

        ' When running locally, GetLoggedOnUser returns an empty string, so no drives are read.
        NewMainForm.LoggedUserSID = GetLoggedOnUser()
        If Not String.IsNullOrEmpty(NewMainForm.LoggedUserSID) Then
            Dim SubKeyPath As String = NewMainForm.LoggedUserSID & "\Network"
            Dim RR As New RemoteRegistry(NewMainForm.ComputerBeingScanned)

            ' Each subkey name is a drive letter, so "Z" is read from "<SID>\Network\Z".
            Dim DriveLetters As String() = RR.EnumKeys(RegHive.HKEY_USERS, SubKeyPath)

            If (DriveLetters IsNot Nothing) AndAlso (DriveLetters.Length <> 0) Then
                For Each DriveString As String In DriveLetters
                    DriveList = RR.GetValue(RegHive.HKEY_USERS, SubKeyPath & "\" & DriveString, "RemotePath").ToString
                    DriveCollection.Add(DriveString, DriveList)
                Next
            End If
        Else
            ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {"No user logged on"})
        End If
        Return DriveCollection
    End Function

    ''' <summary>
    ''' Returns the logged-on user's SID as a string, or an empty string. When running locally it
    ''' adds the current user name in upper case instead.
    ''' </summary>
    Public Function GetLoggedOnUser() As String
        Dim User As String = String.Empty
        If My.Application.RunLocal Then
            ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {My.User.Name.ToUpper(Globalization.CultureInfo.CurrentCulture)})
            User = String.Empty
        Else
            ' Reads the second item of the OS group, so that group must already be filled in. Its
            ' first three characters are parsed with the invariant culture: "5.1…" gives 5.1 and
            ' takes the XP path, while "5.0…" gives 5.0 and takes the Win2K path.
            Dim OSBeingScanned As String = NewMainForm.lv_Summary.Groups("lvg_OS").Items(1).SubItems(1).Text
            Dim OSVersion As Double = Convert.ToDouble(OSBeingScanned.Substring(0, 3), Globalization.CultureInfo.InvariantCulture)
            If OSVersion >= 5.1 Then
                'XP and up
                User = GetLoggedOnUserXP()
            Else
                'Win 2000 or NT
                User = GetLoggedOnUserWin2k()
            End If
        End If
        Return User
    End Function

    ''' <summary>
    ''' Asks each explorer.exe process for its owner, which fills index 0 with the user and index 1
    ''' with the domain, and for its owner SID. When several processes exist, the last one's values
    ''' are kept.
    ''' </summary>
    Private Function GetLoggedOnUserXP() As String
        Dim SID As String = String.Empty
        Dim ExplorerProcs As ManagementObjectCollection = wrapper.RunQuery("SELECT * from Win32_process Where Name='explorer.exe'")
        If ExplorerProcs.Count <> 0 Then
            Dim CSDomain(1), CSSID(0) As String
            Try
                For Each objMo As Management.ManagementObject In ExplorerProcs
                    objMo.InvokeMethod("GetOwner", CSDomain)
                    objMo.InvokeMethod("GetOwnerSID", CSSID)
                Next
            Catch ex As Exception

            End Try

            ' If no owner was obtained, the WinLogon registry lookup is used instead.
            If CSDomain(0) <> "" Then
                SID = CSSID(0)
                NewMainForm.LoggedUserID = CSDomain(0)
                NewMainForm.LoggedUserDomain = CSDomain(1)

                Dim RR As New RemoteRegistry(NewMainForm.ComputerBeingScanned)
                SessionName = RR.GetStringValue(RegHive.HKEY_USERS, SID & "\Volatile Environment", "SESSIONNAME")

                ' A session named Console means the physical console, so the user is labelled
                ' local; any other name is labelled remote.
                If SessionName.ToUpper(Globalization.CultureInfo.CurrentCulture) = "CONSOLE" Then
                    ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {CSDomain(1) & "\" & CSDomain(0) & " (Locally)"})
                Else
                    ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {CSDomain(1) & "\" & CSDomain(0) & " (Remotely)"})
                End If
            Else
                SID = GetLoggedOnUserWin2k()
            End If
        Else
            SID = String.Empty
        End If
        Return SID
    End Function

    ''' <summary>
    ''' Reads the alternate default user and domain from WinLogon. A domain that differs from the
    ''' scanned computer's name is treated as a domain account: it is mapped through DomainCache and
    ''' resolved in Active Directory. Otherwise the name is looked up as a local account through
    ''' WMI.
    ''' </summary>
    Private Function GetLoggedOnUserWin2k() As String
        Dim SID As String = String.Empty
        Dim DomainCacheValue As String
        Dim DefaultDomainName As String = String.Empty
        Dim DefaultUserName As String
        Dim WinLogonKey As String = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\WinLogon"
        Dim DomainCache As String = "SOFTWARE\Microsoft\Windows NT\CurrentVersion\WinLogon\DomainCache"
        Dim RegistryAccess As New RemoteRegistry(NewMainForm.ComputerBeingScanned)

        Try
            DefaultUserName = CType(RegistryAccess.GetValue(RegHive.HKEY_LOCAL_MACHINE, WinLogonKey, "AltDefaultUserName"), String)
            DefaultDomainName = CType(RegistryAccess.GetValue(RegHive.HKEY_LOCAL_MACHINE, WinLogonKey, "AltDefaultDomainName"), String)
        Catch ex As Exception
            WriteLog("** Error getting logged on user for Win2K ** " & ex.Message)
            Return String.Empty
        End Try

        If DefaultDomainName <> NewMainForm.ComputerBeingScanned Then
            DomainCacheValue = RegistryAccess.GetValue(RegHive.HKEY_LOCAL_MACHINE, DomainCache, DefaultDomainName).ToString
            SID = GetUserSID(DomainCacheValue, DefaultUserName)
            Try
                ' If this read throws, SessionName keeps its earlier value; when that value is
                ' empty, the user is labelled remote.
                SessionName = RegistryAccess.GetValue(RegHive.HKEY_USERS, SID & "\Volatile Environment\", "SESSIONNAME").ToString
            Catch ex As Exception
            End Try

            If SessionName.ToUpper(Globalization.CultureInfo.CurrentCulture) = "CONSOLE" Then
                ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {DefaultDomainName & "\" & DefaultUserName & " (locally)"})
            Else
                ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {DefaultDomainName & "\" & DefaultUserName & " (remotely)"})
            End If
            Return SID
        Else
            Dim mo_Collection As ManagementObjectCollection
            ' Backslashes and single quotes are escaped for the WQL string literal, so a'b becomes
            ' a\'b.
            Dim SafeUserName As String = If(DefaultUserName, String.Empty).Replace("\", "\\").Replace("'", "\'")
            mo_Collection = wrapper.RunQuery("Select SID,Name from Win32_UserAccount Where LocalAccount=True AND Name='" & SafeUserName & "' AND Domain='" & NewMainForm.ComputerBeingScanned & "'")
            ' With no match the SID stays empty; with several matches the last one wins.
            For Each mo As ManagementBaseObject In mo_Collection
                SID = CType(mo("SID"), String)
            Next
            ListViewHandler.AddListViewItem(NewMainForm.lv_Summary, "ico_user", lvg, "Logged on User", New String() {NewMainForm.ComputerBeingScanned & "\" & DefaultUserName})
            Return SID
        End If
    End Function

    ''' <summary>
    ''' Finds the LDAP target for the domain by matching combo box Text against the upper-cased
    ''' domain name and taking its Tag, which stays empty if nothing matches. It then searches by
    ''' sAMAccountName, reads objectSid as bytes from each matching entry, and converts the last
    ''' match with ConvertSid.
    ''' </summary>
    Private Function GetUserSID(ByVal domain As String, ByVal user As String) As String
        Dim LDAPData As String() = {"name", "sAMAccountName", "distinguishedName"}
        Dim DomainToConnectTo As String = String.Empty
        Dim vSid As Byte() = Nothing

        For Each cmbitem As ComboBoxItem In NewMainForm.cmb_Domainlist.Items
            If cmbitem.Text = domain.ToUpper(Globalization.CultureInfo.CurrentCulture) Then
                DomainToConnectTo = cmbitem.Tag
                Exit For
            End If
        Next

        ' Backslash is escaped first so that the backslashes added by later replacements are not
        ' escaped again; a*b becomes a\2ab.
        Dim SafeUser As String = If(user, String.Empty).Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29")
        Dim srchResults As DirectoryServices.SearchResultCollection = SearchActiveDirectory(DomainToConnectTo, "(&(objectclass=user)(sAMAccountName=" & SafeUser & "))", DirectoryServices.SearchScope.Subtree, String.Empty, DirectoryServices.SortDirection.Ascending, LDAPData)
        For Each srchResult As DirectoryServices.SearchResult In srchResults
            ' Rechecks the returned name against the requested one, ignoring case, before binding
            ' to the entry.
            If GetProperty(srchResult, "sAMAccountName").ToUpper(Globalization.CultureInfo.CurrentCulture) = user.ToUpper(Globalization.CultureInfo.CurrentCulture) Then
                Using TemplateDE As New DirectoryServices.DirectoryEntry("LDAP://" & GetProperty(srchResult, "distinguishedName"))
                    vSid = CType(TemplateDE.Properties("objectSid").Value, [Byte]())
                End Using
            End If
        Next
        Return NativeMethods.ConvertSid(vSid)
    End Function

#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' The flag makes repeated Dispose calls harmless.
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Tells the garbage collector not to run a finalizer for this instance.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region

End Class
