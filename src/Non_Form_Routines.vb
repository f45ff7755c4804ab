' Static helpers that the main form calls to act on the machine being scanned. They cover remote
' power control, launching admin tools, deleting startup entries, building reports, querying
' Active Directory and DHCP, and keeping a list of favourite machines. Most routines read shared
' state from NewMainForm: ComputerBeingScanned, its LDAP path, LdapPathDictionary and the selected
' rows of its list views, so that state must be set before they run. Remote work goes through WMI
' via NewMainForm.WW, the RemoteRegistry helper, admin shares and external programs. Failures are
' mostly caught, logged with WriteLog and shown with ShowError, which never logs, so a failing log
' write cannot recurse. An Active Directory lookup fills the LDAP dictionary, AddToFavourites
' stores that entry under HKCU, and ScanFavourite reloads it before starting a scan.
Imports System.Net
Imports System.Text
Imports System.IO
Imports System.Management
Imports System.Security.AccessControl
Imports System.DirectoryServices.ActiveDirectory
Imports System.DirectoryServices
Imports System.ServiceProcess
Imports System.Net.NetworkInformation
Imports Microsoft.Win32
Imports System.ComponentModel

Partial Public NotInheritable Class Non_Form_Routines
    Private Shared hkcr As String = "80000000"
    Private Shared hkcu As String = "80000001"
    Private Shared hklm As String = "80000002"
    Private Shared hku As String = "80000003"

    ''' <summary>
    ''' The constructor is private, so the class cannot be instantiated; its routines are called
    ''' through the class name.
    ''' </summary>
    Private Sub New()
    End Sub

    Public Shared Sub ShowHelp()
        ' Opens the help file set on the main form's HelpProvider, with the main form as the owner
        ' window.
        Help.ShowHelp(NewMainForm, NewMainForm.HelpProvider1.HelpNamespace)
    End Sub

    ''' <summary>
    ''' Reboot is handed to RebootMachine. Shutdown and logoff fill the Flags parameter of
    ''' Win32Shutdown and, after the user confirms, invoke it on every OS instance that WW.OSInfo
    ''' yields.
    ''' </summary>
    Public Shared Sub MachineControl(ByVal command As String)
        ' Valid values for command are reboot, shutdown, logoff
        Dim confirmMessage As String = String.Empty
        Dim objectClass As New ManagementClass("Win32_OperatingSystem")
        ' The parameter object comes from the class definition and is filled below. It is then
        ' reused for every OS instance in the loop.
        Dim inParams As ManagementBaseObject = objectClass.GetMethodParameters("Win32Shutdown")
        Dim outParams As ManagementBaseObject = Nothing
        Dim objectInstance As ManagementObject

        Select Case command
            Case "reboot"
                ' Reboot uses shutdown.exe rather than Win32Shutdown, so Exit Sub skips the WMI
                ' confirmation and invocation below.
                RebootMachine(True)
                Exit Sub
            Case "shutdown"
                confirmMessage = "Are you sure you wish to shutdown " & NewMainForm.ComputerBeingScanned & "?"
                inParams("Flags") = "1"
            Case "logoff"
                confirmMessage = "Are you sure you wish to logoff the remote user?"
                inParams("Flags") = "4"
        End Select

        If ConfirmAction(confirmMessage) = DialogResult.Yes Then
            WriteLog("Performing remote " & command)
            ' The WMI objects come from WW, so the call reaches whichever machine that query is
            ' bound to, not necessarily the local one.
            For Each objectInstance In NewMainForm.WW.OSInfo
                outParams = objectInstance.InvokeMethod("Win32Shutdown", inParams, Nothing)
            Next
        End If

    End Sub

    ''' <summary>
    ''' Restarts the scanned machine by running shutdown.exe hidden. When confirm is True the user
    ''' must answer Yes first; when it is False the restart starts at once, with no prompt.
    ''' </summary>
    Public Shared Sub RebootMachine(ByVal confirm As Boolean)
        Using p As New Process()
            With p.StartInfo
                .CreateNoWindow = True
                .FileName = ("shutdown.exe")
                ' For a machine named PC1 the arguments are -r -m \\PC1 -c "Windows is shutting
                ' down" -t 1. These mean restart, target machine, message and a one-second delay.
                .Arguments = String.Format("-r -m \\{0} -c ""Windows is shutting down"" -t 1", NewMainForm.ComputerBeingScanned)
                .UseShellExecute = False
                .WindowStyle = ProcessWindowStyle.Hidden
                .RedirectStandardOutput = True
                .RedirectStandardInput = True
            End With

            If confirm Then
                If ConfirmAction("Are you sure you wish to reboot " & NewMainForm.ComputerBeingScanned & "?") = DialogResult.Yes Then
                    WriteLog("Rebooting machine")
                    ' Start returns without waiting for shutdown.exe. Leaving the Using block
                    ' disposes only the Process object, not the running program.
                    p.Start()
                Else
                    p.Dispose()
                End If
            Else
                p.Start()
            End If
        End Using
    End Sub

    Public Shared Function ConfirmAction(ByVal msg As String) As DialogResult
        ' Every confirmation in this class goes through here, and callers act only on
        ' DialogResult.Yes.
        Return MessageBox.Show(msg, "Confirm action", MessageBoxButtons.YesNo, MessageBoxIcon.Question)

    End Function

    Public Shared Sub StartMMC(ByVal target As String)
        WriteLog("Starting MMC")
        Try
            ' The /computer= switch makes Computer Management open against the target instead of
            ' the local machine.
            System.Diagnostics.Process.Start("Compmgmt.msc", "/computer=" & target)
        Catch ex As Exception
            WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":- " & ex.Message)
            Non_Form_Routines.ShowError(ex)
        End Try

    End Sub

    Public Shared Sub StartGPEdit(ByVal command As String)
        WriteLog("Starting GPEdit")
        Try

            ' The command string is passed to gpedit.msc as its arguments, unchanged.
            Process.Start("gpedit.msc", command)
            WriteLog("GPEDIT: " & command)
        Catch ex As Exception
            WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":- " & ex.Message)
            ShowError(ex)

        End Try
    End Sub

    ''' <summary>
    ''' Reads fDenyTSConnections from the target's HKLM Terminal Server key. A value of 1 offers to
    ''' set it to 0; any other value launches the Remote Desktop client.
    ''' </summary>
    Public Shared Sub StartRemoteDesktop(ByVal target As String)
        ' Action the Enable Remote Desktop if it has been turned off in RDP
        WriteLog("Starting Remote Desktop")
        Dim RD_RegistryKey As String = "SYSTEM\CurrentControlSet\Control\Terminal Server\"
        Dim RD_ValueToGet As Integer = 0

        Dim RDR As New RemoteRegistry(target)
        Try
            ' If the read fails, RD_ValueToGet stays 0, so the code falls through to launching the
            ' client.
            RD_ValueToGet = CInt(RDR.GetValue(RegHive.HKEY_LOCAL_MACHINE, RD_RegistryKey, "fDenyTSConnections"))
        Catch ex As Exception
            WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":- " & ex.Message)
            ShowError(ex)

        End Try
        If RD_ValueToGet = 1 Then
            If ConfirmAction("Remote Desktop appears to be disabled on the remote machine.  Do you wish to enable it?") = DialogResult.Yes Then
                Try
                    ' The name differs from the one read above only in letter case. Registry value
                    ' names are case-insensitive, so both refer to the same value.
                    RDR.SetValue(RegHive.HKEY_LOCAL_MACHINE, RD_RegistryKey, "fDenyTsConnections", 0)
                Catch ex As Exception
                    ShowError(ex)
                End Try
            End If
        Else
            ' This branch runs only when no change was offered, so after enabling Remote Desktop
            ' the user must call this again to connect. It connects to ComputerBeingScanned, not
            ' to target.
            Process.Start("mstsc.exe", "/v: " & NewMainForm.ComputerBeingScanned)
        End If
    End Sub
    ''' <summary>
    ''' Removes the startup entry in the selected row of lv_Startup. Column 2 decides how: STARTUP
    ''' deletes a file from a Startup folder over the admin share, and a registry path deletes a
    ''' value through RemoteRegistry. Exactly one row must be selected.
    ''' </summary>
    Public Shared Sub DeleteStartupItem()
        If ConfirmAction("Are you sure you wish to delete this entry?") = DialogResult.Yes Then
            Dim osVersion As Integer
            Dim path, strEntryToDelete As String
            Dim strRegValue, ProfilesDirectory, User, filePath, Hive, RegValueBeingDeleted As String
            ' Columns are read by position: the item text is the value name, column 1 is the file
            ' or command, column 2 the location, and column 3 the user in DOMAIN\name form.
            Dim lvi = NewMainForm.lv_Startup.SelectedItems(0)
            RegValueBeingDeleted = lvi.Text
            path = lvi.SubItems(1).Text
            strRegValue = lvi.SubItems(2).Text.ToUpper(Globalization.CultureInfo.CurrentCulture)
            User = lvi.SubItems(3).Text
            Dim RemoteMachine As New RemoteRegistry(NewMainForm.ComputerBeingScanned)
            ' The major version is read, so "6.1" gives 6 and "10.0" gives 10.
            osVersion = CInt(NewMainForm.OSVersion.Split("."c)(0))
            ' The profile root is read from the remote ProfileList key, and %SystemDrive% is
            ' replaced with the remote drive. For example, "%SystemDrive%\Users" becomes
            ' "C:\Users" when RemoteSystemDrive is "C:".
            ProfilesDirectory = RemoteMachine.GetValue(RegHive.HKEY_LOCAL_MACHINE, "SOFTWARE\Microsoft\Windows NT\CurrentVersion\ProfileList", "ProfilesDirectory").ToString
            ProfilesDirectory = ProfilesDirectory.Replace("%SystemDrive%", NewMainForm.RemoteSystemDrive)

            ' Major version 6 and later use the AppData\Roaming Startup layout, and a user of
            ' PUBLIC maps to the all-users ProgramData folder. Earlier versions keep Start Menu
            ' directly under the profile.
            If osVersion >= 6 Then
                If User.ToUpper = "PUBLIC" Then
                    filePath = NewMainForm.ComputerBeingScanned & "\" & NewMainForm.RemoteSystemDrive.Replace(":", "$") & "\ProgramData\Microsoft\Windows\Start Menu\Programs\Startup" & "\"
                Else
                    ' Replacing ":" with "$" turns a drive into its admin share. For example, PC1
                    ' with user DOM\bob gives PC1\C$\Users\bob\Appdata\Roaming\...\Startup\.
                    ' Split("\"c)(1) requires the user column to contain a backslash.
                    filePath = NewMainForm.ComputerBeingScanned & "\" & ProfilesDirectory.Replace(":", "$") & "\" & User.Split("\"c)(1) & "\Appdata\Roaming\Microsoft\Windows\Start Menu\Programs\Startup" & "\"
                End If
            Else
                filePath = NewMainForm.ComputerBeingScanned & "\" & ProfilesDirectory.Replace(":", "$") & "\" & User.Split("\"c)(1) & "\Start Menu\Programs\Startup" & "\"
            End If

            Select Case strRegValue
                Case "STARTUP"
                    Try
                        ' The leading "\\" completes the UNC path, and column 1 supplies the file
                        ' name inside the Startup folder.
                        My.Computer.FileSystem.DeleteFile("\\" & filePath & path)
                    Catch ex As Exception
                        ShowError(ex)
                    End Try

                Case Else
                    ' Delete a registry key
                    Hive = strRegValue.Substring(0, 4)
                    ' Everything after the first backslash is the key path. For example,
                    ' HKLM\SOFTWARE\X\RUN gives SOFTWARE\X\RUN, and the uppercase form is harmless
                    ' because registry paths are case-insensitive.
                    strEntryToDelete = strRegValue.Substring(strRegValue.IndexOf("\") + 1)
                    Select Case Hive
                        Case "HKLM"
                            RemoteMachine.DeleteValue(RegHive.HKEY_LOCAL_MACHINE, strEntryToDelete, RegValueBeingDeleted)
                        Case "HKU\"
                            RemoteMachine.DeleteValue(RegHive.HKEY_USERS, strEntryToDelete, RegValueBeingDeleted)
                    End Select
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Picks the Remote Assistance launcher by the local OS major version. Version 5 and earlier go
    ''' through cmd start; later versions need msra.exe in the System folder and offer help to
    ''' target.
    ''' </summary>
    Public Shared Sub StartRemoteAssistance(ByVal target As String)
        WriteLog("Starting Remote Assistance")
        Using p As New Process()
            With p.StartInfo
                .CreateNoWindow = True
                .UseShellExecute = True
                .WindowStyle = ProcessWindowStyle.Hidden

                .RedirectStandardOutput = False
                .RedirectStandardInput = False
                ' The version checked is that of the machine running this tool, not of the target.
                If Environment.OSVersion.Version.Major <= 5 Then
                    .FileName = ("cmd.exe")
                    .Arguments = " /c start hcp://CN=Microsoft%20Corporation,L=Redmond,S=Washington,C=US/Remote%20Assistance/Escalation/unsolicited/unsolicitedrcui.htm"
                Else
                    If IO.File.Exists(Environment.GetFolderPath(Environment.SpecialFolder.System) & "\msra.exe") Then
                        .FileName = "msra.exe"
                        .Arguments = String.Format("/offerRA {0}", target)
                    Else
                        ShowError("Remote Assistance is not available on this machine")
                        ' Exit Sub inside the Using block still disposes the unstarted Process.
                        Exit Sub
                    End If
                End If
            End With
            p.Start()
        End Using
    End Sub

    ''' <summary>
    ''' Starts Registry Editor and, unless My.Application.RunLocal is set, drives it with keystrokes
    ''' to reach the network connection dialog and connect to target.
    ''' </summary>
    Public Shared Sub StartRegedit(ByVal target As String)
        WriteLog("Starting RegEdit")
        Using p As New Process()
            With p.StartInfo
                .CreateNoWindow = True
                .FileName = ("regedit.exe")
                .UseShellExecute = False
                .WindowStyle = ProcessWindowStyle.Normal
                .RedirectStandardOutput = True
                .RedirectStandardInput = True
            End With
            p.Start()
            ' Sendkeys cannot be used within a Windows service, so don't be tempted to get funky with the automation!
            If Not My.Application.RunLocal Then
                ' WaitForInputIdle holds off until regedit can take input. SendKeys types into the
                ' foreground window, so regedit must still have focus.
                p.WaitForInputIdle()
                ' "%F" is Alt+F, which opens the File menu, and "C" picks the command. Each
                ' half-second pause lets the next menu or dialog appear before more keys arrive.
                SendKeys.Send("%F")
                System.Threading.Thread.Sleep(500)
                SendKeys.Send("C")
                System.Threading.Thread.Sleep(500)
                SendKeys.Send(target)
                System.Threading.Thread.Sleep(500)
                SendKeys.Send("{ENTER}")
            End If

        End Using
    End Sub

    ''' <summary>
    ''' Launches the viewer named in the settings. The port is joined to the target in the form each
    ''' viewer type expects, and a missing executable gives a warning instead.
    ''' </summary>
    Public Shared Sub StartVNCViewer(ByVal target As String)
        If System.IO.File.Exists(My.Settings.VNCEXELocation) Then
            Try
                WriteLog("Starting " & My.Settings.VNCVersion.ToUpper)
                Select Case My.Settings.VNCVersion.ToUpper
                    ' These two viewer types take the port after a double colon, for example
                    ' PC1::5900. The others use a single colon, as in PC1:5900.
                    Case "ULTRAVNC", "TIGHTVNC"
                        Process.Start(My.Settings.VNCEXELocation, target & "::" & My.Settings.VNCPort)
                    Case "REALVNC"
                        Process.Start(My.Settings.VNCEXELocation, target & ":" & My.Settings.VNCPort)
                    Case Else
                        ' TridiaVNC
                        Process.Start(My.Settings.VNCEXELocation, target & ":" & My.Settings.VNCPort)
                End Select
            Catch ex As Exception
                WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":- " & ex.Message)
                ShowError(ex)
            End Try
        Else
            MessageBox.Show("Could not find " & My.Settings.VNCEXELocation & "!  Please check the settings.", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Terminates the process in the selected row of lv_Processes through WMI. The name is used
    ''' only for the guard and the prompt, while the process ID comes from column 2 of the selected
    ''' row.
    ''' </summary>
    Public Shared Sub KillProcess(ByVal name As String)
        ' Make sure that don't kill csrss.exe - can cause a BSOD!!!
        If name.Equals("CSRSS.EXE") Then
            MessageBox.Show("CSRSS.EXE is a critical system process and cannot be killed", "Cannot kill", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        Else
            If ConfirmAction("Are you sure you wish to kill " & name) = DialogResult.Yes Then
                WriteLog("Attempting to kill process " & NewMainForm.lv_Processes.SelectedItems(0).SubItems(2).Text)
                ' The WQL query selects by ProcessId, so at most one instance matches, and
                ' Terminate is called on it.
                For Each objInstance As ManagementObject In NewMainForm.WW.RunQuery("select * from Win32_Process where ProcessId=" & NewMainForm.lv_Processes.SelectedItems(0).SubItems(2).Text)
                    Try
                        objInstance.InvokeMethod("Terminate", Nothing)
                    Catch ex As Exception
                        WriteLog(System.Reflection.MethodInfo.GetCurrentMethod.Name & ":- " & ex.Message)
                        ShowError(ex)
                    End Try
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' Downloads a version file to the temp folder and compares its entire contents with
    ''' Application.ProductVersion. Any difference, including extra whitespace, counts as outdated
    ''' and offers the download page.
    ''' </summary>
    Public Shared Sub CheckForNewVersion()
        ' CursorKeeper shows the wait cursor for the length of the Using block.
        Using cc As New CursorKeeper(Cursors.WaitCursor)
            Dim NewVersion As String = System.IO.Path.GetTempPath & "v.txt"
            If IO.File.Exists(NewVersion) Then
                ' The old copy is removed first, so that a failed download cannot leave a stale
                ' file to be compared below.
                IO.File.Delete(NewVersion)
            End If
            ' Download the file
            Try
                Dim WC As New WebClient
                If My.Settings.UseProxy Then
                    ' The proxy host, port and credentials all come from the settings; without
                    ' UseProxy, WebClient uses its default proxy.
                    Dim myProxy As New WebProxy(My.Settings.Proxy, My.Settings.ProxyPort)
                    myProxy.Credentials = New NetworkCredential(My.Settings.ProxyID, My.Settings.ProxyPassword)
                    WC.Proxy = myProxy
                End If
                WC.DownloadFile("http://updates.example/downloads/version.txt", NewVersion)
            Catch ex As Exception
                ShowError("Auto-Update was unable to connect to the webserver.  Check your proxy settings")
            End Try
            If IO.File.Exists(NewVersion) Then
                Dim sr = New System.IO.StreamReader(NewVersion)
                If Not sr.ReadToEnd.Equals(Application.ProductVersion) Then
                    If ConfirmAction("You appear to have an outdated version of this software.  Do you want to download the new version?") = DialogResult.Yes Then
                        OpenTarget("http://updates.example/downloads/")
                        ' The application exits only after the download page has been opened.
                        Application.Exit()
                    End If
                End If
                sr.Close()
            End If
        End Using

    End Sub
    ''' <summary>
    ''' Reads installed software from the Uninstall key, and from the Wow6432Node Uninstall key as
    ''' well on OS major version 6 and later. It then marks the software data as retrieved.
    ''' </summary>
    Public Shared Sub GetSoftware()
        WriteLog("Getting Software")
        ' Get 32 bit applications.  64bit apps will run under Wow6432Node
        SoftwareRoutines.GetSoftwareInfo("SOFTWARE\Microsoft\Windows\CurrentVersion\Uninstall\", True)

        ' The major version is parsed as in DeleteStartupItem, so an OSVersion of "6.1" gives 6.
        Dim osVersion As Integer = CInt(NewMainForm.OSVersion.Split("."c)(0))
        If osVersion >= 6 Then
            ' Added WOW6432 key because installed apps are listed in here
            SoftwareRoutines.GetSoftwareInfo("SOFTWARE\Wow6432Node\Microsoft\Windows\CurrentVersion\Uninstall\", False)
        End If
        ' The flag is set after both reads have returned.
        NewMainForm.SoftwareInfoRetrieved = True
    End Sub

    Public Shared Sub GetUsersAndGroups()
        ' Get local users and groups
        WriteLog("Getting Users & Groups")
        ' The query and display are done by UsersAndGroupsInfo; the flag below is set only after
        ' that call returns.
        UsersAndGroupsInfo.GetUsersAndGroups()
        NewMainForm.UsersAndGroupsInfoRetrieved = True
    End Sub

    ''' <summary>
    ''' If no location is stored, the user can browse for the program and the choice is saved to the
    ''' settings. Cancelling at either prompt leaves without starting anything.
    ''' </summary>
    Public Shared Sub RunWMIQueryBuilder()
        If String.IsNullOrEmpty(My.Settings.WMIQBLoc) Then
            If ConfirmAction("WMI Query Builder location not specified.  Do you wish to locate it?") = DialogResult.Yes Then
                Dim dlg As New OpenFileDialog
                If dlg.ShowDialog = DialogResult.OK Then
                    My.Settings.WMIQBLoc = dlg.FileName
                    My.Settings.Save()
                Else
                    Exit Sub
                End If
            Else
                Exit Sub
            End If
        End If

        If IO.File.Exists(My.Settings.WMIQBLoc) Then
            ' This executable's own path is passed in quotes, so a path containing spaces reaches
            ' the other program as a single argument.
            Process.Start(My.Settings.WMIQBLoc, """" & Application.ExecutablePath & """")
        Else
            MessageBox.Show("Could not find WMI Query Builder at specified location (" & My.Settings.WMIQBLoc & ").  Please check your settings.", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If
    End Sub

    ''' <summary>
    ''' Returns the first value of the named property, or an empty string when the result does not
    ''' carry it. Any further values of a multi-valued property are ignored.
    ''' </summary>
    Shared Function GetProperty(ByVal srSearchResult As System.DirectoryServices.SearchResult, ByVal strPropertyName As String) As String
        Dim strValue As String
        If srSearchResult.Properties.Contains(strPropertyName) Then
            strValue = srSearchResult.Properties(strPropertyName)(0).ToString
        Else
            strValue = String.Empty
        End If
        Return strValue
    End Function

    Public Shared Sub WriteLog(ByVal Message As String)
        'Windows log files are written to %windir%\logs, %windir%\system32\winevt\logs (win 7) or %windir%\system32\config (server 2003)
        'and are cryptic, involving code numbers. Not easy to use
        'Event logs are more user friendly but
        '   a) don't have the same retention characteristics (30 days by default)
        '   b) can slow a machine down
        '   c) do not contain much data
        ' Easier to write to a text file - keep a running log
        Dim di As New IO.DirectoryInfo(My.Settings.LogFileFolder)
        ' The log folder is created when missing, so the first write to a new location succeeds.
        If Not di.Exists Then
            di.Create()
        End If
        Try
            ' Opening with append set to True adds to the end of the running log instead of
            ' overwriting it.
            Using TextFile As TextWriter = New StreamWriter(My.Settings.LogFileFolder & "\" & My.Settings.LogFileName, True)
                If Message <> String.Empty Then
                    ' Each line starts with a timestamp made of day, short month name, year and
                    ' 24-hour time. An empty message writes a CrLf through WriteLine instead,
                    ' which gives blank lines as a separator.
                    TextFile.WriteLine(Format(Now(), "dd MMM yyyy HH:mm:ss") & " - " & Message)
                Else
                    TextFile.WriteLine(ControlChars.CrLf)
                End If
                TextFile.Flush()
            End Using
        Catch ex As Exception
            'NB This is the only place where WriteLog cannot call itself!
            ShowError(ex)
        End Try

    End Sub

    ''' <summary>
    ''' Turns the saved comp_&lt;name&gt;.xml for a machine into an HTML or RTF file. It uses the
    ''' matching XSLT from the startup folder, writes to a path the user picks, and then opens the
    ''' result.
    ''' </summary>
    Public Shared Sub GenerateReport(ByVal typeofreport As String, ByVal comp As String)
        Dim XMLFile = String.Format(My.Settings.XMLFileFolder & "\comp_{0}.xml", comp)
        Dim settings As New System.Xml.Xsl.XsltSettings()
        settings.EnableDocumentFunction = True
        settings = System.Xml.Xsl.XsltSettings.TrustedXslt

        ' When no XML file has been saved for this machine, the method does nothing.
        If IO.File.Exists(XMLFile) Then
            Dim xsl As New System.Xml.Xsl.XslCompiledTransform()
            Using dlg As New SaveFileDialog
                With dlg
                    .AddExtension = True

                    ' Only "html" and "rtf" are handled; any other report type leaves without
                    ' showing a dialog.
                    Select Case typeofreport
                        Case "html"
                            .DefaultExt = "html"
                            .Title = "Save HTML Report"
                            .Filter = "HTML files (*.htm)|*.htm"
                            If .ShowDialog() = DialogResult.OK Then
                                Try
                                    ' The stylesheet is loaded only after the user has chosen a
                                    ' path, so cancelling the dialog costs nothing.
                                    xsl.Load(Application.StartupPath & "\XML-HTML.xslt")
                                    xsl.Transform(XMLFile, .FileName)
                                    OpenTarget(.FileName)
                                Catch ex As Exception
                                    ShowError(ex)
                                End Try
                            End If

                        Case "rtf"
                            .DefaultExt = "rtf"
                            .Title = "Save RTF Report"
                            .Filter = "RTF files (*.rtf)|*.rtf"
                            If .ShowDialog() = DialogResult.OK Then
                                Try
                                    xsl.Load(Application.StartupPath & "\XML-RTF.xslt")
                                    xsl.Transform(XMLFile, .FileName)
                                    OpenTarget(.FileName)
                                Catch ex As Exception
                                    ShowError(ex)
                                End Try

                            End If
                    End Select
                End With
            End Using
        End If
    End Sub
    Public Shared Sub CreateRemoteProcess(ByVal command As String)
        'https://msdn.microsoft.com/en-us/library/windows/desktop/aa389388(v=vs.85).aspx
        Dim processClass As New ManagementClass("Win32_Process")
        ' The scope points Win32_Process at the scanned machine's root\cimv2 namespace, so Create
        ' starts the command line on that machine rather than locally.
        processClass.Scope = New ManagementScope("\\" & NewMainForm.ComputerBeingScanned & "\root\cimv2")
        Dim inParams As ManagementBaseObject = processClass.GetMethodParameters("Create")
        inParams("CommandLine") = command
        Dim outParams As ManagementBaseObject = processClass.InvokeMethod("Create", inParams, Nothing)

    End Sub

    Public Shared Function IsAccountActive(userAccountControl As Integer) As Boolean
        Const ADS_UF_ACCOUNTDISABLE As Integer = 2

        ' Masks out the disabled bit. For example, 514 (512 + 2) gives 2, so the account is
        ' inactive, while 512 gives 0, so it is active.
        Dim disabledBit As Integer = (userAccountControl And ADS_UF_ACCOUNTDISABLE)
        If disabledBit > 0 Then
            Return False
        Else
            Return True
        End If

    End Function
    ''' <summary>
    ''' Looks up a computer object by name under the domain's default naming context. On a match it
    ''' sets ComputerBeingScanned and the LDAP path and records the path in LdapPathDictionary; with
    ''' no match it warns and leaves that state alone.
    ''' </summary>
    Public Shared Function CheckADForMachine(ByVal target As String) As Boolean
        Dim found As Boolean = False
        Non_Form_Routines.WriteLog("Searching Active Directory for " & target)
        NewMainForm.UpdateStatusStripLabel("Searching Active Directory for machine. Please wait........")
        ' The base DN for the search comes from the main form's RootLDAP entry.
        Dim strRootDomain As String = NewMainForm.RootLDAP.Properties("DefaultNamingContext").Value.ToString
        ' The name is escaped for an LDAP filter, so "PC(1)" becomes "PC\281\29", and a Nothing
        ' target becomes an empty string.
        Dim ldapTarget As String = If(target, String.Empty).Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29").Replace(ChrW(0), "\00")
        ' This call has only path, filter and scope, so it resolves to the three-argument overload
        ' and loads the default properties.
        Dim src As SearchResultCollection = Non_Form_Routines.SearchActiveDirectory(strRootDomain, "(&(objectClass=computer)(name=" + ldapTarget + "))", DirectoryServices.SearchScope.Subtree)
        If src.Count = 0 Then
            MessageBox.Show(target & " was not found in Active Directory", "Machine not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1, MessageBoxOptions.ServiceNotification)
            NewMainForm.UpdateStatusStripLabel("Ready")
            WriteLog(target & " not found in AD")
        Else
            found = True
            NewMainForm.ComputerBeingScanned = target
            ' If several objects match, ComputerBeingScannedLDAPPath ends up holding the last one,
            ' while the dictionary keeps only the first path stored for the name.
            For Each f As SearchResult In src
                NewMainForm.ComputerBeingScannedLDAPPath = Non_Form_Routines.GetProperty(f, "DistinguishedName")
                'Add to dictionary
                If Not NewMainForm.LdapPathDictionary.ContainsKey(target) Then
                    NewMainForm.LdapPathDictionary.Add(target, NewMainForm.ComputerBeingScannedLDAPPath)
                End If
            Next
            WriteLog(NewMainForm.ComputerBeingScanned & " was found in AD")

        End If
        ' The caller owns the collection that SearchActiveDirectory returns, so it is disposed
        ' here after use.
        src.Dispose()
        Return found

    End Function

    ''' <summary>
    ''' Starts Excel visibly, adds one workbook and adds a worksheet for each non-empty list view on
    ''' the main form.
    ''' </summary>
    Public Shared Sub GenerateExcelReport()
        Dim XL As New Microsoft.Office.Interop.Excel.Application
        Dim wb As Microsoft.Office.Interop.Excel._Workbook
        With XL
            ' DisplayAlerts is off so that Excel prompts do not interrupt the export.
            .Visible = True
            .DisplayAlerts = False
            wb = .Workbooks.Add()
        End With

        ' Worksheets.Add inserts each new sheet before the active one. The sheets therefore appear
        ' in reverse order, with lv_GPO first if it has items.
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Summary, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Services, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Processes, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Updates, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Env, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Software, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_UsersGroups, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Codecs, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Disks, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_Startup, wb, XL)
        Non_Form_Routines.ExportListViewToExcel(NewMainForm.lv_GPO, wb, XL)

    End Sub
    ''' <summary>
    ''' Writes the list view to a new sheet named after the control. Column headers go in row 1, in
    ''' bold with a solid fill, and items go from row 2. Column letters come from the zero-based
    ''' index, and indexes above 254 stop a row with an error.
    ''' </summary>
    Public Shared Sub ExportListViewToExcel(ByVal MyListView As ListView, ByVal wb As Microsoft.Office.Interop.Excel._Workbook, ByVal XL As Microsoft.Office.Interop.Excel.Application)
        ' An empty list view gets no sheet at all.
        If MyListView.Items.Count = 0 Then Exit Sub

        Dim sExcelColumn As String
        Dim i As Integer
        Dim lvsi As ListViewItem
        Dim letterOffset, prefixLetter, lvRow As Integer
        With wb

            Dim WorkSh As Microsoft.Office.Interop.Excel.Worksheet = .Worksheets.Add()
            ' Selecting the sheet makes it active, which is why the unqualified XL.Range calls
            ' below write to it.
            WorkSh.Select()
            WorkSh.Name = MyListView.Name

            'First, set the title and column headers.

            For i = 0 To MyListView.Columns.Count - 1  ' index


                ' The cap allows indexes 0 to 254, that is 255 columns, and keeps the two-letter
                ' scheme below within range. For example, i = 254 gives "iu".
                If i > 254 Then
                    Non_Form_Routines.ShowError("Too many columns added")
                    Exit For
                End If

                letterOffset = i

                prefixLetter = 0
                ' Splits the zero-based column index into a letter offset and a prefix count. For
                ' example, i = 27 gives letterOffset = 1 and prefixLetter = 1, so the column is
                ' "ab". With i capped at 254, prefixLetter is at most 9, so the prefix never goes
                ' past "i".
                Do Until letterOffset < 26
                    letterOffset = letterOffset - 26
                    prefixLetter = prefixLetter + 1

                Loop
                ' Converts the column number to the corresponding lowercase letter (97 is the ASCII code for a)
                sExcelColumn = Microsoft.VisualBasic.ChrW(97 + letterOffset)
                If prefixLetter > 0 Then
                    ' convert number to numeric character.  See above.
                    sExcelColumn = Microsoft.VisualBasic.ChrW(96 + prefixLetter) & sExcelColumn
                End If
                ' Now have the actual column

                With XL.Range(sExcelColumn & CStr(1)) ' excel is 1 based
                    ' The header row takes the column captions in display order, starting at
                    ' column "a".
                    .Value = MyListView.Columns.Item(i).Text
                    .Font.Bold = True
                    Dim it As Microsoft.Office.Interop.Excel.Interior = .Interior
                    With it
                        .ColorIndex = 15
                        .Pattern = Microsoft.Office.Interop.Excel.XlPattern.xlPatternSolid
                        .PatternColorIndex = Microsoft.Office.Interop.Excel.XlColorIndex.xlColorIndexAutomatic
                    End With
                End With
            Next '--column processing

            'then, walk through the listview and export items.

            lvRow = 2  'Excel rows are 1 based.

            For Each lvsi In MyListView.Items

                ' SubItems(0) is the item's own text, so column "a" holds the item and its
                ' sub-items follow to the right. For example, i = 25 gives "z" and i = 26 gives
                ' "aa".
                For i = 0 To lvsi.SubItems.Count - 1  'index

                    'just as before, converting about column index to letter code

                    If i > 254 Then
                        Non_Form_Routines.ShowError("Too many columns added")
                        Exit For
                    End If

                    letterOffset = i
                    prefixLetter = 0
                    Do Until letterOffset < 26
                        letterOffset = letterOffset - 26
                        prefixLetter = prefixLetter + 1
                    Loop
                    sExcelColumn = Microsoft.VisualBasic.ChrW(97 + letterOffset)
                    If prefixLetter > 0 Then
                        sExcelColumn = Microsoft.VisualBasic.ChrW(96 + prefixLetter) & sExcelColumn
                    End If
                    ' Now have the actual column


                    With XL.Range(sExcelColumn & CStr(lvRow)) 'Excel is 1 based
                        .Value = lvsi.SubItems(i).Text
                    End With
                Next
                ' Each list item takes one worksheet row, so item n ends up on row n + 2 counting
                ' from zero.
                lvRow = lvRow + 1
            Next
        End With
        ' Auto-fitting runs once, after every row has been written, so widths match the longest
        ' text.
        XL.Cells.Select()
        XL.Cells.EntireColumn.AutoFit()

    End Sub
    ''' <summary>
    ''' The search text is inserted into the query string as it stands, so callers must pass text
    ''' that is already fit for a URL.
    ''' </summary>
    Public Shared Sub GoogleSomething(ByVal searchstring As String)
        ' Needed because of some weird character thing going on
        OpenTarget("http://www.google.com/search?hl=en&q=" & searchstring & "&btnG=Google+Search&meta=")

    End Sub
    ''' <summary>
    ''' Opens a URL or document as Process.Start does. Mono's shell execute fails before it reaches
    ''' the desktop's opener, so there the same target goes to xdg-open.
    ''' </summary>
    Public Shared Sub OpenTarget(ByVal target As String)
        Try
            Process.Start(target)
        Catch ex As Win32Exception When Type.GetType("Mono.Runtime") IsNot Nothing
            Process.Start("xdg-open", """" & target & """")
        End Try
    End Sub
    ''' <summary>
    ''' Runs each data-gathering step whose scan setting is on, in a fixed order. The last three
    ''' steps live on the main form.
    ''' </summary>
    Public Shared Sub GetOtherData()
        ' Get other Data
        With My.Settings
            If .ScanServices Then GetServices()
            If .ScanProcesses Then GetProcesses()
            If .ScanUpdates Then GetUpdates()
            If .ScanEnv Then GetEnvironmentVariables()
            If .ScanCodecs Then GetCodecs()
            If .ScanSoftware Then GetSoftware()
            If .ScanUsers Then GetUsersAndGroups()
            If .ScanDisks Then NewMainForm.GetDiskDetails()
            If .ScanStartup Then NewMainForm.GetStartupItems()
            If .ScanGPOs Then NewMainForm.GetGPOInfo()
        End With
    End Sub
    ''' <summary>
    ''' Stores the current machine under HKCU Favourites, creating the key if it cannot be opened.
    ''' The value name is the machine and the data is its LDAP path from LdapPathDictionary, after
    ''' which the favourites list is reloaded.
    ''' </summary>
    Public Shared Sub AddToFavourites()
        ' Machines are added to the main registry key if the user is a member of the administrators group
        ' otherwise it is added to HKCU
        Dim RegKey As RegistryKey = Nothing
        Dim RegRoot As Microsoft.Win32.RegistryKey = Registry.CurrentUser
        Try
            ' first try
            RegKey = RegRoot.OpenSubKey("Software\\ManagePC\\Favourites", True)
        Catch ex As Exception
            ShowError(ex)
        End Try
        ' RegKey is still Nothing both when the key is absent and when opening it threw, so both
        ' cases lead to creating it.
        If RegKey Is Nothing Then
            ' Try and create the Key. If this is done within the first try/catch, it disguises the fact that the
            ' value could not be added to the main registry hive.
            RegKey = RegRoot.CreateSubKey("Software\\ManagePC\\Favourites")
        End If
        ' This should have already been tested and added to the dictionary (if it meets the criteria) immediately before AddToFavourites() is callled
        Try
            ' The dictionary must already hold the machine; a missing key throws here, and the
            ' error is shown instead of writing.
            RegKey.SetValue(NewMainForm.ComputerBeingScanned, NewMainForm.LdapPathDictionary(NewMainForm.ComputerBeingScanned))
            RegKey.Close()
        Catch ex As Exception
            ShowError(ex)
        End Try
        ' The list is reloaded even if writing failed, so it always shows what the registry
        ' actually holds.
        ListViewHandler.GetFavourites()
        RegRoot = Nothing
    End Sub
    ''' <summary>
    ''' Removes one favourite and reloads the list. The Favourites key must exist.
    ''' </summary>
    Public Shared Sub DeleteFavourite(ByVal fav As String)
        Dim Regkey As Microsoft.Win32.RegistryKey
        Regkey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\ManagePC\\Favourites", True)
        ' DeleteValue without a throw flag raises an exception if the value does not exist.
        Regkey.DeleteValue(fav)
        Regkey.Close()
        ListViewHandler.GetFavourites()
    End Sub

    ''' <summary>
    ''' Rescans a saved machine. It sets ComputerBeingScanned, reads its stored LDAP path, adds the
    ''' path to the dictionary if it is absent, and then calls TryMachineScan. The favourite value
    ''' must exist.
    ''' </summary>
    Public Shared Sub ScanFavourite(ByVal target As String)
        NewMainForm.ComputerBeingScanned = target
        Dim RegKey As Microsoft.Win32.RegistryKey = Nothing
        Dim RegRoot As Microsoft.Win32.RegistryKey = Registry.CurrentUser

        RegKey = RegRoot.OpenSubKey("Software\\ManagePC\\Favourites", True)

        ' The LDAP path comes from the registry, not from Active Directory, so no directory search
        ' is made here.
        NewMainForm.ComputerBeingScannedLDAPPath = RegKey.GetValue(NewMainForm.ComputerBeingScanned).ToString
        If Not NewMainForm.LdapPathDictionary.ContainsKey(NewMainForm.ComputerBeingScanned) Then
            NewMainForm.LdapPathDictionary.Add(NewMainForm.ComputerBeingScanned, NewMainForm.ComputerBeingScannedLDAPPath)
        End If
        RegKey.Close()
        RegRoot = Nothing
        ' The scan starts only after the name and the LDAP path are both set, because the scan
        ' reads that shared state.
        NewMainForm.TryMachineScan()
    End Sub

    ''' <summary>
    ''' Opens Explorer for the selected row, based on its group header. Rows from other groups do
    ''' nothing.
    ''' </summary>
    Public Shared Sub OpenExplorer(ByVal lv As ListView)
        Dim group As String = lv.SelectedItems(0).Group.Header
        If group = "Shares" Then
            Try
                ' For Shares, the item text is the share name, so the path becomes
                ' \\machine\share.
                Process.Start("EXPLORER.EXE", " \\" & NewMainForm.ComputerBeingScanned & "\" & lv.SelectedItems(0).Text)
            Catch ex As Exception
                ShowError(ex)
            End Try

        ElseIf group = "Mapped Drives" Then
            Try
                ' For Mapped Drives, column 1 already holds the path to open.
                Process.Start("EXPLORER.EXE", lv.SelectedItems(0).SubItems(1).Text)
            Catch ex As Exception
                ShowError(ex)
            End Try
        End If

    End Sub
    Public Shared Sub ChangeLocalAdminPassword()
        ' Requires ADSOBJECTS COM object (the adsldpc.dll file) that gets installed with Windows 2000 server.  If unavailable
        ' copy adsldpc.dll to the C:\Windows\System32 folder and regsvr32 adsldpc.dll
        ' This is not compatible across domains/forests, but that's less of an issue these days

        Dim f As New ResetLocalAdminPasswordForm
        Dim password As String = String.Empty
        With f
            .tb_AdminPassword1.Focus()
            .Text = "Enter passwords"
            .StartPosition = FormStartPosition.CenterScreen
            .ShowDialog(NewMainForm)
            ' The dialog is modal, so the result is read only after the user closes it, and the
            ' new password is taken from the second box.
            If .DialogResult = DialogResult.OK Then
                password = .tb_AdminPassword2.Text
                .Close()
                Using cc As New CursorKeeper(Cursors.WaitCursor)
                    Try
                        ' Backslashes and single quotes are escaped so that the machine name fits
                        ' inside the quoted WQL literal. For example, O'Neil becomes O\'Neil.
                        Dim wqlComputer As String = If(NewMainForm.ComputerBeingScanned, String.Empty).Replace("\", "\\").Replace("'", "\'")
                        For Each wmiObj As ManagementObject In NewMainForm.WW.RunQuery("Select * From Win32_UserAccount Where Domain = '" & wqlComputer & "'")
                            ' Only accounts whose SID starts with S-1-5- and ends with -500 are
                            ' changed. A message is shown for each one that is reset.
                            If (wmiObj("SID").ToString.StartsWith("S-1-5-")) And (wmiObj("SID").ToString.EndsWith("-500")) Then
                                ' This is vulnerable to name changes but nobody ever changes these usernames - surely!
                                Using de As DirectoryEntry = New DirectoryEntry("WinNT://" & NewMainForm.ComputerBeingScanned & "/" & wmiObj("Name").ToString & ",user")
                                    ' SetPassword is invoked through the WinNT provider for the
                                    ' account found above, and CommitChanges then saves the entry.
                                    de.Invoke("SetPassword", password)
                                    de.CommitChanges()
                                    MessageBox.Show("Password reset", String.Empty, MessageBoxButtons.OK, MessageBoxIcon.Information)
                                End Using
                            End If
                        Next
                    Catch ex As Exception
                        ShowError(ex)
                    End Try
                End Using
            End If
        End With

    End Sub
    Public Shared Function SearchActiveDirectory(ByVal path As String, ByVal filter As String, ByVal searchscope As DirectoryServices.SearchScope, ByVal sortby As String, ByVal sortdirection As DirectoryServices.SortDirection, ByVal ParamArray propstoload() As String) As SearchResultCollection
        Using rootDse As DirectoryEntry = New DirectoryEntry("LDAP://" & path)
            Using ds = New DirectorySearcher(rootDse)
                With ds
                    For Each prop As String In propstoload
                        .PropertiesToLoad.Add(prop)
                    Next
                    ' A page size makes the search paged, so results beyond the server's
                    ' single-response limit are still returned.
                    .PageSize = 1000
                    .SearchScope = searchscope
                    If Not String.IsNullOrEmpty(filter) Then
                        .Filter = filter
                    End If
                    If Not String.IsNullOrEmpty(sortby) Then
                        .Sort.PropertyName = sortby
                        .Sort.Direction = sortdirection
                    End If
                End With
                ' The entry and searcher are disposed on return, but the returned collection is
                ' not; the caller must dispose it, as CheckADForMachine does.
                Return ds.FindAll
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Same as the sorted overload, but without sorting; an empty filter keeps the searcher's
    ''' default.
    ''' </summary>
    Public Shared Function SearchActiveDirectory(ByVal path As String, ByVal filter As String, ByVal searchscope As DirectoryServices.SearchScope, ByVal ParamArray propstoload() As String) As SearchResultCollection
        Using rootDse As DirectoryEntry = New DirectoryEntry("LDAP://" & path)
            Using ds = New DirectorySearcher(rootDse)
                With ds
                    For Each prop As String In propstoload
                        .PropertiesToLoad.Add(prop)
                    Next
                    .PageSize = 1000
                    .SearchScope = searchscope
                    If Not String.IsNullOrEmpty(filter) Then .Filter = filter
                End With
                Return ds.FindAll
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Filter-and-scope variant that loads the default property set. The caller disposes the
    ''' result.
    ''' </summary>
    Public Shared Function SearchActiveDirectory(ByVal path As String, ByVal filter As String, ByVal searchscope As DirectoryServices.SearchScope) As SearchResultCollection
        Using rootDse As DirectoryEntry = New DirectoryEntry("LDAP://" & path)
            Using ds = New DirectorySearcher(rootDse)
                With ds
                    .SearchScope = searchscope
                    .PageSize = 1000
                    If Not String.IsNullOrEmpty(filter) Then .Filter = filter
                End With
                Return ds.FindAll
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Variant without a filter, so the searcher's default filter applies; only the listed
    ''' properties are loaded.
    ''' </summary>
    Public Shared Function SearchActiveDirectory(ByVal path As String, ByVal searchscope As DirectoryServices.SearchScope, ByVal ParamArray propstoload() As String) As SearchResultCollection
        Using rootDse As DirectoryEntry = New DirectoryEntry("LDAP://" & path)
            Using ds = New DirectorySearcher(rootDse)
                With ds
                    For Each prop As String In propstoload
                        .PropertiesToLoad.Add(prop)
                    Next
                    .PageSize = 1000
                    .SearchScope = searchscope
                End With
                Return ds.FindAll
            End Using
        End Using
    End Function
    ''' <summary>
    ''' Copies the description between Active Directory and the machine, in the direction named,
    ''' which is matched without regard to case. Both values are read by position from lv_Summary,
    ''' so the group layout there must not change.
    ''' </summary>
    Public Shared Sub SyncComputerDescription(ByVal direction As String)
        ' Synchronise the description in AD and on the machine - usually written during joining
        Dim ADdescription As String = NewMainForm.lv_Summary.Groups("lvg_Active Directory").Items(2).SubItems(1).Text
        ' The AD value comes from the third item of the Active Directory group and the OS value
        ' from the fifth item of the OS group, both from column 1.
        Dim OSDescription As String = NewMainForm.lv_Summary.Groups("lvg_OS").Items(4).SubItems(1).Text
        If Non_Form_Routines.ConfirmAction("Are you sure you wish to synchronise descriptions?") = Windows.Forms.DialogResult.Yes Then
            Select Case direction.ToUpper(Globalization.CultureInfo.CurrentCulture)
                Case "TO AD"
                    Dim de As New System.DirectoryServices.DirectoryEntry("LDAP://" & NewMainForm.ComputerBeingScannedLDAPPath)
                    ' The AD attribute is only overwritten when it already exists, so an object
                    ' with no description is left unchanged.
                    If de.Properties.Contains("Description") Then
                        Try
                            de.Properties("Description")(0) = OSDescription
                            de.CommitChanges()
                        Catch ex As Exception
                            ShowError(ex)
                        End Try
                    End If

                Case "FROM AD"
                    For Each mo As ManagementObject In NewMainForm.WW.OSInfo
                        Try
                            ' Put writes the changed Description back through WMI to each OS
                            ' instance.
                            mo.Item("Description") = ADdescription
                            mo.Put()
                        Catch ex As Exception
                            ShowError(ex)
                        End Try
                    Next
            End Select
        End If

    End Sub
    ''' <summary>
    ''' Backs up each matching event log to C:\&lt;LogFileName&gt;.evt on the scanned machine
    ''' through WMI, then opens that drive's admin share in Explorer.
    ''' </summary>
    Public Shared Sub ExportEventLogs(ByVal log As String)
        ' Backs up the event log to C:\filename.evt on remote machine.  The folder is then opened in Explorer
        ' If the file already exists, it is deleted and removed
        Dim InParams As ManagementBaseObject
        Dim outParams As ManagementBaseObject = Nothing
        ' Save each log to the C: on the remote machine
        For Each wmiObj As ManagementObject In NewMainForm.WW.GetEventLogs(log)
            InParams = wmiObj.GetMethodParameters("BackupEventlog")
            InParams("ArchiveFileName") = "C:\" & wmiObj("LogFileName").ToString & ".evt"
            ' An earlier backup is removed first through the C$ admin share, so that
            ' BackupEventlog can write a fresh file with the same name.
            If IO.File.Exists("\\" & NewMainForm.ComputerBeingScanned & "\c$\" & wmiObj("LogFileName").ToString & ".evt") Then
                Try
                    IO.File.Delete("\\" & NewMainForm.ComputerBeingScanned & "\c$\" & wmiObj("LogFileName").ToString & ".evt")
                Catch ex As IO.IOException
                    ShowError(ex)
                End Try
            End If
            Try
                outParams = wmiObj.InvokeMethod("BackupEventlog", InParams, Nothing)
            Catch ex As ManagementException
                ShowError(ex)
            End Try
        Next

        ' Explorer opens once, after all the logs have been processed, whether or not each backup
        ' succeeded.
        Process.Start("EXPLORER.EXE", " \\" & NewMainForm.ComputerBeingScanned & "\c$")
    End Sub

    ''' <summary>
    ''' Looks up the target's MAC address from the configured DHCP server and passes it to
    ''' WakeOnLan. An empty address means nothing is sent.
    ''' </summary>
    Public Shared Sub TryWakeOnLan(ByVal WakeOnLanTarget As String)
        ' See if there is a DHCP Server specified in the settings

        If String.IsNullOrEmpty(My.Settings.DHCPServer) Then
            MessageBox.Show("Please enter a DHCPServer in the Options", "No DHCP Server specified", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            Dim MACAddress As String = GetMACAddress(My.Settings.DHCPServer, WakeOnLanTarget)
            If Not String.IsNullOrEmpty(MACAddress) Then
                Try
                    Dim wk As New WakeOnLan
                    wk.macAddress = MACAddress
                    wk.wakeIt()
                Catch ex As Exception
                    ShowError(ex)
                End Try
            End If
        End If
    End Sub
    ''' <summary>
    ''' Asks the DHCP server for the client record by hostname and formats the first six hardware
    ''' address bytes as dash-separated lowercase hex. If the lookup fails, the user may type an
    ''' address; otherwise an empty string is returned.
    ''' </summary>
    Public Shared Function GetMACAddress(ByVal DHCPServer As String, ByVal client As String) As String
        ' http://msdn.microsoft.com/en-us/library/aa363444(v=vs.85).aspx
        ' Retrieves the MAC address for a given client from a DHCP Server. If the DHCP Server is not specified
        ' your application will raise an access violation exception

        Dim dhcps As New DHCPClient.DHCP_SEARCH_INFO
        Dim hostname As String = String.Empty
        Dim dhcpip As IntPtr
        Dim ret As Integer
        Dim macaddress As String

        ' First convert the IP address of the client into the corresponding hostname

        Try
            ' A failed DNS lookup is swallowed, leaving hostname empty, so the DHCP search below
            ' then runs with an empty name.
            hostname = Dns.GetHostEntry(client).HostName
        Catch ex As Exception
        End Try


        dhcps.SearchType = DHCPClient.DhcpGetClientInfoSearchTypes.Enumerate_ByName

        dhcps.ClientName = hostname

        ' A return value of 0 together with a non-null pointer means a client record was found.
        ret = DHCPClient.DhcpGetClientInfo(My.Settings.DHCPServer, dhcps, dhcpip)


        ' Get the IP of the matching client.
        If ret = 0 And dhcpip <> IntPtr.Zero Then
            ' The unmanaged result is copied into a managed structure; the hardware address bytes
            ' are then read through its Data pointer.
            Dim dhcpInfo As DHCPClient.DHCP_CLIENT_INFO = System.Runtime.InteropServices.Marshal.PtrToStructure(dhcpip, GetType(DHCPClient.DHCP_CLIENT_INFO))
            ' Each byte is formatted as two lowercase hex digits, so bytes 0, 26 and 43 start the
            ' address as "00-1a-2b".
            macaddress = String.Format("{0:x2}-{1:x2}-{2:x2}-{3:x2}-{4:x2}-{5:x2}", Runtime.InteropServices.Marshal.ReadByte(dhcpInfo.ClientHardwareAddress.Data, 0), Runtime.InteropServices.Marshal.ReadByte(dhcpInfo.ClientHardwareAddress.Data, 1), Runtime.InteropServices.Marshal.ReadByte(dhcpInfo.ClientHardwareAddress.Data, 2), Runtime.InteropServices.Marshal.ReadByte(dhcpInfo.ClientHardwareAddress.Data, 3), Runtime.InteropServices.Marshal.ReadByte(dhcpInfo.ClientHardwareAddress.Data, 4), Runtime.InteropServices.Marshal.ReadByte(dhcpInfo.ClientHardwareAddress.Data, 5))
        Else
            If Non_Form_Routines.ConfirmAction("Unable to retrieve MAC address.  Do you wish to manually specify one?") = DialogResult.Yes Then
                macaddress = GetMacAddressFromUser()
            Else
                macaddress = String.Empty
            End If
        End If
        Return macaddress
    End Function

    ''' <summary>
    ''' Runs the executable named by RemoteExecuteLocation against the scanned machine. The machine
    ''' name and switches come first and the command string last; DontWaitForExit adds /d.
    ''' </summary>
    Public Shared Sub RunRemoteCommand(ByVal commandstring As String, Optional ByVal DontWaitForExit As Boolean = True, Optional ByVal CreateNoWindow As Boolean = True)
        ' Runs (in this case devcon.exe or devcon.exe64) on the remote machine.
        If Not IO.File.Exists(My.Settings.RemoteExecuteLocation) Then
            MessageBox.Show("rctrlx.exe could not be found.  Please check your settings.", "File not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        Else
            Using p As New Process()
                With p.StartInfo
                    If CreateNoWindow Then
                        .CreateNoWindow = True
                    Else
                        .CreateNoWindow = False
                    End If
                    .FileName = My.Settings.RemoteExecuteLocation
                    ' The two argument strings differ only in the /d switch.
                    If DontWaitForExit Then
                        .Arguments = NewMainForm.ComputerBeingScanned & " /i /d /s /app " & commandstring
                    Else
                        .Arguments = NewMainForm.ComputerBeingScanned & " /i /s /app " & commandstring
                    End If
                    ' Redirection is off because it cannot be combined with UseShellExecute.
                    .UseShellExecute = True
                    .WindowStyle = ProcessWindowStyle.Normal
                    .RedirectStandardOutput = False
                    .RedirectStandardInput = False
                End With
                p.Start()
            End Using
        End If
    End Sub
    ''' <summary>
    ''' Prompts for a MAC address and returns it only if it is six dash-separated pairs of uppercase
    ''' hex digits. Lowercase, colons or a cancelled prompt all give an empty string.
    ''' </summary>
    Private Shared Function GetMacAddressFromUser() As String
        Dim MacAddress As String
        Dim strMAC As String = InputBox("Please enter a (dash-separated) MAC address", "Enter MAC address")
        If Not String.IsNullOrEmpty(strMAC) AndAlso Text.RegularExpressions.Regex.IsMatch(strMAC, "^[0-9A-F]{2}-[0-9A-F]{2}-[0-9A-F]{2}-[0-9A-F]{2}-[0-9A-F]{2}-[0-9A-F]{2}$") Then
            MacAddress = strMAC
        Else
            MacAddress = String.Empty
        End If
        Return MacAddress

    End Function
    ''' <summary>
    ''' Builds one message from the exception and each inner exception down the chain, then shows it
    ''' through the string overload.
    ''' </summary>
    Public Shared Sub ShowError(ByVal e As Exception)
        Dim errorMsg = "Exception occurred: " & e.ToString() & ControlChars.CrLf
        ' Somewhat a hack to handle inner exceptions
        While Not e.InnerException Is Nothing
            ' Each pass adds the next inner exception and steps down to it, so the loop ends at
            ' the innermost one.
            errorMsg = errorMsg & ControlChars.CrLf & "--- Inner Exception ---" & ControlChars.CrLf
            errorMsg = errorMsg & "InnerException reported: " & e.InnerException.ToString() & ControlChars.CrLf
            e = e.InnerException
        End While
        ShowError(errorMsg)
    End Sub
    ''' <summary>
    ''' Shows the text in an error box; it writes nothing to the log.
    ''' </summary>
    Public Shared Sub ShowError(ByVal msg As String)
        MessageBox.Show(msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Sub


End Class
