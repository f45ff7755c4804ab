Imports System.DirectoryServices

Partial Public Class NewMainForm
    Inherits System.Windows.Forms.Form

#Region "Properties"
    'Data for the Computer
    Property ComputerBeingScanned() As String
        Get
            Return computername
        End Get
        Set(ByVal value As String)
            computername = value.ToUpper(System.Globalization.CultureInfo.CurrentCulture)
        End Set
    End Property

    Property LoggedUserSID() As String
        Get
            Return sid
        End Get
        Set(ByVal value As String)
            sid = value
        End Set
    End Property

    Property LoggedUserID() As String
        Get
            Return Loggedonuserid
        End Get
        Set(ByVal value As String)
            Loggedonuserid = value
        End Set
    End Property

    Property LoggedUserDomain() As String
        Get
            Return LoggedonuserDomain
        End Get
        Set(ByVal value As String)
            LoggedonuserDomain = value
        End Set
    End Property


    Property ComputerBeingScannedLDAPPath() As String
        Get
            Return computerldappath
        End Get
        Set(ByVal value As String)
            computerldappath = value
        End Set
    End Property

    Property RootLDAP() As DirectoryEntry
        Get
            Return rootDirectoryEntry
        End Get
        Set(ByVal value As DirectoryEntry)
            rootDirectoryEntry = value
        End Set
    End Property

    Property SoftwareInfoRetrieved() As Boolean
        Get
            Return m_blnSoftInfo
        End Get
        Set(ByVal value As Boolean)
            m_blnSoftInfo = value
        End Set
    End Property

    Property ProcessesInfoRetrieved() As Boolean
        Get
            Return m_blnProcessesInfo
        End Get
        Set(ByVal value As Boolean)
            m_blnProcessesInfo = value
        End Set
    End Property
    Property StartupItemsInfoRetrieved() As Boolean
        Get
            Return m_blnStartupInfo
        End Get
        Set(ByVal value As Boolean)
            m_blnStartupInfo = value
        End Set
    End Property
    Property DisksInfoRetrieved() As Boolean
        Get
            Return m_blnDiskInfo
        End Get
        Set(ByVal value As Boolean)
            m_blnDiskInfo = value
        End Set
    End Property
    Property UsersAndGroupsInfoRetrieved() As Boolean
        Get
            Return m_UserGroupInfo
        End Get
        Set(ByVal value As Boolean)
            m_UserGroupInfo = value
        End Set
    End Property
    Property GPOInfoRetrieved() As Boolean
        Get
            Return m_GPOInfo
        End Get
        Set(ByVal value As Boolean)
            m_GPOInfo = value
        End Set
    End Property
    Property FormIsLoading() As Boolean
        Get
            Return m_FormLoading
        End Get
        Set(ByVal value As Boolean)
            m_FormLoading = value
        End Set
    End Property

