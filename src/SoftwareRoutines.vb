' Lists software installed on the scanned computer from its remote registry and uninstalls a
' selected entry. GetSoftwareInfo reads each subkey under a given HKEY_LOCAL_MACHINE path, adds
' one list view row per entry that has a display name, and exports the list. The two uninstall
' routines then read the first selected row's subitems 4 and 5 as the uninstall and quiet
' uninstall strings, and "N/A" marks a missing value in both places. Uninstall_Software registers
' a one-shot scheduled task on the scanned computer, optionally under impersonation with the saved
' WMI credentials. Uninstall_Silent hands a silent command line to CreateRemoteProcess.
Imports Microsoft.Win32
Imports System.Globalization
Imports Microsoft.Win32.TaskScheduler

Friend NotInheritable Class SoftwareRoutines

    Private Sub New()
    End Sub

#Region "Routine to get installed software"

    ''' <summary>
    ''' SoftwareKeyPath is joined directly to each subkey name, so it must end with a backslash.
    ''' Passing False for ClearLV keeps the existing rows, so a second call for another path adds to
    ''' the same list.
    ''' </summary>
    Public Shared Sub GetSoftwareInfo(ByVal SoftwareKeyPath As String, ByVal ClearLV As Boolean)

        Dim SoftwareKey() As String

        Dim SoftwareKeyName As String = String.Empty
        Dim SoftwareVersion As String = String.Empty
        Dim SoftwarePublisher As String = String.Empty
        Dim SoftwareInstallLocation As String = String.Empty
        Dim SoftwareUninstall As String = String.Empty
        Dim SoftwareUninstallQuiet As String = String.Empty


        SoftwareKey = Nothing

        If ClearLV Then NewMainForm.lv_Software.Items.Clear()
        NewMainForm.lv_Software.Update()

        Dim rr As New RemoteRegistry(NewMainForm.ComputerBeingScanned)

        ' If enumeration fails, the error is shown and logged and SoftwareKey stays Nothing. The
        ' loop is then skipped, but the list is still sized and exported.
        Try
            SoftwareKey = rr.EnumKeys(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath)
        Catch ex As Exception
            ShowError(ex)
            WriteLog(System.Reflection.MethodBase.GetCurrentMethod().Name & ":- " & ex.Message)
        End Try

        If IsNothing(SoftwareKey) = False Then
            For Each Key As String In SoftwareKey
                ' Subkeys whose names begin with "KB" are skipped. Of the rest, only those with a
                ' non-empty DisplayName become rows.
                If Not Key.StartsWith("KB") Then

                    SoftwareKeyName = rr.GetStringValue(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath & Key, "DisplayName")

                    If SoftwareKeyName <> String.Empty Then

                        ' Display version
                        SoftwareVersion = rr.GetStringValue(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath & Key, "DisplayVersion")
                        ' In VB a Nothing string compares equal to "", so a missing value and an
                        ' empty one both become "N/A".
                        If SoftwareVersion = "" Then SoftwareVersion = "N/A"

                        ' Publisher
                        SoftwarePublisher = rr.GetStringValue(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath & Key, "Publisher")
                        If SoftwarePublisher = "" Then SoftwarePublisher = "N/A"

                        ' Install location
                        SoftwareInstallLocation = rr.GetStringValue(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath & Key, "InstallLocation")
                        If SoftwareInstallLocation = "" Then SoftwareInstallLocation = "N/A"

                        ' Uninstall Location
                        SoftwareUninstall = rr.GetStringValue(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath & Key, "UninstallString")
                        If SoftwareUninstall = "" Then SoftwareUninstall = "N/A"

                        ' Quiet Uninstall
                        SoftwareUninstallQuiet = rr.GetStringValue(RegHive.HKEY_LOCAL_MACHINE, SoftwareKeyPath & Key, "QuietUninstallString")

                        ' For msiexec entries the quiet string is rebuilt from the uninstall
                        ' string, replacing any QuietUninstallString. For example, "MsiExec.exe
                        ' /X{X}" becomes "MsiExec.exe /X{X} /qn /norestart". An "N/A" uninstall
                        ' string never matches here, so its quiet string goes to the Else branch.
                        If SoftwareUninstall.ToLower.StartsWith("msiexec") Then
                            SoftwareUninstallQuiet = SoftwareUninstall & " /qn /norestart"
                        Else
                            If SoftwareUninstallQuiet = "" Then SoftwareUninstallQuiet = "N/A"
                        End If

                        ' Add Item
                        AddListViewItem(NewMainForm.lv_Software, "ico_soft", SoftwareKeyName, _
                        SoftwareVersion, SoftwarePublisher, SoftwareInstallLocation, _
                        SoftwareUninstall, SoftwareUninstallQuiet)

                    End If
                End If
            Next
        End If

        AutoSizeColumns(NewMainForm.lv_Software)

        ExportLV2XML(NewMainForm.lv_Software, False, "Software")

    End Sub
#End Region

#Region "Uninstall Software"

    Public Shared Sub Uninstall_Software(ByVal softname As String)

        Dim FullUninstallString As String
        ' At least one row must be selected, and subitem 4 of the first selected row is read as
        ' the uninstall string.
        FullUninstallString = NewMainForm.lv_Software.SelectedItems.Item(0).SubItems(4).Text

        If FullUninstallString = "N/A" Then
            MessageBox.Show("This software cannot be uninstalled remotely", "Cannot uninstall", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        WriteLog("Uninstalling " & softname & " from " & NewMainForm.ComputerBeingScanned)
        WriteLog("Uninstall string = " & FullUninstallString)

        Dim TimeTrigger As TimeTrigger

        Dim tDef As TaskDefinition
        Dim tSvc As TaskService

        Dim appImpersonation As AliasAccount = Nothing

        Dim impersonation As Boolean
        Dim taskName As String = "ManagePC - Uninstall " & softname

        ' Impersonation is tried only when a WMI user ID is saved. If it fails, the message is
        ' shown and the task is still created under the current account.
        If My.Settings.WMIUserID <> String.Empty Then
            WriteLog("Using Impersonation for " & My.Settings.WMIUserID)

            impersonation = True
            Try
                appImpersonation = New AliasAccount(My.Settings.WMIUserID, My.Settings.WMIPassword)
                appImpersonation.BeginImpersonation()
            Catch ex As Exception
                ShowError(ex.Message)
            End Try
        End If

        WriteLog("Creating TaskScheduler")
        tSvc = New TaskService(NewMainForm.ComputerBeingScanned)

        WriteLog("Defining scheduled task: " & taskName)
        tDef = tSvc.NewTask()
        tDef.RegistrationInfo.Description = taskName

        WriteLog("Adding scheduled task triggers")
        ' Create a new time trigger and set its start boundary to one minute from now.
        TimeTrigger = New TimeTrigger()
        TimeTrigger.StartBoundary = Now.AddMinutes(1)
        ' A task that is deleted once expired needs a trigger that ends.
        TimeTrigger.EndBoundary = TimeTrigger.StartBoundary.AddMinutes(1)

        ' Add the trigger to the task definition's trigger collection.
        tDef.Triggers.Add(TimeTrigger)

        ' The msiexec form is rewritten to uninstall by product code. Everything from the first
        ' "{" is kept and prefixed with "/x ", so "MsiExec.exe /I{X}" runs msiexec.exe with "/x
        ' {X}".
        If FullUninstallString.ToLower(CultureInfo.CurrentCulture).StartsWith("msiexec") Then
            WriteLog("Uninstall with MSIEXEC")
            tDef.Actions.Add(New ExecAction("msiexec.exe", "/x " & FullUninstallString.Substring(FullUninstallString.IndexOf("{")), Nothing))
        Else
            WriteLog("Uninstall with native uninstaller")
            ' A quoted program path is split from the switches after it; otherwise the whole
            ' string is the program path.
            Dim pathEnd As Integer = FullUninstallString.IndexOf(""""c, 1)
            If FullUninstallString.StartsWith("""") AndAlso pathEnd > 0 Then
                tDef.Actions.Add(New ExecAction(FullUninstallString.Substring(1, pathEnd - 1), FullUninstallString.Substring(pathEnd + 1).Trim, Nothing))
            Else
                tDef.Actions.Add(New ExecAction(FullUninstallString, Nothing, Nothing))
            End If
        End If

        WriteLog("Creating scheduled task: " & taskName)
        ' Run the task only when a user is logged on.
        tDef.Principal.LogonType = TaskLogonType.InteractiveToken

        ' Automatically delete the task after it has expired.
        tDef.Settings.DeleteExpiredTaskAfter = TimeSpan.FromMinutes(1)

        ' Register (create) the task; the connection and any impersonation end even when it fails.
        Try
            tSvc.RootFolder.RegisterTaskDefinition(taskName, tDef)
        Finally
            ' The task service is disposed before impersonation ends. The empty Catch lets the
            ' method finish even when ending fails, including when no impersonation was begun and
            ' appImpersonation is still Nothing.
            tSvc.Dispose()
            Try
                WriteLog("Trying to end impersonation")
                appImpersonation.EndImpersonation()
            Catch ex As Exception

            End Try
        End Try

    End Sub
#End Region

#Region "Silently uninstall software"

    Public Shared Sub Uninstall_Silent(ByVal name As String)

        Dim FullUninstallString As String
        Dim QuietUninstallString As String

        FullUninstallString = NewMainForm.lv_Software.SelectedItems.Item(0).SubItems(4).Text
        QuietUninstallString = NewMainForm.lv_Software.SelectedItems.Item(0).SubItems(5).Text

        ' For msiexec entries the stored quiet string is ignored and a new one is built:
        ' "MsiExec.exe /I{X}" becomes "msiexec /x {X} /qn". Otherwise the quiet string from
        ' subitem 5 is used as it is.
        If FullUninstallString.ToLower(CultureInfo.CurrentCulture).StartsWith("msiexec") Then
            FullUninstallString = "msiexec /x " & FullUninstallString.Substring(FullUninstallString.IndexOf("{")) & " /qn"
        Else
            FullUninstallString = QuietUninstallString
        End If
        ' The check comes after the choice, so a non-msiexec entry without a quiet uninstall
        ' string is refused even when it has a normal uninstall string.
        If FullUninstallString = "N/A" Then
            MessageBox.Show("This software cannot be uninstalled remotely", "Cannot uninstall", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If

        WriteLog("Silently uninstalling " & name & " from " & NewMainForm.ComputerBeingScanned)
        WriteLog("Uninstall string = " & FullUninstallString)

        ' Unlike Uninstall_Software, this path sets up no scheduled task and no impersonation.
        CreateRemoteProcess(FullUninstallString)

    End Sub

#End Region

End Class
