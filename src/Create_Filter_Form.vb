''' <summary>
''' Builds a SQL condition for a syslog filter from the form's controls and saves it under a name.
''' On load it copies the host and process lists from the main form, Main_Program.f. Each builder
''' control's change handler calls SQLCommand, which rebuilds TextBoxSQLQuery from scratch. The Edit
''' button switches between the generated query and a hand-typed one, and the button's caption holds
''' that mode. Saving checks the condition's syntax before handing it to
''' Main_Program.dynDynamicFilters. Closing resets every field, so the next showing starts from the
''' defaults.
''' </summary>
Public Class Create_Filter_Form
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Private Sub On_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Short
            ' The current query is captured first because filling the lists and setting defaults
            ' fires change handlers that call SQLCommand and overwrite the box; it is restored
            ' below.
            Dim strSQLQuery As String = TextBoxSQLQuery.Text

            'Fetch all items from the host combobox
            Me.SuspendLayout()
            For i = 0 To Main_Program.f.ComboBoxHost.Items.Count - 1
                CheckedListBoxHosts.Items.Add(Main_Program.f.ComboBoxHost.Items(i), False)
            Next

            'Fetch all items from the process combobox
            For i = 0 To Main_Program.f.ComboBoxProcess.Items.Count - 1
                ComboBoxProcess.Items.Add(Main_Program.f.ComboBoxProcess.Items(i))
            Next

            'Set default values, if necessary
            If CheckedListBoxHosts.CheckedItems.Count = 0 Then
                ' The first host entry is the default checked item. With an empty host list this
                ' call throws, and the Catch below reports it.
                CheckedListBoxHosts.SetItemChecked(0, True)
            End If
            If ComboBoxProcess.SelectedIndex = -1 Then
                ' If the process list is empty, setting index 0 throws in the same way.
                ComboBoxProcess.SelectedIndex = 0
            End If
            TextBoxSQLQuery.Text = strSQLQuery
            Me.ResumeLayout()
        Catch ex As Exception
            Main_Program.Exception_Procedure(ex)
        End Try
    End Sub

    Private Sub On_Close(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ResetFields()
    End Sub

    Private Sub ButtonCreateQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SQLCommand()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Each condition is appended with a trailing " and", and the last four characters are stripped
    ''' at the end. For example, negation on, severity index 3 with "&lt;=" and facility index 2
    ''' gives "NOT ( SEVERITY &lt;= 3 and FACILITY = 1 and". Stripping leaves "NOT ( SEVERITY &lt;=
    ''' 3 and FACILITY = 1", and the closing ")" is then added.
    ''' </summary>
    Private Sub SQLCommand()
        Dim strSQLQuery As String = ""

        Try
            ' When the form is hidden, nothing is built, and the box is cleared by the assignment
            ' at the end.
            If Me.Visible Then
                'Check if negation is enabled
                If CheckBoxNegate.Checked Then strSQLQuery = "NOT ("

                'Check severity
                If Not (ComboBoxSeverity.SelectedIndex = 7 And ComboBoxSeverityUpDown.SelectedItem = "<=") Then
                    ' Severity is skipped only for index 7 combined with "<="; every other pair
                    ' adds a clause that compares against the selected index number.
                    strSQLQuery &= " SEVERITY " & ComboBoxSeverityUpDown.SelectedItem & " " & ComboBoxSeverity.SelectedIndex & " and"
                End If

                'Check facility
                If ComboBoxFacility.SelectedIndex <> 0 Then
                    ' Facility index 0 means no filter, so the stored value is the index minus
                    ' one; index 5 gives FACILITY = 4.
                    strSQLQuery &= " FACILITY = " & ComboBoxFacility.SelectedIndex - 1 & " and"
                End If

                'Check hosts
                If Not (CheckedListBoxHosts.CheckedItems.Contains("Any")) And CheckedListBoxHosts.CheckedItems.Count > 0 Then
                    ' Single quotes are doubled so each host stays inside its SQL string literal;
                    ' ab'c becomes 'ab''c'. Checking "Any" suppresses the whole host clause.
                    strSQLQuery &= " HEADER_HOST in ('" & CheckedListBoxHosts.CheckedItems(0).Replace("'", "''") & "'"

                    Dim i As Short
                    For i = 1 To CheckedListBoxHosts.CheckedItems.Count - 1
                        strSQLQuery &= ", '" & CheckedListBoxHosts.CheckedItems(i).Replace("'", "''") & "'"
                    Next
                    strSQLQuery &= ") and"
                End If

                'Check process
                If Not (ComboBoxProcess.SelectedItem = "Any") Then
                    strSQLQuery &= " MSG_TAG = '" & ComboBoxProcess.SelectedItem.Replace("'", "''") & "' and"
                End If

                'Check message
                If TextBoxMessage.Text <> "" Then
                    ' ESCAPE '\' is added only when CleanSQL changes the text. Otherwise the
                    ' pattern is used without an escape character.
                    If TextBoxMessage.Text <> Main_Program.CleanSQL(TextBoxMessage.Text) Then
                        strSQLQuery &= " MSG_CONTENT LIKE '%" & Main_Program.CleanSQL(TextBoxMessage.Text) & "%' ESCAPE '\' and"
                    Else
                        strSQLQuery &= " MSG_CONTENT LIKE '%" & Main_Program.CleanSQL(TextBoxMessage.Text) & "%' and"
                    End If
                End If

                'A negation without any condition gives an empty query
                If strSQLQuery = "NOT (" Then strSQLQuery = ""

                'Remove last "and"
                If strSQLQuery <> "" Then strSQLQuery = strSQLQuery.Remove(strSQLQuery.Length - 4, 4)

                'Add a parenthesis at the last end if negation is true and Query is not empty
                If CheckBoxNegate.Checked And (strSQLQuery <> "") Then strSQLQuery &= ")"

            End If
        Catch ex As Exception
            ' On an error the partly built string is still written to the box below.
            MsgBox("Error: " & ex.Message)
        End Try

        ' This runs on every path, including the hidden-form and error cases.
        TextBoxSQLQuery.Text = strSQLQuery
    End Sub

    Private Sub ButtonSaveAndExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonSaveAndExit.Click
        Dim errStr As String = ""

        Try
            ' The box holds only the condition, so it is checked inside a full select on the
            ' syslog table using the DSN stored in Main_Program.Global.
            If Not (DataHandler.dbOPS.CheckSyntax("select * from syslog where " & TextBoxSQLQuery.Text, Main_Program.Global.strDSNString, errStr)) Then
                MsgBox("There is a error in your SQL query, please try again!")
            Else
                ' A final argument of False does not replace an existing filter; Add signals a
                ' duplicate name or a license limit by throwing, and these are handled in the
                ' Catch.
                Main_Program.dynDynamicFilters.Add(TextBoxFiltername.Text, TextBoxSQLQuery.Text, False, False)
                Me.Close()
            End If
        Catch ex As Exception
            ' Exceptions are told apart by their exact message text; any other message goes to
            ' Exception_Procedure.
            If ex.Message = "Licence limit reached error!" Then
                MsgBox("You can not create more filters under the current license!", MsgBoxStyle.Exclamation, "License limit reached")
            ElseIf ex.Message = "Name exists error!" Then
                Dim answer As MsgBoxResult = MsgBox("Filter name already exists, overwrite?", MsgBoxStyle.YesNo)
                ' A final argument of True lets Add replace the existing filter.
                If answer = MsgBoxResult.Yes Then
                    Main_Program.dynDynamicFilters.Add(TextBoxFiltername.Text, TextBoxSQLQuery.Text, False, True)
                End If
                ' The form closes whether or not the overwrite was accepted.
                Me.Close()
            Else
                Main_Program.Exception_Procedure(ex)
            End If
        End Try

    End Sub

    Private Sub CheckedListBoxHosts_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckedListBoxHosts.SelectedIndexChanged
        ' Host entry 0 is exclusive: selecting it unchecks every other host, and selecting any
        ' other host unchecks entry 0.
        If CheckedListBoxHosts.SelectedIndex = 0 Then
            Dim idx As Short = 0
            For idx = 0 To CheckedListBoxHosts.Items.Count - 1
                If Not (idx = CheckedListBoxHosts.SelectedIndex) Then
                    CheckedListBoxHosts.SetItemChecked(idx, False)
                End If
            Next
        Else
            CheckedListBoxHosts.SetItemCheckState(0, CheckState.Unchecked)
        End If
        ' This guarantees at least one checked host by falling back to entry 0.
        If CheckedListBoxHosts.CheckedItems.Count = 0 Then
            CheckedListBoxHosts.SetItemCheckState(0, CheckState.Checked)
        End If
        SQLCommand()
    End Sub

    ''' <summary>
    ''' Restores the default selections, enables the builder controls and locks the query box. It
    ''' runs on close, so a reopened form starts clean.
    ''' </summary>
    Public Sub ResetFields()
        CheckedListBoxHosts.Enabled = True
        ComboBoxFacility.Enabled = True
        ComboBoxProcess.Enabled = True
        ComboBoxSeverity.Enabled = True
        ComboBoxSeverityUpDown.Enabled = True
        TextBoxMessage.Enabled = True
        ComboBoxFacility.Text = "Any"
        ComboBoxProcess.Text = "Any"
        ComboBoxSeverity.Text = "Debug"
        ComboBoxSeverityUpDown.Text = "<="
        TextBoxMessage.Text = Nothing
        TextBoxSQLQuery.Text = Nothing
        TextBoxSQLQuery.Enabled = False
        TextBoxFiltername.Text = Nothing
        CheckBoxNegate.Enabled = True
        CheckBoxNegate.Checked = False
    End Sub

    ''' <summary>
    ''' Does the reverse of the builder mode: it unlocks the query box for hand editing and disables
    ''' every builder control, so no change handler can overwrite typed text.
    ''' </summary>
    Public Sub HideFields()
        TextBoxSQLQuery.Enabled = True
        CheckedListBoxHosts.Enabled = False
        ComboBoxFacility.Enabled = False
        ComboBoxProcess.Enabled = False
        ComboBoxSeverity.Enabled = False
        ComboBoxSeverityUpDown.Enabled = False
        TextBoxMessage.Enabled = False
        CheckBoxNegate.Enabled = False
    End Sub

    Private Sub ButtonEditQuery_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEdit.Click
        ' The caption doubles as the mode flag. "Reset" re-enables the builder and regenerates the
        ' query, which discards any hand edits.
        If ButtonEdit.Text = "Edit Query" Then
            HideFields()
            ButtonEdit.Text = "Reset"
        ElseIf ButtonEdit.Text = "Reset" Then
            CheckedListBoxHosts.Enabled = True
            ComboBoxFacility.Enabled = True
            ComboBoxProcess.Enabled = True
            ComboBoxSeverity.Enabled = True
            ComboBoxSeverityUpDown.Enabled = True
            TextBoxMessage.Enabled = True
            TextBoxSQLQuery.Enabled = False
            CheckBoxNegate.Enabled = True
            SQLCommand()
            ButtonEdit.Text = "Edit Query"
        End If
    End Sub

    ''' <summary>
    ''' Every builder control change triggers a full rebuild rather than an incremental edit.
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

    Private Sub ComboBoxProcess_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxProcess.SelectedIndexChanged
        SQLCommand()
    End Sub

    Private Sub TextBoxMessage_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxMessage.TextChanged
        SQLCommand()
    End Sub

    Private Sub CheckBoxNegate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxNegate.CheckedChanged
        ' The rebuild is skipped while the box is empty. In VB, comparing with Nothing by = also
        ' matches an empty string.
        If Not (TextBoxSQLQuery.Text = Nothing) Then SQLCommand()
    End Sub
End Class
