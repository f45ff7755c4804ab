Imports System.Reflection
Imports System.Threading

''' <summary>
''' Runs the program's forms on one STA thread with a message loop, and answers the modal dialogs
''' they show: a message box gets the next queued DialogResult (No, or OK, when none is queued), any
''' other dialog the next queued Action(Of Form). Every message box text is kept in Messages.
''' </summary>
Public NotInheritable Class Ui
    Private Shared ReadOnly Invoker As Control
    Private Shared ReadOnly Replies As New Queue(Of Object)
    Private Shared ReadOnly Seen As New HashSet(Of Form)
    Public Shared ReadOnly Messages As New List(Of String)
    Private Shared ReadOnly Root As String = IO.Path.Combine(IO.Path.GetTempPath(), "managepc-tests-" & Diagnostics.Process.GetCurrentProcess().Id)

    Private Sub New()
    End Sub

    Shared Sub New()
        ' Each run works on its own copy of the stand-in data, since the program changes it, and the
        ' machines' admin shares lead into that copy.
        Dim source = IO.Path.Combine(IO.Path.GetDirectoryName(GetType(Ui).Assembly.Location), "stubdata")
        For Each f In IO.Directory.GetFiles(source, "*", IO.SearchOption.AllDirectories)
            Dim target = Path("stubdata" & f.Substring(source.Length))
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(target))
            IO.File.Copy(f, target)
        Next
        Environment.SetEnvironmentVariable("MANAGEPC_STUBDATA", Path("stubdata"))
        Diagnostics.Process.Start("bash", """" & IO.Path.Combine(source, "..", "..", "..", "..", "stubs", "shares.sh") & """").WaitForExit()
        With ManagePC.My.MySettings.Default
            .LogFileFolder = Path("log")
            .XMLFileFolder = Path("XML")
            .AppConfigured = True
        End With

        ' The UI thread must not touch this class's shared fields before this constructor ends.
        Dim ready As New ManualResetEvent(False)
        Dim holder As Control = Nothing
        Dim failure As Exception = Nothing
        Dim uiThread As New Thread(Sub()
                                       Try
                                           Dim c As New Control()
                                           c.CreateControl()
                                           Dim h = c.Handle
                                           holder = c
                                       Catch ex As Exception
                                           failure = ex
                                       End Try
                                       ready.Set()
                                       If failure Is Nothing Then System.Windows.Forms.Application.Run()
                                   End Sub)
        uiThread.SetApartmentState(ApartmentState.STA)
        uiThread.IsBackground = True
        uiThread.Start()
        ready.WaitOne()
        If failure IsNot Nothing Then Throw failure
        Invoker = holder
        Dim answering As New Thread(AddressOf AnswerDialogs) With {.IsBackground = True}
        answering.Start()
    End Sub

    ''' <summary>A path in this run's scratch folder.</summary>
    Public Shared Function Path(ByVal name As String) As String
        Return IO.Path.Combine(Root, name)
    End Function

    Public Shared Sub Run(ByVal action As Action)
        Run(Function()
                action()
                Return True
            End Function)
    End Sub

    ''' <summary>Runs on the UI thread, where NewMainForm is the same form the program uses.</summary>
    Public Shared Function Run(Of T)(ByVal f As Func(Of T)) As T
        Dim result As T = Nothing
        Dim err As Exception = Nothing
        Dim pending = Invoker.BeginInvoke(New MethodInvoker(Sub()
                                                             Try
                                                                 result = f()
                                                             Catch ex As Exception
                                                                 err = ex
                                                             End Try
                                                         End Sub))
        If Not pending.AsyncWaitHandle.WaitOne(60000) Then Throw New TimeoutException("The UI thread did not finish within a minute; messages: " & String.Join(" / ", Messages))
        If err IsNot Nothing Then Throw New TargetInvocationException(err)
        Return result
    End Function

    ''' <summary>Queues answers for the next dialogs: DialogResult values or Action(Of Form).</summary>
    Public Shared Sub Answer(ByVal ParamArray answers() As Object)
        SyncLock Replies
            For Each r In answers
                Replies.Enqueue(r)
            Next
        End SyncLock
    End Sub

    ''' <summary>Forgets the messages, any answers and the stand-in programs' log left over from an earlier test.</summary>
    Public Shared Sub Reset()
        SyncLock Replies
            Replies.Clear()
            Messages.Clear()
        End SyncLock
        IO.File.Delete(Environment.GetEnvironmentVariable("MANAGEPC_RECORDER_LOG"))
    End Sub

    Private Shared Sub AnswerDialogs()
        Do
            Thread.Sleep(50)
            Try
                Invoker.BeginInvoke(New MethodInvoker(AddressOf AnswerOpenDialogs)).AsyncWaitHandle.WaitOne(2000)
            Catch ex As Exception
            End Try
        Loop
    End Sub

    Private Shared Sub AnswerOpenDialogs()
        For Each f As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form)().ToList()
            If Not f.Modal OrElse Not f.Visible OrElse Seen.Contains(f) Then Continue For
            Seen.Add(f)
            Dim reply As Object = Nothing
            SyncLock Replies
                If Replies.Count > 0 Then reply = Replies.Dequeue()
            End SyncLock
            Dim t = f.GetType()
            If t.Name = "MessageBoxForm" Then
                Dim flags = BindingFlags.NonPublic Or BindingFlags.Instance
                SyncLock Replies
                    Messages.Add(CStr(t.GetField("msgbox_text", flags).GetValue(f)))
                End SyncLock
                Dim buttons = CType(t.GetField("buttons", flags).GetValue(f), Button()).Where(Function(b) b IsNot Nothing).ToList()
                Dim wanted = If(TypeOf reply Is DialogResult, CType(reply, DialogResult), DialogResult.No)
                Dim button = If(buttons.FirstOrDefault(Function(b) b.Text.Replace("&", String.Empty) = wanted.ToString), buttons.First())
                f.BeginInvoke(New MethodInvoker(AddressOf button.PerformClick))
            ElseIf TypeOf reply Is Action(Of Form) Then
                Dim handler = CType(reply, Action(Of Form))
                f.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        handler(f)
                                                    Catch ex As Exception
                                                        SyncLock Replies
                                                            Messages.Add("Answering " & t.Name & " failed: " & ex.ToString)
                                                        End SyncLock
                                                        f.Close()
                                                    End Try
                                                End Sub))
            Else
                f.BeginInvoke(New MethodInvoker(AddressOf f.Close))
            End If
        Next
    End Sub

End Class
