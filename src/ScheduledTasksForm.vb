' Builds and registers a Windows scheduled task on the computer named by
' NewMainForm.ComputerBeingScanned from the choices on this form, then reads the task back and
' lists its properties. The create button's handler checks the required fields, copies each run
' condition into the TaskDefinition, and records each choice in a bln_ field. It then calls one of
' the Create…Task routines to add a trigger. Those routines set bln_taskConfigured, and the task
' is registered only when that flag is True. The remaining handlers enable or disable controls so
' that only the fields for the chosen schedule type can be edited.
Imports Microsoft.Win32.TaskScheduler

Public Class ScheduledTasksForm

    ''' <summary>
    ''' Holds the combined day-of-week flags and is shared by GetDaysOfTheWeek, CreateWeeklyTask and
    ''' CreateMonthlyTask; the value stays in the field between clicks.
    ''' </summary>
    Dim DOW As DaysOfTheWeek

    ''' <summary>
    ''' Opened fresh on each click of the create button and disposed before that handler returns.
    ''' </summary>
    Dim ts As TaskService
    ''' <summary>
    ''' Reset to False at the start of every click and set True only by a Create…Task routine that
    ''' has added a trigger; registration is skipped while it is False.
    ''' </summary>
    Dim bln_taskConfigured As Boolean
    ''' <summary>
    ''' These flags copy the checkbox choices so GetScheduleTasks can list them; they record what
    ''' was asked for and are not read back from the registered task.
    ''' </summary>
    Dim bln_DeleteWhenDone As Boolean
    Dim bln_DontStartIfOnBatteries As Boolean
    Dim bln_KillIfGoingOnBatteries As Boolean
    Dim bln_KillOnIdleEnd As Boolean
    Dim bln_RunIfConnectedToInternet As Boolean
    Dim bln_Interactive As Boolean
    Dim bln_RunOnlyIfDocked As Boolean
    Dim bln_SystemRequired As Boolean
    Dim bln_RestartOnIdleResume As Boolean
    Dim bln_StartOnlyIfIdle As Boolean



    ''' <summary>
    ''' Sets the caption and icon, gives both monthly lists a starting selection, prefills the
    ''' run-as account with the current principal's name and sizes the output columns.
    ''' </summary>
    Private Sub ScheduledTasksForm_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        With Me

            .Text = "Create Scheduled Task on " & NewMainForm.ComputerBeingScanned
            .Icon = My.Resources.ManagePC

            .cmb_WhichDay.SelectedIndex = 0
            .cmb_WhichWeek.SelectedIndex = 0
            'Initialise listview columns and set width to fill form
            .lv_Output.Columns.Add("Property")
            .lv_Output.Columns.Add("Value")
            .txt_ID.Text = My.User.CurrentPrincipal.Identity.Name
        End With

        For Each col As ColumnHeader In lv_Output.Columns
            ' A width of -2 tells a ListView column to size to its header text, and the last
            ' column fills the remaining width.
            col.Width = -2
        Next

    End Sub

#Region "Main Routine"

    ''' <summary>
    ''' Validates the input, builds a TaskDefinition from the form, adds one trigger for the chosen
    ''' schedule type, registers the task in the root folder and then calls GetScheduleTasks to show
    ''' it; every exit path first disposes ts, once created, and ends any impersonation.
    ''' </summary>
    Private Sub btn_CreateTask_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_CreateTask.Click

        Dim user As AliasAccount = Nothing

        'If alternate credentials are set in MySettings, impersonate that account
        If My.Settings.WMIUserID <> String.Empty Then
            WriteLog("Using Impersonation for " & My.Settings.WMIUserID)
            ' If impersonation fails, the error is shown and task creation carries on without
            ' stopping.
            Try
                user = New AliasAccount(My.Settings.WMIUserID, My.Settings.WMIPassword)
                user.BeginImpersonation()
            Catch ex As Exception
                ShowError(ex.Message)
            End Try
        End If

        Try
            WriteLog("Initialising TaskScheduler")
            ' Connects to the task scheduler of the scanned computer; if that fails, no task can
            ' be built, so the handler ends impersonation and returns.
            ts = New TaskService(NewMainForm.ComputerBeingScanned)
        Catch ex As Exception
            ShowError(ex.Message)
            If user IsNot Nothing Then user.EndImpersonation()
            Exit Sub
        End Try
        ' The definition is created before validation and is simply abandoned on any early exit.
        Dim td As TaskDefinition = ts.NewTask

        bln_taskConfigured = False

        'There's not much point continuing unless these fields are filled in....
        If String.IsNullOrEmpty(txt_Description.Text) Or String.IsNullOrEmpty(txt_CommandToRun.Text) Then
            MessageBox.Show("You must enter something in the Task Description AND Task Command fields.", "Incomplete configuration", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            txt_Description.Focus()
            ts.Dispose()
            If user IsNot Nothing Then user.EndImpersonation()
            Exit Sub
        End If

        td.RegistrationInfo.Description = txt_Description.Text

        Dim strPassword As String
        Dim strID As String
        If Not chk_RunAsSystem.Checked Then

            'Make sure that the account info has been entered if Run as system isn't checked
            If txt_ID.Text = String.Empty OrElse txt_Password.Text = String.Empty AndAlso txt_PasswordConfirm.Text = String.Empty Then
                MessageBox.Show("You must enter a user account and password for the Scheduled Task.", "Incomplete account information", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tc_TaskSettings.SelectedTab = tp_Accountsetting
                ts.Dispose()
                If user IsNot Nothing Then user.EndImpersonation()
                Exit Sub
            End If


            If txt_Password.Text <> txt_PasswordConfirm.Text Then
                MessageBox.Show("The passwords do not match.", "Password confirmation error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                tc_TaskSettings.SelectedTab = tp_Accountsetting
                ts.Dispose()
                If user IsNot Nothing Then user.EndImpersonation()
                Exit Sub
            End If

            ' strID and strPassword are assigned only on this path and are read only in the
            ' non-SYSTEM registration branches.
            strID = txt_ID.Text
            strPassword = txt_Password.Text

        End If 'If not Run as system

        td.Settings.IdleSettings.StopOnIdleEnd = chk_KillonIdleEnd.Checked
        bln_KillOnIdleEnd = chk_KillonIdleEnd.Checked

        ' Sets a one-minute delay between the task expiring and its deletion; when the box is
        ' unchecked the library default stays.
        If chk_deleteifnotscheduled.Checked Then
            td.Settings.DeleteExpiredTaskAfter = TimeSpan.FromMinutes(1)
        End If
        bln_DeleteWhenDone = chk_deleteifnotscheduled.Checked

        td.Settings.DisallowStartIfOnBatteries = chk_NoStartOnBatteries.Checked
        bln_DontStartIfOnBatteries = chk_NoStartOnBatteries.Checked

        td.Settings.StopIfGoingOnBatteries = chk_StopIfGoingToBatteries.Checked
        bln_KillIfGoingOnBatteries = chk_StopIfGoingToBatteries.Checked

        td.Settings.RunOnlyIfNetworkAvailable = chk_RunOnlyInternet.Checked
        bln_RunIfConnectedToInternet = chk_RunOnlyInternet.Checked

        ' Task Scheduler 2.0 has no docking condition, so the docked choice is only listed.
        bln_RunOnlyIfDocked = chk_RunIfDocked.Checked

        td.Settings.WakeToRun = chk_WakeComputer.Checked
        bln_SystemRequired = chk_WakeComputer.Checked

        td.Settings.IdleSettings.RestartOnIdle = chk_RestartOnIdleResume.Checked
        bln_RestartOnIdleResume = chk_RestartOnIdleResume.Checked

        ' Idle settings are written only when the box is checked; for example, 10 and 60 in the
        ' two spinners give a 10-minute idle duration and a 60-minute wait timeout.
        If chk_OnlyifIdle.Checked Then
            td.Settings.RunOnlyIfIdle = True
            td.Settings.IdleSettings.IdleDuration = TimeSpan.FromMinutes(Convert.ToInt16(numUD_IdleTime.Value))
            td.Settings.IdleSettings.WaitTimeout = TimeSpan.FromMinutes(Convert.ToInt16(NumUD_WaitForIdle.Value))
        End If
        bln_StartOnlyIfIdle = chk_OnlyifIdle.Checked

        ' The interactive choice is not stored in the definition here; it decides the logon type
        ' used at registration.
        bln_Interactive = chk_Interactive.Checked
        ' Hours and minutes become the time limit; for example, 2 and 30 give a limit of 2:30:00.
        td.Settings.ExecutionTimeLimit = New TimeSpan(Convert.ToInt32(NumUD_MaxHours.Value), Convert.ToInt32(NumUd_maxMinutes.Value), 0)

        'Run the task command....
        WriteLog("Adding scheduled task actions")

        ' Parameters go to the action as a separate argument string rather than being appended to
        ' the command path.
        If Not String.IsNullOrEmpty(txt_TaskParameters.Text) Then
            td.Actions.Add(New ExecAction(txt_CommandToRun.Text, txt_TaskParameters.Text))
        Else
            td.Actions.Add(New ExecAction(txt_CommandToRun.Text))
        End If

        Dim rb As RadioButton = GetSelectedRadioButton(gb_TaskType)
        ' Dispatch depends on the radio button caption; a caption outside these four adds no
        ' trigger, bln_taskConfigured stays False, and nothing is registered.
        Select Case rb.Text
            Case "Daily"
                'Create the daily trigger and add it to the task
                CreateDailyTask(td)
            Case "Weekly"
                'Create the weekly trigger and add it to the task
                CreateWeeklyTask(td)
            Case "Monthly"
                'Create the monthly trigger and add it to the task
                CreateMonthlyTask(td)
            Case "Once"
                'Create the Run once task
                CreateRunOnceTask(td)
        End Select

        If bln_taskConfigured Then
            Try
                If chk_RunAsSystem.Checked Then
                    WriteLog("Task will run as SYSTEM")
                    ' The task name is the description text, so CreateOrUpdate replaces any
                    ' existing task with that name; SYSTEM runs as a service account with no
                    ' password.
                    ts.RootFolder.RegisterTaskDefinition(txt_Description.Text, td, TaskCreation.CreateOrUpdate, "SYSTEM", Nothing, TaskLogonType.ServiceAccount, Nothing)
                Else
                    'Use specified credentials
                    If bln_Interactive Then
                        ' RunOnlyIfLoggedOn is set before registration so it is saved with the
                        ' task.
                        td.Settings.RunOnlyIfLoggedOn = True
                        WriteLog("Task will run interactively as " & txt_ID.Text)
                        ts.RootFolder.RegisterTaskDefinition(txt_Description.Text, td, TaskCreation.CreateOrUpdate, strID, strPassword, TaskLogonType.InteractiveToken, Nothing)
                    Else
                        WriteLog("Task will run non-interactively as " & txt_ID.Text)
                        td.Settings.RunOnlyIfLoggedOn = False
                        ' Password logon stores the credentials with the task so it can run when
                        ' the user is not logged on.
                        ts.RootFolder.RegisterTaskDefinition(txt_Description.Text, td, TaskCreation.CreateOrUpdate, strID, strPassword, TaskLogonType.Password, Nothing)
                    End If
                End If

                ' Only a registered task can be read back.
                GetScheduleTasks(td)
            Catch ex As Exception
                ' A failure in either registration or the read-back is shown here, and ts is still
                ' disposed below.
                ShowError(ex.Message)
            End Try

        End If

        'Dispose of the TaskScheduler handle.
        ts.Dispose()

        Try
            WriteLog("Trying to end impersonation")
            user.EndImpersonation()
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "Task Configuration Subs"

    ''' <summary>
    ''' The date comes from one picker and the time from another, seconds included; a start date
    ''' with a time of 14:35:50 gives that day at 14:35:50.
    ''' </summary>
    Private Sub CreateRunOnceTask(ByVal t As TaskDefinition)
        WriteLog("Creating RunOnce task " & t.RegistrationInfo.Description)
        Dim runOnceTrigger = New TimeTrigger()
        With runOnceTrigger
            .StartBoundary = New Date(dtp_SchTaskStart.Value.Year, dtp_SchTaskStart.Value.Month, dtp_SchTaskStart.Value.Day, _
                                      dtp_StartTime.Value.Hour, dtp_StartTime.Value.Minute, dtp_StartTime.Value.Second)
        End With

        t.Triggers.Add(runOnceTrigger)
        bln_taskConfigured = True
    End Sub

    Private Sub CreateDailyTask(ByVal t As TaskDefinition)
        WriteLog("Creating Daily task " & t.RegistrationInfo.Description)
        ' The start keeps only hours and minutes, so 14:35:50 becomes 14:35:00; DaysInterval then
        ' replaces the 1 passed to the constructor.
        Dim DailyTrigger = New DailyTrigger(1)
        With DailyTrigger
            .StartBoundary = dtp_SchTaskStart.Value.Date + TimeSpan.FromHours(dtp_StartTime.Value.Hour) + TimeSpan.FromMinutes(dtp_StartTime.Value.Minute)
            .DaysInterval = Convert.ToInt16(NumUD_DayInterval.Value)
            ' An end boundary is set only while the end picker is enabled, which
            ' chk_EndDate_CheckedChanged controls.
            If dtp_SchTaskEnd.Enabled = True Then
                .EndBoundary = dtp_SchTaskEnd.Value
            End If
        End With
        t.Triggers.Add(DailyTrigger)
        bln_taskConfigured = True

    End Sub

    Private Sub CreateWeeklyTask(ByVal t As TaskDefinition)
        WriteLog("Creating Weekly task " & t.RegistrationInfo.Description)

        ' The constructor arguments are placeholders; the days and interval are replaced below
        ' when at least one day is checked.
        Dim WeeklyTrigger = New WeeklyTrigger(DaysOfTheWeek.Sunday, 1)
        GetDaysOfTheWeek()
        ' Zero means no weekday box is checked, so a warning is shown and no trigger is added.
        If DOW > 0 Then
            With WeeklyTrigger
                .StartBoundary = dtp_SchTaskStart.Value.Date + TimeSpan.FromHours(dtp_StartTime.Value.Hour) + TimeSpan.FromMinutes((dtp_StartTime.Value.Minute))
                .DaysOfWeek = DOW
                .WeeksInterval = Convert.ToInt16(NumUD_WeekInterval.Value)
                If dtp_SchTaskEnd.Enabled = True Then
                    .EndBoundary = dtp_SchTaskEnd.Value
                End If
            End With
            t.Triggers.Add(WeeklyTrigger)
            bln_taskConfigured = True
        Else
            MessageBox.Show("You must select at least one weekday.", "Configuration error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
            bln_taskConfigured = False
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds DOW from zero and also returns it; CreateWeeklyTask reads the field rather than the
    ''' return value.
    ''' </summary>
    Private Function GetDaysOfTheWeek() As DaysOfTheWeek

        DOW = 0

        With Me
            If .cb_Mon.Checked Then
                ' Each checked box ORs in its flag, so Monday and Friday checked give Monday Or
                ' Friday, and the trigger fires on both days.
                DOW = DOW Or DaysOfTheWeek.Monday
            End If
            If .cb_Tue.Checked Then
                DOW = DOW Or DaysOfTheWeek.Tuesday
            End If
            If .Cb_Wed.Checked Then
                DOW = DOW Or DaysOfTheWeek.Wednesday
            End If
            If .cb_Thu.Checked Then
                DOW = DOW Or DaysOfTheWeek.Thursday
            End If
            If .Cb_Fri.Checked Then
                DOW = DOW Or DaysOfTheWeek.Friday
            End If
            If .Cb_Sat.Checked Then
                DOW = DOW Or DaysOfTheWeek.Saturday
            End If
            If .cb_Sun.Checked Then
                DOW = DOW Or DaysOfTheWeek.Sunday
            End If
        End With

        Return DOW

    End Function

    ''' <summary>
    ''' Either fires on a weekday in a chosen week of the month, for example the last Friday, or on
    ''' numbered days of the month, in both cases limited to the checked months.
    ''' </summary>
    Private Sub CreateMonthlyTask(ByVal t As TaskDefinition)
        WriteLog("Creating Monthly task " & t.RegistrationInfo.Description)
        Dim weekOfMonth As WhichWeek
        If rb_WhichWeek.Checked Then
            ' The day name is mapped to a single flag; text that matches no case leaves DOW
            ' holding whatever value it already had.
            Dim whichDay As String = cmb_WhichDay.Text
            Select Case whichDay
                Case "Monday"
                    DOW = DaysOfTheWeek.Monday
                Case "Tuesday"
                    DOW = DaysOfTheWeek.Tuesday
                Case "Wednesday"
                    DOW = DaysOfTheWeek.Wednesday
                Case "Thursday"
                    DOW = DaysOfTheWeek.Thursday
                Case "Friday"
                    DOW = DaysOfTheWeek.Friday
                Case "Saturday"
                    DOW = DaysOfTheWeek.Saturday
                Case "Sunday"
                    DOW = DaysOfTheWeek.Sunday
            End Select

            ' The week text is lower-cased so that letter case does not matter; text that matches
            ' no case leaves weekOfMonth at its default of zero.
            Select Case cmb_WhichWeek.Text.ToLower
                Case "first"
                    weekOfMonth = WhichWeek.FirstWeek
                Case "second"
                    weekOfMonth = WhichWeek.SecondWeek
                Case "third"
                    weekOfMonth = WhichWeek.ThirdWeek
                Case "fourth"
                    weekOfMonth = WhichWeek.FourthWeek
                Case "last"
                    weekOfMonth = WhichWeek.LastWeek
            End Select

            ' The constructor arguments are replaced by the days, week and months set in the With
            ' block.
            Dim mt = New MonthlyDOWTrigger(DaysOfTheWeek.Sunday, MonthsOfTheYear.AllMonths, WhichWeek.FirstWeek)
            With mt
                .StartBoundary = dtp_SchTaskStart.Value.Date + TimeSpan.FromHours(dtp_StartTime.Value.Hour) + TimeSpan.FromMinutes((dtp_StartTime.Value.Minute))
                .DaysOfWeek = DOW
                .WeeksOfMonth = weekOfMonth
                .MonthsOfYear = GetMonths()
                If dtp_SchTaskEnd.Enabled = True Then
                    ' In both monthly modes the end is trimmed to midnight of the chosen day,
                    ' unlike the daily and weekly triggers, which keep the picker's time.
                    .EndBoundary = dtp_SchTaskEnd.Value.Date
                End If
            End With

            t.Triggers.Add(mt)
            bln_taskConfigured = True
        Else
            Dim arrayDaysOfMonth As Integer() = GetDaysOfTheMonth()
            Dim arrayMonths As MonthsOfTheYear = GetMonths()
            ' The day-of-month mode needs at least one day and one month; otherwise no trigger is
            ' added and the task is not registered.
            If arrayDaysOfMonth.Length = 0 OrElse arrayMonths = 0 Then
                MessageBox.Show("You must select at least one day AND one month.", "Configuration error", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                bln_taskConfigured = False
            Else
                Dim mt = New MonthlyTrigger(1, MonthsOfTheYear.AllMonths)
                With mt
                    .StartBoundary = dtp_SchTaskStart.Value.Date + TimeSpan.FromHours(dtp_StartTime.Value.Hour) + TimeSpan.FromMinutes((dtp_StartTime.Value.Minute))
                    .DaysOfMonth = arrayDaysOfMonth
                    ' GetMonths is called a second time and gives the same flags as arrayMonths,
                    ' since the checkboxes have not changed between the calls.
                    .MonthsOfYear = GetMonths()
                    If dtp_SchTaskEnd.Enabled = True Then
                        .EndBoundary = dtp_SchTaskEnd.Value.Date
                    End If
                End With

                t.Triggers.Add(mt)
                bln_taskConfigured = True
            End If
        End If
    End Sub

    ''' <summary>
    ''' Collects the checked day boxes from the group box, reading each box's caption as its day
    ''' number.
    ''' </summary>
    Private Function GetDaysOfTheMonth() As Integer()

        Dim aryDaysOfMonth As New List(Of Integer)

        For Each c As Control In Me.gb_DaysOfMonth.Controls
            Dim cb As CheckBox = TryCast(c, CheckBox)
            ' The all-days box is skipped because it is not itself a day.
            If cb IsNot Nothing AndAlso cb IsNot chk_AllDays Then
                If cb.Checked Then
                    ' A box captioned "15" adds 15; the array follows the order of the Controls
                    ' collection, not numeric order.
                    aryDaysOfMonth.Add(CInt(cb.Text))
                End If
            End If
        Next

        Return aryDaysOfMonth.ToArray

    End Function

    ''' <summary>
    ''' ORs one flag per checked month, so January and March give January Or March, and zero means
    ''' no month is checked.
    ''' </summary>
    Private Function GetMonths() As MonthsOfTheYear

        Dim Selected As MonthsOfTheYear = 0

        With Me
            If .chk_January.Checked = True Then Selected = Selected Or MonthsOfTheYear.January
            If .chk_February.Checked = True Then Selected = Selected Or MonthsOfTheYear.February
            If .chk_March.Checked = True Then Selected = Selected Or MonthsOfTheYear.March
            If .chk_April.Checked = True Then Selected = Selected Or MonthsOfTheYear.April
            If .chk_May.Checked = True Then Selected = Selected Or MonthsOfTheYear.May
            If .chk_June.Checked = True Then Selected = Selected Or MonthsOfTheYear.June
            If .chk_July.Checked = True Then Selected = Selected Or MonthsOfTheYear.July
            If .chk_August.Checked = True Then Selected = Selected Or MonthsOfTheYear.August
            If .Chk_September.Checked = True Then Selected = Selected Or MonthsOfTheYear.September
            If .chk_October.Checked = True Then Selected = Selected Or MonthsOfTheYear.October
            If .chk_November.Checked = True Then Selected = Selected Or MonthsOfTheYear.November
            If .chk_December.Checked = True Then Selected = Selected Or MonthsOfTheYear.December

        End With
        Return Selected
    End Function

#End Region

#Region "Get the new Scheduled Task"

    ''' <summary>
    ''' Clears the list, opens a second connection, finds the task by its registered name and lists
    ''' its name, first action, next run time, account and trigger dates, followed by the stored
    ''' choice flags.
    ''' </summary>
    Public Sub GetScheduleTasks(ByVal SchTask As TaskDefinition)

        lv_Output.Items.Clear()
        ' A connection of its own reads the registered task back.
        Dim Schsvc As New TaskService(NewMainForm.ComputerBeingScanned)
        ' The lookup uses the description because registration used the description as the task
        ' name.
        Dim t As Task = Schsvc.RootFolder.Tasks(SchTask.RegistrationInfo.Description)

        ListViewHandler.AddListViewItem(lv_Output, "Name: ", t.Name)
        ' Only the first action is shown, as text from its ToString.
        ListViewHandler.AddListViewItem(lv_Output, "Command line: ", t.Definition.Actions(0).ToString)
        ListViewHandler.AddListViewItem(lv_Output, "Next Run Time: ", t.NextRunTime.ToString)
        Try
            ' An empty user id is shown as SYSTEM, and any exception while reading the principal
            ' is shown as "Logged on user".
            If String.IsNullOrEmpty(t.Definition.Principal.UserId) Then
                ListViewHandler.AddListViewItem(lv_Output, "Run As: ", "SYSTEM")
            Else
                ListViewHandler.AddListViewItem(lv_Output, "Run As: ", t.Definition.Principal.UserId)
            End If
        Catch ex As Exception
            ListViewHandler.AddListViewItem(lv_Output, "Run As: ", "Logged on user")
        End Try


        'Start date / end date
        For Each tr As Trigger In t.Definition.Triggers
            ListViewHandler.AddListViewItem(lv_Output, "Start Date: ", tr.StartBoundary.Date.ToLongDateString)
            ' An EndBoundary of Date.MaxValue means no end was set, so the End Date row is left
            ' out.
            If tr.EndBoundary <> Date.MaxValue Then
                ListViewHandler.AddListViewItem(lv_Output, "End Date: ", tr.EndBoundary.Date.ToLongDateString)
            End If
        Next

        ' These rows come from the bln_ fields set during the click, not from the task read back
        ' above.
        ListViewHandler.AddListViewItem(lv_Output, "KillOnIdleEnd", bln_KillOnIdleEnd.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "DeleteWhenDone", bln_DeleteWhenDone.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "Don'tStartIfOnBatteries", bln_DontStartIfOnBatteries.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "KillIfGoingToBatteries", bln_KillIfGoingOnBatteries.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "OnlyRunIfConnectedToInternet", bln_RunIfConnectedToInternet.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "RunInteractively", bln_Interactive.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "RunOnlyIfDocked", bln_RunOnlyIfDocked.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "WakeSystem", bln_SystemRequired.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "RestartOnIdleResume", bln_RestartOnIdleResume.ToString)
        ListViewHandler.AddListViewItem(lv_Output, "StartOnlyIfIdle", bln_StartOnlyIfIdle.ToString)

        ListViewHandler.AutoSizeColumns(lv_Output)
        Schsvc.Dispose()

    End Sub

#End Region

#Region "Utility Checkbox Functions"

    ''' <summary>
    ''' Scans the direct children of the container; if more than one radio button is checked, the
    ''' last one in collection order is returned.
    ''' </summary>
    Private Function GetSelectedRadioButton(ByVal Container As Control) As RadioButton

        Dim r As RadioButton = Nothing
        ' Returns the checked RadioButton in the container, Nothing by default.
        For Each c As Control In Container.Controls
            Dim rb As RadioButton = TryCast(c, RadioButton)
            If rb IsNot Nothing Then
                If rb.Checked = True Then
                    r = rb
                End If
            End If
        Next
        Return r
    End Function

    ''' <summary>
    ''' Only direct CheckBox children are changed; other control types and nested controls keep
    ''' their state.
    ''' </summary>
    Private Sub EnableOrDisableCheckBoxes(ByVal container As Control, ByVal CheckedState As Boolean)
        For Each c As Control In container.Controls
            Dim cb As CheckBox = TryCast(c, CheckBox)
            If cb IsNot Nothing Then
                cb.Enabled = CheckedState
            End If
        Next
    End Sub

#End Region

#Region "Form Control Event Handlers"

    Private Sub StartTime_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles dtp_StartTime.MouseHover
        ToolTip1.Show("Sets the start time of the task.", dtp_StartTime)
    End Sub

    Private Sub CommandToRun_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs)
        ToolTip1.Show("Select the task to run (click Browse button to search for file).", txt_CommandToRun)
    End Sub

    Private Sub btn_TaskBrowse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_TaskBrowse.Click
        ' Starts browsing at the administrative C$ share of the remote computer through a UNC
        ' path, and the chosen UNC path is stored as the command exactly as returned.
        OpenFileDialog1.InitialDirectory = "\\" & NewMainForm.ComputerBeingScanned & "\C$"
        If OpenFileDialog1.ShowDialog = Windows.Forms.DialogResult.OK Then
            txt_CommandToRun.Text = OpenFileDialog1.FileName
        End If
    End Sub

    Private Sub chk_EndDate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_EndDate.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        If chk.Checked = True Then
            dtp_SchTaskEnd.Enabled = True
        Else
            dtp_SchTaskEnd.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' The week interval and weekday boxes can be edited only while Weekly is selected.
    ''' </summary>
    Private Sub rb_Weekly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Weekly.CheckedChanged

        Dim r As RadioButton = CType(sender, RadioButton)
        If r.Checked = True Then
            NumUD_WeekInterval.Enabled = True
            EnableOrDisableCheckBoxes(gb_DaysOfWeek, True)
        Else
            EnableOrDisableCheckBoxes(gb_DaysOfWeek, False)
            NumUD_WeekInterval.Enabled = False
        End If

    End Sub

    Private Sub btn_Daily_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn_Daily.CheckedChanged
        Dim r As RadioButton = CType(sender, RadioButton)
        If r.Checked = True Then
            NumUD_DayInterval.Enabled = True
        Else
            NumUD_DayInterval.Enabled = False
        End If
    End Sub

    Private Sub rb_Monthly_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_Monthly.CheckedChanged
        Dim r As RadioButton = CType(sender, RadioButton)
        With Me
            If r.Checked = True Then
                .rb_WhichWeek.Enabled = True
                ' Checking rb_WhichWeek raises its own handler, which enables the day and week
                ' lists, so monthly mode always starts in by-weekday form.
                .rb_WhichWeek.Checked = True
                .rb_MonthDay.Enabled = True
                .EnableOrDisableCheckBoxes(gb_Months, True)
            Else
                .EnableOrDisableCheckBoxes(gb_Months, False)
                .rb_WhichWeek.Enabled = False
                ' Unchecking it here raises its handler, which disables the day and week lists
                ' again.
                .rb_WhichWeek.Checked = False
                .rb_MonthDay.Enabled = False
            End If
        End With
    End Sub

    Private Sub rb_MonthDay_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_MonthDay.CheckedChanged
        Dim r As RadioButton = CType(sender, RadioButton)
        If r.Checked = True Then
            EnableOrDisableCheckBoxes(gb_DaysOfMonth, True)
        Else
            EnableOrDisableCheckBoxes(gb_DaysOfMonth, False)
        End If
    End Sub

    Private Sub rb_WhichWeek_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rb_WhichWeek.CheckedChanged
        Dim r As RadioButton = CType(sender, RadioButton)
        If r.Checked = True Then
            cmb_WhichDay.Enabled = True
            cmb_WhichWeek.Enabled = True
        Else
            cmb_WhichDay.Enabled = False
            cmb_WhichWeek.Enabled = False
        End If
    End Sub

    Private Sub chk_AllDays_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_AllDays.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        For Each c As Control In gb_DaysOfMonth.Controls
            Dim cb As CheckBox = TryCast(c, CheckBox)
            If cb IsNot Nothing Then
                ' The loop also reaches chk_AllDays itself, but it already has this value, so its
                ' handler is not raised again.
                cb.Checked = chk.Checked
            End If
        Next
    End Sub

    Private Sub chk_RunAsSystem_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_RunAsSystem.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        With Me
            If chk.Checked = True Then
                .txt_ID.Enabled = False
                .txt_Password.Enabled = False
                .txt_PasswordConfirm.Enabled = False
                ' Blank credentials are harmless here because the click handler skips the account
                ' checks when SYSTEM is chosen.
                .txt_ID.Text = String.Empty
                .txt_Password.Text = String.Empty
                .txt_PasswordConfirm.Text = String.Empty
                .chk_Interactive.Checked = False
                .chk_Interactive.Enabled = False
            Else
                ' Leaving SYSTEM turns Run interactively back on by default and re-enables the
                ' account fields.
                .chk_Interactive.Checked = True
                .chk_Interactive.Enabled = True
                .txt_ID.Enabled = True
                .txt_Password.Enabled = True
                .txt_PasswordConfirm.Enabled = True
            End If
        End With
    End Sub

    Private Sub chk_OnlyifIdle_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_OnlyifIdle.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        If chk.Checked = True Then
            numUD_IdleTime.Enabled = True
            NumUD_WaitForIdle.Enabled = True
        Else
            numUD_IdleTime.Enabled = False
            NumUD_WaitForIdle.Enabled = False
        End If
    End Sub

    Private Sub dtp_SchTaskStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp_SchTaskStart.ValueChanged
        'When the task start date increments, ensure that the task end date is always greater than the start date
        Dim control As DateTimePicker = CType(sender, DateTimePicker)
        ' The end picker cannot be set earlier than the start; moving the start forward to a later
        ' day raises the end's minimum to match.
        dtp_SchTaskEnd.MinDate = control.Value
    End Sub

    Private Sub dtp_SchTaskEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtp_SchTaskEnd.ValueChanged
        'When the task end date selected is changed, ensure that the start date is always less than the end date
        Dim control As DateTimePicker = CType(sender, DateTimePicker)
        ' Likewise, the start cannot be set later than the end, because the end's value becomes
        ' the start picker's maximum.
        dtp_SchTaskStart.MaxDate = control.Value
    End Sub

    Private Sub chk_AllMonths_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk_AllMonths.CheckedChanged
        Dim chk As CheckBox = CType(sender, CheckBox)
        For Each c As Control In gb_Months.Controls
            Dim cb As CheckBox = TryCast(c, CheckBox)
            If cb IsNot Nothing Then
                ' Every month box follows the all-months box, including that box itself, which
                ' already has this value.
                cb.Checked = chk.Checked
            End If
        Next
    End Sub

#End Region

End Class
