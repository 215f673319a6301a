''' <summary>
''' Runs database queries over ODBC or OLE DB, mostly on thread-pool workers, and reports results as
''' events raised through Invoke on the thread that owns this control. LoadData is the core: it fits
''' a row limit to the detected engine and fills a DataSet table named "Syslog". LoadValue,
''' LoadHeaders, ExecuteCommand and the workers all go through LoadData. IdentifyDatabase sets
''' strDatabaseVersion, which LoadData and CheckSyntax read to choose between LIMIT and TOP, so it
''' must run before ODBC loads or they run without a limit. The public starters pack their arguments
''' into an Object array for a queued private worker. The batch worker walks the id range downward
''' in adaptive windows and stops once a newer batch or Cancel replaces Latest_thread_data.
''' </summary>
Public Class DatabaseOPS
    Inherits System.Windows.Forms.Control

    ''' <summary>
    ''' Each event is raised inside one of the Raise helpers below, which the workers reach through
    ''' Me.Invoke, so handlers run on the control's thread and not on a pool thread.
    ''' </summary>
    Public Event Record_Waiting(ByVal identifier As String, ByVal dataset As System.Data.DataSet)
    Public Event Value_Waiting(ByVal identifier As String, ByVal value As Object)
    Public Event Start_Loading()
    Public Event Stop_Loading(ByVal strMessage As String)
    Public Event Thread_Complete(ByVal identifier As String)
    ''' <summary>
    ''' The dataset carries the single row at the batch worker's current top id and serves as a
    ''' progress marker, not as result data.
    ''' </summary>
    Public Event Interim_Data(ByVal identifier As String, ByRef dataset As System.Data.DataSet)

    ''' <summary>
    ''' Matches the Raise helpers that take arguments; data is the inner Object array that each
    ''' worker builds, and the helpers read it by index.
    ''' </summary>
    Public Delegate Sub MethodInvokerArgs(ByRef data As Object)

    ''' <summary>
    ''' Identifies the one batch worker allowed to keep going and raise events. A new batch run or
    ''' Cancel overwrites it, and the older worker then stops at its next check.
    ''' </summary>
    Private Latest_thread_data As System.Threading.Thread
    ''' <summary>
    ''' Counts running batch workers only; Thread_Load_Batch_Data alone changes it, with
    ''' Interlocked, and Busy reads it.
    ''' </summary>
    Private intAmountofThreads As Integer
    ''' <summary>
    ''' Lowest id in the table, reloaded at each batch run; the batch loop stops before walking
    ''' below it.
    ''' </summary>
    Private intMinIDInDatabase As Int64

    ''' <summary>
    ''' Together with dateTimeOld, the newest id and its syslog_time from the previous rate sample;
    ''' a value of 0 marks that no sample exists yet.
    ''' </summary>
    Private intMaxIDOld As Int64
    Private dateTimeOld As DateTime

    ''' <summary>
    ''' Null until IdentifyDatabase runs, and then "PostgreSQL", "MySQL", "MSSQL" or "Microsoft
    ''' Access". For ODBC it stays unchanged when no error text matches.
    ''' </summary>
    Private strDatabaseVersion As String

    ''' <summary>
    ''' Public flag that Thread_Load_Value checks before raising Value_Waiting; no method in this
    ''' class sets or resets it.
    ''' </summary>
    Public booCancelFlagThreadLoadValue As Boolean = False

    ''' <summary>
    ''' The control is created on the constructing thread, and every worker's Me.Invoke depends on
    ''' that control to run the Raise helpers.
    ''' </summary>
    Public Sub New()
        CreateControl()
    End Sub

    Public Function Busy() As Boolean

        ' Reflects only batch loads; single loads, value loads and rate counts don't change the
        ' counter.
        If intAmountofThreads > 0 Then

            Busy = True

        Else

            Busy = False

        End If

    End Function

    Public Sub IdentifyDatabase()
        Dim strSQLQueryTestQuery As String

        ' For ODBC, a bare "SELECT" is sent on purpose so that the server rejects it, and the
        ' driver's error text then shows which engine answered.
        If [Global].strDatabaseEngine = "ODBC" Then

            strSQLQueryTestQuery = "SELECT"
            Dim myOdbcConnection As New System.Data.Odbc.OdbcConnection([Global].strDSNString)
            Dim myOdbcDataAdapter As New System.Data.Odbc.OdbcDataAdapter(strSQLQueryTestQuery, myOdbcConnection)
            Dim myDataTable As New DataTable
            Try
                myOdbcConnection.Open()
                myOdbcDataAdapter.Fill(myDataTable)
            Catch ex As Exception
                ' When more than one text matches, the later checks win, because each assignment
                ' overwrites the one before.
                If ex.Message.IndexOf("ERROR [HY000] ERROR:  syntax error at end of input at character 7") <> -1 Then
                    strDatabaseVersion = "PostgreSQL"
                End If

                If ex.Message.IndexOf("MySQL") <> -1 Then
                    strDatabaseVersion = "MySQL"
                End If

                If ex.Message.IndexOf("Microsoft") <> -1 Then
                    strDatabaseVersion = "MSSQL"
                End If
            Finally
                myOdbcConnection.Close()
                myOdbcConnection.Dispose()
                myOdbcDataAdapter.Dispose()
                myDataTable.Dispose()
            End Try
        Else
            ' The OLE DB path names the engine without asking it; the query below runs only as a
            ' connection test, and any error it raises is discarded.
            strDatabaseVersion = "Microsoft Access"

            Dim strSQLQuery As String = "SELECT * from license_information"
            Dim myOleDbConnection As New System.Data.OleDb.OleDbConnection([Global].strDSNString)
            Dim myOleDbDataAdapter As New System.Data.OleDb.OleDbDataAdapter(strSQLQuery, myOleDbConnection)
            Dim myDataset As New DataSet()
            Try
                myOleDbConnection.Open()
                myOleDbDataAdapter.Fill(myDataset)
            Catch
            Finally
                myOleDbConnection.Close()
                myOleDbConnection.Dispose()
                myOleDbDataAdapter.Dispose()
            End Try
        End If

    End Sub

    Public Function CheckSyntax(ByVal sQLQuery As String, ByVal dSNString As String, ByRef strErrorMessage As String) As Boolean
        Dim myDataSet As New DataSet

        Try

            ' IdentifyDatabase runs on each check, which sets strDatabaseVersion for the LoadData
            ' calls that follow.
            IdentifyDatabase()

            If [Global].strDatabaseEngine = "ODBC" Then

                ' The limit of zero rows lets the server parse and plan the query without
                ' returning data, so only syntax or schema errors come back. An ODBC engine of
                ' unknown version gets the query unchanged.
                If strDatabaseVersion = "MySQL" Or strDatabaseVersion = "PostgreSQL" Then
                    sQLQuery = sQLQuery & " LIMIT 0"

                ElseIf strDatabaseVersion = "MSSQL" Then
                    ' The rewrite assumes the query starts with "SELECT DISTINCT" (15 characters)
                    ' or "SELECT " (7 characters). For example, "SELECT host FROM syslog" becomes
                    ' "SELECT TOP 0 host FROM syslog".
                    If sQLQuery.ToUpper.StartsWith("SELECT DISTINCT") Then
                        sQLQuery = "SELECT DISTINCT TOP 0 " & sQLQuery.Substring(15)
                    Else
                        sQLQuery = "SELECT TOP 0 " & sQLQuery.Substring(7)
                    End If
                End If

                ' Using releases the connection also when the query fails.
                Using myOdbcConnection As New System.Data.Odbc.OdbcConnection(dSNString)
                    Dim myOdbcDataAdapter As New System.Data.Odbc.OdbcDataAdapter(sQLQuery, myOdbcConnection)

                    myOdbcConnection.Open()

                    myOdbcDataAdapter.Fill(myDataSet, "Syslog")
                    myOdbcConnection.Close()
                    myOdbcConnection.Dispose()
                    myDataSet.Dispose()
                    myOdbcDataAdapter.Dispose()
                End Using

            ElseIf [Global].strDatabaseEngine = "Access" Then

                ' The Access path asks for one row instead of zero. A query shorter than seven
                ' characters makes Substring throw, and that error comes back through
                ' strErrorMessage.
                If sQLQuery.ToUpper.StartsWith("SELECT DISTINCT") Then
                    sQLQuery = "SELECT DISTINCT TOP 1 " & sQLQuery.Substring(15)
                Else
                    sQLQuery = "SELECT TOP 1 " & sQLQuery.Substring(7)
                End If

                Using myOleDbConnection As New Data.OleDb.OleDbConnection(dSNString)
                    Dim myOleDbDataAdapter As New Data.OleDb.OleDbDataAdapter(sQLQuery, myOleDbConnection)

                    myOleDbConnection.Open()
                    myOleDbDataAdapter.Fill(myDataSet, "Syslog")
                    myOleDbConnection.Close()
                    myOleDbConnection.Dispose()
                    myOleDbDataAdapter.Dispose()
                End Using

            End If
            CheckSyntax = True
            Exit Function
        Catch ex As Exception
            ' The caller receives the driver's message text unchanged, and False tells the caller
            ' that the query failed.
            strErrorMessage = ex.Message
            CheckSyntax = False
            Exit Function
        Finally
            myDataSet.Dispose()
        End Try

    End Function
    ''' <summary>
    ''' Thread with which batchwise the data are loading out of the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ThreadLoadBatchData(ByVal identifier As String, ByVal in_SQLQuery As String, ByVal in_SQLCountQuery As String, _
    ByVal in_DSNString As String, ByVal in_amount As Int16, ByVal intMinID As Int64, ByVal intMaxID As Int64)

        ' Queues the work and returns at once; results arrive through events. The seven array
        ' slots must stay in the order that Thread_Load_Batch_Data reads them.
        Try
            Dim myFunction As New Threading.WaitCallback(AddressOf Thread_Load_Batch_Data)
            Dim myStateinformation(6) As Object

            myStateinformation(0) = identifier
            myStateinformation(1) = in_SQLQuery
            myStateinformation(2) = in_SQLCountQuery
            myStateinformation(3) = in_DSNString
            myStateinformation(4) = in_amount
            myStateinformation(5) = intMinID
            myStateinformation(6) = intMaxID

            Threading.ThreadPool.QueueUserWorkItem(myFunction, myStateinformation)

        Catch ex As Exception
            Exception_Procedure(ex)

        End Try

    End Sub

    ''' <summary>
    ''' Loads up to intAmount rows, newest ids first, in id windows that it resizes after each
    ''' count. The loop ends once it has that many rows, reaches intMinID or the table's smallest
    ''' id, or stops being the latest worker. intMinID of -1 or 0 and intMaxID of -1 mean no bound
    ''' on that side.
    ''' </summary>
    Private Sub Thread_Load_Batch_Data(ByVal State As Object)
        Try
            Dim strSQLQuery As String
            Dim strSQLQueryCount As String
            Dim strDSNString As String

            Dim strIdentifier As String

            Dim strSQLQueryHelp As String
            Dim strSQLQueryCountHelp As String

            Dim intAmount As Int64
            Dim intMinID As Int64
            Dim intMaxID As Int64

            Dim intAmountHelp As Int64

            Dim intRowsCountTotal As Int64
            Dim intRowsCount As Int64

            ' Every exit path decrements this count again, the normal one at the end and the
            ' failing one in the Catch.
            Threading.Interlocked.Increment(intAmountofThreads)

            strIdentifier = State(0)
            strSQLQuery = State(1)
            strSQLQueryCount = State(2)
            strDSNString = State(3)
            intAmount = State(4)
            intMinID = State(5)
            intMaxID = State(6)

            intRowsCountTotal = 0
            intAmountHelp = intAmount

            ' The caller's query must end with the table name or with a condition, so that "
            ' WHERE" or " AND" can take the id range that follows.
            If strSQLQuery.EndsWith([Global].TABLE_NAME) = True Then
                strSQLQuery = strSQLQuery & " WHERE"
            Else
                strSQLQuery = strSQLQuery & " AND"
            End If

            If strSQLQueryCount.EndsWith([Global].TABLE_NAME) = True Then
                strSQLQueryCount = strSQLQueryCount & " WHERE"
            Else
                strSQLQueryCount = strSQLQueryCount & " AND"
            End If

            ' Registers this worker as the latest; each loop pass and each event below compares
            ' against it.
            Latest_thread_data = System.Threading.Thread.CurrentThread

            Me.Invoke(New MethodInvoker(AddressOf RaiseStartLoading))

            ' With -1 as intMaxID, the walk starts at the table's largest id. LoadValue fills an
            ' Object, which is then converted.
            If intMaxID = -1 Then
                Dim objCount As Object = Nothing
                LoadValue(objCount, "select max(id) from " & [Global].TABLE_NAME, strDSNString)
                intMaxID = Convert.ToInt64(objCount)
            End If

            LoadValue(intMinIDInDatabase, "select min(id) from " & [Global].TABLE_NAME, [Global].strDSNString)

            ' With a real lower bound, the first window spans the whole range. For example,
            ' intMinID 500 and intMaxID 1000 give a window of 500, which counts ids 501 to 1000 in
            ' one query.
            If intMinID <> -1 And intMinID <> 0 Then
                intAmountHelp = intMaxID - intMinID
            End If


            While (intRowsCountTotal < intAmount) And (intMaxID > intMinID) And (intMaxID > intMinIDInDatabase) And _
            (Latest_thread_data Is System.Threading.Thread.CurrentThread)

                Dim myDataSet As New DataSet

                ' Each window is the half-open range (intMaxID - intAmountHelp, intMaxID]. With
                ' intMaxID 1000 and a window of 100, it covers ids 901 to 1000.
                strSQLQueryCountHelp = strSQLQueryCount & " id <= " & intMaxID & " and id > " & (intMaxID - intAmountHelp)
                strSQLQueryHelp = strSQLQuery & " id <= " & intMaxID & " and id > " & (intMaxID - intAmountHelp)

                LoadValue(intRowsCount, strSQLQueryCountHelp, strDSNString)

                ' For intAmount 100, a window with a count of 0 is skipped and the next one
                ' doubles to 200. A count of 60 is loaded, and the window resets to 100 with 40
                ' rows still wanted. A count of 150 is too many, so the same top is retried with a
                ' window of 50.
                Select Case intRowsCount
                    Case 0

                        intMaxID = intMaxID - intAmountHelp

                        ' Doubling over empty stretches crosses gaps in the ids with fewer count
                        ' queries; intMaxSQLQuery caps the window size.
                        intAmountHelp = Math.Round(intAmountHelp * 2, 0)
                        If intAmountHelp > [Global].intMaxSQLQuery Then
                            intAmountHelp = [Global].intMaxSQLQuery
                        End If

                    Case Is <= intAmount - intRowsCountTotal

                        LoadData(myDataSet, strSQLQueryHelp, strDSNString, [Global].intMaxDataLoad)
                        If Latest_thread_data Is System.Threading.Thread.CurrentThread Then
                            ' Invoke takes an argument array, so its one element is the inner
                            ' array that becomes the helper's data parameter.
                            Me.Invoke(New MethodInvokerArgs(AddressOf RaiseRecordWaiting), New Object() {New Object() {strIdentifier, myDataSet}})
                        End If

                        ' Counts the rows actually loaded, which LoadData may cap at
                        ' intMaxDataLoad; a failed load leaves no table and counts none.
                        If myDataSet.Tables.Count <> 0 Then intRowsCountTotal = intRowsCountTotal + myDataSet.Tables(0).Rows.Count
                        ' The top moves below the loaded window, and the window goes back to the
                        ' requested size for the next pass.
                        intMaxID = intMaxID - intAmountHelp

                        intAmountHelp = intAmount

                    Case Is > intAmount - intRowsCountTotal

                        intAmountHelp = Math.Round(intAmountHelp * 0.5, 0)

                End Select

                ' Keeps the next window from reaching below intMinID. With intMinID 500, intMaxID
                ' 560 and a window of 100, the window shrinks to 60.
                If intMaxID - intAmountHelp < intMinID Then
                    intAmountHelp = intMaxID - intMinID
                End If

                ' Reset drops the tables as well as the rows, so the progress lookup below starts
                ' with an empty dataset.
                myDataSet.Reset()

                ' Loads the row at the new top id and raises it as Interim_Data, only when it
                ' exists and this worker is still the latest.
                LoadData(myDataSet, "select * from " & [Global].TABLE_NAME & " where id = " & CStr(intMaxID), strDSNString, [Global].intMaxDataLoad)
                If (Latest_thread_data Is System.Threading.Thread.CurrentThread) AndAlso myDataSet.Tables.Count <> 0 AndAlso (myDataSet.Tables(0).Rows.Count > 0) Then
                    Me.Invoke(New MethodInvokerArgs(AddressOf RaiseInterimData), New Object() {New Object() {strIdentifier, myDataSet}})
                End If

                myDataSet.Dispose()

            End While

            ' A worker that finishes as the latest raises Thread_Complete and then Stop_Loading
            ' with Nothing. A replaced worker raises only Stop_Loading("Cancel"), even when a
            ' newer batch replaced it rather than Cancel.
            If Latest_thread_data Is System.Threading.Thread.CurrentThread Then
                Me.Invoke(New MethodInvokerArgs(AddressOf RaiseThreadComplete), New Object() {New Object() {strIdentifier}})
                Me.Invoke(New MethodInvokerArgs(AddressOf RaiseStopLoading), New Object() {New Object() {Nothing}})
            Else
                Me.Invoke(New MethodInvokerArgs(AddressOf RaiseStopLoading), New Object() {New Object() {"Cancel"}})
            End If

            Threading.Interlocked.Decrement(intAmountofThreads)

        Catch ex As Exception
            ' A failed worker still leaves the count, and the error goes to the error dialog
            ' instead of ending the process from this pool thread.
            Threading.Interlocked.Decrement(intAmountofThreads)
            Exception_Procedure(ex)
        End Try

    End Sub
    ''' <summary>
    ''' Thread with which the data are loading out of the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ThreadLoadData(ByVal identifier As String, ByVal in_SQLQuery As String, ByVal in_DSNString As String)

        Dim myFunction As New Threading.WaitCallback(AddressOf Thread_Load_Data)
        Dim myStateinformation(2) As Object

        myStateinformation(0) = identifier
        myStateinformation(1) = in_SQLQuery
        myStateinformation(2) = in_DSNString

        Threading.ThreadPool.QueueUserWorkItem(myFunction, myStateinformation)

    End Sub

    ''' <summary>
    ''' Loads up to 5000 rows in one query. This worker does not touch the thread counter or
    ''' Latest_thread_data, so Busy and Cancel ignore it.
    ''' </summary>
    Private Sub Thread_Load_Data(ByVal State As Object)
        Try
            Dim strSQLQuery As String
            Dim strDSNString As String
            Dim strIdentifier As String

            Dim myDataSet As DataSet

            strIdentifier = State(0)
            strSQLQuery = State(1)
            strDSNString = State(2)

            myDataSet = New DataSet

            Me.LoadData(myDataSet, strSQLQuery, strDSNString, 5000)

            ' No event carries the result when the load failed or returned no rows;
            ' Thread_Complete is still raised.
            If Not (myDataSet.Tables.Count = 0) Then
                If myDataSet.Tables(0).Rows.Count > 0 Then
                    Me.Invoke(New MethodInvokerArgs(AddressOf RaiseRecordWaiting), New Object() {New Object() {strIdentifier, myDataSet}})
                End If
            End If
            myDataSet.Dispose()
            ' The identifier sent here is always the fixed text "ThreadLoadData", not the one the
            ' caller passed.
            Me.Invoke(New MethodInvokerArgs(AddressOf RaiseThreadComplete), New Object() {New Object() {"ThreadLoadData"}})

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Thread with which the amount of rows are loading out of the database
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ThreadLoadValue(ByVal identifier As String, ByVal in_SQLQuery As String, ByVal in_DSNString As String)

        Dim myFunction As New Threading.WaitCallback(AddressOf Thread_Load_Value)
        Dim myStateinformation(2) As Object

        myStateinformation(0) = identifier
        myStateinformation(1) = in_SQLQuery
        myStateinformation(2) = in_DSNString

        Threading.ThreadPool.QueueUserWorkItem(myFunction, myStateinformation)

    End Sub

    ''' <summary>
    ''' Reads the first column of the first row and raises it as Value_Waiting, with DBNull sent as
    ''' 0. No row, or a set cancel flag, means no event at all.
    ''' </summary>
    Private Sub Thread_Load_Value(ByVal State As Object)

        Dim strIdentifier As String
        Dim strSQLQuery As String
        Dim strDSNString As String

        strIdentifier = State(0)
        strSQLQuery = State(1)
        strDSNString = State(2)

        Dim myDataSet As New DataSet

        LoadData(myDataSet, strSQLQuery, strDSNString, 1)

        If Not (myDataSet.Tables.Count = 0) AndAlso myDataSet.Tables(0).Rows.Count <> 0 Then
            Dim myDataRow As DataRow = myDataSet.Tables(0).Rows(0)
            If booCancelFlagThreadLoadValue = False Then

                If myDataRow.Item(0).GetType() Is Type.GetType("System.DBNull") Then
                    Me.Invoke(New MethodInvokerArgs(AddressOf RaiseValueWaiting), New Object() {New Object() {strIdentifier, 0}})

                Else
                    Me.Invoke(New MethodInvokerArgs(AddressOf RaiseValueWaiting), New Object() {New Object() {strIdentifier, myDataRow.Item(0)}})

                End If

            End If
            myDataRow = Nothing

        End If
        myDataSet.Dispose()

    End Sub

    ''' <summary>
    ''' Returns the first column of the first row. DBNull becomes 0, and value stays unchanged when
    ''' the query yields no table, such as after a failed LoadData, or no row.
    ''' </summary>
    Public Sub LoadValue(ByRef value As Object, ByVal in_SQLQuery As String, ByVal in_DSNString As String)
        Dim myDataSet As New DataSet

        ' Passing 1 as the amount lets LoadData add a one-row limit for the engines it knows.
        LoadData(myDataSet, in_SQLQuery, in_DSNString, 1)

        If Not (myDataSet.Tables.Count = 0) AndAlso myDataSet.Tables(0).Rows.Count <> 0 Then
            Dim myDataRow As DataRow = myDataSet.Tables(0).Rows(0)

            If myDataRow.Item(0).GetType() Is Type.GetType("System.DBNull") Then
                value = 0

            Else
                value = myDataRow.Item(0)

            End If

            myDataRow = Nothing

        End If
        myDataSet.Dispose()

    End Sub

    ''' <summary>
    ''' Fills dataset's "Syslog" table and adds an engine-specific row limit unless intAmount is -1.
    ''' Errors are caught here and never rethrown, so callers detect failure only by a missing table
    ''' or zero rows.
    ''' </summary>
    Public Sub LoadData(ByRef dataset As DataSet, ByVal sQLQuery As String, ByVal dSNString As String, ByVal intAmount As Int16)

        Try
            ' Clear removes rows but keeps the tables, so a reused dataset keeps its old schema
            ' with zero rows after a failed fill.
            dataset.Clear()
            If [Global].strDatabaseEngine = "ODBC" Then

                If intAmount <> -1 Then

                    ' For example, "SELECT * FROM syslog" with 5000 becomes "SELECT * FROM syslog
                    ' LIMIT 5000" here, and "SELECT TOP 5000 * FROM syslog" on MSSQL.
                    If strDatabaseVersion = "MySQL" Or strDatabaseVersion = "PostgreSQL" Then
                        sQLQuery = sQLQuery & " LIMIT " & intAmount

                    End If

                    If strDatabaseVersion = "MSSQL" Then

                        ' The test looks for UPDATE anywhere in the uppercased text, so a column
                        ' such as last_update also turns the TOP rewrite off.
                        If sQLQuery.ToUpper.IndexOf("UPDATE") = -1 Then

                            If sQLQuery.ToUpper.StartsWith("SELECT DISTINCT") Then
                                sQLQuery = "SELECT DISTINCT TOP " & intAmount & " " & sQLQuery.Substring(15)
                            Else
                                sQLQuery = "SELECT TOP " & intAmount & " " & sQLQuery.Substring(7)
                            End If

                        End If

                    End If

                End If

                Main_Program.WriteToLog(sQLQuery)

                ' Using releases the connection also when the query fails.
                Using myOdbcConnection As New System.Data.Odbc.OdbcConnection(dSNString)
                    Dim myOdbcCommand As New System.Data.Odbc.OdbcCommand(sQLQuery)
                    ' A timeout of 0 lets the command wait without limit.
                    myOdbcCommand.CommandTimeout = 0
                    myOdbcCommand.Connection = myOdbcConnection

                    Dim myOdbcDataAdapter As New System.Data.Odbc.OdbcDataAdapter(myOdbcCommand)

                    myOdbcConnection.Open()
                    ' Timing starts after Open, so the logged duration covers the Fill and not the
                    ' connection setup.
                    Dim datStartTime As DateTime = Now
                    myOdbcDataAdapter.Fill(dataset, "Syslog")

                    Dim intRows As Integer
                    If dataset.Tables.Count = 0 Then
                        intRows = 0
                    Else
                        intRows = dataset.Tables(0).Rows.Count
                    End If

                    Main_Program.WriteToLog(sQLQuery & " completed, " & intRows & " rows loaded")
                    WriteToDBPerfLog(sQLQuery, intRows, (Now.Subtract(datStartTime).TotalMilliseconds))

                    myOdbcConnection.Close()
                    myOdbcConnection.Dispose()
                    myOdbcDataAdapter.Dispose()
                End Using

            Else
                If [Global].strDatabaseEngine = "Access" Then

                    ' The Access path rewrites based on the engine setting alone, without reading
                    ' strDatabaseVersion.
                    If intAmount <> -1 And sQLQuery.ToUpper.IndexOf("UPDATE") = -1 Then

                        If sQLQuery.ToUpper.StartsWith("SELECT DISTINCT") Then
                            sQLQuery = "SELECT DISTINCT TOP " & intAmount & " " & sQLQuery.Substring(15)
                        Else
                            sQLQuery = "SELECT TOP " & intAmount & " " & sQLQuery.Substring(7)
                        End If

                    End If

                    Using myOleDbConnection As New Data.OleDb.OleDbConnection(dSNString)
                        Dim myOleDbCommand As New Data.OleDb.OleDbCommand(sQLQuery)
                        myOleDbCommand.CommandTimeout = 0
                        myOleDbCommand.Connection = myOleDbConnection

                        Dim myOleDbDataAdapter As New Data.OleDb.OleDbDataAdapter(myOleDbCommand)

                        myOleDbConnection.Open()
                        Dim datStartTime As DateTime = Now
                        myOleDbDataAdapter.Fill(dataset, "Syslog")


                        Dim intRows As Integer
                        If dataset.Tables.Count = 0 Then
                            intRows = 0
                        Else
                            intRows = dataset.Tables(0).Rows.Count
                        End If

                        WriteToDBPerfLog(sQLQuery, intRows, (Now.Subtract(datStartTime).TotalMilliseconds))

                        myOleDbConnection.Close()
                        myOleDbConnection.Dispose()
                        myOleDbDataAdapter.Dispose()
                    End Using

                End If
            End If

        Catch ex As Exception
            ' Three known failure messages become short status texts on f's status panel. Any
            ' other error goes to Exception_Procedure.
            If ex.Message.IndexOf("Timeout expired") <> -1 Then
                f.StatusBarPanelStatus.Text = "Command timed out in the database!"
            Else
                If ex.Message.IndexOf("General network error") <> -1 Then
                    f.StatusBarPanelStatus.Text = "General network error!"
                Else
                    If ex.Message.IndexOf("Server does not exist") <> -1 Then
                        f.StatusBarPanelStatus.Text = "No connection to the server!"
                    Else
                        Exception_Procedure(ex)
                    End If
                End If
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Returns the column layout with no rows. Other engines ask for 0 rows, which gives LIMIT 0 or
    ''' TOP 0. Access loads one row, then deletes it and accepts the change, so only the empty
    ''' "Syslog" table remains.
    ''' </summary>
    Public Sub LoadHeaders(ByRef dataset As DataSet, ByVal sQLQuery As String, ByVal dSNString As String)

        If [Global].strDatabaseEngine = "Access" Then

            Dim myDataSet As New DataSet
            LoadData(myDataSet, sQLQuery, dSNString, 1)
            If myDataSet.Tables.Contains("Syslog") AndAlso myDataSet.Tables("Syslog").Rows.Count = 1 Then
                myDataSet.Tables("Syslog").Rows(0).Delete()
                myDataSet.AcceptChanges()
            End If
            ' Copy makes a new DataSet, and the ByRef parameter now points to it instead of to the
            ' caller's original object.
            dataset = myDataSet.Copy

        Else
            LoadData(dataset, sQLQuery, dSNString, 0)
        End If

    End Sub

    Public Sub CountEntriesPerTimeUnit(ByVal dSNString As String)

        Dim myFunction As New Threading.WaitCallback(AddressOf ThreadCountEntriesPerTimeUnit)
        Dim myStateinformation(0) As Object

        myStateinformation(0) = dSNString

        Threading.ThreadPool.QueueUserWorkItem(myFunction, myStateinformation)

    End Sub

    ''' <summary>
    ''' Computes new rows per second between two calls from the change in the largest id and the
    ''' change in its syslog_time. The first call reports -1 and an unchanged time reports 0. For
    ''' example, ids 1000 and then 1600, 30 seconds apart, give 20.
    ''' </summary>
    Private Sub ThreadCountEntriesPerTimeUnit(ByVal State As Object)
        Try

            Dim strDSNString As String
            strDSNString = State(0)

            Dim datMaxTimeOld As DateTime
            Dim intMaxID As Int64
            Dim intRowsperTimeUnit As Int64

            ' The ByRef Int64 and DateTime locals are written back from LoadValue's Object
            ' parameter after each call.
            LoadValue(intMaxID, "select max(id) from syslog", strDSNString)

            LoadValue(datMaxTimeOld, "select syslog_time from syslog where id = " & intMaxID, strDSNString)

            If intMaxIDOld <> 0 Then
                If datMaxTimeOld <> dateTimeOld Then
                    Dim myTimeSpan As TimeSpan = datMaxTimeOld.Subtract(dateTimeOld)
                    If myTimeSpan.TotalSeconds <> 0 Then
                        intRowsperTimeUnit = Math.Round((intMaxID - intMaxIDOld) / (datMaxTimeOld.Subtract(dateTimeOld).TotalSeconds), 0)
                    End If
                Else
                    intRowsperTimeUnit = 0
                End If

            Else
                intRowsperTimeUnit = -1
            End If

            ' The sample is saved for the next call. Overlapping calls share these fields and
            ' would mix their samples.
            intMaxIDOld = intMaxID
            dateTimeOld = datMaxTimeOld

            Me.Invoke(New MethodInvokerArgs(AddressOf RaiseValueWaiting), New Object() {New Object() {"CountEntriesPerTimeUnit", intRowsperTimeUnit}})

        Catch ex As Exception
            Exception_Procedure(ex)
        End Try

    End Sub

    ''' <summary>
    ''' -1 turns off every row-limit rewrite, so the statement runs unchanged through Fill and the
    ''' returned data is discarded.
    ''' </summary>
    Public Sub ExecuteCommand(ByVal sQLQuery As String, ByVal dSNString As String)
        Dim myDataSet As New DataSet
        LoadData(myDataSet, sQLQuery, dSNString, -1)
        myDataSet.Dispose()

    End Sub

    Public Sub Cancel()
        ' Puts the calling thread in place of the running batch worker, which stops at its next
        ' check. Thread_Load_Data and Thread_Load_Value keep running.
        Latest_thread_data = System.Threading.Thread.CurrentThread
    End Sub

    Private Sub RaiseRecordWaiting(ByRef data As Object)

        ' Index 0 holds the identifier and index 1 the dataset, as Thread_Load_Batch_Data and
        ' Thread_Load_Data pack them.
        RaiseEvent Record_Waiting(data(0), data(1))

    End Sub

    Private Sub RaiseValueWaiting(ByRef data As Object)

        ' Index 1 holds the value, which is 0 for DBNull or the rate from the counting worker.
        RaiseEvent Value_Waiting(data(0), data(1))

    End Sub

    Private Sub RaiseInterimData(ByRef data As Object)

        RaiseEvent Interim_Data(data(0), data(1))

    End Sub

    Private Sub RaiseStartLoading()

        RaiseEvent Start_Loading()

    End Sub

    Private Sub RaiseStopLoading(ByRef data As Object)

        ' The message is Nothing after a normal end and "Cancel" when the batch worker was
        ' replaced.
        RaiseEvent Stop_Loading(data(0))

    End Sub

    Private Sub RaiseThreadComplete(ByRef data As Object)
        RaiseEvent Thread_Complete(data(0))
    End Sub

    ''' <summary>
    ''' Writes only when DEBUGGING is set, appending to database.log in the current directory. When
    ''' the file is in use, the write is retried up to 100 times, 10 ms apart, with a "Retry: "
    ''' prefix.
    ''' </summary>
    Private Sub WriteToDBPerfLog(ByVal strSQLQuery As String, ByVal intRows As Integer, ByVal strTime As String, Optional ByVal intRetries As Integer = 0)

        If DEBUGGING = True Then
            Try
                Dim filename As String = "database.log"
                ' The file is opened in append mode, so each call adds three lines to the existing
                ' log.
                Dim myWriter As New IO.StreamWriter(filename, True)
                myWriter.WriteLine(DateTime.Now)
                myWriter.WriteLine("SQLQuery: " & strSQLQuery)
                myWriter.WriteLine(intRows & " rows loaded in " & strTime & " ms")
                myWriter.Close()
            Catch ex As Exception
                If (ex.Message.IndexOf("used by another process") <> -1 Or ex.Message.IndexOf("Sharing violation") <> -1) And intRetries < 100 Then
                    Threading.Thread.Sleep(10)
                    ' Each retry adds one more prefix, so the entry written on the third retry
                    ' starts with "Retry: " three times.
                    WriteToDBPerfLog("Retry: " & strSQLQuery, intRows, strTime, intRetries + 1)
                Else
                    Exception_Procedure(ex)
                End If
            End Try
        End If
    End Sub

End Class
