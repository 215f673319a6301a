' Builds and saves a syslog alarm definition from a dialog. Loading copies the host and process
' choices from Main_Program.f, and every filter control's change handler calls SQLCommand, which
' rebuilds a SELECT on SYSLOG into TextBoxSQLQuery. ButtonEdit uses its caption to switch between
' the generated query and a hand-edited one. On save, Create_Alarm checks the query syntax, name,
' trigger amount and interval. It then updates the ALARMDEFINITIONS row with that name, or inserts
' a new row if CheckActiveAlarms reports fewer rows than the licensed limit.
Option Strict Off
Option Explicit On

Public Class Create_Alarm_Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Copies the host and process items from the main form's combo boxes. If no host is checked,
    ''' item 0 is checked, and if no process is selected, index 0 is selected, so both lists are
    ''' expected to hold at least one item.
    ''' </summary>
    Private Sub On_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Short

            Me.SuspendLayout()

            For i = 0 To (Main_Program.f.ComboBoxHost.Items.Count - 1)
                CheckedListBoxHosts.Items.Add(Main_Program.f.ComboBoxHost.Items.Item(i), False)
            Next

            For i = 0 To (Main_Program.f.ComboBoxProcess.Items.Count - 1)
                ComboBoxProcess.Items.Add(Main_Program.f.ComboBoxProcess.Items.Item(i))
            Next

            If (Me.CheckedListBoxHosts.CheckedItems.Count = 0) Then
                Me.CheckedListBoxHosts.SetItemChecked(0, True)
            End If

            If Me.ComboBoxProcess.SelectedIndex = -1 Then
                Me.ComboBoxProcess.SelectedIndex = 0
            End If

            Me.ResumeLayout()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try


    End Sub

    ''' <summary>
    ''' Keeps item 0 exclusive. Choosing item 0 unchecks every other host, and choosing any other
    ''' host unchecks item 0. If that leaves nothing checked, item 0 is checked again. For example,
    ''' with item 0 checked, selecting host 3 unchecks item 0 and leaves host 3 checked. The query
    ''' is rebuilt afterwards.
    ''' </summary>
    Private Sub CheckedListBoxHosts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxHosts.SelectedIndexChanged
        Try
            Dim i As Short

            If (Me.CheckedListBoxHosts.SelectedIndex = 0) Then

                For i = 0 To CheckedListBoxHosts.Items.Count - 1
                    If i <> Me.CheckedListBoxHosts.SelectedIndex Then
                        Me.CheckedListBoxHosts.SetItemChecked(i, False)
                    End If
                Next
            Else
                Me.CheckedListBoxHosts.SetItemCheckState(0, CheckState.Unchecked)
            End If

            If (Me.CheckedListBoxHosts.CheckedItems.Count = 0) Then
                Me.CheckedListBoxHosts.SetItemCheckState(0, CheckState.Checked)
            End If


            SQLCommand()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    Private Sub ButtonSaveAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveAndExit.Click
        Create_Alarm()
    End Sub

    ''' <summary>
    ''' The button caption is the mode. "Edit Query" locks the filter controls and opens the SQL box
    ''' for hand editing. "Reset" unlocks the filters, locks the SQL box and regenerates the query,
    ''' which replaces any hand edits.
    ''' </summary>
    Private Sub ButtonEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        Select Case Me.ButtonEdit.Text
            Case "Edit Query"
                HideFields()
                ButtonEdit.Text = "Reset"
            Case "Reset"
                CheckedListBoxHosts.Enabled = True
                ComboBoxFacility.Enabled = True
                ComboBoxProcess.Enabled = True
                ComboBoxSeverity.Enabled = True
                ComboBoxSeverityUpDown.Enabled = True
                TextBoxMessage.Enabled = True
                TextBoxSQLQuery.Enabled = False
                SQLCommand()
                ButtonEdit.Text = "Edit Query"
        End Select


    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub

    ''' <summary>
    ''' Returns the form to its defaults for a new alarm, in generated-query mode with an empty
    ''' query. The interval of 3 in min(s) is the smallest interval Create_Alarm accepts.
    ''' </summary>
    Public Sub ResetFields()
        Try
            ButtonEdit.Enabled = True
            ButtonEdit.Text = "Edit Query"
            CheckedListBoxHosts.Enabled = True
            ComboBoxFacility.Enabled = True
            ComboBoxProcess.Enabled = True
            ComboBoxSeverity.Enabled = True
            ComboBoxSeverityUpDown.Enabled = True
            TextBoxMessage.Enabled = True
            ComboBoxFacility.Text = "Any"
            ComboBoxIntervalUnits.Text = "min(s)"
            ComboBoxProcess.Text = "Any"
            ComboBoxSeverity.Text = "Debug"
            ComboBoxSeverityUpDown.Text = "<="
            ComboBoxMoreLess.Text = "more than"
            TextBoxAlarmName.Text = Nothing
            TextBoxBorderValue.Text = "0"
            TextBoxEmail.Text = Nothing
            TextBoxInterval.Text = "3"
            TextBoxMessage.Text = Nothing
            TextBoxSQLQuery.Text = Nothing
            TextBoxSQLQuery.Enabled = False

        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Switches to hand editing by disabling every filter control and enabling only the SQL box.
    ''' </summary>
    Public Sub HideFields()
        Try
            CheckedListBoxHosts.Enabled = False
            ComboBoxFacility.Enabled = False
            ComboBoxProcess.Enabled = False
            ComboBoxSeverity.Enabled = False
            ComboBoxSeverityUpDown.Enabled = False
            TextBoxMessage.Enabled = False
            TextBoxSQLQuery.Enabled = True
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Rebuilds the query by appending one "test and" clause per active filter, then trimming the
    ''' trailing " and". For example, severity index 3 with "&lt;=", facility index 2, host Any and
    ''' process Any give "SELECT * from SYSLOG WHERE SEVERITY &lt;= 3 and FACILITY = 1 and",
    ''' followed by the message clause.
    ''' </summary>
    Private Sub SQLCommand()
        Dim strSQL As String
        Dim i As Short


        Try
            'If no SQL query exists yet, we are going to make the text box visible later. Until then, no need to execute code here.
            If Me.Visible = True Then
                strSQL = "SELECT * from SYSLOG WHERE"

                ' Severity index 7 combined with "<=" adds no severity clause. Otherwise the
                ' selected operator and the numeric index are written, not the item text.
                If Not (Me.ComboBoxSeverity.SelectedIndex = 7 And Me.ComboBoxSeverityUpDown.SelectedItem = "<=") Then strSQL = strSQL & " SEVERITY " & Me.ComboBoxSeverityUpDown.SelectedItem & " " & Me.ComboBoxSeverity.SelectedIndex & " and"

                ' Facility index 0 adds no filter. Other indexes are shifted down by one, so index
                ' 5 writes FACILITY = 4.
                If Me.ComboBoxFacility.SelectedIndex <> 0 Then strSQL = strSQL & " FACILITY = " & CStr(Me.ComboBoxFacility.SelectedIndex - 1) & " and"
                ' A HEADER_HOST IN list is added only when Any is not among the checked hosts.
                ' Each name has its single quotes doubled so it stays one SQL string literal.
                If (Not Me.CheckedListBoxHosts.CheckedItems.Contains("Any")) Or Me.CheckedListBoxHosts.CheckedItems.Count = 0 Then
                    strSQL = strSQL & " HEADER_HOST in ('" & Me.CheckedListBoxHosts.CheckedItems(0).Replace("'", "''") & "'"
                    For i = 1 To CheckedListBoxHosts.CheckedItems.Count - 1
                        strSQL = strSQL & ", '" & Me.CheckedListBoxHosts.CheckedItems(i).Replace("'", "''") & "'"
                    Next

                    strSQL = strSQL & ")" & " and"
                End If

                If Not (Me.ComboBoxProcess.SelectedItem = "Any") Then strSQL = strSQL & " MSG_TAG = '" & ComboBoxProcess.SelectedItem.Replace("'", "''") & "' and"
                ' The message LIKE clause is always added. When CleanSQL returns text different
                ' from the input, the clause also declares backslash as its escape character.
                If TextBoxMessage.Text <> CleanSQL(TextBoxMessage.Text) Then
                    strSQL = strSQL & " MSG_CONTENT LIKE '%" & CleanSQL(TextBoxMessage.Text) & "%' ESCAPE '\' and"
                Else
                    strSQL = strSQL & " MSG_CONTENT LIKE '%" & CleanSQL(TextBoxMessage.Text) & "%' and"
                End If

                If strSQL = "SELECT * from SYSLOG WHERE" Then strSQL = ""

                ' Removes the last four characters, which are exactly the trailing " and" left by
                ' the final clause.
                If strSQL <> "" Then strSQL = strSQL.Remove(strSQL.Length - 4, 4)

                TextBoxSQLQuery.Text = strSQL
            End If
        Catch ex As Exception

            Exception_Procedure(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Checks the form, then writes the alarm. Each failed check shows a message and jumps to
    ''' ExitTheSub, leaving the form open for correction. A successful write reaches Close, and so
    ''' does the license-limit message.
    ''' </summary>
    Private Sub Create_Alarm()
        Dim strSQL, strBorderValue As String
        Dim intMinutesPerUnit As Short
        Dim datSet As DataSet
        Dim intPopup As Short

        Dim strError As String

        Try
            strBorderValue = ""
            strSQL = ""
            datSet = New DataSet
            strError = ""

            If Not dbOPS.CheckSyntax(Me.TextBoxSQLQuery.Text, Main_Program.[Global].strDSNString, strError) Then
                MsgBox("There is a error in your SQL query, please try again!")
                GoTo ExitTheSub
            End If

            If Me.TextBoxAlarmName.Text = "" Then
                MsgBox("Please enter an alarm name!")
                GoTo ExitTheSub
            End If

            If Not IsNumeric(Me.TextBoxBorderValue.Text) Then
                MsgBox("Valid triggering amount is a number between 0 to 255")
                GoTo ExitTheSub
            End If

            If CDbl(Me.TextBoxBorderValue.Text) < 0 Or CDbl(Me.TextBoxBorderValue.Text) > 255 Then
                MsgBox("Enter a number between 0 to 255")
                GoTo ExitTheSub
            End If

            ' The amount keeps its typed text behind an operator. For example, "more than" with 5
            ' stores ">5" in Border_value. A comparison text matching none of the three leaves
            ' strBorderValue empty.
            If Me.ComboBoxMoreLess.Text = "less than" Then strBorderValue = "<" & Me.TextBoxBorderValue.Text
            If Me.ComboBoxMoreLess.Text = "exactly" Then strBorderValue = "=" & Me.TextBoxBorderValue.Text
            If Me.ComboBoxMoreLess.Text = "more than" Then strBorderValue = ">" & Me.TextBoxBorderValue.Text

            'This might be ugly, but it works:
            Select Case Me.ComboBoxIntervalUnits.Text
                Case "min(s)"
                    intMinutesPerUnit = 1
                Case "hour(s)"
                    intMinutesPerUnit = 60
                Case "day(s)"
                    intMinutesPerUnit = 1440
            End Select

            If Not IsNumeric(Me.TextBoxInterval.Text) Then
                MsgBox("Valid intervals are 3 minutes to 20 days")
                GoTo ExitTheSub
            End If

            ' The interval is checked in minutes, between 3 and 28800 (20 days). For example, 2
            ' with hour(s) gives 120 and passes, while 30 with day(s) gives 43200 and fails. A
            ' units text matching no case leaves the multiplier at 0, so the product is 0 and is
            ' rejected.
            If CDbl(Me.TextBoxInterval.Text) * intMinutesPerUnit < 3 Or CDbl(Me.TextBoxInterval.Text) * intMinutesPerUnit > 20 * 1440 Then
                MsgBox("Valid intervals are 3 minutes to 20 days")
                GoTo ExitTheSub
            End If


            With Me
                strSQL = "select * from alarmdefinitions where Definition_name = '" & Me.TextBoxAlarmName.Text.Replace("'", "''") & "'"

                dbOPS.LoadData(datSet, strSQL, Main_Program.[Global].strDSNString, Main_Program.[Global].intMaxDataLoad)

                ' CheckState converts to 0 for unchecked, 1 for checked or 2 for indeterminate,
                ' and that number is stored in Popup_active.
                intPopup = CShort(Me.CheckBoxPopup.CheckState)

                'Check if the name entered exists already, prompt message, then overwrite it or exit the sub
                If datSet.Tables(0).Rows.Count > 0 Then
                    ' An existing row whose Deleted value is not 0 is overwritten without asking.
                    ' A row with Deleted = 0 needs OK before it is overwritten. The UPDATE sets
                    ' active to 1, clears deleted and resets Next_run_time to 1970-01-01.
                    If datSet.Tables(0).Rows.Item(0).Item("Deleted") = 0 Then
                        If MsgBox("The name exists already. Overwrite?", MsgBoxStyle.OkCancel) <> MsgBoxResult.Ok Then
                            GoTo ExitTheSub
                        End If
                    End If

                    datSet.Dispose()

                    strSQL = "UPDATE ALARMDEFINITIONS SET "
                    strSQL = strSQL & "active=1, deleted=0"
                    strSQL = strSQL & ", SQL_Query='" & Me.TextBoxSQLQuery.Text.Replace("'", "''") & "'"
                    strSQL = strSQL & ", Border_value='" & strBorderValue & "'"
                    ' Larm_interval is stored in minutes, the same product that was range-checked
                    ' above.
                    strSQL = strSQL & ", Larm_interval=" & (CDbl(Me.TextBoxInterval.Text) * intMinutesPerUnit)
                    strSQL = strSQL & ", Next_run_time='1970-01-01'"
                    strSQL = strSQL & ", Email_addresses='" & Me.TextBoxEmail.Text.Replace("'", "''") & "'"
                    strSQL = strSQL & ", Popup_active=" & intPopup
                    strSQL = strSQL & " where Definition_name='" & Me.TextBoxAlarmName.Text.Replace("'", "''") & "'"

                    dbOPS.ExecuteCommand(strSQL, Main_Program.[Global].strDSNString)
                Else
                    ' A new name is inserted only while the count from CheckActiveAlarms is below
                    ' intLicensedMaxAlarms. At the limit a warning is shown, nothing is written,
                    ' and the form still closes.
                    If CheckActiveAlarms() < Main_Program.[Global].intLicensedMaxAlarms Then
                        datSet.Dispose()

                        strSQL = "INSERT INTO ALARMDEFINITIONS (active, deleted, definition_name, sql_query, border_value, larm_interval, next_run_time, email_addresses, popup_active) VALUES ("
                        strSQL = strSQL & "1, 0"
                        strSQL = strSQL & ", '" & Me.TextBoxAlarmName.Text.Replace("'", "''") & "'"
                        strSQL = strSQL & ", '" & Me.TextBoxSQLQuery.Text.Replace("'", "''") & "'"
                        strSQL = strSQL & ", '" & strBorderValue & "'"
                        strSQL = strSQL & ", " & (CDbl(Me.TextBoxInterval.Text) * intMinutesPerUnit)
                        strSQL = strSQL & ", '1970-01-01'"
                        strSQL = strSQL & ", '" & Me.TextBoxEmail.Text.Replace("'", "''") & "'"
                        strSQL = strSQL & ", " & intPopup & ")"

                        dbOPS.ExecuteCommand(strSQL, Main_Program.[Global].strDSNString)
                    Else
                        MsgBox("You can not create more alarms under the current license!", MsgBoxStyle.Exclamation, "License limit reached")
                    End If
                End If

            End With
            Close()
            Exit Sub

