<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ScheduledTasksForm
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ScheduledTasksForm))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.dtp_StartTime = New System.Windows.Forms.DateTimePicker()
        Me.btn_CreateTask = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.chk_EndDate = New System.Windows.Forms.CheckBox()
        Me.dtp_SchTaskEnd = New System.Windows.Forms.DateTimePicker()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.dtp_SchTaskStart = New System.Windows.Forms.DateTimePicker()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.btn_TaskBrowse = New System.Windows.Forms.Button()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.txt_Description = New System.Windows.Forms.TextBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.txt_TaskParameters = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt_CommandToRun = New System.Windows.Forms.TextBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lv_Output = New System.Windows.Forms.ListView()
        Me.btn_Cancel = New System.Windows.Forms.Button()
        Me.gb_TaskType = New System.Windows.Forms.GroupBox()
        Me.gb_MonthlyConfig = New System.Windows.Forms.GroupBox()
        Me.gb_DaysOfMonth = New System.Windows.Forms.GroupBox()
        Me.chk_AllDays = New System.Windows.Forms.CheckBox()
        Me.chk_2nd = New System.Windows.Forms.CheckBox()
        Me.chk_1st = New System.Windows.Forms.CheckBox()
        Me.chk_16th = New System.Windows.Forms.CheckBox()
        Me.chk_15th = New System.Windows.Forms.CheckBox()
        Me.chk_31st = New System.Windows.Forms.CheckBox()
        Me.chk_17th = New System.Windows.Forms.CheckBox()
        Me.chk_14th = New System.Windows.Forms.CheckBox()
        Me.chk_23rd = New System.Windows.Forms.CheckBox()
        Me.chk_8th = New System.Windows.Forms.CheckBox()
        Me.chk_30th = New System.Windows.Forms.CheckBox()
        Me.chk_18th = New System.Windows.Forms.CheckBox()
        Me.chk_13th = New System.Windows.Forms.CheckBox()
        Me.chk_29th = New System.Windows.Forms.CheckBox()
        Me.chk_24th = New System.Windows.Forms.CheckBox()
        Me.chk_3rd = New System.Windows.Forms.CheckBox()
        Me.chk_7th = New System.Windows.Forms.CheckBox()
        Me.chk_28th = New System.Windows.Forms.CheckBox()
        Me.chk_19th = New System.Windows.Forms.CheckBox()
        Me.chk_9th = New System.Windows.Forms.CheckBox()
        Me.chk_12th = New System.Windows.Forms.CheckBox()
        Me.chk_22nd = New System.Windows.Forms.CheckBox()
        Me.chk_25th = New System.Windows.Forms.CheckBox()
        Me.chk_4th = New System.Windows.Forms.CheckBox()
        Me.chk_6th = New System.Windows.Forms.CheckBox()
        Me.chk_27th = New System.Windows.Forms.CheckBox()
        Me.chk_20th = New System.Windows.Forms.CheckBox()
        Me.chk_10th = New System.Windows.Forms.CheckBox()
        Me.chk_11th = New System.Windows.Forms.CheckBox()
        Me.chk_21st = New System.Windows.Forms.CheckBox()
        Me.chk_26th = New System.Windows.Forms.CheckBox()
        Me.chk_5th = New System.Windows.Forms.CheckBox()
        Me.gb_Months = New System.Windows.Forms.GroupBox()
        Me.chk_AllMonths = New System.Windows.Forms.CheckBox()
        Me.chk_December = New System.Windows.Forms.CheckBox()
        Me.chk_November = New System.Windows.Forms.CheckBox()
        Me.chk_October = New System.Windows.Forms.CheckBox()
        Me.Chk_September = New System.Windows.Forms.CheckBox()
        Me.chk_August = New System.Windows.Forms.CheckBox()
        Me.chk_July = New System.Windows.Forms.CheckBox()
        Me.chk_June = New System.Windows.Forms.CheckBox()
        Me.chk_May = New System.Windows.Forms.CheckBox()
        Me.chk_April = New System.Windows.Forms.CheckBox()
        Me.chk_March = New System.Windows.Forms.CheckBox()
        Me.chk_February = New System.Windows.Forms.CheckBox()
        Me.chk_January = New System.Windows.Forms.CheckBox()
        Me.cmb_WhichDay = New System.Windows.Forms.ComboBox()
        Me.cmb_WhichWeek = New System.Windows.Forms.ComboBox()
        Me.rb_WhichWeek = New System.Windows.Forms.RadioButton()
        Me.rb_MonthDay = New System.Windows.Forms.RadioButton()
        Me.gb_DaysOfWeek = New System.Windows.Forms.GroupBox()
        Me.Cb_Sat = New System.Windows.Forms.CheckBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cb_Thu = New System.Windows.Forms.CheckBox()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.cb_Mon = New System.Windows.Forms.CheckBox()
        Me.NumUD_WeekInterval = New System.Windows.Forms.NumericUpDown()
        Me.cb_Sun = New System.Windows.Forms.CheckBox()
        Me.Cb_Fri = New System.Windows.Forms.CheckBox()
        Me.Cb_Wed = New System.Windows.Forms.CheckBox()
        Me.cb_Tue = New System.Windows.Forms.CheckBox()
        Me.Label8 = New System.Windows.Forms.Label()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.NumUD_DayInterval = New System.Windows.Forms.NumericUpDown()
        Me.rb_RunOnce = New System.Windows.Forms.RadioButton()
        Me.rb_Monthly = New System.Windows.Forms.RadioButton()
        Me.rb_Weekly = New System.Windows.Forms.RadioButton()
        Me.btn_Daily = New System.Windows.Forms.RadioButton()
        Me.tc_TaskSettings = New System.Windows.Forms.TabControl()
        Me.tp_TaskDetails = New System.Windows.Forms.TabPage()
        Me.tp_Accountsetting = New System.Windows.Forms.TabPage()
        Me.chk_RunAsSystem = New System.Windows.Forms.CheckBox()
        Me.Label19 = New System.Windows.Forms.Label()
        Me.Label18 = New System.Windows.Forms.Label()
        Me.Label17 = New System.Windows.Forms.Label()
        Me.txt_PasswordConfirm = New System.Windows.Forms.TextBox()
        Me.txt_Password = New System.Windows.Forms.TextBox()
        Me.txt_ID = New System.Windows.Forms.TextBox()
        Me.tp_AdvancedSetting = New System.Windows.Forms.TabPage()
        Me.chk_WakeComputer = New System.Windows.Forms.CheckBox()
        Me.chk_RunIfDocked = New System.Windows.Forms.CheckBox()
        Me.chk_RunOnlyInternet = New System.Windows.Forms.CheckBox()
        Me.chk_StopIfGoingToBatteries = New System.Windows.Forms.CheckBox()
        Me.chk_NoStartOnBatteries = New System.Windows.Forms.CheckBox()
        Me.chk_deleteifnotscheduled = New System.Windows.Forms.CheckBox()
        Me.Label16 = New System.Windows.Forms.Label()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.NumUD_MaxHours = New System.Windows.Forms.NumericUpDown()
        Me.Label14 = New System.Windows.Forms.Label()
        Me.NumUd_maxMinutes = New System.Windows.Forms.NumericUpDown()
        Me.tp_IdleSettings = New System.Windows.Forms.TabPage()
        Me.chk_OnlyifIdle = New System.Windows.Forms.CheckBox()
        Me.chk_RestartOnIdleResume = New System.Windows.Forms.CheckBox()
        Me.chk_KillonIdleEnd = New System.Windows.Forms.CheckBox()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.NumUD_WaitForIdle = New System.Windows.Forms.NumericUpDown()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.numUD_IdleTime = New System.Windows.Forms.NumericUpDown()
        Me.chk_Interactive = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.gb_TaskType.SuspendLayout()
        Me.gb_MonthlyConfig.SuspendLayout()
        Me.gb_DaysOfMonth.SuspendLayout()
        Me.gb_Months.SuspendLayout()
        Me.gb_DaysOfWeek.SuspendLayout()
        CType(Me.NumUD_WeekInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUD_DayInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tc_TaskSettings.SuspendLayout()
        Me.tp_TaskDetails.SuspendLayout()
        Me.tp_Accountsetting.SuspendLayout()
        Me.tp_AdvancedSetting.SuspendLayout()
        CType(Me.NumUD_MaxHours, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumUd_maxMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tp_IdleSettings.SuspendLayout()
        CType(Me.NumUD_WaitForIdle, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.numUD_IdleTime, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dtp_StartTime
        '
        Me.dtp_StartTime.CustomFormat = "HH:mm"
        Me.dtp_StartTime.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_StartTime.Location = New System.Drawing.Point(63, 22)
        Me.dtp_StartTime.Name = "dtp_StartTime"
        Me.dtp_StartTime.ShowUpDown = True
        Me.dtp_StartTime.Size = New System.Drawing.Size(65, 20)
        Me.dtp_StartTime.TabIndex = 0
        '
        'btn_CreateTask
        '
        Me.btn_CreateTask.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btn_CreateTask.Location = New System.Drawing.Point(12, 656)
        Me.btn_CreateTask.Name = "btn_CreateTask"
        Me.btn_CreateTask.Size = New System.Drawing.Size(90, 23)
        Me.btn_CreateTask.TabIndex = 0
        Me.btn_CreateTask.Text = "Create &Task"
        Me.btn_CreateTask.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chk_EndDate)
        Me.GroupBox1.Controls.Add(Me.dtp_SchTaskEnd)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.dtp_SchTaskStart)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.dtp_StartTime)
        Me.GroupBox1.Location = New System.Drawing.Point(12, 402)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(837, 62)
        Me.GroupBox1.TabIndex = 48
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Scheduling"
        '
        'chk_EndDate
        '
        Me.chk_EndDate.AutoSize = True
        Me.chk_EndDate.Location = New System.Drawing.Point(408, 24)
        Me.chk_EndDate.Name = "chk_EndDate"
        Me.chk_EndDate.Size = New System.Drawing.Size(74, 17)
        Me.chk_EndDate.TabIndex = 31
        Me.chk_EndDate.Text = "End Date:"
        Me.chk_EndDate.UseVisualStyleBackColor = True
        '
        'dtp_SchTaskEnd
        '
        Me.dtp_SchTaskEnd.Enabled = False
        Me.dtp_SchTaskEnd.Location = New System.Drawing.Point(488, 22)
        Me.dtp_SchTaskEnd.Name = "dtp_SchTaskEnd"
        Me.dtp_SchTaskEnd.Size = New System.Drawing.Size(200, 20)
        Me.dtp_SchTaskEnd.TabIndex = 2
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(136, 26)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(58, 13)
        Me.Label2.TabIndex = 28
        Me.Label2.Text = "Start Date:"
        '
        'dtp_SchTaskStart
        '
        Me.dtp_SchTaskStart.Location = New System.Drawing.Point(198, 22)
        Me.dtp_SchTaskStart.Name = "dtp_SchTaskStart"
        Me.dtp_SchTaskStart.Size = New System.Drawing.Size(200, 20)
        Me.dtp_SchTaskStart.TabIndex = 1
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(6, 26)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(54, 13)
        Me.Label1.TabIndex = 26
        Me.Label1.Text = "Start time:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ToolTip1
        '
        Me.ToolTip1.IsBalloon = True
        '
        'btn_TaskBrowse
        '
        Me.btn_TaskBrowse.Image = CType(resources.GetObject("btn_TaskBrowse.Image"), System.Drawing.Image)
        Me.btn_TaskBrowse.Location = New System.Drawing.Point(389, 66)
        Me.btn_TaskBrowse.Name = "btn_TaskBrowse"
        Me.btn_TaskBrowse.Size = New System.Drawing.Size(30, 23)
        Me.btn_TaskBrowse.TabIndex = 2
        Me.btn_TaskBrowse.UseVisualStyleBackColor = True
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(6, 14)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(85, 13)
        Me.Label5.TabIndex = 50
        Me.Label5.Text = "Task description"
        '
        'txt_Description
        '
        Me.txt_Description.Location = New System.Drawing.Point(6, 30)
        Me.txt_Description.Name = "txt_Description"
        Me.txt_Description.Size = New System.Drawing.Size(374, 20)
        Me.txt_Description.TabIndex = 0
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(6, 92)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(86, 13)
        Me.Label6.TabIndex = 50
        Me.Label6.Text = "Task parameters"
        '
        'txt_TaskParameters
        '
        Me.txt_TaskParameters.Location = New System.Drawing.Point(6, 108)
        Me.txt_TaskParameters.Name = "txt_TaskParameters"
        Me.txt_TaskParameters.Size = New System.Drawing.Size(275, 20)
        Me.txt_TaskParameters.TabIndex = 3
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(6, 53)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(61, 13)
        Me.Label3.TabIndex = 50
        Me.Label3.Text = "Task to run"
        '
        'txt_CommandToRun
        '
        Me.txt_CommandToRun.Location = New System.Drawing.Point(6, 69)
        Me.txt_CommandToRun.Name = "txt_CommandToRun"
        Me.txt_CommandToRun.Size = New System.Drawing.Size(374, 20)
        Me.txt_CommandToRun.TabIndex = 1
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lv_Output)
        Me.GroupBox3.Location = New System.Drawing.Point(500, 486)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(349, 160)
        Me.GroupBox3.TabIndex = 54
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Output"
        '
        'lv_Output
        '
        Me.lv_Output.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lv_Output.Location = New System.Drawing.Point(3, 16)
        Me.lv_Output.Name = "lv_Output"
        Me.lv_Output.Size = New System.Drawing.Size(343, 141)
        Me.lv_Output.TabIndex = 0
        Me.lv_Output.UseCompatibleStateImageBehavior = False
        Me.lv_Output.View = System.Windows.Forms.View.Details
        '
        'btn_Cancel
        '
        Me.btn_Cancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btn_Cancel.Location = New System.Drawing.Point(109, 656)
        Me.btn_Cancel.Name = "btn_Cancel"
        Me.btn_Cancel.Size = New System.Drawing.Size(90, 23)
        Me.btn_Cancel.TabIndex = 1
        Me.btn_Cancel.Text = "&Cancel"
        Me.btn_Cancel.UseVisualStyleBackColor = True
        '
        'gb_TaskType
        '
        Me.gb_TaskType.Controls.Add(Me.gb_MonthlyConfig)
        Me.gb_TaskType.Controls.Add(Me.gb_DaysOfWeek)
        Me.gb_TaskType.Controls.Add(Me.Label8)
        Me.gb_TaskType.Controls.Add(Me.Label7)
        Me.gb_TaskType.Controls.Add(Me.NumUD_DayInterval)
        Me.gb_TaskType.Controls.Add(Me.rb_RunOnce)
        Me.gb_TaskType.Controls.Add(Me.rb_Monthly)
        Me.gb_TaskType.Controls.Add(Me.rb_Weekly)
        Me.gb_TaskType.Controls.Add(Me.btn_Daily)
        Me.gb_TaskType.Location = New System.Drawing.Point(12, 13)
        Me.gb_TaskType.Name = "gb_TaskType"
        Me.gb_TaskType.Size = New System.Drawing.Size(837, 383)
        Me.gb_TaskType.TabIndex = 55
        Me.gb_TaskType.TabStop = False
        Me.gb_TaskType.Text = "Task Type"
        '
        'gb_MonthlyConfig
        '
        Me.gb_MonthlyConfig.Controls.Add(Me.gb_DaysOfMonth)
        Me.gb_MonthlyConfig.Controls.Add(Me.gb_Months)
        Me.gb_MonthlyConfig.Controls.Add(Me.cmb_WhichDay)
        Me.gb_MonthlyConfig.Controls.Add(Me.cmb_WhichWeek)
        Me.gb_MonthlyConfig.Controls.Add(Me.rb_WhichWeek)
        Me.gb_MonthlyConfig.Controls.Add(Me.rb_MonthDay)
        Me.gb_MonthlyConfig.Location = New System.Drawing.Point(88, 155)
        Me.gb_MonthlyConfig.Name = "gb_MonthlyConfig"
        Me.gb_MonthlyConfig.Size = New System.Drawing.Size(739, 212)
        Me.gb_MonthlyConfig.TabIndex = 47
        Me.gb_MonthlyConfig.TabStop = False
        Me.gb_MonthlyConfig.Text = "Select schedule type"
        '
        'gb_DaysOfMonth
        '
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_AllDays)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_2nd)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_1st)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_16th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_15th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_31st)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_17th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_14th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_23rd)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_8th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_30th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_18th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_13th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_29th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_24th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_3rd)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_7th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_28th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_19th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_9th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_12th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_22nd)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_25th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_4th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_6th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_27th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_20th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_10th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_11th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_21st)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_26th)
        Me.gb_DaysOfMonth.Controls.Add(Me.chk_5th)
        Me.gb_DaysOfMonth.Location = New System.Drawing.Point(59, 49)
        Me.gb_DaysOfMonth.Name = "gb_DaysOfMonth"
        Me.gb_DaysOfMonth.Size = New System.Drawing.Size(669, 93)
        Me.gb_DaysOfMonth.TabIndex = 49
        Me.gb_DaysOfMonth.TabStop = False
        Me.gb_DaysOfMonth.Text = "Days"
        '
        'chk_AllDays
        '
        Me.chk_AllDays.AutoSize = True
        Me.chk_AllDays.Enabled = False
        Me.chk_AllDays.Location = New System.Drawing.Point(151, 65)
        Me.chk_AllDays.Name = "chk_AllDays"
        Me.chk_AllDays.Size = New System.Drawing.Size(73, 17)
        Me.chk_AllDays.TabIndex = 35
        Me.chk_AllDays.Text = "Every day"
        Me.chk_AllDays.UseVisualStyleBackColor = True
        '
        'chk_2nd
        '
        Me.chk_2nd.AutoSize = True
        Me.chk_2nd.Enabled = False
        Me.chk_2nd.Location = New System.Drawing.Point(60, 19)
        Me.chk_2nd.Name = "chk_2nd"
        Me.chk_2nd.Size = New System.Drawing.Size(32, 17)
        Me.chk_2nd.TabIndex = 5
        Me.chk_2nd.Tag = ""
        Me.chk_2nd.Text = "2"
        Me.chk_2nd.UseVisualStyleBackColor = True
        '
        'chk_1st
        '
        Me.chk_1st.AutoSize = True
        Me.chk_1st.Enabled = False
        Me.chk_1st.Location = New System.Drawing.Point(14, 19)
        Me.chk_1st.Name = "chk_1st"
        Me.chk_1st.Size = New System.Drawing.Size(32, 17)
        Me.chk_1st.TabIndex = 4
        Me.chk_1st.Tag = ""
        Me.chk_1st.Text = "1"
        Me.chk_1st.UseVisualStyleBackColor = True
        '
        'chk_16th
        '
        Me.chk_16th.AutoSize = True
        Me.chk_16th.Enabled = False
        Me.chk_16th.Location = New System.Drawing.Point(60, 42)
        Me.chk_16th.Name = "chk_16th"
        Me.chk_16th.Size = New System.Drawing.Size(38, 17)
        Me.chk_16th.TabIndex = 19
        Me.chk_16th.Tag = ""
        Me.chk_16th.Text = "16"
        Me.chk_16th.UseVisualStyleBackColor = True
        '
        'chk_15th
        '
        Me.chk_15th.AutoSize = True
        Me.chk_15th.Enabled = False
        Me.chk_15th.Location = New System.Drawing.Point(14, 42)
        Me.chk_15th.Name = "chk_15th"
        Me.chk_15th.Size = New System.Drawing.Size(38, 17)
        Me.chk_15th.TabIndex = 18
        Me.chk_15th.Tag = ""
        Me.chk_15th.Text = "15"
        Me.chk_15th.UseVisualStyleBackColor = True
        '
        'chk_31st
        '
        Me.chk_31st.AutoSize = True
        Me.chk_31st.Enabled = False
        Me.chk_31st.Location = New System.Drawing.Point(106, 65)
        Me.chk_31st.Name = "chk_31st"
        Me.chk_31st.Size = New System.Drawing.Size(38, 17)
        Me.chk_31st.TabIndex = 34
        Me.chk_31st.Text = "31"
        Me.chk_31st.UseVisualStyleBackColor = True
        '
        'chk_17th
        '
        Me.chk_17th.AutoSize = True
        Me.chk_17th.Enabled = False
        Me.chk_17th.Location = New System.Drawing.Point(106, 42)
        Me.chk_17th.Name = "chk_17th"
        Me.chk_17th.Size = New System.Drawing.Size(38, 17)
        Me.chk_17th.TabIndex = 20
        Me.chk_17th.Tag = ""
        Me.chk_17th.Text = "17"
        Me.chk_17th.UseVisualStyleBackColor = True
        '
        'chk_14th
        '
        Me.chk_14th.AutoSize = True
        Me.chk_14th.Enabled = False
        Me.chk_14th.Location = New System.Drawing.Point(628, 19)
        Me.chk_14th.Name = "chk_14th"
        Me.chk_14th.Size = New System.Drawing.Size(38, 17)
        Me.chk_14th.TabIndex = 17
        Me.chk_14th.Text = "14"
        Me.chk_14th.UseVisualStyleBackColor = True
        '
        'chk_23rd
        '
        Me.chk_23rd.AutoSize = True
        Me.chk_23rd.Enabled = False
        Me.chk_23rd.Location = New System.Drawing.Point(382, 42)
        Me.chk_23rd.Name = "chk_23rd"
        Me.chk_23rd.Size = New System.Drawing.Size(38, 17)
        Me.chk_23rd.TabIndex = 26
        Me.chk_23rd.Tag = ""
        Me.chk_23rd.Text = "23"
        Me.chk_23rd.UseVisualStyleBackColor = True
        '
        'chk_8th
        '
        Me.chk_8th.AutoSize = True
        Me.chk_8th.Enabled = False
        Me.chk_8th.Location = New System.Drawing.Point(336, 19)
        Me.chk_8th.Name = "chk_8th"
        Me.chk_8th.Size = New System.Drawing.Size(32, 17)
        Me.chk_8th.TabIndex = 11
        Me.chk_8th.Tag = ""
        Me.chk_8th.Text = "8"
        Me.chk_8th.UseVisualStyleBackColor = True
        '
        'chk_30th
        '
        Me.chk_30th.AutoSize = True
        Me.chk_30th.Enabled = False
        Me.chk_30th.Location = New System.Drawing.Point(60, 65)
        Me.chk_30th.Name = "chk_30th"
        Me.chk_30th.Size = New System.Drawing.Size(38, 17)
        Me.chk_30th.TabIndex = 33
        Me.chk_30th.Text = "30"
        Me.chk_30th.UseVisualStyleBackColor = True
        '
        'chk_18th
        '
        Me.chk_18th.AutoSize = True
        Me.chk_18th.Enabled = False
        Me.chk_18th.Location = New System.Drawing.Point(152, 42)
        Me.chk_18th.Name = "chk_18th"
        Me.chk_18th.Size = New System.Drawing.Size(38, 17)
        Me.chk_18th.TabIndex = 21
        Me.chk_18th.Tag = ""
        Me.chk_18th.Text = "18"
        Me.chk_18th.UseVisualStyleBackColor = True
        '
        'chk_13th
        '
        Me.chk_13th.AutoSize = True
        Me.chk_13th.Enabled = False
        Me.chk_13th.Location = New System.Drawing.Point(584, 19)
        Me.chk_13th.Name = "chk_13th"
        Me.chk_13th.Size = New System.Drawing.Size(38, 17)
        Me.chk_13th.TabIndex = 16
        Me.chk_13th.Text = "13"
        Me.chk_13th.UseVisualStyleBackColor = True
        '
        'chk_29th
        '
        Me.chk_29th.AutoSize = True
        Me.chk_29th.Enabled = False
        Me.chk_29th.Location = New System.Drawing.Point(14, 65)
        Me.chk_29th.Name = "chk_29th"
        Me.chk_29th.Size = New System.Drawing.Size(38, 17)
        Me.chk_29th.TabIndex = 32
        Me.chk_29th.Tag = ""
        Me.chk_29th.Text = "29"
        Me.chk_29th.UseVisualStyleBackColor = True
        '
        'chk_24th
        '
        Me.chk_24th.AutoSize = True
        Me.chk_24th.Enabled = False
        Me.chk_24th.Location = New System.Drawing.Point(428, 42)
        Me.chk_24th.Name = "chk_24th"
        Me.chk_24th.Size = New System.Drawing.Size(38, 17)
        Me.chk_24th.TabIndex = 27
        Me.chk_24th.Tag = ""
        Me.chk_24th.Text = "24"
        Me.chk_24th.UseVisualStyleBackColor = True
        '
        'chk_3rd
        '
        Me.chk_3rd.AutoSize = True
        Me.chk_3rd.Enabled = False
        Me.chk_3rd.Location = New System.Drawing.Point(106, 19)
        Me.chk_3rd.Name = "chk_3rd"
        Me.chk_3rd.Size = New System.Drawing.Size(32, 17)
        Me.chk_3rd.TabIndex = 6
        Me.chk_3rd.Tag = ""
        Me.chk_3rd.Text = "3"
        Me.chk_3rd.UseVisualStyleBackColor = True
        '
        'chk_7th
        '
        Me.chk_7th.AutoSize = True
        Me.chk_7th.Enabled = False
        Me.chk_7th.Location = New System.Drawing.Point(290, 19)
        Me.chk_7th.Name = "chk_7th"
        Me.chk_7th.Size = New System.Drawing.Size(32, 17)
        Me.chk_7th.TabIndex = 10
        Me.chk_7th.Tag = ""
        Me.chk_7th.Text = "7"
        Me.chk_7th.UseVisualStyleBackColor = True
        '
        'chk_28th
        '
        Me.chk_28th.AutoSize = True
        Me.chk_28th.Enabled = False
        Me.chk_28th.Location = New System.Drawing.Point(628, 42)
        Me.chk_28th.Name = "chk_28th"
        Me.chk_28th.Size = New System.Drawing.Size(38, 17)
        Me.chk_28th.TabIndex = 31
        Me.chk_28th.Text = "28"
        Me.chk_28th.UseVisualStyleBackColor = True
        '
        'chk_19th
        '
        Me.chk_19th.AutoSize = True
        Me.chk_19th.Enabled = False
        Me.chk_19th.Location = New System.Drawing.Point(198, 42)
        Me.chk_19th.Name = "chk_19th"
        Me.chk_19th.Size = New System.Drawing.Size(38, 17)
        Me.chk_19th.TabIndex = 22
        Me.chk_19th.Tag = ""
        Me.chk_19th.Text = "19"
        Me.chk_19th.UseVisualStyleBackColor = True
        '
        'chk_9th
        '
        Me.chk_9th.AutoSize = True
        Me.chk_9th.Enabled = False
        Me.chk_9th.Location = New System.Drawing.Point(382, 19)
        Me.chk_9th.Name = "chk_9th"
        Me.chk_9th.Size = New System.Drawing.Size(32, 17)
        Me.chk_9th.TabIndex = 12
        Me.chk_9th.Tag = ""
        Me.chk_9th.Text = "9"
        Me.chk_9th.UseVisualStyleBackColor = True
        '
        'chk_12th
        '
        Me.chk_12th.AutoSize = True
        Me.chk_12th.Enabled = False
        Me.chk_12th.Location = New System.Drawing.Point(532, 19)
        Me.chk_12th.Name = "chk_12th"
        Me.chk_12th.Size = New System.Drawing.Size(38, 17)
        Me.chk_12th.TabIndex = 15
        Me.chk_12th.Tag = ""
        Me.chk_12th.Text = "12"
        Me.chk_12th.UseVisualStyleBackColor = True
        '
        'chk_22nd
        '
        Me.chk_22nd.AutoSize = True
        Me.chk_22nd.Enabled = False
        Me.chk_22nd.Location = New System.Drawing.Point(336, 42)
        Me.chk_22nd.Name = "chk_22nd"
        Me.chk_22nd.Size = New System.Drawing.Size(38, 17)
        Me.chk_22nd.TabIndex = 25
        Me.chk_22nd.Tag = ""
        Me.chk_22nd.Text = "22"
        Me.chk_22nd.UseVisualStyleBackColor = True
        '
        'chk_25th
        '
        Me.chk_25th.AutoSize = True
        Me.chk_25th.Enabled = False
        Me.chk_25th.Location = New System.Drawing.Point(480, 42)
        Me.chk_25th.Name = "chk_25th"
        Me.chk_25th.Size = New System.Drawing.Size(38, 17)
        Me.chk_25th.TabIndex = 28
        Me.chk_25th.Tag = ""
        Me.chk_25th.Text = "25"
        Me.chk_25th.UseVisualStyleBackColor = True
        '
        'chk_4th
        '
        Me.chk_4th.AutoSize = True
        Me.chk_4th.Enabled = False
        Me.chk_4th.Location = New System.Drawing.Point(152, 19)
        Me.chk_4th.Name = "chk_4th"
        Me.chk_4th.Size = New System.Drawing.Size(32, 17)
        Me.chk_4th.TabIndex = 7
        Me.chk_4th.Tag = ""
        Me.chk_4th.Text = "4"
        Me.chk_4th.UseVisualStyleBackColor = True
        '
        'chk_6th
        '
        Me.chk_6th.AutoSize = True
        Me.chk_6th.Enabled = False
        Me.chk_6th.Location = New System.Drawing.Point(244, 19)
        Me.chk_6th.Name = "chk_6th"
        Me.chk_6th.Size = New System.Drawing.Size(32, 17)
        Me.chk_6th.TabIndex = 9
        Me.chk_6th.Tag = ""
        Me.chk_6th.Text = "6"
        Me.chk_6th.UseVisualStyleBackColor = True
        '
        'chk_27th
        '
        Me.chk_27th.AutoSize = True
        Me.chk_27th.Enabled = False
        Me.chk_27th.Location = New System.Drawing.Point(584, 42)
        Me.chk_27th.Name = "chk_27th"
        Me.chk_27th.Size = New System.Drawing.Size(38, 17)
        Me.chk_27th.TabIndex = 30
        Me.chk_27th.Text = "27"
        Me.chk_27th.UseVisualStyleBackColor = True
        '
        'chk_20th
        '
        Me.chk_20th.AutoSize = True
        Me.chk_20th.Enabled = False
        Me.chk_20th.Location = New System.Drawing.Point(244, 42)
        Me.chk_20th.Name = "chk_20th"
        Me.chk_20th.Size = New System.Drawing.Size(38, 17)
        Me.chk_20th.TabIndex = 23
        Me.chk_20th.Tag = ""
        Me.chk_20th.Text = "20"
        Me.chk_20th.UseVisualStyleBackColor = True
        '
        'chk_10th
        '
        Me.chk_10th.AutoSize = True
        Me.chk_10th.Enabled = False
        Me.chk_10th.Location = New System.Drawing.Point(428, 19)
        Me.chk_10th.Name = "chk_10th"
        Me.chk_10th.Size = New System.Drawing.Size(38, 17)
        Me.chk_10th.TabIndex = 13
        Me.chk_10th.Tag = ""
        Me.chk_10th.Text = "10"
        Me.chk_10th.UseVisualStyleBackColor = True
        '
        'chk_11th
        '
        Me.chk_11th.AutoSize = True
        Me.chk_11th.Enabled = False
        Me.chk_11th.Location = New System.Drawing.Point(480, 19)
        Me.chk_11th.Name = "chk_11th"
        Me.chk_11th.Size = New System.Drawing.Size(38, 17)
        Me.chk_11th.TabIndex = 14
        Me.chk_11th.Tag = ""
        Me.chk_11th.Text = "11"
        Me.chk_11th.UseVisualStyleBackColor = True
        '
        'chk_21st
        '
        Me.chk_21st.AutoSize = True
        Me.chk_21st.Enabled = False
        Me.chk_21st.Location = New System.Drawing.Point(290, 42)
        Me.chk_21st.Name = "chk_21st"
        Me.chk_21st.Size = New System.Drawing.Size(38, 17)
        Me.chk_21st.TabIndex = 24
        Me.chk_21st.Tag = ""
        Me.chk_21st.Text = "21"
        Me.chk_21st.UseVisualStyleBackColor = True
        '
        'chk_26th
        '
        Me.chk_26th.AutoSize = True
        Me.chk_26th.Enabled = False
        Me.chk_26th.Location = New System.Drawing.Point(532, 42)
        Me.chk_26th.Name = "chk_26th"
        Me.chk_26th.Size = New System.Drawing.Size(38, 17)
        Me.chk_26th.TabIndex = 29
        Me.chk_26th.Tag = ""
        Me.chk_26th.Text = "26"
        Me.chk_26th.UseVisualStyleBackColor = True
        '
        'chk_5th
        '
        Me.chk_5th.AutoSize = True
        Me.chk_5th.Enabled = False
        Me.chk_5th.Location = New System.Drawing.Point(198, 19)
        Me.chk_5th.Name = "chk_5th"
        Me.chk_5th.Size = New System.Drawing.Size(32, 17)
        Me.chk_5th.TabIndex = 8
        Me.chk_5th.Tag = ""
        Me.chk_5th.Text = "5"
        Me.chk_5th.UseVisualStyleBackColor = True
        '
        'gb_Months
        '
        Me.gb_Months.Controls.Add(Me.chk_AllMonths)
        Me.gb_Months.Controls.Add(Me.chk_December)
        Me.gb_Months.Controls.Add(Me.chk_November)
        Me.gb_Months.Controls.Add(Me.chk_October)
        Me.gb_Months.Controls.Add(Me.Chk_September)
        Me.gb_Months.Controls.Add(Me.chk_August)
        Me.gb_Months.Controls.Add(Me.chk_July)
        Me.gb_Months.Controls.Add(Me.chk_June)
        Me.gb_Months.Controls.Add(Me.chk_May)
        Me.gb_Months.Controls.Add(Me.chk_April)
        Me.gb_Months.Controls.Add(Me.chk_March)
        Me.gb_Months.Controls.Add(Me.chk_February)
        Me.gb_Months.Controls.Add(Me.chk_January)
        Me.gb_Months.Location = New System.Drawing.Point(60, 148)
        Me.gb_Months.Name = "gb_Months"
        Me.gb_Months.Size = New System.Drawing.Size(668, 48)
        Me.gb_Months.TabIndex = 48
        Me.gb_Months.TabStop = False
        Me.gb_Months.Text = "Of which month(s)"
        '
        'chk_AllMonths
        '
        Me.chk_AllMonths.AutoSize = True
        Me.chk_AllMonths.Checked = True
        Me.chk_AllMonths.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_AllMonths.Enabled = False
        Me.chk_AllMonths.Location = New System.Drawing.Point(597, 19)
        Me.chk_AllMonths.Name = "chk_AllMonths"
        Me.chk_AllMonths.Size = New System.Drawing.Size(37, 17)
        Me.chk_AllMonths.TabIndex = 12
        Me.chk_AllMonths.Text = "All"
        Me.chk_AllMonths.UseVisualStyleBackColor = True
        '
        'chk_December
        '
        Me.chk_December.AutoSize = True
        Me.chk_December.Checked = True
        Me.chk_December.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_December.Enabled = False
        Me.chk_December.Location = New System.Drawing.Point(546, 19)
        Me.chk_December.Name = "chk_December"
        Me.chk_December.Size = New System.Drawing.Size(46, 17)
        Me.chk_December.TabIndex = 11
        Me.chk_December.Text = "Dec"
        Me.chk_December.UseVisualStyleBackColor = True
        '
        'chk_November
        '
        Me.chk_November.AutoSize = True
        Me.chk_November.Checked = True
        Me.chk_November.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_November.Enabled = False
        Me.chk_November.Location = New System.Drawing.Point(495, 19)
        Me.chk_November.Name = "chk_November"
        Me.chk_November.Size = New System.Drawing.Size(46, 17)
        Me.chk_November.TabIndex = 10
        Me.chk_November.Text = "Nov"
        Me.chk_November.UseVisualStyleBackColor = True
        '
        'chk_October
        '
        Me.chk_October.AutoSize = True
        Me.chk_October.Checked = True
        Me.chk_October.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_October.Enabled = False
        Me.chk_October.Location = New System.Drawing.Point(447, 19)
        Me.chk_October.Name = "chk_October"
        Me.chk_October.Size = New System.Drawing.Size(43, 17)
        Me.chk_October.TabIndex = 9
        Me.chk_October.Text = "Oct"
        Me.chk_October.UseVisualStyleBackColor = True
        '
        'Chk_September
        '
        Me.Chk_September.AutoSize = True
        Me.Chk_September.Checked = True
        Me.Chk_September.CheckState = System.Windows.Forms.CheckState.Checked
        Me.Chk_September.Enabled = False
        Me.Chk_September.Location = New System.Drawing.Point(397, 19)
        Me.Chk_September.Name = "Chk_September"
        Me.Chk_September.Size = New System.Drawing.Size(45, 17)
        Me.Chk_September.TabIndex = 8
        Me.Chk_September.Text = "Sep"
        Me.Chk_September.UseVisualStyleBackColor = True
        '
        'chk_August
        '
        Me.chk_August.AutoSize = True
        Me.chk_August.Checked = True
        Me.chk_August.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_August.Enabled = False
        Me.chk_August.Location = New System.Drawing.Point(347, 19)
        Me.chk_August.Name = "chk_August"
        Me.chk_August.Size = New System.Drawing.Size(45, 17)
        Me.chk_August.TabIndex = 7
        Me.chk_August.Text = "Aug"
        Me.chk_August.UseVisualStyleBackColor = True
        '
        'chk_July
        '
        Me.chk_July.AutoSize = True
        Me.chk_July.Checked = True
        Me.chk_July.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_July.Enabled = False
        Me.chk_July.Location = New System.Drawing.Point(298, 19)
        Me.chk_July.Name = "chk_July"
        Me.chk_July.Size = New System.Drawing.Size(44, 17)
        Me.chk_July.TabIndex = 6
        Me.chk_July.Text = "July"
        Me.chk_July.UseVisualStyleBackColor = True
        '
        'chk_June
        '
        Me.chk_June.AutoSize = True
        Me.chk_June.Checked = True
        Me.chk_June.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_June.Enabled = False
        Me.chk_June.Location = New System.Drawing.Point(250, 19)
        Me.chk_June.Name = "chk_June"
        Me.chk_June.Size = New System.Drawing.Size(43, 17)
        Me.chk_June.TabIndex = 5
        Me.chk_June.Text = "Jun"
        Me.chk_June.UseVisualStyleBackColor = True
        '
        'chk_May
        '
        Me.chk_May.AutoSize = True
        Me.chk_May.Checked = True
        Me.chk_May.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_May.Enabled = False
        Me.chk_May.Location = New System.Drawing.Point(199, 19)
        Me.chk_May.Name = "chk_May"
        Me.chk_May.Size = New System.Drawing.Size(46, 17)
        Me.chk_May.TabIndex = 4
        Me.chk_May.Text = "May"
        Me.chk_May.UseVisualStyleBackColor = True
        '
        'chk_April
        '
        Me.chk_April.AutoSize = True
        Me.chk_April.Checked = True
        Me.chk_April.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_April.Enabled = False
        Me.chk_April.Location = New System.Drawing.Point(152, 19)
        Me.chk_April.Name = "chk_April"
        Me.chk_April.Size = New System.Drawing.Size(42, 17)
        Me.chk_April.TabIndex = 3
        Me.chk_April.Text = "Apr"
        Me.chk_April.UseVisualStyleBackColor = True
        '
        'chk_March
        '
        Me.chk_March.AutoSize = True
        Me.chk_March.Checked = True
        Me.chk_March.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_March.Enabled = False
        Me.chk_March.Location = New System.Drawing.Point(103, 19)
        Me.chk_March.Name = "chk_March"
        Me.chk_March.Size = New System.Drawing.Size(44, 17)
        Me.chk_March.TabIndex = 2
        Me.chk_March.Text = "Mar"
        Me.chk_March.UseVisualStyleBackColor = True
        '
        'chk_February
        '
        Me.chk_February.AutoSize = True
        Me.chk_February.Checked = True
        Me.chk_February.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_February.Enabled = False
        Me.chk_February.Location = New System.Drawing.Point(54, 19)
        Me.chk_February.Name = "chk_February"
        Me.chk_February.Size = New System.Drawing.Size(44, 17)
        Me.chk_February.TabIndex = 1
        Me.chk_February.Text = "Feb"
        Me.chk_February.UseVisualStyleBackColor = True
        '
        'chk_January
        '
        Me.chk_January.AutoSize = True
        Me.chk_January.Checked = True
        Me.chk_January.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_January.Enabled = False
        Me.chk_January.Location = New System.Drawing.Point(6, 19)
        Me.chk_January.Name = "chk_January"
        Me.chk_January.Size = New System.Drawing.Size(43, 17)
        Me.chk_January.TabIndex = 0
        Me.chk_January.Text = "Jan"
        Me.chk_January.UseVisualStyleBackColor = True
        '
        'cmb_WhichDay
        '
        Me.cmb_WhichDay.Enabled = False
        Me.cmb_WhichDay.FormattingEnabled = True
        Me.cmb_WhichDay.Items.AddRange(New Object() {"Monday", "Tuesday", "Wednesday", "Thursday", "Friday", "Saturday", "Sunday"})
        Me.cmb_WhichDay.Location = New System.Drawing.Point(187, 20)
        Me.cmb_WhichDay.Name = "cmb_WhichDay"
        Me.cmb_WhichDay.Size = New System.Drawing.Size(121, 21)
        Me.cmb_WhichDay.TabIndex = 2
        '
        'cmb_WhichWeek
        '
        Me.cmb_WhichWeek.Enabled = False
        Me.cmb_WhichWeek.FormattingEnabled = True
        Me.cmb_WhichWeek.Items.AddRange(New Object() {"first", "second", "third", "fourth", "last"})
        Me.cmb_WhichWeek.Location = New System.Drawing.Point(60, 20)
        Me.cmb_WhichWeek.Name = "cmb_WhichWeek"
        Me.cmb_WhichWeek.Size = New System.Drawing.Size(121, 21)
        Me.cmb_WhichWeek.TabIndex = 1
        '
        'rb_WhichWeek
        '
        Me.rb_WhichWeek.AutoSize = True
        Me.rb_WhichWeek.Enabled = False
        Me.rb_WhichWeek.Location = New System.Drawing.Point(9, 21)
        Me.rb_WhichWeek.Name = "rb_WhichWeek"
        Me.rb_WhichWeek.Size = New System.Drawing.Size(44, 17)
        Me.rb_WhichWeek.TabIndex = 0
        Me.rb_WhichWeek.Text = "The"
        Me.rb_WhichWeek.UseVisualStyleBackColor = True
        '
        'rb_MonthDay
        '
        Me.rb_MonthDay.AutoSize = True
        Me.rb_MonthDay.Enabled = False
        Me.rb_MonthDay.Location = New System.Drawing.Point(9, 49)
        Me.rb_MonthDay.Name = "rb_MonthDay"
        Me.rb_MonthDay.Size = New System.Drawing.Size(44, 17)
        Me.rb_MonthDay.TabIndex = 3
        Me.rb_MonthDay.Text = "Day"
        Me.rb_MonthDay.UseVisualStyleBackColor = True
        '
        'gb_DaysOfWeek
        '
        Me.gb_DaysOfWeek.Controls.Add(Me.Cb_Sat)
        Me.gb_DaysOfWeek.Controls.Add(Me.Label4)
        Me.gb_DaysOfWeek.Controls.Add(Me.cb_Thu)
        Me.gb_DaysOfWeek.Controls.Add(Me.Label9)
        Me.gb_DaysOfWeek.Controls.Add(Me.cb_Mon)
        Me.gb_DaysOfWeek.Controls.Add(Me.NumUD_WeekInterval)
        Me.gb_DaysOfWeek.Controls.Add(Me.cb_Sun)
        Me.gb_DaysOfWeek.Controls.Add(Me.Cb_Fri)
        Me.gb_DaysOfWeek.Controls.Add(Me.Cb_Wed)
        Me.gb_DaysOfWeek.Controls.Add(Me.cb_Tue)
        Me.gb_DaysOfWeek.Location = New System.Drawing.Point(88, 82)
        Me.gb_DaysOfWeek.Name = "gb_DaysOfWeek"
        Me.gb_DaysOfWeek.Size = New System.Drawing.Size(511, 53)
        Me.gb_DaysOfWeek.TabIndex = 14
        Me.gb_DaysOfWeek.TabStop = False
        Me.gb_DaysOfWeek.Text = "Select the day(s) of the week"
        '
        'Cb_Sat
        '
        Me.Cb_Sat.AutoSize = True
        Me.Cb_Sat.Enabled = False
        Me.Cb_Sat.Location = New System.Drawing.Point(406, 22)
        Me.Cb_Sat.Name = "Cb_Sat"
        Me.Cb_Sat.Size = New System.Drawing.Size(42, 17)
        Me.Cb_Sat.TabIndex = 7
        Me.Cb_Sat.Text = "Sat"
        Me.Cb_Sat.UseVisualStyleBackColor = True
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(87, 23)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(53, 13)
        Me.Label4.TabIndex = 1
        Me.Label4.Text = "weeks on"
        '
        'cb_Thu
        '
        Me.cb_Thu.AutoSize = True
        Me.cb_Thu.Enabled = False
        Me.cb_Thu.Location = New System.Drawing.Point(308, 22)
        Me.cb_Thu.Name = "cb_Thu"
        Me.cb_Thu.Size = New System.Drawing.Size(45, 17)
        Me.cb_Thu.TabIndex = 5
        Me.cb_Thu.Text = "Thu"
        Me.cb_Thu.UseVisualStyleBackColor = True
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Location = New System.Drawing.Point(5, 23)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(34, 13)
        Me.Label9.TabIndex = 12
        Me.Label9.Text = "Every"
        '
        'cb_Mon
        '
        Me.cb_Mon.AutoSize = True
        Me.cb_Mon.Enabled = False
        Me.cb_Mon.Location = New System.Drawing.Point(143, 22)
        Me.cb_Mon.Name = "cb_Mon"
        Me.cb_Mon.Size = New System.Drawing.Size(47, 17)
        Me.cb_Mon.TabIndex = 2
        Me.cb_Mon.Text = "Mon"
        Me.cb_Mon.UseVisualStyleBackColor = True
        '
        'NumUD_WeekInterval
        '
        Me.NumUD_WeekInterval.Enabled = False
        Me.NumUD_WeekInterval.Location = New System.Drawing.Point(45, 19)
        Me.NumUD_WeekInterval.Maximum = New Decimal(New Integer() {52, 0, 0, 0})
        Me.NumUD_WeekInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUD_WeekInterval.Name = "NumUD_WeekInterval"
        Me.NumUD_WeekInterval.Size = New System.Drawing.Size(40, 20)
        Me.NumUD_WeekInterval.TabIndex = 0
        Me.NumUD_WeekInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'cb_Sun
        '
        Me.cb_Sun.AutoSize = True
        Me.cb_Sun.Enabled = False
        Me.cb_Sun.Location = New System.Drawing.Point(456, 22)
        Me.cb_Sun.Name = "cb_Sun"
        Me.cb_Sun.Size = New System.Drawing.Size(45, 17)
        Me.cb_Sun.TabIndex = 8
        Me.cb_Sun.Text = "Sun"
        Me.cb_Sun.UseVisualStyleBackColor = True
        '
        'Cb_Fri
        '
        Me.Cb_Fri.AutoSize = True
        Me.Cb_Fri.Enabled = False
        Me.Cb_Fri.Location = New System.Drawing.Point(361, 22)
        Me.Cb_Fri.Name = "Cb_Fri"
        Me.Cb_Fri.Size = New System.Drawing.Size(37, 17)
        Me.Cb_Fri.TabIndex = 6
        Me.Cb_Fri.Text = "Fri"
        Me.Cb_Fri.UseVisualStyleBackColor = True
        '
        'Cb_Wed
        '
        Me.Cb_Wed.AutoSize = True
        Me.Cb_Wed.Enabled = False
        Me.Cb_Wed.Location = New System.Drawing.Point(251, 22)
        Me.Cb_Wed.Name = "Cb_Wed"
        Me.Cb_Wed.Size = New System.Drawing.Size(49, 17)
        Me.Cb_Wed.TabIndex = 4
        Me.Cb_Wed.Text = "Wed"
        Me.Cb_Wed.UseVisualStyleBackColor = True
        '
        'cb_Tue
        '
        Me.cb_Tue.AutoSize = True
        Me.cb_Tue.Enabled = False
        Me.cb_Tue.Location = New System.Drawing.Point(198, 22)
        Me.cb_Tue.Name = "cb_Tue"
        Me.cb_Tue.Size = New System.Drawing.Size(45, 17)
        Me.cb_Tue.TabIndex = 3
        Me.cb_Tue.Text = "Tue"
        Me.cb_Tue.UseVisualStyleBackColor = True
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Location = New System.Drawing.Point(179, 51)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(29, 13)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "days"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(85, 51)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(34, 13)
        Me.Label7.TabIndex = 9
        Me.Label7.Text = "Every"
        '
        'NumUD_DayInterval
        '
        Me.NumUD_DayInterval.Enabled = False
        Me.NumUD_DayInterval.Location = New System.Drawing.Point(125, 47)
        Me.NumUD_DayInterval.Maximum = New Decimal(New Integer() {365, 0, 0, 0})
        Me.NumUD_DayInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUD_DayInterval.Name = "NumUD_DayInterval"
        Me.NumUD_DayInterval.Size = New System.Drawing.Size(48, 20)
        Me.NumUD_DayInterval.TabIndex = 2
        Me.NumUD_DayInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'rb_RunOnce
        '
        Me.rb_RunOnce.AutoSize = True
        Me.rb_RunOnce.Checked = True
        Me.rb_RunOnce.Location = New System.Drawing.Point(10, 19)
        Me.rb_RunOnce.Name = "rb_RunOnce"
        Me.rb_RunOnce.Size = New System.Drawing.Size(51, 17)
        Me.rb_RunOnce.TabIndex = 0
        Me.rb_RunOnce.TabStop = True
        Me.rb_RunOnce.Text = "Once"
        Me.rb_RunOnce.UseVisualStyleBackColor = True
        '
        'rb_Monthly
        '
        Me.rb_Monthly.AutoSize = True
        Me.rb_Monthly.Location = New System.Drawing.Point(10, 155)
        Me.rb_Monthly.Name = "rb_Monthly"
        Me.rb_Monthly.Size = New System.Drawing.Size(62, 17)
        Me.rb_Monthly.TabIndex = 4
        Me.rb_Monthly.Text = "Monthly"
        Me.rb_Monthly.UseVisualStyleBackColor = True
        '
        'rb_Weekly
        '
        Me.rb_Weekly.AutoSize = True
        Me.rb_Weekly.Location = New System.Drawing.Point(10, 82)
        Me.rb_Weekly.Name = "rb_Weekly"
        Me.rb_Weekly.Size = New System.Drawing.Size(61, 17)
        Me.rb_Weekly.TabIndex = 3
        Me.rb_Weekly.Text = "Weekly"
        Me.rb_Weekly.UseVisualStyleBackColor = True
        '
        'btn_Daily
        '
        Me.btn_Daily.AutoSize = True
        Me.btn_Daily.Location = New System.Drawing.Point(10, 49)
        Me.btn_Daily.Name = "btn_Daily"
        Me.btn_Daily.Size = New System.Drawing.Size(48, 17)
        Me.btn_Daily.TabIndex = 1
        Me.btn_Daily.Text = "Daily"
        Me.btn_Daily.UseVisualStyleBackColor = True
        '
        'tc_TaskSettings
        '
        Me.tc_TaskSettings.Controls.Add(Me.tp_TaskDetails)
        Me.tc_TaskSettings.Controls.Add(Me.tp_Accountsetting)
        Me.tc_TaskSettings.Controls.Add(Me.tp_AdvancedSetting)
        Me.tc_TaskSettings.Controls.Add(Me.tp_IdleSettings)
        Me.tc_TaskSettings.Location = New System.Drawing.Point(12, 470)
        Me.tc_TaskSettings.Name = "tc_TaskSettings"
        Me.tc_TaskSettings.SelectedIndex = 0
        Me.tc_TaskSettings.Size = New System.Drawing.Size(469, 176)
        Me.tc_TaskSettings.TabIndex = 57
        '
        'tp_TaskDetails
        '
        Me.tp_TaskDetails.Controls.Add(Me.btn_TaskBrowse)
        Me.tp_TaskDetails.Controls.Add(Me.Label5)
        Me.tp_TaskDetails.Controls.Add(Me.txt_CommandToRun)
        Me.tp_TaskDetails.Controls.Add(Me.Label3)
        Me.tp_TaskDetails.Controls.Add(Me.txt_TaskParameters)
        Me.tp_TaskDetails.Controls.Add(Me.txt_Description)
        Me.tp_TaskDetails.Controls.Add(Me.Label6)
        Me.tp_TaskDetails.Location = New System.Drawing.Point(4, 22)
        Me.tp_TaskDetails.Name = "tp_TaskDetails"
        Me.tp_TaskDetails.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_TaskDetails.Size = New System.Drawing.Size(461, 150)
        Me.tp_TaskDetails.TabIndex = 0
        Me.tp_TaskDetails.Text = "Task"
        Me.tp_TaskDetails.UseVisualStyleBackColor = True
        '
        'tp_Accountsetting
        '
        Me.tp_Accountsetting.Controls.Add(Me.chk_Interactive)
        Me.tp_Accountsetting.Controls.Add(Me.chk_RunAsSystem)
        Me.tp_Accountsetting.Controls.Add(Me.Label19)
        Me.tp_Accountsetting.Controls.Add(Me.Label18)
        Me.tp_Accountsetting.Controls.Add(Me.Label17)
        Me.tp_Accountsetting.Controls.Add(Me.txt_PasswordConfirm)
        Me.tp_Accountsetting.Controls.Add(Me.txt_Password)
        Me.tp_Accountsetting.Controls.Add(Me.txt_ID)
        Me.tp_Accountsetting.Location = New System.Drawing.Point(4, 22)
        Me.tp_Accountsetting.Name = "tp_Accountsetting"
        Me.tp_Accountsetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_Accountsetting.Size = New System.Drawing.Size(461, 150)
        Me.tp_Accountsetting.TabIndex = 2
        Me.tp_Accountsetting.Text = "Account Information"
        Me.tp_Accountsetting.UseVisualStyleBackColor = True
        '
        'chk_RunAsSystem
        '
        Me.chk_RunAsSystem.AutoSize = True
        Me.chk_RunAsSystem.Location = New System.Drawing.Point(9, 116)
        Me.chk_RunAsSystem.Name = "chk_RunAsSystem"
        Me.chk_RunAsSystem.Size = New System.Drawing.Size(125, 17)
        Me.chk_RunAsSystem.TabIndex = 3
        Me.chk_RunAsSystem.Text = "Use System Account"
        Me.chk_RunAsSystem.UseVisualStyleBackColor = True
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(6, 83)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(94, 13)
        Me.Label19.TabIndex = 1
        Me.Label19.Text = "Confirm Password:"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Location = New System.Drawing.Point(6, 53)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(56, 13)
        Me.Label18.TabIndex = 1
        Me.Label18.Text = "Password:"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(6, 22)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(44, 13)
        Me.Label17.TabIndex = 1
        Me.Label17.Text = "Run as:"
        '
        'txt_PasswordConfirm
        '
        Me.txt_PasswordConfirm.Location = New System.Drawing.Point(121, 79)
        Me.txt_PasswordConfirm.Name = "txt_PasswordConfirm"
        Me.txt_PasswordConfirm.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_PasswordConfirm.Size = New System.Drawing.Size(160, 20)
        Me.txt_PasswordConfirm.TabIndex = 2
        '
        'txt_Password
        '
        Me.txt_Password.Location = New System.Drawing.Point(121, 49)
        Me.txt_Password.Name = "txt_Password"
        Me.txt_Password.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txt_Password.Size = New System.Drawing.Size(160, 20)
        Me.txt_Password.TabIndex = 1
        '
        'txt_ID
        '
        Me.txt_ID.Location = New System.Drawing.Point(121, 18)
        Me.txt_ID.Name = "txt_ID"
        Me.txt_ID.Size = New System.Drawing.Size(160, 20)
        Me.txt_ID.TabIndex = 0
        '
        'tp_AdvancedSetting
        '
        Me.tp_AdvancedSetting.Controls.Add(Me.chk_WakeComputer)
        Me.tp_AdvancedSetting.Controls.Add(Me.chk_RunIfDocked)
        Me.tp_AdvancedSetting.Controls.Add(Me.chk_RunOnlyInternet)
        Me.tp_AdvancedSetting.Controls.Add(Me.chk_StopIfGoingToBatteries)
        Me.tp_AdvancedSetting.Controls.Add(Me.chk_NoStartOnBatteries)
        Me.tp_AdvancedSetting.Controls.Add(Me.chk_deleteifnotscheduled)
        Me.tp_AdvancedSetting.Controls.Add(Me.Label16)
        Me.tp_AdvancedSetting.Controls.Add(Me.Label15)
        Me.tp_AdvancedSetting.Controls.Add(Me.NumUD_MaxHours)
        Me.tp_AdvancedSetting.Controls.Add(Me.Label14)
        Me.tp_AdvancedSetting.Controls.Add(Me.NumUd_maxMinutes)
        Me.tp_AdvancedSetting.Location = New System.Drawing.Point(4, 22)
        Me.tp_AdvancedSetting.Name = "tp_AdvancedSetting"
        Me.tp_AdvancedSetting.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_AdvancedSetting.Size = New System.Drawing.Size(461, 150)
        Me.tp_AdvancedSetting.TabIndex = 3
        Me.tp_AdvancedSetting.Text = "Advanced Settings"
        Me.tp_AdvancedSetting.UseVisualStyleBackColor = True
        '
        'chk_WakeComputer
        '
        Me.chk_WakeComputer.AutoSize = True
        Me.chk_WakeComputer.Location = New System.Drawing.Point(247, 62)
        Me.chk_WakeComputer.Name = "chk_WakeComputer"
        Me.chk_WakeComputer.Size = New System.Drawing.Size(155, 17)
        Me.chk_WakeComputer.TabIndex = 8
        Me.chk_WakeComputer.Text = "Wake computer to run task"
        Me.chk_WakeComputer.UseVisualStyleBackColor = True
        '
        'chk_RunIfDocked
        '
        Me.chk_RunIfDocked.AutoSize = True
        Me.chk_RunIfDocked.Location = New System.Drawing.Point(247, 39)
        Me.chk_RunIfDocked.Name = "chk_RunIfDocked"
        Me.chk_RunIfDocked.Size = New System.Drawing.Size(136, 17)
        Me.chk_RunIfDocked.TabIndex = 7
        Me.chk_RunIfDocked.Text = "Run only when docked"
        Me.chk_RunIfDocked.UseVisualStyleBackColor = True
        '
        'chk_RunOnlyInternet
        '
        Me.chk_RunOnlyInternet.AutoSize = True
        Me.chk_RunOnlyInternet.Location = New System.Drawing.Point(5, 108)
        Me.chk_RunOnlyInternet.Name = "chk_RunOnlyInternet"
        Me.chk_RunOnlyInternet.Size = New System.Drawing.Size(178, 17)
        Me.chk_RunOnlyInternet.TabIndex = 5
        Me.chk_RunOnlyInternet.Text = "Only run if connected to Internet"
        Me.chk_RunOnlyInternet.UseVisualStyleBackColor = True
        '
        'chk_StopIfGoingToBatteries
        '
        Me.chk_StopIfGoingToBatteries.AutoSize = True
        Me.chk_StopIfGoingToBatteries.Location = New System.Drawing.Point(5, 85)
        Me.chk_StopIfGoingToBatteries.Name = "chk_StopIfGoingToBatteries"
        Me.chk_StopIfGoingToBatteries.Size = New System.Drawing.Size(177, 17)
        Me.chk_StopIfGoingToBatteries.TabIndex = 4
        Me.chk_StopIfGoingToBatteries.Text = "Stop task if battery mode begins"
        Me.chk_StopIfGoingToBatteries.UseVisualStyleBackColor = True
        '
        'chk_NoStartOnBatteries
        '
        Me.chk_NoStartOnBatteries.AutoSize = True
        Me.chk_NoStartOnBatteries.Location = New System.Drawing.Point(5, 62)
        Me.chk_NoStartOnBatteries.Name = "chk_NoStartOnBatteries"
        Me.chk_NoStartOnBatteries.Size = New System.Drawing.Size(178, 17)
        Me.chk_NoStartOnBatteries.TabIndex = 3
        Me.chk_NoStartOnBatteries.Text = "Don't start if running on batteries"
        Me.chk_NoStartOnBatteries.UseVisualStyleBackColor = True
        '
        'chk_deleteifnotscheduled
        '
        Me.chk_deleteifnotscheduled.AutoSize = True
        Me.chk_deleteifnotscheduled.Location = New System.Drawing.Point(6, 39)
        Me.chk_deleteifnotscheduled.Name = "chk_deleteifnotscheduled"
        Me.chk_deleteifnotscheduled.Size = New System.Drawing.Size(235, 17)
        Me.chk_deleteifnotscheduled.TabIndex = 2
        Me.chk_deleteifnotscheduled.Text = "Delete the task if not scheduled to run again"
        Me.chk_deleteifnotscheduled.UseVisualStyleBackColor = True
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Location = New System.Drawing.Point(253, 10)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(49, 13)
        Me.Label16.TabIndex = 16
        Me.Label16.Text = "minute(s)"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(6, 10)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(76, 13)
        Me.Label15.TabIndex = 15
        Me.Label15.Text = "Stop task after"
        '
        'NumUD_MaxHours
        '
        Me.NumUD_MaxHours.Location = New System.Drawing.Point(90, 6)
        Me.NumUD_MaxHours.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumUD_MaxHours.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUD_MaxHours.Name = "NumUD_MaxHours"
        Me.NumUD_MaxHours.Size = New System.Drawing.Size(50, 20)
        Me.NumUD_MaxHours.TabIndex = 0
        Me.NumUD_MaxHours.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.Location = New System.Drawing.Point(148, 10)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(39, 13)
        Me.Label14.TabIndex = 16
        Me.Label14.Text = "hour(s)"
        '
        'NumUd_maxMinutes
        '
        Me.NumUd_maxMinutes.Location = New System.Drawing.Point(195, 6)
        Me.NumUd_maxMinutes.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumUd_maxMinutes.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUd_maxMinutes.Name = "NumUd_maxMinutes"
        Me.NumUd_maxMinutes.Size = New System.Drawing.Size(50, 20)
        Me.NumUd_maxMinutes.TabIndex = 1
        Me.NumUd_maxMinutes.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'tp_IdleSettings
        '
        Me.tp_IdleSettings.Controls.Add(Me.chk_OnlyifIdle)
        Me.tp_IdleSettings.Controls.Add(Me.chk_RestartOnIdleResume)
        Me.tp_IdleSettings.Controls.Add(Me.chk_KillonIdleEnd)
        Me.tp_IdleSettings.Controls.Add(Me.Label12)
        Me.tp_IdleSettings.Controls.Add(Me.Label13)
        Me.tp_IdleSettings.Controls.Add(Me.NumUD_WaitForIdle)
        Me.tp_IdleSettings.Controls.Add(Me.Label11)
        Me.tp_IdleSettings.Controls.Add(Me.numUD_IdleTime)
        Me.tp_IdleSettings.Location = New System.Drawing.Point(4, 22)
        Me.tp_IdleSettings.Name = "tp_IdleSettings"
        Me.tp_IdleSettings.Padding = New System.Windows.Forms.Padding(3)
        Me.tp_IdleSettings.Size = New System.Drawing.Size(461, 150)
        Me.tp_IdleSettings.TabIndex = 1
        Me.tp_IdleSettings.Text = "Idle Settings"
        Me.tp_IdleSettings.UseVisualStyleBackColor = True
        '
        'chk_OnlyifIdle
        '
        Me.chk_OnlyifIdle.AutoSize = True
        Me.chk_OnlyifIdle.Location = New System.Drawing.Point(8, 6)
        Me.chk_OnlyifIdle.Name = "chk_OnlyifIdle"
        Me.chk_OnlyifIdle.Size = New System.Drawing.Size(229, 17)
        Me.chk_OnlyifIdle.TabIndex = 0
        Me.chk_OnlyifIdle.Text = "Only start task if computer has been idle for"
        Me.chk_OnlyifIdle.UseVisualStyleBackColor = True
        '
        'chk_RestartOnIdleResume
        '
        Me.chk_RestartOnIdleResume.AutoSize = True
        Me.chk_RestartOnIdleResume.Location = New System.Drawing.Point(8, 106)
        Me.chk_RestartOnIdleResume.Name = "chk_RestartOnIdleResume"
        Me.chk_RestartOnIdleResume.Size = New System.Drawing.Size(202, 17)
        Me.chk_RestartOnIdleResume.TabIndex = 4
        Me.chk_RestartOnIdleResume.Text = "Restart if computer resumes idle state"
        Me.chk_RestartOnIdleResume.UseVisualStyleBackColor = True
        '
        'chk_KillonIdleEnd
        '
        Me.chk_KillonIdleEnd.AutoSize = True
        Me.chk_KillonIdleEnd.Location = New System.Drawing.Point(8, 127)
        Me.chk_KillonIdleEnd.Name = "chk_KillonIdleEnd"
        Me.chk_KillonIdleEnd.Size = New System.Drawing.Size(245, 17)
        Me.chk_KillonIdleEnd.TabIndex = 5
        Me.chk_KillonIdleEnd.Text = "Stop the task if the computer ceases to be idle"
        Me.chk_KillonIdleEnd.UseVisualStyleBackColor = True
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(88, 84)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(49, 13)
        Me.Label12.TabIndex = 13
        Me.Label12.Text = "minute(s)"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(29, 61)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(155, 13)
        Me.Label13.TabIndex = 2
        Me.Label13.Text = "Wait for computer to be idle for "
        '
        'NumUD_WaitForIdle
        '
        Me.NumUD_WaitForIdle.Enabled = False
        Me.NumUD_WaitForIdle.Location = New System.Drawing.Point(32, 80)
        Me.NumUD_WaitForIdle.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.NumUD_WaitForIdle.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumUD_WaitForIdle.Name = "NumUD_WaitForIdle"
        Me.NumUD_WaitForIdle.Size = New System.Drawing.Size(50, 20)
        Me.NumUD_WaitForIdle.TabIndex = 3
        Me.NumUD_WaitForIdle.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(86, 33)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(49, 13)
        Me.Label11.TabIndex = 10
        Me.Label11.Text = "minute(s)"
        '
        'numUD_IdleTime
        '
        Me.numUD_IdleTime.Enabled = False
        Me.numUD_IdleTime.Location = New System.Drawing.Point(30, 29)
        Me.numUD_IdleTime.Maximum = New Decimal(New Integer() {999, 0, 0, 0})
        Me.numUD_IdleTime.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.numUD_IdleTime.Name = "numUD_IdleTime"
        Me.numUD_IdleTime.Size = New System.Drawing.Size(50, 20)
        Me.numUD_IdleTime.TabIndex = 1
        Me.numUD_IdleTime.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'chk_Interactive
        '
        Me.chk_Interactive.AutoSize = True
        Me.chk_Interactive.Checked = True
        Me.chk_Interactive.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chk_Interactive.Location = New System.Drawing.Point(150, 116)
        Me.chk_Interactive.Name = "chk_Interactive"
        Me.chk_Interactive.Size = New System.Drawing.Size(105, 17)
        Me.chk_Interactive.TabIndex = 7
        Me.chk_Interactive.Text = "Run interactively"
        Me.chk_Interactive.UseVisualStyleBackColor = True
        '
        'ScheduledTasksForm
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.btn_Cancel
        Me.ClientSize = New System.Drawing.Size(865, 691)
        Me.Controls.Add(Me.tc_TaskSettings)
        Me.Controls.Add(Me.gb_TaskType)
        Me.Controls.Add(Me.btn_Cancel)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.btn_CreateTask)
        Me.Controls.Add(Me.GroupBox1)
        Me.MaximizeBox = False
        Me.Name = "ScheduledTasksForm"
        Me.ShowIcon = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.gb_TaskType.ResumeLayout(False)
        Me.gb_TaskType.PerformLayout()
        Me.gb_MonthlyConfig.ResumeLayout(False)
        Me.gb_MonthlyConfig.PerformLayout()
        Me.gb_DaysOfMonth.ResumeLayout(False)
        Me.gb_DaysOfMonth.PerformLayout()
        Me.gb_Months.ResumeLayout(False)
        Me.gb_Months.PerformLayout()
        Me.gb_DaysOfWeek.ResumeLayout(False)
        Me.gb_DaysOfWeek.PerformLayout()
        CType(Me.NumUD_WeekInterval, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUD_DayInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tc_TaskSettings.ResumeLayout(False)
        Me.tp_TaskDetails.ResumeLayout(False)
        Me.tp_TaskDetails.PerformLayout()
        Me.tp_Accountsetting.ResumeLayout(False)
        Me.tp_Accountsetting.PerformLayout()
        Me.tp_AdvancedSetting.ResumeLayout(False)
        Me.tp_AdvancedSetting.PerformLayout()
        CType(Me.NumUD_MaxHours, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumUd_maxMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tp_IdleSettings.ResumeLayout(False)
        Me.tp_IdleSettings.PerformLayout()
        CType(Me.NumUD_WaitForIdle, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.numUD_IdleTime, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents dtp_StartTime As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_CreateTask As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt_CommandToRun As System.Windows.Forms.TextBox
    Friend WithEvents btn_TaskBrowse As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btn_Cancel As System.Windows.Forms.Button
    Friend WithEvents gb_TaskType As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents dtp_SchTaskStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents chk_EndDate As System.Windows.Forms.CheckBox
    Friend WithEvents dtp_SchTaskEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btn_Daily As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Monthly As System.Windows.Forms.RadioButton
    Friend WithEvents rb_Weekly As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txt_Description As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txt_TaskParameters As System.Windows.Forms.TextBox
    Friend WithEvents rb_RunOnce As System.Windows.Forms.RadioButton
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents NumUD_DayInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents cb_Thu As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Sun As System.Windows.Forms.CheckBox
    Friend WithEvents Cb_Wed As System.Windows.Forms.CheckBox
    Friend WithEvents Cb_Sat As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Tue As System.Windows.Forms.CheckBox
    Friend WithEvents Cb_Fri As System.Windows.Forms.CheckBox
    Friend WithEvents cb_Mon As System.Windows.Forms.CheckBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents NumUD_WeekInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents gb_DaysOfWeek As System.Windows.Forms.GroupBox
    Friend WithEvents chk_14th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_8th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_13th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_7th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_12th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_6th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_11th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_5th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_10th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_4th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_9th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_3rd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_2nd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_1st As System.Windows.Forms.CheckBox
    Friend WithEvents cmb_WhichDay As System.Windows.Forms.ComboBox
    Friend WithEvents cmb_WhichWeek As System.Windows.Forms.ComboBox
    Friend WithEvents rb_WhichWeek As System.Windows.Forms.RadioButton
    Friend WithEvents rb_MonthDay As System.Windows.Forms.RadioButton
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents gb_Months As System.Windows.Forms.GroupBox
    Friend WithEvents chk_January As System.Windows.Forms.CheckBox
    Friend WithEvents gb_MonthlyConfig As System.Windows.Forms.GroupBox
    Friend WithEvents chk_31st As System.Windows.Forms.CheckBox
    Friend WithEvents chk_30th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_29th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_28th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_22nd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_27th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_21st As System.Windows.Forms.CheckBox
    Friend WithEvents chk_26th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_20th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_25th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_19th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_24th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_18th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_23rd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_17th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_15th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_16th As System.Windows.Forms.CheckBox
    Friend WithEvents chk_December As System.Windows.Forms.CheckBox
    Friend WithEvents chk_November As System.Windows.Forms.CheckBox
    Friend WithEvents chk_October As System.Windows.Forms.CheckBox
    Friend WithEvents Chk_September As System.Windows.Forms.CheckBox
    Friend WithEvents chk_August As System.Windows.Forms.CheckBox
    Friend WithEvents chk_July As System.Windows.Forms.CheckBox
    Friend WithEvents chk_June As System.Windows.Forms.CheckBox
    Friend WithEvents chk_May As System.Windows.Forms.CheckBox
    Friend WithEvents chk_April As System.Windows.Forms.CheckBox
    Friend WithEvents chk_March As System.Windows.Forms.CheckBox
    Friend WithEvents chk_February As System.Windows.Forms.CheckBox
    Friend WithEvents gb_DaysOfMonth As System.Windows.Forms.GroupBox
    Friend WithEvents chk_AllDays As System.Windows.Forms.CheckBox
    Friend WithEvents tc_TaskSettings As System.Windows.Forms.TabControl
    Friend WithEvents tp_TaskDetails As System.Windows.Forms.TabPage
    Friend WithEvents tp_IdleSettings As System.Windows.Forms.TabPage
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents numUD_IdleTime As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents NumUD_WaitForIdle As System.Windows.Forms.NumericUpDown
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents NumUd_maxMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumUD_MaxHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents tp_Accountsetting As System.Windows.Forms.TabPage
    Friend WithEvents chk_RunAsSystem As System.Windows.Forms.CheckBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txt_PasswordConfirm As System.Windows.Forms.TextBox
    Friend WithEvents txt_Password As System.Windows.Forms.TextBox
    Friend WithEvents txt_ID As System.Windows.Forms.TextBox
    Friend WithEvents tp_AdvancedSetting As System.Windows.Forms.TabPage
    Friend WithEvents chk_deleteifnotscheduled As System.Windows.Forms.CheckBox
    Friend WithEvents chk_KillonIdleEnd As System.Windows.Forms.CheckBox
    Friend WithEvents chk_NoStartOnBatteries As System.Windows.Forms.CheckBox
    Friend WithEvents chk_StopIfGoingToBatteries As System.Windows.Forms.CheckBox
    Friend WithEvents chk_RunOnlyInternet As System.Windows.Forms.CheckBox
    Friend WithEvents chk_RunIfDocked As System.Windows.Forms.CheckBox
    Friend WithEvents chk_WakeComputer As System.Windows.Forms.CheckBox
    Friend WithEvents chk_RestartOnIdleResume As System.Windows.Forms.CheckBox
    Friend WithEvents chk_OnlyifIdle As System.Windows.Forms.CheckBox
    Friend WithEvents lv_Output As System.Windows.Forms.ListView
    Friend WithEvents chk_AllMonths As System.Windows.Forms.CheckBox
    Friend WithEvents chk_Interactive As System.Windows.Forms.CheckBox
End Class
