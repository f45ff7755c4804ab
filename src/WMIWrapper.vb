Imports System.Management
Imports System.ComponentModel
Imports System.Globalization
Imports System.Security.Permissions

''' <summary>
''' Wraps one WMI connection to one computer. SetupWMIConnectionOptions must run before
''' TryWMIConnection or any query, because it creates WMIScope and WMIConnectionOptions.
''' </summary>
Public NotInheritable Class WMIWrapper
#Region "Fields"
    'WMIScope is an instance variable in that we don't want
    'to loose the state of the WMI Connection between calls
    'to ManagementObjectSearcher.Get and it is used by property setter/getter functions
    Public WMIScope As ManagementScope 'holds WMI connection variables and state
    ''' <summary>
    ''' Also reused by GetGPOS, so RSOP scopes connect with the same credentials as WMIScope.
    ''' </summary>
    Public WMIConnectionOptions As ConnectionOptions
    'computername, a property setter/getter variable, holds the name
    'of the computer to query WMI information from
    Private m_computername As String 'See Property declarations further down

    'other ManagementObjectSearcher variables are created on
    'the fly so they inherit the properties of WMIScope
    Private WMISearcher As New System.Management.ManagementObjectSearcher
#End Region

#Region "Property declarations"
    ''' <summary>
    ''' Each property runs a fresh query on every read; nothing is cached between reads.
    ''' </summary>
    Public ReadOnly Property SummaryInfo() As ManagementObjectCollection
        Get
            'Only get 1 record
            Return RunQuery("select * from Win32_ComputerSystem")
        End Get
    End Property
    Public ReadOnly Property TimeZoneInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_Timezone")
        End Get
    End Property
    Public ReadOnly Property RAMInfo() As ManagementObjectCollection
        Get
            'Only interested in 1 particular property
            Return RunQuery("select * from Win32_PhysicalMemory")
        End Get
    End Property
    Public ReadOnly Property AvailableMemoryInfo() As ManagementObjectCollection
        Get
            'Only interested in 1 particular property
            Return RunQuery("select * from  Win32_PerfFormattedData_PerfOS_Memory")
        End Get
    End Property
    Public ReadOnly Property BIOSInfo() As ManagementObjectCollection
        Get
            'Only want 1 particular property
            Return RunQuery("select * from Win32_BIOS")
        End Get
    End Property
    Public ReadOnly Property OSInfo() As ManagementObjectCollection
        Get
            'Only get 1 record
            ''Except..you can have multiple OS installed?
            Return RunQuery("select * from Win32_OperatingSystem")
        End Get
    End Property
    Public ReadOnly Property CPUInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_Processor")
        End Get
    End Property
    Public ReadOnly Property DisplayInfo() As ManagementObjectCollection
        Get
            ' Availability 3 means running or full power, so idle or disabled controllers are left
            ' out.
            Return RunQuery("select * from Win32_VideoController Where Availability=3")
        End Get
    End Property
    Public ReadOnly Property MultimediaInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_SoundDevice")
        End Get
    End Property
    Public ReadOnly Property NetworkInfo() As ManagementObjectCollection
        Get
            ' Only adapters with TCP/IP bound and enabled are returned.
            Return RunQuery("select * from Win32_NetworkAdapterConfiguration where IPEnabled=TRUE")
        End Get
    End Property
    Public ReadOnly Property LocalDrivesInfo() As ManagementObjectCollection
        Get
            ' DriveType 3 is a local fixed disk; removable, optical and network drives are
            ' excluded.
            Return RunQuery("select * from Win32_LogicalDisk Where DriveType = 3")
        End Get
    End Property
    Public ReadOnly Property NetworkDrivesInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_MappedLogicalDisk")
        End Get
    End Property
    Public ReadOnly Property CDRomInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_CDROMDrive")
        End Get
    End Property
    Public ReadOnly Property SharesInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_Share")
        End Get
    End Property
    Public ReadOnly Property PrinterInfo() As ManagementObjectCollection
        Get
            Return RunQuery("select * from Win32_Printer")
        End Get
    End Property
    Public ReadOnly Property MappedDrives_LocalMode() As ManagementObjectCollection
        Get
            ' DriveType 4 is a network drive, as seen by the target machine.
            Return RunQuery("select * from Win32_LogicalDisk Where DriveType = 4")
        End Get
    End Property
    ''' <summary>
    ''' The computer's group policies: RSOP_GPO lives only in the RSOP namespaces, so this reads
    ''' root\rsop\computer through GetGPOS.
    ''' </summary>
    Public ReadOnly Property RSOPInfo() As ManagementObjectCollection
        Get
            Return GetGPOS("computer")
        End Get
    End Property
