' Stand-in for System.Management: WMI on the target Windows machines, which Mono here can't serve.
' Each machine is one XML file under stubs/data (see StubData); only the members the program calls.
Imports System.Text.RegularExpressions
Imports ManagePC.Stubs

Namespace System.Management

    Public Enum AuthenticationLevel
        [Default] = 0
        None = 1
        Connect = 2
        [Call] = 3
        Packet = 4
        PacketIntegrity = 5
        PacketPrivacy = 6
        Unchanged = -1
    End Enum

    Public Enum ImpersonationLevel
        [Default] = 0
        Anonymous = 1
        Identify = 2
        Impersonate = 3
        [Delegate] = 4
    End Enum

    Public Enum ManagementStatus
        NoError = 0
        Failed = &H80041001
        NotFound = &H80041002
        AccessDenied = &H80041003
        InvalidClass = &H80041010
        InvalidQuery = &H80041017
        InvalidMethod = &H8004102E
    End Enum

    Public Class ManagementException
        Inherits SystemException
        Private ReadOnly _code As ManagementStatus
        Public Sub New(ByVal code As ManagementStatus, ByVal message As String)
            MyBase.New(message)
            _code = code
        End Sub
        Public ReadOnly Property ErrorCode() As ManagementStatus
            Get
                Return _code
            End Get
        End Property
    End Class

    Public Class ConnectionOptions
        Public Property EnablePrivileges As Boolean
        Public Property Authentication As AuthenticationLevel
        Public Property Impersonation As ImpersonationLevel
        Public Property Username As String
        Public Property Password As String
    End Class

    Public Class ObjectGetOptions
    End Class

    Public Class InvokeMethodOptions
    End Class

    Public Class EnumerationOptions
        Public Property ReturnImmediately As Boolean
    End Class

    ''' <summary>\\SERVER\namespace[:Class[.Key="value"]]</summary>
    Public Class ManagementPath
        Public Property Path As String
        Public Sub New()
        End Sub
        Public Sub New(ByVal path As String)
            Me.Path = path
        End Sub
        Friend ReadOnly Property Server() As String
            Get
                If Path IsNot Nothing AndAlso Path.StartsWith("\\") Then Return Path.Substring(2).Split("\"c)(0)
                Return Nothing
            End Get
        End Property
        Friend ReadOnly Property NamespacePath() As String
            Get
                Dim p = If(Path, String.Empty).Split(":"c)(0)
                If p.StartsWith("\\") Then
                    Dim i = p.IndexOf("\"c, 2)
                    Return If(i < 0, String.Empty, p.Substring(i + 1))
                End If
                Return If(p.Contains("\"), p, String.Empty)
            End Get
        End Property
        Friend ReadOnly Property ClassName() As String
            Get
                Dim p = If(Path, String.Empty)
                If p.Contains(":") Then p = p.Substring(p.IndexOf(":"c) + 1) Else If p.Contains("\") Then Return String.Empty
                Return p.Split("."c)(0)
            End Get
        End Property
        Friend ReadOnly Property KeyName() As String
            Get
                Dim m = Regex.Match(If(Path, String.Empty), ":\w+\.(\w+)=")
                Return If(m.Success, m.Groups(1).Value, Nothing)
            End Get
        End Property
        Friend ReadOnly Property KeyValue() As String
            Get
                Dim m = Regex.Match(If(Path, String.Empty), ":\w+\.\w+=""?(.*?)""?$")
                Return If(m.Success, m.Groups(1).Value.Replace("\\", "\"), Nothing)
            End Get
        End Property
    End Class

    Public Class ManagementScope
        Private _connected As Boolean
        Public Property Path As ManagementPath
        Public Property Options As ConnectionOptions

        Public Sub New(ByVal path As String)
            Me.New(path, New ConnectionOptions)
        End Sub
        Public Sub New(ByVal path As String, ByVal options As ConnectionOptions)
            Me.Path = New ManagementPath(path)
            Me.Options = If(options, New ConnectionOptions)
        End Sub

        Public ReadOnly Property IsConnected() As Boolean
            Get
                Return _connected
            End Get
        End Property

        ''' <summary>A machine with no data does not answer; one whose data denies the user refuses.</summary>
        Public Sub Connect()
            Dim m = StubData.Machine(Path.Server)
            If m Is Nothing Then Throw New Runtime.InteropServices.COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)", &H800706BA)
            Dim user = If(String.IsNullOrEmpty(Options.Username), Environment.UserName, Options.Username)
            user = user.Substring(user.LastIndexOf("\"c) + 1)
            Dim denied = If(CStr(m.Attribute("deny")), String.Empty).Split(","c).Select(Function(s) s.Trim())
            If denied.Contains("*") OrElse denied.Contains(user, StringComparer.OrdinalIgnoreCase) Then
                Throw New ManagementException(ManagementStatus.AccessDenied, "Access denied")
            End If
            _connected = True
        End Sub

        Friend Function Machine() As XElement
            If Not _connected Then Connect()
            Return StubData.Machine(Path.Server)
        End Function

        ''' <summary>The data holding the scope's namespace: root\cimv2 is the machine element itself.</summary>
        Friend Function NamespaceData() As XElement
            Dim m = Machine()
            Dim ns = Path.NamespacePath
            If ns = String.Empty OrElse ns.Equals("root\cimv2", StringComparison.OrdinalIgnoreCase) Then Return m
            Dim el = m.Elements("Namespace").FirstOrDefault(Function(n) String.Equals(CStr(n.Attribute("name")), ns, StringComparison.OrdinalIgnoreCase))
            If el Is Nothing Then Throw New ManagementException(ManagementStatus.Failed, "Invalid namespace " & ns)
            Return el
        End Function
    End Class

    Public Class SelectQuery
        Public Property QueryString As String
        Public Sub New(ByVal queryText As String)
            QueryString = queryText
        End Sub
    End Class

    Public Class PropertyData
        Private ReadOnly _owner As ManagementBaseObject
        Public ReadOnly Property Name As String
        Friend Sub New(ByVal owner As ManagementBaseObject, ByVal name As String)
            _owner = owner
            Me.Name = name
        End Sub
        Public Property Value() As Object
            Get
                Return _owner(Name)
            End Get
            Set(ByVal v As Object)
                _owner(Name) = v
            End Set
        End Property
    End Class

    Public Class PropertyDataCollection
        Private ReadOnly _owner As ManagementBaseObject
        Friend Sub New(ByVal owner As ManagementBaseObject)
            _owner = owner
        End Sub
        Default Public ReadOnly Property Item(ByVal name As String) As PropertyData
            Get
                ' Any name gives a PropertyData here, even one the object lacks, unlike
                ' System.Management, which throws a ManagementException with NotFound for a
                ' property the class does not have.
                Return New PropertyData(_owner, name)
            End Get
        End Property
    End Class

    Public Class ManagementBaseObject
        Implements IDisposable
        Friend ReadOnly Values As New Dictionary(Of String, Object)(StringComparer.OrdinalIgnoreCase)
        ''' <summary>The instance's data when this is a WMI object, else Nothing (method parameters).</summary>
        Friend Element As XElement

        ''' <summary>An attribute is a scalar value; child elements of &lt;v&gt; items are an array.</summary>
        Default Public Property Item(ByVal propertyName As String) As Object
            Get
                Dim v As Object = Nothing
                If Values.TryGetValue(propertyName, v) Then Return v
                If Element Is Nothing Then Return Nothing
                Dim a = Element.Attributes().FirstOrDefault(Function(x) String.Equals(x.Name.LocalName, propertyName, StringComparison.OrdinalIgnoreCase))
                ' Values come back as String, or String() for arrays, whatever the property's WMI
                ' type, unlike System.Management, which returns typed values such as UInt32 or
                ' Boolean.
                If a IsNot Nothing Then Return a.Value
                Dim c = Element.Elements().FirstOrDefault(Function(x) String.Equals(x.Name.LocalName, propertyName, StringComparison.OrdinalIgnoreCase))
                If c IsNot Nothing Then Return c.Elements("v").Select(Function(x) x.Value).ToArray()
                ' An unknown property gives Nothing here, unlike System.Management, which throws a
                ' ManagementException with NotFound.
                Return Nothing
            End Get
            Set(ByVal value As Object)
                If InParameters IsNot Nothing AndAlso Not InParameters.Contains(propertyName, StringComparer.OrdinalIgnoreCase) Then Throw New ManagementException(ManagementStatus.NotFound, "Not found")
                Values(propertyName) = value
            End Set
        End Property

        ''' <summary>For a method's parameters, the names the method takes; no other can be set.</summary>
        Friend InParameters As String()

        Public ReadOnly Property Properties() As PropertyDataCollection
            Get
                Return New PropertyDataCollection(Me)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObject
        Inherits ManagementBaseObject
        Public Property Scope As ManagementScope
        Friend ClassName As String

        Public Sub New()
        End Sub

        ''' <summary>Binds to the instance an object path such as \\PC\root\CIMV2:Win32_Service.Name="x" names.</summary>
        Public Sub New(ByVal scope As ManagementScope, ByVal path As ManagementPath, ByVal options As ObjectGetOptions)
            Me.Scope = If(scope, New ManagementScope("\\" & path.Server & "\" & path.NamespacePath))
            ClassName = path.ClassName
            If path.KeyName IsNot Nothing Then
                ' The instance is looked up in the constructor, so a missing one throws here,
                ' whereas System.Management binds lazily and throws at the first property read or
                ' method call.
                Element = WmiProvider.Instances(Me.Scope.NamespaceData(), ClassName).FirstOrDefault(
                    Function(i) String.Equals(CStr(i.Attribute(path.KeyName)), path.KeyValue, StringComparison.OrdinalIgnoreCase))
                If Element Is Nothing Then Throw New ManagementException(ManagementStatus.NotFound, "Not found")
            End If
        End Sub

        Public Function GetMethodParameters(ByVal methodName As String) As ManagementBaseObject
            Return New ManagementBaseObject() With {.InParameters = WmiProvider.InParameters(methodName)}
        End Function

        Public Function InvokeMethod(ByVal methodName As String, ByVal inParameters As ManagementBaseObject, ByVal options As InvokeMethodOptions) As ManagementBaseObject
            Return WmiProvider.Invoke(Me, methodName, If(inParameters, New ManagementBaseObject()), Nothing)
        End Function

        ''' <summary>The array form: out values are written back into args, and ReturnValue is returned.</summary>
        Public Function InvokeMethod(ByVal methodName As String, ByVal args As Object()) As Object
            Return WmiProvider.Invoke(Me, methodName, New ManagementBaseObject(), args)("ReturnValue")
        End Function

        ''' <summary>Writes the changed properties back to the machine.</summary>
        Public Function Put() As ManagementPath
            For Each kv In Values
                Element.SetAttributeValue(kv.Key, kv.Value)
            Next
            Values.Clear()
            StubData.Save(Scope.Machine())
            ' Only the class name is returned here, whereas System.Management's Put returns the
            ' full path of the saved instance, key included.
            Return New ManagementPath(ClassName)
        End Function
    End Class

    Public Class ManagementClass
        Inherits ManagementObject

        Public Sub New(ByVal path As String)
            ClassName = path
            Scope = New ManagementScope("\\.\root\cimv2")
        End Sub

        Public Sub New(ByVal scope As ManagementScope, ByVal path As ManagementPath, ByVal options As ObjectGetOptions)
            Me.Scope = scope
            ClassName = path.ClassName
        End Sub
    End Class

    Public Class ManagementObjectCollection
        Implements IEnumerable, IDisposable
        Private ReadOnly _items As List(Of ManagementObject)
        Friend Sub New(ByVal items As List(Of ManagementObject))
            _items = items
        End Sub
        Public ReadOnly Property Count() As Integer
            Get
                Return _items.Count
            End Get
        End Property
        Public Function GetEnumerator() As IEnumerator Implements IEnumerable.GetEnumerator
            Return _items.GetEnumerator()
        End Function
        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class ManagementObjectSearcher
        Public Property Scope As ManagementScope
        Public Property Query As SelectQuery
        Public Property Options As New EnumerationOptions

        Public Function [Get]() As ManagementObjectCollection
            Return New ManagementObjectCollection(WmiProvider.Run(Scope, Query.QueryString))
        End Function
    End Class

    Public NotInheritable Class ManagementDateTimeConverter
        Private Sub New()
        End Sub
        ''' <summary>yyyyMMddHHmmss.ffffff+UUU (UTC offset in minutes) to local time.</summary>
        Public Shared Function ToDateTime(ByVal dmtfDate As String) As DateTime
            If dmtfDate Is Nothing OrElse dmtfDate.Length < 21 Then Throw New ArgumentOutOfRangeException("dmtfDate")
            ' The microseconds after the dot are dropped here and a field of asterisks fails to
            ' parse, unlike System.Management, which keeps the microseconds and accepts asterisk
            ' fields.
            Dim t = DateTime.ParseExact(dmtfDate.Substring(0, 14), "yyyyMMddHHmmss", Globalization.CultureInfo.InvariantCulture)
            Dim offset = Integer.Parse(dmtfDate.Substring(21), Globalization.CultureInfo.InvariantCulture)
            Return DateTime.SpecifyKind(t.AddMinutes(-offset), DateTimeKind.Utc).ToLocalTime()
        End Function
    End Class

End Namespace
