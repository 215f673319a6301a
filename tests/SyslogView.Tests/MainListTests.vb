''' <summary>
''' The main list: loading, quick filters, real-time update, scrolling, event properties, copying,
''' the context menu, database switching, options and what is saved on exit.
''' </summary>
Public Class MainListTests

    <Fact> Public Sub ListShowsNewestEntriesTranslatedColouredAndCounted()
        Ui.Run(Sub()
                   ' Red is chosen for both colours so the rows can be checked against it. The
                   ' defaults are restored in Finally.
                   [Global].colErrorBackColor = Color.Red
                   [Global].colEmergencyForeColor = Color.Red
                   Try
                       ' The entry with an empty message is added first, so it lands fourth in the
                       ' newest-first list.
                       Dim blankId As Integer = AddEntry(6, "test-list", "")
                       Dim emergencyId As Integer = AddEntry(0, "test-list", "power failed")
                       Dim errorId As Integer = AddEntry(3, "test-list", "disk failed")
                       Dim infoId As Integer = AddEntry(6, "test-list", "job ran")
                       Reload()
                       ' Rows run newest first: information, error, emergency, then the blank
                       ' entry.
                       Dim info As ListViewItem = f.ListView1.Items(0), failure As ListViewItem = f.ListView1.Items(1)
                       Dim emergency As ListViewItem = f.ListView1.Items(2)
                       Assert.Equal({infoId.ToString, errorId.ToString, emergencyId.ToString}, {info.Text, failure.Text, emergency.Text})
                       ' Sub-items 3, 4, 6, 7 and 8 hold facility, severity, host, process and
                       ' message. The facility and severity codes are shown as names.
                       Assert.Equal({"User", "Information", "test-list", "test-app", "job ran"}, _
                                    {info.SubItems(3).Text, info.SubItems(4).Text, info.SubItems(6).Text, info.SubItems(7).Text, info.SubItems(8).Text})
                       ' Information rows use image 0, while error and emergency rows share image
                       ' 2.
                       Assert.Equal({0, 2, 2}, {info.ImageIndex, failure.ImageIndex, emergency.ImageIndex})
                       ' Error rows take the error back colour, and emergency rows take the
                       ' emergency fore colour.
                       Assert.Equal(Color.Red.ToArgb, failure.BackColor.ToArgb)
                       Assert.Equal(Color.Red.ToArgb, emergency.ForeColor.ToArgb)
                       ' An empty message gives an empty cell, not a missing one.
                       Assert.Equal({blankId.ToString, ""}, {f.ListView1.Items(3).Text, f.ListView1.Items(3).SubItems(8).Text})
                       ' This panel counts the loaded rows. The total panel shows the whole
                       ' table's count, which can arrive later, hence the wait below.
                       Assert.Equal("200 posts loaded", f.StatusBarPanelEntries.Text)
                       Dim total As String = "Total posts: " & CStr(Exec("SELECT count(*) FROM SYSLOG"))
                       WaitFor(Function() f.StatusPanelTotalEntries.Text = total, total)
                       ' A count with no row to read, as on an empty table, leaves the value as it was.
                       Dim value As Object = "kept"
                       ' No row has id -1, so the query returns nothing to read.
                       dbOPS.LoadValue(value, "select id from syslog where id = -1", Db.DSN)
                       Assert.Equal("kept", value)
                   Finally
                       [Global].colErrorBackColor = Color.White
                       [Global].colEmergencyForeColor = Color.Black
                   End Try
               End Sub)
    End Sub

    <Fact> Public Sub QuickFiltersNarrowTheListAndClearWidensIt()
        Ui.Run(Sub()
                   Dim wanted As Integer = AddEntry(3, "test-qf", "a")
                   AddEntry(6, "test-qf", "b")
                   AddEntry(3, "test-qf-other", "c")
                   LoadHostLists("test-qf")
                   f.ComboBoxHost.SelectedItem = "test-qf"
                   ' "=" with "Error" keeps severity 3 exactly. The severity 6 entry on this host
                   ' and the error from the other host both drop out.
                   f.ComboBoxSeverityUpDown.SelectedItem = "="
                   f.ComboBoxSeverity.SelectedItem = "Error"
                   f.ButtonLoadActive.PerformClick()
                   WaitLoaded()
                   Assert.Equal({wanted.ToString}, ShownIds())
                   ' The clear button is shown while a quick filter is in force.
                   Assert.True(f.ButtonClearQuickfiltersActive.Visible)
                   f.CheckBoxAutorunFilters.Checked = True
                   ' With auto-run on, clearing reloads at once and resets the host box to "Any".
                   f.ButtonClearQuickfiltersActive.PerformClick()
                   WaitLoaded()
                   Assert.Equal("Any", f.ComboBoxHost.Text)
                   Assert.Equal(200, f.ListView1.Items.Count)
               End Sub)
    End Sub

    <Fact> Public Sub MessageFilterTakesWildcardsLiterally()
        Ui.Run(Sub()
                   ' The text holds % and _. If they were read as LIKE wildcards, the second entry
                   ' would match too: "100%" fits "1000" and "_" fits the "X".
                   Dim wanted As Integer = AddEntry(6, "test-msg", "disk 100% full_now")
                   AddEntry(6, "test-msg", "disk 1000 fullXnow")
                   f.TextBoxMessage.Text = "100% full_"
                   Reload()
                   Assert.Equal({wanted.ToString}, ShownIds())
               End Sub)
    End Sub

    <Fact> Public Sub TimeFilterKeepsTheEntriesInsideTheRange()
        Ui.Run(Sub()
                   ' Noon three days ago, so the hour-long window holds this entry but not the one
                   ' two hours earlier.
                   Dim at As Date = Date.Today.AddDays(-3).AddHours(12)
                   Dim wanted As Integer = AddEntry(6, "test-time", "inside", time:=at)
                   AddEntry(6, "test-time", "outside", time:=at.AddHours(-2))
                   ' The window runs 30 minutes either side of the entry.
                   f.DateTimePicker2.Value = at.AddMinutes(30)
                   f.DateTimePicker1.Value = at.AddMinutes(-30)
                   ' Ticking the time filter switches real-time update off, so no update replaces the range.
                   f.SetRealtimeUpdate(True)
                   f.CheckTimeFiltersActivate()
                   Assert.True(f.CheckTimeFilterActive.Checked)
                   Assert.False([Global].booRealTimeUpdate)
                   Reload()
                   Assert.Equal({wanted.ToString}, ShownIds())
               End Sub)
    End Sub

    <Fact> Public Sub RealTimeUpdateBringsInNewEntries()
        Ui.Run(Sub()
                   ' Clicking the Inactive button turns real-time update on. The Active button in
                   ' Finally turns it off again.
                   f.ButtonRealTimeUpdateInactive.PerformClick()
                   Try
                       Reload()
                       Assert.True(f.TimerUpdate.Enabled)
                       Dim newest As String = AddEntry(5, "test-live", "arrived").ToString
                       ' The wait ends only when the new id is at the top and the list is no
                       ' longer busy refreshing.
                       WaitFor(Function() f.ListView1.Items(0).Text = newest AndAlso Not f.ListView1.Busy, "the new entry")
                       ' One more than the 200 rows first loaded.
                       Assert.Equal("201 posts loaded", f.StatusBarPanelEntries.Text)
                   Finally
                       f.ButtonRealTimeUpdateActive.PerformClick()
                       f.TimerUpdate.Enabled = False
                   End Try
               End Sub)
    End Sub

    <Fact> Public Sub ScrollingNearTheEndLoadsOlderEntries()
        Ui.Run(Sub()
                   ' The load size is halved, so the first load brings 100 rows and the scroll
                   ' fetches the next 100.
                   [Global].intMaxDataLoad = 100
                   Try
                       Reload()
                       Dim oldest As Long = CLng(f.ListView1.Items(99).Text)
                       ' Showing the last row and pumping messages puts the view at the end.
                       ' CheckBuffer then loads the next batch.
                       f.ListView1.EnsureVisible(99)
                       Application.DoEvents()
                       CheckBuffer()
                       WaitLoaded()
                       Assert.Equal(200, f.ListView1.Items.Count)
                       ' The new batch follows on directly: its first row has the id one below the
                       ' old last row.
                       Assert.Equal(oldest - 1, CLng(f.ListView1.Items(100).Text))
                   Finally
                       [Global].intMaxDataLoad = 200
                   End Try
               End Sub)
    End Sub

    <Fact> Public Sub BatchWhoseRowsFailToLoadStillEndsTheLoad()
        Ui.Run(Sub()
                   ' The rows fail after their count succeeded; with the first error already shown
                   ' the load goes on without them and ends.
                   f.StatusBarPanelStatus.Text = ""
                   WithErrorWindowHeld(Sub()
                                           ' The count query succeeds, but the row query names a
                                           ' column that does not exist, so it fails.
                                           dbOPS.ThreadLoadBatchData("test-failing", "SELECT * FROM SYSLOG WHERE no_such_column = 1", _
                                                                     "SELECT count(*) FROM SYSLOG", Db.DSN, 10, -1, -1)
                                           ' The load counts as ended once the status reads
                                           ' "Loading complete" and dbOPS is no longer busy.
                                           WaitFor(Function() f.StatusBarPanelStatus.Text = "Loading complete" AndAlso Not dbOPS.Busy, "the load to end")
                                       End Sub)
               End Sub)
    End Sub

    <Fact> Public Sub EventPropertiesShowTheRowAndStepThroughTheList()
        Ui.Run(Sub()
                   Dim older As Integer = AddEntry(4, "test-props", "first")
                   ' ChrW(160), a no-break space, comes out as a line break in the description
                   ' box.
                   Dim newer As Integer = AddEntry(6, "test-props", "second" & ChrW(160) & "line")
                   Reload()
                   f.ListView1.Items(0).Selected = True
                   f.ShowEventProperties(f.ListView1.Items(0))
                   Assert.Equal({newer.ToString, "Information", "test-props", "second" & vbNewLine & "line"}, _
                                {fEvents.TextBoxID.Text, fEvents.TextBoxSeverity.Text, fEvents.TextBoxOriginalHost.Text, fEvents.TextBoxDescription.Text})
                   Assert.NotNull(fEvents.PictureBoxIcon.Image)
                   ' Down moves to the next, older row and selects it in the main list as well. Up
                   ' moves back to the newer row.
                   fEvents.ButtonDown.PerformClick()
                   Assert.Equal({older.ToString, "Warning"}, {fEvents.TextBoxID.Text, fEvents.TextBoxSeverity.Text})
                   Assert.True(f.ListView1.Items(1).Selected)
                   fEvents.ButtonUp.PerformClick()
                   Assert.Equal(newer.ToString, fEvents.TextBoxID.Text)
                   fEvents.Close()
               End Sub)
    End Sub

    <Fact> Public Sub CopyPutsTheSelectedRowsOnTheClipboard()
        Ui.Run(Sub()
                   Dim older As Integer = AddEntry(4, "test-copy", "first")
                   Dim newer As Integer = AddEntry(6, "test-copy", "second")
                   Reload()
                   f.ListView1.Items(0).Selected = True
                   f.ListView1.Items(1).Selected = True
                   f.MenuItemCopy.PerformClick()
                   ' The text splits on CRLF into a header line plus one line per selected row.
                   Dim lines() As String = Clipboard.GetText().Split({vbCrLf}, StringSplitOptions.RemoveEmptyEntries)
                   Assert.Equal(3, lines.Length)
                   Assert.StartsWith("ID" & vbTab & "SyslogTime", lines(0))
                   ' Fields 0, 3, 4, 6 and 8 are compared. The time fields 1 and 2 and fields 5
                   ' and 7 are skipped.
                   Assert.Equal({newer.ToString, "User", "Information", "test-copy", "second"}, lines(1).Split(vbTab(0)).Where(Function(x, i) i = 0 Or i >= 3 And i <> 5 And i <> 7).ToArray())
                   Assert.StartsWith(older.ToString & vbTab, lines(2))
               End Sub)
    End Sub

    <Fact> Public Sub ContextMenuShowsTheEntriesAroundTheRow()
        Ui.Run(Sub()
                   Dim at As Date = Date.Today.AddDays(-5).AddHours(12)
                   ' The row is at noon five days ago. One neighbour is 20 seconds later, the
                   ' other 2 minutes later.
                   Dim row As Integer = AddEntry(6, "test-around", "row", time:=at)
                   Dim near As Integer = AddEntry(6, "test-around", "near", time:=at.AddSeconds(20))
                   AddEntry(6, "test-around", "far", time:=at.AddMinutes(2))
                   Reload()
                   f.ListView1.Items.Cast(Of ListViewItem).First(Function(item) item.Text = row.ToString).Selected = True
                   f.CheckBoxAutorunFilters.Checked = True
                   RightClickMenu.ShowMenu()
                   ' Item 3 of submenu 5 loads the entries around the row. The window takes in the
                   ' 20-second neighbour but not the 2-minute one, turns the time filter on, and
                   ' keeps the row selected at index 1.
                   f.ListView1.ContextMenu.MenuItems(5).MenuItems(3).PerformClick()
                   WaitLoaded()
                   Assert.Equal({near.ToString, row.ToString}, ShownIds())
                   Assert.True(f.CheckTimeFilterActive.Checked)
                   Assert.True(f.ListView1.Items(1).Selected)
               End Sub)
    End Sub

    <Fact> Public Sub ContextMenuLooksUpSimilarEvents()
        Ui.Run(Sub()
                   Dim first As Integer = AddEntry(4, "test-similar", "fan slow", tag:="test-fan")
                   Dim second As Integer = AddEntry(4, "test-similar", "fan slow", tag:="test-fan")
                   ' The first of these two entries differs in severity and the second in tag, so
                   ' neither should be found.
                   AddEntry(3, "test-similar", "fan slow", tag:="test-fan")
                   AddEntry(4, "test-similar", "fan slow", tag:="test-other")
                   LoadHostLists("test-similar")
                   Reload()
                   ' Newest first, index 3 is the first entry, below the two non-matching ones and
                   ' the second entry.
                   f.ListView1.Items(3).Selected = True
                   RightClickMenu.ShowMenu()
                   ' Item 1 looks up similar entries. Only the two with the same severity and tag
                   ' come back.
                   f.ListView1.ContextMenu.MenuItems(1).PerformClick()
                   WaitLoaded()
                   Assert.Equal({second.ToString, first.ToString}, ShownIds())
                   ' A facility code the list does not name looks up any facility.
                   Dim odd As Integer = AddEntry(4, "test-similar", "fan odd", tag:="test-fan")
                   Exec("UPDATE SYSLOG SET FACILITY = 24 WHERE ID = ?", odd)
                   ' The quick filters set by the first lookup are cleared before reloading.
                   f.ClearQuickfilters()
                   Reload()
                   f.ListView1.Items(0).Selected = True
                   RightClickMenu.ShowMenu()
                   f.ListView1.ContextMenu.MenuItems(1).PerformClick()
                   WaitLoaded()
                   ' The facility box falls back to "Any". Only the odd entry has the message "fan
                   ' odd", so it alone is found.
                   Assert.Equal("Any", f.ComboBoxFacility.Text)
                   Assert.Equal({odd.ToString}, ShownIds())
               End Sub)
    End Sub

    <Fact> Public Sub ContextMenuFillsNewFilterAndAlarmRuleFromTheRow()
        Ui.Run(Sub()
                   AddEntry(4, "test-rowrule", "fan speed low", tag:="test-fan")
                   LoadHostLists("test-rowrule")
                   Reload()
                   f.ListView1.Items(0).Selected = True
                   RightClickMenu.ShowMenu()
                   f.ListView1.ContextMenu.MenuItems(2).PerformClick()
                   Dim filter As Create_Filter_Form = Opened(Of Create_Filter_Form)()
                   ' The filter query is built from the row's severity, facility and tag, with the
                   ' message as a LIKE pattern. The host goes to the checked host list instead of
                   ' the query.
                   Assert.Equal(" SEVERITY = 4 and FACILITY = 1 and MSG_TAG = 'test-fan' and MSG_CONTENT LIKE '%fan speed low%'", filter.TextBoxSQLQuery.Text)
                   Assert.Equal({"test-rowrule"}, filter.CheckedListBoxHosts.CheckedItems.Cast(Of String))
                   filter.Close()
                   f.ListView1.ContextMenu.MenuItems(3).PerformClick()
                   Dim alarm As Create_Alarm_Form = Opened(Of Create_Alarm_Form)()
                   ' The alarm form gets the same conditions after "SELECT * from SYSLOG WHERE ".
                   Assert.Equal("SELECT * from SYSLOG WHERE SEVERITY = 4 and FACILITY = 1 and MSG_TAG = 'test-fan' and MSG_CONTENT LIKE '%fan speed low%'", alarm.TextBoxSQLQuery.Text)
                   Assert.Equal({"test-rowrule"}, alarm.CheckedListBoxHosts.CheckedItems.Cast(Of String))
                   alarm.Close()
               End Sub)
    End Sub

    <Fact> Public Sub SwitchingDatabasesLoadsTheOtherTable()
        Ui.Run(Sub()
                   ' This entry is written only into SYSLOG_BACKUP.
                   Dim stored As Integer = AddEntry(6, "test-stored", "kept", table:="SYSLOG_BACKUP")
                   Try
                       f.MenuItemStorageDatabase.PerformClick()
                       WaitLoaded()
                       Assert.Equal(stored.ToString, f.ListView1.Items(0).Text)
                       Assert.Equal("Connected to storage database", f.StatusBarPanelConnection.Text)
                       ' The alarm menu is disabled while the storage database is open.
                       Assert.False(f.MenuItemAlarm.Enabled)
                   Finally
                       ' Switching back in Finally restores the main table even when an assertion
                       ' fails.
                       f.MenuItemMainDatabase.PerformClick()
                       WaitLoaded()
                   End Try
                   Assert.Equal("SYSLOG", [Global].TABLE_NAME)
                   ' Once the main table is loaded, the backup entry no longer shows.
                   Assert.DoesNotContain(f.ListView1.Items.Cast(Of ListViewItem), Function(item) item.SubItems(6).Text = "test-stored")
               End Sub)
    End Sub

    <Fact> Public Sub OptionsAreSavedAndTheListReloadedWithThem()
        Ui.Run(Sub()
                   Dim frm As New formConfig()
                   frm.Show()
                   Try
                       AddEntry(6, "test-options", "new host")
                       frm.TabControl1.SelectedTab = frm.TabPageDataHandling
                       frm.ButtonUpdateNow.PerformClick()
                       ' Update Now refreshes the host lists in the background. The button is
                       ' enabled again when the refresh is done.
                       WaitFor(Function() frm.ButtonUpdateNow.Enabled AndAlso f.ComboBoxHost.Items.Contains("test-options"), "the updated host list")
                       frm.CheckBoxID.Checked = False
                       frm.CheckBoxShowIcons.Checked = False
                       ' Sizes that do not fit are refused with a message, and nothing is stored.
                       Dim window As String = frm.TextBoxMaxSQLQuery.Text
                       ' Both pairs are refused: 40000 with 50000, and 7 with an empty query size.
                       ' The message box each refusal raises is closed by the handler set just
                       ' before OK.
                       For Each sizes As String() In {({"40000", "50000"}), ({"7", ""})}
                           frm.TextBoxMaxDataLoad.Text = sizes(0) : frm.TextBoxMaxSQLQuery.Text = sizes(1)
                           Answer(Of Form)(Sub(message) message.Close())
                           frm.ButtonOK.PerformClick()
                           Assert.True(frm.Visible)
                           ' booShowID still being True shows that nothing was stored.
                           Assert.True([Global].booShowID)
                       Next
                       ' Restoring the query size while the load size stays at 7 makes the pair
                       ' acceptable.
                       frm.TextBoxMaxSQLQuery.Text = window
                       frm.ButtonOK.PerformClick()
                       WaitLoaded()
                       ' Seven rows load with the new size. The ID column now has width 0, and
                       ' rows carry no icon.
                       Assert.Equal(7, f.ListView1.Items.Count)
                       Assert.Equal("7 posts loaded", f.StatusBarPanelEntries.Text)
                       Assert.Equal(0, f.ListView1.Columns(0).Width)
                       Assert.Equal(-1, f.ListView1.Items(0).ImageIndex)
                   Finally
                       [Global].booShowID = True
                       [Global].booShowIcons = True
                       [Global].intMaxDataLoad = 200
                   End Try
               End Sub)
    End Sub

    <Fact> Public Sub HostAndProcessListsAreSavedForTheNextStart()
        Ui.Run(Sub()
                   AddEntry(6, "test-saved", "x")
                   LoadHostLists("test-saved")
                   ' This writes hosts.dat and processes.dat from the loaded lists.
                   SaveFiltersHostProcess()
                   Dim hosts() As String = IO.File.ReadAllLines("hosts.dat")
                   Assert.Contains("test-saved", hosts)
                   ' With loading at start turned off, InitializeFiltersHosts takes the lists from
                   ' the files.
                   [Global].booLoadHostProcessAtStartup = False
                   Try
                       f.ComboBoxHost.Items.Clear()
                       InitializeFiltersHosts()
                       ' The host box holds "Any" followed by the file's lines in order.
                       Assert.Equal({"Any"}.Concat(hosts), f.ComboBoxHost.Items.Cast(Of String))
                       Assert.True(f.ComboBoxProcess.Items.Contains("test-app"))
                       ' Without the files the lists are not loaded, and that filters nothing.
                       IO.File.Delete("hosts.dat") : IO.File.Delete("processes.dat")
                       InitializeFiltersHosts()
                       Assert.Equal({"Not Loaded", "Not Loaded"}, {f.ComboBoxHost.Text, f.ComboBoxProcess.Text})
                       Reload()
                       ' Both boxes read "Not Loaded", and the full 200 rows still load.
                       Assert.Equal(200, f.ListView1.Items.Count)
                   Finally
                       [Global].booLoadHostProcessAtStartup = True
                       IO.File.Delete("hosts.dat") : IO.File.Delete("processes.dat")
                       LoadHostLists("test-saved")
                   End Try
               End Sub)
    End Sub
End Class
