''' <summary>
''' Builds the right-click menu for ListView1 on Main_Program.f and handles its commands, each of
''' which reads the first selected row of that list. ShowMenu creates the items and wires each Click
''' to a private handler here, so it must run before any command can fire. The eight time-span items
''' all pass a span in seconds to SetTime, which centres a date range on the row's timestamp and
''' turns the time filter on. The other handlers copy subitems 3, 4, 6, 7 and 8 into matching
''' controls on the main form or on a new filter or alarm form, resolve the address in subitem 5, or
''' hand off to CopyRow.
''' </summary>
Module RightClickMenu

    Public Sub ShowMenu()
        Dim listviewMenu As New ContextMenu
        ' Each of these items is created and added to its parent menu further down, and the order
        ' of the Add calls sets the order shown.
        Dim menuItem10sec, menuItem1hour, menuItem1min, menuItem2sec, menuItem30min, menuItem30sec, menuItem3hours, menuItem5min, menuItemAlarm, menuItemCopy, menuItemFilter, menuItemLookup As MenuItem
        Dim menuItemResolveIP As MenuItem = _
                    New MenuItem()
        menuItemResolveIP.Text = "Resolve this IP-address"
        listviewMenu.MenuItems.Add(menuItemResolveIP)
        AddHandler menuItemResolveIP.Click, AddressOf menuItemResolveIP_Click
        menuItemLookup = New MenuItem()
        menuItemLookup.Text = "Lookup similar events"
        listviewMenu.MenuItems.Add(menuItemLookup)
        AddHandler menuItemLookup.Click, AddressOf menuItemLookup_Click
        menuItemFilter = New MenuItem()
        menuItemFilter.Text = "Create a filter based on this entry"
        listviewMenu.MenuItems.Add(menuItemFilter)
        AddHandler menuItemFilter.Click, AddressOf menuItemFilter_Click
        menuItemAlarm = New MenuItem()
        menuItemAlarm.Text = "Create an alarm rule based on this entry"
        listviewMenu.MenuItems.Add(menuItemAlarm)
        AddHandler menuItemAlarm.Click, AddressOf menuItemAlarm_Click
        menuItemCopy = New MenuItem()
        menuItemCopy.Text = "Copy this event to clipboard"
        listviewMenu.MenuItems.Add(menuItemCopy)
        AddHandler menuItemCopy.Click, AddressOf menuItemCopy_Click
        ' This item has no Click handler; it only holds the eight span items below as its submenu.
        Dim menuItemAround As MenuItem = _
                    New MenuItem()
        menuItemAround.Text = "Show items around this entry within"
        listviewMenu.MenuItems.Add(menuItemAround)
        menuItem2sec = New MenuItem()
        menuItem2sec.Text = "2 seconds"
        menuItemAround.MenuItems.Add(menuItem2sec)
        AddHandler menuItem2sec.Click, AddressOf menuItem2sec_Click
        menuItem10sec = New MenuItem()
        menuItem10sec.Text = "10 seconds"
        menuItemAround.MenuItems.Add(menuItem10sec)
        AddHandler menuItem10sec.Click, AddressOf menuItem10sec_Click
        menuItem30sec = New MenuItem()
        menuItem30sec.Text = "30 seconds"
        menuItemAround.MenuItems.Add(menuItem30sec)
        AddHandler menuItem30sec.Click, AddressOf menuItem30sec_Click
        menuItem1min = New MenuItem()
        menuItem1min.Text = "1 minute"
        menuItemAround.MenuItems.Add(menuItem1min)
        AddHandler menuItem1min.Click, AddressOf menuItem1min_Click
        menuItem5min = New MenuItem()
        menuItem5min.Text = "5 minutes"
        menuItemAround.MenuItems.Add(menuItem5min)
        AddHandler menuItem5min.Click, AddressOf menuItem5min_Click
        menuItem30min = New MenuItem()
        menuItem30min.Text = "30 minutes"
        menuItemAround.MenuItems.Add(menuItem30min)
        AddHandler menuItem30min.Click, AddressOf menuItem30min_Click
        menuItem1hour = New MenuItem()
        menuItem1hour.Text = "1 hour"
        menuItemAround.MenuItems.Add(menuItem1hour)
        AddHandler menuItem1hour.Click, AddressOf menuItem1hour_Click
        menuItem3hours = New MenuItem()
        menuItem3hours.Text = "3 hours"
        menuItemAround.MenuItems.Add(menuItem3hours)
        AddHandler menuItem3hours.Click, AddressOf menuItem3hours_Click
        ' Assigning a new menu replaces the one set by any earlier call, so calling ShowMenu again
        ' builds fresh items and handlers rather than adding to the old set.
        Main_Program.f.ListView1.ContextMenu = listviewMenu
    End Sub

    ''' <summary>
    ''' Each span handler passes the whole window width in seconds, for example 5 minutes as 300 and
    ''' 3 hours as 10800.
    ''' </summary>
    Private Sub menuItem2sec_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(2)
    End Sub
    Private Sub menuItem10sec_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(10)
    End Sub
    Private Sub menuItem30sec_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(30)
    End Sub
    Private Sub menuItem1min_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(60)
    End Sub
    Private Sub menuItem5min_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(60 * 5)
    End Sub
    Private Sub menuItem30min_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(60 * 30)
    End Sub
    Private Sub menuItem1hour_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(60 * 60)
    End Sub
    Private Sub menuItem3hours_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        SetTime(60 * 60 * 3)
    End Sub

    ''' <summary>
    ''' Splits the span evenly around the row's timestamp, so the row sits in the middle of the
    ''' window shown.
    ''' </summary>
    Private Sub SetTime(ByVal time As Long)
        ' With no row selected this throws, and nothing in SetTime catches it.
        Dim lvi As ListViewItem = Main_Program.f.ListView1.SelectedItems(0)
        ' Quick filters are cleared first so only the time window narrows the list afterwards.
        Main_Program.f.ClearQuickfilters()
        ' Subitem 0 is read as a number, and text that CLng cannot convert throws here.
        Main_Program.[Global].intFocusID = CLng(lvi.Text)
        ' Worked example: a row at 12:00:00 with time 60 gives -30 seconds here and +30 below, so
        ' the range runs 11:59:30 to 12:00:30; for 10800 it runs 10:30:00 to 13:30:00.
        Main_Program.f.DateTimePicker1.Value = CDate(lvi.SubItems(1).Text).AddSeconds((time * -1) / 2)
        Main_Program.f.DateTimePicker2.Value = CDate(lvi.SubItems(1).Text).AddSeconds(time / 2)
        ' The check box is set before CheckTimeFiltersActivate is called, so that call runs with
        ' the box already checked.
        Main_Program.f.CheckTimeFilterActive.Checked = True
        Main_Program.f.CheckTimeFiltersActivate()
    End Sub

    Private Sub menuItemResolveIP_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim Message As String
        Try
            ' The address part is written first; if resolving fails, the Catch replaces the whole
            ' message rather than appending to it.
            Message = "Resolved address " & Main_Program.f.ListView1.SelectedItems(0).SubItems(5).Text
            ' GetHostByAddress parses the subitem text as an IP address, and a parse or lookup
            ' failure lands in the Catch below.
            Message = Message & " as " & Net.Dns.GetHostByAddress(Main_Program.f.ListView1.SelectedItems(0).SubItems(5).Text).HostName
        Catch ex As Exception
            Message = "An error occurred while resolving the address: " & ex.Message
        End Try
        MsgBox(Message)
    End Sub
    Private Sub menuItemLookup_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        'Set program watch to not reload when all settings have been applied
        Main_Program.booProgramChangingQuickfilters = True

        'Set severity
        Main_Program.f.ComboBoxSeverity.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(4).Text
        ' FindString matches by prefix and returns the first facility item whose text starts with
        ' the column text. If none matches, it returns -1 and item 0, "Any", is taken.
        Main_Program.f.ComboBoxFacility.Text = CStr(Main_Program.f.ComboBoxFacility.Items(Math.Max(0, Main_Program.f.ComboBoxFacility.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(3).Text))))
        ' "=" pairs with the copied severity so that only that exact level is selected, not a
        ' range around it.
        Main_Program.f.ComboBoxSeverityUpDown.Text = "="
        Main_Program.f.ComboBoxProcess.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(7).Text
        Main_Program.f.TextBoxMessage.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(8).Text

        'Make program reload, as all settings have been applied now
        Main_Program.booProgramChangingQuickfilters = False
        ' Reload_Grid runs only after the flag is cleared, so the list reloads once with every
        ' copied value in place.
        Reload_Grid(False)
    End Sub
    Private Sub menuItemFilter_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' A new form is built on every click and no reference is kept, so several can be open
            ' together.
            Dim createFilterForm As New Create_Filter_Form
            ' The form is shown before its fields are filled, so a failure below leaves it open
            ' and partly filled.
            createFilterForm.Show()
            createFilterForm.ComboBoxSeverity.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(4).Text
            ' The main form's facility list is searched, and the text it yields is assigned to the
            ' new form's combo box.
            createFilterForm.ComboBoxFacility.Text = CStr(Main_Program.f.ComboBoxFacility.Items(Math.Max(0, Main_Program.f.ComboBoxFacility.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(3).Text))))
            createFilterForm.ComboBoxSeverityUpDown.Text = "="
            createFilterForm.ComboBoxProcess.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(7).Text
            createFilterForm.TextBoxMessage.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(8).Text
            ' FindString matches by prefix and returns -1 when no entry starts with the host text,
            ' so the host is added only then.
            If createFilterForm.CheckedListBoxHosts.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(6).Text) = -1 Then
                createFilterForm.CheckedListBoxHosts.Items.Add(Main_Program.f.ListView1.SelectedItems(0).SubItems(6).Text)
            End If
            ' The second search finds the entry's index whether it existed already or was just
            ' added.
            createFilterForm.CheckedListBoxHosts.SetItemChecked(createFilterForm.CheckedListBoxHosts.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(6).Text), True)
            ' Item 0 is cleared after the host is checked.
            createFilterForm.CheckedListBoxHosts.SetItemChecked(0, False)
            ' Focus goes to the name box, the one field the row cannot supply.
            createFilterForm.TextBoxFiltername.Focus()
        Catch ex As Exception
            ' Any exception, including one from having no selected row, is shown as a message box
            ' instead of propagating.
            MsgBox(ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Fills a new alarm form in exactly the same way as the filter handler above, but focuses
    ''' TextBoxAlarmName at the end.
    ''' </summary>
    Private Sub menuItemAlarm_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Dim createAlarmForm As New Create_Alarm_Form
            createAlarmForm.Show()
            createAlarmForm.ComboBoxSeverity.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(4).Text
            createAlarmForm.ComboBoxFacility.Text = CStr(Main_Program.f.ComboBoxFacility.Items(Math.Max(0, Main_Program.f.ComboBoxFacility.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(3).Text))))
            createAlarmForm.ComboBoxSeverityUpDown.Text = "="
            createAlarmForm.ComboBoxProcess.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(7).Text
            createAlarmForm.TextBoxMessage.Text = Main_Program.f.ListView1.SelectedItems(0).SubItems(8).Text
            If createAlarmForm.CheckedListBoxHosts.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(6).Text) = -1 Then
                createAlarmForm.CheckedListBoxHosts.Items.Add(Main_Program.f.ListView1.SelectedItems(0).SubItems(6).Text)
            End If
            createAlarmForm.CheckedListBoxHosts.SetItemChecked(createAlarmForm.CheckedListBoxHosts.FindString(Main_Program.f.ListView1.SelectedItems(0).SubItems(6).Text), True)
            createAlarmForm.CheckedListBoxHosts.SetItemChecked(0, False)
            createAlarmForm.TextBoxAlarmName.Focus()
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' The row copy is left wholly to CopyRow, which takes no argument from this handler.
    ''' </summary>
    Private Sub menuItemCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        CopyRow()
    End Sub

End Module
