' Shows syslog records in a list view that is filled from a background thread. AddData flattens
' the first table of a DataSet into one delimited string per row and queues it. A background
' thread polls every 200 ms and, when rows are waiting or a clear was requested, runs
' AddQueuedData on the UI thread through Invoke. That pass turns each string into a row with
' translated facility and severity, severity colours and an icon, trims the list to RowBuffer,
' sorts it by numeric ID with the largest first, and reapplies column visibility. Column widths
' are read from Main_Program.Global when the columns are built and written back there on disposal.
Imports System.Threading
Public Class SyslogListView
    Inherits ListView
    ''' <summary>
    ''' Raised from WndProc for two window message codes, before the base control handles that
    ''' message, so handlers run ahead of the list's own response to it.
    ''' </summary>
    Public Event Scroll(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Any exception here, including one thrown by a Scroll handler, is swallowed rather than
    ''' passed on to the message loop.
    ''' </summary>
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        Try
            Select m.Msg
                Case 277, 522
                    RaiseEvent Scroll(Me, New System.EventArgs)
            End Select
            MyBase.WndProc(m)

        Catch ex As Exception
            'do nothing
        End Try
    End Sub

    ''' <summary>
    ''' Most rows kept while real-time update is on; CheckForBuffer removes rows beyond this count.
    ''' </summary>
    Public RowBuffer As Integer = 2000
    Public threadUpdate As Threading.Thread
    ''' <summary>
    ''' Set by AddQueuedData after a batch so the reader thread's next wait is 1000 ms instead of
    ''' 200 ms; the thread then clears it.
    ''' </summary>
    Public Busy As Boolean = False
    Public imageList As New System.Windows.Forms.ImageList
    ''' <summary>
    ''' Scratch stack used only inside AddQueuedData to collect one batch of items; it is emptied at
    ''' the end of each batch.
    ''' </summary>
    Private lstItems As New Stack
    ''' <summary>
    ''' Holds one Chr(5)-joined string per record, filled by AddData and drained by AddQueuedData on
    ''' the UI thread.
    ''' </summary>
    Public queueData As New Queue

    Public Sub New()
        Me.FullRowSelect = True
        Me.Sorting = SortOrder.Descending
        ' Double buffering cuts flicker while large batches are added and sorted.
        Me.SetStyle(System.Windows.Forms.ControlStyles.DoubleBuffer, True)
        Me.UpdateStyles()
        Me.ListViewItemSorter = New CustomSorter()
        ' Images are loaded in the order information, warning, error, which gives the indexes 0, 1
        ' and 2 that ColorRow assigns.
        Me.AddImagesToList()
        Me.SmallImageList = Me.imageList
        Me.AddColumns()
        ' The reader thread starts here and runs until the control is disposed; as a background
        ' thread it does not keep the process alive.
        threadUpdate = New System.Threading.Thread(AddressOf AddDataThread)
        threadUpdate.IsBackground = True
        threadUpdate.Start()
        threadUpdate.Name = "ThreadUpdate"
        Me.imageList.TransparentColor = Color.White
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Widths are saved before the base dispose runs, while the columns still exist, so
        ' AddColumns in the next list restores them; a column hidden by UpdateColumnWidth is saved
        ' as width 0.
        Main_Program.[Global].intColumnWidthID = Me.Columns(0).Width
        Main_Program.[Global].intColumnWidthSyslogTime = Me.Columns(1).Width
        Main_Program.[Global].intColumnWidthHostTime = Me.Columns(2).Width
        Main_Program.[Global].intColumnWidthFacility = Me.Columns(3).Width
        Main_Program.[Global].intColumnWidthSeverity = Me.Columns(4).Width
        Main_Program.[Global].intColumnWidthSyslogHost = Me.Columns(5).Width
        Main_Program.[Global].intColumnWidthHost = Me.Columns(6).Width
        Main_Program.[Global].intColumnWidthProcess = Me.Columns(7).Width
        Main_Program.[Global].intColumnWidthMessage = Me.Columns(8).Width
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Each image is read from a resource embedded in the running assembly, so these names must
    ''' match the embedded file names exactly.
    ''' </summary>
    Private Sub AddImagesToList()
        Dim objImage As Bitmap

        objImage = Bitmap.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SyslogView.information_icon.gif"))
        Me.imageList.Images.Add(objImage)
        objImage = Bitmap.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SyslogView.warning_icon.gif"))
        Me.imageList.Images.Add(objImage)
        objImage = Bitmap.FromStream(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("SyslogView.error_icon.gif"))
        Me.imageList.Images.Add(objImage)

        objImage = Nothing
    End Sub

    ''' <summary>
    ''' Applies the show flags from Main_Program.Global to columns 0 to 8: a hidden column gets
    ''' width 0, and a shown one is sized to its content (width -1) when automatic width is on, or
    ''' otherwise keeps the width it already has.
    ''' </summary>
    Public Sub UpdateColumnWidth()
        If Main_Program.[Global].booShowID = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(0).Width = -1
            Else
                ' Reassigning the current width keeps a user-resized or restored width, so a
                ' column that was earlier set to 0 stays at 0 until automatic width is used.
                Me.Columns(0).Width = Me.Columns(0).Width
            End If
        Else
            Me.Columns(0).Width = 0
        End If
        If Main_Program.[Global].booShowSyslogTime = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(1).Width = -1
            Else
                Me.Columns(1).Width = Me.Columns(1).Width
            End If
        Else
            Me.Columns(1).Width = 0
        End If
        If Main_Program.[Global].booShowHostTime = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(2).Width = -1
            Else
                Me.Columns(2).Width = Me.Columns(2).Width
            End If
        Else
            Me.Columns(2).Width = 0
        End If
        If Main_Program.[Global].booShowFacility = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(3).Width = -1
            Else
                Me.Columns(3).Width = Me.Columns(3).Width
            End If
        Else
            Me.Columns(3).Width = 0
        End If
        If Main_Program.[Global].booShowSeverity = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(4).Width = -1
            Else
                Me.Columns(4).Width = Me.Columns(4).Width
            End If
        Else
            Me.Columns(4).Width = 0
        End If
        If Main_Program.[Global].booShowSyslogHost = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(5).Width = -1
            Else
                Me.Columns(5).Width = Me.Columns(5).Width
            End If
        Else
            Me.Columns(5).Width = 0
        End If
        If Main_Program.[Global].booShowHost = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(6).Width = -1
            Else
                Me.Columns(6).Width = Me.Columns(6).Width
            End If
        Else
            Me.Columns(6).Width = 0
        End If
        If Main_Program.[Global].booShowProcess = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(7).Width = -1
            Else
                Me.Columns(7).Width = Me.Columns(7).Width
            End If
        Else
            Me.Columns(7).Width = 0
        End If
        If Main_Program.[Global].booShowMessage = True Then
            If Main_Program.[Global].booSetAutoColumnWidth = True Then
                Me.Columns(8).Width = -1
            Else
                Me.Columns(8).Width = Me.Columns(8).Width
            End If
        Else
            Me.Columns(8).Width = 0
        End If
    End Sub

    ''' <summary>
    ''' When set, the next pass of the reader thread clears all rows before adding queued ones, even
    ''' if the queue is empty.
    ''' </summary>
    Public booCancel As Boolean

    ''' <summary>
    ''' Only the first table is read, and AddQueuedData splits each string by position, so the query
    ''' must supply at least nine columns in the order ID, facility, severity, syslog time, syslog
    ''' host, host time, host, process, message.
    ''' </summary>
    Public Sub AddData(ByRef dataSet As DataSet)
        Dim strRow As String
        Dim iRecord, iField As Integer
        For iRecord = 0 To dataSet.Tables(0).Rows.Count - 1
            For iField = 0 To dataSet.Tables(0).Columns.Count - 1
                ' strRow starts as Nothing, which the & operator treats as an empty string; each
                ' field is followed by Chr(5), so fields 12, 1 and 6 give "12", Chr(5), "1",
                ' Chr(5), "6", Chr(5) before the trim.
                strRow = strRow & dataSet.Tables(0).Rows(iRecord).Item(iField) & Chr(5)
            Next
            ' Removes the separator left after the last field, and only that one, so empty
            ' trailing fields such as an empty message keep their place.
            strRow = strRow.Remove(strRow.Length - 1)
            Me.queueData.Enqueue(strRow)
            strRow = Nothing
        Next
    End Sub

    ''' <summary>
    ''' Runs for the life of the control on its own thread; it never touches rows itself but hands
    ''' each pass to the UI thread.
    ''' </summary>
    Private Sub AddDataThread()
        Try
            Do
                ' The rows are added on the thread that owns the list, once it has a window.
                If Me.IsHandleCreated And (Me.booCancel Or Me.queueData.Count <> 0) Then
                    ' Invoke blocks this thread until AddQueuedData finishes on the UI thread, so
                    ' two passes never overlap.
                    Me.Invoke(New MethodInvoker(AddressOf AddQueuedData))
                End If

                If Me.Busy = True Then
                    Threading.Thread.Sleep(1000)
                    Me.Busy = False
                Else
                    Threading.Thread.Sleep(200)
                End If

            Loop Until Me.IsDisposed
        Catch ex As ThreadAbortException
            ' Mono aborts this background thread when the program ends; that is no error.
        Catch ex As Exception
            ' Any other failure is shown in a message box and ends the thread, after which no
            ' further rows are added.
            MsgBox(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Runs only on the UI thread, through Invoke from AddDataThread.
    ''' </summary>
    Private Sub AddQueuedData()
        Dim i As Integer = 0
        If Me.booCancel = True Then
            Me.booCancel = False
            Me.Items.Clear()
        End If

        If Me.queueData.Count <> 0 Then
            If Me.booCancel = True Then
                Me.booCancel = False
                Me.Items.Clear()
            End If
            Dim lstItem As ListViewItem
            Me.Busy = True
            Dim strRowData() As String

            ' The upper bound is read once, so rows queued while this loop runs wait for the next
            ' pass.
            For i = 0 To Me.queueData.Count - 1
                ' Splitting by Chr(5) restores the field positions AddData wrote; the subitems
                ' below reorder them into the column order ID, syslog time, time, facility,
                ' severity, syslog host, host, process, message.
                strRowData = Me.queueData.Dequeue.split(Chr(5))
                lstItem = New ListViewItem(strRowData(0))
                lstItem.SubItems.Add(strRowData(3))
                lstItem.SubItems.Add(strRowData(5))
                lstItem.SubItems.Add(TranslateFacility(strRowData(1)))
                lstItem.SubItems.Add(TranslateSeverity(strRowData(2)))
                lstItem.SubItems.Add(strRowData(4))
                lstItem.SubItems.Add(strRowData(6))
                lstItem.SubItems.Add(strRowData(7))
                lstItem.SubItems.Add(ManipulateMessage(strRowData(8)))
                ColorRow(strRowData(2), lstItem)
                lstItems.Push(lstItem)
                lstItem = Nothing
            Next i

            ' Stack.CopyTo writes items in pop order, so the array holds the batch last-pushed
            ' first; Sort below sets the final order.
            Dim lvItems(lstItems.Count - 1) As ListViewItem
            lstItems.CopyTo(lvItems, 0)
            Me.Items.AddRange(lvItems)
            lvItems = Nothing
            lstItems.Clear()

            ' Trimming runs before Sort, so the rows removed are the last ones in the list's order
            ' at that moment.
            CheckForBuffer()
            Me.Sort()
            UpdateColumnWidth()
            ' When a focus ID is set, every row whose ID text equals it is selected and scrolled
            ' into view after each batch.
            If Main_Program.[Global].intFocusID <> Nothing Then
                For i = 0 To Me.Items.Count - 1
                    If Me.Items(i).Text = Main_Program.[Global].intFocusID.ToString Then
                        Me.Items(i).Selected = True
                        Me.Items(i).EnsureVisible()
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' After Sort, row 0 holds the largest ID; with no rows the function reaches its end without
    ''' Return and yields 0, the default for Long.
    ''' </summary>
    Public Function GetLatestPost() As Long
        If Me.Items.Count <> 0 Then
            Return Long.Parse(Me.Items(0).Text)
        End If
    End Function

    ''' <summary>
    ''' Maps the facility code from field 1 to a label; codes 4 and 10 both give "Security", 9 and
    ''' 15 both give "Clock", and anything outside 0 to 23, such as "24" or "", gives "Error".
    ''' </summary>
    Private Function TranslateFacility(ByRef strFacility As String) As String
        If Not strFacility.GetType Is System.Type.GetType("System.DBNull") Then
            Select Case strFacility
                Case "0"
                    Return "Kernel"
                Case "1"
                    Return "User"
                Case "2"
                    Return "Mail"
                Case "3"
                    Return "System"
                Case "4"
                    Return "Security"
                Case "5"
                    Return "Syslogd"
                Case "6"
                    Return "Printer"
                Case "7"
                    Return "Network"
                Case "8"
                    Return "UUCP"
                Case "9"
                    Return "Clock"
                Case "10"
                    Return "Security"
                Case "11"
                    Return "FTP"
                Case "12"
                    Return "NTP"
                Case "13"
                    Return "Log(audit)"
                Case "14"
                    Return "Log(alert)"
                Case "15"
                    Return "Clock"
                Case "16"
                    Return "local0"
                Case "17"
                    Return "local1"
                Case "18"
                    Return "local2"
                Case "19"
                    Return "local3"
                Case "20"
                    Return "local4"
                Case "21"
                    Return "local5"
                Case "22"
                    Return "local6"
                Case "23"
                    Return "Application"
                Case Else
                    Return "Error"
            End Select
        End If
    End Function

    ''' <summary>
    ''' Codes 0 to 7 map to names; any other code also gives "Error", the same text as code 3.
    ''' </summary>
    Private Function TranslateSeverity(ByRef strSeverity As String) As String
        If Not strSeverity.GetType Is System.Type.GetType("System.DBNull") Then
            Select Case strSeverity
                Case "0"
                    Return "Emergency"
                Case "1"
                    Return "Alert"
                Case "2"
                    Return "Critical"
                Case "3"
                    Return "Error"
                Case "4"
                    Return "Warning"
                Case "5"
                    Return "Notice"
                Case "6"
                    Return "Information"
                Case "7"
                    Return "Debug"
                Case Else
                    Return "Error"
            End Select
        End If
    End Function

    ''' <summary>
    ''' Replaces each character with code 127 by code 160, then for messages over 260 characters
    ''' inserts "..." after the first 256 without removing the rest: a 300-character message becomes
    ''' 303 characters with the ellipsis at position 256, while one of 257 to 260 characters is left
    ''' as it is.
    ''' </summary>
    Private Function ManipulateMessage(ByRef strMessage As String) As String
        If Not strMessage.GetType Is System.Type.GetType("System.DBNull") Then
            ManipulateMessage = strMessage.Replace(Chr(127), Chr(160))
            If ManipulateMessage.Length > 260 Then
                ManipulateMessage = ManipulateMessage.Insert(256, "...")
            End If
            Return ManipulateMessage
        End If
    End Function

    ''' <summary>
    ''' Takes the raw severity code, the same field 2 value TranslateSeverity receives; colours are
    ''' read from Main_Program.Global on each call, so changed colours apply only to rows added
    ''' afterwards.
    ''' </summary>
    Private Sub ColorRow(ByRef strSeverity As String, ByRef lstItem As ListViewItem)
        If Not strSeverity.GetType Is System.Type.GetType("System.DBNull") Then
            ' Severities 0 to 3 use the error icon, 4 and 5 the warning icon, and 6 and 7 the
            ' information icon; unknown codes keep the default colours and no icon.
            Select Case strSeverity
                Case "0", "1"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 2
                    End If
                    ' Severities 0 and 1 take the emergency colours.
                    lstItem.BackColor = Main_Program.[Global].colEmergencyBackColor
                    lstItem.ForeColor = Main_Program.[Global].colEmergencyForeColor
                Case "2"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 2
                    End If
                    lstItem.BackColor = Main_Program.[Global].colCriticalBackColor
                    lstItem.ForeColor = Main_Program.[Global].colCriticalForeColor
                Case "3"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 2
                    End If
                    lstItem.BackColor = Main_Program.[Global].colErrorBackColor
                    lstItem.ForeColor = Main_Program.[Global].colErrorForeColor
                Case "4"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 1
                    End If
                    lstItem.BackColor = Main_Program.[Global].colWarningBackColor
                    lstItem.ForeColor = Main_Program.[Global].colWarningForeColor
                Case "5"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 1
                    End If
                    lstItem.BackColor = Main_Program.[Global].colNoticeBackColor
                    lstItem.ForeColor = Main_Program.[Global].colNoticeForeColor
                Case "6"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 0
                    End If
                    lstItem.BackColor = Main_Program.[Global].colInformationBackColor
                    lstItem.ForeColor = Main_Program.[Global].colInformationForeColor
                Case "7"
                    If Main_Program.[Global].booShowIcons = True Then
                        lstItem.ImageIndex = 0
                    End If
                    lstItem.BackColor = Main_Program.[Global].colDebugBackColor
                    lstItem.ForeColor = Main_Program.[Global].colDebugForeColor
            End Select
        End If
    End Sub

    Private Sub CheckForBuffer()
        ' Rows are removed only while real-time update is on, one surplus row per pass; 2,500 rows
        ' with a buffer of 2,000 means 500 passes.
        If Me.Items.Count <> Nothing Then
            While Me.Items.Count > Me.RowBuffer And Main_Program.[Global].booRealTimeUpdate = True
                ' Each pass drops the row at the end of the current order; the If above compares
                ' the count with Nothing, which is zero, so an empty list skips the loop.
                Me.Items(Me.Items.Count - 1).Remove()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Builds columns 0 to 8 in the order the subitems are added in AddQueuedData;
    ''' UpdateColumnWidth and Dispose address them by these indexes.
    ''' </summary>
    Private Sub AddColumns()
        Me.BeginUpdate()
        Me.Columns.Add("ID", -1, System.Windows.Forms.HorizontalAlignment.Left)
        ' Each column is created with width -1 and then given the width stored in
        ' Main_Program.Global.
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthID
        Me.Columns.Add("Syslog Time", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthSyslogTime
        Me.Columns.Add("Time", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthHostTime
        Me.Columns.Add("Facility", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthFacility
        Me.Columns.Add("Severity", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthSeverity
        Me.Columns.Add("Syslog Host", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthSyslogHost
        Me.Columns.Add("Host", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthHost
        Me.Columns.Add("Process", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthProcess
        Me.Columns.Add("Message", -1, System.Windows.Forms.HorizontalAlignment.Left)
        Me.Columns(Me.Columns.Count - 1).Width = Main_Program.[Global].intColumnWidthMessage
        Me.EndUpdate()
    End Sub

    ''' <summary>
    ''' Orders rows by the number in their ID text, largest first; it is used whenever Sort runs.
    ''' </summary>
    Private Class CustomSorter
        Implements IComparer

        Public Sub New()
            'leave empty
        End Sub

        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer.Compare

            Try
                Dim xItem As ListViewItem = CType(x, ListViewItem)
                Dim yItem As ListViewItem = CType(y, ListViewItem)

                ' Numeric comparison puts "10" before "9", where text order would put "9" first;
                ' returning -1 when x is larger is what makes the order descending.
                If Long.Parse(xItem.Text) > Long.Parse(yItem.Text) Then
                    Return -1
                ElseIf Long.Parse(xItem.Text) < Long.Parse(yItem.Text) Then
                    Return 1
                ElseIf Long.Parse(xItem.Text) = Long.Parse(yItem.Text) Then
                    Return 0
                End If

                Return 0
            Catch ex As Exception
                ' A row whose ID text is not a valid Long compares equal to every other row
                ' instead of making the sort fail.
                Return 0
            End Try

        End Function

    End Class

End Class
