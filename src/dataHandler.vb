' Starts database loads through the module-wide DatabaseOPS instance and feeds its events back
' into the main form f. Each request carries an identifier such as "LoadData", "UpdateData",
' "LoadAlarmData" or a drop-down name. The event handlers branch on that identifier to send rows
' to the list view, the host and process combo boxes or the alarm popup. LoadData and UpdateData
' switch the update timer off, and the completion handler turns it back on in real-time mode.
' After a LoadData, the completion handler can also chain a count of all records.
Option Strict On
Option Explicit On 

Module DataHandler

    ''' <summary>
    ''' WithEvents lets the Handles clauses below bind this module's subs to the events of this
    ''' single instance.
    ''' </summary>
    Public WithEvents dbOPS As New DatabaseOPS

    ''' <summary>
    ''' Full reload: zeroes the status-bar counts, cancels and empties the list view's pending
    ''' queue, and raises the value-load cancel flag, which LoaderThreadComplete lowers again. The
    ''' batch is then requested with no post range (-1, -1).
    ''' </summary>
    Public Sub LoadData()
        Try
            WriteToLog("LoadData")
            Main_Program.StatusBarPanelEntriesSet(0)
            f.UpdateStatusBarTotalEntries(Nothing)
            f.StatusBarPanelStatus.Text = "Loading..."
            f.TimerUpdate.Enabled = False
            f.ListView1.booCancel = True
            f.ListView1.queueData.Clear()
            dbOPS.booCancelFlagThreadLoadValue = True
            dbOPS.ThreadLoadBatchData("LoadData", SQLCommand(True), SQLCommand(False), [Global].strDSNString, [Global].intMaxDataLoad, -1, -1)
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

    Public Sub UpdateData(ByVal intLoadFromPost As Long, ByVal intLoadToPost As Long)
        Try
            f.StatusBarPanelStatus.Text = "Loading..."
            ' When the start is -1 and rows are already listed, loading resumes from the list
            ' view's latest post. On an empty list, -1 is passed on unchanged.
            If intLoadFromPost = -1 And f.ListView1.Items.Count <> 0 Then
                intLoadFromPost = f.ListView1.GetLatestPost()
            End If
            WriteToLog("UpdateData")
            f.TimerUpdate.Enabled = False
            dbOPS.ThreadLoadBatchData("UpdateData", SQLCommand(True), SQLCommand(False), [Global].strDSNString, [Global].intMaxDataLoad, intLoadFromPost, intLoadToPost)
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

    Public Sub LoadAlarmData()
        WriteToLog("LoadAlarmData")
        Dim ds As New DataSet
        ' Selects only alarms whose definition has Popup_active = 1 and whose id is above
        ' [Global].intLatestPopup, a value concatenated straight into the SQL text.
        Dim strSQL As String = "select triggered_alarms.id, triggered_alarms.definition_name, " & _
                    "triggered_alarms.Triggered_time, triggered_alarms.Log_entries_list from triggered_alarms, " & _
                    "alarmdefinitions where triggered_alarms.Alarm_definition_id=alarmdefinitions.id and " & _
                    "alarmdefinitions.Popup_active=1 and triggered_alarms.id >" & [Global].intLatestPopup
        dbOPS.ThreadLoadData("LoadAlarmData", strSQL, [Global].strDSNString)
    End Sub

    ''' <summary>
    ''' Handles every row set returned by dbOPS. A missing DataSet is ignored, and one with no
    ''' tables or no rows is disposed without further action.
    ''' </summary>
    Public Sub RecordWaiting(ByVal identifier As String, ByVal ds As DataSet) Handles dbOPS.Record_Waiting
        Try
            Dim i As Integer
            WriteToLog("start RecordWaiting")
            If Not ds Is Nothing Then
                If Not ds.Tables.Count = 0 Then
                    If Not ds.Tables(0).Rows.Count = 0 Then
                        If identifier = "LoadData" Or identifier = "UpdateData" Or identifier = "CheckBuffer" Then 'handling the return from the loading of the listview
                            ' In real-time mode, a batch that reaches the load limit replaces the
                            ' list instead of adding to it. For example, with intMaxDataLoad at
                            ' 500, a 500-row batch clears the list first, while a 499-row batch is
                            ' appended.
                            If ds.Tables(0).Rows.Count >= [Global].intMaxDataLoad And [Global].booRealTimeUpdate = True Then
                                f.ListView1.Items.Clear()
                            End If
                            f.ListView1.AddData(ds)
                        ElseIf identifier = "DropDownHosts" Then 'handling the return from the loading of the host dropdown menu
                            FillHosts(ds)
                        ElseIf identifier = "DropDownProcesses" Then 'handling the return from the loading of the process dropdown menu
                            FillProcesses(ds)
                        End If
                        ' CheckBuffer rows go into the list but are not added to the entry count.
                        If identifier = "LoadData" Or identifier = "UpdateData" Then
                            StatusBarPanelEntriesSet(StatusBarPanelEntriesGet + ds.Tables(0).Rows.Count)
                        End If
                        If identifier = "LoadAlarmData" Then
                            ' Only the id in the first column of the last returned row is compared
                            ' with the last popup already shown.
                            If CType(ds.Tables(0).Rows(ds.Tables(0).Rows.Count - 1).Item(0), Int64) > [Global].intLatestShownPopup Then 'first check if there are any popups since last check
                                If fPopup Is Nothing Then
                                    fPopup = New formPopup()
                                End If
                                ' A popup that isn't visible is replaced by a new instance and
                                ' shown. A visible one is refreshed in place, so a second popup
                                ' window is not opened.
                                If fPopup.Visible = False Then
                                    fPopup = New formPopup()
                                    fPopup.Show()
                                Else 'if the popup form is already visible it is probably monitoring (and otherwise it tried to open a second instance of the form)
                                    fPopup.ThreadSafePopulatePopupAlarmList()
                                End If
                            End If
                        End If
                        ' After FillHosts, the combo box is rebuilt while disabled, with "Any"
                        ' first and then each HEADER_HOST value. intHostReady is reset to 0 before
                        ' "Any" is selected.
                        If identifier = "DropDownHosts" Then
                            With f.ComboBoxHost
                                .Enabled = False
                                .BeginUpdate()
                                .Items.Clear()
                                .Items.Add("Any")
                                For i = 0 To ds.Tables(0).Rows.Count - 1
                                    .Items.Add(ds.Tables(0).Rows(i)("HEADER_HOST"))
                                Next
                                f.intHostReady = 0
                                .SelectedItem = "Any"
                                .EndUpdate()
                                .Enabled = True
                            End With
                        ElseIf identifier = "DropDownProcesses" Then
                            With f.ComboBoxProcess
                                .Enabled = False
                                .BeginUpdate()
                                .Items.Clear()
                                .Items.Add("Any")
                                For i = 0 To ds.Tables(0).Rows.Count - 1
                                    .Items.Add(ds.Tables(0).Rows(i)("MSG_TAG"))
                                Next
                                f.intProcessReady = 0
                                .SelectedItem = "Any"
                                .EndUpdate()
                                .Enabled = True
                            End With
                        End If
                    End If
                End If
                ds.Dispose()
            End If
            WriteToLog("end RecordWaiting")
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

    ''' <summary>
    ''' Handles single-value results. A per-time-unit count goes to the form as a Long. For
    ''' LoadTotalPosts, the stored total is replaced unless the entries panel reads "cancelled!",
    ''' and the stored total is shown either way.
    ''' </summary>
    Public Sub Value_Waiting(ByVal identifier As String, ByVal value As Object) Handles dbOPS.Value_Waiting
        Try
            WriteToLog("Value_Waiting")

            If identifier = "CountEntriesPerTimeUnit" Then
                f.SetEntriesPerTimeUnit(CLng(value))
            End If

            If identifier = "LoadTotalPosts" Then
                If f.StatusBarPanelEntries.Text <> "cancelled!" Then
                    [Global].intEntriesInDatabase = Int64.Parse(value.ToString)
                End If
                f.UpdateStatusBarTotalEntries([Global].intEntriesInDatabase.ToString)
            End If
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

    Public Sub Interim_Data(ByVal identifier As String, ByRef ds As DataSet) Handles dbOPS.Interim_Data
        Try
            WriteToLog("Interim_Data")
            ' Shows the fourth column of the interim batch's first row as progress text. An empty
            ' table raises an error that goes to Exception_Procedure.
            f.StatusBarPanelStatus.Text = "checking " & ds.Tables(0).Rows(0).Item(3).ToString
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

    ''' <summary>
    ''' Runs when any dbOPS thread ends, whatever its identifier, and re-enables the timer that
    ''' LoadData and UpdateData turned off.
    ''' </summary>
    Private Sub LoaderThreadComplete(ByVal strIdentifier As String) Handles dbOPS.Thread_Complete
        If [Global].booRealTimeUpdate Then
            f.TimerUpdate.Enabled = True
        End If
        If strIdentifier = "LoadData" Then
            If [Global].booLoadTotalAmountofRecords = True Then
                ' The cancel flag raised in LoadData is lowered before the LoadTotalPosts request,
                ' whose result arrives in Value_Waiting.
                dbOPS.booCancelFlagThreadLoadValue = False
                dbOPS.ThreadLoadValue("LoadTotalPosts", SQLCommand(False), [Global].strDSNString)
            End If
        End If
    End Sub

    Private Sub LoadingOn() Handles dbOPS.Start_Loading
        Try
            f.LoadingOn()
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

    Private Sub LoadingOff(ByVal strMessage As String) Handles dbOPS.Stop_Loading
        Try
            f.LoadingOff()
            ' A Nothing message means the load finished normally; any other text is shown as a
            ' cancellation, whatever it says.
            If strMessage Is Nothing Then
                f.StatusBarPanelStatus.Text = "Loading complete"
            Else
                f.StatusBarPanelStatus.Text = "Loading cancelled"
                f.UpdateStatusBarTotalEntries("Cancel")
            End If
        Catch exc As Exception
            Exception_Procedure(exc)
        End Try
    End Sub

End Module
