''' <summary>
''' Alarm rules, the alarm pop-up and the alarm log.
''' </summary>
Public Class AlarmTests

    ''' <summary>
    ''' Builds a rule through the form and checks the stored row. It then deletes the rule from the
    ''' editor and checks that the row is only flagged as deleted, not removed.
    ''' </summary>
    <Fact> Public Sub AlarmRuleIsCreatedListedAndSoftDeleted()
        Ui.Run(Sub()
                   Dim frm As New Create_Alarm_Form()
                   ' ResetFields runs before Show so every field starts from a known state before
                   ' the values below are set.
                   frm.ResetFields()
                   frm.Show()
                   frm.ComboBoxSeverity.SelectedItem = "Error"
                   frm.TextBoxMessage.Text = "disk"
                   frm.TextBoxAlarmName.Text = "test-rule"
                   frm.ComboBoxMoreLess.Text = "more than"
                   frm.TextBoxBorderValue.Text = "5"
                   frm.TextBoxInterval.Text = "2"
                   frm.ComboBoxIntervalUnits.Text = "hour(s)"
                   frm.TextBoxEmail.Text = "ops@example.org"
                   frm.CheckBoxPopup.Checked = True
                   ' The query is rebuilt as the fields change. Severity "Error" becomes SEVERITY
                   ' <= 3, and the message text becomes a LIKE pattern with % on both sides.
                   Assert.Equal("SELECT * from SYSLOG WHERE SEVERITY <= 3 and MSG_CONTENT LIKE '%disk%'", frm.TextBoxSQLQuery.Text)
                   frm.ButtonSaveAndExit.PerformClick()
                   Assert.False(frm.Visible)
                   ' The columns are joined with '|'. The rule is active and not deleted, "more
                   ' than" with 5 is stored as ">5", and 2 hour(s) is stored as 120, that is 2 ×
                   ' 60. The pop-up flag is stored as 1.
                   Assert.Equal("1|0|>5|120|ops@example.org|1|" & frm.TextBoxSQLQuery.Text, _
                                Exec("SELECT ACTIVE || '|' || DELETED || '|' || BORDER_VALUE || '|' || LARM_INTERVAL || '|' || " & _
                                     "EMAIL_ADDRESSES || '|' || POPUP_ACTIVE || '|' || SQL_QUERY FROM ALARMDEFINITIONS WHERE DEFINITION_NAME = ?", "test-rule"))

                   Using edit As New Edit_Alarm_Form()
                       edit.Show()
                       ' IndexOf returns -1 when the name is not listed, so this assertion guards
                       ' the selection below.
                       Dim index As Integer = edit.CheckedListBoxAlarms.Items.IndexOf("test-rule")
                       Assert.NotEqual(-1, index)
                       edit.CheckedListBoxAlarms.SelectedIndex = index
                       ' Delete takes the name out of the checked list at once, without reopening
                       ' the editor.
                       edit.ButtonDelete.PerformClick()
                       Assert.DoesNotContain("test-rule", edit.CheckedListBoxAlarms.Items.Cast(Of String))
                       edit.Close()
                   End Using
                   ' The row is still in the table, now with DELETED set to 1.
                   Assert.Equal(1, CInt(Exec("SELECT DELETED FROM ALARMDEFINITIONS WHERE DEFINITION_NAME = ?", "test-rule")))
               End Sub)
    End Sub

    ''' <summary>
    ''' Saving under the name of a deleted rule updates that row instead of inserting a second one.
    ''' </summary>
    <Fact> Public Sub DeletedRuleNameIsReusedByUpdate()
        Ui.Run(Sub()
                   AddTriggeredAlarm("test-reused", "")
                   ' The flag is set directly in the table, so the name already belongs to a
                   ' deleted rule when the form saves.
                   Exec("UPDATE ALARMDEFINITIONS SET DELETED = 1 WHERE DEFINITION_NAME = ?", "test-reused")
                   Dim frm As New Create_Alarm_Form()
                   frm.ResetFields()
                   frm.Show()
                   frm.TextBoxAlarmName.Text = "test-reused"
                   frm.TextBoxBorderValue.Text = "3"
                   frm.ComboBoxMoreLess.Text = "less than"
                   frm.HideFields()
                   ' The query is written after HideFields, and the assertion below shows that
                   ' this exact text is what gets stored.
                   frm.TextBoxSQLQuery.Text = "SELECT * from SYSLOG WHERE SEVERITY = 0"
                   frm.ButtonSaveAndExit.PerformClick()
                   ' A count of 1 means the save updated the old row. A DELETED value of 0 shows
                   ' the rule came back, and "less than" with 3 is stored as "<3".
                   Assert.Equal("1|0|<3|3|SELECT * from SYSLOG WHERE SEVERITY = 0", _
                                Exec("SELECT count(*) || '|' || max(DELETED) || '|' || max(BORDER_VALUE) || '|' || max(LARM_INTERVAL) || '|' || max(SQL_QUERY) " & _
                                     "FROM ALARMDEFINITIONS WHERE DEFINITION_NAME = ?", "test-reused"))
               End Sub)
    End Sub

    <Fact> Public Sub PopupShowsNewAlarmsAndTheirEntries()
        Ui.Run(Sub()
                   ' Two entries for one host. The alarm below names both ids in a comma-separated
                   ' list.
                   Dim first As Integer = AddEntry(2, "test-popup", "one")
                   Dim second As Integer = AddEntry(2, "test-popup", "two")
                   Dim alarm As Integer = AddTriggeredAlarm("test-popup-rule", first & "," & second)
                   ' Both markers sit one below the new alarm's id, so this alarm is the only one
                   ' counted as new and not yet shown.
                   [Global].intLatestPopup = alarm - 1
                   [Global].intLatestShownPopup = alarm - 1
                   [Global].strPopupExceptions = ""
                   ' The timer runs only until the pop-up appears. It is stopped again so it
                   ' cannot fire during the rest of the test.
                   f.TimerPopup.Enabled = True
                   WaitFor(Function() fPopup IsNot Nothing AndAlso fPopup.Visible, "the pop-up")
                   f.TimerPopup.Enabled = False
                   Assert.Equal(1, fPopup.ListBoxAlarms.Items.Count)
                   ' Each pop-up line ends in two spaces followed by the rule name.
                   Assert.EndsWith("  test-popup-rule", CStr(fPopup.ListBoxAlarms.Items(0)))
                   fPopup.ListBoxAlarms.SelectedIndex = 0
                   fPopup.ButtonShow.PerformClick()
                   WaitLoaded()
                   ' The alarm's entries are listed newest first, so the second id comes before
                   ' the first.
                   Assert.Equal({second.ToString, first.ToString}, ShownIds())
                   fPopup.ButtonMarkAll.PerformClick()
                   ' Mark All moves the read marker up to the newest alarm's id, and that empties
                   ' the list.
                   Assert.Equal(alarm, [Global].intLatestPopup)
                   Assert.Equal(0, fPopup.ListBoxAlarms.Items.Count)
                   fPopup.ButtonExit.PerformClick()
                   WaitLoaded()
                   ' Exit reloads the main list with 200 rows, the load size the other tests
                   ' restore.
                   Assert.Equal(200, f.ListView1.Items.Count)
               End Sub)
    End Sub

    <Fact> Public Sub ClearingOneAlarmKeepsTheOthersListed()
        Ui.Run(Sub()
                   Dim older As Integer = AddTriggeredAlarm("test-clear-old", "")
                   Dim newer As Integer = AddTriggeredAlarm("test-clear-new", "")
                   ' Only the read marker is lowered; both new alarms lie above it. The exceptions
                   ' list is emptied.
                   [Global].intLatestPopup = older - 1
                   [Global].strPopupExceptions = ""
                   ' The menu item opens the pop-up at once, without waiting for the timer.
                   f.MenuItemPopupManager.PerformClick()
                   Assert.Equal(2, fPopup.ListBoxAlarms.Items.Count)
                   ' Index 0 holds the newer alarm, as the line that remains afterwards shows.
                   fPopup.ListBoxAlarms.SelectedIndex = 0
                   fPopup.ButtonMarkRead.PerformClick()
                   Assert.Equal(newer, [Global].intLatestPopup)
                   ' Clearing the newer alarm lifts the marker past the older, unread one. The
                   ' older id is then kept in the exceptions string so it stays listed.
                   Assert.Equal(older.ToString, [Global].strPopupExceptions)
                   Assert.Equal(1, fPopup.ListBoxAlarms.Items.Count)
                   Assert.EndsWith("test-clear-old", CStr(fPopup.ListBoxAlarms.Items(0)))
                   fPopup.Close()
               End Sub)
    End Sub

    <Fact> Public Sub AlarmLogListsTriggeredAlarmsAndShowsTheirEntries()
        Ui.Run(Sub()
                   Dim entry As Integer = AddEntry(1, "test-log", "alert")
                   AddTriggeredAlarm("test-log-rule", entry.ToString)
                   f.MenuItemCheckAlarmLogs.PerformClick()
                   Dim frm As Check_Logs_Form = Opened(Of Check_Logs_Form)()
                   ' Here three spaces come before the rule name, where the pop-up uses two.
                   Assert.EndsWith("   test-log-rule", CStr(frm.CheckedListBoxAlarms.Items(0)))
                   frm.CheckedListBoxAlarms.SelectedIndex = 0
                   ' Analyze loads the alarm's entries into the main list. Closing the log window
                   ' brings back the full 200-row list.
                   frm.ButtonAnalyze.PerformClick()
                   WaitLoaded()
                   Assert.Equal({entry.ToString}, ShownIds())
                   frm.Close()
                   WaitLoaded()
                   Assert.Equal(200, f.ListView1.Items.Count)
               End Sub)
    End Sub
End Class
