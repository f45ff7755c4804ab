''' <summary>
''' Holds only Shared members; the private constructor stops instances being created.
''' </summary>
Public NotInheritable Class ConnectionHandler

    Private Sub New()
        'Static class
    End Sub

    ''' <summary>
    ''' Pings a network computer
    ''' </summary>
    ''' <param name="computername">The network name of the machine being scanned.</param>
    ''' <returns>A Boolean result of connection success.</returns>
    Public Shared Function PingMachine(ByVal computername As String) As Boolean

        WriteLog(String.Format("Pinging {0}", computername))
        Dim pingRequest As New System.Net.NetworkInformation.Ping
        Dim pingResult As System.Net.NetworkInformation.PingReply = Nothing
        Dim connected As Boolean = False

        ' Ping machine
        Try
            ' An unresolvable name raises PingException, leaving pingResult Nothing for the
            ' error branch below.
            pingResult = pingRequest.Send(computername)
        Catch ex As System.Net.NetworkInformation.PingException
            WriteLog(ex.Message)
        Catch ex As System.Net.Sockets.SocketException
            ' Mono raises the lookup's own SocketException where .NET wraps it in a PingException.
            WriteLog(ex.Message)
        End Try
        pingRequest.Dispose()

        If Not (pingResult Is Nothing) Then

            Select Case pingResult.Status

                Case Net.NetworkInformation.IPStatus.Success
                    WriteLog(String.Format("Ping success for {0}", computername))
                    ' Replies within 15 ms connect without asking; slower replies connect only
                    ' if the user answers Yes.
                    If pingResult.RoundtripTime <= 15 OrElse _
                       MessageBox.Show(String.Format("{0} appears to be on a slow network. Do you wish to continue?", computername), _
                                       "Slow network detected", MessageBoxButtons.YesNo, _
                                       MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        WriteLog(String.Format("Slow network detected for {0}", computername))
                        connected = True

                    End If
                ' After a Wake-On-Lan attempt the result stays False. Statuses other than
                ' Success and TimedOut also return False without a prompt.
                Case Net.NetworkInformation.IPStatus.TimedOut
                    WriteLog(String.Format("ERROR: No ping response for {0}", computername))
                    If ConfirmAction(String.Format("{0} did not respond to a Ping request.  Do you wish to try Wake-On-Lan?", computername)) = Windows.Forms.DialogResult.Yes Then
                        WriteLog(String.Format("Attempting WOL for {0}", computername))
                        TryWakeOnLan(computername)
                    End If
            End Select

        Else

            ' Oops - must not be able to resolve the MachineName into an IP... or there was an error pinging X.X.X.X address instead of name
            MessageBox.Show("There was a problem pinging the machine or resolving the machine name.  Check log for details", "Ping Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            connected = False

        End If

        Return connected

    End Function

    ''' <summary>
    ''' Performs a DNS lookup based on an IP address.
    ''' </summary>
    ''' <param name="ip">The IP address of the Machine being queried.</param>
    ''' <returns>A Boolean result of success.</returns>
    Public Shared Function DoDnsResolution(ByVal ip As String) As Boolean

        WriteLog(String.Format("Attempting to resolve {0}", ip))

        Dim NetComputer As String

        Try

            NetComputer = System.Net.Dns.GetHostEntry(ip).HostName
            WriteLog(String.Format("{0} was resolved to {1}", ip, NetComputer))

            ' A host name equal to the input IP is treated as a failed reverse lookup.
            If NetComputer = ip Then
                MessageBox.Show(String.Concat("DNS resolution failed for ", ip), _
                                  "DNS Error", MessageBoxButtons.OK, _
                                  MessageBoxIcon.Warning)
                WriteLog(String.Concat("DNS resolution failed for ", ip))
                Return False
            End If

            ' Keeps the part before the first dot, uppercased: "pc042.corp.local" becomes
            ' "PC042". A name without a dot is kept whole.
            Dim dotPos As Integer = NetComputer.IndexOf(".")
            If dotPos < 0 Then dotPos = NetComputer.Length
            NewMainForm.ComputerBeingScanned = (NetComputer.ToUpper.Substring(0, dotPos)) ' El hacko
            WriteLog(String.Format("{0} resolved to {1}", ip, NetComputer))
            Return True

        Catch ex As Exception
            ' Any lookup exception is shown to the user and reported as False.
            ShowError(ex)
            Return False
        Finally
            ' Runs on every return path, so the status label resets after both success and
            ' failure.
            NewMainForm.UpdateStatusStripLabel("Ready")
        End Try

    End Function

End Class
