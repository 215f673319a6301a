''' <summary>
''' Saved filters: created in Create_Filter_Form, toggled from the Filter menu, edited and deleted
''' in Edit_Filter_Form, capped by the licence and kept in filters.dat.
''' </summary>
Public Class FilterTests

    <Fact> Public Sub SavedFilterTogglesFromTheMenuAndNarrowsTheList()
        Ui.Run(Sub()
                   Dim wanted As Integer = AddEntry(6, "test-saved-filter", "kept")
                   ' This entry has the same severity but another host, so only the host check can
                   ' drop it.
                   AddEntry(6, "test-other-host", "dropped")
                   ' The host list is loaded so the filter form can offer "test-saved-filter".
                   LoadHostLists("test-saved-filter")
                   f.MenuItemCreateFilters.PerformClick()
                   Dim frm As Create_Filter_Form = Opened(Of Create_Filter_Form)()
                   Dim host As Integer = frm.CheckedListBoxHosts.Items.IndexOf("test-saved-filter")
                   frm.CheckedListBoxHosts.SetItemChecked(host, True)
                   frm.CheckedListBoxHosts.SelectedIndex = host
                   ' The query is built from the checked hosts as HEADER_HOST in (...), with a
                   ' leading space.
                   Assert.Equal(" HEADER_HOST in ('test-saved-filter')", frm.TextBoxSQLQuery.Text)
                   frm.TextBoxFiltername.Text = "test-filter"
                   frm.ButtonSaveAndExit.PerformClick()
                   Assert.False(frm.Visible)

                   ' Saving adds an item under the Filter menu, named after the filter.
                   Dim item As MenuItem = f.MenuItemFilter.MenuItems.Cast(Of MenuItem).Single(Function(m) m.Text = "test-filter")
                   ' With auto-run on, each toggle of the menu item reloads the list at once.
                   f.CheckBoxAutorunFilters.Checked = True
                   item.PerformClick()
                   WaitLoaded()
                   Assert.Equal({wanted.ToString}, ShownIds())
                   Assert.Equal("1 filters active", f.StatusBarPanelFilterStatus.Text)
                   ' A second click on the same item turns the filter off again.
                   item.PerformClick()
                   WaitLoaded()
                   Assert.Equal("0 filters active", f.StatusBarPanelFilterStatus.Text)

                   Using edit As New Edit_Filter_Form()
                       edit.Show()
                       Assert.Equal({"test-filter"}, edit.CheckedListBoxFilters.Items.Cast(Of String))
                       ' Filters saved from the editor that Edit and New open are listed once it closes.
                       edit.CheckedListBoxFilters.SetItemChecked(0, True)
                       ' The handler is set up before the click that opens the editor. It saves a
                       ' copy of the checked filter under a new name.
                       Answer(Of Create_Filter_Form)(Sub(editor)
                                                         editor.TextBoxFiltername.Text = "test-filter-copy"
                                                         editor.ButtonSaveAndExit.PerformClick()
                                                     End Sub)
                       edit.ButtonEdit.PerformClick()
                       Assert.Equal({"test-filter", "test-filter-copy"}, edit.CheckedListBoxFilters.Items.Cast(Of String))
                       ' The copy keeps the original's query unchanged.
                       Assert.Equal(" HEADER_HOST in ('test-saved-filter')", dynDynamicFilters.GetCode("test-filter-copy"))
                       ' New opens an editor in which the query is typed in full.
                       Answer(Of Create_Filter_Form)(Sub(editor)
                                                         editor.TextBoxFiltername.Text = "test-filter-new"
                                                         editor.TextBoxSQLQuery.Text = "SEVERITY = 1"
                                                         editor.ButtonSaveAndExit.PerformClick()
                                                     End Sub)
                       edit.ButtonNew.PerformClick()
                       Assert.Equal({"test-filter", "test-filter-copy", "test-filter-new"}, edit.CheckedListBoxFilters.Items.Cast(Of String))
                       ' Each pass checks whatever is now first and deletes it. The list shrinks
                       ' each time, so three passes remove all three filters.
                       For i As Integer = 1 To 3
                           edit.CheckedListBoxFilters.SetItemChecked(0, True)
                           edit.ButtonDelete.PerformClick()
                       Next
                       Assert.Equal(0, edit.CheckedListBoxFilters.Items.Count)
                       edit.Close()
                   End Using
                   ' Deleting a filter also takes it off the Filter menu.
                   Assert.DoesNotContain("test-filter", f.MenuItemFilter.MenuItems.Cast(Of MenuItem).Select(Function(m) m.Text))
               End Sub)
    End Sub

    <Fact> Public Sub FiltersAreCappedOverwrittenByNameAndKeptInTheirFile()
        Ui.Run(Sub()
                   Try
                       ' Five filters fill the licence limit, so the sixth is refused.
                       For i As Integer = 1 To 5
                           dynDynamicFilters.Add("test-cap" & i, "SEVERITY = " & i, False, False)
                       Next
                       Assert.Equal("Licence limit reached error!", Assert.ThrowsAny(Of Exception)(Sub() dynDynamicFilters.Add("test-cap6", "SEVERITY = 6", False, False)).Message)
                       ' With the last two arguments False, an existing name is refused. With both
                       ' True, the same call replaces the query, and the filter becomes active, as
                       ' GetActiveCodes shows.
                       Assert.Equal("Name exists error!", Assert.ThrowsAny(Of Exception)(Sub() dynDynamicFilters.Add("test-cap1", "SEVERITY = 7", False, False)).Message)
                       dynDynamicFilters.Add("test-cap1", "SEVERITY = 7", True, True)
                       Assert.Equal("SEVERITY = 7", dynDynamicFilters.GetCode("test-cap1"))
                       ' Each active code comes back in parentheses followed by " and", ready to
                       ' be joined with further conditions.
                       Assert.Equal(" (SEVERITY = 7) and", dynDynamicFilters.GetActiveCodes())

                       ' The filters are saved before they are deleted, so the load below must
                       ' restore them from filters.dat.
                       dynDynamicFilters.SaveFiltersToFile()
                       For i As Integer = 1 To 5
                           dynDynamicFilters.Delete("test-cap" & i)
                       Next
                       Assert.Equal("", dynDynamicFilters.GetCode("test-cap3"))
                       dynDynamicFilters.LoadFiltersFromFile()
                       Dim names() As String = Nothing
                       dynDynamicFilters.GetListOfFilters(names)
                       ' The saved order is kept, and only the overwritten filter comes back
                       ' marked.
                       Assert.Equal({"test-cap1", "test-cap2", "test-cap3", "test-cap4", "test-cap5"}, names)
                       Assert.Equal(1, dynDynamicFilters.GetMarkedCount())
                   Finally
                       ' The cleanup in Finally removes both the filters and the file, even after
                       ' a failed assertion.
                       For i As Integer = 1 To 5
                           dynDynamicFilters.Delete("test-cap" & i)
                       Next
                       IO.File.Delete("filters.dat")
                   End Try
               End Sub)
    End Sub
End Class
