''' <summary>
''' Shown while the main form loads.
''' </summary>
Public NotInheritable Class SplashScreen

    Private Sub SplashScreen_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        Threading.Thread.Sleep(1000)
        With Me
            .Timer1.Enabled = True
            .Icon = My.Resources.ManagePC
            .lbl_AppTitle.Text = Application.ProductName
            .lbl_Version.Text = "Version " & Application.ProductVersion
            .lbl_Copyright.Text = My.Application.Info.Copyright
            .lbl_Pleasewait.Text = "Please wait whilst the application loads."
        End With
    End Sub

    ''' <summary>
    ''' Steps the bar once a tick while NewMainForm.FormIsLoading is True, wrapping at its maximum.
    ''' In marquee style, Value does not change what is drawn.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As System.EventArgs) Handles Timer1.Tick
        If NewMainForm.FormIsLoading Then
            Pb_Splash.Value = (Pb_Splash.Value + 1) Mod Pb_Splash.Maximum
        End If
    End Sub

    Private Sub SplashScreen_Paint(sender As Object, e As System.Windows.Forms.PaintEventArgs) Handles Me.Paint

    End Sub
End Class
