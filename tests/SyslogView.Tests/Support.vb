Imports System.Data.Odbc
Imports System.Reflection
Imports System.Runtime.ExceptionServices

<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' Runs every test body on one thread that owns the program's forms, as Sub Main's thread does,
''' and pumps its messages while a test waits for what the background loads send back.
''' </summary>
Friend Module Ui
    ''' <summary>
    ''' Queue of test bodies. Its single consumer thread takes them in the order Run adds them, so
    ''' only one body runs at a time and every one runs on the same thread.
    ''' </summary>
    Private ReadOnly work As New System.Collections.Concurrent.BlockingCollection(Of Action)
    ''' <summary>
    ''' Created on the first Run and kept for all later tests, so forms shown by one test stay owned
    ''' by the thread that later tests use.
    ''' </summary>
    Private uiThread As Threading.Thread

    ''' <summary>
    ''' Blocks the test framework's thread until body has finished on the UI thread. Any exception
    ''' from it is then rethrown here with its original stack trace, so it is reported as the test's
    ''' own failure.
    ''' </summary>
    Sub Run(ByVal body As Action)
        ' The lock stops two callers from both seeing Nothing and starting two consumer threads.
        SyncLock work
            If uiThread Is Nothing Then
                uiThread = New Threading.Thread(Sub()
                                                    ' GetConsumingEnumerable waits for new items and
                                                    ' never ends, because work is never marked complete,
                                                    ' so this thread lives for the whole run.
                                                    For Each item As Action In work.GetConsumingEnumerable()
                                                        item()
                                                    Next
                                                End Sub)
                ' A background thread lets the process exit when the tests are done, even though
                ' its loop never returns.
                uiThread.IsBackground = True
                uiThread.Start()
            End If
        End SyncLock
        ' Written on the UI thread and read here only after done has been set.
        Dim failure As ExceptionDispatchInfo = Nothing
        Dim done As New Threading.ManualResetEventSlim
        work.Add(Sub()
                     Try
                         ' Session.Begin sits inside the Try, so a failure during setup is
                         ' reported as the test's failure.
                         Session.Begin()
                         body()
                     Catch ex As Exception
                         failure = ExceptionDispatchInfo.Capture(ex)
                     End Try
                     ' Reached whether or not body threw, so the wait below ends as soon as the
                     ' body does.
                     done.Set()
                 End Sub)
        ' If a body hangs, the UI thread stays busy with it, so any Run queued after it also waits
        ' behind it.
        If Not done.Wait(TimeSpan.FromMinutes(2)) Then Throw New TimeoutException("The test did not finish")
        If failure IsNot Nothing Then failure.Throw()
    End Sub

    ''' <summary>
    ''' Polls on the calling thread and pumps its messages between checks, so events posted back by
    ''' background loads get handled. It is meant to be called inside Run.
    ''' </summary>
    Sub WaitFor(ByVal condition As Func(Of Boolean), ByVal what As String, Optional ByVal seconds As Integer = 30)
        Dim limit As Date = Now.AddSeconds(seconds)
        Do Until condition()
            ' Checked only after the condition, so a condition that is true on the last check
            ' still passes. With the default of 30, polling stops after about 30 seconds of
            ' wall-clock time.
            If Now > limit Then Throw New TimeoutException("Waited in vain for " & what)
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
    End Sub

    ''' <summary>
    ''' Answers the next modal window of type T from inside its own message loop, as a user would.
    ''' </summary>
    Sub Answer(Of T As Form)(ByVal answerWith As Action(Of T))
        ' A WinForms Timer ticks through the message loop of the thread that created it, so its
        ' ticks still arrive while ShowDialog runs its modal loop. Call this before the code that
        ' opens the window.
        Dim timer As New Timer With {.Interval = 50}
        AddHandler timer.Tick, Sub()
                                   ' Until a visible modal T exists, the tick returns and the
                                   ' timer tries again 50 ms later.
                                   Dim shown As T = Application.OpenForms.OfType(Of T)().LastOrDefault(Function(x) x.Visible AndAlso x.Modal)
                                   If shown Is Nothing Then Return
                                   ' Disposed before answering, so the window is answered once
                                   ' even if answerWith opens another modal loop.
                                   timer.Dispose()
                                   answerWith(shown)
                               End Sub
        timer.Start()
    End Sub

    ''' <summary>
    ''' Runs body while an error window is already held, so Exception_Procedure opens no modal one,
    ''' as after a first error.
    ''' </summary>
    Sub WithErrorWindowHeld(ByVal body As Action)
        ' The field is private and static, so it is reached by reflection; a Nothing target in
        ' SetValue addresses the static field.
        Dim errorField As FieldInfo = GetType(Globals).Assembly.GetType("SyslogView.Main_Program") _
            .GetField("frmError", BindingFlags.NonPublic Or BindingFlags.Static)
        Dim held As New FormError()
        errorField.SetValue(Nothing, held)
        Try
            body()
        Finally
            ' Cleared in Finally, so later tests get a modal error window again even if body
            ' throws.
            errorField.SetValue(Nothing, Nothing)
            held.Dispose()
        End Try
    End Sub

    Function Invoke(ByVal target As Object, ByVal method As String, ParamArray args() As Object) As Object
        ' A Type target calls a static method with no instance. Only non-public members are
        ' searched.
        Dim type As Type = If(TypeOf target Is Type, CType(target, Type), target.GetType())
        Return type.GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance Or BindingFlags.Static) _
            .Invoke(If(TypeOf target Is Type, Nothing, target), args)
    End Function
