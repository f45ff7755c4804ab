''' <summary>The actions of the services, processes, software and startup lists, and sorting.</summary>
<Collection("UI")>
Public Class ListTests

    ''' <summary>
    ''' Finds the services row whose first column is exactly the given name. Appending the pipe
    ''' keeps a prefix such as Spool from matching Spooler. Nothing comes back once the service is
    ''' gone, which the Fax check below relies on.
    ''' </summary>
    Private Shared Function Service(ByVal name As String) As String
        Return Rows(Function(f) f.lv_Services).FirstOrDefault(Function(r) r.StartsWith(name & "|"))
    End Function

    <Fact>
    Public Sub ServicesStartStopChangeModeAndDelete()
        ScanPC042()
        ' Starting RemoteRegistry leaves its start mode alone, so the row must show it Running
        ' while still Manual.
        ClickOn(Function(f) f.lv_Services, "RemoteRegistry", Function(f) f.StartToolStripMenuItem)
        Assert.StartsWith("RemoteRegistry|Remote Registry|Running|Manual", Service("RemoteRegistry"))
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.StartToolStripMenuItem)
        Assert.StartsWith("Spooler|Print Spooler|Stopped", Service("Spooler"))
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.DisabledToolStripMenuItem)
        Assert.StartsWith("Spooler|Print Spooler|Stopped|Disabled", Service("Spooler"))
        ClickOn(Function(f) f.lv_Services, "Fax", Function(f) f.DeleteToolStripMenuItem)
        Assert.Null(Service("Fax"))
        ' The changed start mode must also reach the machine's own data, not just the list: the
        ' Win32_Service element for Spooler holds StartMode Disabled.
        Assert.Equal("Disabled", MachineData("PC042").Elements("Win32_Service").First(Function(s) CStr(s.Attribute("Name")) = "Spooler").Attribute("StartMode").Value)
    End Sub

    <Fact>
    Public Sub StartingADisabledServiceFailsWithItsError()
        ScanPC042()
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.DisabledToolStripMenuItem)
        ' Start is clicked twice on the now disabled service. Assert.Contains only needs one
        ' collected message naming the service.
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.StartToolStripMenuItem)
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.StartToolStripMenuItem)
        Assert.Contains(Ui.Messages, Function(m) m.Contains("Cannot start service Spooler"))
        ' Switching to Automatic does not start the service: the row keeps Stopped and shows the
        ' mode as Auto.
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.AutomaticToolStripMenuItem)
        Assert.StartsWith("Spooler|Print Spooler|Stopped|Auto", Service("Spooler"))
    End Sub

    <Fact>
    Public Sub KillingAProcessRemovesItButCsrssIsRefused()
        ScanPC042()
        ' One Yes is queued, to answer the confirmation before the notepad.exe kill.
        Ui.Answer(DialogResult.Yes)
        ClickOn(Function(f) f.lv_Processes, "notepad.exe", Function(f) f.KillProcessToolStripMenuItem)
        Assert.DoesNotContain("notepad.exe", Names(Function(f) f.lv_Processes))
        ClickOn(Function(f) f.lv_Processes, "csrss.exe", Function(f) f.KillProcessToolStripMenuItem)
        ' The refusal names the process in upper case although the list shows it in lower case,
        ' and its row stays.
        Assert.Contains("CSRSS.EXE is a critical system process and cannot be killed", Ui.Messages)
        Assert.Contains("csrss.exe", Names(Function(f) f.lv_Processes))
    End Sub

    <Fact>
    Public Sub SoftwareListSkipsUpdatesAndUninstallsThroughATaskOrSilently()
        ' On Windows 10 too, the 32-bit programs (Wow6432Node) are listed.
        ScanPC042As("10.0.19045")
        Dim software = Names(Function(f) f.lv_Software)
        Assert.Contains("Adobe Reader XI (11.0.23)", software)
        ' Update entries with a KB number are left out of the software list.
        Assert.DoesNotContain("Security Update for Windows (KB2533623)", software)
        ' Uninstall registers one scheduled task on the machine, named after the program. Its
        ' arguments are /x followed by the product code.
        ClickOn(Function(f) f.lv_Software, "7-Zip 19.00 (x64 edition)", Function(f) f.Uninstall)
        Dim task = MachineData("PC042").Elements("ScheduledTask").Single()
        Assert.Equal("ManagePC - Uninstall 7-Zip 19.00 (x64 edition)", task.Attribute("Name").Value)
        Assert.Equal("/x {23170F69-40C1-2702-1900-000001000000}", task.Element("ExecAction").Attribute("Arguments").Value)
        ' A quoted uninstaller runs with its switches apart.
        ClickOn(Function(f) f.lv_Software, "Legacy Timesheet Client", Function(f) f.Uninstall)
        Dim action = MachineData("PC042").Elements("ScheduledTask").Single(Function(t) t.Attribute("Name").Value.EndsWith("Legacy Timesheet Client")).Element("ExecAction")
        Assert.Equal({"C:\Program Files\Timesheet\unins000.exe", "/SILENT"}, {action.Attribute("Path").Value, action.Attribute("Arguments").Value})
        ' Silent uninstall starts a process on the machine at once instead of a task, and its
        ' command line keeps the quoted path followed by /S.
        ClickOn(Function(f) f.lv_Software, "Notepad++ (64-bit x64)", Function(f) f.SilentUninstall)
        Assert.Contains(MachineData("PC042").Elements("Win32_Process"), Function(p) CStr(p.Attribute("CommandLine")) = """C:\Program Files\Notepad++\uninstall.exe"" /S")
        ' An entry that cannot be removed from afar gets a message instead of a task.
        ClickOn(Function(f) f.lv_Software, "Intel(R) Graphics Media Accelerator Driver", Function(f) f.Uninstall)
        Assert.Contains("This software cannot be uninstalled remotely", Ui.Messages)
    End Sub

    <Fact>
    Public Sub DeletingARunKeyStartupItemRemovesTheRegistryValue()
        ScanPC042()
        ' Two Yes answers are queued, one for each deletion's confirmation.
        Ui.Answer(DialogResult.Yes, DialogResult.Yes)
        ClickOn(Function(f) f.lv_Startup, "VMware User Process", Function(f) f.DeleteToolStripMenuItem1)
        ClickOn(Function(f) f.lv_Startup, "Spotify", Function(f) f.DeleteToolStripMenuItem1)
        Dim startup = Names(Function(f) f.lv_Startup)
        Assert.DoesNotContain("VMware User Process", startup)
        Assert.DoesNotContain("Spotify", startup)
        ' An entry that was not deleted stays, so each deletion removes only its own row.
        Assert.Contains("IAStorIcon", startup)
    End Sub

    <Fact>
    Public Sub DeletingStartupFolderEntriesRemovesTheirFilesFromTheShare()
        ScanPC042As("10.0.19045")
        Ui.Answer(DialogResult.Yes, DialogResult.Yes)
        ClickOn(Function(f) f.lv_Startup, "OneNote 2010 Screen Clipper and Launcher", Function(f) f.DeleteToolStripMenuItem1)
        ClickOn(Function(f) f.lv_Startup, "Adobe Reader Speed Launch", Function(f) f.DeleteToolStripMenuItem1)
        Dim startup = Names(Function(f) f.lv_Startup)
        Assert.DoesNotContain("OneNote 2010 Screen Clipper and Launcher", startup)
        Assert.DoesNotContain("Adobe Reader Speed Launch", startup)
        ' After both deletions, no .lnk file is left anywhere under the machine's C folder,
        ' subfolders included.
        Assert.Empty(IO.Directory.GetFiles(Ui.Path("stubdata/drives/PC042/C"), "*.lnk", IO.SearchOption.AllDirectories))
    End Sub

    <Fact>
    Public Sub AServiceIsLookedUpOnTheWeb()
        ScanPC042()
        ClickOn(Function(f) f.lv_Services, "Spooler", Function(f) f.GoogleServiceToolStripMenuItem)
        ' The search query carries the service name, and the URL is opened through xdg-open.
        Assert.True(ToolTests.Recorded("xdg-open http://www.google.com/search?hl=en&q=Spooler&btnG=Google+Search&meta="))
    End Sub

    <Fact>
    Public Sub ColumnClicksSortNumbersAsNumbersBothWays()
        ScanPC042()
        ' The processes tab is shown before its column header is clicked.
        Ui.Run(Sub() ShowList(Form.lv_Processes))
        ' Simulates a click on column 2, the process ID, by raising the list view's OnColumnClick
        ' with that index.
        Dim sortByProcessId = Sub() Ui.Run(Sub() DomainTests.Raise(Form.lv_Processes, "OnColumnClick", New ColumnClickEventArgs(2)))
        ' Parses column 2 of each row as an Integer, so the order is checked numerically. Compared
        ' as text, 2264 would sort before 412 and 788 would come last.
        Dim ids = Function() Rows(Function(f) f.lv_Processes).Select(Function(r) CInt(r.Split("|"c)(2))).ToList()
        ' The first click on the column must give descending order.
        sortByProcessId()
        Assert.Equal(ids().OrderByDescending(Function(i) i), ids())
        sortByProcessId()
        ' A second click on the same column flips it to ascending.
        Assert.Equal({412, 788, 2264, 3120, 4410}, ids())
    End Sub

End Class
