Partial Class Form1
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose( _
            ByVal disposing As Boolean)

        If disposing Then

            ' Refer to the base class.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If

        End If

        ' Call the inherited class Dispose method.
        MyBase.Dispose(disposing)

    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.

    Friend WithEvents MainMenu1 As System.Windows.Forms.MainMenu
    Friend WithEvents MenuItemHelp As System.Windows.Forms.MenuItem
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker1 As System.Windows.Forms.DateTimePicker
    Friend WithEvents DateTimePicker2 As System.Windows.Forms.DateTimePicker
    Friend WithEvents MenuItemCreateFilters As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFilterSeparator As System.Windows.Forms.MenuItem
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents CheckTimeFilterActive As System.Windows.Forms.CheckBox
    Friend WithEvents MenuItemCheckAlarmLogs As System.Windows.Forms.MenuItem
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxProcess As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItemEditFilters As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEditAlarmRules As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBar As System.Windows.Forms.StatusBar
    Friend WithEvents StatusBarPanelEntries As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanelStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents StatusBarPanel1 As System.Windows.Forms.StatusBarPanel
    Friend WithEvents TimerPopup As System.Windows.Forms.Timer
    Friend WithEvents MenuItemExit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemEdit As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCopy As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemContents As System.Windows.Forms.MenuItem
    Friend WithEvents Loading_On As System.Windows.Forms.PictureBox
    Friend WithEvents Loading_Off As System.Windows.Forms.PictureBox
    Friend WithEvents HelpProvider1 As System.Windows.Forms.HelpProvider
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents ButtonRealTimeUpdateActive As System.Windows.Forms.Button
    Friend WithEvents ButtonRealTimeUpdateInactive As System.Windows.Forms.Button
    Friend WithEvents ComboBoxHost As System.Windows.Forms.ComboBox
    Friend WithEvents MenuItemFile As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemFilter As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemPopupManager As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAlarm As System.Windows.Forms.MenuItem
    Friend WithEvents ComboBoxSeverity As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSeverityUpDown As System.Windows.Forms.ComboBox
    Friend WithEvents StatusBarPanelFilterStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ButtonClearQuickfiltersActive As System.Windows.Forms.Button
    Friend WithEvents ButtonStopInactive As System.Windows.Forms.Button
    Friend WithEvents ButtonLoadInactive As System.Windows.Forms.Button
    Friend WithEvents ButtonStopActive As System.Windows.Forms.Button
    Friend WithEvents ButtonLoadActive As System.Windows.Forms.Button
    Friend WithEvents ButtonClearQuickfiltersInactive As System.Windows.Forms.Button
    Friend WithEvents MenuItemSwitchTo As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemMainDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemStorageDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemTemporaryDatabase As System.Windows.Forms.MenuItem
    Friend WithEvents TimerCountEntriesPerTime As System.Windows.Forms.Timer
    Friend WithEvents StatusBarPanelEntriesPerSecond As System.Windows.Forms.StatusBarPanel
    Friend WithEvents ListView1 As SyslogListView
    Friend WithEvents TimerUpdate As System.Windows.Forms.Timer
    Friend WithEvents ComboBoxFacility As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents MenuItemTools As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemOptions As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemAbout As System.Windows.Forms.MenuItem
    Friend WithEvents MenuItemCreateAlarm As System.Windows.Forms.MenuItem
    Friend WithEvents StatusBarPanelConnection As System.Windows.Forms.StatusBarPanel
    Friend WithEvents CheckBoxAutorunFilters As System.Windows.Forms.CheckBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents StatusPanelTotalEntries As System.Windows.Forms.StatusBarPanel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Form1))
        Me.TimerUpdate = New System.Windows.Forms.Timer(Me.components)
        Me.MainMenu1 = New System.Windows.Forms.MainMenu(Me.components)
        Me.MenuItemFile = New System.Windows.Forms.MenuItem
        Me.MenuItemExit = New System.Windows.Forms.MenuItem
        Me.MenuItemEdit = New System.Windows.Forms.MenuItem
        Me.MenuItemCopy = New System.Windows.Forms.MenuItem
        Me.MenuItemFilter = New System.Windows.Forms.MenuItem
        Me.MenuItemCreateFilters = New System.Windows.Forms.MenuItem
        Me.MenuItemEditFilters = New System.Windows.Forms.MenuItem
        Me.MenuItemFilterSeparator = New System.Windows.Forms.MenuItem
        Me.MenuItemAlarm = New System.Windows.Forms.MenuItem
        Me.MenuItemCreateAlarm = New System.Windows.Forms.MenuItem
        Me.MenuItemEditAlarmRules = New System.Windows.Forms.MenuItem
        Me.MenuItemCheckAlarmLogs = New System.Windows.Forms.MenuItem
        Me.MenuItemPopupManager = New System.Windows.Forms.MenuItem
        Me.MenuItemDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItemSwitchTo = New System.Windows.Forms.MenuItem
        Me.MenuItemMainDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItemStorageDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItemTemporaryDatabase = New System.Windows.Forms.MenuItem
        Me.MenuItemTools = New System.Windows.Forms.MenuItem
        Me.MenuItemOptions = New System.Windows.Forms.MenuItem
        Me.MenuItemHelp = New System.Windows.Forms.MenuItem
        Me.MenuItemContents = New System.Windows.Forms.MenuItem
        Me.MenuItemAbout = New System.Windows.Forms.MenuItem
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.ComboBoxSeverity = New System.Windows.Forms.ComboBox
        Me.ComboBoxHost = New System.Windows.Forms.ComboBox
        Me.ComboBoxFacility = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxAutorunFilters = New System.Windows.Forms.CheckBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.ComboBoxProcess = New System.Windows.Forms.ComboBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.DateTimePicker2 = New System.Windows.Forms.DateTimePicker
        Me.DateTimePicker1 = New System.Windows.Forms.DateTimePicker
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.TextBoxMessage = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.ComboBoxSeverityUpDown = New System.Windows.Forms.ComboBox
        Me.CheckTimeFilterActive = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.ButtonClearQuickfiltersActive = New System.Windows.Forms.Button
        Me.ButtonClearQuickfiltersInactive = New System.Windows.Forms.Button
        Me.ButtonStopInactive = New System.Windows.Forms.Button
        Me.StatusBar = New System.Windows.Forms.StatusBar
        Me.StatusBarPanel1 = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelStatus = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelEntries = New System.Windows.Forms.StatusBarPanel
        Me.StatusPanelTotalEntries = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelConnection = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelFilterStatus = New System.Windows.Forms.StatusBarPanel
        Me.StatusBarPanelEntriesPerSecond = New System.Windows.Forms.StatusBarPanel
        Me.TimerPopup = New System.Windows.Forms.Timer(Me.components)
        Me.Loading_On = New System.Windows.Forms.PictureBox
        Me.Loading_Off = New System.Windows.Forms.PictureBox
        Me.HelpProvider1 = New System.Windows.Forms.HelpProvider
        Me.ButtonLoadInactive = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ButtonRealTimeUpdateActive = New System.Windows.Forms.Button
        Me.ButtonRealTimeUpdateInactive = New System.Windows.Forms.Button
        Me.ButtonStopActive = New System.Windows.Forms.Button
        Me.ButtonLoadActive = New System.Windows.Forms.Button
        Me.TimerCountEntriesPerTime = New System.Windows.Forms.Timer(Me.components)
        Me.ListView1 = New SyslogListView
        Me.GroupBox1.SuspendLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusPanelTotalEntries, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelConnection, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelFilterStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.StatusBarPanelEntriesPerSecond, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Loading_On, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Loading_Off, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'TimerUpdate
        '
        Me.TimerUpdate.Interval = 10000
        '
        'MainMenu1
        '
        Me.MainMenu1.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemFile, Me.MenuItemEdit, Me.MenuItemFilter, Me.MenuItemAlarm, Me.MenuItemDatabase, Me.MenuItemTools, Me.MenuItemHelp})
        '
        'MenuItemFile
        '
        Me.MenuItemFile.Index = 0
        Me.MenuItemFile.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemExit})
        Me.MenuItemFile.Text = "File"
        '
        'MenuItemExit
        '
        Me.MenuItemExit.Index = 0
        Me.MenuItemExit.Text = "Exit"
        '
        'MenuItemEdit
        '
        Me.MenuItemEdit.Index = 1
        Me.MenuItemEdit.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemCopy})
        Me.MenuItemEdit.Text = "Edit"
        '
        'MenuItemCopy
        '
        Me.MenuItemCopy.Index = 0
        Me.MenuItemCopy.Text = "Copy"
        '
        'MenuItemFilter
        '
        Me.MenuItemFilter.Index = 2
        Me.MenuItemFilter.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemCreateFilters, Me.MenuItemEditFilters, Me.MenuItemFilterSeparator})
        Me.MenuItemFilter.Text = "Filter"
        '
        'MenuItemCreateFilters
        '
        Me.MenuItemCreateFilters.Index = 0
        Me.MenuItemCreateFilters.Text = "Create"
        '
        'MenuItemEditFilters
        '
        Me.MenuItemEditFilters.Index = 1
        Me.MenuItemEditFilters.Text = "Edit"
        '
        'MenuItemFilterSeparator
        '
        Me.MenuItemFilterSeparator.Index = 2
        Me.MenuItemFilterSeparator.Text = "-"
        '
        'MenuItemAlarm
        '
        Me.MenuItemAlarm.Index = 3
        Me.MenuItemAlarm.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemCreateAlarm, Me.MenuItemEditAlarmRules, Me.MenuItemCheckAlarmLogs, Me.MenuItemPopupManager})
        Me.MenuItemAlarm.Text = "Alarm"
        '
        'MenuItemCreateAlarm
        '
        Me.MenuItemCreateAlarm.Index = 0
        Me.MenuItemCreateAlarm.Text = "Create"
        '
        'MenuItemEditAlarmRules
        '
        Me.MenuItemEditAlarmRules.Index = 1
        Me.MenuItemEditAlarmRules.Text = "Edit"
        '
        'MenuItemCheckAlarmLogs
        '
        Me.MenuItemCheckAlarmLogs.Index = 2
        Me.MenuItemCheckAlarmLogs.Text = "Check Alarm Logs"
        '
        'MenuItemPopupManager
        '
        Me.MenuItemPopupManager.Index = 3
        Me.MenuItemPopupManager.Text = "Alarm Manager"
        '
        'MenuItemDatabase
        '
        Me.MenuItemDatabase.Index = 4
        Me.MenuItemDatabase.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemSwitchTo})
        Me.MenuItemDatabase.Text = "Database"
        '
        'MenuItemSwitchTo
        '
        Me.MenuItemSwitchTo.Index = 0
        Me.MenuItemSwitchTo.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemMainDatabase, Me.MenuItemStorageDatabase, Me.MenuItemTemporaryDatabase})
        Me.MenuItemSwitchTo.Text = "Switch to..."
        '
        'MenuItemMainDatabase
        '
        Me.MenuItemMainDatabase.Index = 0
        Me.MenuItemMainDatabase.Text = "Main database"
        '
        'MenuItemStorageDatabase
        '
        Me.MenuItemStorageDatabase.Index = 1
        Me.MenuItemStorageDatabase.Text = "Storage database"
        '
        'MenuItemTemporaryDatabase
        '
        Me.MenuItemTemporaryDatabase.Index = 2
        Me.MenuItemTemporaryDatabase.Text = "Temporary database"
        '
        'MenuItemTools
        '
        Me.MenuItemTools.Index = 5
        Me.MenuItemTools.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemOptions})
        Me.MenuItemTools.Text = "Tools"
        '
        'MenuItemOptions
        '
        Me.MenuItemOptions.Index = 0
        Me.MenuItemOptions.Text = "Options"
        '
        'MenuItemHelp
        '
        Me.MenuItemHelp.Index = 6
        Me.MenuItemHelp.MenuItems.AddRange(New System.Windows.Forms.MenuItem() {Me.MenuItemContents, Me.MenuItemAbout})
        Me.MenuItemHelp.Text = "Help"
        '
        'MenuItemContents
        '
        Me.MenuItemContents.Index = 0
        Me.MenuItemContents.Text = "Contents"
        '
        'MenuItemAbout
        '
        Me.MenuItemAbout.Index = 1
        Me.MenuItemAbout.Text = "About"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Severity:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(216, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(32, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Host:"
        '
        'ComboBoxSeverity
        '
        Me.ComboBoxSeverity.Items.AddRange(New Object() {"Emergency", "Alert", "Critical", "Error", "Warning", "Notice", "Information", "Debug"})
        Me.ComboBoxSeverity.Location = New System.Drawing.Point(72, 48)
        Me.ComboBoxSeverity.Name = "ComboBoxSeverity"
        Me.ComboBoxSeverity.Size = New System.Drawing.Size(88, 21)
        Me.ComboBoxSeverity.TabIndex = 1
        Me.ComboBoxSeverity.Text = "Debug"
        '
        'ComboBoxHost
        '
        Me.ComboBoxHost.Items.AddRange(New Object() {"Any"})
        Me.ComboBoxHost.Location = New System.Drawing.Point(272, 24)
        Me.ComboBoxHost.Name = "ComboBoxHost"
        Me.ComboBoxHost.Size = New System.Drawing.Size(136, 21)
        Me.ComboBoxHost.TabIndex = 3
        Me.ComboBoxHost.Text = "Any"
        '
        'ComboBoxFacility
        '
        Me.ComboBoxFacility.Items.AddRange(New Object() {"Any", "Kernel (0)", "User (1)", "Mail (2)", "System (3)", "Security (4)", "Syslogd (5)", "Printer (6)", "Network (7)", "UUCP (8)", "Clock (9)", "Security (10)", "FTP (11)", "NTP (12)", "Log(audit) (13)", "Log(alert) (14)", "Clock (15)", "local0 (16)", "local1 (17)", "local2 (18)", "local3 (19)", "local4 (20)", "local5 (21)", "local6 (22)", "Application (23)"})
        Me.ComboBoxFacility.Location = New System.Drawing.Point(72, 24)
        Me.ComboBoxFacility.Name = "ComboBoxFacility"
        Me.ComboBoxFacility.Size = New System.Drawing.Size(128, 21)
        Me.ComboBoxFacility.TabIndex = 0
        Me.ComboBoxFacility.Text = "Any"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 24)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(48, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Facility:"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxAutorunFilters)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.ComboBoxProcess)
        Me.GroupBox1.Controls.Add(Me.Label11)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker2)
        Me.GroupBox1.Controls.Add(Me.DateTimePicker1)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.TextBoxMessage)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSeverityUpDown)
        Me.GroupBox1.Controls.Add(Me.ComboBoxSeverity)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.ComboBoxFacility)
        Me.GroupBox1.Controls.Add(Me.CheckTimeFilterActive)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.ComboBoxHost)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.ButtonClearQuickfiltersActive)
        Me.GroupBox1.Controls.Add(Me.ButtonClearQuickfiltersInactive)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(824, 80)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Quickfilters"
        '
        'CheckBoxAutorunFilters
        '
        Me.CheckBoxAutorunFilters.Location = New System.Drawing.Point(557, 1)
        Me.CheckBoxAutorunFilters.Name = "CheckBoxAutorunFilters"
        Me.CheckBoxAutorunFilters.Size = New System.Drawing.Size(16, 16)
        Me.CheckBoxAutorunFilters.TabIndex = 23
        Me.ToolTip1.SetToolTip(Me.CheckBoxAutorunFilters, "Auto update entry list after filter change")
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(486, 1)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(96, 16)
        Me.Label1.TabIndex = 24
        Me.Label1.Text = "Autorun filters:"
        '
        'ComboBoxProcess
        '
        Me.ComboBoxProcess.Items.AddRange(New Object() {"Any"})
        Me.ComboBoxProcess.Location = New System.Drawing.Point(272, 48)
        Me.ComboBoxProcess.Name = "ComboBoxProcess"
        Me.ComboBoxProcess.Size = New System.Drawing.Size(136, 21)
        Me.ComboBoxProcess.TabIndex = 4
        Me.ComboBoxProcess.Text = "Any"
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(216, 48)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(88, 16)
        Me.Label11.TabIndex = 21
        Me.Label11.Text = "Process:"
        '
        'DateTimePicker2
        '
        Me.DateTimePicker2.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DateTimePicker2.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker2.Location = New System.Drawing.Point(688, 48)
        Me.DateTimePicker2.Name = "DateTimePicker2"
        Me.DateTimePicker2.Size = New System.Drawing.Size(128, 20)
        Me.DateTimePicker2.TabIndex = 7
        '
        'DateTimePicker1
        '
        Me.DateTimePicker1.CustomFormat = "yyyy-MM-dd HH:mm:ss"
        Me.DateTimePicker1.Format = System.Windows.Forms.DateTimePickerFormat.Custom
        Me.DateTimePicker1.Location = New System.Drawing.Point(688, 24)
        Me.DateTimePicker1.Name = "DateTimePicker1"
        Me.DateTimePicker1.Size = New System.Drawing.Size(128, 20)
        Me.DateTimePicker1.TabIndex = 6
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(648, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(32, 16)
        Me.Label8.TabIndex = 13
        Me.Label8.Text = "To:"
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(648, 24)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(32, 16)
        Me.Label7.TabIndex = 11
        Me.Label7.Text = "From:"
        '
        'TextBoxMessage
        '
        Me.TextBoxMessage.Location = New System.Drawing.Point(480, 48)
        Me.TextBoxMessage.Name = "TextBoxMessage"
        Me.TextBoxMessage.Size = New System.Drawing.Size(152, 20)
        Me.TextBoxMessage.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(424, 48)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(112, 16)
        Me.Label6.TabIndex = 9
        Me.Label6.Text = "Message:"
        '
        'ComboBoxSeverityUpDown
        '
        Me.ComboBoxSeverityUpDown.Items.AddRange(New Object() {"<=", "=", ">="})
        Me.ComboBoxSeverityUpDown.Location = New System.Drawing.Point(160, 48)
        Me.ComboBoxSeverityUpDown.Name = "ComboBoxSeverityUpDown"
        Me.ComboBoxSeverityUpDown.Size = New System.Drawing.Size(40, 21)
        Me.ComboBoxSeverityUpDown.TabIndex = 2
        Me.ComboBoxSeverityUpDown.Text = "<="
        '
        'CheckTimeFilterActive
        '
        Me.CheckTimeFilterActive.Location = New System.Drawing.Point(779, -1)
        Me.CheckTimeFilterActive.Name = "CheckTimeFilterActive"
        Me.CheckTimeFilterActive.Size = New System.Drawing.Size(16, 16)
        Me.CheckTimeFilterActive.TabIndex = 8
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(688, 0)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(96, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Time Filter Active:"
        '
        'ButtonClearQuickfiltersActive
        '
        Me.ButtonClearQuickfiltersActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClearQuickfiltersActive.Image = CType(resources.GetObject("ButtonClearQuickfiltersActive.Image"), System.Drawing.Image)
        Me.ButtonClearQuickfiltersActive.Location = New System.Drawing.Point(80, 0)
        Me.ButtonClearQuickfiltersActive.Name = "ButtonClearQuickfiltersActive"
        Me.ButtonClearQuickfiltersActive.Size = New System.Drawing.Size(16, 16)
        Me.ButtonClearQuickfiltersActive.TabIndex = 12
        Me.ToolTip1.SetToolTip(Me.ButtonClearQuickfiltersActive, "Clear quickfilters")
        '
        'ButtonClearQuickfiltersInactive
        '
        Me.ButtonClearQuickfiltersInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonClearQuickfiltersInactive.Image = CType(resources.GetObject("ButtonClearQuickfiltersInactive.Image"), System.Drawing.Image)
        Me.ButtonClearQuickfiltersInactive.Location = New System.Drawing.Point(80, 0)
        Me.ButtonClearQuickfiltersInactive.Name = "ButtonClearQuickfiltersInactive"
        Me.ButtonClearQuickfiltersInactive.Size = New System.Drawing.Size(16, 16)
        Me.ButtonClearQuickfiltersInactive.TabIndex = 22
        Me.ToolTip1.SetToolTip(Me.ButtonClearQuickfiltersInactive, "Clear quickfilters")
        '
        'ButtonStopInactive
        '
        Me.ButtonStopInactive.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ButtonStopInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStopInactive.Image = CType(resources.GetObject("ButtonStopInactive.Image"), System.Drawing.Image)
        Me.ButtonStopInactive.Location = New System.Drawing.Point(840, 40)
        Me.ButtonStopInactive.Name = "ButtonStopInactive"
        Me.ButtonStopInactive.Size = New System.Drawing.Size(24, 24)
        Me.ButtonStopInactive.TabIndex = 10
        Me.ToolTip1.SetToolTip(Me.ButtonStopInactive, "Stop loading")
        '
        'StatusBar
        '
        Me.StatusBar.Location = New System.Drawing.Point(0, 577)
        Me.StatusBar.Name = "StatusBar"
        Me.StatusBar.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.StatusBarPanel1, Me.StatusBarPanelStatus, Me.StatusBarPanelEntries, Me.StatusPanelTotalEntries, Me.StatusBarPanelConnection, Me.StatusBarPanelFilterStatus, Me.StatusBarPanelEntriesPerSecond})
        Me.StatusBar.ShowPanels = True
        Me.StatusBar.Size = New System.Drawing.Size(1319, 24)
        Me.StatusBar.TabIndex = 21
        '
        'StatusBarPanel1
        '
        Me.StatusBarPanel1.Name = "StatusBarPanel1"
        Me.StatusBarPanel1.Width = 25
        '
        'StatusBarPanelStatus
        '
        Me.StatusBarPanelStatus.Name = "StatusBarPanelStatus"
        Me.StatusBarPanelStatus.Width = 170
        '
        'StatusBarPanelEntries
        '
        Me.StatusBarPanelEntries.Name = "StatusBarPanelEntries"
        Me.StatusBarPanelEntries.Width = 120
        '
        'StatusPanelTotalEntries
        '
        Me.StatusPanelTotalEntries.Name = "StatusPanelTotalEntries"
        Me.StatusPanelTotalEntries.Width = 140
        '
        'StatusBarPanelConnection
        '
        Me.StatusBarPanelConnection.Name = "StatusBarPanelConnection"
        Me.StatusBarPanelConnection.Width = 180
        '
        'StatusBarPanelFilterStatus
        '
        Me.StatusBarPanelFilterStatus.Name = "StatusBarPanelFilterStatus"
        Me.StatusBarPanelFilterStatus.Width = 110
        '
        'StatusBarPanelEntriesPerSecond
        '
        Me.StatusBarPanelEntriesPerSecond.Name = "StatusBarPanelEntriesPerSecond"
        Me.StatusBarPanelEntriesPerSecond.Width = 150
        '
        'TimerPopup
        '
        Me.TimerPopup.Interval = 10000
        '
        'Loading_On
        '
        Me.Loading_On.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Loading_On.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Loading_On.Image = CType(resources.GetObject("Loading_On.Image"), System.Drawing.Image)
        Me.Loading_On.Location = New System.Drawing.Point(2, 583)
        Me.Loading_On.Name = "Loading_On"
        Me.Loading_On.Size = New System.Drawing.Size(17, 16)
        Me.Loading_On.TabIndex = 19
        Me.Loading_On.TabStop = False
        '
        'Loading_Off
        '
        Me.Loading_Off.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Loading_Off.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.Loading_Off.Image = CType(resources.GetObject("Loading_Off.Image"), System.Drawing.Image)
        Me.Loading_Off.Location = New System.Drawing.Point(4, 583)
        Me.Loading_Off.Name = "Loading_Off"
        Me.Loading_Off.Size = New System.Drawing.Size(16, 16)
        Me.Loading_Off.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.Loading_Off.TabIndex = 20
        Me.Loading_Off.TabStop = False
        '
        'ButtonLoadInactive
        '
        Me.ButtonLoadInactive.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ButtonLoadInactive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLoadInactive.Image = CType(resources.GetObject("ButtonLoadInactive.Image"), System.Drawing.Image)
        Me.ButtonLoadInactive.Location = New System.Drawing.Point(840, 16)
        Me.ButtonLoadInactive.Name = "ButtonLoadInactive"
        Me.ButtonLoadInactive.Size = New System.Drawing.Size(24, 24)
        Me.ButtonLoadInactive.TabIndex = 9
        Me.ToolTip1.SetToolTip(Me.ButtonLoadInactive, "Reload grid with current filter configuration")
        '
        'ButtonRealTimeUpdateActive
        '
        Me.ButtonRealTimeUpdateActive.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ButtonRealTimeUpdateActive.Image = CType(resources.GetObject("ButtonRealTimeUpdateActive.Image"), System.Drawing.Image)
        Me.ButtonRealTimeUpdateActive.Location = New System.Drawing.Point(840, 64)
        Me.ButtonRealTimeUpdateActive.Name = "ButtonRealTimeUpdateActive"
        Me.ButtonRealTimeUpdateActive.Size = New System.Drawing.Size(24, 24)
        Me.ButtonRealTimeUpdateActive.TabIndex = 26
        Me.ToolTip1.SetToolTip(Me.ButtonRealTimeUpdateActive, "Inactivate Real Time Update")
        Me.ButtonRealTimeUpdateActive.Visible = False
        '
        'ButtonRealTimeUpdateInactive
        '
        Me.ButtonRealTimeUpdateInactive.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ButtonRealTimeUpdateInactive.Image = CType(resources.GetObject("ButtonRealTimeUpdateInactive.Image"), System.Drawing.Image)
        Me.ButtonRealTimeUpdateInactive.Location = New System.Drawing.Point(840, 64)
        Me.ButtonRealTimeUpdateInactive.Name = "ButtonRealTimeUpdateInactive"
        Me.ButtonRealTimeUpdateInactive.Size = New System.Drawing.Size(24, 24)
        Me.ButtonRealTimeUpdateInactive.TabIndex = 11
        Me.ToolTip1.SetToolTip(Me.ButtonRealTimeUpdateInactive, "Activate Real Time Update")
        Me.ButtonRealTimeUpdateInactive.UseVisualStyleBackColor = False
        '
        'ButtonStopActive
        '
        Me.ButtonStopActive.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ButtonStopActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonStopActive.Image = CType(resources.GetObject("ButtonStopActive.Image"), System.Drawing.Image)
        Me.ButtonStopActive.Location = New System.Drawing.Point(840, 40)
        Me.ButtonStopActive.Name = "ButtonStopActive"
        Me.ButtonStopActive.Size = New System.Drawing.Size(24, 24)
        Me.ButtonStopActive.TabIndex = 27
        Me.ToolTip1.SetToolTip(Me.ButtonStopActive, "Stop loading")
        Me.ButtonStopActive.UseVisualStyleBackColor = False
        '
        'ButtonLoadActive
        '
        Me.ButtonLoadActive.BackColor = System.Drawing.SystemColors.ScrollBar
        Me.ButtonLoadActive.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.ButtonLoadActive.Image = CType(resources.GetObject("ButtonLoadActive.Image"), System.Drawing.Image)
        Me.ButtonLoadActive.Location = New System.Drawing.Point(840, 16)
        Me.ButtonLoadActive.Name = "ButtonLoadActive"
        Me.ButtonLoadActive.Size = New System.Drawing.Size(24, 24)
        Me.ButtonLoadActive.TabIndex = 28
        Me.ToolTip1.SetToolTip(Me.ButtonLoadActive, "Reload grid with current filter configuration")
        Me.ButtonLoadActive.UseVisualStyleBackColor = False
        '
        'TimerCountEntriesPerTime
        '
        Me.TimerCountEntriesPerTime.Interval = 10000
        '
        'ListView1
        '
        Me.ListView1.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ListView1.FullRowSelect = True
        Me.ListView1.HideSelection = False
        Me.ListView1.Location = New System.Drawing.Point(0, 96)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(1319, 480)
        Me.ListView1.Sorting = System.Windows.Forms.SortOrder.Descending
        Me.ListView1.TabIndex = 29
        Me.ListView1.UseCompatibleStateImageBehavior = False
        Me.ListView1.View = System.Windows.Forms.View.Details
        '
        'Form1
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(1319, 601)
        Me.Controls.Add(Me.ListView1)
        Me.Controls.Add(Me.ButtonLoadActive)
        Me.Controls.Add(Me.ButtonStopActive)
        Me.Controls.Add(Me.Loading_Off)
        Me.Controls.Add(Me.Loading_On)
        Me.Controls.Add(Me.StatusBar)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonRealTimeUpdateInactive)
        Me.Controls.Add(Me.ButtonRealTimeUpdateActive)
        Me.Controls.Add(Me.ButtonStopInactive)
        Me.Controls.Add(Me.ButtonLoadInactive)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Menu = Me.MainMenu1
        Me.MinimumSize = New System.Drawing.Size(980, 250)
        Me.Name = "Form1"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.Manual
        Me.Text = "SyslogView"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.StatusBarPanel1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelEntries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusPanelTotalEntries, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelConnection, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelFilterStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.StatusBarPanelEntriesPerSecond, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Loading_On, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Loading_Off, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
