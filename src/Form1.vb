' Main window of a syslog viewer. The quickfilter combo boxes, the message box and the two date
' pickers trigger Reload_Grid only while the autorun checkbox is ticked and
' booProgramChangingQuickfilters is False; ClearQuickfilters raises that flag while it rewrites
' the controls. On/off states are shown by pairs of Active/Inactive buttons, one visible at a
' time, and RealTimeUpdate reads the state back from that visibility. The database menu items
' switch [Global].TABLE_NAME between three tables and enable or disable the timers and real-time
' update to match. Window size and position come from [Global] on Load and are written back on
' Closed.
Imports System.Windows
Imports System.Math
Imports System.Data.Odbc

Partial Public Class Form1

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each of these five flags belongs to the quickfilter combo box in its name. While a flag is
    ''' 0, the next SelectedIndexChanged of its box is swallowed without a reload. Every exit path
    ''' of the handler sets the flag to 1, so only that first event is ignored.
    ''' </summary>
    Dim intSeverityReady As Short = 0
    ''' <summary>
    ''' intHostReady and intProcessReady are Public, unlike the other three flags, so they can be
    ''' reached from outside this form.
    ''' </summary>
    Public intHostReady As Short = 0
    Dim intFacilityReady As Short = 0
    Dim intSeverityUpDownReady As Short = 0
    Public intProcessReady As Short = 0

    ''' <summary>
    ''' When the window is maximized only the flag is stored, so the last normal size and position
    ''' stay in [Global]; Form1_Load applies them again on the next start.
    ''' </summary>
    Private Sub SaveWindowPosition()
        If Me.WindowState = FormWindowState.Maximized Then
            [Global].booMainWindowMaximized = True
        Else
            [Global].booMainWindowMaximized = False
            [Global].intMainWindowHorSize = Me.Width
            [Global].intMainWindowVerSize = Me.Height
            [Global].intMainWindowHorPosition = Me.Left
            [Global].intMainWindowVerPosition = Me.Top
        End If
    End Sub

    ''' <summary>
    ''' Shown modeless after ResetFields, and not disposed here, unlike the dialogs opened with
    ''' ShowDialog below.
    ''' </summary>
    Private Sub MenuItemCreateFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCreateFilters.Click
        Dim frm As New Create_Filter_Form
        frm.ResetFields()
        frm.Show()
    End Sub

    ''' <summary>
    ''' Three gates skip the reload: the first event after the ready flag is 0, a change made by the
    ''' program itself, and autorun being off. Every gate jumps to Quit_Sub, so the flag becomes 1
    ''' on each path. For example, the first event after load is swallowed, and the next one reloads
    ''' if autorun is ticked.
    ''' </summary>
    Private Sub ComboBoxSeverity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSeverity.SelectedIndexChanged
        If intSeverityReady = 0 Then GoTo Quit_Sub
        If booProgramChangingQuickfilters = True Then GoTo Quit_Sub
        If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
        ' Focus moves to the list before the reload, so the list has focus while it refills.
        ListView1.Focus()
        Reload_Grid(False)
Quit_Sub:
        intSeverityReady = 1
    End Sub

    ''' <summary>
    ''' Same gating and flag handling as the severity box, using intFacilityReady.
    ''' </summary>
    Private Sub ComboBoxFacility_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFacility.SelectedIndexChanged
        If intFacilityReady = 0 Then GoTo Quit_Sub
        If booProgramChangingQuickfilters = True Then GoTo Quit_Sub
        If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
        ListView1.Focus()
        Reload_Grid(False)
Quit_Sub:
        intFacilityReady = 1
    End Sub

    ''' <summary>
    ''' Same gating and flag handling as the severity box, using intHostReady.
    ''' </summary>
    Private Sub ComboBoxHost_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxHost.SelectedIndexChanged
        If intHostReady = 0 Then GoTo Quit_Sub
        If booProgramChangingQuickfilters = True Then GoTo Quit_Sub
        If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
        ListView1.Focus()
        Reload_Grid(False)
Quit_Sub:
        intHostReady = 1
    End Sub

    ''' <summary>
    ''' Same gating and flag handling as the severity box, using intSeverityUpDownReady.
    ''' </summary>
    Private Sub ComboBoxSeverityUpDown_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSeverityUpDown.SelectedIndexChanged
        If intSeverityUpDownReady = 0 Then GoTo Quit_Sub
        If booProgramChangingQuickfilters = True Then GoTo Quit_Sub
        If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
        ListView1.Focus()
        Reload_Grid(False)
