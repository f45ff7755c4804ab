''' <summary>
''' Wraps the WMI StdRegProv class on a target machine to read, write, enumerate and delete registry
''' values. The constructor binds the shared mc to \\target\root\default. Every other method gets a
''' parameter object from mc, fills in hDefKey, sSubKeyName and sValueName, and invokes the matching
''' provider method. GetValue and SetValue first call GetValueType, which enumerates the key's
''' values to learn the named value's type, and then pick the typed getter or setter. Because mc is
''' Shared, the most recently constructed instance decides which machine all instances talk to.
''' </summary>
Public Class RemoteRegistry
    Implements IDisposable
    ''' <summary>
    ''' Reassigned by each constructor call and used by every method, so two instances built for
    ''' different targets both end up querying the later one.
    ''' </summary>
    Friend Shared mc As System.Management.ManagementClass

    Public Sub New(ByVal target As String)

        Dim scope As System.Management.ManagementScope
        Dim path As System.Management.ManagementPath
        Dim options As System.Management.ConnectionOptions
        options = New System.Management.ConnectionOptions
        options.EnablePrivileges = True
        ' Alternate credentials apply only when the scan is remote and the setting is on. The test
        ' reads NewMainForm.ComputerBeingScanned rather than target and ignores case through
        ' ToUpper; otherwise the caller's own identity is used.
        If NewMainForm.ComputerBeingScanned.ToUpper <> My.Computer.Name.ToUpper AndAlso My.Settings.WMIUsingAlternateCredentials Then
            options.Impersonation = Management.ImpersonationLevel.Impersonate
            options.Username = My.Settings.WMIUserID
            options.Password = My.Settings.WMIPassword
        End If
        ' StdRegProv lives in the root\default namespace, so a target of PC01 gives the scope
        ' \\PC01\root\default.
        scope = New System.Management.ManagementScope("\\" & target & "\root\default", options)
        path = New System.Management.ManagementPath("StdRegProv")
        mc = New System.Management.ManagementClass(scope, path, Nothing)

    End Sub

    Public Function GetStringValue(ByVal hDefKey As RegHive, ByVal sSubKeyName As String, ByVal sValueName As String) As String
        Dim mparams As System.Management.ManagementBaseObject = mc.GetMethodParameters("GetStringValue")
        mparams("hDefKey") = hDefKey
        mparams("sSubKeyName") = sSubKeyName
        mparams("sValueName") = sValueName
        Dim mout As System.Management.ManagementBaseObject = Nothing
        Dim sReturnValue As String = String.Empty

        mout = mc.InvokeMethod("GetStringValue", mparams, Nothing)
        ' A nonzero ReturnValue, for example for a missing value, leaves the result as
        ' String.Empty rather than Nothing.
        If CUInt(mout("ReturnValue")) = 0 Then
            sReturnValue = mout("sValue").ToString
        End If
        Return sReturnValue
    End Function

    Public Function GetValue(ByVal hDefKey As RegHive, ByVal sSubKeyName As String, ByVal sValueName As String) As Object
        Dim retval As Object
        Dim regValueType As RegType
        ' The type lookup runs outside the Try, so WMI errors there reach the caller. Errors in
        ' the typed read below are swallowed and yield Nothing.
        regValueType = GetValueType(mc, hDefKey, sSubKeyName, sValueName)
        retval = Nothing
        Try


            Dim mparams As System.Management.ManagementBaseObject = mc.GetMethodParameters("GetStringValue")
            mparams("hDefKey") = hDefKey
            mparams("sSubKeyName") = sSubKeyName
            mparams("sValueName") = sValueName
            Dim mout As System.Management.ManagementBaseObject

            ' Each registry type maps to its own StdRegProv getter. REG_SZ results are converted
            ' to String, the other types return the raw property object, and any unlisted type
            ' leaves retval as Nothing.
            Select Case regValueType
                Case RegType.REG_SZ
                    mout = mc.InvokeMethod("GetStringValue", mparams, Nothing)
                    If CUInt(mout("ReturnValue")) = 0 Then
                        retval = mout("sValue").ToString
                    End If
                    Exit Select
                Case RegType.REG_EXPAND_SZ
                    mout = mc.InvokeMethod("GetExpandedStringValue", mparams, Nothing)
                    If CUInt(mout("ReturnValue")) = 0 Then
                        retval = mout("sValue")
                    End If
                    Exit Select
                Case RegType.REG_MULTI_SZ
                    mout = mc.InvokeMethod("GetMultiStringValue", mparams, Nothing)
                    If CUInt(mout("ReturnValue")) = 0 Then
                        retval = mout("sValue")
                    End If
                    Exit Select
                Case RegType.REG_DWORD
                    mout = mc.InvokeMethod("GetDWORDValue", mparams, Nothing)
                    If CUInt(mout("ReturnValue")) = 0 Then
                        retval = mout("uValue")
                    End If
                    Exit Select
                Case RegType.REG_BINARY
                    mout = mc.InvokeMethod("GetBinaryValue", mparams, Nothing)
                    ' TryCast gives Nothing when uValue is not a Byte array, so a binary read can
                    ' return Nothing even when ReturnValue is 0.
                    If CUInt(mout("ReturnValue")) = 0 Then retval = TryCast(mout("uValue"), Byte())
                    Exit Select
                Case Else
                    Exit Select
            End Select
        Catch ex As Exception
        End Try
        Return retval
    End Function

    Public Sub SetValue(ByVal hDefKey As RegHive, ByVal sSubKeyName As String, ByVal sValueName As String, ByVal value As Object)
        ' The setter is chosen by the type the value already has, so an existing DWORD stays a
        ' DWORD; the caller's value is passed through unconverted.
        Dim regValueType As RegType = GetValueType(mc, hDefKey, sSubKeyName, sValueName)
        ' The DWORD and binary setters have their own parameters; the string setters share SetStringValue's.
        Dim mparams As System.Management.ManagementBaseObject = mc.GetMethodParameters(If(regValueType = RegType.REG_DWORD, "SetDWORDValue", If(regValueType = RegType.REG_BINARY, "SetBinaryValue", "SetStringValue")))
        mparams("hDefKey") = hDefKey
        mparams("sSubKeyName") = sSubKeyName
        mparams("sValueName") = sValueName
        Dim mout As Management.ManagementBaseObject
        ' A type outside these five cases matches nothing, so no setter is invoked and the method
        ' returns without writing.
        Select Case regValueType
            Case RegType.REG_SZ
                mparams("sValue") = value
                mout = mc.InvokeMethod("SetStringValue", mparams, Nothing)
                Exit Select
            Case RegType.REG_EXPAND_SZ
                mparams("sValue") = value
                mout = mc.InvokeMethod("SetExpandedStringValue", mparams, Nothing)
                Exit Select
            Case RegType.REG_MULTI_SZ
                mparams("sValue") = value
                mout = mc.InvokeMethod("SetMultiStringValue", mparams, Nothing)
                Exit Select
            Case RegType.REG_DWORD
                mparams("uValue") = value
                mout = mc.InvokeMethod("SetDWORDValue", mparams, Nothing)
                Exit Select
            Case RegType.REG_BINARY
                mparams("uValue") = value
                mout = mc.InvokeMethod("SetBinaryValue", mparams, Nothing)
                Exit Select
        End Select
    End Sub

    Public Function EnumValues(ByVal hDefKey As RegHive, ByVal sSubKeyName As String) As String()
        Dim RetValue() As String
        Dim mparams As System.Management.ManagementBaseObject = mc.GetMethodParameters("EnumValues")
        mparams("hDefKey") = hDefKey
        mparams("sSubKeyName") = sSubKeyName

        Dim mout As System.Management.ManagementBaseObject = mc.InvokeMethod("EnumValues", mparams, Nothing)
        ' Value names are returned as given. The parallel Types array is ignored here and is read
        ' only by GetValueType.
        RetValue = CType(mout.Properties("sNames").Value, String())
        Return RetValue
    End Function

    Public Function EnumKeys(ByVal hDefKey As RegHive, ByVal sSubKeyName As String) As String()
        Dim RetValue() As String
        Dim mparams As System.Management.ManagementBaseObject = mc.GetMethodParameters("EnumKey")
        mparams("hDefKey") = hDefKey
        mparams("sSubKeyName") = sSubKeyName

        Dim mout As System.Management.ManagementBaseObject = mc.InvokeMethod("EnumKey", mparams, Nothing)
        ' ReturnValue is not consulted, and sNames is returned as is, possibly Nothing;
        ' GetPrinterInfo tests the result for both Nothing and zero length.
        RetValue = CType(mout.Properties("sNames").Value, String())
        Return RetValue
    End Function

    ''' <summary>
    ''' The ManagementClass is a parameter, so the caller chooses the connection; GetValue and
    ''' SetValue pass the shared mc.
    ''' </summary>
    Public Function GetValueType(ByVal mc As System.Management.ManagementClass, ByVal hDefKey As RegHive, ByVal sSubKeyName As String, ByVal sValueName As String) As RegType
        Dim retVal As RegType
        Dim mparamsEnum As System.Management.ManagementBaseObject = mc.GetMethodParameters("EnumValues")
        mparamsEnum("hDefKey") = hDefKey
        mparamsEnum("sSubKeyName") = sSubKeyName
        Dim moutEnum As System.Management.ManagementBaseObject = mc.InvokeMethod("EnumValues", mparamsEnum, Nothing)

        ' sNames and Types are parallel arrays, so the index of the matching name selects its
        ' type. If the name is absent, the call fails, or sNames is Nothing, retVal keeps
        ' RegType's default; in the last case the Length access throws and the Catch swallows it.
        If CUInt(moutEnum("ReturnValue")) = 0 Then
            Dim sNames() As String = TryCast(moutEnum("sNames"), String())
            Dim Types() As Integer = TryCast(moutEnum("Types"), Integer())
            Try
                Dim indx As Integer
                For indx = 0 To sNames.Length - 1
                    ' Registry names are compared without regard to case, as Windows compares them.
                    If String.Equals(sNames(indx), sValueName, StringComparison.OrdinalIgnoreCase) Then
                        retVal = Types(indx)
                        Exit For
                    End If
                Next
            Catch ex As Exception
            End Try
        End If
        Return retVal
    End Function

    Public Sub DeleteValue(ByVal hDefKey As RegHive, ByVal sSubKeyName As String, ByVal sValueName As String)
        Dim moutDelete As System.Management.ManagementBaseObject
        Dim mparamsDelete As System.Management.ManagementBaseObject = mc.GetMethodParameters("DeleteValue")
        mparamsDelete("hDefKey") = hDefKey
        mparamsDelete("sSubKeyName") = sSubKeyName
        mparamsDelete("sValueName") = sValueName

        Try

            ' The provider call runs while a CursorKeeper built with Cursors.WaitCursor is alive.
            ' Any exception is shown through ShowError with its message and is not rethrown.
            Using CursorKeeper As New CursorKeeper(Cursors.WaitCursor)

                moutDelete = mc.InvokeMethod("DeleteValue", mparamsDelete, Nothing)

            End Using

        Catch ex As Exception
            ShowError(ex.Message)

        End Try

    End Sub

    ' IDisposable
    Protected overridable Sub Dispose(Byval disposing as boolean)
	    ' Only sets disposedValue; nothing is released, and the Shared mc is left for the other
	    ' instances.
	    If Not disposedValue Then
	        If disposing Then
	        End If
	    End If
        disposedValue = True
    End Sub


#Region " IDisposable Support "
    Dim disposedValue As Boolean
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)

    End Sub


#End Region

End Class
