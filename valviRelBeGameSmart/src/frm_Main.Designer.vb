Partial Class frm_Main
	Inherits System.Windows.Forms.Form

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frm_Main))
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.pnl_AppList = New System.Windows.Forms.Panel
        Me.rad_SelectProcesses = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.tab_Monitored = New System.Windows.Forms.TabPage
        Me.lst_Monitored = New System.Windows.Forms.ListView
        Me.tab_Master = New System.Windows.Forms.TabPage
        Me.lbl_MasterAdmin = New System.Windows.Forms.Label
        Me.tab_System = New System.Windows.Forms.TabPage
        Me.lst_AppList = New System.Windows.Forms.ListView
        Me.btn_Search = New System.Windows.Forms.Button
        Me.rad_SelectDirectory = New System.Windows.Forms.RadioButton
        Me.rad_SelectAll = New System.Windows.Forms.RadioButton
        Me.txt_ExtensionFilter = New System.Windows.Forms.TextBox
        Me.lbl_ExtensionFilter = New System.Windows.Forms.Label
        Me.btn_Browse = New System.Windows.Forms.Button
        Me.txt_SelectedDirectory = New System.Windows.Forms.TextBox
        Me.cbo_UserAccount = New System.Windows.Forms.ComboBox
        Me.lbl_User = New System.Windows.Forms.Label
        Me.chk_TuesdayAllowed = New System.Windows.Forms.CheckBox
        Me.nup_TuesdayFor = New System.Windows.Forms.NumericUpDown
        Me.dtp_TuesdayTo = New System.Windows.Forms.DateTimePicker
        Me.dtp_TuesdayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_Tuesday = New System.Windows.Forms.Label
        Me.chk_MondayAllowed = New System.Windows.Forms.CheckBox
        Me.nup_MondayFor = New System.Windows.Forms.NumericUpDown
        Me.dtp_MondayTo = New System.Windows.Forms.DateTimePicker
        Me.dtp_MondayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_Monday = New System.Windows.Forms.Label
        Me.chk_SundayAllowed = New System.Windows.Forms.CheckBox
        Me.lbl_Allowed = New System.Windows.Forms.Label
        Me.nup_SundayFor = New System.Windows.Forms.NumericUpDown
        Me.dtp_SundayTo = New System.Windows.Forms.DateTimePicker
        Me.dtp_SundayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_For = New System.Windows.Forms.Label
        Me.lbl_To = New System.Windows.Forms.Label
        Me.lbl_From = New System.Windows.Forms.Label
        Me.lbl_Sunday = New System.Windows.Forms.Label
        Me.pic_About = New System.Windows.Forms.PictureBox
        Me.pic_Help = New System.Windows.Forms.PictureBox
        Me.pic_Web = New System.Windows.Forms.PictureBox
        Me.pnl_Bottom = New System.Windows.Forms.Panel
        Me.pic_License = New System.Windows.Forms.PictureBox
        Me.pic_Support = New System.Windows.Forms.PictureBox
        Me.pic_Key = New System.Windows.Forms.PictureBox
        Me.lbl_ErrorMessage = New System.Windows.Forms.Label
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.pic_Monitored = New System.Windows.Forms.PictureBox
        Me.pic_RunningOK = New System.Windows.Forms.PictureBox
        Me.pnl_Banner = New System.Windows.Forms.Panel
        Me.btn_Close = New System.Windows.Forms.PictureBox
        Me.btn_Minimize = New System.Windows.Forms.PictureBox
        Me.msg_SaveItemMonitored = New System.Windows.Forms.Label
        Me.pic_HBar2 = New System.Windows.Forms.PictureBox
        Me.chk_SaturdayAllowed = New System.Windows.Forms.CheckBox
        Me.nup_SaturdayFor = New System.Windows.Forms.NumericUpDown
        Me.lbl_License = New System.Windows.Forms.Label
        Me.dtp_SaturdayTo = New System.Windows.Forms.DateTimePicker
        Me.txt_AppName = New System.Windows.Forms.TextBox
        Me.msg_InList = New System.Windows.Forms.Label
        Me.txt_AppFileName = New System.Windows.Forms.Label
        Me.lbl_AppFileName = New System.Windows.Forms.Label
        Me.pnl_AppSpec = New System.Windows.Forms.Panel
        Me.pic_RunningNot = New System.Windows.Forms.PictureBox
        Me.lbl_ProcessID = New System.Windows.Forms.Label
        Me.msg_RemoveItemMonitored = New System.Windows.Forms.Label
        Me.nup_NotifyBefore = New System.Windows.Forms.NumericUpDown
        Me.lbl_AppNotice = New System.Windows.Forms.Label
        Me.pic_HBar1 = New System.Windows.Forms.PictureBox
        Me.txt_AppMess = New System.Windows.Forms.TextBox
        Me.nup_AppCheck = New System.Windows.Forms.NumericUpDown
        Me.txt_AppPath = New System.Windows.Forms.Label
        Me.lbl_AppRunning = New System.Windows.Forms.Label
        Me.lbl_AppCheck = New System.Windows.Forms.Label
        Me.lbl_AppMess = New System.Windows.Forms.Label
        Me.lbl_AppPath = New System.Windows.Forms.Label
        Me.lbl_AppName = New System.Windows.Forms.Label
        Me.grb_AppSchedule = New System.Windows.Forms.GroupBox
        Me.dtp_SaturdayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_Saturday = New System.Windows.Forms.Label
        Me.chk_FridayAllowed = New System.Windows.Forms.CheckBox
        Me.nup_FridayFor = New System.Windows.Forms.NumericUpDown
        Me.dtp_FridayTo = New System.Windows.Forms.DateTimePicker
        Me.dtp_FridayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_Friday = New System.Windows.Forms.Label
        Me.chk_ThursdayAllowed = New System.Windows.Forms.CheckBox
        Me.nup_ThursdayFor = New System.Windows.Forms.NumericUpDown
        Me.dtp_ThursdayTo = New System.Windows.Forms.DateTimePicker
        Me.dtp_ThursdayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_Thursday = New System.Windows.Forms.Label
        Me.chk_WednesdayAllowed = New System.Windows.Forms.CheckBox
        Me.nup_WednesdayFor = New System.Windows.Forms.NumericUpDown
        Me.dtp_WednesdayTo = New System.Windows.Forms.DateTimePicker
        Me.dtp_WednesdayFrom = New System.Windows.Forms.DateTimePicker
        Me.lbl_Wednesday = New System.Windows.Forms.Label
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.FolderBrowserDialog1 = New System.Windows.Forms.FolderBrowserDialog
        Me.tim_ErrorMessage = New System.Windows.Forms.Timer(Me.components)
        Me.pnl_AppList.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.tab_Monitored.SuspendLayout()
        Me.tab_Master.SuspendLayout()
        Me.tab_System.SuspendLayout()
        CType(Me.nup_TuesdayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_MondayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_SundayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_About, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Help, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Web, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Bottom.SuspendLayout()
        CType(Me.pic_License, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Support, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Key, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_Monitored, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_RunningOK, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_Banner.SuspendLayout()
        CType(Me.btn_Close, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.btn_Minimize, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_HBar2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_SaturdayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnl_AppSpec.SuspendLayout()
        CType(Me.pic_RunningNot, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_NotifyBefore, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pic_HBar1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_AppCheck, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grb_AppSchedule.SuspendLayout()
        CType(Me.nup_FridayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_ThursdayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.nup_WednesdayFor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ProgressBar1
        '
        Me.ProgressBar1.AccessibleDescription = Nothing
        Me.ProgressBar1.AccessibleName = Nothing
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.BackgroundImage = Nothing
        Me.ProgressBar1.Font = Nothing
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ToolTip1.SetToolTip(Me.ProgressBar1, resources.GetString("ProgressBar1.ToolTip"))
        '
        'pnl_AppList
        '
        Me.pnl_AppList.AccessibleDescription = Nothing
        Me.pnl_AppList.AccessibleName = Nothing
        resources.ApplyResources(Me.pnl_AppList, "pnl_AppList")
        Me.pnl_AppList.BackColor = System.Drawing.Color.Transparent
        Me.pnl_AppList.BackgroundImage = Nothing
        Me.pnl_AppList.Controls.Add(Me.rad_SelectProcesses)
        Me.pnl_AppList.Controls.Add(Me.TabControl1)
        Me.pnl_AppList.Controls.Add(Me.btn_Search)
        Me.pnl_AppList.Controls.Add(Me.rad_SelectDirectory)
        Me.pnl_AppList.Controls.Add(Me.rad_SelectAll)
        Me.pnl_AppList.Controls.Add(Me.txt_ExtensionFilter)
        Me.pnl_AppList.Controls.Add(Me.lbl_ExtensionFilter)
        Me.pnl_AppList.Controls.Add(Me.btn_Browse)
        Me.pnl_AppList.Controls.Add(Me.txt_SelectedDirectory)
        Me.pnl_AppList.Controls.Add(Me.cbo_UserAccount)
        Me.pnl_AppList.Controls.Add(Me.lbl_User)
        Me.pnl_AppList.Font = Nothing
        Me.pnl_AppList.Name = "pnl_AppList"
        Me.ToolTip1.SetToolTip(Me.pnl_AppList, resources.GetString("pnl_AppList.ToolTip"))
        '
        'rad_SelectProcesses
        '
        Me.rad_SelectProcesses.AccessibleDescription = Nothing
        Me.rad_SelectProcesses.AccessibleName = Nothing
        resources.ApplyResources(Me.rad_SelectProcesses, "rad_SelectProcesses")
        Me.rad_SelectProcesses.BackgroundImage = Nothing
        Me.rad_SelectProcesses.Font = Nothing
        Me.rad_SelectProcesses.Name = "rad_SelectProcesses"
        Me.ToolTip1.SetToolTip(Me.rad_SelectProcesses, resources.GetString("rad_SelectProcesses.ToolTip"))
        '
        'TabControl1
        '
        Me.TabControl1.AccessibleDescription = Nothing
        Me.TabControl1.AccessibleName = Nothing
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.BackgroundImage = Nothing
        Me.TabControl1.Controls.Add(Me.tab_Monitored)
        Me.TabControl1.Controls.Add(Me.tab_Master)
        Me.TabControl1.Controls.Add(Me.tab_System)
        Me.TabControl1.Font = Nothing
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SizeMode = System.Windows.Forms.TabSizeMode.FillToRight
        Me.ToolTip1.SetToolTip(Me.TabControl1, resources.GetString("TabControl1.ToolTip"))
        '
        'tab_Monitored
        '
        Me.tab_Monitored.AccessibleDescription = Nothing
        Me.tab_Monitored.AccessibleName = Nothing
        resources.ApplyResources(Me.tab_Monitored, "tab_Monitored")
        Me.tab_Monitored.BackgroundImage = Nothing
        Me.tab_Monitored.Controls.Add(Me.lst_Monitored)
        Me.tab_Monitored.Font = Nothing
        Me.tab_Monitored.Name = "tab_Monitored"
        Me.ToolTip1.SetToolTip(Me.tab_Monitored, resources.GetString("tab_Monitored.ToolTip"))
        '
        'lst_Monitored
        '
        Me.lst_Monitored.AccessibleDescription = Nothing
        Me.lst_Monitored.AccessibleName = Nothing
        Me.lst_Monitored.Activation = System.Windows.Forms.ItemActivation.OneClick
        resources.ApplyResources(Me.lst_Monitored, "lst_Monitored")
        Me.lst_Monitored.BackgroundImage = Nothing
        Me.lst_Monitored.CheckBoxes = True
        Me.lst_Monitored.Font = Nothing
        Me.lst_Monitored.FullRowSelect = True
        Me.lst_Monitored.GridLines = True
        Me.lst_Monitored.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lst_Monitored.MultiSelect = False
        Me.lst_Monitored.Name = "lst_Monitored"
        Me.lst_Monitored.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lst_Monitored.Tag = "Found <Total> item(s) with <Check> selected"
        Me.ToolTip1.SetToolTip(Me.lst_Monitored, resources.GetString("lst_Monitored.ToolTip"))
        Me.lst_Monitored.UseCompatibleStateImageBehavior = False
        Me.lst_Monitored.View = System.Windows.Forms.View.List
        '
        'tab_Master
        '
        Me.tab_Master.AccessibleDescription = Nothing
        Me.tab_Master.AccessibleName = Nothing
        resources.ApplyResources(Me.tab_Master, "tab_Master")
        Me.tab_Master.BackgroundImage = Nothing
        Me.tab_Master.Controls.Add(Me.lbl_MasterAdmin)
        Me.tab_Master.Font = Nothing
        Me.tab_Master.Name = "tab_Master"
        Me.ToolTip1.SetToolTip(Me.tab_Master, resources.GetString("tab_Master.ToolTip"))
        '
        'lbl_MasterAdmin
        '
        Me.lbl_MasterAdmin.AccessibleDescription = Nothing
        Me.lbl_MasterAdmin.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_MasterAdmin, "lbl_MasterAdmin")
        Me.lbl_MasterAdmin.Font = Nothing
        Me.lbl_MasterAdmin.Name = "lbl_MasterAdmin"
        Me.ToolTip1.SetToolTip(Me.lbl_MasterAdmin, resources.GetString("lbl_MasterAdmin.ToolTip"))
        '
        'tab_System
        '
        Me.tab_System.AccessibleDescription = Nothing
        Me.tab_System.AccessibleName = Nothing
        resources.ApplyResources(Me.tab_System, "tab_System")
        Me.tab_System.BackgroundImage = Nothing
        Me.tab_System.Controls.Add(Me.lst_AppList)
        Me.tab_System.Font = Nothing
        Me.tab_System.Name = "tab_System"
        Me.ToolTip1.SetToolTip(Me.tab_System, resources.GetString("tab_System.ToolTip"))
        '
        'lst_AppList
        '
        Me.lst_AppList.AccessibleDescription = Nothing
        Me.lst_AppList.AccessibleName = Nothing
        Me.lst_AppList.Activation = System.Windows.Forms.ItemActivation.OneClick
        resources.ApplyResources(Me.lst_AppList, "lst_AppList")
        Me.lst_AppList.BackgroundImage = Nothing
        Me.lst_AppList.CheckBoxes = True
        Me.lst_AppList.Font = Nothing
        Me.lst_AppList.FullRowSelect = True
        Me.lst_AppList.GridLines = True
        Me.lst_AppList.HeaderStyle = System.Windows.Forms.ColumnHeaderStyle.None
        Me.lst_AppList.MultiSelect = False
        Me.lst_AppList.Name = "lst_AppList"
        Me.lst_AppList.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lst_AppList.Tag = "Found <Total> item(s) with <Check> selected"
        Me.ToolTip1.SetToolTip(Me.lst_AppList, resources.GetString("lst_AppList.ToolTip"))
        Me.lst_AppList.UseCompatibleStateImageBehavior = False
        Me.lst_AppList.View = System.Windows.Forms.View.List
        '
        'btn_Search
        '
        Me.btn_Search.AccessibleDescription = Nothing
        Me.btn_Search.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Search, "btn_Search")
        Me.btn_Search.BackgroundImage = Nothing
        Me.btn_Search.Font = Nothing
        Me.btn_Search.Name = "btn_Search"
        Me.ToolTip1.SetToolTip(Me.btn_Search, resources.GetString("btn_Search.ToolTip"))
        '
        'rad_SelectDirectory
        '
        Me.rad_SelectDirectory.AccessibleDescription = Nothing
        Me.rad_SelectDirectory.AccessibleName = Nothing
        resources.ApplyResources(Me.rad_SelectDirectory, "rad_SelectDirectory")
        Me.rad_SelectDirectory.BackgroundImage = Nothing
        Me.rad_SelectDirectory.Checked = True
        Me.rad_SelectDirectory.Font = Nothing
        Me.rad_SelectDirectory.Name = "rad_SelectDirectory"
        Me.rad_SelectDirectory.TabStop = True
        Me.ToolTip1.SetToolTip(Me.rad_SelectDirectory, resources.GetString("rad_SelectDirectory.ToolTip"))
        '
        'rad_SelectAll
        '
        Me.rad_SelectAll.AccessibleDescription = Nothing
        Me.rad_SelectAll.AccessibleName = Nothing
        resources.ApplyResources(Me.rad_SelectAll, "rad_SelectAll")
        Me.rad_SelectAll.BackgroundImage = Nothing
        Me.rad_SelectAll.Font = Nothing
        Me.rad_SelectAll.Name = "rad_SelectAll"
        Me.ToolTip1.SetToolTip(Me.rad_SelectAll, resources.GetString("rad_SelectAll.ToolTip"))
        '
        'txt_ExtensionFilter
        '
        Me.txt_ExtensionFilter.AccessibleDescription = Nothing
        Me.txt_ExtensionFilter.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_ExtensionFilter, "txt_ExtensionFilter")
        Me.txt_ExtensionFilter.BackgroundImage = Nothing
        Me.txt_ExtensionFilter.Font = Nothing
        Me.txt_ExtensionFilter.Name = "txt_ExtensionFilter"
        Me.ToolTip1.SetToolTip(Me.txt_ExtensionFilter, resources.GetString("txt_ExtensionFilter.ToolTip"))
        '
        'lbl_ExtensionFilter
        '
        Me.lbl_ExtensionFilter.AccessibleDescription = Nothing
        Me.lbl_ExtensionFilter.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_ExtensionFilter, "lbl_ExtensionFilter")
        Me.lbl_ExtensionFilter.Font = Nothing
        Me.lbl_ExtensionFilter.Name = "lbl_ExtensionFilter"
        Me.ToolTip1.SetToolTip(Me.lbl_ExtensionFilter, resources.GetString("lbl_ExtensionFilter.ToolTip"))
        '
        'btn_Browse
        '
        Me.btn_Browse.AccessibleDescription = Nothing
        Me.btn_Browse.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Browse, "btn_Browse")
        Me.btn_Browse.BackgroundImage = Nothing
        Me.btn_Browse.Font = Nothing
        Me.btn_Browse.Name = "btn_Browse"
        Me.ToolTip1.SetToolTip(Me.btn_Browse, resources.GetString("btn_Browse.ToolTip"))
        '
        'txt_SelectedDirectory
        '
        Me.txt_SelectedDirectory.AccessibleDescription = Nothing
        Me.txt_SelectedDirectory.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_SelectedDirectory, "txt_SelectedDirectory")
        Me.txt_SelectedDirectory.BackgroundImage = Nothing
        Me.txt_SelectedDirectory.Font = Nothing
        Me.txt_SelectedDirectory.Name = "txt_SelectedDirectory"
        Me.ToolTip1.SetToolTip(Me.txt_SelectedDirectory, resources.GetString("txt_SelectedDirectory.ToolTip"))
        '
        'cbo_UserAccount
        '
        Me.cbo_UserAccount.AccessibleDescription = Nothing
        Me.cbo_UserAccount.AccessibleName = Nothing
        resources.ApplyResources(Me.cbo_UserAccount, "cbo_UserAccount")
        Me.cbo_UserAccount.BackgroundImage = Nothing
        Me.cbo_UserAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbo_UserAccount.Font = Nothing
        Me.cbo_UserAccount.Name = "cbo_UserAccount"
        Me.ToolTip1.SetToolTip(Me.cbo_UserAccount, resources.GetString("cbo_UserAccount.ToolTip"))
        '
        'lbl_User
        '
        Me.lbl_User.AccessibleDescription = Nothing
        Me.lbl_User.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_User, "lbl_User")
        Me.lbl_User.Font = Nothing
        Me.lbl_User.Name = "lbl_User"
        Me.ToolTip1.SetToolTip(Me.lbl_User, resources.GetString("lbl_User.ToolTip"))
        '
        'chk_TuesdayAllowed
        '
        Me.chk_TuesdayAllowed.AccessibleDescription = Nothing
        Me.chk_TuesdayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_TuesdayAllowed, "chk_TuesdayAllowed")
        Me.chk_TuesdayAllowed.BackgroundImage = Nothing
        Me.chk_TuesdayAllowed.Font = Nothing
        Me.chk_TuesdayAllowed.Name = "chk_TuesdayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_TuesdayAllowed, resources.GetString("chk_TuesdayAllowed.ToolTip"))
        '
        'nup_TuesdayFor
        '
        Me.nup_TuesdayFor.AccessibleDescription = Nothing
        Me.nup_TuesdayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_TuesdayFor, "nup_TuesdayFor")
        Me.nup_TuesdayFor.Font = Nothing
        Me.nup_TuesdayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_TuesdayFor.Name = "nup_TuesdayFor"
        Me.ToolTip1.SetToolTip(Me.nup_TuesdayFor, resources.GetString("nup_TuesdayFor.ToolTip"))
        '
        'dtp_TuesdayTo
        '
        Me.dtp_TuesdayTo.AccessibleDescription = Nothing
        Me.dtp_TuesdayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_TuesdayTo, "dtp_TuesdayTo")
        Me.dtp_TuesdayTo.BackgroundImage = Nothing
        Me.dtp_TuesdayTo.CalendarFont = Nothing
        Me.dtp_TuesdayTo.Font = Nothing
        Me.dtp_TuesdayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_TuesdayTo.Name = "dtp_TuesdayTo"
        Me.dtp_TuesdayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_TuesdayTo, resources.GetString("dtp_TuesdayTo.ToolTip"))
        '
        'dtp_TuesdayFrom
        '
        Me.dtp_TuesdayFrom.AccessibleDescription = Nothing
        Me.dtp_TuesdayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_TuesdayFrom, "dtp_TuesdayFrom")
        Me.dtp_TuesdayFrom.BackgroundImage = Nothing
        Me.dtp_TuesdayFrom.CalendarFont = Nothing
        Me.dtp_TuesdayFrom.Font = Nothing
        Me.dtp_TuesdayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_TuesdayFrom.Name = "dtp_TuesdayFrom"
        Me.dtp_TuesdayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_TuesdayFrom, resources.GetString("dtp_TuesdayFrom.ToolTip"))
        '
        'lbl_Tuesday
        '
        Me.lbl_Tuesday.AccessibleDescription = Nothing
        Me.lbl_Tuesday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Tuesday, "lbl_Tuesday")
        Me.lbl_Tuesday.Font = Nothing
        Me.lbl_Tuesday.Name = "lbl_Tuesday"
        Me.ToolTip1.SetToolTip(Me.lbl_Tuesday, resources.GetString("lbl_Tuesday.ToolTip"))
        '
        'chk_MondayAllowed
        '
        Me.chk_MondayAllowed.AccessibleDescription = Nothing
        Me.chk_MondayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_MondayAllowed, "chk_MondayAllowed")
        Me.chk_MondayAllowed.BackgroundImage = Nothing
        Me.chk_MondayAllowed.Font = Nothing
        Me.chk_MondayAllowed.Name = "chk_MondayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_MondayAllowed, resources.GetString("chk_MondayAllowed.ToolTip"))
        '
        'nup_MondayFor
        '
        Me.nup_MondayFor.AccessibleDescription = Nothing
        Me.nup_MondayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_MondayFor, "nup_MondayFor")
        Me.nup_MondayFor.Font = Nothing
        Me.nup_MondayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_MondayFor.Name = "nup_MondayFor"
        Me.ToolTip1.SetToolTip(Me.nup_MondayFor, resources.GetString("nup_MondayFor.ToolTip"))
        '
        'dtp_MondayTo
        '
        Me.dtp_MondayTo.AccessibleDescription = Nothing
        Me.dtp_MondayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_MondayTo, "dtp_MondayTo")
        Me.dtp_MondayTo.BackgroundImage = Nothing
        Me.dtp_MondayTo.CalendarFont = Nothing
        Me.dtp_MondayTo.Font = Nothing
        Me.dtp_MondayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_MondayTo.Name = "dtp_MondayTo"
        Me.dtp_MondayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_MondayTo, resources.GetString("dtp_MondayTo.ToolTip"))
        '
        'dtp_MondayFrom
        '
        Me.dtp_MondayFrom.AccessibleDescription = Nothing
        Me.dtp_MondayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_MondayFrom, "dtp_MondayFrom")
        Me.dtp_MondayFrom.BackgroundImage = Nothing
        Me.dtp_MondayFrom.CalendarFont = Nothing
        Me.dtp_MondayFrom.Font = Nothing
        Me.dtp_MondayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_MondayFrom.Name = "dtp_MondayFrom"
        Me.dtp_MondayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_MondayFrom, resources.GetString("dtp_MondayFrom.ToolTip"))
        '
        'lbl_Monday
        '
        Me.lbl_Monday.AccessibleDescription = Nothing
        Me.lbl_Monday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Monday, "lbl_Monday")
        Me.lbl_Monday.Font = Nothing
        Me.lbl_Monday.Name = "lbl_Monday"
        Me.ToolTip1.SetToolTip(Me.lbl_Monday, resources.GetString("lbl_Monday.ToolTip"))
        '
        'chk_SundayAllowed
        '
        Me.chk_SundayAllowed.AccessibleDescription = Nothing
        Me.chk_SundayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_SundayAllowed, "chk_SundayAllowed")
        Me.chk_SundayAllowed.BackgroundImage = Nothing
        Me.chk_SundayAllowed.Font = Nothing
        Me.chk_SundayAllowed.Name = "chk_SundayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_SundayAllowed, resources.GetString("chk_SundayAllowed.ToolTip"))
        '
        'lbl_Allowed
        '
        Me.lbl_Allowed.AccessibleDescription = Nothing
        Me.lbl_Allowed.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Allowed, "lbl_Allowed")
        Me.lbl_Allowed.Font = Nothing
        Me.lbl_Allowed.Name = "lbl_Allowed"
        Me.ToolTip1.SetToolTip(Me.lbl_Allowed, resources.GetString("lbl_Allowed.ToolTip"))
        '
        'nup_SundayFor
        '
        Me.nup_SundayFor.AccessibleDescription = Nothing
        Me.nup_SundayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_SundayFor, "nup_SundayFor")
        Me.nup_SundayFor.Font = Nothing
        Me.nup_SundayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_SundayFor.Name = "nup_SundayFor"
        Me.ToolTip1.SetToolTip(Me.nup_SundayFor, resources.GetString("nup_SundayFor.ToolTip"))
        '
        'dtp_SundayTo
        '
        Me.dtp_SundayTo.AccessibleDescription = Nothing
        Me.dtp_SundayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_SundayTo, "dtp_SundayTo")
        Me.dtp_SundayTo.BackgroundImage = Nothing
        Me.dtp_SundayTo.CalendarFont = Nothing
        Me.dtp_SundayTo.Font = Nothing
        Me.dtp_SundayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SundayTo.Name = "dtp_SundayTo"
        Me.dtp_SundayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_SundayTo, resources.GetString("dtp_SundayTo.ToolTip"))
        '
        'dtp_SundayFrom
        '
        Me.dtp_SundayFrom.AccessibleDescription = Nothing
        Me.dtp_SundayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_SundayFrom, "dtp_SundayFrom")
        Me.dtp_SundayFrom.BackgroundImage = Nothing
        Me.dtp_SundayFrom.CalendarFont = Nothing
        Me.dtp_SundayFrom.Font = Nothing
        Me.dtp_SundayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SundayFrom.Name = "dtp_SundayFrom"
        Me.dtp_SundayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_SundayFrom, resources.GetString("dtp_SundayFrom.ToolTip"))
        '
        'lbl_For
        '
        Me.lbl_For.AccessibleDescription = Nothing
        Me.lbl_For.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_For, "lbl_For")
        Me.lbl_For.Font = Nothing
        Me.lbl_For.Name = "lbl_For"
        Me.ToolTip1.SetToolTip(Me.lbl_For, resources.GetString("lbl_For.ToolTip"))
        '
        'lbl_To
        '
        Me.lbl_To.AccessibleDescription = Nothing
        Me.lbl_To.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_To, "lbl_To")
        Me.lbl_To.Font = Nothing
        Me.lbl_To.Name = "lbl_To"
        Me.ToolTip1.SetToolTip(Me.lbl_To, resources.GetString("lbl_To.ToolTip"))
        '
        'lbl_From
        '
        Me.lbl_From.AccessibleDescription = Nothing
        Me.lbl_From.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_From, "lbl_From")
        Me.lbl_From.Font = Nothing
        Me.lbl_From.Name = "lbl_From"
        Me.ToolTip1.SetToolTip(Me.lbl_From, resources.GetString("lbl_From.ToolTip"))
        '
        'lbl_Sunday
        '
        Me.lbl_Sunday.AccessibleDescription = Nothing
        Me.lbl_Sunday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Sunday, "lbl_Sunday")
        Me.lbl_Sunday.Font = Nothing
        Me.lbl_Sunday.Name = "lbl_Sunday"
        Me.ToolTip1.SetToolTip(Me.lbl_Sunday, resources.GetString("lbl_Sunday.ToolTip"))
        '
        'pic_About
        '
        Me.pic_About.AccessibleDescription = Nothing
        Me.pic_About.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_About, "pic_About")
        Me.pic_About.BackgroundImage = Nothing
        Me.pic_About.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_About.Font = Nothing
        Me.pic_About.ImageLocation = Nothing
        Me.pic_About.Name = "pic_About"
        Me.pic_About.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_About, resources.GetString("pic_About.ToolTip"))
        '
        'pic_Help
        '
        Me.pic_Help.AccessibleDescription = Nothing
        Me.pic_Help.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_Help, "pic_Help")
        Me.pic_Help.BackgroundImage = Nothing
        Me.pic_Help.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_Help.Font = Nothing
        Me.pic_Help.ImageLocation = Nothing
        Me.pic_Help.Name = "pic_Help"
        Me.pic_Help.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_Help, resources.GetString("pic_Help.ToolTip"))
        '
        'pic_Web
        '
        Me.pic_Web.AccessibleDescription = Nothing
        Me.pic_Web.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_Web, "pic_Web")
        Me.pic_Web.BackgroundImage = Nothing
        Me.pic_Web.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_Web.Font = Nothing
        Me.pic_Web.ImageLocation = Nothing
        Me.pic_Web.Name = "pic_Web"
        Me.pic_Web.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_Web, resources.GetString("pic_Web.ToolTip"))
        '
        'pnl_Bottom
        '
        Me.pnl_Bottom.AccessibleDescription = Nothing
        Me.pnl_Bottom.AccessibleName = Nothing
        resources.ApplyResources(Me.pnl_Bottom, "pnl_Bottom")
        Me.pnl_Bottom.BackColor = System.Drawing.Color.Transparent
        Me.pnl_Bottom.BackgroundImage = Nothing
        Me.pnl_Bottom.Controls.Add(Me.ProgressBar1)
        Me.pnl_Bottom.Controls.Add(Me.pic_License)
        Me.pnl_Bottom.Controls.Add(Me.pic_About)
        Me.pnl_Bottom.Controls.Add(Me.pic_Help)
        Me.pnl_Bottom.Controls.Add(Me.pic_Web)
        Me.pnl_Bottom.Controls.Add(Me.pic_Support)
        Me.pnl_Bottom.Controls.Add(Me.pic_Key)
        Me.pnl_Bottom.Controls.Add(Me.lbl_ErrorMessage)
        Me.pnl_Bottom.Font = Nothing
        Me.pnl_Bottom.Name = "pnl_Bottom"
        Me.ToolTip1.SetToolTip(Me.pnl_Bottom, resources.GetString("pnl_Bottom.ToolTip"))
        '
        'pic_License
        '
        Me.pic_License.AccessibleDescription = Nothing
        Me.pic_License.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_License, "pic_License")
        Me.pic_License.BackgroundImage = Nothing
        Me.pic_License.Cursor = System.Windows.Forms.Cursors.Help
        Me.pic_License.Font = Nothing
        Me.pic_License.ImageLocation = Nothing
        Me.pic_License.Name = "pic_License"
        Me.pic_License.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_License, resources.GetString("pic_License.ToolTip"))
        '
        'pic_Support
        '
        Me.pic_Support.AccessibleDescription = Nothing
        Me.pic_Support.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_Support, "pic_Support")
        Me.pic_Support.BackgroundImage = Nothing
        Me.pic_Support.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_Support.Font = Nothing
        Me.pic_Support.ImageLocation = Nothing
        Me.pic_Support.Name = "pic_Support"
        Me.pic_Support.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_Support, resources.GetString("pic_Support.ToolTip"))
        '
        'pic_Key
        '
        Me.pic_Key.AccessibleDescription = Nothing
        Me.pic_Key.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_Key, "pic_Key")
        Me.pic_Key.BackgroundImage = Nothing
        Me.pic_Key.Cursor = System.Windows.Forms.Cursors.Hand
        Me.pic_Key.Font = Nothing
        Me.pic_Key.ImageLocation = Nothing
        Me.pic_Key.Name = "pic_Key"
        Me.pic_Key.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_Key, resources.GetString("pic_Key.ToolTip"))
        '
        'lbl_ErrorMessage
        '
        Me.lbl_ErrorMessage.AccessibleDescription = Nothing
        Me.lbl_ErrorMessage.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_ErrorMessage, "lbl_ErrorMessage")
        Me.lbl_ErrorMessage.ForeColor = System.Drawing.Color.Red
        Me.lbl_ErrorMessage.Name = "lbl_ErrorMessage"
        Me.ToolTip1.SetToolTip(Me.lbl_ErrorMessage, resources.GetString("lbl_ErrorMessage.ToolTip"))
        '
        'pic_Monitored
        '
        Me.pic_Monitored.AccessibleDescription = Nothing
        Me.pic_Monitored.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_Monitored, "pic_Monitored")
        Me.pic_Monitored.BackColor = System.Drawing.Color.Silver
        Me.pic_Monitored.BackgroundImage = Nothing
        Me.pic_Monitored.Font = Nothing
        Me.pic_Monitored.ImageLocation = Nothing
        Me.pic_Monitored.Name = "pic_Monitored"
        Me.pic_Monitored.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_Monitored, resources.GetString("pic_Monitored.ToolTip"))
        '
        'pic_RunningOK
        '
        Me.pic_RunningOK.AccessibleDescription = Nothing
        Me.pic_RunningOK.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_RunningOK, "pic_RunningOK")
        Me.pic_RunningOK.BackgroundImage = Nothing
        Me.pic_RunningOK.Font = Nothing
        Me.pic_RunningOK.ImageLocation = Nothing
        Me.pic_RunningOK.Name = "pic_RunningOK"
        Me.pic_RunningOK.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_RunningOK, resources.GetString("pic_RunningOK.ToolTip"))
        '
        'pnl_Banner
        '
        Me.pnl_Banner.AccessibleDescription = Nothing
        Me.pnl_Banner.AccessibleName = Nothing
        resources.ApplyResources(Me.pnl_Banner, "pnl_Banner")
        Me.pnl_Banner.BackColor = System.Drawing.Color.Transparent
        Me.pnl_Banner.BackgroundImage = Nothing
        Me.pnl_Banner.Controls.Add(Me.btn_Close)
        Me.pnl_Banner.Controls.Add(Me.btn_Minimize)
        Me.pnl_Banner.Font = Nothing
        Me.pnl_Banner.Name = "pnl_Banner"
        Me.ToolTip1.SetToolTip(Me.pnl_Banner, resources.GetString("pnl_Banner.ToolTip"))
        '
        'btn_Close
        '
        Me.btn_Close.AccessibleDescription = Nothing
        Me.btn_Close.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Close, "btn_Close")
        Me.btn_Close.BackgroundImage = Nothing
        Me.btn_Close.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Close.Font = Nothing
        Me.btn_Close.ImageLocation = Nothing
        Me.btn_Close.Name = "btn_Close"
        Me.btn_Close.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btn_Close, resources.GetString("btn_Close.ToolTip"))
        '
        'btn_Minimize
        '
        Me.btn_Minimize.AccessibleDescription = Nothing
        Me.btn_Minimize.AccessibleName = Nothing
        resources.ApplyResources(Me.btn_Minimize, "btn_Minimize")
        Me.btn_Minimize.BackgroundImage = Nothing
        Me.btn_Minimize.Cursor = System.Windows.Forms.Cursors.Hand
        Me.btn_Minimize.Font = Nothing
        Me.btn_Minimize.ImageLocation = Nothing
        Me.btn_Minimize.Name = "btn_Minimize"
        Me.btn_Minimize.TabStop = False
        Me.ToolTip1.SetToolTip(Me.btn_Minimize, resources.GetString("btn_Minimize.ToolTip"))
        '
        'msg_SaveItemMonitored
        '
        Me.msg_SaveItemMonitored.AccessibleDescription = Nothing
        Me.msg_SaveItemMonitored.AccessibleName = Nothing
        resources.ApplyResources(Me.msg_SaveItemMonitored, "msg_SaveItemMonitored")
        Me.msg_SaveItemMonitored.BackColor = System.Drawing.Color.Silver
        Me.msg_SaveItemMonitored.Font = Nothing
        Me.msg_SaveItemMonitored.Name = "msg_SaveItemMonitored"
        Me.msg_SaveItemMonitored.Tag = "Information"
        Me.ToolTip1.SetToolTip(Me.msg_SaveItemMonitored, resources.GetString("msg_SaveItemMonitored.ToolTip"))
        '
        'pic_HBar2
        '
        Me.pic_HBar2.AccessibleDescription = Nothing
        Me.pic_HBar2.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_HBar2, "pic_HBar2")
        Me.pic_HBar2.Font = Nothing
        Me.pic_HBar2.ImageLocation = Nothing
        Me.pic_HBar2.Name = "pic_HBar2"
        Me.pic_HBar2.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_HBar2, resources.GetString("pic_HBar2.ToolTip"))
        '
        'chk_SaturdayAllowed
        '
        Me.chk_SaturdayAllowed.AccessibleDescription = Nothing
        Me.chk_SaturdayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_SaturdayAllowed, "chk_SaturdayAllowed")
        Me.chk_SaturdayAllowed.BackgroundImage = Nothing
        Me.chk_SaturdayAllowed.Font = Nothing
        Me.chk_SaturdayAllowed.Name = "chk_SaturdayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_SaturdayAllowed, resources.GetString("chk_SaturdayAllowed.ToolTip"))
        '
        'nup_SaturdayFor
        '
        Me.nup_SaturdayFor.AccessibleDescription = Nothing
        Me.nup_SaturdayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_SaturdayFor, "nup_SaturdayFor")
        Me.nup_SaturdayFor.Font = Nothing
        Me.nup_SaturdayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_SaturdayFor.Name = "nup_SaturdayFor"
        Me.ToolTip1.SetToolTip(Me.nup_SaturdayFor, resources.GetString("nup_SaturdayFor.ToolTip"))
        '
        'lbl_License
        '
        Me.lbl_License.AccessibleDescription = Nothing
        Me.lbl_License.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_License, "lbl_License")
        Me.lbl_License.BackColor = System.Drawing.Color.DarkGray
        Me.lbl_License.Font = Nothing
        Me.lbl_License.Name = "lbl_License"
        Me.lbl_License.Tag = "Information"
        Me.ToolTip1.SetToolTip(Me.lbl_License, resources.GetString("lbl_License.ToolTip"))
        '
        'dtp_SaturdayTo
        '
        Me.dtp_SaturdayTo.AccessibleDescription = Nothing
        Me.dtp_SaturdayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_SaturdayTo, "dtp_SaturdayTo")
        Me.dtp_SaturdayTo.BackgroundImage = Nothing
        Me.dtp_SaturdayTo.CalendarFont = Nothing
        Me.dtp_SaturdayTo.Font = Nothing
        Me.dtp_SaturdayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SaturdayTo.Name = "dtp_SaturdayTo"
        Me.dtp_SaturdayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_SaturdayTo, resources.GetString("dtp_SaturdayTo.ToolTip"))
        '
        'txt_AppName
        '
        Me.txt_AppName.AccessibleDescription = Nothing
        Me.txt_AppName.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_AppName, "txt_AppName")
        Me.txt_AppName.BackColor = System.Drawing.Color.Silver
        Me.txt_AppName.BackgroundImage = Nothing
        Me.txt_AppName.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txt_AppName.ForeColor = System.Drawing.Color.White
        Me.txt_AppName.Name = "txt_AppName"
        Me.ToolTip1.SetToolTip(Me.txt_AppName, resources.GetString("txt_AppName.ToolTip"))
        '
        'msg_InList
        '
        Me.msg_InList.AccessibleDescription = Nothing
        Me.msg_InList.AccessibleName = Nothing
        resources.ApplyResources(Me.msg_InList, "msg_InList")
        Me.msg_InList.BackColor = System.Drawing.Color.LightGray
        Me.msg_InList.Font = Nothing
        Me.msg_InList.Name = "msg_InList"
        Me.msg_InList.Tag = "Information"
        Me.ToolTip1.SetToolTip(Me.msg_InList, resources.GetString("msg_InList.ToolTip"))
        '
        'txt_AppFileName
        '
        Me.txt_AppFileName.AccessibleDescription = Nothing
        Me.txt_AppFileName.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_AppFileName, "txt_AppFileName")
        Me.txt_AppFileName.Font = Nothing
        Me.txt_AppFileName.Name = "txt_AppFileName"
        Me.ToolTip1.SetToolTip(Me.txt_AppFileName, resources.GetString("txt_AppFileName.ToolTip"))
        '
        'lbl_AppFileName
        '
        Me.lbl_AppFileName.AccessibleDescription = Nothing
        Me.lbl_AppFileName.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppFileName, "lbl_AppFileName")
        Me.lbl_AppFileName.Font = Nothing
        Me.lbl_AppFileName.Name = "lbl_AppFileName"
        Me.ToolTip1.SetToolTip(Me.lbl_AppFileName, resources.GetString("lbl_AppFileName.ToolTip"))
        '
        'pnl_AppSpec
        '
        Me.pnl_AppSpec.AccessibleDescription = Nothing
        Me.pnl_AppSpec.AccessibleName = Nothing
        resources.ApplyResources(Me.pnl_AppSpec, "pnl_AppSpec")
        Me.pnl_AppSpec.BackColor = System.Drawing.Color.Transparent
        Me.pnl_AppSpec.BackgroundImage = Nothing
        Me.pnl_AppSpec.Controls.Add(Me.pic_Monitored)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_License)
        Me.pnl_AppSpec.Controls.Add(Me.msg_SaveItemMonitored)
        Me.pnl_AppSpec.Controls.Add(Me.pic_HBar2)
        Me.pnl_AppSpec.Controls.Add(Me.txt_AppName)
        Me.pnl_AppSpec.Controls.Add(Me.msg_InList)
        Me.pnl_AppSpec.Controls.Add(Me.txt_AppFileName)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppFileName)
        Me.pnl_AppSpec.Controls.Add(Me.pic_RunningOK)
        Me.pnl_AppSpec.Controls.Add(Me.pic_RunningNot)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_ProcessID)
        Me.pnl_AppSpec.Controls.Add(Me.msg_RemoveItemMonitored)
        Me.pnl_AppSpec.Controls.Add(Me.nup_NotifyBefore)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppNotice)
        Me.pnl_AppSpec.Controls.Add(Me.pic_HBar1)
        Me.pnl_AppSpec.Controls.Add(Me.txt_AppMess)
        Me.pnl_AppSpec.Controls.Add(Me.nup_AppCheck)
        Me.pnl_AppSpec.Controls.Add(Me.txt_AppPath)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppRunning)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppCheck)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppMess)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppPath)
        Me.pnl_AppSpec.Controls.Add(Me.lbl_AppName)
        Me.pnl_AppSpec.Controls.Add(Me.grb_AppSchedule)
        Me.pnl_AppSpec.Font = Nothing
        Me.pnl_AppSpec.Name = "pnl_AppSpec"
        Me.ToolTip1.SetToolTip(Me.pnl_AppSpec, resources.GetString("pnl_AppSpec.ToolTip"))
        '
        'pic_RunningNot
        '
        Me.pic_RunningNot.AccessibleDescription = Nothing
        Me.pic_RunningNot.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_RunningNot, "pic_RunningNot")
        Me.pic_RunningNot.BackgroundImage = Nothing
        Me.pic_RunningNot.Font = Nothing
        Me.pic_RunningNot.ImageLocation = Nothing
        Me.pic_RunningNot.Name = "pic_RunningNot"
        Me.pic_RunningNot.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_RunningNot, resources.GetString("pic_RunningNot.ToolTip"))
        '
        'lbl_ProcessID
        '
        Me.lbl_ProcessID.AccessibleDescription = Nothing
        Me.lbl_ProcessID.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_ProcessID, "lbl_ProcessID")
        Me.lbl_ProcessID.Font = Nothing
        Me.lbl_ProcessID.Name = "lbl_ProcessID"
        Me.ToolTip1.SetToolTip(Me.lbl_ProcessID, resources.GetString("lbl_ProcessID.ToolTip"))
        '
        'msg_RemoveItemMonitored
        '
        Me.msg_RemoveItemMonitored.AccessibleDescription = Nothing
        Me.msg_RemoveItemMonitored.AccessibleName = Nothing
        resources.ApplyResources(Me.msg_RemoveItemMonitored, "msg_RemoveItemMonitored")
        Me.msg_RemoveItemMonitored.BackColor = System.Drawing.Color.Gainsboro
        Me.msg_RemoveItemMonitored.Font = Nothing
        Me.msg_RemoveItemMonitored.Name = "msg_RemoveItemMonitored"
        Me.msg_RemoveItemMonitored.Tag = "Information"
        Me.ToolTip1.SetToolTip(Me.msg_RemoveItemMonitored, resources.GetString("msg_RemoveItemMonitored.ToolTip"))
        '
        'nup_NotifyBefore
        '
        Me.nup_NotifyBefore.AccessibleDescription = Nothing
        Me.nup_NotifyBefore.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_NotifyBefore, "nup_NotifyBefore")
        Me.nup_NotifyBefore.Font = Nothing
        Me.nup_NotifyBefore.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nup_NotifyBefore.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nup_NotifyBefore.Name = "nup_NotifyBefore"
        Me.ToolTip1.SetToolTip(Me.nup_NotifyBefore, resources.GetString("nup_NotifyBefore.ToolTip"))
        Me.nup_NotifyBefore.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'lbl_AppNotice
        '
        Me.lbl_AppNotice.AccessibleDescription = Nothing
        Me.lbl_AppNotice.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppNotice, "lbl_AppNotice")
        Me.lbl_AppNotice.Font = Nothing
        Me.lbl_AppNotice.Name = "lbl_AppNotice"
        Me.ToolTip1.SetToolTip(Me.lbl_AppNotice, resources.GetString("lbl_AppNotice.ToolTip"))
        '
        'pic_HBar1
        '
        Me.pic_HBar1.AccessibleDescription = Nothing
        Me.pic_HBar1.AccessibleName = Nothing
        resources.ApplyResources(Me.pic_HBar1, "pic_HBar1")
        Me.pic_HBar1.Font = Nothing
        Me.pic_HBar1.ImageLocation = Nothing
        Me.pic_HBar1.Name = "pic_HBar1"
        Me.pic_HBar1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.pic_HBar1, resources.GetString("pic_HBar1.ToolTip"))
        '
        'txt_AppMess
        '
        Me.txt_AppMess.AccessibleDescription = Nothing
        Me.txt_AppMess.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_AppMess, "txt_AppMess")
        Me.txt_AppMess.BackgroundImage = Nothing
        Me.txt_AppMess.Font = Nothing
        Me.txt_AppMess.Name = "txt_AppMess"
        Me.ToolTip1.SetToolTip(Me.txt_AppMess, resources.GetString("txt_AppMess.ToolTip"))
        '
        'nup_AppCheck
        '
        Me.nup_AppCheck.AccessibleDescription = Nothing
        Me.nup_AppCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_AppCheck, "nup_AppCheck")
        Me.nup_AppCheck.Font = Nothing
        Me.nup_AppCheck.Maximum = New Decimal(New Integer() {60, 0, 0, 0})
        Me.nup_AppCheck.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.nup_AppCheck.Name = "nup_AppCheck"
        Me.ToolTip1.SetToolTip(Me.nup_AppCheck, resources.GetString("nup_AppCheck.ToolTip"))
        Me.nup_AppCheck.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'txt_AppPath
        '
        Me.txt_AppPath.AccessibleDescription = Nothing
        Me.txt_AppPath.AccessibleName = Nothing
        resources.ApplyResources(Me.txt_AppPath, "txt_AppPath")
        Me.txt_AppPath.Font = Nothing
        Me.txt_AppPath.Name = "txt_AppPath"
        Me.ToolTip1.SetToolTip(Me.txt_AppPath, resources.GetString("txt_AppPath.ToolTip"))
        '
        'lbl_AppRunning
        '
        Me.lbl_AppRunning.AccessibleDescription = Nothing
        Me.lbl_AppRunning.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppRunning, "lbl_AppRunning")
        Me.lbl_AppRunning.Font = Nothing
        Me.lbl_AppRunning.Name = "lbl_AppRunning"
        Me.ToolTip1.SetToolTip(Me.lbl_AppRunning, resources.GetString("lbl_AppRunning.ToolTip"))
        '
        'lbl_AppCheck
        '
        Me.lbl_AppCheck.AccessibleDescription = Nothing
        Me.lbl_AppCheck.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppCheck, "lbl_AppCheck")
        Me.lbl_AppCheck.Font = Nothing
        Me.lbl_AppCheck.Name = "lbl_AppCheck"
        Me.ToolTip1.SetToolTip(Me.lbl_AppCheck, resources.GetString("lbl_AppCheck.ToolTip"))
        '
        'lbl_AppMess
        '
        Me.lbl_AppMess.AccessibleDescription = Nothing
        Me.lbl_AppMess.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppMess, "lbl_AppMess")
        Me.lbl_AppMess.Font = Nothing
        Me.lbl_AppMess.Name = "lbl_AppMess"
        Me.ToolTip1.SetToolTip(Me.lbl_AppMess, resources.GetString("lbl_AppMess.ToolTip"))
        '
        'lbl_AppPath
        '
        Me.lbl_AppPath.AccessibleDescription = Nothing
        Me.lbl_AppPath.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppPath, "lbl_AppPath")
        Me.lbl_AppPath.Font = Nothing
        Me.lbl_AppPath.Name = "lbl_AppPath"
        Me.ToolTip1.SetToolTip(Me.lbl_AppPath, resources.GetString("lbl_AppPath.ToolTip"))
        '
        'lbl_AppName
        '
        Me.lbl_AppName.AccessibleDescription = Nothing
        Me.lbl_AppName.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_AppName, "lbl_AppName")
        Me.lbl_AppName.BackColor = System.Drawing.Color.Silver
        Me.lbl_AppName.Font = Nothing
        Me.lbl_AppName.Name = "lbl_AppName"
        Me.ToolTip1.SetToolTip(Me.lbl_AppName, resources.GetString("lbl_AppName.ToolTip"))
        '
        'grb_AppSchedule
        '
        Me.grb_AppSchedule.AccessibleDescription = Nothing
        Me.grb_AppSchedule.AccessibleName = Nothing
        resources.ApplyResources(Me.grb_AppSchedule, "grb_AppSchedule")
        Me.grb_AppSchedule.BackgroundImage = Nothing
        Me.grb_AppSchedule.Controls.Add(Me.chk_SaturdayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_SaturdayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_SaturdayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_SaturdayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Saturday)
        Me.grb_AppSchedule.Controls.Add(Me.chk_FridayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_FridayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_FridayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_FridayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Friday)
        Me.grb_AppSchedule.Controls.Add(Me.chk_ThursdayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_ThursdayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_ThursdayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_ThursdayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Thursday)
        Me.grb_AppSchedule.Controls.Add(Me.chk_WednesdayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_WednesdayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_WednesdayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_WednesdayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Wednesday)
        Me.grb_AppSchedule.Controls.Add(Me.chk_TuesdayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_TuesdayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_TuesdayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_TuesdayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Tuesday)
        Me.grb_AppSchedule.Controls.Add(Me.chk_MondayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_MondayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_MondayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_MondayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Monday)
        Me.grb_AppSchedule.Controls.Add(Me.chk_SundayAllowed)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Allowed)
        Me.grb_AppSchedule.Controls.Add(Me.nup_SundayFor)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_SundayTo)
        Me.grb_AppSchedule.Controls.Add(Me.dtp_SundayFrom)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_For)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_To)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_From)
        Me.grb_AppSchedule.Controls.Add(Me.lbl_Sunday)
        Me.grb_AppSchedule.Font = Nothing
        Me.grb_AppSchedule.Name = "grb_AppSchedule"
        Me.grb_AppSchedule.TabStop = False
        Me.ToolTip1.SetToolTip(Me.grb_AppSchedule, resources.GetString("grb_AppSchedule.ToolTip"))
        '
        'dtp_SaturdayFrom
        '
        Me.dtp_SaturdayFrom.AccessibleDescription = Nothing
        Me.dtp_SaturdayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_SaturdayFrom, "dtp_SaturdayFrom")
        Me.dtp_SaturdayFrom.BackgroundImage = Nothing
        Me.dtp_SaturdayFrom.CalendarFont = Nothing
        Me.dtp_SaturdayFrom.Font = Nothing
        Me.dtp_SaturdayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_SaturdayFrom.Name = "dtp_SaturdayFrom"
        Me.dtp_SaturdayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_SaturdayFrom, resources.GetString("dtp_SaturdayFrom.ToolTip"))
        '
        'lbl_Saturday
        '
        Me.lbl_Saturday.AccessibleDescription = Nothing
        Me.lbl_Saturday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Saturday, "lbl_Saturday")
        Me.lbl_Saturday.Font = Nothing
        Me.lbl_Saturday.Name = "lbl_Saturday"
        Me.ToolTip1.SetToolTip(Me.lbl_Saturday, resources.GetString("lbl_Saturday.ToolTip"))
        '
        'chk_FridayAllowed
        '
        Me.chk_FridayAllowed.AccessibleDescription = Nothing
        Me.chk_FridayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_FridayAllowed, "chk_FridayAllowed")
        Me.chk_FridayAllowed.BackgroundImage = Nothing
        Me.chk_FridayAllowed.Font = Nothing
        Me.chk_FridayAllowed.Name = "chk_FridayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_FridayAllowed, resources.GetString("chk_FridayAllowed.ToolTip"))
        '
        'nup_FridayFor
        '
        Me.nup_FridayFor.AccessibleDescription = Nothing
        Me.nup_FridayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_FridayFor, "nup_FridayFor")
        Me.nup_FridayFor.Font = Nothing
        Me.nup_FridayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_FridayFor.Name = "nup_FridayFor"
        Me.ToolTip1.SetToolTip(Me.nup_FridayFor, resources.GetString("nup_FridayFor.ToolTip"))
        '
        'dtp_FridayTo
        '
        Me.dtp_FridayTo.AccessibleDescription = Nothing
        Me.dtp_FridayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_FridayTo, "dtp_FridayTo")
        Me.dtp_FridayTo.BackgroundImage = Nothing
        Me.dtp_FridayTo.CalendarFont = Nothing
        Me.dtp_FridayTo.Font = Nothing
        Me.dtp_FridayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_FridayTo.Name = "dtp_FridayTo"
        Me.dtp_FridayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_FridayTo, resources.GetString("dtp_FridayTo.ToolTip"))
        '
        'dtp_FridayFrom
        '
        Me.dtp_FridayFrom.AccessibleDescription = Nothing
        Me.dtp_FridayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_FridayFrom, "dtp_FridayFrom")
        Me.dtp_FridayFrom.BackgroundImage = Nothing
        Me.dtp_FridayFrom.CalendarFont = Nothing
        Me.dtp_FridayFrom.Font = Nothing
        Me.dtp_FridayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_FridayFrom.Name = "dtp_FridayFrom"
        Me.dtp_FridayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_FridayFrom, resources.GetString("dtp_FridayFrom.ToolTip"))
        '
        'lbl_Friday
        '
        Me.lbl_Friday.AccessibleDescription = Nothing
        Me.lbl_Friday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Friday, "lbl_Friday")
        Me.lbl_Friday.Font = Nothing
        Me.lbl_Friday.Name = "lbl_Friday"
        Me.ToolTip1.SetToolTip(Me.lbl_Friday, resources.GetString("lbl_Friday.ToolTip"))
        '
        'chk_ThursdayAllowed
        '
        Me.chk_ThursdayAllowed.AccessibleDescription = Nothing
        Me.chk_ThursdayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_ThursdayAllowed, "chk_ThursdayAllowed")
        Me.chk_ThursdayAllowed.BackgroundImage = Nothing
        Me.chk_ThursdayAllowed.Font = Nothing
        Me.chk_ThursdayAllowed.Name = "chk_ThursdayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_ThursdayAllowed, resources.GetString("chk_ThursdayAllowed.ToolTip"))
        '
        'nup_ThursdayFor
        '
        Me.nup_ThursdayFor.AccessibleDescription = Nothing
        Me.nup_ThursdayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_ThursdayFor, "nup_ThursdayFor")
        Me.nup_ThursdayFor.Font = Nothing
        Me.nup_ThursdayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_ThursdayFor.Name = "nup_ThursdayFor"
        Me.ToolTip1.SetToolTip(Me.nup_ThursdayFor, resources.GetString("nup_ThursdayFor.ToolTip"))
        '
        'dtp_ThursdayTo
        '
        Me.dtp_ThursdayTo.AccessibleDescription = Nothing
        Me.dtp_ThursdayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_ThursdayTo, "dtp_ThursdayTo")
        Me.dtp_ThursdayTo.BackgroundImage = Nothing
        Me.dtp_ThursdayTo.CalendarFont = Nothing
        Me.dtp_ThursdayTo.Font = Nothing
        Me.dtp_ThursdayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_ThursdayTo.Name = "dtp_ThursdayTo"
        Me.dtp_ThursdayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_ThursdayTo, resources.GetString("dtp_ThursdayTo.ToolTip"))
        '
        'dtp_ThursdayFrom
        '
        Me.dtp_ThursdayFrom.AccessibleDescription = Nothing
        Me.dtp_ThursdayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_ThursdayFrom, "dtp_ThursdayFrom")
        Me.dtp_ThursdayFrom.BackgroundImage = Nothing
        Me.dtp_ThursdayFrom.CalendarFont = Nothing
        Me.dtp_ThursdayFrom.Font = Nothing
        Me.dtp_ThursdayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_ThursdayFrom.Name = "dtp_ThursdayFrom"
        Me.dtp_ThursdayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_ThursdayFrom, resources.GetString("dtp_ThursdayFrom.ToolTip"))
        '
        'lbl_Thursday
        '
        Me.lbl_Thursday.AccessibleDescription = Nothing
        Me.lbl_Thursday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Thursday, "lbl_Thursday")
        Me.lbl_Thursday.Font = Nothing
        Me.lbl_Thursday.Name = "lbl_Thursday"
        Me.ToolTip1.SetToolTip(Me.lbl_Thursday, resources.GetString("lbl_Thursday.ToolTip"))
        '
        'chk_WednesdayAllowed
        '
        Me.chk_WednesdayAllowed.AccessibleDescription = Nothing
        Me.chk_WednesdayAllowed.AccessibleName = Nothing
        resources.ApplyResources(Me.chk_WednesdayAllowed, "chk_WednesdayAllowed")
        Me.chk_WednesdayAllowed.BackgroundImage = Nothing
        Me.chk_WednesdayAllowed.Font = Nothing
        Me.chk_WednesdayAllowed.Name = "chk_WednesdayAllowed"
        Me.ToolTip1.SetToolTip(Me.chk_WednesdayAllowed, resources.GetString("chk_WednesdayAllowed.ToolTip"))
        '
        'nup_WednesdayFor
        '
        Me.nup_WednesdayFor.AccessibleDescription = Nothing
        Me.nup_WednesdayFor.AccessibleName = Nothing
        resources.ApplyResources(Me.nup_WednesdayFor, "nup_WednesdayFor")
        Me.nup_WednesdayFor.Font = Nothing
        Me.nup_WednesdayFor.Maximum = New Decimal(New Integer() {1440, 0, 0, 0})
        Me.nup_WednesdayFor.Name = "nup_WednesdayFor"
        Me.ToolTip1.SetToolTip(Me.nup_WednesdayFor, resources.GetString("nup_WednesdayFor.ToolTip"))
        '
        'dtp_WednesdayTo
        '
        Me.dtp_WednesdayTo.AccessibleDescription = Nothing
        Me.dtp_WednesdayTo.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_WednesdayTo, "dtp_WednesdayTo")
        Me.dtp_WednesdayTo.BackgroundImage = Nothing
        Me.dtp_WednesdayTo.CalendarFont = Nothing
        Me.dtp_WednesdayTo.Font = Nothing
        Me.dtp_WednesdayTo.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_WednesdayTo.Name = "dtp_WednesdayTo"
        Me.dtp_WednesdayTo.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_WednesdayTo, resources.GetString("dtp_WednesdayTo.ToolTip"))
        '
        'dtp_WednesdayFrom
        '
        Me.dtp_WednesdayFrom.AccessibleDescription = Nothing
        Me.dtp_WednesdayFrom.AccessibleName = Nothing
        resources.ApplyResources(Me.dtp_WednesdayFrom, "dtp_WednesdayFrom")
        Me.dtp_WednesdayFrom.BackgroundImage = Nothing
        Me.dtp_WednesdayFrom.CalendarFont = Nothing
        Me.dtp_WednesdayFrom.Font = Nothing
        Me.dtp_WednesdayFrom.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.dtp_WednesdayFrom.Name = "dtp_WednesdayFrom"
        Me.dtp_WednesdayFrom.ShowUpDown = True
        Me.ToolTip1.SetToolTip(Me.dtp_WednesdayFrom, resources.GetString("dtp_WednesdayFrom.ToolTip"))
        '
        'lbl_Wednesday
        '
        Me.lbl_Wednesday.AccessibleDescription = Nothing
        Me.lbl_Wednesday.AccessibleName = Nothing
        resources.ApplyResources(Me.lbl_Wednesday, "lbl_Wednesday")
        Me.lbl_Wednesday.Font = Nothing
        Me.lbl_Wednesday.Name = "lbl_Wednesday"
        Me.ToolTip1.SetToolTip(Me.lbl_Wednesday, resources.GetString("lbl_Wednesday.ToolTip"))
        '
        'Splitter1
        '
        Me.Splitter1.AccessibleDescription = Nothing
        Me.Splitter1.AccessibleName = Nothing
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.BackColor = System.Drawing.Color.FromArgb(CType(CType(125, Byte), Integer), CType(CType(135, Byte), Integer), CType(CType(191, Byte), Integer))
        Me.Splitter1.BackgroundImage = Nothing
        Me.Splitter1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.Splitter1.Font = Nothing
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        Me.ToolTip1.SetToolTip(Me.Splitter1, resources.GetString("Splitter1.ToolTip"))
        '
        'FolderBrowserDialog1
        '
        resources.ApplyResources(Me.FolderBrowserDialog1, "FolderBrowserDialog1")
        Me.FolderBrowserDialog1.RootFolder = System.Environment.SpecialFolder.MyComputer
        Me.FolderBrowserDialog1.ShowNewFolderButton = False
        '
        'tim_ErrorMessage
        '
        Me.tim_ErrorMessage.Enabled = True
        Me.tim_ErrorMessage.Interval = 6000
        '
        'frm_Main
        '
        Me.AccessibleDescription = Nothing
        Me.AccessibleName = Nothing
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnl_AppSpec)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.pnl_AppList)
        Me.Controls.Add(Me.pnl_Banner)
        Me.Controls.Add(Me.pnl_Bottom)
        Me.Font = Nothing
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frm_Main"
        Me.ToolTip1.SetToolTip(Me, resources.GetString("$this.ToolTip"))
        Me.TransparencyKey = System.Drawing.Color.FromArgb(CType(CType(1, Byte), Integer), CType(CType(1, Byte), Integer), CType(CType(100, Byte), Integer))
        Me.pnl_AppList.ResumeLayout(False)
        Me.pnl_AppList.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.tab_Monitored.ResumeLayout(False)
        Me.tab_Master.ResumeLayout(False)
        Me.tab_System.ResumeLayout(False)
        CType(Me.nup_TuesdayFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_MondayFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_SundayFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_About, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Help, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Web, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Bottom.ResumeLayout(False)
        CType(Me.pic_License, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Support, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Key, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_Monitored, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_RunningOK, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_Banner.ResumeLayout(False)
        CType(Me.btn_Close, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.btn_Minimize, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_HBar2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_SaturdayFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnl_AppSpec.ResumeLayout(False)
        Me.pnl_AppSpec.PerformLayout()
        CType(Me.pic_RunningNot, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_NotifyBefore, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pic_HBar1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_AppCheck, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grb_AppSchedule.ResumeLayout(False)
        Me.grb_AppSchedule.PerformLayout()
        CType(Me.nup_FridayFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_ThursdayFor, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.nup_WednesdayFor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
End Class