Quit_Sub:
        intSeverityUpDownReady = 1
    End Sub

    ''' <summary>
    ''' Same gating and flag handling as the severity box, using intProcessReady.
    ''' </summary>
    Private Sub ComboBoxProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxProcess.SelectedIndexChanged
        If intProcessReady = 0 Then GoTo Quit_Sub
        If booProgramChangingQuickfilters = True Then GoTo Quit_Sub
        If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
        ListView1.Focus()
        Reload_Grid(False)
Quit_Sub:
        intProcessReady = 1
    End Sub

    ''' <summary>
    ''' Enter runs the message filter when autorun is on. Setting e.Handled stops the box from
    ''' processing the key any further. With autorun off, Enter is left to the box.
    ''' </summary>
    Private Sub TextBoxMessage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMessage.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
            Reload_Grid(False)
            e.Handled = True
            ListView1.Focus()
Quit_Sub:
        End If
        ' KeyPress fires before the character is applied, so Text is the value before the
        ' backspace. The reload runs only when backspace is pressed in a box that is already
        ' empty, not when the backspace deletes the last character.
        If e.KeyChar = ControlChars.Back Then
            If TextBoxMessage.Text = "" Then
                If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub2
                Reload_Grid(False)
                ListView1.Focus()
            End If
Quit_Sub2:
        End If
    End Sub

    ''' <summary>
    ''' Enter is always marked handled. Focus moves to the list whenever autorun is on, but the
    ''' reload runs only when the time filter is also ticked.
    ''' </summary>
    Private Sub DateTimePicker1_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DateTimePicker1.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If CheckBoxAutorunFilters.Checked = True Then
                If f.CheckTimeFilterActive.Checked = True Then
                    Reload_Grid(False)
                End If
                ListView1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same Enter handling as the start picker.
    ''' </summary>
    Private Sub DateTimePicker2_Keypress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles DateTimePicker2.KeyPress
        If e.KeyChar = ControlChars.Cr Then
            e.Handled = True
            If CheckBoxAutorunFilters.Checked = True Then
                If f.CheckTimeFilterActive.Checked = True Then
                    Reload_Grid(False)
                End If
                ListView1.Focus()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Keeps start no later than end. If the new end is before the start, the start moves to one
    ''' day before the end. For example, end 10:00 with start 12:00 on the same day gives start
    ''' 10:00 on the previous day. Any date change also unticks the time filter, so edited dates
    ''' don't apply until it is ticked again.
    ''' </summary>
    Private Sub DateTimePicker2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker2.ValueChanged
        If DateTime.Compare(DateTimePicker1.Value, DateTimePicker2.Value) > 0 Then DateTimePicker1.Value = DateAdd(DateInterval.Day, -1, DateTimePicker2.Value)
        f.CheckTimeFilterActive.Checked = False
    End Sub

    ''' <summary>
    ''' Mirror of the rule above: a start later than the end pushes the end to one day after the
    ''' start. Setting the other picker's Value raises its ValueChanged, which then finds start
    ''' before end and changes nothing more.
    ''' </summary>
    Private Sub DateTimePicker1_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DateTimePicker1.ValueChanged
        If DateTime.Compare(DateTimePicker1.Value, DateTimePicker2.Value) > 0 Then DateTimePicker2.Value = DateAdd(DateInterval.Day, 1, DateTimePicker1.Value)
        f.CheckTimeFilterActive.Checked = False
    End Sub

    Private Sub CheckTimeFilterActive_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckTimeFilterActive.Click
        CheckTimeFiltersActivate()
    End Sub

    ''' <summary>
    ''' Switches real-time update off when it is on, and ticks the time filter. A reload follows
    ''' only with autorun on.
    ''' </summary>
    Public Sub CheckTimeFiltersActivate()
        If ButtonRealTimeUpdateActive.Visible = True Then
            SetRealtimeUpdate(False)
            f.CheckTimeFilterActive.Checked = True
        End If
        ' The reload runs whether the time filter ended up ticked or unticked, so unticking it
        ' also refreshes the list.
        If CheckBoxAutorunFilters.Checked = False Then GoTo Quit_Sub
        Reload_Grid(False)
Quit_Sub:
    End Sub

    ''' <summary>
    ''' Modal forms are disposed explicitly, because a form shown with ShowDialog is hidden, not
    ''' disposed, when it closes.
    ''' </summary>
    Private Sub MenuItemCreateAlarm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCreateAlarm.Click
        Dim frm As New Create_Alarm_Form
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItemEditFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditFilters.Click
        Dim frm As New Edit_Filter_Form
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub MenuItemEditAlarmRules_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemEditAlarmRules.Click
        Dim frm As New Edit_Alarm_Form
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Modeless, and left to dispose itself when the user closes it.
    ''' </summary>
    Private Sub MenuItemCheckAlarmLogs_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCheckAlarmLogs.Click
        Dim frm As New Check_Logs_Form
        frm.Show()
    End Sub

    ''' <summary>
    ''' Swaps the busy indicator, makes Stop available and Load unavailable, and calls Update so the
    ''' change is painted before the load work starts on the UI thread. TimerUpdate_Tick treats
    ''' Loading_On.Visible as "a load is running".
    ''' </summary>
    Public Sub LoadingOn()
        Loading_Off.Visible = False
        Loading_On.Visible = True
        ButtonStopActivate(True)
        ButtonLoadActivate(False)
        Update()
    End Sub

    Public Sub LoadingOff()
        Loading_Off.Visible = True
        Loading_On.Visible = False
        ButtonStopActivate(False)
        ButtonLoadActivate(True)
        ' Turns the status set by ButtonCancelLoading_Click into a final message once loading
        ' actually ends.
        If StatusBarPanelStatus.Text = "Cancelling database query..." Then StatusBarPanelStatus.Text = "Query cancelled"
        Update()
    End Sub

    Private Sub MenuItemAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAbout.Click
        Dim frm As New About_Form
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' The flag is raised first so the SelectedIndexChanged handlers skip their reloads; otherwise
    ''' each of the five assignments could start its own reload. The caller decides whether to
    ''' reload once afterwards. Because the boxes are DropDownList, setting Text selects the
    ''' matching item. The dates are reset to the last 24 hours, and the picker ValueChanged
    ''' handlers untick the time filter.
    ''' </summary>
    Public Sub ClearQuickfilters()
        booProgramChangingQuickfilters = True
        ComboBoxSeverity.Text = "Debug"
        ComboBoxHost.Text = "Any"
        ComboBoxFacility.Text = "Any"
        ComboBoxSeverityUpDown.Text = "<="
        ComboBoxProcess.Text = "Any"
        TextBoxMessage.ResetText()
        CheckTimeFilterActive.ResetText()
        f.DateTimePicker2.Value = DateTime.Now
        f.DateTimePicker1.Value = DateAdd(DateInterval.Day, -1, DateTime.Now)
        [Global].intFocusID = 0
        booProgramChangingQuickfilters = False
        [Global].intFocusID = 0
    End Sub

    ''' <summary>
    ''' Reloads only once, after every control has been reset, and only with autorun on.
    ''' </summary>
    Private Sub ButtonClearQuickfilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClearQuickfiltersActive.Click
        ClearQuickfilters()
        If CheckBoxAutorunFilters.Checked = True Then
            Reload_Grid(False)
            ListView1.Focus()
        End If
    End Sub

    ''' <summary>
    ''' Stop is hidden at once so it can't be pressed twice. Load stays unavailable until LoadingOff
    ''' runs, which also replaces this status text.
    ''' </summary>
    Private Sub ButtonCancelLoading_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonStopActive.Click
        dbOPS.Cancel()
        f.StatusBarPanelEntries.Text = Nothing
        f.StatusBarPanelStatus.Text = "Cancelling database query..."
        ButtonStopActivate(False)
    End Sub

    Private Sub TimerPopup_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerPopup.Tick
        Check_Popup()
    End Sub

    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Me.Close()
    End Sub

    Private Sub MenuItemCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCopy.Click
        CopyRow()
    End Sub


    Private Sub MenuItemContents_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemContents.Click
        Help.ShowHelp(Me, "Datagram SyslogView manual.pdf")
    End Sub

    ''' <summary>
    ''' Starts with the clear button inactive and activates it if any filter differs from the
    ''' defaults that ClearQuickfilters sets. Facility is checked by index 0 only when showfacility
    ''' is True. For example, severity "Warning" with everything else at default is enough to
    ''' activate the button.
    ''' </summary>
    Public Sub ChangeClearQuickfiltersButton()
        ButtonClearQuickfiltersActivate(False)
        If showfacility = True Then
            If f.ComboBoxFacility.SelectedIndex <> 0 Then ButtonClearQuickfiltersActivate(True)
        End If
        If Not f.ComboBoxSeverity.SelectedItem = "Debug" Then ButtonClearQuickfiltersActivate(True)
        If Not f.ComboBoxSeverityUpDown.SelectedItem = "<=" Then ButtonClearQuickfiltersActivate(True)
        If Not f.ComboBoxHost.SelectedItem = "Any" Then ButtonClearQuickfiltersActivate(True)
        If Not f.ComboBoxProcess.SelectedItem = "Any" Then ButtonClearQuickfiltersActivate(True)
        If f.CheckTimeFilterActive.Checked = True Then ButtonClearQuickfiltersActivate(True)
        If Not TextBoxMessage.Text = "" Then ButtonClearQuickfiltersActivate(True)
    End Sub


    ''' <summary>
    ''' Reloads whether or not autorun is ticked.
    ''' </summary>
    Private Sub ButtonLoadActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLoadActive.Click
        Reload_Grid(False)
        ListView1.Focus()
    End Sub


    Private Sub ButtonRealTimeUpdateInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRealTimeUpdateInactive.Click
        SetRealtimeUpdate(True)
    End Sub


    ''' <summary>
    ''' Turning real-time update off here also unticks the time filter, whereas
    ''' CheckTimeFiltersActivate turns real-time off and ticks it.
    ''' </summary>
    Private Sub ButtonRealTimeUpdateActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonRealTimeUpdateActive.Click
        SetRealtimeUpdate(False)
        If CheckTimeFilterActive.Checked = True Then CheckTimeFilterActive.Checked = False
    End Sub

    ''' <summary>
    ''' The menu is cleared first so that repeated calls rebuild it instead of appending duplicates.
    ''' It holds the two fixed items, a separator, and then any dynamic items. The array starts as
    ''' Nothing, and AddRange runs only if GetMenu leaves it non-Nothing.
    ''' </summary>
    Public Sub DynamicFilterMenuChanged()
        MenuItemFilter.MenuItems.Clear()
        MenuItemFilter.MenuItems.Add(MenuItemCreateFilters)
        MenuItemFilter.MenuItems.Add(MenuItemEditFilters)
        MenuItemFilter.MenuItems.Add("-")
        Dim Menu_Item() As DynamicFilters.DynamicMenuItem
        dynDynamicFilters.GetMenu(Menu_Item)
        If Not Menu_Item Is Nothing Then MenuItemFilter.MenuItems.AddRange(Menu_Item)
    End Sub

    ''' <summary>
    ''' Reads the state from button visibility, not from [Global].booRealTimeUpdate. Within this
    ''' form, both are changed only by SetRealtimeUpdate, which keeps them in step.
    ''' </summary>
    Public Function RealTimeUpdate() As Boolean
        If ButtonRealTimeUpdateActive.Visible = True Then Return True
        Return False
    End Function

    Public Sub SetRealtimeUpdate(ByVal booActive As Boolean)
        If booActive = True Then
            ButtonRealTimeUpdateInactive.Visible = False
            ButtonRealTimeUpdateActive.Visible = True
            [Global].booRealTimeUpdate = True
        Else
            ButtonRealTimeUpdateInactive.Visible = True
            ButtonRealTimeUpdateActive.Visible = False
            [Global].booRealTimeUpdate = False
        End If
    End Sub

    ''' <summary>
    ''' Each of the three Activate helpers keeps exactly one button of its Active/Inactive pair
    ''' visible.
    ''' </summary>
    Private Sub ButtonStopActivate(ByVal booActive As Boolean)
        If booActive = True Then
            ButtonStopActive.Visible = True
            ButtonStopInactive.Visible = False
        Else
            ButtonStopInactive.Visible = True
            ButtonStopActive.Visible = False
        End If
    End Sub

    Private Sub ButtonLoadActivate(ByVal booActive As Boolean)
        If booActive = True Then
            ButtonLoadActive.Visible = True
            ButtonLoadInactive.Visible = False
        Else
            ButtonLoadInactive.Visible = True
            ButtonLoadActive.Visible = False
        End If
    End Sub

    Private Sub ButtonClearQuickfiltersActivate(ByVal booActive As Boolean)
        If booActive = True Then
            ButtonClearQuickfiltersActive.Visible = True
            ButtonClearQuickfiltersInactive.Visible = False
        Else
            ButtonClearQuickfiltersInactive.Visible = True
            ButtonClearQuickfiltersActive.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Restores the size, position and real-time state saved by SaveWindowPosition and
    ''' SetRealtimeUpdate. DropDownList stops the user from typing free text, so the boxes can only
    ''' hold listed items. Load, Stop and Clear all start inactive.
    ''' </summary>
    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'Size and position form
        If [Global].booMainWindowMaximized = True Then
            Me.WindowState = FormWindowState.Maximized
        Else
            Me.Width = [Global].intMainWindowHorSize
            Me.Height = [Global].intMainWindowVerSize
            Me.Left = [Global].intMainWindowHorPosition
            Me.Top = [Global].intMainWindowVerPosition
        End If
        SetRealtimeUpdate([Global].booRealTimeUpdate)
        Me.ComboBoxSeverity.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxFacility.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxSeverityUpDown.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxHost.DropDownStyle = ComboBoxStyle.DropDownList
        Me.ComboBoxProcess.DropDownStyle = ComboBoxStyle.DropDownList
        StatusBarPanelConnection.Text = "Connected to main database"
        MenuItemMainDatabase.Checked = True
        ChangeFiltersStatus()
        ButtonClearQuickfiltersActivate(False)
        ButtonStopActivate(False)
        ButtonLoadActivate(False)
        DynamicFilterMenuChanged()
        ' Only the start picker is set here. If it lands after the end picker, its ValueChanged
        ' handler moves the end.
        DateTimePicker1.Value = DateAdd(DateInterval.Day, -1, DateTime.Now)

    End Sub

    Private Sub Form1_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ListView1.Focus()
    End Sub

    ''' <summary>
    ''' Saves the dynamic filters and the window geometry for the next Form1_Load.
    ''' </summary>
    Private Sub Form1_Closed(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        dynDynamicFilters.SaveFiltersToFile()
        SaveWindowPosition()
    End Sub

    Private Sub MenuItemPopupManager_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemPopupManager.Click
        ' Each click creates a new popup form and replaces the reference held in fPopup.
        fPopup = New formPopup
        fPopup.Show()

    End Sub

    ''' <summary>
    ''' Stops both timers, disables the alarm menu, and forces real-time update off with its buttons
    ''' disabled, so it can't be switched on again until the main database is chosen. TABLE_NAME is
    ''' set before Reload_Grid so the reload reads the new table. Unlike the other two database
    ''' items, this one doesn't call InitializeFiltersHosts.
    ''' </summary>
    Private Sub MenuItemStorageDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStorageDatabase.Click
        MenuItemMainDatabase.Checked = False
        MenuItemTemporaryDatabase.Checked = False
        MenuItemStorageDatabase.Checked = True
        TimerUpdate.Enabled = False
        TimerPopup.Enabled = False
        MenuItemAlarm.Enabled = False
        SetRealtimeUpdate(False)
        ButtonRealTimeUpdateActive.Enabled = False
        ButtonRealTimeUpdateInactive.Enabled = False
        [Global].TABLE_NAME = "SYSLOG_BACKUP"
        StatusBarPanelConnection.Text = "Connected to storage database"
        Reload_Grid(False)
    End Sub

    ''' <summary>
    ''' Re-enables the timers and the real-time buttons but leaves real-time update off until the
    ''' user switches it on.
    ''' </summary>
    Private Sub MenuItemMainDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMainDatabase.Click
        MenuItemMainDatabase.Checked = True
        MenuItemTemporaryDatabase.Checked = False
        MenuItemStorageDatabase.Checked = False
        TimerUpdate.Enabled = True
        TimerPopup.Enabled = True
        MenuItemAlarm.Enabled = True
        ButtonRealTimeUpdateActive.Enabled = True
        ButtonRealTimeUpdateInactive.Enabled = True
        [Global].TABLE_NAME = "SYSLOG"
        StatusBarPanelConnection.Text = "Connected to main database"
        Reload_Grid(False)
        InitializeFiltersHosts()
    End Sub

    Private Sub MenuItemTemporaryDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemTemporaryDatabase.Click
        MenuItemMainDatabase.Checked = False
        MenuItemTemporaryDatabase.Checked = True
        MenuItemStorageDatabase.Checked = False
        TimerUpdate.Enabled = False
        TimerPopup.Enabled = False
        MenuItemAlarm.Enabled = False
        SetRealtimeUpdate(False)
        ButtonRealTimeUpdateActive.Enabled = False
        ButtonRealTimeUpdateInactive.Enabled = False
        [Global].TABLE_NAME = "SYSLOG_ANALYZE"
        StatusBarPanelConnection.Text = "Connected to temporary database"
        Reload_Grid(False)
        InitializeFiltersHosts()
    End Sub

    ''' <summary>
    ''' Hit-tests the item under the mouse cursor and does nothing on empty space. An existing
    ''' properties window is reused while it is visible; a hidden or closed one is replaced with a
    ''' new instance before ShowEventProperties fills it.
    ''' </summary>
    Private Sub ListView1_Doubleclick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.DoubleClick
        Dim clientPoint As Point = ListView1.PointToClient(Cursor.Position)
        Dim sItem As ListViewItem = ListView1.GetItemAt(clientPoint.X, clientPoint.Y)
        If sItem Is Nothing Then
            Exit Sub
        End If
        If fEvents Is Nothing Then
            fEvents = New FormEventProperties
        Else
            If Not fEvents.Visible Then
                fEvents = New FormEventProperties
            End If
        End If
        ShowEventProperties(sItem)
    End Sub


    ''' <summary>
    ''' Enter uses the item under the mouse pointer, not the selected item, so nothing opens if the
    ''' pointer isn't over a row.
    ''' </summary>
    Private Sub ListView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyDown
        If e.KeyCode = Keys.Enter Then
            Dim clientPoint As Point = ListView1.PointToClient(Cursor.Position)
            Dim sItem As ListViewItem = ListView1.GetItemAt(clientPoint.X, clientPoint.Y)
            If sItem Is Nothing Then
                GoTo Quit_Sub
            End If
            If fEvents Is Nothing Then
                fEvents = New FormEventProperties
            Else
                If Not fEvents.Visible Then
                    fEvents = New FormEventProperties
                End If
            End If
            ShowEventProperties(sItem)
        End If