End Module

''' <summary>
''' The database from setup.sh. Tests write their own rows, named test-..., and remove those of
''' earlier runs when the session begins.
''' </summary>
Friend Module Db
    Public Const DSN As String = "dsn=Syslog;uid=syslog;pwd=syslog"

    ''' <summary>
    ''' Returns the first column of the first row, so an INSERT ending in RETURNING ID yields the
    ''' new ID. ODBC parameters are positional and bind to each ? in the order given, which is why
    ''' they have no names.
    ''' </summary>
    Function Exec(ByVal sql As String, ParamArray values() As Object) As Object
        Using connection As New OdbcConnection(DSN), command As New OdbcCommand(sql, connection)
            For Each value As Object In values
                command.Parameters.AddWithValue("", value)
            Next
            connection.Open()
            Return command.ExecuteScalar()
        End Using
    End Function

    Function AddEntry(ByVal severity As Integer, ByVal host As String, ByVal message As String, _
                      Optional ByVal tag As String = "test-app", Optional ByVal time As Date = Nothing, _
                      Optional ByVal table As String = "SYSLOG") As Integer
        ' An omitted Date is its default value, which is replaced here by the current time. Both
        ' time columns get the same value.
        If time = Nothing Then time = Date.Now
        Return CInt(Exec("INSERT INTO " & table & " (FACILITY, SEVERITY, SYSLOG_TIME, SYSLOG_HOST, HEADER_TIME, " & _
                         "HEADER_HOST, MSG_TAG, MSG_CONTENT) VALUES (1, ?, ?, '127.0.0.1', ?, ?, ?, ?) RETURNING ID", _
                         severity, time, time, host, tag, message))
    End Function

    Function AddTriggeredAlarm(ByVal ruleName As String, ByVal entries As String) As Integer
        ' A rule with the same name is reused, so repeated calls make one definition.
        ' ExecuteScalar gives Nothing when no row matches.
        Dim rule As Object = Exec("SELECT ID FROM ALARMDEFINITIONS WHERE DEFINITION_NAME = ?", ruleName)
        If rule Is Nothing Then
            rule = Exec("INSERT INTO ALARMDEFINITIONS (ACTIVE, DELETED, DEFINITION_NAME, SQL_QUERY, BORDER_VALUE, " & _
                        "LARM_INTERVAL, NEXT_RUN_TIME, EMAIL_ADDRESSES, POPUP_ACTIVE) VALUES (1, 0, ?, " & _
                        "'SELECT * from SYSLOG', '>0', 60, '1970-01-01', '', 1) RETURNING ID", ruleName)
        End If
        ' entries is stored unchanged in LOG_ENTRIES_LIST.
        Return CInt(Exec("INSERT INTO TRIGGERED_ALARMS (ALARM_DEFINITION_ID, DEFINITION_NAME, TRIGGERED_TIME, " & _
                         "LOG_ENTRIES_LIST) VALUES (?, ?, ?, ?) RETURNING ID", rule, ruleName, Date.Now, entries))
    End Function
End Module

''' <summary>
''' The program behind its licence check: [Global] is set as a trial log-in sets it, then what Sub
''' Main runs after the log-in is run once. Each test starts from the main list with the
''' quickfilters cleared.
''' </summary>
Friend Module Session
    ''' <summary>
    ''' Stays True for the rest of the process, so the cleanup and program start below happen once
    ''' per run.
    ''' </summary>
    Private loggedIn As Boolean

    Sub Begin()
        If Not loggedIn Then
            loggedIn = True
            For Each table As String In {"SYSLOG", "SYSLOG_BACKUP", "TRIGGERED_ALARMS"}
                ' Log rows are cleared by HEADER_HOST and triggered alarms by DEFINITION_NAME, so
                ' a test's host or rule name must start with test- for its rows to be removed.
                Exec("DELETE FROM " & table & If(table = "TRIGGERED_ALARMS", " WHERE DEFINITION_NAME", " WHERE HEADER_HOST") & " LIKE 'test-%'")
            Next
            Exec("DELETE FROM ALARMDEFINITIONS WHERE DEFINITION_NAME LIKE 'test-%'")
            For Each file As String In {"filters.dat", "hosts.dat", "processes.dat"}
                ' File.Delete raises no error for a missing file; the relative names resolve
                ' against the current directory.
                IO.File.Delete(file)
            Next
            [Global].strDSNString = DSN
            [Global].strDatabaseEngine = "ODBC"
            [Global].strCustomerName = "Trial Version"
            [Global].strLicensedIPNumber = "8"
            [Global].strLicensedToVersion = "2.4"
            [Global].strLicensedEdition = "TRI"
            [Global].intLicensedMaxFilters = 5
            [Global].intLicensedMaxAlarms = 5
            [Global].intMaxDataLoad = 200
            dbOPS.IdentifyDatabase()
            dynDynamicFilters = New DynamicFilters
            LoadData()
            InitializeFiltersHosts()
            f.Show()
            WaitLoaded()
        End If
        ' Runs before every test, so timers, realtime updates, autorun and quickfilters left on by
        ' one test don't carry into the next.
        f.TimerPopup.Enabled = False
        f.SetRealtimeUpdate(False)
        f.CheckBoxAutorunFilters.Checked = False
        f.ClearQuickfilters()
        alarm_triggering_id = ""
    End Sub

    Sub WaitLoaded()
        ' All parts must hold at the same check: the status text can already read complete while
        ' data is still queued or a cancel is pending.
        WaitFor(Function() f.StatusBarPanelStatus.Text = "Loading complete" AndAlso Not dbOPS.Busy AndAlso _
                    f.ListView1.queueData.Count = 0 AndAlso Not f.ListView1.Busy AndAlso Not f.ListView1.booCancel, _
                "the list to load")
    End Sub

    Sub Reload()
        Reload_Grid(False)
        WaitLoaded()
    End Sub

    ''' <summary>
    ''' Loads the host and process lists anew, as InitializeFiltersHosts does at the start.
    ''' </summary>
    Sub LoadHostLists(ByVal host As String)
        InitializeFiltersHosts()
        ' Lets a test that has just added entries for host pick that host once the list shows it.
        WaitFor(Function() f.ComboBoxHost.Items.Contains(host) AndAlso f.ComboBoxProcess.Enabled, "the host list")
    End Sub

    Function ShownIds() As String()
        ' Takes each item's Text in list order.
        Return (From item As ListViewItem In f.ListView1.Items Select item.Text).ToArray()
    End Function

    Function Opened(Of T As Form)() As T
        ' Last throws if no T is open; otherwise it returns the most recently opened one.
        Return Application.OpenForms.OfType(Of T)().Last()
    End Function
End Module
