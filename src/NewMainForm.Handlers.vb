Partial Public Class NewMainForm
    Inherits System.Windows.Forms.Form

#Region "Scanning"

    ''' <summary>
    ''' Only Enter acts here. Marking it handled stops the combo box from processing the Enter
    ''' character itself; every other key passes through untouched.
    ''' </summary>
    Private Sub cmb_ScanSingleMachine_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles cmb_ScanSingleMachine.KeyPress
        If e.KeyChar <> ChrW(Keys.Enter) Then Exit Sub
        e.Handled = True
        ' The name is trimmed and upper-cased with the current culture so it compares directly
        ' with the upper-cased prefix and with the history entries, e.g. " pc01 " becomes "PC01".
        Dim target As String = cmb_ScanSingleMachine.Text.Trim.ToUpper(Globalization.CultureInfo.CurrentCulture)
        ' Enter on a blank box is swallowed but does nothing else.
        If target = String.Empty Then Exit Sub
        ' The prefix from the options is put in front of a name typed without it.
        If Not target.StartsWith(My.Settings.MachineNamePrefix.ToUpper(Globalization.CultureInfo.CurrentCulture)) Then target = My.Settings.MachineNamePrefix.ToUpper(Globalization.CultureInfo.CurrentCulture) & target
        ' The name goes into the drop-down history before the directory check, so a name that
        ' fails the check still stays listed. Contains compares strings by value, so a name
        ' entered twice is listed once.
        If Not cmb_ScanSingleMachine.Items.Contains(target) Then cmb_ScanSingleMachine.Items.Add(target)
        ' The scan runs only when CheckADForMachine returns True.
        If CheckADForMachine(target) Then TryMachineScan()
    End Sub

    Private Sub IpTextBox1_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles IpTextBox1.KeyPress
        ' Enter on a blank box returns before Handled is set, so that key still gets its default
        ' processing.
        If e.KeyChar <> ChrW(Keys.Enter) OrElse IpTextBox1.Text.Trim = String.Empty Then Exit Sub
        e.Handled = True
        ' AndAlso means the directory check runs only after DoDnsResolution succeeds. It is given
        ' ComputerBeingScanned, not the typed address.
        If DoDnsResolution(IpTextBox1.Text.Trim) AndAlso CheckADForMachine(ComputerBeingScanned) Then TryMachineScan()
    End Sub

    Private Sub btn_Requery_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_Requery.Click
        ' Scans the current machine again. TryMachineScan first resets every retrieved flag.
        ' Nothing happens before any machine has been chosen.
        If Not String.IsNullOrEmpty(ComputerBeingScanned) Then TryMachineScan()
    End Sub

    Private Sub SearchEntireDomainToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchEntireDomainToolStripMenuItem.Click
        ' InputBox returns an empty string on Cancel, so Cancel ends at the empty check with no
        ' lookup.
        Dim target As String = InputBox("Enter the name of the computer to find in the domain", "Search entire domain").Trim.ToUpper(Globalization.CultureInfo.CurrentCulture)
        If target <> String.Empty AndAlso CheckADForMachine(target) Then TryMachineScan()
    End Sub

    ''' <summary>Finds a computer below the OU that was right-clicked, and scans it.</summary>
    Private Sub SearchToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SearchToolStripMenuItem.Click
        ' SelectedNode must already be set. The node click handler selects the clicked node before
        ' it shows a context menu, and a right-click alone would not select it.
        Dim target As String = InputBox("Enter the name of the computer to find in " & tv_OUList.SelectedNode.Text & " and below", "Search this OU").Trim.ToUpper(Globalization.CultureInfo.CurrentCulture)
        If target = String.Empty Then Exit Sub
        ' Escapes the LDAP filter special characters (RFC 4515). The backslash goes first;
        ' replaced later, it would turn "\28" into "\5c28". For example "PC(1)" becomes
        ' "PC\281\29".
        Dim ldapTarget As String = target.Replace("\", "\5c").Replace("*", "\2a").Replace("(", "\28").Replace(")", "\29")
        ' SelectedNode.Name holds the OU's distinguished name, as BuildTreeView stores it. Subtree
        ' also searches every OU below it.
        Dim found As SearchResultCollection = SearchActiveDirectory(tv_OUList.SelectedNode.Name, "(&(objectClass=computer)(name=" & ldapTarget & "))", SearchScope.Subtree, "distinguishedName")
        If found.Count = 0 Then
            MessageBox.Show(target & " was not found in " & tv_OUList.SelectedNode.Text, "Machine not found", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Exit Sub
        End If
        ComputerBeingScanned = target
        ' When several computers match, the first result's distinguished name is used.
        ComputerBeingScannedLDAPPath = GetProperty(found(0), "distinguishedName")
        ' BuildTreeView clears this dictionary on each listing, so the name may or may not be
        ' present. The check keeps Add from throwing on a key already there.
        If Not LdapPathDictionary.ContainsKey(target) Then LdapPathDictionary.Add(target, ComputerBeingScannedLDAPPath)
        TryMachineScan()
    End Sub

#End Region

#Region "Favourites and history"

    Private Sub tabc_MainTabControl_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles tabc_MainTabControl.SelectedIndexChanged
        ' Both lists are reloaded every time their tab is selected, so they reflect the latest
        ' favourites and saved files.
        If tabc_MainTabControl.SelectedTab Is tp_favourites Then ListViewHandler.GetFavourites()
        If tabc_MainTabControl.SelectedTab Is tabp_XML Then ListViewHandler.GetXMLFiles()
    End Sub

    Private Sub AddToFavouritesToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AddToFavouritesToolStripMenuItem1.Click
        AddToFavourites()
    End Sub

    Private Sub tmsi_Delete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tmsi_Delete.Click
        If lv_Favourites.SelectedItems.Count = 0 Then Exit Sub
        Try
            ' Acts on the first selected item's text; any failure is shown to the user rather than
            ' thrown.
            DeleteFavourite(lv_Favourites.SelectedItems(0).Text)
        Catch ex As Exception
            ShowError(ex)
        End Try
    End Sub

    Private Sub lv_Favourites_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lv_Favourites.MouseClick
        ' Right-clicks are ignored here, so they don't start a favourite scan.
        If e.Button <> MouseButtons.Left OrElse lv_Favourites.SelectedItems.Count = 0 Then Exit Sub
        Try
            ScanFavourite(lv_Favourites.SelectedItems(0).Text)
        Catch ex As Exception
            ShowError(ex)
        End Try
    End Sub

    ''' <summary>Opening a saved scan shows it as a machine that can't be reached shows its last scan.</summary>
    Private Sub lv_XML_MouseClick(ByVal sender As Object, ByVal e As MouseEventArgs) Handles lv_XML.MouseClick
        If e.Button <> MouseButtons.Left OrElse lv_XML.SelectedItems.Count = 0 Then Exit Sub
        ' The property setter upper-cases the item text, so GetPreviousData and later actions get
        ' the upper-cased name.
        ComputerBeingScanned = lv_XML.SelectedItems(0).Text
        GetPreviousData(ComputerBeingScanned)
        MenuItemControl("disable")
    End Sub

