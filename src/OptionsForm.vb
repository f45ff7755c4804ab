''' <summary>
''' Lets the user view and edit the application's saved settings in a dialog: on load every control
''' is filled from My.Settings, and only the OK button copies control values back and saves them. OK
''' first rejects mismatched WMI passwords, then fills blank tool and folder paths with defaults
''' under the startup folder, works out the alternate-credential and proxy flags from what was
''' entered, creates the XML folder, logs the resulting settings through WriteLog and saves. Cancel
''' closes without saving, and the browse buttons, key filters and proxy checkbox only shape what
''' the controls hold before OK reads them. Select All and Select None are the exception, because
''' they write ScanAll straight into My.Settings.
''' </summary>
Public Class OptionsForm
    ''' <summary>
    ''' Copies each stored setting into its control. Proxy and WMI credential boxes are filled only
    ''' when their flag is on, so with the flag off those boxes keep their designer contents, and
    ''' the next OK saves whatever they hold.
    ''' </summary>
    Private Sub OptionsForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Icon = My.Resources.ManagePC

        With My.Settings

            txt_XMLFolder.Text = .XMLFileFolder
            txt_RemoteExecLoc.Text = .RemoteExecuteLocation
            cmb_VNCVersion.Text = .VNCVersion
            txt_VncViewerLoc.Text = .VNCEXELocation
            txt_VNCPort.Text = .VNCPort.ToString
            txt_WMIQB.Text = .WMIQBLoc
            txt_DHCPServer.Text = .DHCPServer
            txt_MachineNamePrefix.Text = .MachineNamePrefix

            'Checkboxes
            chk_CodecsScan.Checked = .ScanCodecs
            chk_EnvScan.Checked = .ScanEnv
            chk_DisksScan.Checked = .ScanDisks
            chk_ProcessScan.Checked = .ScanProcesses
            chk_ServicesScan.Checked = .ScanServices
            chk_SoftwareScan.Checked = .ScanSoftware
            chk_UpdatesScan.Checked = .ScanUpdates
            chk_UsersScan.Checked = .ScanUsers
            chk_Startup.Checked = .ScanStartup
            chk_GPOs.Checked = .ScanGPOs
            chk_autoupdate.Checked = .AutoUpdateCheck
            chk_displaysplash.Checked = .DisplaySplash
            'Proxy
            If .UseProxy = True Then
                tb_proxyserver.Text = .Proxy
                tb_ProxyPort.Text = .ProxyPort.ToString
                tb_ProxyID.Text = .ProxyID
                tb_ProxyPassword.Text = .ProxyPassword
                ' Checking the box here raises chk_UseProxy_CheckedChanged, which enables the four
                ' proxy boxes filled just above.
                chk_UseProxy.Checked = True
            End If

            'Load Alternate Credential info
            If .WMIUsingAlternateCredentials = True Then

                tb_WMI_ID.Text = .WMIUserID
                tb_WMI_Password.Text = .WMIPassword
                ' The confirm box gets the same stored password so that OK's match check passes
                ' when the user leaves the credentials untouched.
                tb_WMIPassConfirm.Text = .WMIPassword

                If .WMILocalAccount = True Then

                    chk_localaccount.Checked = True

                Else

                    chk_localaccount.Checked = False

                End If

            End If
        End With  'My.Settings

    End Sub

    Private Sub btn_Browse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_XMLFileBrowse.Click

        ' SelectedPath is copied only on OK, so cancelling the browser leaves the typed folder
        ' unchanged.
        If FB_FolderBrowser.ShowDialog() = Windows.Forms.DialogResult.OK Then

            txt_XMLFolder.Text = FB_FolderBrowser.SelectedPath

        End If

    End Sub

    Private Sub btn_OptionsCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OptionsCancel.Click

        ' Closing here skips the save in btn_OptionsOK_Click, so edited controls are discarded.
        ' Only ScanAll, which the select buttons write directly, stays changed in memory.
        Me.Close()

    End Sub

    Private Sub btn_OptionsOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_OptionsOK.Click

        ' The comparison runs before any setting is touched, so a mismatch leaves My.Settings as
        ' it was and keeps the dialog open for correction.
        If tb_WMIPassConfirm.Text <> tb_WMI_Password.Text Then

            MessageBox.Show("WMI Passwords do not match.  Please ensure you have entered them correctly.", "Password mismatch", MessageBoxButtons.OK, MessageBoxIcon.Warning)

            Exit Sub

        Else

            'If required create defaults
            With Me

                ' Defaults are written into the text boxes rather than into the settings, so the
                ' copy below picks them up. For example, a blank XML folder becomes the startup
                ' path followed by \XML, and that is also the folder created further down.
                If String.IsNullOrEmpty(.txt_XMLFolder.Text) Then .txt_XMLFolder.Text = Application.StartupPath & "\XML"
                If String.IsNullOrEmpty(.txt_WMIQB.Text) Then .txt_WMIQB.Text = Application.StartupPath & "\WMI Query Builder.exe"
                If String.IsNullOrEmpty(.txt_RemoteExecLoc.Text) Then .txt_RemoteExecLoc.Text = Application.StartupPath & "\rctrlx.exe"

            End With

            With My.Settings

                .RemoteExecuteLocation = txt_RemoteExecLoc.Text
                .XMLFileFolder = txt_XMLFolder.Text
                .VNCVersion = cmb_VNCVersion.Text
                .VNCEXELocation = txt_VncViewerLoc.Text
                ' The port text is assigned as typed; txt_VNCPort_KeyPress limits typing in this
                ' box to digits and backspace.
                .VNCPort = txt_VNCPort.Text
                .WMIQBLoc = txt_WMIQB.Text
                ' ID and password are saved on every OK, even when empty, so clearing the
                ' credential boxes also overwrites the stored values.
                .WMIUserID = tb_WMI_ID.Text
                .WMIPassword = tb_WMI_Password.Text
                .DHCPServer = txt_DHCPServer.Text

                .MachineNamePrefix = txt_MachineNamePrefix.Text

                .ScanEnv = chk_EnvScan.Checked
                .ScanCodecs = chk_CodecsScan.Checked
                .ScanDisks = chk_DisksScan.Checked
                .ScanProcesses = chk_ProcessScan.Checked
                .ScanServices = chk_ServicesScan.Checked
                .ScanSoftware = chk_SoftwareScan.Checked
                .ScanUpdates = chk_UpdatesScan.Checked
                .ScanUsers = chk_UsersScan.Checked

                .ScanStartup = chk_Startup.Checked
                .ScanGPOs = chk_GPOs.Checked

                .AutoUpdateCheck = chk_autoupdate.Checked
                .DisplaySplash = chk_displaysplash.Checked

                'Work out if we're using alternate credentials and whether local account
                If Not String.IsNullOrEmpty(tb_WMI_ID.Text) AndAlso Not String.IsNullOrEmpty(tb_WMI_Password.Text) Then

                    ' Alternate credentials count as in use only when both ID and password are
                    ' non-empty, so an ID with a blank password falls to the Else branch.
                    .WMIUsingAlternateCredentials = True
                    .WMILocalAccount = chk_localaccount.Checked

                Else

                    ' WMILocalAccount keeps its previous stored value here; Load reads it only
                    ' when alternate credentials are on.
                    .WMIUsingAlternateCredentials = False

                End If

                'Proxy settings
                If chk_UseProxy.Checked = True Then

                    ' Proxy values are saved only while the box is checked. Unchecking it keeps
                    ' the last stored proxy details and just turns UseProxy off, and Load shows
                    ' them again only when UseProxy is True.
                    .Proxy = tb_proxyserver.Text
                    .ProxyPort = tb_ProxyPort.Text
                    .ProxyID = tb_ProxyID.Text
                    .ProxyPassword = tb_ProxyPassword.Text
                    .UseProxy = True

                Else

                    .UseProxy = False

                End If

                'Create folder structure
                Dim myDirInfo As New IO.DirectoryInfo(.XMLFileFolder)

                ' Create also builds any missing parent folders, so a nested path is made in one
                ' step.
                If Not myDirInfo.Exists Then myDirInfo.Create()

                'Commit settings
                WriteLog("*** Application Settings ***")
                ' The values are logged after assignment, between two marker lines. LogFileFolder
                ' is not edited on this form and is logged from its stored value. The WMI ID and
                ' the WMI and proxy passwords are not written to the log.
                WriteLog("XMLFileFolder = " & .XMLFileFolder)
                WriteLog("LogFileFolder = " & .LogFileFolder)
                WriteLog("RemoteExecuteLocation = " & .RemoteExecuteLocation)
                WriteLog("WMIQueryBuilderLocation = " & .WMIQBLoc)
                WriteLog("VNC Version = " & .VNCVersion)
                WriteLog("VNCFolder = " & .VNCEXELocation)
                WriteLog("VNCPort = " & .VNCPort)
                WriteLog("Machine Name Prefix= " & .MachineNamePrefix)
                WriteLog("AutoScanServices = " & .ScanServices.ToString)
                WriteLog("AutoScanProcesses = " & .ScanProcesses.ToString)
                WriteLog("AutoScanUpdates = " & .ScanUpdates.ToString)
                WriteLog("AutoScanEnvironmentVars = " & .ScanEnv.ToString)
                WriteLog("AutoScanSoftware = " & .ScanSoftware.ToString)
                WriteLog("AutoScanUsers = " & .ScanUsers.ToString)
                WriteLog("AutoScanCodecs = " & .ScanCodecs.ToString)
                WriteLog("AutoScanDisks = " & .ScanDisks.ToString)
                WriteLog("AutoScanStartup = " & .ScanStartup.ToString)
                WriteLog("AutoScanGPOs = " & .ScanGPOs.ToString)
                WriteLog("UseAlternateCredentials = " & .WMIUsingAlternateCredentials.ToString)
                WriteLog("UseProxy = " & .UseProxy.ToString)
                WriteLog("DHCP Server = " & .DHCPServer)

                WriteLog("*** Application Settings ***")

                ' AppConfigured is set just before Save so it is persisted together with the other
                ' values.
                .AppConfigured = True

                .Save()

            End With

            ' The form closes only after Save has run, so a closed dialog after OK means the
            ' settings were written.
            Me.Close()

        End If

    End Sub

    Private Sub btn_VNCBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_VNCBrowse.Click

        ' Using disposes the dialog once the chosen path is copied; cancelling leaves the box
        ' unchanged.
        Using OpenFileDialog As New OpenFileDialog

            OpenFileDialog.DefaultExt = "exe"
            OpenFileDialog.Title = "VNC location"
            OpenFileDialog.Filter = "Exe files (*.exe)|*.exe"

            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                txt_VncViewerLoc.Text = OpenFileDialog.FileName

            End If
        End Using 'OpenFileDialog

    End Sub

    ''' <summary>
    ''' Asc gives the character code: backspace is 8, and digits 0 to 9 are 48 to 57. Typing 5 gives
    ''' 53, which is allowed. Typing a gives 97, so Handled is set True and the key is dropped.
    ''' </summary>
    Private Sub txt_VNCPort_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_VNCPort.KeyPress

        'Handle so that only numbers can be entered
        Select Case Asc(e.KeyChar)
            Case 8, 48 To 57
                e.Handled = False
            Case Else
                e.Handled = True
        End Select

    End Sub

    Private Sub btn_selectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_selectAll.Click

        ' ScanAll is written to My.Settings at once rather than on OK, so Cancel does not undo it
        ' in memory, and the next Save persists it.
        My.Settings.ScanAll = True

        ' Only the ten scan boxes change; the auto-update and splash options are left alone.
        With Me

            .chk_CodecsScan.Checked = True
            .chk_DisksScan.Checked = True
            .chk_ProcessScan.Checked = True
            .chk_ServicesScan.Checked = True
            .chk_SoftwareScan.Checked = True
            .chk_UpdatesScan.Checked = True
            .chk_UsersScan.Checked = True
            .chk_EnvScan.Checked = True
            .chk_Startup.Checked = True
            .chk_GPOs.Checked = True

        End With
    End Sub
    Private Sub btn_SelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_SelectNone.Click

        ' Mirrors btn_selectAll_Click: ScanAll goes to My.Settings at once, and the same ten scan
        ' boxes are cleared.
        My.Settings.ScanAll = False

        With Me

            .chk_CodecsScan.Checked = False
            .chk_DisksScan.Checked = False
            .chk_ProcessScan.Checked = False
            .chk_ServicesScan.Checked = False
            .chk_SoftwareScan.Checked = False
            .chk_UpdatesScan.Checked = False
            .chk_UsersScan.Checked = False
            .chk_EnvScan.Checked = False
            .chk_Startup.Checked = False
            .chk_GPOs.Checked = False

        End With
    End Sub
    Private Sub btn_WMIQBLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_WMIQBLoc.Click

        Using OpenFileDialog As New OpenFileDialog

            OpenFileDialog.DefaultExt = "exe"
            OpenFileDialog.Title = "WMI Query Builder location"
            ' The filter matches only a file with this exact name, so a differently named
            ' executable cannot be picked.
            OpenFileDialog.Filter = "WMI Query Builder.exe|WMI Query Builder.exe"

            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                txt_WMIQB.Text = OpenFileDialog.FileName

            End If
        End Using 'OpenFileDialog

    End Sub

    Private Sub btn_RemoteExecLoc_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_RemoteExecLoc.Click

        Using OpenFileDialog As New OpenFileDialog

            OpenFileDialog.DefaultExt = "exe"
            OpenFileDialog.Title = "rctrlx.exe location"
            ' As with the query builder, only a file named exactly rctrlx.exe can be picked, which
            ' matches the default path used on OK.
            OpenFileDialog.Filter = "rctrlx.exe|rctrlx.exe"

            If OpenFileDialog.ShowDialog() = Windows.Forms.DialogResult.OK Then

                txt_RemoteExecLoc.Text = OpenFileDialog.FileName

            End If
        End Using 'OpenFileDialog

    End Sub

    ''' <summary>
    ''' Only the controls are emptied. The stored credentials change on OK, where the empty ID makes
    ''' WMIUsingAlternateCredentials False and the empty strings overwrite the saved ID and
    ''' password.
    ''' </summary>
    Private Sub btn_ClearWMICreds_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_ClearWMICreds.Click

        With Me

            .tb_WMI_ID.Clear()
            .tb_WMI_Password.Clear()
            .tb_WMIPassConfirm.Clear()
            .chk_localaccount.Checked = False

        End With
    End Sub

    ''' <summary>
    ''' Keeps the four proxy boxes editable only while Use Proxy is checked. Load relies on this
    ''' handler when it checks the box.
    ''' </summary>
    Private Sub chk_UseProxy_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_UseProxy.CheckedChanged

        With Me

            If .chk_UseProxy.Checked = True Then

                .tb_proxyserver.Enabled = True
                .tb_ProxyPort.Enabled = True
                .tb_ProxyID.Enabled = True
                .tb_ProxyPassword.Enabled = True

            Else

                .tb_proxyserver.Enabled = False
                .tb_ProxyPort.Enabled = False
                .tb_ProxyID.Enabled = False
                .tb_ProxyPassword.Enabled = False

            End If

        End With
    End Sub
    ''' <summary>
    ''' Builds a fixed-size dialog at run time that holds a read-only rich text box with an
    ''' explanatory note. DetectUrls turns the address in the text into a clickable link, and clicks
    ''' are routed to rtb_LinkClicked.
    ''' </summary>
    Private Sub LinkLabel1_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)

        Dim f As New Form
        With f
            .MaximizeBox = False
            .MinimizeBox = False
            .Text = "WMI vs WinNT enumeration"
            .FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog

        End With

        Dim rtb As New RichTextBox
        Dim strbuilder As New System.Text.StringBuilder
        With rtb
            .DetectUrls = True
            .Multiline = True
            .ReadOnly = True
            .Dock = DockStyle.Fill

            AddHandler rtb.LinkClicked, AddressOf rtb_LinkClicked

            With strbuilder
                .AppendLine("By default ManagePC now uses WMI to enumerate local group membership.  However, due to a bug in the WMI provider it does not show Domain Local groups." & Environment.NewLine)
                .AppendLine("There is a supported hotfix available from Microsoft for this (http://support.microsoft.com/kb/940527)" & Environment.NewLine)
                .AppendLine("ManagePC can, instead, use the WinNT provider to perform the enumeration but this is considerably slower." & Environment.NewLine)
            End With

            .Text = strbuilder.ToString

        End With

        f.Controls.Add(rtb)
        ' Show with an owner is modeless, so the options form stays usable while the note is open.
        f.Show(Me)

    End Sub
    ''' <summary>
    ''' Passes the clicked link text unchanged to OpenTarget.
    ''' </summary>
    Private Sub rtb_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkClickedEventArgs)

        OpenTarget(e.LinkText)

    End Sub

    ''' <summary>
    ''' Enables the local-account option only while an ID is present, since OK saves that flag only
    ''' alongside alternate credentials.
    ''' </summary>
    Private Sub tb_WMI_ID_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles tb_WMI_ID.KeyUp

        ' KeyUp fires after the key has changed Text, so the check sees the ID as typed.
        If String.IsNullOrEmpty(tb_WMI_ID.Text) Then chk_localaccount.Enabled = False Else chk_localaccount.Enabled = True

    End Sub
    ''' <summary>
    ''' Besides the characters listed in the comment below, ChrW(32) and ChrW(34) also block the
    ''' space and the double quote. Any other key passes, because Handled stays False.
    ''' </summary>
    Private Sub txt_MachineNamePrefix_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txt_MachineNamePrefix.KeyPress

        Select Case e.KeyChar
            Case ChrW(32), ChrW(34), ChrW(42), ChrW(43), _
                 ChrW(44), ChrW(47), ChrW(58), ChrW(59), _
                 ChrW(60), ChrW(61), ChrW(62), ChrW(63), _
                 ChrW(91), ChrW(92), ChrW(93), ChrW(124) ' illegal characters:    *  ,  /  :  ;  <  =  >  ?  [  \  ]  |
                e.Handled = True

        End Select

    End Sub

End Class