ExitTheSub:
            Exit Sub

        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Counts alarm definitions whose Deleted value is 0. If the load or the Int16 conversion
    ''' throws, for example on a count above 32767, the exception goes to Exception_Procedure and
    ''' the function returns 0, the default value for Short.
    ''' </summary>
    Private Function CheckActiveAlarms() As Short
        Dim strSQL As String

        Dim datValue As Object

        Try
            datValue = Nothing

            strSQL = "select count(*) from alarmdefinitions where Deleted = 0"
            dbOPS.LoadValue(datValue, strSQL, Main_Program.[Global].strDSNString)
            CheckActiveAlarms = Convert.ToInt16(datValue)

        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Function

    ''' <summary>
    ''' These handlers regenerate the query text whenever facility, severity, comparison, message or
    ''' process changes, writing over the current contents of the SQL box.
    ''' </summary>
    Private Sub ComboBoxFacility_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxFacility.SelectedIndexChanged
        SQLCommand()
    End Sub

    Private Sub ComboBoxSeverity_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSeverity.SelectedIndexChanged
        SQLCommand()
    End Sub

    Private Sub ComboBoxSeverityUpDown_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxSeverityUpDown.SelectedIndexChanged
        SQLCommand()
    End Sub

    Private Sub TextBoxMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMessage.TextChanged
        SQLCommand()
    End Sub

    Private Sub ComboBoxProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxProcess.SelectedIndexChanged
        SQLCommand()
    End Sub
End Class
