''' <summary>Remote tools, machine control and admin tasks on the scanned machine.</summary>
<Collection("UI")>
Public Class ToolTests

    ''' <summary>
    ''' Folder of the helper programs the settings are pointed at, three levels up from the test
    ''' assembly.
    ''' </summary>
    Private Shared ReadOnly Programs As String = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(ToolTests).Assembly.Location), "..", "..", "..", "stubs", "programs")

    ''' <summary>Waits for the stand-in programs' log to hold a line ending so, as the program starts them on their own.</summary>
    Friend Shared Function Recorded(ByVal line As String) As Boolean
        ' The log path comes from the environment. While the file does not exist yet, the loop
        ' simply keeps waiting.
        Dim log = Environment.GetEnvironmentVariable("MANAGEPC_RECORDER_LOG")
        ' Mono hands the arguments on as a Unix shell would split them, so quotes go and a backslash
        ' escapes the next character.
        line = Text.RegularExpressions.Regex.Replace(line.Replace("""", ""), "\\(.)", "$1")
        ' Polls up to 100 times at 50 ms, about five seconds, because the programs start on their
        ' own and may log late. Matching on the line's end ignores any prefix before the command.
        For i = 1 To 100
            If IO.File.Exists(log) AndAlso IO.File.ReadAllLines(log).Any(Function(l) l.EndsWith(line)) Then Return True
            Threading.Thread.Sleep(50)
        Next
        Return False
    End Function

    ''' <summary>
    ''' Clicks a main form button or menu item on the UI thread.
    ''' </summary>
    Private Shared Sub Click(ByVal item As Func(Of ManagePC.NewMainForm, ToolStripItem))
        Ui.Run(Sub() item(Form).PerformClick())
    End Sub

    <Fact>
    Public Sub RemoteToolsStartForTheScannedMachine()
        ScanPC042()
        ' The remote console is run through the program named by RemoteExecuteLocation, so the
        ' recorded line starts with its file name.
        Settings.RemoteExecuteLocation = IO.Path.Combine(Programs, "rctrlx.exe")
        Click(Function(f) f.btn_MMC)
        Assert.True(Recorded("Compmgmt.msc /computer=PC042"))
        Click(Function(f) f.LaunchGPEditToolStripMenuItem)
        Assert.True(Recorded("gpedit.msc /gpcomputer:PC042"))
        Click(Function(f) f.RemoteConsoleWindowToolStripMenuItem)
        Assert.True(Recorded("rctrlx.exe PC042 /i /d /s /app cmd.exe"))
    End Sub

    <Fact>
    Public Sub TheManagementMenuDropsDownTheMachineCommands()
        ScanPC042()
        ' The item is found by its text among the Management drop-down items and must be the only
        ' one with that text.
        Click(Function(f) f.ManagementToolStripMenuItem.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Launch MMC"))
        Assert.True(Recorded("Compmgmt.msc /computer=PC042"))
    End Sub

    <Fact>
    Public Sub RemoteDesktopIsOfferedToBeEnabledFirst()
        ScanPC042()
        ' Yes answers the offer to enable Remote Desktop.
        Ui.Answer(DialogResult.Yes)
        Click(Function(f) f.btn_RemoteDesktop)
        Assert.Contains("Remote Desktop appears to be disabled on the remote machine.  Do you wish to enable it?", Ui.Messages)
        ' Enabling writes 0 as the first value of the Terminal Server key in the machine's
        ' registry data.
        Assert.Equal("0", MachineData("PC042").Element("Registry").Elements("Key").Single(Function(k) k.Attribute("path").Value.EndsWith("Terminal Server")).Elements("Value").First().Value)
        ' The menu click must then start the client with the machine name after /v:.
        Click(Function(f) f.mnui_RemoteDesktop)
        Assert.True(Recorded("mstsc.exe /v: PC042"))
    End Sub

    <Fact>
    Public Sub RemoteAssistanceIsOfferedToTheMachine()
        ScanPC042()
        Click(Function(f) f.btn_RemoteAssist)
        ' The expected command depends on the version of the OS running the tests, not on the
        ' scanned machine.
        If Environment.OSVersion.Version.Major <= 5 Then
            Assert.True(Recorded("cmd.exe /c start hcp://CN=Microsoft%20Corporation,L=Redmond,S=Washington,C=US/Remote%20Assistance/Escalation/unsolicited/unsolicitedrcui.htm"))
        Else
            Assert.True(Recorded("msra.exe /offerRA PC042"))
        End If
    End Sub

    <Fact>
    Public Sub TheVncViewerStartsFromItsSettingOrIsReportedMissing()
        ScanPC042()
        ' A viewer path that does not exist gives a Could not find message naming it.
        Settings.VNCEXELocation = IO.Path.Combine(Programs, "no-such-viewer.exe")
        Click(Function(f) f.btn_VNC)
        Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Could not find ") AndAlso m.Contains("no-such-viewer.exe"))
        Settings.VNCEXELocation = IO.Path.Combine(Programs, "vncviewer.exe")
        Settings.VNCVersion = "UltraVNC"
        Settings.VNCPort = 5900
        Click(Function(f) f.mnui_VNC)
        ' For this viewer the address is the machine name, two colons and the port.
        Assert.True(Recorded("vncviewer.exe PC042::5900"))
    End Sub

    <Fact>
    Public Sub RebootShutdownAndLogoff()
        ScanPC042()
        ' Three Yes answers, one each for the restart, shutdown and logoff confirmations.
        Ui.Answer(DialogResult.Yes, DialogResult.Yes, DialogResult.Yes)
        Click(Function(f) f.RestartToolStripMenuItem)
        ' Restart runs shutdown.exe against the machine with a one second delay.
        Assert.True(Recorded("shutdown.exe -r -m \\PC042 -c ""Windows is shutting down"" -t 1"))
        Click(Function(f) f.ShutdownToolStripMenuItem1)
        Click(Function(f) f.LogoffUserToolStripMenuItem)
        ' Shutdown and logoff become requests on the machine with Flags 1 then 4, in that order.
        ' The restart adds no request, since exactly these two are expected.
        Assert.Equal({"1", "4"}, MachineData("PC042").Elements("ShutdownRequest").Select(Function(r) r.Attribute("Flags").Value).ToArray())
    End Sub

    <Fact>
    Public Sub TheLocalAdministratorPasswordIsChangedOnlyWhenBothEntriesMatch()
        ScanPC042()
        ' Builds an answer that types both entries and presses OK. If OK leaves DialogResult
        ' unset, Cancel closes the dialog so the click returns.
        Dim enter = Function(first As String, second As String) New Action(Of Form)(
            Sub(f)
                Dim dialog = CType(f, ManagePC.ResetLocalAdminPasswordForm)
                dialog.tb_AdminPassword1.Text = first
                dialog.tb_AdminPassword2.Text = second
                dialog.btn_OK.PerformClick()
                If dialog.DialogResult <> DialogResult.OK Then dialog.btn_Cancel.PerformClick()
            End Sub)
        Ui.Answer(enter("S3cret!", "Secret!"))
        Click(Function(f) f.ChangeAdministratorPasswordToolStripMenuItem)
        Assert.Contains("The passwords do not match", Ui.Messages)
        ' A mismatch changes nothing on the machine: the administrator gets no PasswordHash
        ' attribute.
        Assert.Null(AdministratorOf("PC042").Attribute("PasswordHash"))
        Ui.Answer(enter("S3cret!", "S3cret!"))
        Click(Function(f) f.ChangeAdministratorPasswordToolStripMenuItem)
        Assert.Contains("Password reset", Ui.Messages)
        Assert.NotNull(AdministratorOf("PC042").Attribute("PasswordHash"))
    End Sub

    Private Shared Function AdministratorOf(ByVal machine As String) As XElement
        ' The built-in administrator is found by its SID ending in -500, whatever the account is
        ' named.
        Return MachineData(machine).Elements("Win32_UserAccount").Single(Function(u) u.Attribute("SID").Value.EndsWith("-500"))
    End Function

    <Fact>
    Public Sub AScheduledTaskIsRegisteredOnTheMachineAndListedBack()
        ScanPC042()
        ' Filled inside the dialog answer and read after the click returns.
        Dim output As List(Of String) = Nothing
        Ui.Answer(New Action(Of Form)(Sub(f)
                                          Dim t = CType(f, ManagePC.ScheduledTasksForm)
                                          t.txt_Description.Text = "Nightly defrag"
                                          t.txt_CommandToRun.Text = "defrag.exe"
                                          t.txt_TaskParameters.Text = "C: /U"
                                          t.chk_RunAsSystem.Checked = True
                                          t.btn_Daily.Checked = True
                                          ' The trigger's StartBoundary below takes its day from
                                          ' dtp_SchTaskStart and its time of day from
                                          ' dtp_StartTime.
                                          t.dtp_SchTaskStart.Value = New Date(2027, 1, 4, 9, 15, 0)
                                          t.dtp_StartTime.Value = New Date(2027, 1, 4, 14, 30, 0)
                                          t.chk_RunOnlyInternet.Checked = True
                                          ' 2 hours and 30 minutes become the limit PT2H30M, in
                                          ' ISO 8601 duration form.
                                          t.NumUD_MaxHours.Value = 2
                                          t.NumUd_maxMinutes.Value = 30
                                          t.btn_CreateTask.PerformClick()
                                          ' Each output line joins the first column's label with
                                          ' the second column's value, for example Name: followed
                                          ' by the description.
                                          output = t.lv_Output.Items.Cast(Of ListViewItem)().Select(Function(i) i.Text & i.SubItems(1).Text).ToList()
                                          ' Task Scheduler refuses a task deleted when done that never ends.
                                          t.txt_Description.Text = "Defrag once"
                                          t.chk_deleteifnotscheduled.Checked = True
                                          ' This second task must be refused, and its error code
                                          ' 0x80041318 is checked among the messages.
                                          t.btn_CreateTask.PerformClick()
                                          ' The form stays open after creating tasks, so the
                                          ' answer closes it to let the click return.
                                          t.Close()
                                      End Sub))
        Click(Function(f) f.btn_CreateScheduledTask)
        Assert.Contains("Name: Nightly defrag", output)
        Assert.Contains("Command line: defrag.exe C: /U", output)
        Assert.Contains("Run As: SYSTEM", output)
        ' The next run time parsed from the output must lie in the future.
        Assert.Contains(output, Function(o) o.StartsWith("Next Run Time: ") AndAlso CDate(o.Substring(15)) > Now)
        Dim task = MachineData("PC042").Elements("ScheduledTask").Single(Function(t) t.Attribute("Name").Value = "Nightly defrag")
        ' The trigger must be the task's last child element.
        Assert.Equal("DailyTrigger", task.Elements().Last().Name.LocalName)
        Assert.Equal("2027-01-04T14:30:00", task.Element("DailyTrigger").Attribute("StartBoundary").Value)
        Assert.Equal({"true", "PT2H30M"}, {task.Element("Settings").Attribute("RunOnlyIfNetworkAvailable").Value, task.Element("Settings").Attribute("ExecutionTimeLimit").Value})
        Assert.Contains(Ui.Messages, Function(m) m.Contains("0x80041318"))
        Assert.DoesNotContain(Ui.Messages, Function(m) m.StartsWith("Answering"))
    End Sub

    <Fact>
    Public Sub EventLogsAreBackedUpOnTheMachineAndItsDriveOpened()
        ScanPC042()
        Click(Function(f) f.SystemToolStripMenuItem)
        ' Backing up the System log writes System.evt to the machine's C share, then opens that
        ' share in Explorer.
        Assert.Contains("The Event log service was started.", IO.File.ReadAllText(Ui.Path("stubdata/drives/PC042/C/System.evt")))
        Assert.True(Recorded("EXPLORER.EXE \\PC042\c$"))
        Click(Function(f) f.AllToolStripMenuItem)
        ' All backs up the Security log as well.
        Assert.True(IO.File.Exists(Ui.Path("stubdata/drives/PC042/C/Security.evt")))
        ' A second export replaces the first.
        IO.File.WriteAllText(Ui.Path("stubdata/drives/PC042/C/System.evt"), "old")
        Click(Function(f) f.SystemToolStripMenuItem)
        Assert.Contains("The Event log service was started.", IO.File.ReadAllText(Ui.Path("stubdata/drives/PC042/C/System.evt")))
    End Sub

    <Fact>
    Public Sub DescriptionsAreSynchronisedBothWays()
        ScanPC042()
        Ui.Answer(DialogResult.Yes)
        ' After the Yes, the directory's description is copied onto the machine.
        Click(Function(f) f.ADLocalToolStripMenuItem)
        ' The description row must be among the first 30 summary rows.
        Assert.Contains("Description|Accounts office, desk 4", Rows(Function(f) f.lv_Summary).Take(30))
        Assert.Equal("Accounts office, desk 4", MachineData("PC042").Element("Win32_OperatingSystem").Attribute("Description").Value)
        ' Edits the text of item 4 in the lvg_OS group, which the next click sends back as the
        ' description.
        Ui.Run(Sub() Form.lv_Summary.Groups("lvg_OS").Items(4).SubItems(1).Text = "Moved to the post room")
        Ui.Answer(DialogResult.Yes)
        Click(Function(f) f.LocalADToolStripMenuItem)
        ' The edited text must land as the description of the directory entry whose dn starts with
        ' CN=PC042.
        Assert.Equal("Moved to the post room", XElement.Load(Ui.Path("stubdata/directory.xml")).Elements("Entry").Single(Function(e) e.Attribute("dn").Value.StartsWith("CN=PC042,")).Attribute("description").Value)
    End Sub

End Class
