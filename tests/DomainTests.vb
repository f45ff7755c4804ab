Imports System.Reflection

''' <summary>Browsing the stand-in domain and scanning its computers.</summary>
<Collection("UI")>
Public Class DomainTests

    ''' <summary>Raises a control's event as a user's action would, through its protected On... method.</summary>
    Friend Shared Sub Raise(ByVal control As Object, ByVal method As String, ByVal args As EventArgs)
        ' GetMethod with Instance and NonPublic also finds the protected On... methods that a
        ' control inherits. A misspelt name gives Nothing, so Invoke then fails with a
        ' NullReferenceException.
        control.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(control, {args})
    End Sub

    ''' <summary>Picks the domain and clicks the tree's nodes along a path such as "Workstations/Accounts/PC042".</summary>
    Friend Shared Sub Browse(ByVal path As String, Optional ByVal button As MouseButtons = MouseButtons.Left)
        Ui.Run(Sub()
                   ' Setting SelectedIndex from code does not raise SelectionChangeCommitted, so
                   ' the handler that loads the chosen domain is called by hand next. Index 1 is
                   ' the domain entry, as the first test checks.
                   Form.cmb_Domainlist.SelectedIndex = 1
                   Raise(Form.cmb_Domainlist, "OnSelectionChangeCommitted", EventArgs.Empty)
                   Dim nodes = Form.tv_OUList.Nodes
                   For Each name In path.Split("/"c)
                       ' Each segment is looked up among the children of the node clicked before
                       ' it, so the click must have filled them in. A missing name makes First
                       ' throw InvalidOperationException.
                       Dim node = nodes.Cast(Of TreeNode)().First(Function(n) n.Text = name)
                       ' Only the last segment gets the requested button; nodes on the way are
                       ' left-clicked. For "Workstations/Accounts/PC042" with Right, only PC042 is
                       ' right-clicked.
                       Raise(Form.tv_OUList, "OnNodeMouseClick", New TreeNodeMouseClickEventArgs(node, If(name = path.Split("/"c).Last(), button, MouseButtons.Left), 1, 0, 0))
                       nodes = node.Nodes
                   Next
               End Sub)
    End Sub

    <Fact>
    Public Sub BrowsesTheDomainTreeAndGreysTheDisabledComputer()
        Ui.Reset()
        OpenMainForm(False)
        Assert.Equal("CORP.EXAMPLE", Ui.Run(Function() Form.cmb_Domainlist.Items(1).ToString))
        Browse("Workstations")
        Dim children = Ui.Run(Function() Form.tv_OUList.Nodes.Cast(Of TreeNode)().First(Function(n) n.Text = "Workstations").Nodes.Cast(Of TreeNode)().ToDictionary(Function(n) n.Text))
        ' Assert.Equal on the arrays checks the order of the child nodes as well as their names.
        Assert.Equal({"Accounts", "PC045", "PC099"}, children.Keys.ToArray())
        Assert.Equal(Drawing.Color.Gray, children("PC099").ForeColor)
        ' The Tag strings are what tell computer nodes from OU nodes.
        Assert.Equal("computer", children("PC045").Tag)
        Assert.Equal("ou", children("Accounts").Tag)
    End Sub

    <Fact>
    Public Sub ClickingAComputerScansItWithItsUserDrivesPrintersGroupsAndPolicies()
        Ui.Reset()
        OpenMainForm(False)
        ' Where the decimal separator is a comma, the machine's dotted version is still read right.
        Globalization.CultureInfo.DefaultThreadCurrentCulture = New Globalization.CultureInfo("fr-FR")
        Try
            Browse("Workstations/Accounts/PC042")
        Finally
            ' The default culture is cleared in Finally, so later tests run under the system
            ' culture even if browsing throws.
            Globalization.CultureInfo.DefaultThreadCurrentCulture = Nothing
        End Try
        Dim summary = Rows(Function(f) f.lv_Summary)
        Assert.Contains("Logged on User|CORP\jsmith (Locally)", summary)
        Assert.Contains("H|\\fileserver\home\jsmith", summary)
        Assert.Contains("\\printsrv\Finance-HP4250|Network printer", summary)
        Assert.Contains("Description|Accounts office, desk 4", summary)
        Assert.Contains("CORP\Domain Admins", Rows(Function(f) f.lv_UsersGroups))
        ' Only the first four columns are compared, so any later columns of the GPO row can change
        ' without breaking the test.
        Assert.Contains("Drive Mappings|User|False|{8E2C4B5A-7F31-4C1D-9B2E-3A4F5D6E7C8B}", Rows(Function(f) f.lv_GPO).Select(Function(r) String.Join("|", r.Split("|"c).Take(4))))
        Assert.Contains("Spotify", Rows(Function(f) f.lv_Startup).Select(Function(r) r.Split("|"c)(0)))
        ' The scan's saved XML under XML/comp_NAME.xml is what the history tests later reload.
        Assert.True(IO.File.Exists(Ui.Path("XML/comp_PC042.xml")))
    End Sub

    <Fact>
    Public Sub ATypedNameIsFoundInTheDomainAndScanned()
        Ui.Reset()
        OpenMainForm(False)
        Ui.Run(Sub()
                   Form.cmb_ScanSingleMachine.Text = "pc042"
                   ' The name is typed in lower case, and the next assert shows the scanned name
                   ' comes back as PC042.
                   Raise(Form.cmb_ScanSingleMachine, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
               End Sub)
        Assert.Equal("PC042", Ui.Run(Function() Form.ComputerBeingScanned))
        Assert.Contains("Name|PC042", Rows(Function(f) f.lv_Summary))
    End Sub

    <Fact>
    Public Sub AnUnknownNameIsReportedAndNotScanned()
        Ui.Reset()
        OpenMainForm(False)
        Ui.Run(Sub()
                   Form.cmb_ScanSingleMachine.Text = "NOSUCHPC"
                   Raise(Form.cmb_ScanSingleMachine, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
               End Sub)
        Assert.Contains("NOSUCHPC was not found in Active Directory", Ui.Messages)
        ' Nothing may reach the summary when the lookup fails.
        Assert.Empty(Rows(Function(f) f.lv_Summary))
    End Sub

    <Fact>
    Public Sub AStartWithAnAddressThatDoesNotResolveShowsTheWindow()
        Ui.Reset()
        Try
            Ui.Run(Sub()
                       ' The window is closed first so that HostType and ComputerBeingScanned are
                       ' set before Show starts loading with that address.
                       Form.Close()
                       Application.RunLocal = False
                       ManagePC.My.MyApplication.HostType = "IP"
                       Form.ComputerBeingScanned = "127.0.0.9"
                       Form.Show()
                   End Sub)
        Finally
            ' HostType is Shared, so it is cleared in Finally to keep the IP start out of the
            ' tests that follow.
            ManagePC.My.MyApplication.HostType = String.Empty
        End Try
        Assert.Contains(Ui.Messages, Function(m) m.Contains("127.0.0.9"))
        Assert.True(Ui.Run(Function() Form.Visible AndAlso Not Form.FormIsLoading))
    End Sub

    <Fact>
    Public Sub AnIPAddressIsResolvedToItsNameAndScanned()
        Ui.Reset()
        OpenMainForm(False)
        Ui.Run(Sub()
                   Form.IpTextBox1.Text = "127.0.0.2"
                   Raise(Form.IpTextBox1, "OnKeyPress", New KeyPressEventArgs(ChrW(Keys.Enter)))
               End Sub)
        Assert.Contains("Name|PC042", Rows(Function(f) f.lv_Summary))
    End Sub

    <Fact>
    Public Sub AMachineThatDeniesTheUserIsReportedAsInsufficientRights()
        Ui.Reset()
        OpenMainForm(False)
        Browse("Workstations/Accounts/PC043")
        ' The machine-name prefix is stripped, so the assert holds whether the user is shown as
        ' MACHINE\USER or as USER alone.
        Assert.Contains(Environment.UserName.ToUpper & " has insufficient rights on PC043", Ui.Messages.Select(Function(m) m.Replace(Environment.MachineName.ToUpper & "\", "")))
    End Sub

    <Fact>
    Public Sub WithoutADomainTheProgramSaysSoAndRunsInLocalMode()
        Ui.Reset()
        Dim directory = Ui.Path("stubdata/directory.xml")
        ' directory.xml is moved away only while the window opens, and Finally puts it back even
        ' if opening throws.
        IO.File.Move(directory, directory & ".away")
        Try
            OpenMainForm(False)
        Finally
            IO.File.Move(directory & ".away", directory)
        End Try
        Assert.Contains("Problem connecting to Active Directory.  ManagePC will run in local mode", Ui.Messages)
        Assert.True(Ui.Run(Function() Application.RunLocal))
        Assert.Contains("Name|LOCALHOST", Rows(Function(f) f.lv_Summary))
    End Sub

    <Fact>
    Public Sub AComputerIsFoundBelowTheRightClickedOUAndScanned()
        Ui.Reset()
        OpenMainForm(False)
        Browse("Workstations", MouseButtons.Right)
        Ui.Answer(New Action(Of Form)(Sub(f)
                                          ' The search covers each top-level control and its
                                          ' direct children, two levels deep, and takes the first
                                          ' TextBox and the OK button found there.
                                          Dim boxes = f.Controls.Cast(Of Control)().SelectMany(Function(c) c.Controls.Cast(Of Control)().Concat({c}))
                                          boxes.OfType(Of TextBox)().First().Text = "pc042"
                                          boxes.OfType(Of Button)().First(Function(b) b.Text = "OK").PerformClick()
                                      End Sub))
        Ui.Run(Sub() Form.SearchToolStripMenuItem.PerformClick())
        ' The LDAP path shows PC042 was found in Accounts, below the right-clicked Workstations
        ' OU.
        Assert.Equal("CN=PC042,OU=Accounts,OU=Workstations,DC=corp,DC=example", Ui.Run(Function() Form.ComputerBeingScannedLDAPPath))
        Assert.Contains("Description|Accounts office, desk 4", Rows(Function(f) f.lv_Summary))
    End Sub

End Class
