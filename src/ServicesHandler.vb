' Starts, stops, reconfigures and deletes Windows services on a named computer. ServiceControl
' toggles a service through ServiceController, starting it only when it is stopped and stopping it
' otherwise. Change_Service_StartMode and DeleteService act on the Win32_Service WMI object for
' that service. Each routine ends by setting the main form's status label to "Ready " and its
' cursor to the default. The routines are shared and keep no state, and the IDisposable members
' touch only their own flag.
Imports System
Imports System.Management
Imports System.ServiceProcess

Public Class ServicesHandler
    Implements IDisposable

#Region "Start/Stop Service"
    ''' <summary>
    ''' Any status other than Stopped, including Paused or a pending state, leads to a stop.
    ''' WaitForStatus has no timeout, so the calling thread blocks until the service reaches the
    ''' target state. A failure to start or stop is shown through ShowError and is not logged. In
    ''' every case the controller is disposed and the form is reset afterwards.
    ''' </summary>
    Public Shared Sub ServiceControl(ByVal target As String, ByVal servicename As String)

        Dim myService As New ServiceController
        With myService
            .MachineName = target
            .ServiceName = servicename
        End With

        If myService.Status = ServiceProcess.ServiceControllerStatus.Stopped Then

            NewMainForm.UpdateStatusStripLabel("Starting " & servicename & ".  Please wait...")
            NewMainForm.Cursor = Cursors.WaitCursor

            Try
                myService.Start()
                myService.WaitForStatus(ServiceControllerStatus.Running)
                WriteLog(servicename & " was started on " & target)

            Catch ex As Exception
                ShowError(ex)
            End Try

        Else

            NewMainForm.UpdateStatusStripLabel("Stopping " & servicename & ".  Please wait...")
            NewMainForm.Cursor = Cursors.WaitCursor

            Try
                myService.Stop()
                myService.WaitForStatus(ServiceControllerStatus.Stopped)
                WriteLog(servicename & " was stopped on " & target)

            Catch ex As Exception
                ShowError(ex)
            End Try

        End If
        myService.Dispose()

        NewMainForm.UpdateStatusStripLabel("Ready ")
        NewMainForm.Cursor = Cursors.Default

    End Sub
#End Region

#Region "Routine to change start mode of service"

    Public Shared Sub Change_Service_StartMode(ByVal starttype As String, ByVal target As String, _
    ByVal servicename As String)

        ' The WMI object path names the service by its key. For example, target "PC01" and
        ' servicename "Spooler" give \\PC01\root\CIMV2:Win32_Service.Name="Spooler".
        Using mo As New ManagementObject(Nothing, New ManagementPath _
        ("\\" & target & "\root\CIMV2:Win32_Service.Name=""" & servicename & """"), Nothing)

            Dim inParams As ManagementBaseObject = Nothing
            inParams = mo.GetMethodParameters("ChangeStartMode")

            inParams("StartMode") = starttype

            Dim outParams As ManagementBaseObject = mo.InvokeMethod("ChangeStartMode", inParams, Nothing)
            ' A nonzero ReturnValue is Win32_Service's error code, such as 2 for access denied.
            If CUInt(outParams("ReturnValue")) <> 0 Then ShowError("Could not change the start mode of " & servicename & " to " & starttype & " (error " & outParams("ReturnValue").ToString & ")")

        End Using

        NewMainForm.UpdateStatusStripLabel("Ready ")
        NewMainForm.Cursor = Cursors.Default

    End Sub
#End Region

#Region "Routine to delete a service"
    Public Shared Sub DeleteService(ByVal target As String, ByVal servicename As String)

        ' The object path is built the same way as in Change_Service_StartMode, and Delete takes
        ' no input parameters, so Nothing is passed.
        Using mo As New ManagementObject(Nothing, New ManagementPath _
        ("\\" & target & "\root\CIMV2:Win32_Service.Name=""" & servicename & """"), Nothing)

            mo.InvokeMethod("Delete", Nothing, Nothing)

        End Using

        NewMainForm.UpdateStatusStripLabel("Ready ")
        NewMainForm.Cursor = Cursors.Default


    End Sub
#End Region

#Region "IDISPOSE"
    Private disposedValue As Boolean

    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not disposedValue Then
            If disposing Then

            End If

        End If
        Me.disposedValue = True
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

End Class