#End Region

#Region "Lists"

    Private Sub ListView_ColumnClick(ByVal sender As Object, ByVal e As ColumnClickEventArgs) Handles lv_Summary.ColumnClick, lv_Services.ColumnClick, lv_Processes.ColumnClick,
            lv_Updates.ColumnClick, lv_Env.ColumnClick, lv_Software.ColumnClick, lv_UsersGroups.ColumnClick, lv_Codecs.ColumnClick, lv_Disks.ColumnClick,
            lv_Startup.ColumnClick, lv_GPO.ColumnClick, lv_XML.ColumnClick, lv_Favourites.ColumnClick
        ' All thirteen lists share this handler; each wired event comes from a ListView, so the
        ' cast holds.
        SortListView(CType(sender, ListView), e)
    End Sub

    Private Sub lv_Summary_ItemActivate(ByVal sender As Object, ByVal e As EventArgs) Handles lv_Summary.ItemActivate
        ' Only items that belong to a group open the explorer; ungrouped summary rows do nothing.
        If lv_Summary.SelectedItems.Count > 0 AndAlso lv_Summary.SelectedItems(0).Group IsNot Nothing Then OpenExplorer(lv_Summary)
    End Sub

    Private Sub StartToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles StartToolStripMenuItem.Click
        If lv_Services.SelectedItems.Count = 0 Then Exit Sub
        ' After each service action the services list is read again, so the change shows in the
        ' view.
        ServicesHandler.ServiceControl(ComputerBeingScanned, lv_Services.SelectedItems(0).Text)
        GetServices()
    End Sub

    Private Sub StartMode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AutomaticToolStripMenuItem.Click, ManualToolStripMenuItem.Click, DisabledToolStripMenuItem.Click
        If lv_Services.SelectedItems.Count = 0 Then Exit Sub
        ' The clicked item's caption is passed as the start mode, so renaming any of the three
        ' items changes the value sent.
        ServicesHandler.Change_Service_StartMode(CType(sender, ToolStripMenuItem).Text, ComputerBeingScanned, lv_Services.SelectedItems(0).Text)
        GetServices()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem.Click
        If lv_Services.SelectedItems.Count = 0 Then Exit Sub
        ServicesHandler.DeleteService(ComputerBeingScanned, lv_Services.SelectedItems(0).Text)
        GetServices()
    End Sub

    Private Sub GoogleServiceToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GoogleServiceToolStripMenuItem.Click
        If lv_Services.SelectedItems.Count > 0 Then GoogleSomething(lv_Services.SelectedItems(0).Text)
    End Sub

    Private Sub KillProcessToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles KillProcessToolStripMenuItem.Click
        If lv_Processes.SelectedItems.Count = 0 Then Exit Sub
        ' The process name is upper-cased with the invariant culture, unlike machine names, which
        ' use the current culture.
        KillProcess(lv_Processes.SelectedItems(0).Text.ToUpper(Globalization.CultureInfo.InvariantCulture))
        GetProcesses()
    End Sub

    Private Sub GoogleProcessToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GoogleProcessToolStripMenuItem.Click
        If lv_Processes.SelectedItems.Count > 0 Then GoogleSomething(lv_Processes.SelectedItems(0).Text)
    End Sub

    Private Sub Uninstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Uninstall.Click
        ' Unlike the service and startup actions, no list is reloaded after an uninstall.
        If lv_Software.SelectedItems.Count > 0 Then SoftwareRoutines.Uninstall_Software(lv_Software.SelectedItems(0).Text)
    End Sub

    Private Sub SilentUninstall_Click(ByVal sender As Object, ByVal e As EventArgs) Handles SilentUninstall.Click
        If lv_Software.SelectedItems.Count > 0 Then SoftwareRoutines.Uninstall_Silent(lv_Software.SelectedItems(0).Text)
    End Sub

    Private Sub DeleteToolStripMenuItem1_Click(ByVal sender As Object, ByVal e As EventArgs) Handles DeleteToolStripMenuItem1.Click
        If lv_Startup.SelectedItems.Count = 0 Then Exit Sub
        ' The selection check comes first, and the startup list is re-read after the delete.
        DeleteStartupItem()
        GetStartupItems()
    End Sub

    Private Sub GoogleThisEntryToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles GoogleThisEntryToolStripMenuItem.Click
        If lv_Startup.SelectedItems.Count > 0 Then GoogleSomething(lv_Startup.SelectedItems(0).Text)
    End Sub

