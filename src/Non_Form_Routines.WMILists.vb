Imports System.ComponentModel

Partial Public NotInheritable Class Non_Form_Routines

    ''' <summary>
    ''' Each of these five routines passes a DoWork handler from NewMainForm.WW, the ListView to
    ''' fill, a table name used as the log prefix and the XML export name, and an icon key for every
    ''' row.
    ''' </summary>
    Public Shared Sub GetServices()
        WriteLog("Getting Services")
        FillListFromWMI(AddressOf NewMainForm.WW.GetServices, NewMainForm.lv_Services, "Services", "ico_services")
    End Sub

    Public Shared Sub GetProcesses()
        WriteLog("Getting Processes")
        FillListFromWMI(AddressOf NewMainForm.WW.GetProcesses, NewMainForm.lv_Processes, "Processes", "ico_cog")
    End Sub

    Public Shared Sub GetUpdates()
        WriteLog("Getting Updates")
        FillListFromWMI(AddressOf NewMainForm.WW.GetUpdates, NewMainForm.lv_Updates, "Updates", "ico_update")
    End Sub

    Public Shared Sub GetEnvironmentVariables()
        WriteLog("Getting Environment Variables")
        FillListFromWMI(AddressOf NewMainForm.WW.GetEnvironmentVars, NewMainForm.lv_Env, "Environment", "ico_env")
    End Sub

    Public Shared Sub GetCodecs()
        WriteLog("Getting Codecs")
        FillListFromWMI(AddressOf NewMainForm.WW.GetCodecs, NewMainForm.lv_Codecs, "Codecs", "ico_codec")
    End Sub

    ''' <summary>
    ''' Runs a WMIWrapper DoWork routine on a BackgroundWorker, keeping the window responsive until
    ''' it ends, then shows the first table of the DataSet it hands back, one row an item, and saves
    ''' the list to the machine's XML file.
    ''' </summary>
    Private Shared Sub FillListFromWMI(ByVal work As DoWorkEventHandler, ByVal lv As ListView, ByVal tblname As String, ByVal icon As String)
        ' Stays Nothing until the RunWorkerCompleted handler stores the event arguments, which
        ' ends the wait below.
        Dim result As RunWorkerCompletedEventArgs = Nothing
        Using bw As New BackgroundWorker
            AddHandler bw.DoWork, work
            AddHandler bw.RunWorkerCompleted, Sub(sender As Object, e As RunWorkerCompletedEventArgs) result = e
            bw.RunWorkerAsync()
            ' DoEvents keeps the window painting and lets the completion event run on this thread
            ' when the worker was started from the UI thread. The sleep stops the wait from
            ' spinning.
            While result Is Nothing
                Application.DoEvents()
                Threading.Thread.Sleep(10)
            End While
        End Using

        ' If the worker fails, the list keeps its old contents: nothing is cleared, exported or
        ' marked as retrieved.
        If result.Error IsNot Nothing Then
            WriteLog(tblname & ":- " & result.Error.Message)
            ShowError(result.Error)
            Exit Sub
        End If

        lv.BeginUpdate()
        lv.Items.Clear()
        ' The first column becomes the item text and the other columns its subitems, with DBNull
        ' shown as empty. For example, ("Spooler", DBNull, "Running") gives "Spooler" with
        ' subitems "" and "Running".
        For Each row As DataRow In CType(result.Result, DataSet).Tables(0).Rows
            Dim values() As String = row.ItemArray.Select(Function(v) If(IsDBNull(v), String.Empty, CStr(v))).ToArray()
            AddListViewItem(lv, icon, values(0), values.Skip(1).ToArray())
        Next
        lv.EndUpdate()
        AutoSizeColumns(lv)
        ExportLV2XML(lv, False, tblname)
        NewMainForm.SetInfoRetrieved(lv)
    End Sub

End Class
