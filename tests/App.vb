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

End Module
