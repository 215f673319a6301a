' Lists triggered alarms whose alarm definitions have Popup_active set and whose id is either
' above the shared watermark Main_Program.Global.intLatestPopup or named in the shared
' comma-separated list strPopupExceptions. Both values outlive the form, so the mark-read and
' mark-all handlers work by raising the watermark or rebuilding the exception list and then
' requerying. Each list box index equals the row index in dsPopupAlarms, and the selection
' handlers rely on that. Showing an alarm passes its Log_entries_list to the grid and reloads it.
Partial Public Class formPopup

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private Sub formPopup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call PopulatePopupAlarmList()
        f.Focus()
    End Sub

    ''' <summary>
    ''' Holds the rows behind ListBoxAlarms, newest id first, so row 0 always has the highest id
    ''' listed.
    ''' </summary>
    Private dsPopupAlarms As New DataSet()

    Private Sub ButtonExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonExit.Click

        ' Because of the descending order, row 0 is the newest alarm shown, and its id is recorded
        ' as the latest shown popup.
        If dsPopupAlarms.Tables(0).Rows.Count <> 0 Then Main_Program.[Global].intLatestShownPopup = CLng(dsPopupAlarms.Tables(0).Rows(0).Item(0))
        dsPopupAlarms.Dispose()
        Me.Close()
        Me.Dispose()
        Call ThreadSafeReloadGrid(False)
    End Sub

    Private Sub ButtonShow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonShow.Click
        If ListBoxAlarms.SelectedIndex <> -1 Then
            Call ShowAlarmInGrid()
        End If
    End Sub

    Private Sub ButtonMarkRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMarkRead.Click
        If ListBoxAlarms.SelectedIndex <> -1 Then
            Dim intCount As Short
            Dim dt As DataTable = dsPopupAlarms.Tables(0)
            ' Compares Object against Long via late binding, and the watermark only ever rises.
            ' Example: ids 9, 7 and 5 are listed, 7 is selected and the watermark is 3. It becomes
            ' 7, the loops below build "9, 5", and the requery still returns 9 and 5 but not 7.
            If dt.Rows(ListBoxAlarms.SelectedIndex).Item("id") > Main_Program.[Global].intLatestPopup Then Main_Program.[Global].intLatestPopup = CLng(dt.Rows(ListBoxAlarms.SelectedIndex).Item("id"))
            Main_Program.[Global].strPopupExceptions = "" 'Vi kryssar ut samtliga larm än så länge, dvs läser dem i annan ordning med möjlighet att dyka upp en andra gång. Detta behövs för att inte hindra att vanliga larm dyker upp om popup-mode är på, då larm som raderats manuellt inte kommer tillbaka.

            ' The two loops skip the selected index, so every other listed row is kept visible
            ' through the exception list.
            For intCount = 0 To ListBoxAlarms.SelectedIndex - 1
                If Main_Program.[Global].strPopupExceptions = Nothing Then
                    Main_Program.[Global].strPopupExceptions = dt.Rows(intCount).Item("id").ToString
                Else
                    Main_Program.[Global].strPopupExceptions = Main_Program.[Global].strPopupExceptions & ", " & dt.Rows(intCount).Item("id").ToString
                End If
            Next

            For intCount = ListBoxAlarms.SelectedIndex + 1 To ListBoxAlarms.Items.Count - 1
                If Main_Program.[Global].strPopupExceptions = Nothing Then
                    Main_Program.[Global].strPopupExceptions = dt.Rows(intCount).Item("id").ToString
                Else
                    Main_Program.[Global].strPopupExceptions = Main_Program.[Global].strPopupExceptions & ", " & dt.Rows(intCount).Item("id").ToString
                End If
            Next
            dt = Nothing
            Call PopulatePopupAlarmList()
        End If
    End Sub

    Public Sub ThreadSafePopulatePopupAlarmList()
        ' Runs the requery on the form's UI thread so callers on other threads can refresh the
        ' list box.
        Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf PopulatePopupAlarmList))
    End Sub

    Private Sub PopulatePopupAlarmList()
        Dim strSQLQuery As String
        Dim intCount As Short

        dsPopupAlarms.Clear()
        ' An empty exception list needs its own query because "in ()" would not be valid SQL.
        If Main_Program.[Global].strPopupExceptions = "" Then
            strSQLQuery = "select triggered_alarms.id, triggered_alarms.definition_name, triggered_alarms.Triggered_time, triggered_alarms.Log_entries_list from triggered_alarms, alarmdefinitions where triggered_alarms.Alarm_definition_id=alarmdefinitions.id and alarmdefinitions.Popup_active=1 and triggered_alarms.id >" & Main_Program.[Global].intLatestPopup & " ORDER BY triggered_alarms.id DESC"
        Else
            strSQLQuery = "select triggered_alarms.id, triggered_alarms.definition_name, triggered_alarms.Triggered_time, triggered_alarms.Log_entries_list from triggered_alarms, alarmdefinitions where triggered_alarms.Alarm_definition_id=alarmdefinitions.id and alarmdefinitions.Popup_active=1 and (triggered_alarms.id >" & Main_Program.[Global].intLatestPopup & " or triggered_alarms.id in (" & Main_Program.[Global].strPopupExceptions & ")) ORDER BY triggered_alarms.id DESC"
        End If

        Call DataHandler.dbOPS.LoadData(dsPopupAlarms, strSQLQuery, Main_Program.[Global].strDSNString, 1000)

        Dim dt As DataTable = dsPopupAlarms.Tables(0)
        ' With zero rows this declares an empty array, so the list box ends up empty.
        Dim strTempAlarms(dt.Rows.Count - 1) As String

        For intCount = 0 To dt.Rows.Count - 1
            ' Builds the display text from two columns, in the same row order as the table, so
            ' list indexes stay aligned with dsPopupAlarms rows.
            strTempAlarms(intCount) = dt.Rows(intCount).Item("Triggered_time") & "  " & dt.Rows(intCount).Item("definition_name")
        Next

        dt = Nothing

        ListBoxAlarms.Items.Clear()
        ListBoxAlarms.Items.AddRange(strTempAlarms)
    End Sub

    Private Sub ShowAlarmInGrid()
        f.ClearQuickfilters() 'Vi rensar alla quickfilter så att vi kan se alla larm
        ' Uses the selected list index directly as the row index, which depends on the list being
        ' filled from this table in order.
        alarm_triggering_id = CStr(dsPopupAlarms.Tables(0).Rows(ListBoxAlarms.SelectedIndex).Item("Log_entries_list"))
        f.ButtonRealTimeUpdateActive.Visible = False 'Vi ser till att vi inte får nästa larm som dyker upp först
        f.ButtonRealTimeUpdateInactive.Visible = True 'i vår grid
        Call ThreadSafeReloadGrid(True)
    End Sub

    Private Sub ButtonMarkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMarkAll.Click
        If ListBoxAlarms.Items.Count > 0 Then
            Dim intCount As Integer
            Dim dt As DataTable = dsPopupAlarms.Tables(0)
            ' Clears the exceptions so that, after the watermark below reaches the highest listed
            ' id, none of the current alarms return.
            Main_Program.[Global].strPopupExceptions = ""

            For intCount = 0 To dt.Rows.Count - 1
                If dt.Rows(intCount).Item("id") > Main_Program.[Global].intLatestPopup Then Main_Program.[Global].intLatestPopup = CLng(dt.Rows(intCount).Item("id"))
            Next
            dt = Nothing
        End If
        ' Runs even when the list was empty, so this button also refreshes the list with newly
        ' triggered alarms.
        Call PopulatePopupAlarmList()
    End Sub

    Private Sub ListBoxAlarms_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxAlarms.DoubleClick
        If ListBoxAlarms.SelectedIndex <> -1 Then
            Call ShowAlarmInGrid()
        End If
    End Sub

End Class
