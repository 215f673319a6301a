Imports Microsoft.Win32

''' <summary>
''' Start, log-in, loading window, About and Help, and the error window.
''' </summary>
Public Class StartTests

    <Fact> Public Sub DebugFlagMarksTheTitleAndWritesBothLogs()
        Ui.Run(Sub()
                   Dim title As String = f.Text
                   ' Both logs are removed first, so the assertions below see only this test's
                   ' lines.
                   IO.File.Delete("general.log") : IO.File.Delete("database.log")
                   Try
                       ' HandleCommandLineArguments on Main_Program is called through reflection
                       ' with the "-d" flag.
                       Ui.Invoke(GetType(Globals).Assembly.GetType("SyslogView.Main_Program"), "HandleCommandLineArguments", New Object() {New String() {"-d"}})
                       Assert.EndsWith(" running in debug mode!", f.Text)
                       Dim count As Object = Nothing
                       ' A single query run in debug mode writes to both logs.
                       dbOPS.LoadValue(count, "select count(*) from syslog", [Global].strDSNString)
                   Finally
                       ' Debug mode and the title are reset in Finally, before the asserts run.
                       DEBUGGING = False
                       f.Text = title
                   End Try
                   ' general.log gets the completion line with the row count, and database.log
                   ' gets the query text.
                   Assert.Contains("select count(*) from syslog completed, 1 rows loaded", IO.File.ReadAllText("general.log"))
                   Assert.Contains("SQLQuery: select count(*) from syslog", IO.File.ReadAllText("database.log"))
               End Sub)
    End Sub

    <Fact> Public Sub DebugLogsTakeEveryEntryWhenThreadsWriteAtOnce()
        Ui.Run(Sub()
                   ' A write that is not retried goes to Exception_Procedure, which opens nothing
                   ' here; the entry is then simply missing from the log.
                   IO.File.Delete("general.log") : IO.File.Delete("database.log")
                   ' Debug mode is on, so both logging calls write.
                   DEBUGGING = True
                   Dim writers As New List(Of Threading.Thread)
                   Try
                       WithErrorWindowHeld(Sub()
                                               For Each name As String In {"a", "b"}
                                                   Dim writer As String = name
                                                   ' Two threads each write 300 numbered entries to
                                                   ' both logs, and their writes interleave.
                                                   writers.Add(New Threading.Thread(Sub()
                                                                                        For i As Integer = 1 To 300
                                                                                            WriteToLog("<" & writer & i & ">")
                                                                                            Ui.Invoke(dbOPS, "WriteToDBPerfLog", "<" & writer & i & ">", 1, "0", 0)
                                                                                        Next
                                                                                    End Sub))
                                               Next
                                               writers.ForEach(Sub(t) t.Start())
                                               ' Each thread gets 60 seconds to join, so a stuck
                                               ' writer fails the test instead of hanging it.
                                               Assert.True(writers.TrueForAll(Function(t) t.Join(TimeSpan.FromSeconds(60))), "the writers did not finish")
                                               ' A log that stays locked is given up on instead of retried without end.
                                               Using locked As New IO.FileStream("general.log", IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.None)
                                                   WriteToLog("<locked>")
                                               End Using
                                           End Sub)
                   Finally
                       DEBUGGING = False
                   End Try
                   Dim general As String = IO.File.ReadAllText("general.log"), database As String = IO.File.ReadAllText("database.log")
                   For Each name As String In {"a", "b"}
                       For i As Integer = 1 To 300
                           ' All 600 entries must appear in both logs.
                           Assert.Contains("<" & name & i & ">", general)
                           Assert.Contains("<" & name & i & ">", database)
                       Next
                   Next
                   ' The write made while the file was locked is missing from the log.
                   Assert.DoesNotContain("<locked>", general)
               End Sub)
    End Sub

    <Fact> Public Sub SettingsSaveToAndLoadFromTheRegistry()
        Ui.Run(Sub()
                   Dim maxQuery As Integer = [Global].intMaxSQLQuery
                   Try
                       [Global].intMaxSQLQuery = 12345
                       [Global].colWarningBackColor = Color.Yellow
                       [Global].colCustomColors = New Integer() {-1, 255}
                       ' Dispose writes the current settings, and a new Globals reads them back.
                       [Global].Dispose()
                       Dim loaded As New Globals()
                       Assert.Equal(12345, loaded.intMaxSQLQuery)
                       Assert.Equal(Color.Yellow.ToArgb(), loaded.colWarningBackColor.ToArgb())
                       ' The two-element colour array survives the round trip unchanged.
                       Assert.Equal(New Integer() {-1, 255}, loaded.colCustomColors)
                       ' A key that cannot be read or written reports the failure.
                       Dim closed As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\SyslogViewTest")
                       closed.Close()
                       Registry.CurrentUser.DeleteSubKey("Software\SyslogViewTest")
                       Dim value As Object = "kept"
                       WithErrorWindowHeld(Sub()
                                               ' Both calls return 1 on failure, and the value
                                               ' passed to ReadRegistry stays as it was.
                                               Assert.Equal(1S, WriteRegistry(closed, "Sub", "Name", "value"))
                                               Assert.Equal(1S, ReadRegistry(closed, "Sub", "Name", value))
                                           End Sub)
                       Assert.Equal("kept", value)
                   Finally
                       [Global].intMaxSQLQuery = maxQuery
                       [Global].colWarningBackColor = Color.White
                       ' Dispose runs again so the restored values are the ones saved.
                       [Global].Dispose()
                   End Try
               End Sub)
    End Sub

    <Fact> Public Sub LogInListsDataSourcesWithoutTheStandardOnes()
        Ui.Run(Sub()
                   Const key As String = "Software\ODBC\ODBC.INI\ODBC Data Sources"
                   ' This adds an entry named like a standard Access source to the user's ODBC
                   ' list.
                   Registry.CurrentUser.CreateSubKey(key).SetValue("MS Access Database", "Microsoft Access Driver")
                   Dim sources() As String = Nothing
                   Using login As New Log_In_Form()
                       Dim args() As Object = {sources}
                       ' GetODBCConnections fills its ByRef argument. Invoke passes the args
                       ' array, so the filled list is read back from args(0).
                       Ui.Invoke(login, "GetODBCConnections", args)
                       sources = CType(args(0), String())
                   End Using
                   ' The added value is removed again before the asserts.
                   Registry.CurrentUser.OpenSubKey(key, True).DeleteValue("MS Access Database")
                   ' The test's "Syslog" source is listed, while the Access entry is filtered out.
                   Assert.Contains("Syslog", sources)
                   Assert.DoesNotContain("MS Access Database", sources)
               End Sub)
    End Sub

    <Fact> Public Sub CheckLoginNeedsTheThreeTablesOfTheDataSource()
        Ui.Run(Sub()
                   Using login As New Log_In_Form()
                       Dim args() As Object = {""}
                       ' CheckLogin succeeds against the test data source. args(0) carries its
                       ' output text.
                       Assert.True(CBool(Ui.Invoke(login, "CheckLogin", args)))
                       ' A failing query does not keep its connection to the server open.
                       Const open As String = "SELECT count(*) FROM pg_stat_activity WHERE usename = 'syslog'"
                       ' Collecting and waiting for finalizers closes connections that are only
                       ' freed that way, before the count is taken.
                       GC.Collect() : GC.WaitForPendingFinalizers()
                       ' This is the number of server sessions for the user syslog before the
                       ' failing queries.
                       Dim before As Long = CLng(Exec(open))
                       For i As Integer = 1 To 3
                           ' Three syntax checks that each fail on a missing table.
                           Assert.False(dbOPS.CheckSyntax("select * from no_such_table", Db.DSN, CStr(args(0))))
                       Next
                       ' The session count must drop back to its earlier value.
                       WaitFor(Function() CLng(Exec(open)) = before, "the connections to close", 10)
                       Try
                           [Global].strDSNString = "dsn=NoSuchSource"
                           ' With a missing data source, CheckLogin fails and its output argument
                           ' carries a message.
                           Assert.False(CBool(Ui.Invoke(login, "CheckLogin", args)))
                           Assert.NotEqual("", CStr(args(0)))
                       Finally
                           [Global].strDSNString = Db.DSN
                       End Try
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub RememberedPasswordIsStoredEncrypted()
        ' The encrypted text differs from the plain text, and decrypting it with the same key
        ' gives the plain text back.
        Dim stored As String = DESEncrypt("s3cret pass", "0a01..x1")
        Assert.NotEqual("s3cret pass", stored)
        Assert.Equal("s3cret pass", DESDecrypt(stored, "0a01..x1"))
    End Sub

    <Fact> Public Sub LoadingWindowShowsWhileDataLoads()
        Ui.Run(Sub()
                   Using loading As New Loading_Data_Form()
                       loading.Show()
                       ' Refresh pumps pending messages before painting, so the window shows with
                       ' no message loop running.
                       loading.Refresh()
                       Assert.True(loading.Visible)
                       Assert.Contains("Loading", loading.LabelLoading.Text)
                       loading.Close()
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub AboutShowsVersionLicenseeAndLicenceType()
        Ui.Run(Sub()
                   Using about As New About_Form()
                       about.Show()
                       ' The labels show the trial licence: the licensee text, and a type with 8
                       ' logging addresses.
                       Assert.Equal("Licensed to Trial Version", about.LabelCustomer.Text)
                       Assert.Equal("License type: Trial Version, 8 logging addresses", about.LabelLicense.Text)
                       about.Close()
                   End Using
               End Sub)
    End Sub

    <Fact> Public Sub HelpContentsOpensTheManual()
        Ui.Run(Sub()
                   Dim viewer As String = IO.Path.GetFullPath("viewer.sh")
                   Dim opened As String = IO.Path.GetFullPath("viewer.args")
                   IO.File.Delete(opened)
                   ' A shell script writes its first argument to viewer.args. MONO_HELP_VIEWER
                   ' below points the Help menu at it.
                   IO.File.WriteAllText(viewer, "#!/bin/sh" & vbLf & "printf '%s' ""$1"" > '" & opened & "'" & vbLf)
                   ' The script is made executable before the menu runs it.
                   Process.Start("chmod", "+x """ & viewer & """").WaitForExit()
                   Environment.SetEnvironmentVariable("MONO_HELP_VIEWER", viewer)
                   f.MenuItemContents.PerformClick()
                   WaitFor(Function() IO.File.Exists(opened) AndAlso IO.File.ReadAllText(opened) <> "", "the viewer")
                   ' The path handed to the viewer exists and ends in manual.pdf.
                   Assert.True(IO.File.Exists(IO.File.ReadAllText(opened)))
                   Assert.EndsWith("manual.pdf", IO.File.ReadAllText(opened))
               End Sub)
    End Sub

    <Fact> Public Sub ErrorWindowShowsTheMessageAndWritesTheLog()
        Ui.Run(Sub()
                   Dim frm As New FormError()
                   ' The exception is set before Show, so the label shows its message.
                   frm.excErrorCreatingException = New InvalidOperationException("test failure")
                   frm.Show()
                   Assert.Equal("test failure", frm.LabelErrorMessage.Text)
                   ' SaveErrorLog is called through reflection, and error.log then begins with the
                   ' message.
                   Ui.Invoke(frm, "SaveErrorLog")
                   Assert.StartsWith("test failure", IO.File.ReadAllText("error.log"))
                   frm.Hide()
                   ' Two workers' errors open one window, on the main form's thread. The forms
                   ' refuse the Exit that follows, so the session stays.
                   Dim keep As FormClosingEventHandler = Sub(sender, e) e.Cancel = e.CloseReason = CloseReason.ApplicationExitCall
                   Dim opened As New List(Of Form), ownedByMainThread As Boolean
                   ' The handler records whether the window belongs to the main thread. It gathers
                   ' the open forms and attaches keep to them, then closes the window on its own
                   ' thread.
                   Ui.Answer(Of FormError)(Sub(shown)
                                               ownedByMainThread = Not shown.InvokeRequired
                                               opened.AddRange(Application.OpenForms.Cast(Of Form))
                                               opened.ForEach(Sub(x) AddHandler x.FormClosing, keep)
                                               shown.Invoke(New MethodInvoker(AddressOf shown.Close))
                                           End Sub)
                   Dim workers As New List(Of Threading.Thread)
                   For i As Integer = 1 To 2
                       ' Two threads report errors at the same time.
                       workers.Add(New Threading.Thread(Sub() Exception_Procedure(New InvalidOperationException("worker failure"))))
                   Next
                   workers.ForEach(Sub(t) t.Start())
                   Try
                       ' Join(0) polls each thread without blocking, so the UI keeps running while
                       ' the error window is handled.
                       WaitFor(Function() workers.TrueForAll(Function(t) t.Join(0)), "the workers' error window")
                   Finally
                       opened.ForEach(Sub(x) RemoveHandler x.FormClosing, keep)
                       ' The frmError field of Main_Program is reset to Nothing.
                       GetType(Globals).Assembly.GetType("SyslogView.Main_Program").GetField("frmError", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Static).SetValue(Nothing, Nothing)
                   End Try
                   Assert.True(ownedByMainThread)
                   ' Only one FormError besides frm was open, so both errors went to the same
                   ' window.
                   Assert.Single(opened.OfType(Of FormError).Where(Function(x) x IsNot frm))
                   Assert.StartsWith("worker failure", IO.File.ReadAllText("error.log"))
               End Sub)
    End Sub
End Class
