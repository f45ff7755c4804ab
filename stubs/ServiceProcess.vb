' Stand-in for System.ServiceProcess.ServiceController (Mono here throws NotImplementedException):
' starts and stops the services of a stand-in machine's Win32_Service data, so WMI queries see it.
Imports ManagePC.Stubs

Namespace System.ServiceProcess

    Public Enum ServiceControllerStatus
        Stopped = 1
        StartPending = 2
        StopPending = 3
        Running = 4
        ContinuePending = 5
        PausePending = 6
        Paused = 7
    End Enum

    Public Class ServiceController
        Implements IDisposable
        Public Property MachineName As String = "."
        Public Property ServiceName As String

        Private Function Service() As XElement
            Dim machine = StubData.Machine(MachineName)
            Dim s = If(machine Is Nothing, Nothing, machine.Elements("Win32_Service").FirstOrDefault(
                Function(e) String.Equals(CStr(e.Attribute("Name")), ServiceName, StringComparison.OrdinalIgnoreCase)))
            If s Is Nothing Then Throw New InvalidOperationException("Service " & ServiceName & " was not found on computer '" & MachineName & "'.")
            Return s
        End Function

        Public ReadOnly Property Status() As ServiceControllerStatus
            Get
                ' State is read from the data on each call, whereas System.ServiceProcess caches
                ' it until Refresh is called.
                Return CType([Enum].Parse(GetType(ServiceControllerStatus), CStr(Service().Attribute("State")).Replace(" ", String.Empty), True), ServiceControllerStatus)
            End Get
        End Property

        Public Sub Start()
            Dim s = Service()
            If String.Equals(CStr(s.Attribute("StartMode")), "Disabled", StringComparison.OrdinalIgnoreCase) Then
                Throw New InvalidOperationException("Cannot start service " & ServiceName & " on computer '" & MachineName & "'.",
                    New ComponentModel.Win32Exception(1058, "The service cannot be started, either because it is disabled or because it has no enabled devices associated with it"))
            End If
            SetState(s, "Running")
        End Sub

        Public Sub [Stop]()
            SetState(Service(), "Stopped")
        End Sub

        Private Shared Sub SetState(ByVal s As XElement, ByVal state As String)
            s.SetAttributeValue("State", state)
            s.SetAttributeValue("Started", state = "Running")
            StubData.Save(s.Document.Root)
        End Sub

        ''' <summary>State changes here are immediate, so the wait ends at once when the state is reached.</summary>
        Public Sub WaitForStatus(ByVal desiredStatus As ServiceControllerStatus)
            ' Throws at once if the state differs, unlike System.ServiceProcess, whose
            ' WaitForStatus without a timeout polls until the state is reached.
            If Status <> desiredStatus Then Throw New TimeoutException("Time out has expired and the operation has not been completed.")
        End Sub

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class
End Namespace
