''' <summary>
''' Lists rows from the triggered_alarms table in descending id order in a checked list box, and
''' uses the chosen row to set alarm_triggering_id and reload the main grid. On_Load fills dsAlarms
''' and adds one list item per row in row order, so each list index equals its row index.
''' Double-clicking an item or pressing Analyze runs ShowAlarmResults, and closing the form calls
''' ThreadSafeReloadGrid(False).
''' </summary>
Public Class Check_Logs_Form
    Inherits System.Windows.Forms.Form

    Private dsAlarms As New DataSet

    Public Sub New()

        MyBase.New()

        '
        'This call is required by the Windows Form Designer
        '
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Unchecks every item other than the selected one, so only the selected item can stay checked.
    ''' </summary>
    Private Sub CheckedListBoxAlarms_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxAlarms.SelectedIndexChanged
        Dim i As Short = 0
        For i = 0 To CheckedListBoxAlarms.Items.Count - 1
            If i <> CheckedListBoxAlarms.SelectedIndex Then
                CheckedListBoxAlarms.SetItemChecked(i, False)
            End If
        Next
    End Sub

    Private Sub CheckedListBoxAlarms_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckedListBoxAlarms.DoubleClick
        Try
            CheckedListBoxAlarms.ResetText()
            ' If nothing is selected, SelectedIndex is -1, and the exception this raises goes to
            ' Exception_Procedure.
            CheckedListBoxAlarms.SetItemChecked(CheckedListBoxAlarms.SelectedIndex, True)
            ShowAlarmResults()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    Private Sub On_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Short = 0
        Dim str As String

        SuspendLayout()

        dsAlarms.Clear()

        Call DataHandler.dbOPS.LoadData(dsAlarms, "SELECT * FROM triggered_alarms order by id desc", Main_Program.[Global].strDSNString, 1000)

        With dsAlarms.Tables.Item(0)
            For i = 0 To .Rows.Count - 1
                ' Each item shows column 3, three spaces, then column 2 of its row.
                str = .Rows(i).Item(3) & "   " & .Rows(i).Item(2)
                CheckedListBoxAlarms.Items.Add(str, False)
            Next
        End With

        ResumeLayout()
    End Sub

    Private Sub ButtonAnalyze_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAnalyze.Click
        ShowAlarmResults()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub ShowAlarmResults()
        If CheckedListBoxAlarms.SelectedIndex < 0 Then
            Exit Sub
        End If

        Call f.ClearQuickfilters()
        ' The row is taken from the selected list index, which works only because items were added
        ' in the same order as the rows.
        alarm_triggering_id = CStr(dsAlarms.Tables.Item(0).Rows(CheckedListBoxAlarms.SelectedIndex).Item(4))

        If alarm_triggering_id = "" Then
            alarm_triggering_id = "-1"
        End If

        ThreadSafeReloadGrid(True)
    End Sub

    Private Sub On_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        dsAlarms.Dispose()

        ThreadSafeReloadGrid(False)
    End Sub
End Class
