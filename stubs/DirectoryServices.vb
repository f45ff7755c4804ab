' Stand-in for System.DirectoryServices: the domain controller (LDAP://, from stubs/data/directory.xml)
' and each machine's local accounts (WinNT://, from the machine's XML). Only the members the program calls.
Imports System.Text.RegularExpressions
Imports ManagePC.Stubs

Namespace System.DirectoryServices

    Public Enum SearchScope
        Base = 0
        OneLevel = 1
        Subtree = 2
    End Enum

    Public Enum SortDirection
        Ascending = 0
        Descending = 1
    End Enum

    Public Class SortOption
        Public Property PropertyName As String
        Public Property Direction As SortDirection
    End Class

    Public Class PropertyValueCollection
        Implements IEnumerable
        Private ReadOnly _entry As DirectoryEntry
        Private ReadOnly _name As String
        Friend Sub New(ByVal entry As DirectoryEntry, ByVal name As String)
            _entry = entry
            _name = name
        End Sub
        Private Function Items() As Object()
            Return _entry.ReadValues(_name)
        End Function
        Public ReadOnly Property Count() As Integer
            Get
                Return Items().Length
            End Get
        End Property
        Default Public Property Item(ByVal index As Integer) As Object
            Get
                Return Items()(index)
            End Get
            Set(ByVal value As Object)
                ' The index is ignored and the whole property is replaced by this one value,
                ' unlike the library, which sets only the element at that index.
                _entry.Pending(_name) = value
            End Set
        End Property
        Public Property Value() As Object
            Get
                Dim v = Items()
                Return If(v.Length = 0, Nothing, If(v.Length = 1, v(0), v))
            End Get
            Set(ByVal value As Object)
                _entry.Pending(_name) = value
            End Set
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return Items().GetEnumerator()
        End Function
    End Class

    Public Class PropertyCollection
        Private ReadOnly _entry As DirectoryEntry
        Friend Sub New(ByVal entry As DirectoryEntry)
            _entry = entry
        End Sub
        Default Public ReadOnly Property Item(ByVal propertyName As String) As PropertyValueCollection
            Get
                Return New PropertyValueCollection(_entry, propertyName)
            End Get
        End Property
        Public Function Contains(ByVal propertyName As String) As Boolean
            Return _entry.ReadValues(propertyName).Length > 0
        End Function
    End Class

    Public Class SchemaNameCollection
        Friend ReadOnly Names As New List(Of String)
        Public Function Add(ByVal value As String) As Integer
            Names.Add(value)
            Return Names.Count - 1
        End Function
    End Class

    Public Class DirectoryEntries
        Implements IEnumerable
        Private ReadOnly _entry As DirectoryEntry
        Public ReadOnly Property SchemaFilter As New SchemaNameCollection
        Friend Sub New(ByVal entry As DirectoryEntry)
            _entry = entry
        End Sub
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _entry.ChildEntries().Where(Function(c) SchemaFilter.Names.Count = 0 OrElse
                SchemaFilter.Names.Contains(c.SchemaClassName, StringComparer.OrdinalIgnoreCase)).GetEnumerator()
        End Function
    End Class

    ''' <summary>
    ''' LDAP://RootDSE, LDAP://&lt;dn&gt;, WinNT://MACHINE, WinNT://MACHINE/name,group|user; any other path does not bind.
    ''' </summary>
    Public Class DirectoryEntry
        Implements IDisposable
        Private ReadOnly _path As String
        Friend ReadOnly Pending As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)

        Public Sub New(ByVal path As String)
            _path = path
        End Sub

        ''' <summary>Wraps a member that Invoke("members") handed back.</summary>
        Public Sub New(ByVal adsObject As Object)
            ' Takes only another DirectoryEntry from this stub. The library's constructor wraps a
            ' native ADSI COM object.
            _path = DirectCast(adsObject, DirectoryEntry)._path
        End Sub

        Public ReadOnly Property Path() As String
            Get
                Return _path
            End Get
        End Property

        Private ReadOnly Property IsLdap() As Boolean
            Get
                Return _path.StartsWith("LDAP://", StringComparison.OrdinalIgnoreCase)
            End Get
        End Property

        Friend ReadOnly Property Dn() As String
            Get
                Return LdapDirectory.Normalize(_path.Substring(7))
            End Get
        End Property

        ''' <summary>WinNT path parts: machine, object name, class.</summary>
        Private Function WinNtParts() As String()
            Dim m = Regex.Match(_path, "^WinNT://([^/,]+)(?:/([^,]+))?(?:,(\w+))?$", RegexOptions.IgnoreCase)
            Return {m.Groups(1).Value, m.Groups(2).Value, m.Groups(3).Value}
        End Function

        Private Function Data() As XElement
            If IsLdap Then
                Dim dir = StubData.Directory()
                If dir Is Nothing Then Throw New Runtime.InteropServices.COMException("The server is not operational.", &H8007203A)
                If Dn.Equals("RootDSE", StringComparison.OrdinalIgnoreCase) Then Return dir
                Dim e = LdapDirectory.Find(dir, Dn)
                If e Is Nothing Then Throw New Runtime.InteropServices.COMException("There is no such object on the server.", &H80072030)
                Return e
            End If
            If Not _path.StartsWith("WinNT://", StringComparison.OrdinalIgnoreCase) Then Throw New Runtime.InteropServices.COMException("Unknown error (0x80005000)", &H80005000)
            Dim p = WinNtParts()
            Dim machine = StubData.Machine(p(0))
            If machine Is Nothing Then Throw New Runtime.InteropServices.COMException("The network path was not found.", &H80070035)
            If p(1) = String.Empty Then Return machine
            Dim found = If(p(2).Equals("user", StringComparison.OrdinalIgnoreCase), Nothing,
                machine.Elements("LocalGroup").FirstOrDefault(Function(g) String.Equals(CStr(g.Attribute("name")), p(1), StringComparison.OrdinalIgnoreCase)))
            If found Is Nothing AndAlso Not p(2).Equals("group", StringComparison.OrdinalIgnoreCase) Then
                found = machine.Elements("Win32_UserAccount").FirstOrDefault(Function(u) String.Equals(CStr(u.Attribute("Name")), p(1), StringComparison.OrdinalIgnoreCase))
            End If
            If found Is Nothing Then Throw New Runtime.InteropServices.COMException("The user name could not be found: " & _path, &H800708AD)
            Return found
        End Function

        Friend Function ReadValues(ByVal name As String) As Object()
            Dim v As Object = Nothing
            If Pending.TryGetValue(name, v) Then Return {v}
            Return LdapDirectory.Values(Data(), name)
        End Function

        Public ReadOnly Property Properties() As PropertyCollection
            Get
                Return New PropertyCollection(Me)
            End Get
        End Property

        Private _children As DirectoryEntries

        ''' <summary>The same collection each time, so that its SchemaFilter holds.</summary>
        Public ReadOnly Property Children() As DirectoryEntries
            Get
                If _children Is Nothing Then _children = New DirectoryEntries(Me)
                Return _children
            End Get
        End Property

        Friend Function ChildEntries() As IEnumerable(Of DirectoryEntry)
            If IsLdap Then Return LdapDirectory.Search(StubData.Directory(), Dn, "(objectClass=*)", SearchScope.OneLevel).Select(Function(e) New DirectoryEntry("LDAP://" & CStr(e.Attribute("dn"))))
            Dim machine = WinNtParts()(0)
            Return Data().Elements("LocalGroup").Select(Function(g) New DirectoryEntry("WinNT://" & machine & "/" & CStr(g.Attribute("name")) & ",group")).
                Concat(Data().Elements("Win32_UserAccount").Select(Function(u) New DirectoryEntry("WinNT://" & machine & "/" & CStr(u.Attribute("Name")) & ",user")))
        End Function

        Public ReadOnly Property Name() As String
            Get
                If IsLdap Then Return Dn.Split(","c)(0)
                Dim p = WinNtParts()
                Return If(p(1) = String.Empty, p(0), p(1))
            End Get
        End Property

        Public ReadOnly Property Parent() As DirectoryEntry
            Get
                If IsLdap Then Return New DirectoryEntry("LDAP://" & LdapDirectory.ParentDn(Dn))
                Return New DirectoryEntry("WinNT://" & WinNtParts()(0))
            End Get
        End Property

        Public ReadOnly Property SchemaClassName() As String
            Get
                If IsLdap Then Return CStr(LdapDirectory.Values(Data(), "objectClass").Last())
                Dim p = WinNtParts()
                If p(1) = String.Empty Then Return "Computer"
                If p(2) <> String.Empty Then Return StrConv(p(2), VbStrConv.ProperCase)
                Return If(Data().Name.LocalName = "LocalGroup", "Group", "User")
            End Get
        End Property

        ''' <summary>members (of a WinNT group) and SetPassword (of a WinNT user).</summary>
        Public Function Invoke(ByVal methodName As String, ByVal ParamArray args As Object()) As Object
            Select Case methodName.ToLowerInvariant()
                Case "members"
                    Dim machine = WinNtParts()(0)
                    Return Data().Elements("Member").Select(Function(m) New DirectoryEntry("WinNT://" & If(CStr(m.Attribute("parent")), machine) & "/" &
                        CStr(m.Attribute("name")) & "," & CStr(m.Attribute("class")))).ToList()
                Case "setpassword"
                    Dim user = Data()
                    Using sha = Security.Cryptography.SHA256.Create()
                        ' Records only a SHA-256 hex of the text and the time in the machine's
                        ' data. No password policy is checked here, whereas a real account can
                        ' refuse the new password.
                        user.SetAttributeValue("PasswordHash", BitConverter.ToString(sha.ComputeHash(Text.Encoding.UTF8.GetBytes(CStr(args(0))))).Replace("-", String.Empty))
                    End Using
                    user.SetAttributeValue("PasswordLastSet", DateTime.Now.ToString("s"))
                    StubData.Save(user.Document.Root)
                    Return Nothing
            End Select
            ' Any method other than members and SetPassword throws here. The library passes the
            ' name on to the ADSI object's own method.
            Throw New NotSupportedException(methodName)
        End Function

        Public Sub CommitChanges()
            Dim d = Data()
            For Each kv In Pending
                Dim existing = d.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, kv.Key, StringComparison.OrdinalIgnoreCase))
                d.SetAttributeValue(If(existing Is Nothing, kv.Key, existing.Name.LocalName), kv.Value)
            Next
            Pending.Clear()
            StubData.Save(d.Document.Root)
        End Sub

        ''' <summary>
        ''' Empty here. The library releases the underlying COM object.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ResultPropertyValueCollection
        Private ReadOnly _values As Object()
        Friend Sub New(ByVal values As Object())
            _values = values
        End Sub
        Default Public ReadOnly Property Item(ByVal index As Integer) As Object
            Get
                Return _values(index)
            End Get
        End Property
        Public ReadOnly Property Count() As Integer
            Get
                Return _values.Length
            End Get
        End Property
    End Class

    Public Class ResultPropertyCollection
        Private ReadOnly _element As XElement
        Friend Sub New(ByVal element As XElement)
            _element = element
        End Sub
        Default Public ReadOnly Property Item(ByVal name As String) As ResultPropertyValueCollection
            Get
                Return New ResultPropertyValueCollection(LdapDirectory.Values(_element, name))
            End Get
        End Property
        Public Function Contains(ByVal propertyName As String) As Boolean
            Return LdapDirectory.Values(_element, propertyName).Length > 0
        End Function
    End Class

    Public Class SearchResult
        Private ReadOnly _element As XElement
        Friend Sub New(ByVal element As XElement)
            _element = element
        End Sub
        Public ReadOnly Property Properties() As ResultPropertyCollection
            Get
                Return New ResultPropertyCollection(_element)
            End Get
        End Property
        Public ReadOnly Property Path() As String
            Get
                Return "LDAP://" & CStr(_element.Attribute("dn"))
            End Get
        End Property
        Public Function GetDirectoryEntry() As DirectoryEntry
            Return New DirectoryEntry(Path)
        End Function
    End Class

    Public Class SearchResultCollection
        Implements IEnumerable, IDisposable
        Private ReadOnly _results As List(Of SearchResult)
        Friend Sub New(ByVal results As List(Of SearchResult))
            _results = results
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return _results.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _results.GetEnumerator()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class DirectorySearcher
        Implements IDisposable
        Private ReadOnly _root As DirectoryEntry
        ''' <summary>
        ''' PropertiesToLoad and PageSize are never read by FindAll, so each result carries every
        ''' attribute of its entry. The library loads only the listed properties and pages large
        ''' results.
        ''' </summary>
        Public ReadOnly Property PropertiesToLoad As New Specialized.StringCollection
        Public Property PageSize As Integer
        Public Property SearchScope As SearchScope = SearchScope.Subtree
        Public Property Filter As String = "(objectClass=*)"
        Public Property Sort As New SortOption

        Public Sub New(ByVal searchRoot As DirectoryEntry)
            _root = searchRoot
        End Sub

        Public Function FindAll() As SearchResultCollection
            Dim dir = StubData.Directory()
            If dir Is Nothing Then Throw New Runtime.InteropServices.COMException("The server is not operational.", &H8007203A)
            Dim found = LdapDirectory.Search(dir, _root.Dn, Filter, SearchScope)
            If Not String.IsNullOrEmpty(Sort.PropertyName) Then
                Dim key As Func(Of XElement, String) = Function(e) CStr(LdapDirectory.Values(e, Sort.PropertyName).FirstOrDefault())
                found = If(Sort.Direction = SortDirection.Ascending, found.OrderBy(key, StringComparer.OrdinalIgnoreCase), found.OrderByDescending(key, StringComparer.OrdinalIgnoreCase))
            End If
            Return New SearchResultCollection(found.Select(Function(e) New SearchResult(e)).ToList())
        End Function

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

End Namespace
