' Main runs the program's startup: it handles the "-d" switch and shows a login dialog, and it
' stops if no DSN string was set. It then loads data and the host and process drop-downs behind a
' loading form, shows the main form modally, and writes the drop-down lists to disk once that form
' closes. SQLCommand turns the main form's filter controls, the alarm id list and the dynamic
' filters into one SELECT on the configured table, and Reload_Grid clears or keeps the alarm ids
' before loading again. The host and process drop-downs come either from hosts.dat and
' processes.dat or from DataSets passed to FillHosts and FillProcesses. Most members share the
' module-level form f and the Global object, so they need Main to have created the filters and
' opened the database first.
Imports Microsoft.Win32

Module Main_Program
    ''' <summary>
    ''' Set only by the "-d" switch. While it is False, WriteToLog writes nothing.
    ''' </summary>
    Public DEBUGGING As Boolean = False
    ''' <summary>
    ''' Shared settings such as the table name, DSN string, database engine and buffer trigger
    ''' index. Main disposes it after the main form closes.
    ''' </summary>
    Public [Global] As Globals = New Globals()
    ''' <summary>
    ''' Created when the module loads. Every grid, combo and status bar method reaches the main form
    ''' through this field, and Exception_Procedure uses it to find the UI thread.
    ''' </summary>
    Public f As Form1 = New Form1()
    ''' <summary>
    ''' Set by the first error and never reset, which keeps later errors from opening a second
    ''' dialog.
    ''' </summary>
    Private frmError As FormError
    Private no_message As Boolean = False
    ''' <summary>
    ''' SQL text placed inside "id in (...)". While it is non-empty, SQLCommand ignores every other
    ''' filter. Reload_Grid(False) clears it.
    ''' </summary>
    Public alarm_triggering_id As String
    Public fEvents As New FormEventProperties
    Public booProgramChangingQuickfilters As Boolean = False
    ''' <summary>
    ''' Declared WithEvents so the two handlers below receive FilterMenuChanged and FilterClicked.
    ''' Main creates it before LoadData, and SQLCommand and ChangeFiltersStatus call it without a
    ''' null check.
    ''' </summary>
    Public WithEvents dynDynamicFilters As DynamicFilters
    Public fPopup As formPopup
    ''' <summary>
    ''' Of these visibility flags, only showfacility is read in this module, where it decides
    ''' whether the facility filter goes into the query.
    ''' </summary>
    Public showid As Boolean = True
    Public showrealtime As Boolean = True
    Public showtime As Boolean
    Public showfacility As Boolean = True
    Public showseverity As Boolean = True
    Public showrealhost As Boolean
    Public showhost As Boolean = True
    Public showprocess As Boolean = True
    Public showmessage As Boolean = True
    Public showcolors As Boolean = True
    Public showlcdcolors As Boolean = True
    Public shownotebox As Boolean = True

    ''' <summary>
    ''' These three arrays are parallel: entry i of each describes the same column, with nine
    ''' columns in all. Their lengths and order have to change together.
    ''' </summary>
    Private columnwidth() As Short = {50, 115, 70, 90, 115, 85, 80, 90, 500}
    Private mappingnname() As String = {"ID", "FACILITY", "SEVERITY", "HEADER_TIME", "SYSLOG_TIME", "HEADER_HOST", _
                                        "SYSLOG_HOST", "MSG_TAG", "MSG_CONTENT"}
    Private headertext() As String = {"ID", "Facility", "Severity", "Time", "Syslog Time", "Host", "Syslog Host", _
                                      "Process", "Message"}
    ''' <summary>
    ''' Its single Boolean parameter matches Reload_Grid, so Reload_Grid can be passed through
    ''' Control.Invoke.
    ''' </summary>
    Delegate Sub MethodInvokerArgsBoolean(ByVal booData As Boolean)
    ''' <summary>
    ''' Invoke runs Reload_Grid on f's thread and blocks the caller until it returns. f's window
    ''' handle must already exist.
    ''' </summary>
    Public Sub ThreadSafeReloadGrid(ByVal alarm_trigger As Boolean)
        f.Invoke(New MethodInvokerArgsBoolean(AddressOf Reload_Grid), New Object() {alarm_trigger})
    End Sub
    ''' <summary>
    ''' Clauses are appended with a trailing " and" and trimmed at the end. With no filters, "SELECT
    ''' * FROM SYSLOG WHERE" loses " WHERE" and becomes "SELECT * FROM SYSLOG". On an exception the
    ''' error dialog is shown and the function returns Nothing.
    ''' </summary>
    Public Function SQLCommand(ByVal booCreateCountQuery As Boolean) As String
        WriteToLog("SQLCommand")
        Try
            Dim strSQLCommand As String

            strSQLCommand = "SELECT "
            ' The flag reads the other way round from its name: False builds count(*) and True
            ' builds *.
            If booCreateCountQuery = False Then
                strSQLCommand = strSQLCommand & "count(*) "
            Else
                strSQLCommand = strSQLCommand & "* "
            End If
            ' Removes the trailing space of "count(*) " or "* " before adding " FROM ", the table
            ' name and " WHERE".
            strSQLCommand = strSQLCommand.Remove(strSQLCommand.Length - 1, 1) & " FROM " & _
                            [Global].TABLE_NAME & " WHERE"

            ' The id list is inserted as-is and replaces all of the form's filters.
            If alarm_triggering_id <> "" Then
                strSQLCommand = strSQLCommand & " id in (" & alarm_triggering_id & ") and"
            Else
                ' Index 7 with "<=" adds no clause. Otherwise the selected operator and index go
                ' in as text, so ">=" with index 3 gives " SEVERITY >= 3 and".
                If Not (f.ComboBoxSeverity.SelectedIndex = 7 And f.ComboBoxSeverityUpDown.SelectedItem = _
                        "<=") Then
                    strSQLCommand = strSQLCommand & " SEVERITY " & f.ComboBoxSeverityUpDown.SelectedItem & _
                                    " " & f.ComboBoxSeverity.SelectedIndex & " and"
                End If

                If showfacility = True Then
                    ' Item 0 is the no-filter entry, so the stored facility code is the index
                    ' minus one: index 5 gives FACILITY = 4.
                    If f.ComboBoxFacility.SelectedIndex <> 0 Then
                        strSQLCommand = strSQLCommand & " FACILITY = " & (f.ComboBoxFacility.SelectedIndex - 1) & _
                                        " and"
                    End If
                End If

                ' "Any" and the placeholders both mean no host filter.
                If f.ComboBoxHost.SelectedItem <> "Any" And f.ComboBoxHost.SelectedItem <> _
                    "Loading, please wait" And f.ComboBoxHost.SelectedItem <> "Not Loaded" Then
                    ' Single quotes are doubled so a host name cannot end the string literal
                    ' early.
                    strSQLCommand = strSQLCommand & " HEADER_HOST = '" & f.ComboBoxHost.SelectedItem.Replace( _
                                    "'", "''") & "'" & " and"
                End If

                If f.ComboBoxProcess.SelectedItem <> "Any" And f.ComboBoxProcess.SelectedItem <> _
                    "Loading, please wait" And f.ComboBoxProcess.SelectedItem <> "Not Loaded" Then
                    strSQLCommand = strSQLCommand & " MSG_TAG = '" & f.ComboBoxProcess.SelectedItem.Replace( _
                                    "'", "''") & "'" & " and"
                End If

                ' The picker texts are inserted verbatim, so their display format has to be one
                ' the database accepts as a date.
                If f.CheckTimeFilterActive.Checked Then
                    ' ODBC gets quoted string literals; every other engine gets #-delimited date
                    ' literals.
                    If [Global].strDatabaseEngine = "ODBC" Then
                        strSQLCommand = strSQLCommand & " SYSLOG_TIME" & " BETWEEN '" & f.DateTimePicker1.Text & _
                                        "' and '" & f.DateTimePicker2.Text & "' and"
                    Else
                        strSQLCommand = strSQLCommand & " SYSLOG_TIME" & " BETWEEN #" & f.DateTimePicker1.Text & _
                                        "# and #" & f.DateTimePicker2.Text & "# and"
                    End If
                End If

                If f.TextBoxMessage.Text <> "" Then
                    ' If CleanSQL changed the text, escapes may have been added, so ESCAPE '\' is
                    ' declared. For example, "50%" becomes "50\%". Text that held only a quote
                    ' also takes this branch.
                    If f.TextBoxMessage.Text <> CleanSQL(f.TextBoxMessage.Text) Then
                        strSQLCommand = strSQLCommand & " MSG_CONTENT" & " LIKE '%" & CleanSQL(f.TextBoxMessage.Text) & _
                                       "%' ESCAPE '\' and"
                    Else
                        strSQLCommand = strSQLCommand & " MSG_CONTENT" & " LIKE '%" & CleanSQL(f.TextBoxMessage.Text) & _
                                       "%' and"
                    End If
                End If

                ' The dynamic filter text is appended last and as-is. The trim below removes only
                ' a final " and" or a final " WHERE".
                strSQLCommand = strSQLCommand & dynDynamicFilters.GetActiveCodes()
            End If

            ' Four characters remove " and". The WHERE check then covers the case where no clause
            ' was added.
            If strSQLCommand.EndsWith("and") Then strSQLCommand = strSQLCommand.Remove(strSQLCommand.Length - 4, 4)
            If strSQLCommand.EndsWith("WHERE") Then strSQLCommand = strSQLCommand.Remove(strSQLCommand.Length - 6, 6)

            Return strSQLCommand
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Function
    ''' <summary>
    ''' Backslash is escaped first so the backslashes added by later replacements are not doubled.
    ''' For example, a_b's becomes a\_b''s. Brackets are escaped as well.
    ''' </summary>
    Public Function CleanSQL(ByVal strIN As String) As String
        strIN = strIN.Replace("\", "\\")
        strIN = strIN.Replace("'", "''")
        strIN = strIN.Replace("%", "\%")
        strIN = strIN.Replace("_", "\_")
        strIN = strIN.Replace("[", "\[")
        strIN = strIN.Replace("]", "\]")
        Return strIN
    End Function
    ''' <summary>
    ''' A False argument clears the alarm ids so the reload uses the form filters again. Resetting
    ''' intLastBufferTriggeringItem lets CheckBuffer fire again on the new list.
    ''' </summary>
    Public Sub Reload_Grid(ByVal alarm_trigger As Boolean)
        Try
            If alarm_trigger = False Then alarm_triggering_id = ""
            f.ChangeClearQuickfiltersButton()
            [Global].intLastBufferTriggeringItem = 0
            LoadData()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' For the SYSLOG table, the combos start disabled on "Not Loaded" and are queried only if
    ''' booLoadHostProcessAtStartup is set. Cached files then replace their contents. For other
    ''' tables they show "Loading, please wait" and are always queried. SQLCommand treats both
    ''' placeholders as no filter.
    ''' </summary>
    Public Sub InitializeFiltersHosts()
        Try
            WriteToLog("InitializeFiltersHosts")

            If [Global].TABLE_NAME = "SYSLOG" Then 'Only applied to the raw database table
                f.ComboBoxProcess.Items.Clear()
                f.ComboBoxHost.Items.Clear()
                f.intHostReady = 0
                f.intProcessReady = 0

                f.ComboBoxProcess.Items.Add("Not Loaded")
                f.ComboBoxHost.Items.Add("Not Loaded")
                f.ComboBoxProcess.SelectedItem = "Not Loaded"
                f.ComboBoxHost.SelectedItem = "Not Loaded"
                f.ComboBoxHost.Enabled = False
                f.ComboBoxProcess.Enabled = False

                If [Global].booLoadHostProcessAtStartup = True Then
                    dbOPS.ThreadLoadData("DropDownHosts", "select distinct HEADER_HOST from " & _
                                         [Global].TABLE_NAME & " order by HEADER_HOST", [Global].strDSNString)
                    dbOPS.ThreadLoadData("DropDownProcesses", "select distinct MSG_TAG from " & _
                                         [Global].TABLE_NAME & " order by MSG_TAG", [Global].strDSNString)
                End If

                Dim strFilename As String
                strFilename = "hosts.dat"
                ' The path is relative, so the file is looked up in the current directory.
                If System.IO.File.Exists(strFilename) = True Then
                    f.ComboBoxHost.Items.Clear()
                    f.intHostReady = 0
                    f.ComboBoxHost.Items.Add("Any")
                    f.ComboBoxHost.SelectedItem = "Any"
                    ' Each line becomes one item after "Any". This mirrors SaveFiltersHostProcess,
                    ' which skips index 0 when writing.
                    Dim strReader As New System.IO.StreamReader(strFilename)
                    Dim strTemp As String : strTemp = strReader.ReadLine
                    While Not strTemp Is Nothing
                        f.ComboBoxHost.Items.Add(strTemp)
                        strTemp = strReader.ReadLine
                    End While
                    strReader.Close()
                    f.ComboBoxHost.Enabled = True
                End If

                strFilename = "processes.dat"
                If System.IO.File.Exists(strFilename) = True Then
                    f.ComboBoxProcess.Items.Clear()
                    f.intProcessReady = 0
                    f.ComboBoxProcess.Items.Add("Any")
                    f.ComboBoxProcess.SelectedItem = "Any"
                    Dim strReader2 As New System.IO.StreamReader(strFilename)
                    Dim strTemp2 As String : strTemp2 = strReader2.ReadLine
                    While Not strTemp2 Is Nothing
                        f.ComboBoxProcess.Items.Add(strTemp2)
                        strTemp2 = strReader2.ReadLine
                    End While
                    strReader2.Close()
                    f.ComboBoxProcess.Enabled = True
                End If
            Else
                f.ComboBoxProcess.Items.Clear()
                f.ComboBoxHost.Items.Clear()
                f.intHostReady = 0
                f.intProcessReady = 0

                f.ComboBoxProcess.Items.Add("Loading, please wait")
                f.ComboBoxHost.Items.Add("Loading, please wait")
                f.ComboBoxProcess.SelectedItem = "Loading, please wait"
                f.ComboBoxHost.SelectedItem = "Loading, please wait"
                f.ComboBoxHost.Enabled = False
                f.ComboBoxProcess.Enabled = False

                dbOPS.ThreadLoadData("DropDownHosts", "select distinct HEADER_HOST from " & _
                                     [Global].TABLE_NAME & " order by HEADER_HOST", [Global].strDSNString)
                dbOPS.ThreadLoadData("DropDownProcesses", "select distinct MSG_TAG from " & _
                                     [Global].TABLE_NAME & " order by MSG_TAG", [Global].strDSNString)
            End If
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub
    ''' <summary>
    ''' Rebuilds the list as "Any" followed by the HEADER_HOST value of each row in the first table.
    ''' BeginUpdate and disabling the combo keep it from being redrawn or used while it fills.
    ''' </summary>
    Public Sub FillHosts(ByRef ds As DataSet)
        f.ComboBoxHost.Enabled = False : f.ComboBoxHost.BeginUpdate()
        f.ComboBoxHost.Items.Clear() : f.ComboBoxHost.Items.Add("Any")
        For i As Short = 0 To ds.Tables(0).Rows.Count - 1
            f.ComboBoxHost.Items.Add(ds.Tables(0).Rows(i).Item("HEADER_HOST"))
        Next
        f.intHostReady = 0
        f.ComboBoxHost.SelectedItem = "Any"
        f.ComboBoxHost.EndUpdate() : f.ComboBoxHost.Enabled = True
    End Sub

    ''' <summary>
    ''' Same pattern as FillHosts, filled from the MSG_TAG column.
    ''' </summary>
    Public Sub FillProcesses(ByRef ds As DataSet)
        f.ComboBoxProcess.Enabled = False : f.ComboBoxProcess.BeginUpdate()
        f.ComboBoxProcess.Items.Clear() : f.ComboBoxProcess.Items.Add("Any")
        For i As Short = 0 To ds.Tables(0).Rows.Count - 1
            f.ComboBoxProcess.Items.Add(ds.Tables(0).Rows(i).Item("MSG_TAG"))
        Next
        f.intProcessReady = 0
        f.ComboBoxProcess.SelectedItem = "Any"
        f.ComboBoxProcess.EndUpdate() : f.ComboBoxProcess.Enabled = True
    End Sub

    ''' <summary>
    ''' Each loop starts at 1 to leave out "Any" or the placeholder. When a list holds only its
    ''' placeholder, the file is written empty, and on the next start a SYSLOG table then shows only
    ''' "Any", enabled.
    ''' </summary>
    Public Sub SaveFiltersHostProcess()
        Try
            WriteToLog("SaveFiltersHostProcess")
            Dim strFilename As String
            Dim i As Short
            Dim strWriter As System.IO.StreamWriter

            strFilename = "hosts.dat"
            If System.IO.File.Exists(strFilename) = True Then System.IO.File.Delete(strFilename)
            strWriter = New System.IO.StreamWriter(strFilename)
            For i = 1 To f.ComboBoxHost.Items.Count - 1
                strWriter.WriteLine(f.ComboBoxHost.Items(i))
            Next i
            strWriter.Close()

            strFilename = "processes.dat"
            If System.IO.File.Exists(strFilename) = True Then System.IO.File.Delete(strFilename)
            strWriter = New System.IO.StreamWriter(strFilename)
            For i = 1 To f.ComboBoxProcess.Items.Count - 1
                strWriter.WriteLine(f.ComboBoxProcess.Items(i))
            Next i
            strWriter.Close()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Fires when the top visible row passes 70% of the list. For example, with 100 rows the last
    ''' index is 99, and a top row of 70 is greater than 69.3. It also requires that not every
    ''' database entry is loaded yet, that neither the list nor dbOPS is busy, and that this last
    ''' index has not already fired.
    ''' </summary>
    Public Sub CheckBuffer()
        Try
            Dim intLastItem As Integer = f.ListView1.Items.Count - 1
            Dim intTopItem As Integer = f.ListView1.Items.IndexOf(f.ListView1.TopItem)
            If intTopItem > intLastItem * 0.7 And Not [Global].intEntriesInDatabase = f.ListView1.Items.Count AndAlso _
                (Not f.ListView1.Busy And Not dbOPS.Busy = True And Not [Global].intLastBufferTriggeringItem = _
                intLastItem) Then
                f.SetRealtimeUpdate(False)
                ' The ID text of the last row is parsed as a Long, so that column must hold a
                ' number.
                UpdateData(0, CLng(f.ListView1.Items(intLastItem).Text) - 1)
                ' Recording the index stops repeated calls while the list length stays the same.
                [Global].intLastBufferTriggeringItem = intLastItem
            End If
        Catch ex As Exception

        End Try
    End Sub

    Public Sub Check_Popup()
        Try
            LoadAlarmData()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Builds tab-separated text with a header line and one line per selected row over subitems 0
    ''' to 8, then puts it on the clipboard. A cell longer than 260 characters loses the three
    ''' characters starting at position 256.
    ''' </summary>
    Public Sub CopyRow()
        Try
            If f.ListView1.SelectedItems.Count <> 0 Then
                Dim cSub As Short : Dim cIt As Short
                Dim strCopy As String
                strCopy = "ID"
                strCopy = strCopy & vbTab & "SyslogTime"
                strCopy = strCopy & vbTab & "OriginalTime"
                strCopy = strCopy & vbTab & "Facility"
                strCopy = strCopy & vbTab & "Severity"
                strCopy = strCopy & vbTab & "SyslogHost"
                strCopy = strCopy & vbTab & "OriginalHost"
                strCopy = strCopy & vbTab & "Process"
                strCopy = strCopy & vbTab & "Message"
                strCopy = strCopy & vbCrLf
                For cSub = 0 To f.ListView1.SelectedItems.Count - 1
                    strCopy = strCopy & f.ListView1.SelectedItems(cSub).SubItems(0).Text
                    For cIt = 1 To 8
                        If f.ListView1.SelectedItems(cSub).SubItems(cIt).Text.Length > 260 Then
                            strCopy = strCopy & vbTab & f.ListView1.SelectedItems(cSub).SubItems(cIt).Text.Remove( _
                                      256, 3)
                        Else
                            strCopy = strCopy & vbTab & f.ListView1.SelectedItems(cSub).SubItems(cIt).Text
                        End If
                    Next cIt
                    strCopy = strCopy & vbCrLf
                Next cSub
                Clipboard.SetDataObject(strCopy)
            End If
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub
    Public Sub StatusBarPanelEntriesSet(ByVal intValue As Long)
        f.StatusBarPanelEntries.Text = intValue.ToString & " posts loaded"
    End Sub

    ''' <summary>
    ''' Parses back the number that StatusBarPanelEntriesSet writes. "Loading..." gives 0. Any text
    ''' without " posts loaded" makes IndexOf return -1, and Substring then throws.
    ''' </summary>
    Public Function StatusBarPanelEntriesGet() As Integer
        Dim sb As System.Windows.Forms.StatusBarPanel = f.StatusBarPanelEntries
        If sb.Text = "Loading..." Then Return 0
        Return CInt(sb.Text.Substring(0, sb.Text.IndexOf(" posts loaded")))
    End Function

    ''' <summary>
    ''' Ignored while the main form is hidden, for example during startup.
    ''' </summary>
    Private Sub DynamicFilterMenuChanged() Handles dynDynamicFilters.FilterMenuChanged
        If f.Visible Then
            f.DynamicFilterMenuChanged()
            ChangeFiltersStatus()
        End If
    End Sub

    ''' <summary>
    ''' Focus returns to the list. The reload passes False, so any alarm id list is cleared.
    ''' </summary>
    Private Sub DynamicFilterMenuClicked() Handles dynDynamicFilters.FilterClicked
        f.ListView1.Focus()
        If f.CheckBoxAutorunFilters.Checked Then
            ThreadSafeReloadGrid(False)
        End If
        ChangeFiltersStatus()
    End Sub
    Public Sub ChangeFiltersStatus()
        f.StatusBarPanelFilterStatus.Text = dynDynamicFilters.GetMarkedCount() & " filters active"
    End Sub

    ''' <summary>
    ''' Appends a time-stamped line to general.log in the current directory. Each retry writes the
    ''' entry with another time stamp in front of it.
    ''' </summary>
    Public Sub WriteToLog(ByVal strLogEntry As String, Optional ByVal intRetries As Integer = 0)
        If DEBUGGING = True Then
            Try
                Dim strLogFile As String : strLogFile = "general.log"
                Dim strLogWriter As New System.IO.StreamWriter(strLogFile, True)
                strLogWriter.WriteLine(Date.Now & vbTab & strLogEntry)
                strLogWriter.Close()
            Catch ex As Exception
                ' If the log file is locked, up to 100 more attempts are made 10 ms apart, with the
                ' entry marked "Retry:". A file locked for longer, and any other failure, goes to
                ' the error dialog.
                If (ex.Message.IndexOf("used by another process") <> -1 Or ex.Message.IndexOf("Sharing violation") <> -1) And intRetries < 100 Then
                    Threading.Thread.Sleep(10)
                    WriteToLog(Date.Now & vbTab & "Retry: " & strLogEntry, intRetries + 1)
                Else
                    Exception_Procedure(ex)
                End If
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Only an exact, case-sensitive "-d" is recognised; any other argument is ignored.
    ''' </summary>
    Private Sub HandleCommandLineArguments(ByVal strArgs() As String)
        Try
            If Not (strArgs Is Nothing) Then
                For i As Short = 0 To strArgs.Length - 1
                    If strArgs(i) = "-d" Then
                        DEBUGGING = True
                        f.Text = f.Text & " running in debug mode!"
                    End If
                Next i
            End If
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

    ''' <summary>
    ''' Only the first exception shows a dialog. frmError is never cleared, so later calls do
    ''' nothing. A call from a worker thread is handed to the main form's thread, so the dialog
    ''' runs no message loop beside the main form's; once the main form is gone, the program is
    ''' ending and such a call shows nothing.
    ''' </summary>
    Public Sub Exception_Procedure(ByVal ex As Exception)
        ' IsHandleCreated is checked because Invoke needs a window handle.
        If Not (f Is Nothing) AndAlso f.InvokeRequired Then
            If f.IsHandleCreated Then f.Invoke(New Action(Of Exception)(AddressOf Exception_Procedure), New Object() {ex})
        ElseIf frmError Is Nothing Then
            If Not (f Is Nothing) Then
                ' The timers are stopped so they start no new work while the dialog is open.
                f.TimerUpdate.Enabled = False : f.TimerPopup.Enabled = False
            End If
            frmError = New FormError()
            frmError.excErrorCreatingException = ex
            frmError.ShowDialog()
            ' Called from the window's own Closed event, Exit would not end the loop of a main form
            ' that the window was opened over.
            Application.Exit()
        End If
    End Sub
    Private Function CheckDependencies() As Boolean
        Return True
    End Function
    ''' <summary>
    ''' The STA thread is required by Windows Forms and the clipboard. The order matters: login sets
    ''' the DSN, IdentifyDatabase runs before LoadData, and the filter object exists before
    ''' SQLCommand can call it.
    ''' </summary>
    <STAThread()> _
    Sub Main(ByVal strArgs() As String)
        Try
            HandleCommandLineArguments(strArgs)

            If CheckDependencies() = False Then Exit Sub

            Dim fLogin As New Log_In_Form()
            fLogin.ShowDialog()
            fLogin.Dispose()

            ' An empty DSN string after login ends the program without opening the main form.
            If [Global].strDSNString = "" Then Exit Sub

            Dim fLoading As Loading_Data_Form
            fLoading = New Loading_Data_Form
            fLoading.Show()

            dbOPS.IdentifyDatabase()
            ' No message loop is running yet, so Refresh forces the loading form to paint.
            fLoading.Refresh()

            dynDynamicFilters = New DynamicFilters

            LoadData()
            InitializeFiltersHosts()

            fLoading.Close() : fLoading.Dispose()

            ' The timers start only now, once the data and filters exist, just before the modal
            ' loop.
            f.TimerPopup.Enabled = True
            f.TimerCountEntriesPerTime.Enabled = True
            f.ShowDialog()

            ' Runs after the main form closes, so the next start can load the lists from the
            ' files.
            SaveFiltersHostProcess()
            f.Dispose() : [Global].Dispose()
        Catch ex As Exception
            Exception_Procedure(ex)
        End Try
    End Sub

End Module