#End Region

#Region "Remote tools, machine control and admin tasks"

    Private Sub MMC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_MMC.Click, mnui_MMC.Click
        ' Every remote tool acts on ComputerBeingScanned. Their toolbar buttons are disabled by
        ' MenuItemControl when the machine can't be reached.
        StartMMC(ComputerBeingScanned)
    End Sub

    Private Sub RemoteDesktop_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RemoteDesktop.Click, mnui_RemoteDesktop.Click
        StartRemoteDesktop(ComputerBeingScanned)
    End Sub

    Private Sub RemoteAssist_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RemoteAssist.Click, mnui_RemoteAssist.Click
        StartRemoteAssistance(ComputerBeingScanned)
    End Sub

    Private Sub Regedit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_RegEdit.Click, mnui_Regedit.Click
        StartRegedit(ComputerBeingScanned)
    End Sub

    Private Sub VNC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_VNC.Click, mnui_VNC.Click
        StartVNCViewer(ComputerBeingScanned)
    End Sub

    Private Sub GPEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btn_GPEdit.Click, LaunchGPEditToolStripMenuItem.Click
        ' The machine is passed in a switch, e.g. "/gpcomputer:PC01".
        StartGPEdit("/gpcomputer:" & ComputerBeingScanned)
    End Sub

    Private Sub RemoteConsoleWindowToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RemoteConsoleWindowToolStripMenuItem.Click
        RunRemoteCommand("cmd.exe", True, False)
    End Sub

    Private Sub Reboot_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RestartToolStripMenuItem.Click, RebootToolStripMenuItem.Click
        ' Each pair of menu items maps to one keyword, and MachineControl receives only that
        ' keyword.
        MachineControl("reboot")
    End Sub

    Private Sub Shutdown_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ShutdownToolStripMenuItem.Click, ShutdownToolStripMenuItem1.Click
        MachineControl("shutdown")
    End Sub

    Private Sub Logoff_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LogoffUserToolStripMenuItem.Click, LogoffUserToolStripMenuItem1.Click
        MachineControl("logoff")
    End Sub

    Private Sub ChangeAdministratorPasswordToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ChangeAdministratorPasswordToolStripMenuItem.Click
        ChangeLocalAdminPassword()
    End Sub

    Private Sub ScheduledTask_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnui_SchTasks.Click, btn_CreateScheduledTask.Click
        ' Using disposes the dialog once it closes, so each click gets a fresh form.
        Using f As New ScheduledTasksForm
            f.ShowDialog(Me)
        End Using
    End Sub

    Private Sub ExportEventLog_Click(ByVal sender As Object, ByVal e As EventArgs) Handles AllToolStripMenuItem.Click, ApplicationToolStripMenuItem.Click,
            SystemToolStripMenuItem.Click, SecurityToolStripMenuItem.Click
        ExportEventLogs(CType(sender, ToolStripMenuItem).Text)
    End Sub

    Private Sub ADLocalToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ADLocalToolStripMenuItem.Click
        ' The summary is read again after the sync so the new description shows.
        SyncComputerDescription("FROM AD")
        GetSummaryInfo()
    End Sub

    Private Sub LocalADToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles LocalADToolStripMenuItem.Click
        SyncComputerDescription("TO AD")
        GetSummaryInfo()
    End Sub

