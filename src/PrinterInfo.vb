' Lists the printer connections of the user logged on to the scanned computer. It reads the subkey
' names under that user's HKEY_USERS hive over WMI and turns each one into a UNC-style path.
Option Explicit
Public NotInheritable Class PrinterInfo
    Private Sub New()
        'static class
    End Sub

    Public Shared Function GetPrinterInfo() As List(Of String)

        Dim PrinterEntries As New List(Of String)
        Dim ThisPrinter As String
        Dim r As New ManagePC.RemoteRegistry(NewMainForm.ComputerBeingScanned)

        ' Returns Nothing, not an empty list, when no user SID is known or the scan targets this
        ' machine.
        If String.IsNullOrEmpty(NewMainForm.LoggedUserSID) OrElse NewMainForm.ComputerBeingScanned = My.Computer.Name Then Return Nothing

        Dim KeyPath As String = NewMainForm.LoggedUserSID & "\Printers\Connections"
        'Get the entries within \\UserSID\Printers\Connections 
        Dim UserKeyList As String() = r.EnumKeys(RegHive.HKEY_USERS, KeyPath)

        If Not UserKeyList Is Nothing AndAlso UserKeyList.Length <> 0 Then
            For Each UserKeyName In UserKeyList
                ' Key names store backslashes as commas, so ",,srv,prn" becomes "\\srv\prn";
                ' Contains drops exact, case-sensitive duplicates.
                ThisPrinter = UserKeyName.Replace(",", "\")
                If Not PrinterEntries.Contains(ThisPrinter) Then
                    PrinterEntries.Add(ThisPrinter)
                End If
            Next
        End If

        Return PrinterEntries

    End Function
End Class
