Option Strict On
Option Explicit On


Namespace My

    Partial Friend Class MyApplication

        Public RunLocal As Boolean = False
        Public RunSilent As Boolean = False

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Public Sub New()
            MyBase.New(Global.Microsoft.VisualBasic.ApplicationServices.AuthenticationMode.Windows)
            Me.IsSingleInstance = True
            Me.EnableVisualStyles = True
            Me.SaveMySettingsOnExit = True
            Me.ShutdownStyle = Global.Microsoft.VisualBasic.ApplicationServices.ShutdownMode.AfterAllFormsClose
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateMainForm()
            Me.MainForm = My.Forms.NewMainForm
            AddHandler Me.MainForm.VisibleChanged, Sub() If Me.MainForm.Visible Then Me.HideSplashScreen()
        End Sub

        <Global.System.Diagnostics.DebuggerStepThroughAttribute()> _
        Protected Overrides Sub OnCreateSplashScreen()
            Me.SplashScreen = My.Forms.SplashScreen
        End Sub

        Public Shared HostType As String = String.Empty

        Private Sub MyApplication_Startup(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupEventArgs) Handles Me.Startup

            ' *********************************
            ' Setup log folder and check for IP
            ' *********************************

            Dim CommonStorageFolder As String = Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)

            If Not (My.Application.CommandLineArgs.Count = 0) Then
                parseArgs()
            End If

            If My.Settings.DisplaySplash = False Then
                My.Application.HideSplashScreen()
            End If

            If Not IO.Directory.Exists(CommonStorageFolder & "\ManagePC") Then IO.Directory.CreateDirectory(CommonStorageFolder & "\ManagePC")
            If Not IO.Directory.Exists(CommonStorageFolder & "\ManagePC\log") Then IO.Directory.CreateDirectory(CommonStorageFolder & "\ManagePC\log")
            My.Settings.LogFileFolder = CommonStorageFolder & "\ManagePC\log"

        End Sub

        Private Sub parseArgs()

            Dim _args = My.Application.CommandLineArgs

            Dim cmdLine As CommandLine = CommandLine.None
            Dim cmdLineParam As String = String.Empty

            Dim ptrArgs As Integer = 0

            ' check if they are using the old syntax
            If _args.Contains("/ip") AndAlso _args.Contains("/name") Then
                cmdLine = cmdLine Or CommandLine.Invalid
            ElseIf _args.Contains("/runlocal") Then
                RunLocal = True
                Return
            End If

            For Each arg In _args

                Select Case arg.ToLower(Globalization.CultureInfo.CurrentCulture)

                    Case "/help", "/?"
                        cmdLine = cmdLine Or CommandLine.Help
                    Case "/silent"
                        cmdLine = cmdLine Or CommandLine.Silent
                    Case "/ip"
                        cmdLine = cmdLine Or CommandLine.IP
                        ptrArgs += 1
                        ' A switch with no value after it is an invalid command line.
                        If ptrArgs < _args.Count Then cmdLineParam = _args.Item(ptrArgs) Else cmdLine = cmdLine Or CommandLine.Invalid
                    Case "/name"
                        cmdLine = cmdLine Or CommandLine.Name
                        ptrArgs += 1
                        If ptrArgs < _args.Count Then cmdLineParam = _args.Item(ptrArgs) Else cmdLine = cmdLine Or CommandLine.Invalid
                End Select

                ptrArgs += 1

            Next

            If cmdLine = CommandLine.None OrElse (cmdLine And CommandLine.Help) <> 0 OrElse (cmdLine And CommandLine.Invalid) <> 0 Then

                Try
                    My.Application.HideSplashScreen()
                Catch ex As Exception
                    ' Do nothing - probably not visible by this point
                End Try

                Dim sb As New Text.StringBuilder
                With sb
                    .AppendLine("Valid command lines are :-")
                    .AppendLine()
                    .AppendLine("ManagePC.exe /runlocal")
                    .AppendLine("ManagePC.exe /ip <IPADDRESS> [/silent]")
                    .AppendLine("ManagePC.exe /name <COMPUTERNAME> [/silent]")
                    .AppendLine("ManagePC.exe /?")

                    MessageBox.Show(.ToString, "Syntax", MessageBoxButtons.OK, _
                                    MessageBoxIcon.Information, MessageBoxDefaultButton.Button1, _
                                    MessageBoxOptions.ServiceNotification)
                End With

                Environment.Exit(0) ' might not need this

            End If

            ' Continue from here if not help or invalid command line

            If (cmdLine And CommandLine.Silent) <> 0 Then
                Try
                    My.Application.HideSplashScreen()
                Catch ex As Exception
                    ' Do nothing - probably not visible by this point
                End Try
                RunSilent = True
            End If

            If (cmdLine And CommandLine.IP) <> 0 Then
                HostType = "IP"
                My.Forms.NewMainForm.ComputerBeingScanned = cmdLineParam
            End If

            If (cmdLine And CommandLine.Name) <> 0 Then
                HostType = "NAME"
                My.Forms.NewMainForm.ComputerBeingScanned = cmdLineParam
            End If

        End Sub

        Private Sub MyApplication_StartupNextInstance(ByVal sender As Object, ByVal e As Microsoft.VisualBasic.ApplicationServices.StartupNextInstanceEventArgs) Handles Me.StartupNextInstance

            Try
                My.Forms.NewMainForm.ComputerBeingScanned = e.CommandLine.Item(1)
                My.Forms.NewMainForm.TryMachineScan()
            Catch ex As Exception
                ' Do Nothing
            End Try

        End Sub

    End Class

End Namespace