#End Region

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        MsgBox(Net.CredentialCache.DefaultCredentials)
        MsgBox(Net.CredentialCache.DefaultNetworkCredentials.Password)
    End Sub

    Private Sub NewMainform_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Prevent the form from showing until we can configure what is necessary
        'and run the connection tests
        With Me
            .FormIsLoading = True
            .Text = "ManagePC"
            .Icon = My.Resources.ManagePC

            ' Creating the DirectoryEntry does not bind yet. The first property read below is what
            ' contacts the directory and throws if none is reachable.
            .RootLDAP = New DirectoryEntry("LDAP://RootDSE")
            .Visible = False
        End With

        WriteLog(String.Empty)
        WriteLog("Running " & AppVersion)

        'Check if Active Directory is available.  Also, don't try if the machine is 
        'running on a non-domain machine on startup
        If My.Application.RunLocal = False Then
            If My.Computer.Network.IsAvailable Then
                Try
                    Dim objRoot As String = String.Empty
                    ' Only whether this read succeeds matters. objRoot is not used afterwards.
                    objRoot = RootLDAP.Properties("rootDomainNamingContext").Value.ToString()
                    My.Application.RunLocal = False
                Catch ex As Exception
                    ' An exception whose Message is Nothing leaves RunLocal False, so the
                    ' directory branch below still runs.
                    If Not ex.Message = Nothing Then
                        ' The form is still hidden here, so TopMost keeps the message box above
                        ' other windows until the user answers.
                        Me.TopMost = True
                        MessageBox.Show(Me, "Problem connecting to Active Directory.  ManagePC will run in local mode", "No Active Directory", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        My.Application.RunLocal = True
                        Me.TopMost = False
                    End If
                End Try
            Else
                My.Application.RunLocal = True
            End If
        End If

        If My.Application.RunLocal = True Then
            WW = New WMIWrapper(My.Computer.Name)
            'its local,so set up the forms listview
            Call ListViewHandler.AddListViewColumns()

            With Me
                .Panel3.Dock = DockStyle.Fill
                .grpb_ScanSingleMachine.Hide()
                .tabc_MachineInfo.Controls.Remove(.tp_GPO)
                ' Connection options are set before GetSummaryInfo runs, the same order
                ' TryMachineScan uses.
                .WW.SetupWMIConnectionOptions()
                .tabc_MachineInfo.SelectTab(0)
                .ComputerBeingScanned = My.Computer.Name
                .GetSummaryInfo()

                .Panel2.Hide()
                .tabc_MachineInfo.Enabled = True
            End With
            MenuItemControl("enable")
        Else
            'Change some menu items

            MenuItemControl("disable")

            'Start with a new empty list

            Dim domainItem As New ComboBoxItem("Select a domain", String.Empty)
            cmb_Domainlist.Items.Add(domainItem)
            IpTextBox1.Text = String.Empty

            ' crossRef objects live in the Partitions container under the configuration naming
            ' context.
            Dim strLdapPath As String = "CN=Partitions, " & _
                RootLDAP.Properties("ConfigurationNamingContext").Value.ToString()

            ADpropstoload = New String() {"dnsroot", "ncname"}

            ' The search returns one crossRef per domain, sorted by dnsroot. dnsRoot becomes the
            ' display text and nCName the distinguished name used later as the search root.
            src = SearchActiveDirectory(strLdapPath, "(&(objectcategory=crossRef)(systemFlags=3))", _
                                        SearchScope.Subtree, "dnsroot", System.DirectoryServices.SortDirection.Ascending, ADpropstoload)

            For Each sresult As SearchResult In src
                domainItem = New ComboBoxItem(GetProperty(sresult, "dnsRoot").ToUpper(System.Globalization.CultureInfo.CurrentCulture), GetProperty(sresult, "ncName"))

                cmb_Domainlist.Items.Add(domainItem)
            Next
            cmb_Domainlist.SelectedIndex = 0

            Dim HostType As String = My.MyApplication.HostType

            ' Only "IP" and "NAME" trigger a scan. Any other value leaves the form idle on the
            ' domain list.
            Select Case HostType
                Case "IP"
                    If DoDnsResolution(ComputerBeingScanned) = True Then
                        If CheckADForMachine(ComputerBeingScanned) = True Then
                            TryMachineScan()
                        End If
                    End If
                Case "NAME"
                    If CheckADForMachine(ComputerBeingScanned) = True Then
                        TryMachineScan()
                    End If
            End Select

            ' In silent mode the window is never shown, so the application exits after the
            ' attempt.
            If My.Application.RunSilent = True Then
                'If its been run in silent mode and nothing could be done, then must close since the window will not
                'be displayed
                Application.Exit()
                Exit Sub
            Else
                Me.StartPosition = FormStartPosition.CenterScreen
                Me.Activate()
                Me.Visible = True
            End If

        End If

        Dim customActions As ToolStripMenuItem
        ' Added at runtime after the designer items, once per Load.
        customActions = CType(cms_Management.Items.Add("Custom actions"), ToolStripMenuItem)
        Call RebuildCustomActions(customActions)
        Me.FormIsLoading = False

    End Sub

    Private Sub NewMainform_Shown(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Shown
        ' Mono raises Shown also for a form that its Load closed, as silent mode does.
        If Me.IsDisposed Then Exit Sub
        'Check if the application has been properly configured, by checking a property on the settings object
        With My.Settings
            If Not .AppConfigured Then
                'If not configured, the settings property must be wrong, try using defaults instead
                .XMLFileFolder = AppDataPath & "\ManagePC\XML"
                .RemoteExecuteLocation = Application.StartupPath & "\rctrlx.exe"
                .WMIQBLoc = Application.StartupPath & "\WMI Query Builder.exe"

                ' The folder is created before the user is asked, so it exists even if
                ' configuration is declined.
                If Not My.Computer.FileSystem.DirectoryExists(.XMLFileFolder) Then _
                    My.Computer.FileSystem.CreateDirectory(.XMLFileFolder)

                Dim Response As DialogResult = ConfirmAction("The application does not appear to be configured.  Do you wish configure it now?")
                ' Declining also skips the update check below.
                If Response = DialogResult.No Then
                    Exit Sub
                Else
                    OptionsForm.ShowDialog()
                End If
            End If
        End With

        If My.Settings.AutoUpdateCheck = True Then
            CheckForNewVersion()
        End If

    End Sub

    Private Sub BuildTreeView(ByVal DomainLDAPPath As String, ByVal AfterDomainSelect As Boolean)
        'list the containers and OUs for the root for selection

        ADpropstoload = New String() {"name", "objectclass", "objectcategory", "DistinguishedName", "userAccountControl"}
        ' In ADSI paths a forward slash is a separator, so slashes inside names must be escaped.
        DomainLDAPPath = DomainLDAPPath.Replace("/", "\/")

        ' OneLevel returns direct children only. The tree is filled one level at a time as nodes
        ' are clicked.
        src = SearchActiveDirectory(DomainLDAPPath, "(|(objectclass=organizationalUnit)(objectclass=container)(objectcategory=computer))", _
                                    SearchScope.OneLevel, "name", System.DirectoryServices.SortDirection.Ascending, ADpropstoload)

        WriteLog("BuildList: Total OUs found = " & src.Count.ToString)
        Dim thisnode As New TreeNode()
        ' Cleared on every call, so it only holds computers from the level listed last. Add throws
        ' if two computers in one listing share a name.
        LdapPathDictionary.Clear()


        For Each sresult In src
            With tv_OUList
                ' Entries without a name are skipped but still counted in the status label.
                If Not String.IsNullOrEmpty(GetProperty(sresult, "name")) Then
                    ' When adding below a node, SelectedNode must already point at the parent; the
                    ' click handler sets it before calling here.
                    If AfterDomainSelect = True Then
                        thisnode = .Nodes.Add(GetProperty(sresult, "name"))
                    Else
                        thisnode = .SelectedNode.Nodes.Add(GetProperty(sresult, "name"))
                    End If
                    With thisnode
                        If sresult.GetDirectoryEntry().SchemaClassName = "computer" Then
                            ' Every computer result must carry userAccountControl. It is in the
                            ' requested properties, and a missing value would fail the index.
                            If IsAccountActive(CInt(sresult.Properties("userAccountCOntrol")(0))) Then
                                .ImageKey = "ico_computer"
                                .SelectedImageKey = "ico_computer"
                                .ForeColor = System.Drawing.Color.Black
                            Else
                                .ImageKey = "ico_computerdisabled"
                                .SelectedImageKey = "ico_computerdisabled"
                                .ForeColor = System.Drawing.Color.Gray
                            End If
                            .Tag = "computer"  'Tag is used for storing nothing other than the type (ie ou vs computer)
                            LdapPathDictionary.Add(GetProperty(sresult, "name"), GetProperty(sresult, "DistinguishedName"))
                        Else
                            .SelectedImageKey = "ico_ou"
                            .Tag = "ou"  'Tag is used for storing nothing other than the type (ie ou vs computer)
                        End If
                        ' The distinguished name kept here is the search root when the node is
                        ' expanded and the computer's LDAP path when it is scanned.
                        .Name = GetProperty(sresult, "DistinguishedName") 'Name is on the other hand is used in the same way as a textbox would be used
                    End With

                End If
            End With
        Next
        UpdateStatusStripLabel(src.Count.ToString & " records found")
    End Sub

    Private Sub cmb_Domainlist_SelectionChangeCommitted(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmb_Domainlist.SelectionChangeCommitted
        'First, ensure a valid selection has been made
        If cmb_Domainlist.SelectedIndex = 0 Then Exit Sub

        With Me
            .tv_OUList.Nodes.Clear()
            'Get the root of the AD and list the containers and OUs for the selected domain
            Call .BuildTreeView(CType(.cmb_Domainlist.SelectedItem, ComboBoxItem).Tag.ToString, True)

            .tabc_MainTabControl.SelectedIndex = 0
        End With
    End Sub

    Private Sub tv_OUList_NodeMouseClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tv_OUList.NodeMouseClick
        'Handles clicking the node
        'Updated 12/05/2008.  Modifed a few minor things
        'Updated 20/08/2009 - added some comments
        'Updated 02/01/2010 - added handling of the machine being disabled

        Using New CursorKeeper(Cursors.WaitCursor)
            ' A right-click does not select a TreeView node by itself. Setting it here lets
            ' BuildTreeView add children under the clicked node.
            Me.tv_OUList.SelectedNode = e.Node
            WriteLog(e.Node.Text & " was selected.  Node Name=" & e.Node.Name & " Node Tag=" & e.Node.Tag.ToString)
        End Using

        Dim clickedNode = e.Node
        ' Tag holds only "ou" or "computer", as set in BuildTreeView.
        Select Case clickedNode.Tag.ToString
            Case "ou" 'This is an OU

                If e.Button = MouseButtons.Right Then
                    ADPanel_ContextMenuStrip.Show(tv_OUList, e.Location)
                    Exit Sub
                End If

                'If there are no child nodes, then we need to populate them.
                'This statement checks the number of child nodes.
                Dim children As TreeNodeCollection = clickedNode.Nodes

                'If the count of child nodes is 0 then Get the child nodes and add them
                'to the tree view.
                If children.Count = 0 Then

                    WriteLog("Enumerating child objects for " & clickedNode.Text & "(" & clickedNode.Name & ", " & clickedNode.Tag.ToString & ")")

                    Using New CursorKeeper(Cursors.WaitCursor)
                        BuildTreeView(clickedNode.Name, False)
                        clickedNode.Expand()
                    End Using

                Else
                    WriteLog(clickedNode.Name & " already has " & children.Count & " child nodes")
                End If
                children = Nothing

            Case "computer"

                ' ComputerBeingScanned upper-cases the node text it receives.
                ComputerBeingScanned = clickedNode.Text         'Update the variable in this form, used throught the app

                'Enable the Computer menu item and also Remote Access
                If e.Button = MouseButtons.Right Then
                    ' Right-click re-enables this one item even after MenuItemControl("disable")
                    ' turned off all of cms_Management.
                    AdminTasksToolStripMenuItem.Enabled = True
                    cms_Management.Show(tv_OUList, e.Location)
                    Exit Sub
                End If

                ' The LDAP path is only updated on a left-click, just before scanning.
                ComputerBeingScannedLDAPPath = tv_OUList.SelectedNode.Name    'Get the LDAP path for the selected computer
                TryMachineScan()
        End Select
    End Sub

    Public Sub TryMachineScan()


        'Set the booleans to false.
        With Me
            ' The retrieved flags are reset before scanning so that no flag set for the previous
            ' machine carries over to the new one.
            .ServicesInfoRetrieved = False
            .ProcessesInfoRetrieved = False
            .bln_UpdatesInfo = False
            .bln_EnvInfo = False
            .SoftwareInfoRetrieved = False
            .UsersAndGroupsInfoRetrieved = False
            .bln_CodecInfo = False
            .DisksInfoRetrieved = False
            .StartupItemsInfoRetrieved = False
            .GPOInfoRetrieved = False
        End With

        Me.UseWaitCursor = True
        ' DoEvents lets the wait cursor paint before the blocking ping and WMI calls.
        Application.DoEvents()  'Release anything that is using the wait cursor changes including the application
        With Me
            ' An unreachable machine falls back to previous data and disabled menus. A reachable
            ' machine whose WMI connection fails leaves tabs and menus as they were.
            If PingMachine(.ComputerBeingScanned) Then
                WW = New WMIWrapper(.ComputerBeingScanned)
                .WW.SetupWMIConnectionOptions()
                If WW.TryWMIConnection = True Then
                    .lbl_PreviousDataFound.ResetText()
                    .GetSummaryInfo()
                    .tabc_MachineInfo.SelectTab(0)
                    .tabc_MachineInfo.Enabled = True
                    .MenuItemControl("enable")
                    .UpdateStatusStripLabel("Ready")
                End If
            Else
                .GetPreviousData(.ComputerBeingScanned)
                .MenuItemControl("disable")
            End If
        End With
        Me.UseWaitCursor = False
        Application.DoEvents()
        lv_Summary.Select()
    End Sub

    Private Sub MenuItemControl(ByVal command As String)
        'Toggle the items, depending on the command.  If its disable, then turn off the menu items
        'Otherwise, turn them on.  Has to turn off some, as some for a disconnected machine still need to be enabled

        If command.ToLower(System.Globalization.CultureInfo.CurrentCulture).Equals("disable") = True Then

            'First. handle the parent menus
            For Each item As ToolStripItem In cms_Management.Items
                item.Enabled = False
            Next
            ' These loops cast every entry to ToolStripMenuItem, so these menus must hold no
            ' separators or other item types.
            For Each item As System.Windows.Forms.ToolStripMenuItem In Services_ContextMenu.Items
                item.Enabled = False
            Next
            For Each item As System.Windows.Forms.ToolStripMenuItem In Processes_ContextMenu.Items
                item.Enabled = False
            Next
            For Each item As System.Windows.Forms.ToolStripMenuItem In cms_Reporting.Items
                item.Enabled = False
            Next

            With Me
                .Software_ContextMenuStrip.Enabled = False
                .ManagementToolStripMenuItem.Enabled = False
                .ReportingToolStripMenuItem.Enabled = False
            End With

            'Next handle specific toolstrip items that can always be used even if the 
            'machine becomes unavailable
            For Each item As ToolStripItem In tls_Main.Items
                If item.Name Is "btn_Help" Then
                    item.Enabled = True
                Else
                    item.Enabled = False
                End If
            Next

        Else
            'Turn the items back on

            For Each item As System.Windows.Forms.ToolStripMenuItem In Services_ContextMenu.Items
                item.Enabled = True
            Next

            For Each item As ToolStripItem In cms_Management.Items
                item.Enabled = True
            Next

            For Each item As System.Windows.Forms.ToolStripMenuItem In Processes_ContextMenu.Items
                item.Enabled = True
            Next
            For Each item As System.Windows.Forms.ToolStripMenuItem In cms_Reporting.Items
                item.Enabled = True
            Next

            With Me
                .Software_ContextMenuStrip.Enabled = True
                .ManagementToolStripMenuItem.Enabled = True
                .ReportingToolStripMenuItem.Enabled = True
            End With

            ' Enabling turns on every toolbar item, whereas disabling keeps only the help button
            ' on.
            For Each item As ToolStripItem In tls_Main.Items
                item.Enabled = True
            Next
        End If
    End Sub

End Class
