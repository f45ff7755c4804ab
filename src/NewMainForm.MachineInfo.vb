Imports System.Management

Partial Public Class NewMainForm
    Inherits System.Windows.Forms.Form

    ''' <summary>The names under which each list is saved in comp_NAME.xml, and reloaded from it.</summary>
    Private ReadOnly ListTables As New Dictionary(Of String, String) From {
        {"lv_Services", "Services"}, {"lv_Processes", "Processes"}, {"lv_Updates", "Updates"}, {"lv_Env", "Environment"},
        {"lv_Codecs", "Codecs"}, {"lv_Software", "Software"}, {"lv_Disks", "DiskDetails"}, {"lv_Startup", "Startup"}, {"lv_GPO", "GPO"}}

    ''' <summary>
    ''' Update() repaints the status strip at once, so the new text shows even while slow work that
    ''' follows keeps the form's thread busy.
    ''' </summary>
    Public Sub UpdateStatusStripLabel(ByVal text As String)
        lbl_Status.Text = text
        StatusStrip1.Update()
    End Sub

    ''' <summary>Marks a list as filled for the machine being scanned.</summary>
    Friend Sub SetInfoRetrieved(ByVal lv As ListView)
        ' Matching is by the control's Name, so a renamed list is silently ignored. Names other
        ' than these five set no flag. Disks, startup items and group policies set their own flags
        ' in their Get methods. The tab handler below checks these flags to avoid querying a list
        ' twice.
        Select Case lv.Name
            Case "lv_Services" : ServicesInfoRetrieved = True
            Case "lv_Processes" : ProcessesInfoRetrieved = True
            Case "lv_Updates" : bln_UpdatesInfo = True
            Case "lv_Env" : bln_EnvInfo = True
            Case "lv_Codecs" : bln_CodecInfo = True
        End Select
    End Sub

    ''' <summary>WMI dates (yyyyMMddHHmmss.ffffff+UUU) as local dates; anything else as it came.</summary>
    Private Shared Function WMIDate(ByVal value As Object) As String
        ' ToDateTime throws for any text that is not in WMI date format. The Catch turns that into
        ' a fallback, so the raw value is shown instead of the whole summary failing.
        Try
            Return ManagementDateTimeConverter.ToDateTime(CStr(value)).ToString
        Catch ex As Exception
            Return CStr(value)
        End Try
    End Function

    ''' <summary>
    ''' Val reads the leading number of the text and gives 0 for text that is not a number. Dividing
    ''' by 1073741824 (1024 cubed) turns bytes into binary gigabytes, so 8589934592 becomes "8.00
    ''' GB" and 2147483648 becomes "2.00 GB".
    ''' </summary>
    Private Shared Function GB(ByVal bytes As Object) As String
        Return Format(Val(CStr(bytes)) / 1073741824, "0.00") & " GB"
    End Function