#End Region

#Region "File, Tools, Reporting and Help menus"

    Private Sub tsmi_Quit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Quit.Click
        Me.Close()
    End Sub

    Private Sub OptionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles OptionsToolStripMenuItem.Click
        ' Shows the form's shared default instance as a modal dialog, without disposing it.
        OptionsForm.ShowDialog(Me)
    End Sub

    Private Sub ManageCustomActionsToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManageCustomActionsToolStripMenuItem.Click
        Using f As New ManageCustomActions
            f.ShowDialog(Me)
        End Using
        ' The custom-actions submenu is rebuilt after the dialog closes. Last picks the final item
        ' with that caption, which is the one Load added, and throws if there is none.
        RebuildCustomActions(cms_Management.Items.OfType(Of ToolStripMenuItem)().Last(Function(i) i.Text = "Custom actions"))
    End Sub

    Private Sub tsmi_WQB_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_WQB.Click
        RunWMIQueryBuilder()
    End Sub

    Private Sub ViewErrorLogToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ViewErrorLogToolStripMenuItem.Click
        Try
            ' The log path is the folder and file name joined with a backslash; an error opening
            ' it is shown, not thrown.
            OpenTarget(My.Settings.LogFileFolder & "\" & My.Settings.LogFileName)
        Catch ex As Exception
            ShowError(ex)
        End Try
    End Sub

    Private Sub Help_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_Help.Click, btn_Help.Click
        ShowHelp()
    End Sub

    Private Sub CheckForUpdatesToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles CheckForUpdatesToolStripMenuItem.Click
        CheckForNewVersion()
    End Sub

    Private Sub Link_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ManagePCToolStripMenuItem.Click, UtilsrctrlxToolStripMenuItem.Click, TaskSchedulerClassToolStripMenuItem.Click
        ' Keyed by menu item, so the sender selects its own link. Only the three wired items are
        ' keys, so the lookup finds each of them.
        Dim links As New Dictionary(Of Object, String) From {
            {ManagePCToolStripMenuItem, "http://updates.example/"},
            {UtilsrctrlxToolStripMenuItem, "http://www.welsaza.com/"},
            {TaskSchedulerClassToolStripMenuItem, "https://github.com/dahall/TaskScheduler"}}
        OpenTarget(links(sender))
    End Sub

    Private Sub tsmi_About_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsmi_About.Click
        MessageBox.Show(Application.ProductName & " " & Application.ProductVersion & ControlChars.CrLf & My.Application.Info.Copyright, "About " & Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub mnui_HTMLReport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnui_HTMLReport.Click
        ' The first argument picks the report format; both report handlers pass the current
        ' machine.
        GenerateReport("html", ComputerBeingScanned)
    End Sub

    Private Sub RTFReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RTFReportToolStripMenuItem.Click
        GenerateReport("rtf", ComputerBeingScanned)
    End Sub

    Private Sub ExcelReportToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ExcelReportToolStripMenuItem.Click
        ' Unlike the other two report handlers, this one passes no format or machine name.
        GenerateExcelReport()
    End Sub

#End Region

End Class
