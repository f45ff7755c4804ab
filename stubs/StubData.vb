' Stand-in helper: loads the stand-in machines and domain from the XML files under stubs/data,
' copied beside the build into stubdata/ (or the folder that MANAGEPC_STUBDATA names).
Namespace ManagePC.Stubs
    Public NotInheritable Class StubData
        Private Shared ReadOnly Docs As New Dictionary(Of String, XDocument)(StringComparer.OrdinalIgnoreCase)

        Private Sub New()
        End Sub

        Public Shared ReadOnly Property Folder() As String
            Get
                Dim f = Environment.GetEnvironmentVariable("MANAGEPC_STUBDATA")
                If String.IsNullOrEmpty(f) Then f = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "stubdata")
                Return f
            End Get
        End Property

        ''' <summary>The data file name for a machine: this machine answers as LOCALHOST.</summary>
        Public Shared Function FileName(ByVal name As String) As String
            If name Is Nothing OrElse name = "." OrElse name.Equals("localhost", StringComparison.OrdinalIgnoreCase) OrElse
               name.Equals(Environment.MachineName, StringComparison.OrdinalIgnoreCase) Then name = "LOCALHOST"
            Return IO.Path.Combine(Folder, name.ToUpperInvariant() & ".xml")
        End Function

        ''' <summary>The machine's data, or Nothing when it has none.</summary>
        Public Shared Function Machine(ByVal name As String) As XElement
            Return Load(FileName(name))
        End Function

        Private Shared Function Load(ByVal file As String) As XElement
            SyncLock Docs
                Dim doc As XDocument = Nothing
                If Not IO.File.Exists(file) Then
                    Docs.Remove(file)
                    Return Nothing
                End If
                If Not Docs.TryGetValue(file, doc) Then
                    doc = XDocument.Load(file)
                    Docs(file) = doc
                End If
                Return doc.Root
            End SyncLock
        End Function

        ''' <summary>The domain's data (directory.xml), or Nothing when no domain is reachable.</summary>
        Public Shared Function Directory() As XElement
            Return Load(IO.Path.Combine(Folder, "directory.xml"))
        End Function

        ''' <summary>Writes a changed machine or domain back to its file, so later queries and runs see it.</summary>
        Public Shared Sub Save(ByVal root As XElement)
            SyncLock Docs
                For Each kv In Docs
                    If kv.Value.Root Is root Then kv.Value.Save(kv.Key)
                Next
            End SyncLock
        End Sub
    End Class
End Namespace
