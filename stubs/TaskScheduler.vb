' Stand-in for Microsoft.Win32.TaskScheduler (its TaskService can't start under Mono here): tasks are
' registered into the target machine's XML data as <ScheduledTask>, and read back from it.
Imports ManagePC.Stubs

Namespace Microsoft.Win32.TaskScheduler

    <Flags()> Public Enum DaysOfTheWeek As Short
        Sunday = 1
        Monday = 2
        Tuesday = 4
        Wednesday = 8
        Thursday = 16
        Friday = 32
        Saturday = 64
        AllDays = 127
    End Enum

    <Flags()> Public Enum MonthsOfTheYear As Short
        January = 1
        February = 2
        March = 4
        April = 8
        May = 16
        June = 32
        July = 64
        August = 128
        September = 256
        October = 512
        November = 1024
        December = 2048
        AllMonths = 4095
    End Enum

    <Flags()> Public Enum WhichWeek As Short
        FirstWeek = 1
        SecondWeek = 2
        ThirdWeek = 4
        FourthWeek = 8
        LastWeek = 16
        AllWeeks = 31
    End Enum

    Public Enum TaskCreation
        Create = 2
        Update = 4
        CreateOrUpdate = 6
    End Enum

    Public Enum TaskLogonType
        None = 0
        Password = 1
        S4U = 2
        InteractiveToken = 3
        Group = 4
        ServiceAccount = 5
        InteractiveTokenOrPassword = 6
    End Enum

    Public Class TaskService
        Implements IDisposable
        Friend ReadOnly Machine As XElement

        Public Sub New(ByVal targetServer As String)
            Machine = StubData.Machine(targetServer)
            If Machine Is Nothing Then Throw New Global.System.Runtime.InteropServices.COMException("The RPC server is unavailable. (Exception from HRESULT: 0x800706BA)")
        End Sub

        Public Function NewTask() As TaskDefinition
            Return New TaskDefinition()
        End Function

        Public ReadOnly Property RootFolder() As TaskFolder
            Get
                Return New TaskFolder(Me)
            End Get
        End Property

        Public Sub Dispose() Implements IDisposable.Dispose
        End Sub
    End Class

    Public Class TaskFolder
        Private ReadOnly _service As TaskService
        Friend Sub New(ByVal service As TaskService)
            _service = service
        End Sub

        Public Function RegisterTaskDefinition(ByVal path As String, ByVal definition As TaskDefinition) As Task
            Return RegisterTaskDefinition(path, definition, TaskCreation.CreateOrUpdate, Nothing, Nothing, definition.Principal.LogonType, Nothing)
        End Function

        Public Function RegisterTaskDefinition(ByVal path As String, ByVal definition As TaskDefinition, ByVal createType As TaskCreation, ByVal userId As String,
                                               Optional ByVal password As String = Nothing, Optional ByVal logonType As TaskLogonType = TaskLogonType.S4U,
                                               Optional ByVal sddl As String = Nothing) As Task
            ' Only this one rule is checked here, whereas the Task Scheduler service also rejects
            ' other invalid definitions.
            If definition.Settings.DeleteExpiredTaskAfter > TimeSpan.Zero AndAlso definition.Triggers.All(Function(t) t.EndBoundary = DateTime.MaxValue) Then
                Throw New Global.System.Runtime.InteropServices.COMException("The task XML contains a value which is incorrectly formatted or out of range. (Exception from HRESULT: 0x80041318)")
            End If
            Dim existing = Tasks.Find(path)
            If existing IsNot Nothing Then
                If (createType And TaskCreation.Update) = 0 Then Throw New ArgumentException("The task already exists.")
                existing.Remove()
            ElseIf (createType And TaskCreation.Create) = 0 Then
                Throw New IO.FileNotFoundException("The task does not exist.")
            End If
            ' Password and sddl are ignored here, and only the user and logon type are stored,
            ' whereas the library passes them to the Task Scheduler service, which checks the
            ' credentials.
            definition.Principal.UserId = userId
            definition.Principal.LogonType = logonType
            _service.Machine.Add(definition.ToXml(path))
            StubData.Save(_service.Machine)
            Return Tasks(path)
        End Function

        Public ReadOnly Property Tasks() As TaskCollection
            Get
                Return New TaskCollection(_service.Machine)
            End Get
        End Property
    End Class

    Public Class TaskCollection
        Private ReadOnly _machine As XElement
        Friend Sub New(ByVal machine As XElement)
            _machine = machine
        End Sub
        Friend Function Find(ByVal name As String) As XElement
            Return _machine.Elements("ScheduledTask").FirstOrDefault(Function(t) String.Equals(CStr(t.Attribute("Name")), name, StringComparison.OrdinalIgnoreCase))
        End Function
        Default Public ReadOnly Property Item(ByVal name As String) As Task
            Get
                Dim t = Find(name)
                Return If(t Is Nothing, Nothing, New Task(t))
            End Get
        End Property
    End Class

    Public Class Task
        Public ReadOnly Property Name As String
        Public ReadOnly Property Definition As TaskDefinition
        Friend Sub New(ByVal data As XElement)
            ' Name is the whole path given at registration, folders included, whereas the
            ' library's Task.Name is only the last part of the path.
            Name = CStr(data.Attribute("Name"))
            Definition = TaskDefinition.FromXml(data)
        End Sub

        ''' <summary>The first time after now at which a trigger fires, or DateTime.MinValue for never.</summary>
        Public ReadOnly Property NextRunTime() As DateTime
            Get
                Dim times = Definition.Triggers.Select(Function(t) t.NextTime(DateTime.Now)).Where(Function(d) d <> DateTime.MinValue).ToList()
                Return If(times.Count = 0, DateTime.MinValue, times.Min())
            End Get
        End Property
    End Class

    Public Class RegistrationInfo
        Public Property Description As String
    End Class

    Public Class TaskPrincipal
        Public Property UserId As String
        Public Property LogonType As TaskLogonType = TaskLogonType.S4U
    End Class

    Public Class IdleSettings
        Public Property StopOnIdleEnd As Boolean = True
        Public Property RestartOnIdle As Boolean
        Public Property IdleDuration As TimeSpan = TimeSpan.FromMinutes(10)
        Public Property WaitTimeout As TimeSpan = TimeSpan.FromHours(1)
    End Class

    Public Class TaskSettings
        Public Property DeleteExpiredTaskAfter As TimeSpan
        Public Property ExecutionTimeLimit As TimeSpan = TimeSpan.FromHours(72)
        Public Property DisallowStartIfOnBatteries As Boolean = True
        Public Property StopIfGoingOnBatteries As Boolean = True
        Public Property RunOnlyIfNetworkAvailable As Boolean
        Public Property WakeToRun As Boolean
        Public Property RunOnlyIfIdle As Boolean
        Public Property RunOnlyIfLoggedOn As Boolean
        Public ReadOnly Property IdleSettings As New IdleSettings
    End Class

    Public MustInherit Class Action
    End Class

    Public Class ExecAction
        Inherits Action
        Public Property Path As String
        Public Property Arguments As String
        Public Property WorkingDirectory As String
        Public Sub New(ByVal path As String, Optional ByVal arguments As String = Nothing, Optional ByVal workingDirectory As String = Nothing)
            Me.Path = path
            Me.Arguments = arguments
            Me.WorkingDirectory = workingDirectory
        End Sub
        ''' <summary>The command line: the program, then its arguments.</summary>
        Public Overrides Function ToString() As String
            Return Path & If(String.IsNullOrEmpty(Arguments), String.Empty, " " & Arguments)
        End Function
    End Class

    Public MustInherit Class Trigger
        Public Property StartBoundary As DateTime = DateTime.Now
        Public Property EndBoundary As DateTime = DateTime.MaxValue

        ''' <summary>Whether the trigger fires on the given day, at StartBoundary's time of day.</summary>
        Friend MustOverride Function FiresOn(ByVal day As DateTime) As Boolean

        Friend Function NextTime(ByVal after As DateTime) As DateTime
            Dim day = If(after > StartBoundary, after, StartBoundary).Date
            ' The search stops 3000 days after the start day and then gives DateTime.MinValue,
            ' whereas the library asks the Task Scheduler service for the next run time.
            For i = 0 To 3000
                Dim t = day.AddDays(i) + StartBoundary.TimeOfDay
                If t > EndBoundary Then Exit For
                If t >= after AndAlso t >= StartBoundary AndAlso FiresOn(t.Date) Then Return t
            Next
            Return DateTime.MinValue
        End Function

        Protected Shared Function DayFlag(ByVal day As DateTime) As DaysOfTheWeek
            Return CType(1 << CInt(day.DayOfWeek), DaysOfTheWeek)
        End Function

        Protected Shared Function MonthFlag(ByVal day As DateTime) As MonthsOfTheYear
            Return CType(1 << (day.Month - 1), MonthsOfTheYear)
        End Function
    End Class

    Public Class TimeTrigger
        Inherits Trigger
        Friend Overrides Function FiresOn(ByVal day As DateTime) As Boolean
            Return day = StartBoundary.Date
        End Function
    End Class

    Public Class DailyTrigger
        Inherits Trigger
        Public Property DaysInterval As Short
        Friend Sub New()
        End Sub
        Public Sub New(ByVal daysInterval As Short)
            Me.DaysInterval = daysInterval
        End Sub
        Friend Overrides Function FiresOn(ByVal day As DateTime) As Boolean
            Return (day - StartBoundary.Date).Days Mod Math.Max(DaysInterval, 1S) = 0
        End Function
    End Class

    Public Class WeeklyTrigger
        Inherits Trigger
        Public Property DaysOfWeek As DaysOfTheWeek
        Public Property WeeksInterval As Short
        Friend Sub New()
        End Sub
        Public Sub New(ByVal daysOfWeek As DaysOfTheWeek, ByVal weeksInterval As Short)
            Me.DaysOfWeek = daysOfWeek
            Me.WeeksInterval = weeksInterval
        End Sub
        Friend Overrides Function FiresOn(ByVal day As DateTime) As Boolean
            Dim weeks = (day.AddDays(-CInt(day.DayOfWeek)) - StartBoundary.Date.AddDays(-CInt(StartBoundary.DayOfWeek))).Days \ 7
            Return (DaysOfWeek And DayFlag(day)) <> 0 AndAlso weeks Mod Math.Max(WeeksInterval, 1S) = 0
        End Function
    End Class

    Public Class MonthlyTrigger
        Inherits Trigger
        Public Property DaysOfMonth As Integer()
        Public Property MonthsOfYear As MonthsOfTheYear
        Friend Sub New()
        End Sub
        Public Sub New(ByVal dayOfMonth As Integer, ByVal monthsOfYear As MonthsOfTheYear)
            DaysOfMonth = {dayOfMonth}
            Me.MonthsOfYear = monthsOfYear
        End Sub
        Friend Overrides Function FiresOn(ByVal day As DateTime) As Boolean
            Return (MonthsOfYear And MonthFlag(day)) <> 0 AndAlso DaysOfMonth.Contains(day.Day)
        End Function
    End Class

    Public Class MonthlyDOWTrigger
        Inherits Trigger
        Public Property DaysOfWeek As DaysOfTheWeek
        Public Property MonthsOfYear As MonthsOfTheYear
        Public Property WeeksOfMonth As WhichWeek
        Friend Sub New()
        End Sub
        Public Sub New(ByVal daysOfWeek As DaysOfTheWeek, ByVal monthsOfYear As MonthsOfTheYear, ByVal weeksOfMonth As WhichWeek)
            Me.DaysOfWeek = daysOfWeek
            Me.MonthsOfYear = monthsOfYear
            Me.WeeksOfMonth = weeksOfMonth
        End Sub
        Friend Overrides Function FiresOn(ByVal day As DateTime) As Boolean
            Dim week = CType(1 << ((day.Day - 1) \ 7), WhichWeek)
            Dim last = day.Day + 7 > DateTime.DaysInMonth(day.Year, day.Month)
            Return (MonthsOfYear And MonthFlag(day)) <> 0 AndAlso (DaysOfWeek And DayFlag(day)) <> 0 AndAlso
                ((WeeksOfMonth And week) <> 0 OrElse (last AndAlso (WeeksOfMonth And WhichWeek.LastWeek) <> 0))
        End Function
    End Class

    Public Class TriggerCollection
        Inherits List(Of Trigger)
    End Class

    Public Class ActionCollection
        Inherits List(Of Action)
    End Class

    Public Class TaskDefinition
        Public ReadOnly Property RegistrationInfo As New RegistrationInfo
        Public ReadOnly Property Triggers As New TriggerCollection
        Public ReadOnly Property Actions As New ActionCollection
        Public ReadOnly Property Principal As New TaskPrincipal
        Public ReadOnly Property Settings As New TaskSettings

        Private Shared Function Props(ByVal o As Object) As IEnumerable(Of XAttribute)
            Return o.GetType().GetProperties().Where(Function(p) p.CanWrite).Select(Function(p) New XAttribute(p.Name, If(p.GetValue(o, Nothing), String.Empty)))
        End Function

        Private Shared Sub Load(ByVal o As Object, ByVal e As XElement)
            For Each p In o.GetType().GetProperties().Where(Function(x) x.CanWrite)
                Dim a = e.Attribute(p.Name)
                If a Is Nothing OrElse a.Value = String.Empty Then Continue For
                Dim t = p.PropertyType
                Dim v As Object
                If t.IsEnum Then
                    v = [Enum].Parse(t, a.Value)
                ElseIf t Is GetType(Integer()) Then
                    v = a.Value.Split(" "c).Select(Function(s) Integer.Parse(s)).ToArray()
                ElseIf t Is GetType(TimeSpan) Then
                    v = Xml.XmlConvert.ToTimeSpan(a.Value)
                ElseIf t Is GetType(DateTime) Then
                    v = Xml.XmlConvert.ToDateTime(a.Value, Xml.XmlDateTimeSerializationMode.RoundtripKind)
                Else
                    v = Convert.ChangeType(a.Value, t, Globalization.CultureInfo.InvariantCulture)
                End If
                p.SetValue(o, v, Nothing)
            Next
        End Sub

        Friend Function ToXml(ByVal name As String) As XElement
            Return New XElement("ScheduledTask", New XAttribute("Name", name),
                New XElement("RegistrationInfo", Props(RegistrationInfo)), New XElement("Principal", Props(Principal)),
                New XElement("Settings", Props(Settings)), New XElement("IdleSettings", Props(Settings.IdleSettings)),
                Actions.Select(Function(a) New XElement("ExecAction", Props(a))),
                Triggers.Select(Function(t) New XElement(t.GetType().Name, Props(t).Select(Function(a) TriggerAttribute(t, a)))))
        End Function

        ''' <summary>The days of a month are written as "1 15".</summary>
        Private Shared Function TriggerAttribute(ByVal t As Trigger, ByVal a As XAttribute) As XAttribute
            If TypeOf t Is MonthlyTrigger AndAlso a.Name.LocalName = "DaysOfMonth" Then Return New XAttribute(a.Name, String.Join(" ", DirectCast(t, MonthlyTrigger).DaysOfMonth))
            Return a
        End Function

        Friend Shared Function FromXml(ByVal e As XElement) As TaskDefinition
            Dim d As New TaskDefinition()
            Load(d.RegistrationInfo, e.Element("RegistrationInfo"))
            Load(d.Principal, e.Element("Principal"))
            Load(d.Settings, e.Element("Settings"))
            Load(d.Settings.IdleSettings, e.Element("IdleSettings"))
            For Each a In e.Elements("ExecAction")
                d.Actions.Add(New ExecAction(CStr(a.Attribute("Path")), CStr(a.Attribute("Arguments")), CStr(a.Attribute("WorkingDirectory"))))
            Next
            For Each t In e.Elements().Where(Function(x) x.Name.LocalName.EndsWith("Trigger"))
                Dim trigger = DirectCast(Activator.CreateInstance(Type.GetType("Microsoft.Win32.TaskScheduler." & t.Name.LocalName), True), Trigger)
                Load(trigger, t)
                d.Triggers.Add(trigger)
            Next
            Return d
        End Function
    End Class
End Namespace
