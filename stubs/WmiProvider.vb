' Stand-in for the WMI service of the target machines: answers WQL from the machine's XML data and
' carries out the methods the program calls, changing the data as a real machine would change.
Imports System.Management
Imports System.Text.RegularExpressions

Namespace ManagePC.Stubs

    Friend NotInheritable Class WmiProvider
        Private Shared _nextPid As Integer = 9000

        Private Sub New()
        End Sub

        Friend Shared Function Instances(ByVal data As XElement, ByVal className As String) As IEnumerable(Of XElement)
            Dim found = data.Elements().Where(Function(e) String.Equals(e.Name.LocalName, className, StringComparison.OrdinalIgnoreCase))
            If className.Equals("Win32_StartupCommand", StringComparison.OrdinalIgnoreCase) Then found = found.Where(Function(c) InStartupFolder(data, c)).Concat(RunKeyCommands(data))
            Return found
        End Function

        ''' <summary>As on Windows, a Startup-folder entry is listed while its file is in that folder on the machine's drive.</summary>
        Private Shared Function InStartupFolder(ByVal machine As XElement, ByVal command As XElement) As Boolean
            If Not String.Equals(CStr(command.Attribute("Location")), "Startup", StringComparison.OrdinalIgnoreCase) Then Return True
            Dim user = CStr(command.Attribute("User"))
            Dim folder = If(user.Equals("Public", StringComparison.OrdinalIgnoreCase), "C:\ProgramData", "C:\Users\" & user.Substring(user.IndexOf("\"c) + 1) & "\Appdata\Roaming")
            Dim name = CStr(machine.Element("Win32_ComputerSystem").Attribute("Name"))
            Return IO.File.Exists(DrivePath(name, folder & "\Microsoft\Windows\Start Menu\Programs\Startup\" & CStr(command.Attribute("Command"))))
        End Function

        ''' <summary>As on Windows, the values of the Run keys are startup commands too.</summary>
        Private Shared Function RunKeyCommands(ByVal machine As XElement) As IEnumerable(Of XElement)
            Dim result As New List(Of XElement)
            For Each key In machine.Elements("Registry").Elements("Key")
                Dim m = Regex.Match(CStr(key.Attribute("path")), "^HKEY_(LOCAL_MACHINE|USERS\\([^\\]+))(\\SOFTWARE\\Microsoft\\Windows\\CurrentVersion\\Run)$", RegexOptions.IgnoreCase)
                If Not m.Success Then Continue For
                Dim location = If(m.Groups(2).Success, "HKU\" & m.Groups(2).Value, "HKLM") & m.Groups(3).Value
                Dim user = "Public"
                If m.Groups(2).Success Then
                    Dim account = machine.Elements("Win32_UserAccount").FirstOrDefault(Function(u) CStr(u.Attribute("SID")) = m.Groups(2).Value)
                    user = If(account Is Nothing, m.Groups(2).Value, CStr(account.Attribute("Domain")) & "\" & CStr(account.Attribute("Name")))
                End If
                For Each v In key.Elements("Value")
                    result.Add(New XElement("Win32_StartupCommand", New XAttribute("Name", CStr(v.Attribute("name"))), New XAttribute("Caption", CStr(v.Attribute("name"))),
                        New XAttribute("Command", v.Value), New XAttribute("Location", location), New XAttribute("User", user)))
                Next
            Next
            Return result
        End Function

        ''' <summary>select * | A,B from Class [where Prop op value [AND ...]]</summary>
        Friend Shared Function Run(ByVal scope As ManagementScope, ByVal wql As String) As List(Of ManagementObject)
            ' Only a select list, one class and a where clause of =, <> or != tests joined by AND
            ' are read here. Other WQL forms such as OR, LIKE, < or > throw InvalidQuery. The
            ' select list is never used, so every match carries all of its element's attributes,
            ' where WMI leaves out properties the select list does not name.
            Dim m = Regex.Match(wql.Trim(), "^select\s+(.+?)\s+from\s+(\w+)(?:\s+where\s+(.+))?$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)
            If Not m.Success Then Throw New ManagementException(ManagementStatus.InvalidQuery, "Invalid query")
            Dim conditions As New List(Of Tuple(Of String, String, String))
            If m.Groups(3).Success Then
                For Each part In Regex.Split(m.Groups(3).Value, "\s+AND\s+(?=(?:[^']*'[^']*')*[^']*$)", RegexOptions.IgnoreCase)
                    Dim c = Regex.Match(part.Trim(), "^(\w+)\s*(=|<>|!=)\s*(.+)$")
                    If Not c.Success Then Throw New ManagementException(ManagementStatus.InvalidQuery, "Invalid query")
                    conditions.Add(Tuple.Create(c.Groups(1).Value, c.Groups(2).Value, c.Groups(3).Value.Trim()))
                Next
            End If
            Dim result As New List(Of ManagementObject)
            For Each el In Instances(scope.NamespaceData(), m.Groups(2).Value).ToList()
                Dim mo As New ManagementObject With {.Element = el, .Scope = scope, .ClassName = el.Name.LocalName}
                If conditions.All(Function(c) Matches(mo(c.Item1), c.Item2, c.Item3)) Then result.Add(mo)
            Next
            Return result
        End Function

        Private Shared Function Matches(ByVal actual As Object, ByVal op As String, ByVal literal As String) As Boolean
            Dim equal As Boolean
            If literal.Equals("null", StringComparison.OrdinalIgnoreCase) Then
                equal = actual Is Nothing
            ElseIf actual Is Nothing Then
                Return False
            Else
                Dim expected = literal
                If literal.StartsWith("'") OrElse literal.StartsWith("""") Then
                    expected = Regex.Replace(literal.Substring(1, literal.Length - 2), "\\(.)", "$1")
                End If
                Dim a, b As Double
                If Double.TryParse(CStr(actual), a) AndAlso Double.TryParse(expected, b) Then
                    equal = (a = b)
                Else
                    equal = String.Equals(CStr(actual), expected, StringComparison.OrdinalIgnoreCase)
                End If
            End If
            Return If(op = "=", equal, Not equal)
        End Function

        ''' <summary>The in-parameters of the methods that the program is given a parameter object for.</summary>
        Friend Shared Function InParameters(ByVal method As String) As String()
            ' Methods not listed here give Nothing, where WMI's GetMethodParameters gives a
            ' parameter object for any method of the class that takes in-parameters.
            Select Case method.ToUpperInvariant()
                Case "WIN32SHUTDOWN" : Return {"Flags", "Reserved"}
                Case "CREATE" : Return {"CommandLine", "CurrentDirectory", "ProcessStartupInformation"}
                Case "BACKUPEVENTLOG" : Return {"ArchiveFileName"}
                Case "CHANGESTARTMODE" : Return {"StartMode"}
                Case "ENUMKEY", "ENUMVALUES" : Return {"hDefKey", "sSubKeyName"}
                Case "GETSTRINGVALUE", "DELETEVALUE" : Return {"hDefKey", "sSubKeyName", "sValueName"}
                Case "SETSTRINGVALUE", "SETEXPANDEDSTRINGVALUE", "SETMULTISTRINGVALUE" : Return {"hDefKey", "sSubKeyName", "sValueName", "sValue"}
                Case "SETDWORDVALUE", "SETBINARYVALUE" : Return {"hDefKey", "sSubKeyName", "sValueName", "uValue"}
            End Select
            Return Nothing
        End Function

        Friend Shared Function Invoke(ByVal target As ManagementObject, ByVal method As String, ByVal inParams As ManagementBaseObject, ByVal args As Object()) As ManagementBaseObject
            Dim out As New ManagementBaseObject()
            out("ReturnValue") = 0UI
            Dim machine = target.Scope.Machine()
            Dim el = target.Element
            Select Case target.ClassName.ToUpperInvariant() & "." & method.ToUpperInvariant()
                Case "WIN32_PROCESS.TERMINATE", "WIN32_SERVICE.DELETE"
                    el.Remove()
                Case "WIN32_PROCESS.GETOWNER"
                    If el.Attribute("OwnerUser") Is Nothing Then
                        out("ReturnValue") = 2UI
                    Else
                        args(0) = CStr(el.Attribute("OwnerUser"))
                        args(1) = CStr(el.Attribute("OwnerDomain"))
                    End If
                Case "WIN32_PROCESS.GETOWNERSID"
                    If el.Attribute("OwnerSID") Is Nothing Then out("ReturnValue") = 2UI Else args(0) = CStr(el.Attribute("OwnerSID"))
                Case "WIN32_PROCESS.CREATE"
                    Dim commandLine = CStr(inParams("CommandLine"))
                    Dim exe = Regex.Match(commandLine, "^\s*(""[^""]+""|\S+)").Value.Trim(""""c, " "c)
                    _nextPid += 4
                    ' No program is started, unlike WMI's Create. Only a Win32_Process element is
                    ' added, with zero memory sizes and a ProcessId that steps by 4 from 9000.
                    ' CurrentDirectory and ProcessStartupInformation are ignored.
                    machine.Add(New XElement("Win32_Process", New XAttribute("Name", IO.Path.GetFileName(exe.Replace("\", "/"))),
                        New XAttribute("ProcessId", _nextPid), New XAttribute("ExecutablePath", exe),
                        New XAttribute("CommandLine", commandLine), New XAttribute("WorkingSetSize", 0), New XAttribute("PageFileUsage", 0)))
                    out("ProcessId") = CUInt(_nextPid)
                Case "WIN32_SERVICE.CHANGESTARTMODE"
                    Dim mode = CStr(inParams("StartMode"))
                    Select Case If(mode, String.Empty).ToUpperInvariant()
                        Case "AUTOMATIC", "AUTO" : el.SetAttributeValue("StartMode", "Auto")
                        Case "MANUAL", "DISABLED", "BOOT", "SYSTEM" : el.SetAttributeValue("StartMode", StrConv(mode, VbStrConv.ProperCase))
                        Case Else : out("ReturnValue") = 21UI
                    End Select
                Case "WIN32_OPERATINGSYSTEM.WIN32SHUTDOWN"
                    ' Nothing is shut down here: the call only records a ShutdownRequest element
                    ' with the flags and the local time, and Reserved is ignored.
                    machine.Add(New XElement("ShutdownRequest", New XAttribute("Flags", CStr(inParams("Flags"))), New XAttribute("At", DateTime.Now.ToString("s"))))
                Case "WIN32_NTEVENTLOGFILE.BACKUPEVENTLOG"
                    out("ReturnValue") = BackupEventLog(target, CStr(inParams("ArchiveFileName")))
                Case Else
                    If target.ClassName.Equals("StdRegProv", StringComparison.OrdinalIgnoreCase) Then
                        RegistryMethod(machine, method, inParams, out)
                    Else
                        ' Methods WMI does provide, such as Win32_Service's StartService or
                        ' StopService, end here and throw InvalidMethod in this stub.
                        Throw New ManagementException(ManagementStatus.InvalidMethod, "Invalid method " & method)
                    End If
            End Select
            StubData.Save(machine)
            Return out
        End Function

        ''' <summary>Writes the log's records to the archive path, under the folder that stands for the machine's drives.</summary>
        Private Shared Function BackupEventLog(ByVal log As ManagementObject, ByVal archive As String) As UInteger
            Dim file = DrivePath(log.Scope.Path.Server, archive)
            If IO.File.Exists(file) Then Return 183UI
            IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(file))
            ' The backup is plain text, one tab-separated line of attribute values per Event
            ' element, not an event log file as WMI writes.
            IO.File.WriteAllLines(file, log.Element.Elements("Event").Select(
                Function(e) String.Join(vbTab, e.Attributes().Select(Function(a) a.Value))).ToArray())
            Return 0UI
        End Function

        ''' <summary>C:\x on a stand-in machine is stubdata/drives/NAME/C/x here.</summary>
        Friend Shared Function DrivePath(ByVal server As String, ByVal path As String) As String
            Dim name = IO.Path.GetFileNameWithoutExtension(StubData.FileName(server))
            Return IO.Path.Combine(StubData.Folder, "drives", name, path.Substring(0, 1).ToUpperInvariant(), path.Substring(3).Replace("\", "/"))
        End Function

#Region "StdRegProv"
        Private Shared ReadOnly Hives As New Dictionary(Of UInteger, String) From {
            {&H80000000UI, "HKEY_CLASSES_ROOT"}, {&H80000001UI, "HKEY_CURRENT_USER"}, {&H80000002UI, "HKEY_LOCAL_MACHINE"},
            {&H80000003UI, "HKEY_USERS"}, {&H80000005UI, "HKEY_CURRENT_CONFIG"}}

        Private Shared ReadOnly TypeNumbers As New Dictionary(Of String, Integer)(StringComparer.OrdinalIgnoreCase) From {
            {"REG_SZ", 1}, {"REG_EXPAND_SZ", 2}, {"REG_BINARY", 3}, {"REG_DWORD", 4}, {"REG_MULTI_SZ", 7}}

        Private Shared Sub RegistryMethod(ByVal machine As XElement, ByVal method As String, ByVal p As ManagementBaseObject, ByVal out As ManagementBaseObject)
            Dim registry = machine.Element("Registry")
            If registry Is Nothing Then
                registry = New XElement("Registry")
                machine.Add(registry)
            End If
            Dim path = Hives(Convert.ToUInt32(p("hDefKey"))) & "\" & If(CStr(p("sSubKeyName")), String.Empty).Trim("\"c)
            path = path.TrimEnd("\"c)
            Dim key = registry.Elements("Key").FirstOrDefault(Function(k) String.Equals(CStr(k.Attribute("path")), path, StringComparison.OrdinalIgnoreCase))
            Dim valueName = CStr(p("sValueName"))
            Dim value = If(key Is Nothing, Nothing, key.Elements("Value").FirstOrDefault(Function(v) String.Equals(CStr(v.Attribute("name")), valueName, StringComparison.OrdinalIgnoreCase)))
            Dim upper = method.ToUpperInvariant()
            Select Case upper
                Case "ENUMKEY"
                    Dim prefix = path & "\"
                    Dim children = registry.Elements("Key").Select(Function(k) CStr(k.Attribute("path"))).
                        Where(Function(k) k.StartsWith(prefix, StringComparison.OrdinalIgnoreCase)).
                        Select(Function(k) k.Substring(prefix.Length).Split("\"c)(0)).Distinct(StringComparer.OrdinalIgnoreCase).ToArray()
                    If key Is Nothing AndAlso children.Length = 0 Then out("ReturnValue") = 2UI
                    out("sNames") = If(children.Length = 0, Nothing, children)
                Case "ENUMVALUES"
                    If key Is Nothing Then
                        out("ReturnValue") = 2UI
                    ElseIf key.Elements("Value").Any() Then
                        out("sNames") = key.Elements("Value").Select(Function(v) CStr(v.Attribute("name"))).ToArray()
                        out("Types") = key.Elements("Value").Select(Function(v) TypeNumbers(CStr(v.Attribute("type")))).ToArray()
                    End If
                Case "GETSTRINGVALUE", "GETEXPANDEDSTRINGVALUE", "GETMULTISTRINGVALUE", "GETDWORDVALUE", "GETBINARYVALUE"
                    Dim wanted = upper.Replace("GET", String.Empty).Replace("VALUE", String.Empty)
                    Dim actual = If(value Is Nothing, Nothing, CStr(value.Attribute("type")).Replace("REG_", String.Empty).Replace("_", String.Empty).Replace("SZ", "STRING"))
                    If actual = "EXPANDSTRING" Then actual = "EXPANDEDSTRING"
                    ' GetStringValue reads an expandable string as it is stored, unexpanded.
                    If wanted = "STRING" AndAlso actual = "EXPANDEDSTRING" Then actual = wanted
                    If value Is Nothing Then
                        out("ReturnValue") = 1UI
                    ElseIf actual <> wanted Then
                        out("ReturnValue") = 2147749893UI
                    Else
                        Select Case wanted
                            Case "STRING", "EXPANDEDSTRING" : out("sValue") = value.Value
                            Case "MULTISTRING" : out("sValue") = value.Elements("s").Select(Function(s) s.Value).ToArray()
                            Case "DWORD" : out("uValue") = UInteger.Parse(value.Value)
                            Case "BINARY" : out("uValue") = Enumerable.Range(0, value.Value.Length \ 2).Select(Function(i) Convert.ToByte(value.Value.Substring(i * 2, 2), 16)).ToArray()
                        End Select
                    End If
                Case "SETSTRINGVALUE", "SETEXPANDEDSTRINGVALUE", "SETMULTISTRINGVALUE", "SETDWORDVALUE", "SETBINARYVALUE"
                    If key Is Nothing Then
                        key = New XElement("Key", New XAttribute("path", path))
                        registry.Add(key)
                    End If
                    If value Is Nothing Then
                        value = New XElement("Value", New XAttribute("name", valueName))
                        key.Add(value)
                    End If
                    Select Case upper
                        Case "SETSTRINGVALUE" : value.SetAttributeValue("type", "REG_SZ") : value.Value = CStr(p("sValue"))
                        Case "SETEXPANDEDSTRINGVALUE" : value.SetAttributeValue("type", "REG_EXPAND_SZ") : value.Value = CStr(p("sValue"))
                        Case "SETMULTISTRINGVALUE" : value.SetAttributeValue("type", "REG_MULTI_SZ") : value.ReplaceNodes(CType(p("sValue"), String()).Select(Function(s) New XElement("s", s)))
                        Case "SETDWORDVALUE" : value.SetAttributeValue("type", "REG_DWORD") : value.Value = Convert.ToUInt32(p("uValue")).ToString()
                        Case "SETBINARYVALUE" : value.SetAttributeValue("type", "REG_BINARY") : value.Value = BitConverter.ToString(CType(p("uValue"), Byte())).Replace("-", String.Empty)
                    End Select
                Case "DELETEVALUE"
                    If value Is Nothing Then out("ReturnValue") = 2UI Else value.Remove()
                Case Else
                    ' StdRegProv methods not handled above, such as CreateKey or DeleteKey, throw
                    ' InvalidMethod here, though WMI provides them.
                    Throw New ManagementException(ManagementStatus.InvalidMethod, "Invalid method " & method)
            End Select
        End Sub
#End Region
    End Class
End Namespace