#Region "Summary"

    ''' <summary>
    ''' Fills the summary list of the machine being scanned, one group a part of the machine. The
    ''' logged-on user goes into the Computer group, and the OS group holds the OS version.
    ''' </summary>
    Public Sub GetSummaryInfo()
        ' The status is set before the wait cursor and the clearing, so the user sees which
        ' machine is being read while the form is busy.
        UpdateStatusStripLabel("Getting summary information for " & ComputerBeingScanned & ". Please wait...")
        Using New CursorKeeper(Cursors.WaitCursor)
            ' Every list, the summary groups, the GPO items and the tables of ds_AllData are
            ' emptied first, so nothing from the previously scanned machine survives into this
            ' scan. The columns are then added again.
            ListViewHandler.ClearAllListViews()
            lv_Summary.Groups.Clear()
            lv_GPO.Items.Clear()
            ds_AllData.Tables.Clear()
            ListViewHandler.AddListViewColumns()
            ' BeginUpdate stops the list redrawing for each of the many items added below.
            ' EndUpdate near the end of the method lets it draw once.
            lv_Summary.BeginUpdate()

            Dim lvg As ListViewGroup = ListViewHandler.CreateGroup("Computer", lv_Summary)
            ' Win32_ComputerSystem is read once and serves the Computer and Memory groups.
            Dim computerSystem As ManagementObjectCollection = WW.SummaryInfo
            For Each mo As ManagementObject In computerSystem
                AddListViewItem(lv_Summary, "ico_computer", lvg, "Name", CStr(mo("Name")))
                AddListViewItem(lv_Summary, "ico_computer", lvg, "Manufacturer", CStr(mo("Manufacturer")))
                AddListViewItem(lv_Summary, "ico_computer", lvg, "Model", CStr(mo("Model")))
                AddListViewItem(lv_Summary, "ico_network", lvg, "Domain", CStr(mo("Domain")))
                AddListViewItem(lv_Summary, "ico_computer", lvg, "System Type", CStr(mo("SystemType")))
            Next

            lvg = ListViewHandler.CreateGroup("BIOS", lv_Summary)
            For Each mo As ManagementObject In WW.BIOSInfo
                AddListViewItem(lv_Summary, "ico_info", lvg, "Manufacturer", CStr(mo("Manufacturer")))
                AddListViewItem(lv_Summary, "ico_info", lvg, "Version", CStr(mo("SMBIOSBIOSVersion")))
                AddListViewItem(lv_Summary, "ico_info", lvg, "Serial Number", CStr(mo("SerialNumber")))
                AddListViewItem(lv_Summary, "ico_date", lvg, "Release Date", WMIDate(mo("ReleaseDate")))
            Next

            lvg = ListViewHandler.CreateGroup("CPU", lv_Summary)
            For Each mo As ManagementObject In WW.CPUInfo
                ' There is one row per processor, keyed by its DeviceID. A processor at 2400 MHz
                ' with 4 cores reads "Name (2400 MHz, 4 cores)".
                AddListViewItem(lv_Summary, "ico_cpu", lvg, CStr(mo("DeviceID")), CStr(mo("Name")) & " (" & CStr(mo("MaxClockSpeed")) & " MHz, " & CStr(mo("NumberOfCores")) & " cores)")
            Next

            lvg = ListViewHandler.CreateGroup("OS", lv_Summary)
            For Each mo As ManagementObject In WW.OSInfo
                ' The version and system drive go into fields rather than locals, so they remain
                ' available after this scan. With more than one OS instance, the last one read is
                ' kept.
                OSVersion = CStr(mo("Version"))
                RemoteSystemDrive = CStr(mo("SystemDrive"))
                AddListViewItem(lv_Summary, "ico_OS", lvg, "Operating System", CStr(mo("Caption")))
                AddListViewItem(lv_Summary, "ico_OS", lvg, "Version", OSVersion)
                AddListViewItem(lv_Summary, "ico_OS", lvg, "Service Pack", CStr(mo("CSDVersion")))
                AddListViewItem(lv_Summary, "ico_date", lvg, "Install Date", WMIDate(mo("InstallDate")))
                AddListViewItem(lv_Summary, "ico_info", lvg, "Description", CStr(mo("Description")))
                AddListViewItem(lv_Summary, "ico_HDD", lvg, "System Drive", RemoteSystemDrive)
                AddListViewItem(lv_Summary, "ico_date", lvg, "Last Boot", WMIDate(mo("LastBootUpTime")))
            Next

            lvg = ListViewHandler.CreateGroup("Memory", lv_Summary)
            ' This re-enumerates the collection read once above instead of querying WMI again.
            For Each mo As ManagementObject In computerSystem
                ' TotalPhysicalMemory is in bytes, so it goes through GB. The available memory
                ' below is already in megabytes and is shown as it comes.
                AddListViewItem(lv_Summary, "ico_ram", lvg, "Total Memory", GB(mo("TotalPhysicalMemory")))
            Next
            For Each mo As ManagementObject In WW.AvailableMemoryInfo
                AddListViewItem(lv_Summary, "ico_ram", lvg, "Available Memory", CStr(mo("AvailableMBytes")) & " MB")
            Next
            For Each mo As ManagementObject In WW.RAMInfo
                ' Each memory module gets its own row, named by its slot locator, with its
                ' capacity in bytes converted by GB.
                AddListViewItem(lv_Summary, "ico_ram", lvg, CStr(mo("DeviceLocator")), GB(mo("Capacity")))
            Next

            lvg = ListViewHandler.CreateGroup("Time Zone", lv_Summary)
            For Each mo As ManagementObject In WW.TimeZoneInfo
                AddListViewItem(lv_Summary, "ico_timezone", lvg, "Time Zone", CStr(mo("Caption")))
            Next

            lvg = ListViewHandler.CreateGroup("Display", lv_Summary)
            For Each mo As ManagementObject In WW.DisplayInfo
                ' Each display row shows the current resolution, for example "1920 x 1080".
                AddListViewItem(lv_Summary, "ico_display", lvg, CStr(mo("Name")), CStr(mo("CurrentHorizontalResolution")) & " x " & CStr(mo("CurrentVerticalResolution")))
            Next

            lvg = ListViewHandler.CreateGroup("Sound", lv_Summary)
            For Each mo As ManagementObject In WW.MultimediaInfo
                AddListViewItem(lv_Summary, "ico_MM", lvg, CStr(mo("Name")), CStr(mo("Manufacturer")))
            Next

            lvg = ListViewHandler.CreateGroup("Network", lv_Summary)
            For Each mo As ManagementObject In WW.NetworkInfo
                ' IPAddress comes back as a string array for configured adapters. The If joins
                ' such an array with commas. Any other value is passed through CStr, so an adapter
                ' without addresses still gets a row with its MAC address in brackets.
                Dim addresses As Object = mo("IPAddress")
                AddListViewItem(lv_Summary, "ico_nic", lvg, CStr(mo("Description")),
                                If(TypeOf addresses Is String(), String.Join(", ", CType(addresses, String())), CStr(addresses)) & " (" & CStr(mo("MACAddress")) & ")")
            Next

            lvg = ListViewHandler.CreateGroup("Disks", lv_Summary)
            For Each mo As ManagementObject In WW.LocalDrivesInfo
                ' For example, "12.50 GB free of 100.00 GB". Both figures go through GB, so a
                ' missing size shows as 0.00.
                AddListViewItem(lv_Summary, "ico_HDD", lvg, CStr(mo("DeviceID")), GB(mo("FreeSpace")) & " free of " & GB(mo("Size")))
            Next

            lvg = ListViewHandler.CreateGroup("CD-ROM", lv_Summary)
            For Each mo As ManagementObject In WW.CDRomInfo
                AddListViewItem(lv_Summary, "ico_CD", lvg, CStr(mo("Drive")), CStr(mo("Name")))
            Next

            lvg = ListViewHandler.CreateGroup("Shares", lv_Summary)
            For Each mo As ManagementObject In WW.SharesInfo
                AddListViewItem(lv_Summary, "ico_share", lvg, CStr(mo("Name")), CStr(mo("Path")))
            Next

            ' The logged-on user is looked up here, before the printers, which are read from the user's
            ' registry hive.
            Dim drives As New Dictionary(Of String, String)
            ' The helper is disposed when the block ends, so it is used only to fill the drives
            ' dictionary. Only the local branch calls GetLoggedOnUser here. Drives there are taken
            ' from WMI, and the indexer assignment makes a repeated DeviceID overwrite the earlier
            ' entry instead of throwing.
            Using mdl As New MappedDrivesAndLoggedOnUser(WW)
                If My.Application.RunLocal Then
                    mdl.GetLoggedOnUser()
                    For Each mo As ManagementObject In WW.MappedDrives_LocalMode
                        drives(CStr(mo("DeviceID"))) = CStr(mo("ProviderName"))
                    Next
                Else
                    ' In remote mode the dictionary created above is replaced by the one the
                    ' helper returns.
                    drives = mdl.GetMappedDrives()
                End If
            End Using

            lvg = ListViewHandler.CreateGroup("Printers", lv_Summary)
            For Each mo As ManagementObject In WW.PrinterInfo
                ' Default is a Boolean, and CStr gives "True" for it. Comparing the text therefore
                ' picks the default-printer icon for exactly that printer.
                AddListViewItem(lv_Summary, If(CStr(mo("Default")) = "True", "ico_defaultprinter", "ico_localprinter"), lvg, CStr(mo("Name")), CStr(mo("PortName")))
            Next
            ' Connections are added after the locally installed printers, in the same group. A
            ' Nothing result simply adds no network printers.
            Dim connections As List(Of String) = PrinterInfo.GetPrinterInfo()
            If connections IsNot Nothing Then
                For Each printer As String In connections
                    AddListViewItem(lv_Summary, "ico_netprinter", lvg, printer, "Network printer")
                Next
            End If

            ' The mapped drive group is built from the dictionary filled above, with one row per
            ' drive letter and the provider path as its value.
            lvg = ListViewHandler.CreateGroup("Mapped Drives", lv_Summary)
            For Each drive As KeyValuePair(Of String, String) In drives
                AddListViewItem(lv_Summary, "ico_mapped", lvg, drive.Key, drive.Value)
            Next

            ' Active Directory details are read only in remote mode, and only when an LDAP path is
            ' known for the machine. Otherwise the group is not created at all.
            If Not My.Application.RunLocal AndAlso Not String.IsNullOrEmpty(ComputerBeingScannedLDAPPath) Then
                lvg = ListViewHandler.CreateGroup("Active Directory", lv_Summary)
                Using de As New DirectoryServices.DirectoryEntry("LDAP://" & ComputerBeingScannedLDAPPath)
                    AddListViewItem(lv_Summary, "ico_ou", lvg, "Name", CStr(de.Properties("name").Value))
                    AddListViewItem(lv_Summary, "ico_ou", lvg, "Distinguished Name", ComputerBeingScannedLDAPPath)
                    AddListViewItem(lv_Summary, "ico_info", lvg, "Description", CStr(de.Properties("description").Value))
                    AddListViewItem(lv_Summary, "ico_OS", lvg, "Operating System", CStr(de.Properties("operatingSystem").Value))
                End Using
            End If

            ' Redrawing is switched back on before the columns are sized and the list is saved, so
            ' both work on the finished list.
            lv_Summary.EndUpdate()
            AutoSizeColumns(lv_Summary)
            ExportLV2XML(lv_Summary, True)
        End Using

        ' The other data is gathered only after the summary is complete. "Ready" is shown only
        ' once that returns.
        Non_Form_Routines.GetOtherData()
        UpdateStatusStripLabel("Ready")
    End Sub

