''' <summary>Short names for the program's own objects, as they stand on the UI thread.</summary>
Friend Module App

    Public ReadOnly Property Form() As ManagePC.NewMainForm
        Get
            Return ManagePC.My.MyProject.Forms.NewMainForm
        End Get
    End Property

    Public ReadOnly Property Application() As ManagePC.My.MyApplication
        Get
            Return ManagePC.My.MyProject.Application
        End Get
    End Property

    Public ReadOnly Property Settings() As ManagePC.My.MySettings
        Get
            Return ManagePC.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Opens a fresh main window, in local mode or against the stand-in domain.</summary>
    Public Sub OpenMainForm(ByVal runLocal As Boolean)
        Ui.Run(Sub()
                   If ManagePC.My.MyProject.Forms.NewMainForm IsNot Nothing Then Form.Close()
                   Application.RunLocal = runLocal
                   Form.Show()
               End Sub)
    End Sub

    ''' <summary>The texts of a list's items, the list picked on the UI thread, each as "text|sub1|sub2...".</summary>
    Public Function Rows(ByVal list As Func(Of ManagePC.NewMainForm, ListView)) As List(Of String)
        Return Ui.Run(Function() list(Form).Items.Cast(Of ListViewItem)().Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Select(Function(s) s.Text))).ToList())
    End Function

    ''' <summary>A stand-in machine's data as the program left it.</summary>
    Public Function MachineData(ByVal name As String) As XElement
        Return XElement.Load(Ui.Path("stubdata/" & name & ".xml"))
    End Function

    ''' <summary>Opens the main window against the domain and scans PC042 by clicking it in the tree.</summary>
    Public Sub ScanPC042()
        Ui.Reset()
        OpenMainForm(False)
        DomainTests.Browse("Workstations/Accounts/PC042")
    End Sub

    ''' <summary>Scans PC042 while it reports another Windows version, such as 10.0.19045.</summary>
    Public Sub ScanPC042As(ByVal version As String)
        Ui.Reset()
        Dim os = ManagePC.Stubs.StubData.Machine("PC042").Element("Win32_OperatingSystem")
        Dim was = os.Attribute("Version").Value
        os.SetAttributeValue("Version", version)
        Try
            ScanPC042()
        Finally
            os.SetAttributeValue("Version", was)
        End Try
    End Sub

    ''' <summary>Selects the item with the given text in a list, then clicks a menu item.</summary>
    Public Sub ClickOn(ByVal list As Func(Of ManagePC.NewMainForm, ListView), ByVal text As String, ByVal menu As Func(Of ManagePC.NewMainForm, ToolStripItem))
        Ui.Run(Sub()
                   ShowList(list(Form))
                   For Each item As ListViewItem In list(Form).Items
                       item.Selected = (item.Text = text)
                   Next
                   menu(Form).PerformClick()
               End Sub)
    End Sub

    ''' <summary>Brings a list's tab to the front, as a user does before working in it.</summary>
    Public Sub ShowList(ByVal list As ListView)
        Dim page = CType(list.Parent, TabPage)
        CType(page.Parent, TabControl).SelectedTab = page
    End Sub

    ''' <summary>The first column of a list.</summary>
    Public Function Names(ByVal list As Func(Of ManagePC.NewMainForm, ListView)) As List(Of String)
        Return Rows(list).Select(Function(r) r.Split("|"c)(0)).ToList()
    End Function

End Module
