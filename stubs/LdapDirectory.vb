' Stand-in helper for the domain controller: distinguished names, attribute values and LDAP filters
' over the entries of stubs/data/directory.xml.
Imports System.DirectoryServices
Imports System.Text.RegularExpressions

Namespace ManagePC.Stubs

    Friend NotInheritable Class LdapDirectory
        Private Sub New()
        End Sub

        ''' <summary>"CN=a, DC=b" and "cn=a,dc=b" are the same name.</summary>
        Friend Shared Function Normalize(ByVal dn As String) As String
            Return Regex.Replace(If(dn, String.Empty).Replace("\/", "/"), "\s*,\s*", ",").Trim()
        End Function

        Friend Shared Function ParentDn(ByVal dn As String) As String
            Dim i = Regex.Match(dn, "(?<!\\),").Index
            Return If(i <= 0, String.Empty, dn.Substring(i + 1))
        End Function

        Friend Shared Function Find(ByVal dir As XElement, ByVal dn As String) As XElement
            dn = Normalize(dn)
            Return dir.Elements("Entry").FirstOrDefault(Function(e) String.Equals(Normalize(CStr(e.Attribute("dn"))), dn, StringComparison.OrdinalIgnoreCase))
        End Function

        ''' <summary>An attribute's values: objectClass lists several with ';', "hex:" marks binary data.</summary>
        Friend Shared Function Values(ByVal e As XElement, ByVal name As String) As Object()
            Dim attr = e.Attributes().FirstOrDefault(Function(a) String.Equals(a.Name.LocalName, name, StringComparison.OrdinalIgnoreCase))
            If attr Is Nothing Then
                Select Case name.ToLowerInvariant()
                    Case "distinguishedname" : attr = e.Attribute("dn")
                    Case "name", "cn", "ou"
                        If e.Attribute("dn") IsNot Nothing Then Return {Normalize(CStr(e.Attribute("dn"))).Split(","c)(0).Split("="c)(1)}
                End Select
                If attr Is Nothing Then Return New Object() {}
            End If
            If attr.Value.StartsWith("hex:") Then
                Dim hex = attr.Value.Substring(4)
                Return {Enumerable.Range(0, hex.Length \ 2).Select(Function(i) Convert.ToByte(hex.Substring(i * 2, 2), 16)).ToArray()}
            End If
            If name.Equals("objectClass", StringComparison.OrdinalIgnoreCase) Then Return attr.Value.Split(";"c).Cast(Of Object)().ToArray()
            Return {attr.Value}
        End Function

        Friend Shared Function Search(ByVal dir As XElement, ByVal baseDn As String, ByVal filter As String, ByVal scope As SearchScope) As IEnumerable(Of XElement)
            baseDn = Normalize(baseDn)
            Dim pos = 0
            Dim test = Parse(filter.Trim(), pos)
            Return dir.Elements("Entry").Where(Function(e) InScope(Normalize(CStr(e.Attribute("dn"))), baseDn, scope) AndAlso test(e)).ToList()
        End Function

        Private Shared Function InScope(ByVal dn As String, ByVal baseDn As String, ByVal scope As SearchScope) As Boolean
            Select Case scope
                Case SearchScope.Base : Return dn.Equals(baseDn, StringComparison.OrdinalIgnoreCase)
                Case SearchScope.OneLevel : Return ParentDn(dn).Equals(baseDn, StringComparison.OrdinalIgnoreCase)
                Case Else : Return baseDn = String.Empty OrElse dn.Equals(baseDn, StringComparison.OrdinalIgnoreCase) OrElse dn.EndsWith("," & baseDn, StringComparison.OrdinalIgnoreCase)
            End Select
        End Function

        ''' <summary>RFC 4515 filters: (&amp;...), (|...), (!...), (attr=value) with * wildcards and \xx escapes.</summary>
        Private Shared Function Parse(ByVal f As String, ByRef pos As Integer) As Func(Of XElement, Boolean)
            If f(pos) <> "("c Then Throw New ArgumentException("Bad search filter " & f)
            pos += 1
            Dim op = f(pos)
            If op = "&"c OrElse op = "|"c OrElse op = "!"c Then
                pos += 1
                Dim parts As New List(Of Func(Of XElement, Boolean))
                While f(pos) = "("c
                    parts.Add(Parse(f, pos))
                End While
                pos += 1
                If op = "&"c Then Return Function(e) parts.All(Function(p) p(e))
                If op = "|"c Then Return Function(e) parts.Any(Function(p) p(e))
                Return Function(e) Not parts(0)(e)
            End If
            Dim close = f.IndexOf(")"c, pos)
            Dim item = f.Substring(pos, close - pos)
            pos = close + 1
            ' The item is split at its first '=', so '>=', '<=' and '~=' leave the operator in the
            ' attribute name, and that item never matches. A directory server compares these by
            ' order or approximation.
            Dim eq = item.IndexOf("="c)
            Dim attr = item.Substring(0, eq)
            Dim pattern = "^" & String.Join(".*", item.Substring(eq + 1).Split("*"c).Select(
                Function(s) Regex.Escape(Regex.Replace(s, "\\([0-9a-fA-F]{2})", Function(m) ChrW(Convert.ToInt32(m.Groups(1).Value, 16)))))) & "$"
            ' Only string values are tested. An attribute stored as hex bytes never matches, not
            ' even (attr=*), which a server treats as true for any attribute that is present.
            Return Function(e) Values(e, attr).Any(Function(v) TypeOf v Is String AndAlso Regex.IsMatch(CStr(v), pattern, RegexOptions.IgnoreCase Or RegexOptions.Singleline))
        End Function
    End Class
End Namespace