#End Region

#Region "Disks, startup items and group policies"

    Public Sub GetDiskDetails()
        WriteLog("Getting Disks")
        lv_Disks.Items.Clear()
        ' Win32_LogicalDisk DriveType 5 is a compact disc and 4 is a network drive. Every other
        ' type gets the hard-disk icon. Size and free space are written here as raw bytes, not
        ' converted by GB.
        For Each mo As ManagementObject In WW.RunQuery("select * from Win32_LogicalDisk")
            AddListViewItem(lv_Disks, If(CStr(mo("DriveType")) = "5", "ico_CD", If(CStr(mo("DriveType")) = "4", "ico_mapped", "ico_HDD")), CStr(mo("DeviceID")),
                            CStr(mo("Description")), CStr(mo("VolumeName")), CStr(mo("Size")), CStr(mo("FreeSpace")), CStr(mo("FileSystem")),
                            CStr(mo("Status")), CStr(mo("VolumeSerialNumber")))
        Next
        AutoSizeColumns(lv_Disks)
        ' Saving under "DiskDetails" matches the name ListTables uses, so GetPreviousData can
        ' reload the table into lv_Disks.
        ExportLV2XML(lv_Disks, False, "DiskDetails")
        ' The flag is set after the save, so reopening the tab does not query WMI again.
        DisksInfoRetrieved = True
    End Sub

    Public Sub GetStartupItems()
        WriteLog("Getting Startup Items")
        lv_Startup.Items.Clear()
        ' Each startup entry gives its name, command, location and owning user. The "Startup"
        ' table name matches ListTables for reloading.
        For Each mo As ManagementObject In WW.GetStartupItems
            AddListViewItem(lv_Startup, "ico_cog", CStr(mo("Name")), CStr(mo("Command")), CStr(mo("Location")), CStr(mo("User")))
        Next
        AutoSizeColumns(lv_Startup)
        ExportLV2XML(lv_Startup, False, "Startup")
        StartupItemsInfoRetrieved = True
    End Sub

    ''' <summary>The user's policies are read only when a logged-on user's SID is known.</summary>
    Public Sub GetGPOInfo()
        WriteLog("Getting Group Policies")
        lv_GPO.Items.Clear()
        ' Computer policies are always read. Each type is in its own Try, so a failure reading
        ' user policies still leaves the computer rows, and the list is saved and flagged either
        ' way.
        Dim types As New List(Of String) From {"computer"}
        If Not String.IsNullOrEmpty(LoggedUserSID) Then types.Add("user")
        For Each gpoType As String In types
            Try
                For Each mo As ManagementObject In WW.GetGPOS(gpoType)
                    ' ProperCase turns "computer" into "Computer" and "user" into "User" for the
                    ' type column.
                    AddListViewItem(lv_GPO, "ico_info", CStr(mo("Name")), StrConv(gpoType, VbStrConv.ProperCase), CStr(mo("AccessDenied")), CStr(mo("GuidName")), CStr(mo("FileSystemPath")))
                Next
            Catch ex As Exception
                WriteLog("GetGPOInfo (" & gpoType & "):- " & ex.Message)
            End Try
        Next
        AutoSizeColumns(lv_GPO)
        ExportLV2XML(lv_GPO, False, "GPO")
        GPOInfoRetrieved = True
    End Sub

    ''' <summary>A tab whose scan was switched off in the options is filled when it is first opened.</summary>
    Private Sub tabc_MachineInfo_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabc_MachineInfo.SelectedIndexChanged
        ' Nothing is queried when no WMI connection exists. It is also skipped while the label
        ' holds text, which GetPreviousData sets whether or not saved data was found, so a saved
        ' or empty view is not mixed with live queries.
        If WW Is Nothing OrElse String.IsNullOrEmpty(lbl_PreviousDataFound.Text) = False Then Exit Sub
        Dim page As TabPage = tabc_MachineInfo.SelectedTab
        Using New CursorKeeper(Cursors.WaitCursor)
            ' Each line pairs a tab with its flag, so only the selected tab, and only if it is
            ' still empty, triggers a query. Flags are set by SetInfoRetrieved or by the Get
            ' methods themselves.
            If page Is tp_Services AndAlso Not ServicesInfoRetrieved Then Non_Form_Routines.GetServices()
            If page Is tp_Processes AndAlso Not ProcessesInfoRetrieved Then Non_Form_Routines.GetProcesses()
            If page Is tp_Updates AndAlso Not bln_UpdatesInfo Then Non_Form_Routines.GetUpdates()
            If page Is tp_Env AndAlso Not bln_EnvInfo Then Non_Form_Routines.GetEnvironmentVariables()
            If page Is tp_Codecs AndAlso Not bln_CodecInfo Then Non_Form_Routines.GetCodecs()
            If page Is tp_Software AndAlso Not SoftwareInfoRetrieved Then Non_Form_Routines.GetSoftware()
            If page Is tp_UsersGroups AndAlso Not UsersAndGroupsInfoRetrieved Then Non_Form_Routines.GetUsersAndGroups()
            If page Is tb_Disks AndAlso Not DisksInfoRetrieved Then GetDiskDetails()
            If page Is tp_Startup AndAlso Not StartupItemsInfoRetrieved Then GetStartupItems()
            If page Is tp_GPO AndAlso Not GPOInfoRetrieved Then GetGPOInfo()
        End Using
    End Sub

