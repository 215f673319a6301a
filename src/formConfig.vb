' Edits the program's display settings held in Main_Program.[Global]. On load, the form copies
' each setting into a check box, a label color or a text box. On OK, it checks the two size
' fields, writes every control back and asks DataHandler to reload. The severity labels act as
' color swatches, recoloured through a color picker whose custom palette is kept in the globals.
' Update Now starts two queries through the shared DataHandler.dbOPS instance, and that instance's
' Record_Waiting event re-enables the button; SaveData runs only from OK, so Cancel or closing the
' window drops control changes.
Imports System.Data.Odbc

Public Class formConfig

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Each of the seven severity label handlers passes the clicked label to ChangeColor, which
    ''' recolours either its background or its text depending on RadioButtonBackground.
    ''' </summary>
    Private Sub LabelDebug_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelDebug.Click
        ChangeColor(sender)
    End Sub

    Private Sub LabelInformation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelInformation.Click
        ChangeColor(sender)
    End Sub

    Private Sub LabelNotice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelNotice.Click
        ChangeColor(sender)
    End Sub

    Private Sub LabelWarning_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelWarning.Click
        ChangeColor(sender)
    End Sub

    Private Sub LabelError_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelError.Click
        ChangeColor(sender)
    End Sub

    Private Sub LabelCritical_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelCritical.Click
        ChangeColor(sender)
    End Sub

    Private Sub LabelEmergency_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles LabelEmergency.Click
        ChangeColor(sender)
    End Sub

    ''' <summary>
    ''' CheckedChanged fires only when the value actually changes, so during LoadData the icon
    ''' visibility is updated only if the stored setting differs from the check box's current state.
    ''' </summary>
    Private Sub CheckBoxShowIcons_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxShowIcons.CheckedChanged
        ShowIcons()
    End Sub

    Private Sub formConfig_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData()
    End Sub

    Private Sub ButtonUpdateNow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdateNow.Click
        UpdateProcessHost()
    End Sub

    ''' <summary>
    ''' Filters keystrokes so the box takes only digits: character codes 8 (backspace) and 127
    ''' (delete) pass through, and any other code outside 48 to 57 ('0' to '9') is swallowed by
    ''' setting Handled. KeyPress does not see pasted text, which is why ButtonOK_Click still parses
    ''' the value.
    ''' </summary>
    Private Sub TextBoxMaxDataLoad_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles TextBoxMaxDataLoad.KeyPress
        If Not (Asc(e.KeyChar) = 8) And Not (Asc(e.KeyChar) = 127) Then
            'Accept only numbers
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.Handled = True
            End If
        End If

    End Sub

    ''' <summary>
    ''' Closes without calling SaveData, so label colors and check box changes are dropped, but
    ''' custom colors edited in the color dialog are kept, because PickColor stores them in the
    ''' globals at once.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Sizes that do not fit their settings keep the dialog open with nothing stored.
        If Not (Short.TryParse(TextBoxMaxDataLoad.Text, Nothing) And Integer.TryParse(TextBoxMaxSQLQuery.Text, Nothing)) Then
            ' Example: "40000" fails Short.TryParse because it exceeds 32767, and an empty or
            ' non-numeric max query box fails Integer.TryParse; either case shows this message.
            MsgBox("Default rows to display must be a whole number up to 32767, and max query search step a whole number.", MsgBoxStyle.Exclamation)
            Exit Sub
        End If
        SaveData()
        ' Runs after SaveData, so the globals already hold the new values when DataHandler
        ' reloads.
        DataHandler.LoadData()
        Me.Close()
    End Sub

    ''' <summary>
    ''' Bound at construction to the shared DataHandler.dbOPS object; WithEvents lets the Handles
    ''' clause on RecordWaiting subscribe to that object's Record_Waiting event.
    ''' </summary>
    Dim WithEvents dbOPS As DatabaseOPS = DataHandler.dbOPS

    Private Sub formConfig_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Unhooks RecordWaiting from the shared instance.
        dbOPS = Nothing
    End Sub

    ''' <summary>
    ''' The two identifiers match those passed to ThreadLoadData in UpdateProcessHost, so the button
    ''' comes back as soon as either query reports, not after both. Other identifiers raised by the
    ''' shared instance are ignored here, and an exception while enabling the button is caught and
    ''' ignored.
    ''' </summary>
    Sub RecordWaiting(ByVal identifier As String, ByVal ds As DataSet) Handles dbOPS.Record_Waiting
        'Procedure is run when the background loading of data is completed
        Try
            If identifier = "DropDownHosts" Or identifier = "DropDownProcesses" Then
                ButtonUpdateNow.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Mirrors SaveData field for field; a setting added to one needs the matching line in the
    ''' other.
    ''' </summary>
    Private Sub LoadData()
        CheckBoxID.Checked = Main_Program.[Global].booShowID
        CheckBoxSyslogTime.Checked = Main_Program.[Global].booShowSyslogTime
        CheckBoxHostTime.Checked = Main_Program.[Global].booShowHostTime
        CheckBoxFacility.Checked = Main_Program.[Global].booShowFacility
        CheckBoxSeverity.Checked = Main_Program.[Global].booShowSeverity
        CheckBoxSyslogHost.Checked = Main_Program.[Global].booShowSyslogHost
        CheckBoxHost.Checked = Main_Program.[Global].booShowHost
        CheckBoxProcess.Checked = Main_Program.[Global].booShowProcess
        CheckBoxMessage.Checked = Main_Program.[Global].booShowMessage

        ' The labels' fore and back colors are the working copy of each severity's colors, and
        ' SaveData reads them back from the labels.
        LabelDebug.ForeColor = Main_Program.[Global].colDebugForeColor
        LabelInformation.ForeColor = Main_Program.[Global].colInformationForeColor
        LabelNotice.ForeColor = Main_Program.[Global].colNoticeForeColor
        LabelWarning.ForeColor = Main_Program.[Global].colWarningForeColor
        LabelError.ForeColor = Main_Program.[Global].colErrorForeColor
        LabelCritical.ForeColor = Main_Program.[Global].colCriticalForeColor
        LabelEmergency.ForeColor = Main_Program.[Global].colEmergencyForeColor

        LabelDebug.BackColor = Main_Program.[Global].colDebugBackColor
        LabelInformation.BackColor = Main_Program.[Global].colInformationBackColor
        LabelNotice.BackColor = Main_Program.[Global].colNoticeBackColor
        LabelWarning.BackColor = Main_Program.[Global].colWarningBackColor
        LabelError.BackColor = Main_Program.[Global].colErrorBackColor
        LabelCritical.BackColor = Main_Program.[Global].colCriticalBackColor
        LabelEmergency.BackColor = Main_Program.[Global].colEmergencyBackColor

        CheckBoxShowIcons.Checked = Main_Program.[Global].booShowIcons
        ' This line must follow the column check boxes above. Checking any of them raises a
        ' handler that forces CheckBoxAutoColumnWidth on, and this line then restores the stored
        ' value.
        CheckBoxAutoColumnWidth.Checked = Main_Program.[Global].booSetAutoColumnWidth
        CheckBoxLoadTotalAmountofRecords.Checked = Main_Program.[Global].booLoadTotalAmountofRecords
        CheckBoxShowAmountOfRecordsPerSecond.Checked = Main_Program.[Global].booLoadAmountofRecordsPerSecond
        CheckBoxLoadHostProcess.Checked = Main_Program.[Global].booLoadHostProcessAtStartup

        ' TextBoxMaxSQLQuery has no keystroke filter, so its text reaches the check in ButtonOK_Click
        ' as typed.
        TextBoxMaxDataLoad.Text = Main_Program.[Global].intMaxDataLoad.ToString
        TextBoxMaxSQLQuery.Text = Main_Program.[Global].intMaxSQLQuery.ToString

    End Sub

    ''' <summary>
    ''' Called only after ButtonOK_Click has validated the sizes; it copies every control back into
    ''' the globals in the same order LoadData read them.
    ''' </summary>
    Private Sub SaveData()
        Main_Program.[Global].booShowID = CheckBoxID.Checked
        Main_Program.[Global].booShowSyslogTime = CheckBoxSyslogTime.Checked
        Main_Program.[Global].booShowHostTime = CheckBoxHostTime.Checked
        Main_Program.[Global].booShowFacility = CheckBoxFacility.Checked
        Main_Program.[Global].booShowSeverity = CheckBoxSeverity.Checked
        Main_Program.[Global].booShowSyslogHost = CheckBoxSyslogHost.Checked
        Main_Program.[Global].booShowHost = CheckBoxHost.Checked
        Main_Program.[Global].booShowProcess = CheckBoxProcess.Checked
        Main_Program.[Global].booShowMessage = CheckBoxMessage.Checked
        Main_Program.[Global].colDebugForeColor = LabelDebug.ForeColor
        Main_Program.[Global].colInformationForeColor = LabelInformation.ForeColor
        Main_Program.[Global].colNoticeForeColor = LabelNotice.ForeColor
        Main_Program.[Global].colWarningForeColor = LabelWarning.ForeColor
        Main_Program.[Global].colErrorForeColor = LabelError.ForeColor
        Main_Program.[Global].colCriticalForeColor = LabelCritical.ForeColor
        Main_Program.[Global].colEmergencyForeColor = LabelEmergency.ForeColor
        Main_Program.[Global].colDebugBackColor = LabelDebug.BackColor
        Main_Program.[Global].colInformationBackColor = LabelInformation.BackColor
        Main_Program.[Global].colNoticeBackColor = LabelNotice.BackColor
        Main_Program.[Global].colWarningBackColor = LabelWarning.BackColor
        Main_Program.[Global].colErrorBackColor = LabelError.BackColor
        Main_Program.[Global].colCriticalBackColor = LabelCritical.BackColor
        Main_Program.[Global].colEmergencyBackColor = LabelEmergency.BackColor

        Main_Program.[Global].booShowIcons = CheckBoxShowIcons.Checked
        Main_Program.[Global].booSetAutoColumnWidth = CheckBoxAutoColumnWidth.Checked
        Main_Program.[Global].booLoadTotalAmountofRecords = CheckBoxLoadTotalAmountofRecords.Checked
        Main_Program.[Global].booLoadAmountofRecordsPerSecond = CheckBoxShowAmountOfRecordsPerSecond.Checked
        Main_Program.[Global].booLoadHostProcessAtStartup = CheckBoxLoadHostProcess.Checked

        ' ButtonOK_Click has checked that both sizes convert.
        Main_Program.[Global].intMaxDataLoad = CShort(TextBoxMaxDataLoad.Text)
        Main_Program.[Global].intMaxSQLQuery = CInt(TextBoxMaxSQLQuery.Text)
    End Sub

    Private Sub UpdateProcessHost()
        ' Stays disabled until RecordWaiting sees the first of the two results, so the button
        ' cannot start another pair of queries before then.
        ButtonUpdateNow.Enabled = False
        ' Marks the host and process combo boxes on Main_Program.f as busy and disables them while
        ' the lists reload.
        Main_Program.f.ComboBoxHost.Text = "Updating"
        Main_Program.f.ComboBoxProcess.Text = "Updating"
        Main_Program.f.ComboBoxHost.Enabled = False
        Main_Program.f.ComboBoxProcess.Enabled = False

        ' Each call is tagged with an identifier that RecordWaiting later checks. The queries
        ' select the distinct, sorted host and message tag values from the table named in the
        ' globals, using the stored DSN string.
        dbOPS.ThreadLoadData("DropDownHosts", "select distinct HEADER_HOST from " & Main_Program.[Global].TABLE_NAME & " order by HEADER_HOST", Main_Program.[Global].strDSNString)
        dbOPS.ThreadLoadData("DropDownProcesses", "select distinct MSG_TAG from " & Main_Program.[Global].TABLE_NAME & " order by MSG_TAG", Main_Program.[Global].strDSNString)
    End Sub

    ''' <summary>
    ''' sender is typed as Object, and its BackColor or ForeColor is set late-bound, so one routine
    ''' serves all seven labels.
    ''' </summary>
    Private Sub ChangeColor(ByVal sender As Object)
        Dim oColor As System.Drawing.Color = PickColor()
        ' PickColor returns Color.Empty when the dialog is cancelled, leaving the label unchanged.
        If Not oColor.Equals(Color.Empty) Then
            If RadioButtonBackground.Checked Then
                sender.BackColor = oColor
            Else
                sender.ForeColor = oColor
            End If
        End If

    End Sub

    ''' <summary>
    ''' Shows a modal ColorDialog seeded with the stored custom colors. On OK, the edited custom
    ''' palette is written to the globals and the chosen color is returned; otherwise Color.Empty
    ''' comes back and the globals are untouched.
    ''' </summary>
    Private Function PickColor() As System.Drawing.Color
        Dim tmpColor As System.Drawing.Color = Color.Empty
        Dim ColorDialog1 As ColorDialog = New ColorDialog
        ColorDialog1.CustomColors = Main_Program.[Global].colCustomColors
        Dim result As DialogResult
        result = ColorDialog1.ShowDialog()
        If result = DialogResult.OK Then
            Main_Program.[Global].colCustomColors = ColorDialog1.CustomColors
            tmpColor = ColorDialog1.Color
        End If
        ' The dialog is created on every call and disposed on both the OK and the cancel paths.
        ColorDialog1.Dispose()
        Return tmpColor
    End Function

    ''' <summary>
    ''' Sets all seven severity icons to the state of the check box.
    ''' </summary>
    Private Sub ShowIcons()
        If CheckBoxShowIcons.Checked Then
            PictureBoxDebug.Visible = True
            PictureBoxInformation.Visible = True
            PictureBoxNotice.Visible = True
            PictureBoxWarning.Visible = True
            PictureBoxError.Visible = True
            PictureBoxCritical.Visible = True
            PictureBoxEmergency.Visible = True
        Else
            PictureBoxDebug.Visible = False
            PictureBoxInformation.Visible = False
            PictureBoxNotice.Visible = False
            PictureBoxWarning.Visible = False
            PictureBoxError.Visible = False
            PictureBoxCritical.Visible = False
            PictureBoxEmergency.Visible = False
        End If
    End Sub

    ''' <summary>
    ''' Each of the nine column check box handlers turns auto column width on when its column is
    ''' checked; unchecking a column leaves auto column width as it is.
    ''' </summary>
    Private Sub CheckBoxID_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxID.CheckedChanged
        If CheckBoxID.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxSyslogTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSyslogTime.CheckedChanged
        If CheckBoxSyslogTime.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxFacility_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxFacility.CheckedChanged
        If CheckBoxFacility.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxHostTime_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHostTime.CheckedChanged
        If CheckBoxHostTime.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxSeverity_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSeverity.CheckedChanged
        If CheckBoxSeverity.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxSyslogHost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSyslogHost.CheckedChanged
        If CheckBoxSyslogHost.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxHost_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxHost.CheckedChanged
        If CheckBoxHost.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxProcess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxProcess.CheckedChanged
        If CheckBoxProcess.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

    Private Sub CheckBoxMessage_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxMessage.CheckedChanged
        If CheckBoxMessage.Checked Then CheckBoxAutoColumnWidth.Checked = True
    End Sub

End Class