#End Region

#Region "Property setter getter declarations"
    'NB Convert all computernames to a standard case
    'Computernames (and usernames etc)  are not case-sensitive,
    'but some collection objects store the values in case-sensitive
    'fashion, so you could end up with duplicates
    Public Property computername() As String
        Get
            Return m_computername
        End Get
        Set(ByVal Value As String)
            ' Passing Nothing throws here. Uppercasing follows the current culture's casing rules.
            m_computername = Value.ToUpper(CultureInfo.CurrentCulture)
        End Set
    End Property
#End Region

    Public Sub New(ByVal c As String) 'constructor
        ' Only stores the name; no connection is made until SetupWMIConnectionOptions and
        ' TryWMIConnection are called.
        computername = c 'NB This calls the WMIWrapper routine which makes the name uppercase
    End Sub

#Region "Procedures"

    Public Sub SetupWMIConnectionOptions()
        Non_Form_Routines.WriteLog("Checking WMI for " & computername)
        WMIConnectionOptions = New ConnectionOptions
        With WMIConnectionOptions
            ' Lets WMI use privileges held by the connecting account when a class requires them.
            .EnablePrivileges = True
            'By default, WMI works through a DCOM connection
            'On Windows 2000 etc, try running WMI queries with Packet authentication instead of Connect (the default) as it reduces WMI traffic
            '(Found at http://www.msdncasts.com/VideoDetails.aspx?VideoID=86)
            'Unfortunately, some people report that Packet mode doesn't work on Windows 7
            'It may be that something was different about their setup
            If (Environment.OSVersion.Version.Major = 5) AndAlso (Environment.OSVersion.Version.Minor = 0) Then
                Non_Form_Routines.WriteLog("Host machine running Windows 2000. Connect Packet mode being used")
                .Authentication = Management.AuthenticationLevel.Packet
            ElseIf (Environment.OSVersion.Version.Major = 5) AndAlso (Environment.OSVersion.Version.Minor = 1) OrElse (Environment.OSVersion.Version.Major >= 6) Then
                Non_Form_Routines.WriteLog("Host machine running XP or higher. Default Authentication mode being used")
            End If
            'Not yet able to test on Windows 8
            'http://msdn.microsoft.com/en-us/library/aa826699%28VS.85%29.aspx

            'Can't set NetworkAuthentication on the WMI domain if you use alternate credentials
            'If ConnectionOptions Authority is NTLM (i.e. the domain), an error is raised
            If My.Settings.WMIUsingAlternateCredentials = True Then
                If My.Settings.WMILocalAccount = True Then
                    ' Prefixing the target's name makes the account resolve against that machine's
                    ' local accounts, not the domain.
                    .Username = computername & "\" & My.Settings.WMIUserID
                Else
                    .Username = My.Settings.WMIUserID
                End If
                .Password = My.Settings.WMIPassword
                Non_Form_Routines.WriteLog("Using alternate credentials for WMI")
            Else
                ' Empty credentials make WMI connect as the identity of the running process.
                .Impersonation = System.Management.ImpersonationLevel.Impersonate
                .Username = Nothing
                .Password = Nothing
                Non_Form_Routines.WriteLog("Using current user's credentials for WMI")
            End If
        End With

        'Make local computer connections a bit faster
        If computername = My.Computer.Name Then
            With WMIConnectionOptions
                .Impersonation = ImpersonationLevel.Impersonate
                .Username = Nothing
                .Password = Nothing
            End With
        Else 'Update the status bar with a "please wait" message
            NewMainForm.UpdateStatusStripLabel("Attempting to connect to WMI on " & computername & ". Please wait...")
        End If

        ' Credentials and authentication are fixed into the scope here; changing settings later
        ' needs another call to this routine.
        WMIScope = New System.Management.ManagementScope("\\" & computername & "\root\cimv2", WMIConnectionOptions) 'Default namespace
    End Sub

    ''' <summary>
    ''' Returns True only when the scope reports connected. Errors are shown to the user and logged,
    ''' never rethrown.
    ''' </summary>
    Public Function TryWMIConnection() As Boolean
        Dim Connect_OK As Boolean = False
        Try
            WMIScope.Connect()
        Catch MngtEx As ManagementException When MngtEx.ErrorCode = ManagementStatus.AccessDenied
            'NB Windows uses negative numbers for ErrorCodes
            Dim user_name As String = String.Empty 'This is the account the WMI connection will run under
            ' The name shown is the configured alternate user ID when one is set, otherwise the
            ' signed-in Windows user.
            If My.Settings.WMIUserID = String.Empty Then
                user_name = My.User.Name.ToUpper(CultureInfo.CurrentCulture)
            Else
                user_name = My.Settings.WMIUserID.ToUpper(CultureInfo.CurrentCulture)
            End If
            MessageBox.Show(user_name & " has insufficient rights on " & computername, "Access Denied", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Non_Form_Routines.WriteLog("WMI error: Access denied")
        Catch ex As Exception
            Non_Form_Routines.WriteLog("WMI Connection Problem: " & ex.Message)
            MessageBox.Show("WMI Connection Problem: " & ex.Message, "Error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            NewMainForm.UpdateStatusStripLabel("WMI Connection Error!")
            NewMainForm.Cursor = Cursors.Default
        End Try

        ' Decided by IsConnected rather than by the catch blocks, so any failure leaves Connect_OK
        ' False.
        If WMIScope.IsConnected = True Then
            Non_Form_Routines.WriteLog("WMI Connection OK to " & computername)
            NewMainForm.UpdateStatusStripLabel("WMI Connection OK to " & computername)
            Connect_OK = True
        End If
        Return Connect_OK
    End Function

    'ManagementObjectSearcher returns all ManagementObjects meeting the queries criteria as ManagementObjectCollection
    Public Function RunQuery(ByVal QueryText As String) As ManagementObjectCollection
        'Create a new or reuse an existing ManagementClass object
        WMISearcher.Scope = WMIScope
        WMISearcher.Query = New System.Management.SelectQuery(QueryText)
        ' Rows are fetched while the collection is enumerated, so query errors can surface in the
        ' caller's For Each rather than in Get.
        WMISearcher.Options.ReturnImmediately = True
        Return WMISearcher.Get()
    End Function

    ''' <summary>
    ''' The alternate scope stays on the shared searcher until the next call to the first overload
    ''' puts WMIScope back.
    ''' </summary>
    Public Function RunQuery(ByVal QueryText As String, ByVal AlternateScope As ManagementScope) As ManagementObjectCollection
        'NB Different from first overload in that it has an additional ManagementScope as a parameter
        WMISearcher.Scope = AlternateScope
        WMISearcher.Query = New System.Management.SelectQuery(QueryText)
        WMISearcher.Options.ReturnImmediately = True
        Return WMISearcher.Get()
    End Function

    ''' <summary>
    ''' GPOType must be "computer" or "user". Any other value leaves the namespace empty, so the
    ''' scope is the bare \\computer path.
    ''' </summary>
    Public Function GetGPOS(ByVal GPOType As String) As ManagementObjectCollection
        Dim gpo_namespace As String = String.Empty
        Select Case GPOType
            Case "computer" : gpo_namespace = "\root\rsop\computer"
            ' RSOP user namespaces are named by SID with underscores, e.g. S-1-5-21 becomes
            ' S_1_5_21. LoggedUserSID must be set first.
            Case "user" : gpo_namespace = "\root\rsop\user\" & NewMainForm.LoggedUserSID.Replace("-", "_")
        End Select
        Dim rsop_scope As New ManagementScope("\\" & computername & gpo_namespace, WMIConnectionOptions)
        Return RunQuery("select * from RSOP_GPO", rsop_scope)
    End Function

    Public Function GetStartupItems() As ManagementObjectCollection
        ' The query is unfiltered, so startup entries for all users are returned.
        Return RunQuery("Select * from Win32_StartupCommand")
        'Caption
        'Command
        'Description
        'Location
        'User
    End Function

    Public Function GetEventLogs(ByVal log As String) As ManagementObjectCollection
        ' Only the exact, case-sensitive text "All" returns every log.
        If log = "All" Then
            Return RunQuery("select * from Win32_NTEventLogFile")
        Else
            ' Backslashes are doubled before quotes are escaped, so the backslash added before a
            ' quote is not doubled again, e.g. O'Brien becomes O\'Brien. A Nothing log queries an
            ' empty name.
            Dim safe_log As String = If(log, String.Empty).Replace("\", "\\").Replace("'", "\'")
            Return RunQuery("select * from Win32_NTEventLogFile where LogFileName ='" & safe_log & "'")
        End If
    End Function

    ''' <summary>
    ''' BackgroundWorker DoWork handler; the filled DataSet is handed back through e.Result.
    ''' </summary>
    Public Sub GetServices(sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Using ds As DataSet = New DataSet("Services")
            Dim dt_services As DataTable = New DataTable("tbl_Services")
            ds.Tables.Add(dt_services)
            With dt_services
                ' Columns added by name only are String columns, so every WMI value is stored as
                ' text.
                .Columns.Add("Name")
                .Columns.Add("DisplayName")
                .Columns.Add("State")
                .Columns.Add("StartMode")
                .Columns.Add("StartName")
                .Columns.Add("PathName")
                .Columns.Add("Description")
            End With
            For Each objService As Management.ManagementBaseObject In RunQuery("select * from Win32_Service")
                Dim dr As DataRow = dt_services.NewRow
                With dr
                    .Item("Name") = objService("Name")
                    .Item("DisplayName") = objService("DisplayName")
                    .Item("State") = objService("State")
                    .Item("StartMode") = objService("StartMode")
                    .Item("StartName") = objService("StartName")
                    .Item("PathName") = objService("PathName")
                    .Item("Description") = objService("Description")
                End With
                dt_services.Rows.Add(dr)
            Next
            e.Result = ds
        End Using
    End Sub

    Public Sub GetProcesses(sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        'Pass a data table to my background worker
        Using ds As DataSet = New DataSet("Processes")
            Dim dt_processes As DataTable = New DataTable("tbl_Processes")
            ds.Tables.Add(dt_processes)
            With dt_processes.Columns
                .Add("Name")
                .Add("ExecutablePath")
                .Add("ID")
                .Add("WorkingSetSize")
                .Add("PageFileUsage")
            End With
            ' Processes for which WMI returns no executable path, such as the idle process, are
            ' left out.
            For Each objProcess As Management.ManagementBaseObject In RunQuery("select * from Win32_Process Where ExecutablePath <> Null")
                Dim dr As DataRow = dt_processes.NewRow
                With dr
                    .Item("Name") = objProcess("Name")
                    .Item("ExecutablePath") = objProcess("ExecutablePath")
                    .Item("ID") = objProcess("ProcessID")
                    ' Floating division of bytes by 1024, e.g. 1536 becomes 1.5, stored as text. A
                    ' null size gives 0.
                    .Item("WorkingSetSize") = (CLng(objProcess("WorkingSetSize")) / 1024)
                    .Item("PageFileUsage") = (CLng(objProcess("PageFileUsage")) / 1024)
                End With
                dt_processes.Rows.Add(dr)
            Next
            e.Result = ds
        End Using
    End Sub

    Public Sub GetUpdates(sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Using ds As DataSet = New DataSet("Updates")
            Dim dt_updates As DataTable = New DataTable("tbl_Updates")
            ds.Tables.Add(dt_updates)
            With dt_updates.Columns
                .Add("Description")
                .Add("HotfixID")
                .Add("InstalledOn")
            End With
            For Each objUpdate As Management.ManagementBaseObject In RunQuery("select * from Win32_QuickFixEngineering Where HotFixID <> 'File 1'")
                Dim dr As DataRow = dt_updates.NewRow()
                With dr
                    'null values can result in .net assigning a value that can't be converted by excel
                    .Item("Description") = If(String.IsNullOrEmpty(CType(objUpdate("Description"), String)) = True, "N/A", CType(objUpdate("Description"), String))
                    If String.IsNullOrEmpty(CType(objUpdate("InstalledOn"), String)) = True Then
                        .Item("InstalledOn") = "N/A"
                    Else
                        Dim dtstring As String = CType(objUpdate("InstalledOn"), String)
                        Dim dtdate As Date
                        Dim Date_OK As Boolean = True
                        Try
                            ' The text is read month-first under en-US rules and rewritten
                            ' day-first. Text that fails to parse is kept as it came.
                            dtdate = Date.Parse(dtstring, System.Globalization.CultureInfo.GetCultureInfo("en-us"))
                        Catch ex As Exception
                            Date_OK = False
                        End Try
                        ' "/" in a custom format is replaced by the current culture's date
                        ' separator.
                        If Date_OK = True Then .Item("InstalledOn") = dtdate.ToString("dd/MM/yyyy") Else .Item("InstalledOn") = dtstring
                    End If
                    .Item("HotfixID") = CType(objUpdate("HotfixID"), String)
                End With
                dt_updates.Rows.Add(dr)
            Next
            e.Result = ds
        End Using
    End Sub

    Public Sub GetEnvironmentVars(sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Using ds As DataSet = New DataSet("EnvironmentVars")
            Dim dt_Env As DataTable = New DataTable("tbl_EnvironmentVars")
            ds.Tables.Add(dt_Env)
            With dt_Env.Columns
                .Add("Name")
                .Add("VariableValue")
                .Add("UserName")
                .Add("SystemVariable")
            End With
            For Each objEnv As Management.ManagementBaseObject In RunQuery("select * from Win32_Environment")
                Dim dr As DataRow = dt_Env.NewRow()
                With dr
                    .Item("Name") = objEnv("Name")
                    .Item("VariableValue") = objEnv("VariableValue")
                    .Item("UserName") = objEnv("UserName")
                    .Item("SystemVariable") = objEnv("SystemVariable")
                End With
                dt_Env.Rows.Add(dr)
            Next
            e.Result = ds
        End Using
    End Sub

    Public Sub GetCodecs(sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs)
        Using ds As DataSet = New DataSet("Codecs")
            Dim dt_codecs As DataTable = New DataTable("tbl_Codecs")
            ds.Tables.Add(dt_codecs)
            With dt_codecs.Columns
                .Add("Path")
                .Add("Version")
                .Add("Description")
                .Add("Group")
                .Add("InstallDate")
            End With
            For Each objCodec As Management.ManagementBaseObject In RunQuery("select * from Win32_CodecFile")
                Dim dr As DataRow = dt_codecs.NewRow()
                With dr
                    ' FileName has no extension, so both are joined, e.g. "msacm32" and "drv" give
                    ' "msacm32.drv".
                    .Item("Path") = CType(objCodec("FileName"), String) & "." & CType(objCodec("Extension"), String)
                    .Item("Version") = objCodec("Version")
                    .Item("Description") = objCodec("Description")
                    .Item("Group") = objCodec("Group")
                    ' InstallDate arrives as a DMTF datetime string. ToDateTime gives a local
                    ' Date, which CType then renders in the current culture's format.
                    .Item("InstallDate") = CType(System.Management.ManagementDateTimeConverter.ToDateTime(CType(objCodec("InstallDate"), String)), String)
                End With
                dt_codecs.Rows.Add(dr)
            Next
            e.Result = ds
        End Using
    End Sub
#End Region
End Class
