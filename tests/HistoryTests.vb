''' <summary>Saved scans and favourites.</summary>
<Collection("UI")>
Public Class HistoryTests

    <Fact>
    Public Sub AMachineThatDoesNotAnswerShowsItsLastSavedScan()
        ScanPC042()
        ' Overwrite is True so that an earlier run's copy does not make the copy fail.
        IO.File.Copy(Ui.Path("XML/comp_PC042.xml"), Ui.Path("XML/comp_OLDPC.xml"), True)
        OpenMainForm(False)
        Ui.Run(Sub()
                   Form.ComputerBeingScanned = "OLDPC"
                   ' TryMachineScan is called directly with a name set by hand, without typing it
                   ' or looking it up in the directory.
                   Form.TryMachineScan()
               End Sub)
        Assert.Contains("There was a problem pinging the machine or resolving the machine name.  Check log for details", Ui.Messages)
        Assert.StartsWith("Showing data saved for OLDPC on ", Ui.Run(Function() Form.lbl_PreviousDataFound.Text))
        ' A reloaded item shows its saved icon name as a last column.
        Assert.Contains("Logged on User|CORP\jsmith (Locally)|ico_user", Rows(Function(f) f.lv_Summary))
        Assert.Contains("RemoteRegistry", Names(Function(f) f.lv_Services))
        Assert.Contains("CORP\Domain Admins", Rows(Function(f) f.lv_UsersGroups))
    End Sub

    <Fact>
    Public Sub TheHistoryTabListsSavedScansAndOpensOne()
        ScanPC042()
        Ui.Run(Sub() Form.tabc_MainTabControl.SelectedTab = Form.tabp_XML)
        Assert.Contains("PC042", Names(Function(f) f.lv_XML))
        Ui.Run(Sub()
                   Form.lv_XML.Items.Cast(Of ListViewItem)().First(Function(i) i.Text = "PC042").Selected = True
                   ' Setting Selected does not raise MouseClick, so the click that opens the saved
                   ' scan is raised after the selection.
                   DomainTests.Raise(Form.lv_XML, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               End Sub)
        Assert.StartsWith("Showing data saved for PC042", Ui.Run(Function() Form.lbl_PreviousDataFound.Text))
        Assert.Contains("Operating System|Microsoft Windows 7 Professional|ico_OS", Rows(Function(f) f.lv_Summary))
        ' The summary's Disks group and the Disks list are saved apart and both come back.
        Assert.Contains("C:|91.98 GB free of 238.37 GB|ico_HDD", Rows(Function(f) f.lv_Summary))
        ' The names are sorted because the Disks list's own order is not checked.
        Assert.Equal({"C:", "D:", "Z:"}, Names(Function(f) f.lv_Disks).OrderBy(Function(n) n))
    End Sub

    <Fact>
    Public Sub FavouritesAreAddedListedScannedAndDeleted()
        ScanPC042()
        Ui.Run(Sub() Form.tabc_MainTabControl.SelectedTab = Form.tp_favourites)
        ' The first favourite also makes the registry key that holds them.
        Microsoft.Win32.Registry.CurrentUser.DeleteSubKeyTree("Software\\ManagePC\\Favourites", False)
        Ui.Run(Sub() Form.AddToFavouritesToolStripMenuItem1.PerformClick())
        Assert.Contains("PC042", Names(Function(f) f.lv_Favourites))
        OpenMainForm(False)
        Ui.Run(Sub()
                   Form.tabc_MainTabControl.SelectedTab = Form.tp_favourites
                   ' The key was emptied before the add, so after reopening PC042 is the only
                   ' favourite and Items(0) is it.
                   Form.lv_Favourites.Items(0).Selected = True
                   DomainTests.Raise(Form.lv_Favourites, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               End Sub)
        Assert.Contains("Name|PC042", Rows(Function(f) f.lv_Summary))
        Ui.Run(Sub()
                   Form.lv_Favourites.Items(0).Selected = True
                   Form.tmsi_Delete.PerformClick()
               End Sub)
        Assert.True(Not Names(Function(f) f.lv_Favourites).Contains("PC042"), String.Join(" / ", Ui.Messages))
    End Sub

    <Fact>
    Public Sub AFavouriteThatIsNoLongerThereIsReported()
        ScanPC042()
        Ui.Run(Sub()
                   Form.tabc_MainTabControl.SelectedTab = Form.tp_favourites
                   Form.AddToFavouritesToolStripMenuItem1.PerformClick()
                   ' The registry value is deleted after the list was filled, so the item stays in
                   ' the list with nothing stored behind it, and the click reports a
                   ' NullReferenceException.
                   Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\\ManagePC\\Favourites", True).DeleteValue("PC042")
                   Form.lv_Favourites.Items(0).Selected = True
                   DomainTests.Raise(Form.lv_Favourites, "OnMouseClick", New MouseEventArgs(MouseButtons.Left, 1, 0, 0, 0))
               End Sub)
        Assert.Contains(Ui.Messages, Function(m) m.Contains("NullReferenceException"))
    End Sub

End Class
