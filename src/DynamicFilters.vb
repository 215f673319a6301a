''' <summary>
''' Keeps a list of named filters and saves it to filters.dat, one line per filter. Each entry is a
''' single tab-separated string of name, code and checked flag. Loading passes each valid line
''' through Add, which enforces unique names and the licensed maximum. Every change ends in Sort,
''' which orders the entries and drops blank ones. GetMenu turns entries into DynamicMenuItem
''' objects. A click on any of them raises the Shared SharedClick event, which this class handles by
''' flipping the stored flag and raising FilterClicked. GetActiveCodes and GetMarkedCount read those
''' flags back.
''' </summary>
Public Class DynamicFilters
    Public Event FilterClicked()
    Public Event FilterMenuChanged()
    ''' <summary>
    ''' Read once when the instance is created; Add refuses to grow the list once it holds this many
    ''' entries.
    ''' </summary>
    Private intMaxEntries As Short = [Global].intLicensedMaxFilters
    ''' <summary>
    ''' Each element has the form name, Tab, code, Tab, "True" or "False"; the array is Nothing when
    ''' there are no filters.
    ''' </summary>
    Private strFilters() As String

    Public Sub New()
        Try
            ' Because SharedClick is Shared, this handler receives clicks from every
            ' DynamicMenuItem, including items built by other instances of this class.
            AddHandler DynamicMenuItem.SharedClick, AddressOf RaiseMenuItemClickedEvent
            LoadFiltersFromFile()
        Catch ex As Exception
            ExceptionProcedure("DynamicFilters, New", ex)
        End Try
    End Sub

    Public Sub LoadFiltersFromFile()
        Dim strFilename As String = "filters.dat"

        If IO.File.Exists(strFilename) Then
            Dim sr As New IO.StreamReader(strFilename)
            Dim ReadLine As String
            Try
                ReadLine = sr.ReadLine
                Do
                    If ReadLine Is Nothing = False Then
                        ' A line with an empty field is skipped without notice. The third field is
                        ' a string passed to a Boolean parameter, so text that won't convert to
                        ' Boolean ends loading through the general error branch below.
                        If IntegrityCheck(ReadLine) Then
                            Add(ReadLine.Split(ControlChars.Tab)(0), _
                                ReadLine.Split(ControlChars.Tab)(1), ReadLine.Split(ControlChars.Tab)(2), False)
                        End If
                    Else
                        Exit Do
                    End If
                    ReadLine = sr.ReadLine
                Loop
                sr.Close()
                Sort()
            Catch ex As Exception
                ' Add throws this once the licensed count is reached, and the remaining lines are
                ' not read. filters.dat is first copied over any older filters.bak, so the copy
                ' still holds every line after SaveFiltersToFile rewrites filters.dat from the
                ' shorter list in memory.
                If ex.Message = "Licence limit reached error!" Then
                    sr.Close()
                    If IO.File.Exists("filters.bak") Then IO.File.Delete("filters.bak")
                    IO.File.Copy("filters.dat", "filters.bak")
                    Sort()
                ElseIf ex.Message = "Name exists error!" Then
                    sr.Close()
                Else
                    ExceptionProcedure("DynamicFilters, LoadFiltersFromFile", ex)
                    sr.Close()
                End If
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the first three tab-separated fields are non-empty. For example, "A"
    ''' Tab "x" Tab "True" passes, while "A" Tab Tab "True" fails. A line with fewer than three
    ''' fields throws IndexOutOfRangeException, which is caught and returned as False.
    ''' </summary>
    Private Function IntegrityCheck(ByVal strReadLine As String) As Boolean
        Try
            IntegrityCheck = True
            If strReadLine.Split(ControlChars.Tab)(0) = "" Then IntegrityCheck = False
            If strReadLine.Split(ControlChars.Tab)(1) = "" Then IntegrityCheck = False
            If strReadLine.Split(ControlChars.Tab)(2) = "" Then IntegrityCheck = False
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Sub SaveFiltersToFile()
        Dim strFilename As String = "filters.dat"
        Dim I As Short
        Dim sw As IO.StreamWriter
        Try
            ' The old file is deleted first, so if there are no filters in memory, no filters.dat
            ' remains afterwards.
            If IO.File.Exists(strFilename) Then IO.File.Delete(strFilename)
            If strFilters Is Nothing = False Then
                sw = New IO.StreamWriter(strFilename)
                For I = 0 To strFilters.Length - 1
                    sw.WriteLine(strFilters(I))
                Next
                sw.Close()
            End If
        Catch ex As Exception
            ExceptionProcedure("DynamicFilters, SaveFiltersToFile", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Throws "Name exists error!" for a duplicate name unless booForcedOverwrite is set, and
    ''' "Licence limit reached error!" when the list is full. LoadFiltersFromFile compares these
    ''' exact texts. Other errors are reported and not rethrown.
    ''' </summary>
    Public Sub Add(ByVal strFilterName As String, ByVal strFilterCode As String, _
        ByVal booFilterChecked As Boolean, ByVal booForcedOverwrite As Boolean)

        Try
            If strFilters Is Nothing Then
                ReDim strFilters(0)
            Else
                If Me.Find(strFilterName) <> -1 Then
                    If booForcedOverwrite Then
                        ' An overwrite is a Delete followed by a plain Add, so the count is
                        ' unchanged and FilterMenuChanged is raised twice.
                        Me.Delete(strFilterName)
                        Me.Add(strFilterName, strFilterCode, booFilterChecked, False)
                        Exit Sub
                    Else
                        Throw New Exception("Name exists error!")
                    End If
                ElseIf strFilters.Length >= intMaxEntries Then
                    Throw New Exception("Licence limit reached error!")
                Else
                    ReDim Preserve strFilters(strFilters.Length)
                End If
            End If
            ' The Boolean concatenates as "True" or "False", which GetMenu, GetActiveCodes and
            ' GetMarkedCount convert back with CType.
            strFilters(strFilters.Length - 1) = strFilterName & ControlChars.Tab & strFilterCode & ControlChars.Tab & booFilterChecked
            Sort()
            RaiseEvent FilterMenuChanged()
        Catch ex As Exception
            If ex.Message = "Name exists error!" Or ex.Message = "Licence limit reached error!" Then
                Throw ex
            Else
                ExceptionProcedure("DynamicFilters, Add", ex)
            End If
        End Try
    End Sub

    Public Sub Delete(ByVal strFilterName As String)
        Try
            ' The entry is blanked rather than removed, and Sort then drops the blank. An unknown
            ' name leaves the list unchanged but still raises FilterMenuChanged.
            If Me.Find(strFilterName) <> -1 Then strFilters(Me.Find(strFilterName)) = ""
            Sort()
            RaiseEvent FilterMenuChanged()
        Catch ex As Exception
            ExceptionProcedure("DynamicFilters, Delete", ex)
        End Try
    End Sub

    Public Function GetCode(ByVal strFilterName As String) As String
        Dim I As Short = Me.Find(strFilterName)
        If I <> -1 Then
            Return strFilters(I).Split(ControlChars.Tab)(1)
        Else
            Return ""
        End If
    End Function

    Public Sub GetListOfFilters(ByRef strFilterArray() As String)
        If strFilters Is Nothing = False Then
            ReDim strFilterArray(strFilters.Length - 1)
            For I As Short = 0 To strFilters.Length - 1
                strFilterArray(I) = strFilters(I).Split(ControlChars.Tab)(0)
            Next
        Else
            strFilterArray = Nothing
        End If
    End Sub

    Public Sub GetMenu(ByRef menFilterMenuArray() As DynamicMenuItem)
        Dim I As Short
        Try
            If strFilters Is Nothing = False Then
                ReDim menFilterMenuArray(strFilters.Length - 1)
                For I = 0 To strFilters.Length - 1
                    menFilterMenuArray(I) = New DynamicMenuItem
                    menFilterMenuArray(I).Text = strFilters(I).Split(ControlChars.Tab)(0)
                    menFilterMenuArray(I).Checked = CType(strFilters(I).Split(ControlChars.Tab)(2), Boolean)
                Next
            Else
                menFilterMenuArray = Nothing
            End If
        Catch ex As Exception
            ExceptionProcedure("DynamicFilters, GetMenu", ex)
        End Try
    End Sub

    ''' <summary>
    ''' For example, with codes A and B checked this returns " (A) and (B) and", leaving the
    ''' trailing " and" to the caller. With none checked, the String result stays Nothing.
    ''' </summary>
    Public Function GetActiveCodes() As String
        If Not strFilters Is Nothing Then
            For I As Short = 0 To strFilters.Length - 1
                If CType(strFilters(I).Split(ControlChars.Tab)(2), Boolean) = True Then
                    GetActiveCodes = GetActiveCodes & " (" & strFilters(I).Split(ControlChars.Tab)(1) & ") and"
                End If
            Next
        End If
    End Function

    Public Function GetMarkedCount() As Short
        If Not strFilters Is Nothing Then
            GetMarkedCount = 0
            For I As Short = 0 To strFilters.Length - 1
                If CType(strFilters(I).Split(ControlChars.Tab)(2), Boolean) = True Then
                    GetMarkedCount = CType(GetMarkedCount + 1, Short)
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Empty strings sort first, so blanks left by Delete collect at index 0. Each pass copies
    ''' elements 1 onward into a shorter array and recurses until the first element is non-blank.
    ''' For example, a list of just one blank string becomes a length-0 array, and the recursive
    ''' call turns that into Nothing.
    ''' </summary>
    Private Sub Sort()
        If Not strFilters Is Nothing Then
            If strFilters.Length = 0 Then
                strFilters = Nothing
            Else
                Array.Sort(strFilters)
                If strFilters(0) = "" Then
                    Dim ar1() As Object
                    ReDim ar1(strFilters.Length - 2)
                    Dim I As Short
                    For I = 1 To strFilters.Length - 1
                        ar1(I - 1) = strFilters(I)
                    Next
                    ReDim strFilters(ar1.Length - 1)
                    ar1.CopyTo(strFilters, 0)
                    Sort()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Finds the entry by the menu item's text, which GetMenu set to the filter name, and rewrites
    ''' it with the flag inverted. The item has already flipped its own Checked in OnClick, so menu
    ''' and list stay in step.
    ''' </summary>
    Private Sub RaiseMenuItemClickedEvent(ByVal strMenuItemName As String)
        Try
            Dim I As Short = Me.Find(strMenuItemName)
            Dim varOldValue As Boolean = CType(Me.strFilters(I).Split(ControlChars.Tab)(2), Boolean)
            strFilters(I) = Me.strFilters(I).Split(ControlChars.Tab)(0) & ControlChars.Tab & _
                Me.strFilters(I).Split(ControlChars.Tab)(1) & ControlChars.Tab & (Not varOldValue)
            RaiseEvent FilterClicked()
        Catch ex As Exception
            ExceptionProcedure("DynamicFilters, RaiseMenuItemClickedEvent", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Linear search on the name field; returns the first matching index, or -1 when the list is
    ''' Nothing, empty or has no match.
    ''' </summary>
    Private Function Find(ByVal strFilterName) As Short
        Try
            If Not strFilters Is Nothing Then
                If strFilters.Length <> 0 Then
                    Dim I As Short = -1
                    Do
                        I += 1
                    Loop Until strFilterName = strFilters(I).Split(ControlChars.Tab)(0) Or I = strFilters.Length - 1
                    If Not strFilterName = strFilters(I).Split(ControlChars.Tab)(0) Then I = -1
                    Find = I
                Else
                    Return -1
                End If
            Else
                Return -1
            End If
        Catch ex As Exception
            ExceptionProcedure("DynamicFilters, Find", ex)
        End Try
    End Function

    Public Class DynamicMenuItem : Inherits Windows.Forms.MenuItem
        Public Shared Event SharedClick(ByVal strMenuItemName As String)

        Protected Overrides Sub OnClick(ByVal e As System.EventArgs)
            MyBase.OnClick(e)
            ' The item toggles its own check mark before reporting the click, so the menu reflects
            ' the change without being rebuilt.
            Me.Checked = Not Me.Checked
            RaiseEvent SharedClick(Me.Text)
        End Sub

    End Class
    

    Private Sub ExceptionProcedure(ByVal strProcedure As String, ByVal ex As Exception)
        Exception_Procedure(ex)
    End Sub

End Class