#End Region

#Region "Previous data"

    ''' <summary>Shows the last saved scan of a machine that can't be reached, and says so.</summary>
    Public Sub GetPreviousData(ByVal machine As String)
        ' For machine "PC01" the file is comp_PC01.xml in the configured folder, the same name
        ' under which the scan data was saved.
        Dim file As String = My.Settings.XMLFileFolder & "\comp_" & machine & ".xml"
        ' Lists are emptied and columns rebuilt before the existence check. A missing file
        ' therefore leaves empty lists with headers, and the tab control is not enabled on that
        ' path.
        ListViewHandler.ClearAllListViews()
        lv_Summary.Groups.Clear()
        lv_GPO.Items.Clear()
        ListViewHandler.AddListViewColumns()
        If Not IO.File.Exists(file) Then
            lbl_PreviousDataFound.Text = "No previous data found for " & machine
            WriteLog(lbl_PreviousDataFound.Text)
            Exit Sub
        End If

        Dim ds As New DataSet
        ds.ReadXml(file)
        ' Any table that is neither a known list table nor UsersAndGroups is taken to be a summary
        ' group and goes back into lv_Summary. The True argument matches the one used when the
        ' summary was saved.
        For Each dt As DataTable In ds.Tables
            If Not ListTables.ContainsValue(dt.TableName) AndAlso dt.TableName <> "UsersAndGroups" Then
                ListViewHandler.ReloadListviewFromXML(lv_Summary, dt.TableName, True, ds)
            End If
        Next
        For Each list As KeyValuePair(Of String, String) In ListTables
            ' The key is the ListView's control name, found anywhere inside the tab control, and
            ' the value is the table it was saved under.
            ListViewHandler.ReloadListviewFromXML(CType(tabc_MachineInfo.Controls.Find(list.Key, True)(0), ListView), list.Value, False, ds)
        Next
        If ds.Tables("UsersAndGroups") IsNot Nothing Then ListViewHandler.ReloadUsersAndGroupsListviewFromXML(ds)

        ' The file's last write time stands in for when the scan was taken. The non-empty label
        ' also stops the tab handler from querying.
        lbl_PreviousDataFound.Text = "Showing data saved for " & machine & " on " & IO.File.GetLastWriteTime(file).ToString
        WriteLog(lbl_PreviousDataFound.Text)
        tabc_MachineInfo.Enabled = True
    End Sub

#End Region

#Region "Custom actions"

    ''' <summary>
    ''' Lists the actions of CustomActionXMLFile under the menu item: a Local action starts its program
    ''' here, a Remote one runs on the machine being scanned.
    ''' </summary>
    Private Sub RebuildCustomActions(ByVal menu As ToolStripMenuItem)
        ' The items are cleared first, so calling this again rebuilds the menu instead of adding
        ' duplicates. Without the file, the menu stays empty.
        menu.DropDownItems.Clear()
        If Not IO.File.Exists(CustomActionXMLFile) Then Exit Sub
        Dim doc As New Xml.XmlDocument
        doc.Load(CustomActionXMLFile)
        For Each node As Xml.XmlNode In doc.SelectNodes("/CustomActions/CustomAction")
            ' Children are read by position: name, program, arguments, then mode. Only a mode of
            ' "local", in any case, runs on this computer. "Remote", an empty value or anything
            ' else runs on the scanned machine.
            Dim program As String = node.ChildNodes.Item(1).InnerText
            Dim arguments As String = node.ChildNodes.Item(2).InnerText
            Dim remote As Boolean = node.ChildNodes.Item(3).InnerText.ToUpper <> "LOCAL"
            Dim item As ToolStripItem = menu.DropDownItems.Add(node.ChildNodes.Item(0).InnerText)
            ' The handler captures program, arguments, remote and item from this pass of the loop,
            ' so each menu item keeps its own action.
            AddHandler item.Click, Sub()
                                       WriteLog("Custom action " & item.Text)
                                       Try
                                           If remote Then
                                               ' The remote command is the program and its
                                               ' arguments joined by one space.
                                               RunRemoteCommand(program & " " & arguments)
                                           Else
                                               Process.Start(program, arguments)
                                           End If
                                       Catch ex As Exception
                                           ' Errors from starting the action are shown to the
                                           ' user, so they do not escape the Click handler.
                                           ShowError(ex)
                                       End Try
                                   End Sub
        Next
    End Sub

#End Region

End Class
