''' <summary>The File, Tools, Help and Reporting menus, and Wake-on-LAN.</summary>
<Collection("UI")>
Public Class MenuTests

    ''' <summary>Answers a save dialog with a file name in the scratch folder.</summary>
    Private Shared Function SaveAs(ByVal name As String) As Action(Of Form)
        ' Returns a dialog answer that fills the file name and presses Save.
        Return Sub(f)
                   ' Walks the dialog's controls breadth first. The list grows while it is read,
                   ' and the loop stops once the index passes the last control added, so nested
                   ' controls at any depth are reached.
                   Dim controls = New List(Of Control) From {f}
                   For i = 0 To Integer.MaxValue
                       If i >= controls.Count Then Exit For
                       controls.AddRange(controls(i).Controls.Cast(Of Control)())
                   Next
                   ' The editable combo box (DropDown style) is taken as the file name field, and
                   ' Ui.Path places the file in the scratch folder.
                   controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = Ui.Path(name)
                   controls.OfType(Of Button)().First(Function(b) b.Text = "Save").PerformClick()
               End Sub
    End Function

    <Fact>
    Public Sub HtmlRtfAndExcelReportsHoldTheScannedMachine()
        ScanPC042()
        ' Each report asks for its file through a save dialog, so an answer is queued before each
        ' menu click.
        Ui.Answer(SaveAs("PC042.html"))
        Ui.Run(Sub() Form.mnui_HTMLReport.PerformClick())
        Dim html = IO.File.ReadAllText(Ui.Path("PC042.html"))
        Assert.Contains("<h2>Time Zone</h2>", html)
        Assert.Contains("<td>RemoteRegistry</td>", html)
        ' Once saved, the HTML report is opened with xdg-open on the saved path.
        Assert.True(ToolTests.Recorded("xdg-open " & Ui.Path("PC042.html")))
        Ui.Answer(SaveAs("PC042.rtf"))
        Ui.Run(Sub() Form.RTFReportToolStripMenuItem.PerformClick())
        Dim rtf = IO.File.ReadAllText(Ui.Path("PC042.rtf"))
        Assert.StartsWith("{\rtf1", rtf)
        ' In RTF a backslash is written doubled and a cell break as \tab, so the mapped home drive
        ' letter and its UNC path appear in this form.
        Assert.Contains("H\tab \\\\fileserver\\home\\jsmith", rtf)
        Ui.Run(Sub() Form.ExcelReportToolStripMenuItem.PerformClick())
        ' The Excel report needs no save dialog. The newest folder under stubdata/excel, by
        ' creation time, is taken as this click's output, with one CSV file per list view.
        Dim book = IO.Directory.GetDirectories(Ui.Path("stubdata/excel")).OrderBy(Function(d) IO.Directory.GetCreationTime(d)).Last()
        Dim services = IO.File.ReadAllLines(IO.Path.Combine(book, "lv_Services.csv"))
        ' The header row holds the services list's column titles in order.
        Assert.Equal("Service Name,Display Name,State,Start Mode,Account,File Name,Description", services(0))
        Assert.Contains(services, Function(l) l.StartsWith("RemoteRegistry,Remote Registry,"))
        ' A file is written for lv_GPO as well, a list not otherwise checked here.
        Assert.True(IO.File.Exists(IO.Path.Combine(book, "lv_GPO.csv")))
    End Sub

    <Fact>
    Public Sub OptionsAreSavedAndTheQueryBuilderStartsFromThem()
        OpenMainForm(True)
        Ui.Reset()
        ' The options dialog is filled by this answer: VNC port, a query builder path that does
        ' not exist, codec scan off, and two matching password entries, then OK.
        Ui.Answer(New Action(Of Form)(Sub(f)
                                          Dim o = CType(f, ManagePC.OptionsForm)
                                          o.txt_VNCPort.Text = "5901"
                                          o.txt_WMIQB.Text = Ui.Path("missing.exe")
                                          o.chk_CodecsScan.Checked = False
                                          o.tb_WMI_Password.Text = "Wm1-Pa55"
                                          o.tb_WMIPassConfirm.Text = "Wm1-Pa55"
                                          o.btn_OptionsOK.PerformClick()
                                      End Sub))
        Ui.Run(Sub() Form.OptionsToolStripMenuItem.PerformClick())
        ' The in-memory settings change as soon as OK is pressed.
        Assert.Equal(5901, Settings.VNCPort)
        Assert.False(Settings.ScanCodecs)
        ' As the next start reads them: what was saved, and the defaults that nothing changed.
        Dim saved As New ManagePC.My.MySettings()
        ' Changed values read back, the password among them, so the stored form is turned back
        ' into plain text on load. The untouched values keep their defaults.
        Assert.Equal({"5901", "False", "True", "ManagePC.log", "127.0.0.1", "Wm1-Pa55"}, {saved.VNCPort.ToString(), saved.ScanCodecs.ToString(), saved.AppConfigured.ToString(), saved.LogFileName, saved.WakeOnLanAddress, saved.WMIPassword})
        ' The password is not kept in plain text in the settings file.
        Dim configs = IO.Directory.GetFiles(Environment.GetEnvironmentVariable("HOME"), "*.config", IO.SearchOption.AllDirectories)
        Assert.DoesNotContain(configs, Function(f) IO.File.ReadAllText(f).Contains("Wm1-Pa55"))
        ' The WMIPassword setting is present in a file, so the missing plain text means it is
        ' stored in another form.
        Assert.Contains(configs, Function(f) IO.File.ReadAllText(f).Contains("<setting name=""WMIPassword"""))
        Settings.WMIPassword = String.Empty
        Ui.Run(Sub() Form.tsmi_WQB.PerformClick())
        ' The path set in the dialog does not exist, so the launch is refused with a message.
        Assert.Contains(Ui.Messages, Function(m) m.StartsWith("Could not find WMI Query Builder at specified location"))
        ' Points at the query builder program kept with the tests, three folders up from the test
        ' assembly.
        Settings.WMIQBLoc = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(MenuTests).Assembly.Location), "..", "..", "..", "stubs", "programs", "WMI Query Builder.exe")
        Ui.Run(Sub() Form.tsmi_WQB.PerformClick())
        ' With the password cleared, the recorded argument is only the test runner's executable
        ' path.
        Assert.True(ToolTests.Recorded("WMI Query Builder.exe " & IO.Path.GetDirectoryName(GetType(MenuTests).Assembly.Location) & "/xunit.console.exe"))
        ' Codec scanning is turned back on because these settings are shared by the later tests in
        ' the collection.
        Settings.ScanCodecs = True
    End Sub

    <Fact>
    Public Sub ATabWhoseScanIsOffIsFilledWhenOpened()
        ' Both scans are off before the form opens. Finally turns them back on even if an
        ' assertion fails.
        Settings.ScanCodecs = False
        Settings.ScanGPOs = False
        Try
            OpenMainForm(True)
            ' With its scan off, the codecs list stays empty until its tab is shown.
            Assert.Empty(Rows(Function(f) f.lv_Codecs))
            Ui.Run(Sub() ShowList(Form.lv_Codecs))
            Assert.Contains("msadp32.acm", Names(Function(f) f.lv_Codecs))
            ' Opened again after the next scan, the tab is filled for that scan.
            ScanPC042()
            Ui.Run(Sub() ShowList(Form.lv_GPO))
            ' A rescan after the tab was shown empties the GPO list again, so the fill happens
            ' when the tab is shown, once per scan.
            Ui.Run(Sub() Form.TryMachineScan())
            Assert.Empty(Rows(Function(f) f.lv_GPO))
            Ui.Run(Sub() ShowList(Form.lv_GPO))
            Assert.Contains("Default Domain Policy", Names(Function(f) f.lv_GPO))
        Finally
            Settings.ScanCodecs = True
            Settings.ScanGPOs = True
        End Try
    End Sub

    <Fact>
    Public Sub AboutShowsTheCopyright()
        OpenMainForm(True)
        Ui.Reset()
        Ui.Run(Sub() Form.tsmi_About.PerformClick())
        ' Under the test runner the product and copyright are the runner's, the entry assembly's.
        Assert.Contains("Copyright", Ui.Messages.Single())
    End Sub

    <Fact>
    Public Sub WakeOnLanSendsTheMagicPacketForTheMacAddressTheDhcpServerHolds()
        ' The DHCP server and the wake-up target both point at loopback, so the MAC lookup and the
        ' packet stay on this machine.
        Settings.DHCPServer = "127.0.0.1"
        Settings.WakeOnLanAddress = "127.0.0.1"
        ' Bound to loopback port 9 before the call so the packet is caught. The 10 second timeout
        ' turns a missing packet into a SocketException.
        Using listener As New Net.Sockets.UdpClient(New Net.IPEndPoint(Net.IPAddress.Loopback, 9))
            listener.Client.ReceiveTimeout = 10000
            Ui.Run(Sub() ManagePC.Non_Form_Routines.TryWakeOnLan("PC045"))
            Dim from As Net.IPEndPoint = Nothing
            Dim packet As Byte() = Nothing
            Try
                packet = listener.Receive(from)
            Catch ex As Net.Sockets.SocketException
                ' Fails with the collected messages so the cause shows in the test output.
                Assert.True(False, "No packet; messages: " & String.Join(" / ", Ui.Messages))
            End Try
            ' A magic packet is six 0xFF bytes followed by the MAC address sixteen times: 6 + 16 ×
            ' 6 = 102 bytes.
            Assert.Equal(102, packet.Length)
            ' Checks the six 0xFF bytes and the first copy of the MAC address. The bytes are
            ' compared as Integer because the expected literal is an Integer array.
            Assert.Equal({&HFF, &HFF, &HFF, &HFF, &HFF, &HFF, &H0, &H1A, &HA0, &H3C, &H4D, &H45}, packet.Take(12).Select(Function(b) CInt(b)).ToArray())
        End Using
    End Sub

    <Fact>
    Public Sub AnOutdatedVersionIsOfferedForDownloadThroughTheProxy()
        ' The proxy from the options is a local listener that answers every request with a newer version.
        Dim proxy As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        ' Port 0 lets the system pick a free port, which is read back from LocalEndpoint for the
        ' proxy setting.
        proxy.Start()
        Dim request As String = Nothing
        ' Serves one connection in the background. It reads the request, at most 4096 bytes in a
        ' single read, into request, then replies with a higher version number as the body.
        Dim serving = Threading.Tasks.Task.Run(Sub()
                                                   Using client = proxy.AcceptTcpClient(), stream = client.GetStream()
                                                       Dim buffer(4095) As Byte
                                                       request = Text.Encoding.ASCII.GetString(buffer, 0, stream.Read(buffer, 0, buffer.Length))
                                                       ' Content-Length 5 matches the five characters of
                                                       ' the body.
                                                       Dim reply = Text.Encoding.ASCII.GetBytes("HTTP/1.0 200 OK" & vbCrLf & "Content-Length: 5" & vbCrLf & vbCrLf & "9.9.9")
                                                       stream.Write(reply, 0, reply.Length)
                                                   End Using
                                               End Sub)
        Settings.UseProxy = True
        Settings.Proxy = "127.0.0.1"
        Settings.ProxyPort = CType(proxy.LocalEndpoint, Net.IPEndPoint).Port
        Try
            OpenMainForm(True)
            Ui.Reset()
            Ui.Run(Sub() Form.CheckForUpdatesToolStripMenuItem.PerformClick())
            ' Waits up to 10 seconds for the connection to be served, so request is set before it
            ' is checked.
            Assert.True(serving.Wait(10000))
            ' The request line carries the full absolute URL, the form sent to an HTTP proxy,
            ' which shows the proxy was used.
            Assert.StartsWith("GET http://updates.example/downloads/version.txt", request)
            Assert.Contains("You appear to have an outdated version of this software.  Do you want to download the new version?", Ui.Messages)
        Finally
            ' Turns the proxy off and frees the port even when an assertion fails.
            Settings.UseProxy = False
            proxy.Stop()
        End Try
    End Sub

    <Fact>
    Public Sub AnOutdatedVersionOnTheUpdateServerIsOffered()
        OpenMainForm(True)
        Ui.Reset()
        Ui.Run(Sub() Form.CheckForUpdatesToolStripMenuItem.PerformClick())
        ' Without the proxy setting, the update check still has to end with the offer to download.
        Assert.Contains("You appear to have an outdated version of this software.  Do you want to download the new version?", Ui.Messages)
    End Sub

    <Fact>
    Public Sub HelpOpensTheHelpFileInTheViewer()
        OpenMainForm(True)
        Ui.Run(Sub() Form.tsmi_Help.PerformClick())
        ' The help file is opened with chmsee through a relative path, so it must also exist in
        ' the working directory.
        Assert.True(ToolTests.Recorded("chmsee ./ManagePC.chm"))
        Assert.True(IO.File.Exists("ManagePC.chm"))
    End Sub

    <Fact>
    Public Sub ACustomActionDefinedInTheDialogRunsFromTheMenu()
        OpenMainForm(True)
        Ui.Reset()
        ' CustomActionXMLFile is read on the UI thread. Its folder is created first, with
        ' backslashes turned into slashes so the path works on this platform.
        IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(Ui.Run(Function() Form.CustomActionXMLFile).Replace("\", "/")))
        ' Set inside the dialog answer and checked only after the menu click returns.
        Dim placeholderCanChange As Boolean = True
        Ui.Answer(New Action(Of Form)(Sub(f)
                                          Dim manage = CType(f, ManagePC.ManageCustomActions)
                                          ' With no actions yet, only the placeholder row is listed, and it can't be changed.
                                          manage.lv_CAItems.Items(0).Selected = True
                                          placeholderCanChange = manage.btn_ChangeCA.Enabled
                                          ' New Action brings up the second queued answer's form,
                                          ' and OK then closes the manage dialog.
                                          manage.btn_NewAction.PerformClick()
                                          manage.btn_OK.PerformClick()
                                      End Sub),
                  New Action(Of Form)(Sub(f)
                                          Dim action = CType(f, ManagePC.New_Custom_Action)
                                          action.txt_CAName.Text = "Registry of this PC"
                                          action.txt_CACommandLine.Text = "regedit.exe"
                                          action.txt_Arguments.Text = "/m"
                                          ' Local means the command runs on this machine rather
                                          ' than on PC042.
                                          action.radio_Local.Checked = True
                                          action.btn_OK.PerformClick()
                                      End Sub))
        Ui.Run(Sub() Form.ManageCustomActionsToolStripMenuItem.PerformClick())
        ' The message is matched exactly, spelling included.
        Assert.Contains("Custom Action created succesfully", Ui.Messages)
        Ui.Run(Sub()
                   ' Takes the last management menu item titled Custom actions and clicks the new
                   ' action in its submenu.
                   Dim customActions = Form.cms_Management.Items.OfType(Of ToolStripMenuItem)().Last(Function(i) i.Text = "Custom actions")
                   customActions.DropDownItems.Cast(Of ToolStripItem)().Single(Function(i) i.Text = "Registry of this PC").PerformClick()
               End Sub)
        ' The local action runs its command line followed by its arguments.
        Assert.True(ToolTests.Recorded("regedit.exe /m"))
        Assert.False(placeholderCanChange)
        ' Deleting the only action and pressing OK leaves none.
        Ui.Answer(New Action(Of Form)(Sub(f)
                                          Dim manage = CType(f, ManagePC.ManageCustomActions)
                                          manage.lv_CAItems.Items(0).Selected = True
                                          manage.btn_DeleteCA.PerformClick()
                                          manage.btn_OK.PerformClick()
                                      End Sub), DialogResult.Yes)
        Ui.Run(Sub() Form.ManageCustomActionsToolStripMenuItem.PerformClick())
        ' After the deletion and OK, the submenu has no items at all.
        Assert.Empty(Ui.Run(Function() Form.cms_Management.Items.OfType(Of ToolStripMenuItem)().Last(Function(i) i.Text = "Custom actions").DropDownItems.Cast(Of ToolStripItem)().ToList()))
    End Sub

End Class
