' Lets the user pick one stored alarm definition from a checked list, open it for editing, create
' a new one, or mark one as deleted. Update_CheckedListBox reloads the non-deleted definitions
' into dsAlarms and adds one list item per row in the same order, so the list's SelectedIndex
' serves directly as the row index into dsAlarms.Tables(0). The edit and new paths open
' Create_Alarm_Form modally and reload the list after it closes, and delete reloads the list after
' its update query runs. Caught exceptions go to Exception_Procedure, which throws them again.
Partial Public Class Edit_Alarm_Form

#Region "  Variable declaration "
    ''' <summary>
    ''' Holds the last loaded alarm definitions; each reload clears it first, and the edit and
    ''' delete handlers read rows from it by list position.
    ''' </summary>
    Dim dsAlarms As New DataSet
#End Region

    Private Sub On_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'code for when this screen is opened
            Update_CheckedListBox()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub
    Private Sub Update_CheckedListBox()
        'update checkedlistbox
        Try

            Dim i As Int16
            CheckedListBoxAlarms.BeginUpdate()
            CheckedListBoxAlarms.Items.Clear()
            ' The list and the dataset are both emptied before loading, so item positions and row
            ' positions line up again after every reload.
            dsAlarms.Clear()
            DataHandler.dbOPS.LoadData(dsAlarms, "SELECT * FROM alarmdefinitions where deleted=0 order by Definition_name", Main_Program.[Global].strDSNString, Main_Program.[Global].intMaxDataLoad)
            With dsAlarms.Tables(0)
                For i = 0 To .Rows.Count - 1
                    ' Column index 3 supplies each item's text, and items are added in row order,
                    ' which keeps item i matching row i.
                    CheckedListBoxAlarms.Items.Add(.Rows(i).Item(3))
                Next
            End With
            CheckedListBoxAlarms.EndUpdate()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    Private Sub CheckedListBoxAlarms_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxAlarms.SelectedIndexChanged
        Try
            Dim i As Int16
            For i = 0 To CheckedListBoxAlarms.Items.Count - 1
                ' Unchecks every item except the selected one, so at most the selected item can
                ' remain checked.
                If i <> CheckedListBoxAlarms.SelectedIndex Then
                    CheckedListBoxAlarms.SetItemChecked(i, False)
                End If
            Next
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    Private Sub CheckedListBoxAlarms_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxAlarms.DoubleClick
        Try
            CheckedListBoxAlarms.ResetText()
            If CheckedListBoxAlarms.SelectedIndex <> -1 Then
                ' Checks the selected item before it is opened in the editor.
                CheckedListBoxAlarms.SetItemChecked(CheckedListBoxAlarms.SelectedIndex, True)
            End If
            EditAlarm()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        'code for when edit button is pressed
        EditAlarm()
    End Sub
    Private Sub EditAlarm()
        Dim CreateAlarmForm As Create_Alarm_Form
        'edit selected definition
        Try
            If CheckedListBoxAlarms.SelectedIndex <> -1 Then 'if selected row is valid
                CreateAlarmForm = New Create_Alarm_Form 'open create alarmform
                ' Prepares the create form for editing by resetting and hiding its fields and
                ' disabling its edit button before the row's values are copied in.
                CreateAlarmForm.ResetFields()
                CreateAlarmForm.HideFields()
                CreateAlarmForm.ButtonEdit.Enabled = False
                'set fields in createalarmform
                With dsAlarms.Tables(0).Rows(CheckedListBoxAlarms.SelectedIndex)
                    CreateAlarmForm.TextBoxSQLQuery.Text = .Item("SQL_Query")
                    CreateAlarmForm.TextBoxAlarmName.Text = .Item("Definition_name")
                    ' The first character of Border_value holds the comparison: ">10" sets "more
                    ' than", "=" sets "exactly" and "<" sets "less than".
                    If (.Item("Border_value").startswith(">")) Then
                        CreateAlarmForm.ComboBoxMoreLess.Text = "more than"
                    End If
                    If (.Item("Border_value").startswith("=")) Then
                        CreateAlarmForm.ComboBoxMoreLess.Text = "exactly"
                    End If
                    If (.Item("Border_value").startswith("<")) Then
                        CreateAlarmForm.ComboBoxMoreLess.Text = "less than"
                    End If
                    ' Drops the comparison character from the row in dsAlarms itself, so ">10"
                    ' becomes "10" for the border value box; the reload after the dialog refills
                    ' the dataset.
                    .Item("Border_value") = .Item("Border_value").remove(0, 1)
                    CreateAlarmForm.TextBoxBorderValue.Text = .Item("Border_value")
                    CreateAlarmForm.TextBoxEmail.Text = .Item("Email_addresses")
                    CreateAlarmForm.CheckBoxPopup.Checked = .Item("Popup_active")
                    ' Larm_interval is shown in the largest unit that divides it evenly: 2880
                    ' gives 2 day(s), 180 gives 3 hour(s) because 180 Mod 1440 is not 0, and 45
                    ' stays 45 min(s).
                    If (.Item("Larm_interval") Mod 1440 = 0) Then
                        CreateAlarmForm.TextBoxInterval.Text = .Item("Larm_interval") / 1440
                        CreateAlarmForm.ComboBoxIntervalUnits.Text = "day(s)"
                    ElseIf (.Item("Larm_interval") Mod 60 = 0) Then
                        CreateAlarmForm.TextBoxInterval.Text = .Item("Larm_interval") / 60
                        CreateAlarmForm.ComboBoxIntervalUnits.Text = "hour(s)"
                    Else
                        CreateAlarmForm.TextBoxInterval.Text = .Item("Larm_interval")
                        CreateAlarmForm.ComboBoxIntervalUnits.Text = "min(s)"


                    End If

                End With

                ' ShowDialog blocks until the form closes, so the reload below runs only after
                ' editing ends.
                CreateAlarmForm.ShowDialog() 'show form modal
                CreateAlarmForm.Dispose()
                Update_CheckedListBox() 'update form
            End If
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try

    End Sub

    Private Sub ButtonDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDelete.Click
        'code for when delete button is pressed
        Dim strQuery As String
        Dim dsTemp As DataSet
        'delete selected alarm definition
        Try
            If CheckedListBoxAlarms.SelectedIndex <> -1 Then 'if selected row is valid
                ' Marks the row deleted in memory too; the reload below re-queries with deleted=0,
                ' so the item leaves the list.
                dsAlarms.Tables(0).Rows(CheckedListBoxAlarms.SelectedIndex).Item("Deleted") = 1 'mark as deleted
                ' The definition is removed by setting its deleted flag, keyed on the row's ID,
                ' rather than deleting the record.
                strQuery = "UPDATE AlarmDefinitions set deleted=1 where id=" & dsAlarms.Tables(0).Rows(CheckedListBoxAlarms.SelectedIndex).Item("ID") 'update query
                dsTemp = New DataSet
                ' LoadData runs the UPDATE here, filling a throwaway dataset whose contents are
                ' never read.
                DataHandler.dbOPS.LoadData(dsTemp, strQuery, Main_Program.[Global].strDSNString, Main_Program.[Global].intMaxDataLoad)
                Update_CheckedListBox() 'update form
            End If
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try

    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        'code for when close button is pressed
        Try
            Me.Close()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rethrows the caught exception, so each handler using it passes errors on instead of
    ''' absorbing them.
    ''' </summary>
    Private Sub Exception_Procedure(ByVal ex As Exception)
        'code for exceptions
        Throw ex
    End Sub

    Private Sub ButtonNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonNew.Click
        'code for when new button is pressed
        Dim CreateAlarmForm As New Create_Alarm_Form
        ' A new definition opens the create form without preset fields.
        CreateAlarmForm.ShowDialog()
        CreateAlarmForm.Dispose()
        Update_CheckedListBox()
    End Sub
End Class