Quit_Sub:
    End Sub

    Private Sub ListView1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ListView1.MouseDown
        If e.Button = Windows.Forms.MouseButtons.Right Then
            RightClickMenu.ShowMenu()
        End If
    End Sub

    ''' <summary>
    ''' Scrolling, like the arrow and page keys in KeyUp, calls CheckBuffer.
    ''' </summary>
    Private Sub ListView1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListView1.Scroll
        CheckBuffer()
    End Sub

    Private Sub ListView1_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles ListView1.KeyUp
        ' Keys.Next and Keys.Prior are Page Down and Page Up.
        If e.KeyCode = Keys.Down Or e.KeyCode = Keys.Up Or e.KeyCode = Keys.Next Or e.KeyCode = Keys.Prior Then
            CheckBuffer()
        End If

        If e.Control = True And e.KeyCode = Keys.C Then CopyRow()
        ' F5 reloads even when autorun is off.
        If e.KeyCode = Keys.F5 Then Reload_Grid(False)

    End Sub

    ''' <summary>
    ''' Ticks are skipped while real-time update is off or while a load is running, so an update
    ''' never starts during a Reload_Grid.
    ''' </summary>
    Private Sub TimerUpdate_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerUpdate.Tick
        If [Global].booRealTimeUpdate = False Then GoTo Quit_Sub
        If Loading_On.Visible = True Then GoTo Quit_Sub
        UpdateData(-1, -1)
Quit_Sub:
    End Sub

    ''' <summary>
    ''' Expects fEvents to be set already, as both list handlers do. Subitems map by column: 0 ID, 1
    ''' syslog time, 2 original time, 3 facility, 4 severity, 5 syslog host, 6 original host, 7
    ''' process, 8 message. Chr(160) in the message is turned back into line breaks.
    ''' </summary>
    Public Sub ShowEventProperties(ByVal sItem As ListViewItem)

        fEvents.TextBoxID.Text = sItem.Text
        fEvents.TextBoxSyslogTime.Text = sItem.SubItems(1).Text
        fEvents.TextBoxOriginalTime.Text = sItem.SubItems(2).Text
        fEvents.TextBoxSeverity.Text = sItem.SubItems(4).Text
        fEvents.TextBoxSyslogHost.Text = sItem.SubItems(5).Text
        fEvents.TextBoxOriginalHost.Text = sItem.SubItems(6).Text
        fEvents.TextBoxFacility.Text = sItem.SubItems(3).Text
        fEvents.TextBoxProcess.Text = sItem.SubItems(7).Text
        ' For messages longer than 256 characters, the three characters at indexes 256 to 258 are
        ' removed. For example, a 300-character text becomes 297 characters.
        If sItem.SubItems(8).Text.Length > 256 Then
            fEvents.TextBoxDescription.Text = sItem.SubItems(8).Text.Remove(256, 3).Replace(Chr(160), vbNewLine)
        Else
            fEvents.TextBoxDescription.Text = sItem.SubItems(8).Text.Replace(Chr(160), vbNewLine)
        End If
        fEvents.Visible = True
        fEvents.Focus()
    End Sub


    ''' <summary>
    ''' When record counting is off in the options, the counter is never queried and the panel shows
    ''' N/A instead.
    ''' </summary>
    Private Sub TimerCountEntriesPerTime_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TimerCountEntriesPerTime.Tick
        If [Global].booLoadAmountofRecordsPerSecond Then
            dbOPS.CountEntriesPerTimeUnit([Global].strDSNString)
        Else
            StatusBarPanelEntriesPerSecond.Text = "Entries per second: N/A"
        End If
    End Sub

    Private Sub MenuItemOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOptions.Click
        Dim frm As New formConfig
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' Nothing means no count yet: the panel shows "loading" if total counting is enabled and N/A
    ''' otherwise. The value "Cancel" also shows N/A; any other string is shown as the count.
    ''' </summary>
    Public Sub UpdateStatusBarTotalEntries(ByVal strEntries As String)
        If strEntries Is Nothing Then
            If [Global].booLoadTotalAmountofRecords Then
                StatusPanelTotalEntries.Text = "Total posts: loading"
            Else
                StatusPanelTotalEntries.Text = "Total posts: N/A"
            End If
        Else : If strEntries = "Cancel" Then
                StatusPanelTotalEntries.Text = "Total posts: N/A"
            Else
                StatusPanelTotalEntries.Text = "Total posts: " & strEntries
            End If
        End If
    End Sub

    ''' <summary>
    ''' -1 leaves the panel unchanged. Any other value, such as 42, shows "42 entries per second".
    ''' </summary>
    Public Sub SetEntriesPerTimeUnit(ByVal intEntriesPerSecond As Long)
        If Not intEntriesPerSecond = -1 Then f.StatusBarPanelEntriesPerSecond.Text = intEntriesPerSecond & " entries per second"
    End Sub


End Class
