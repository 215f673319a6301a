Option Explicit On
Imports System.Data.Odbc
Imports Microsoft.Win32
Imports System.IO
Imports SyslogView.Main_Program
Imports SyslogView.CalculateLicence

Public Class Log_In_Form

    ''' <summary>
    ''' Restores the previous session's choices from the [Global] settings and fills the DSN list.
    ''' Setting a radio button's Checked below can fire its CheckedChanged handler.
    ''' RadioButtonAccess_CheckedChanged blanks both credential boxes, so a username or password
    ''' filled in just before it can be wiped when Access mode is picked.
    ''' </summary>
    Private Sub Log_In_Form_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim strDataSources() As String

        Me.SuspendLayout()

        WriteToLog("start Log_In_Form_Load")
        ' 392x265 is the collapsed size. ButtonOptions_Click switches between this and 392x352, so
        ' the form opens with the options area hidden.
        Me.Size = New System.Drawing.Size(392, 265)

        ' The array is passed ByRef and stays Nothing when no DSN is found, so the Nothing test
        ' below is needed before AddRange.
        Call GetODBCConnections(strDataSources)

        If strDataSources IsNot Nothing Then
            ComboBoxODBCDatabase.Items.AddRange(strDataSources)
        End If

        ' A non-zero item count converts to True, so an empty list leaves the combo text
        ' untouched.
        If ComboBoxODBCDatabase.Items.Count Then
            ' Only a default pick. It is overwritten a few lines down by the saved
            ' [Global].strODBCPath, even when that is empty.
            ComboBoxODBCDatabase.Text = ComboBoxODBCDatabase.Items(0)
        End If

        TextBoxUsername.Text = [Global].strUserId   'sets the username

        'Checks if the password is to be saved
        If [Global].strUserPassword <> Nothing Then
            ' The stored password is encrypted by DESEncrypt in Login with the same key. It is
            ' decrypted here only when something was saved.
            TextBoxPassword.Text = DESDecrypt([Global].strUserPassword, Globals.ENCRYPTION_KEY)
        Else : TextBoxPassword.Text = Nothing ' Sets the password
        End If

        CheckBoxLogRememberPassword.Checked = [Global].booSavePassword ' sets the checkbox for the AutoLogin


        TextBoxAccessDatabase.Text = [Global].strMSAccessPath
        ComboBoxODBCDatabase.Text = [Global].strODBCPath

        ' A saved Access path is what selects Access mode. Login empties strMSAccessPath whenever
        ' ODBC was used, so an empty path means ODBC.
        If [Global].strMSAccessPath <> Nothing Then
            RadioButtonAccess.Checked = True
        Else : RadioButtonODBC.Checked = True
        End If

        ' Only these three edition codes change the label. Any other value leaves LabelVersion
        ' with its designer text.
        If [Global].strLicensedEdition = "TRI" Then
            LabelVersion.Text = "Trial Version"
        End If

        If [Global].strLicensedEdition = "SBE" Then
            LabelVersion.Text = "Small Business Edition"
        End If

        If [Global].strLicensedEdition = "ENT" Then
            LabelVersion.Text = "Enterprise Edition"
        End If

        Me.ResumeLayout()
        WriteToLog("end Log_In_Form_Load")
    End Sub

    Private Sub Log_In_Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        WriteToLog("start Log_In_Form_Activated")

        ' The password box gets focus only when it can be typed into and no saved password is
        ' expected. Otherwise Enter on the login button logs straight in.
        If TextBoxPassword.Enabled = True And CheckBoxLogRememberPassword.Checked = False Then
            'Set focus to the password textbox
            TextBoxPassword.Focus()
        Else
            'Set focus to the OK button
            ButtonLogin.Focus()
        End If

        WriteToLog("end Log_In_Form_Activated")
    End Sub

    Private Sub ButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonLogin.Click
        Call Login()
    End Sub

    Private Sub Enter_Press_Password(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxPassword.KeyDown
        ' Enter in either text box runs the same Login as clicking the button, so both key
        ' handlers must stay in step with ButtonLogin_Click.
        If e.KeyValue = Keys.Enter Then
            Call Login()
        End If
    End Sub

    Private Sub Enter_Press_Username(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles TextBoxUsername.KeyDown
        If e.KeyValue = Keys.Enter Then
            Call Login()
        End If
    End Sub


    ''' <summary>
    ''' The handler does not read Checked, so it runs when Access mode is switched on and also when
    ''' it is switched off. Each time it clears the typed username and password.
    ''' </summary>
    Private Sub RadioButtonAccess_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonAccess.CheckedChanged


        WriteToLog("start RadioButtonAccess_CheckedChanged")
        TextBoxUsername.Enabled = False
        TextBoxPassword.Enabled = False
        ComboBoxODBCDatabase.Enabled = False
        TextBoxAccessDatabase.Enabled = True
        TextBoxUsername.Text = Nothing
        TextBoxPassword.Text = Nothing
        WriteToLog("end RadioButtonAccess_CheckedChanged")
    End Sub

    ''' <summary>
    ''' This handler only re-enables the boxes. It does not bring back text that the Access handler
    ''' cleared.
    ''' </summary>
    Private Sub RadioButtonODBC_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButtonODBC.CheckedChanged
        WriteToLog("start RadioButtonODBC_CheckedChanged")
        TextBoxUsername.Enabled = True
        TextBoxPassword.Enabled = True
        ComboBoxODBCDatabase.Enabled = True
        TextBoxAccessDatabase.Enabled = False
        WriteToLog("end RadioButtonODBC_CheckedChanged")
    End Sub

    Private Sub ButtonOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOptions.Click
        WriteToLog("start ButtonOptions_Click")

        ' The button caption doubles as the expanded/collapsed flag. Changing the caption text in
        ' one place without the other breaks the toggle.
        If ButtonOptions.Text = "Options >>" Then
            Me.Size = New System.Drawing.Size(392, 352)
            ButtonOptions.Text = "Options <<"
        Else
            Me.Size = New System.Drawing.Size(392, 265)
            ButtonOptions.Text = "Options >>"
        End If

        WriteToLog("end ButtonOptions_Click")
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Cancel leaves strDSNString empty. A successful Login leaves it holding the connection
        ' string it tested.
        [Global].strDSNString = ""
        Me.Close()
    End Sub

    ''' <summary>
    ''' Picking a DSN forces ODBC mode, so the chosen entry is the one Login uses.
    ''' </summary>
    Private Sub ComboBoxODBCDatabase_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxODBCDatabase.SelectedIndexChanged
        RadioButtonODBC.Checked = True
        ButtonLogin.Focus()
    End Sub

    Private Sub ComboBoxODBCDatabase_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxODBCDatabase.Click
        RadioButtonODBC.Checked = True
        ' A click anywhere on the combo opens the list and switches to ODBC mode in one step.
        ComboBoxODBCDatabase.DroppedDown = True
        Me.Cursor = Cursors.Default
    End Sub

    Private Sub ButtonAccessDatabase_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAccessDatabase.Click
        WriteToLog("start ButtonAccessDatabase_Click")
        'Sets the radiobutton to choose an access database
        RadioButtonAccess.Checked = True

        ' The dialog starts in the program's current directory and shows .mdb files first.
        ' AddExtension appends .mdb to a typed name that has no extension.
        With OpenFileDialog1
            .CheckPathExists = True
            .DefaultExt = "mdb"
            .InitialDirectory = [Global].strCurrentDirectory
            .Filter = "Microsoft Access Database (*.mdb)|*.mdb|All Files (*.*)|*.*"
            .AddExtension = True
            .ShowHelp = False
            .Title = "  Select File To Open..."
        End With

        'Initializes the open dialog and displays it; Cancel keeps the previous path
        If OpenFileDialog1.ShowDialog() = DialogResult.OK Then TextBoxAccessDatabase.Text = OpenFileDialog1.FileName

        'Set focus to OK button
        ButtonLogin.Focus()

        WriteToLog("end ButtonAccessDatabase_Click")
    End Sub

    ''' <summary>
    ''' Builds the DSN list from the per-user and machine-wide "ODBC Data Sources" keys, user
    ''' entries first. It then strips the listed stock DSN names. Duplicates between the two keys
    ''' are kept, apart from those stock names. An exception goes to Exception_Procedure, and the
    ''' caller gets whatever the array held at that point.
    ''' </summary>
    Private Sub GetODBCConnections(ByRef strODBCConnections As String())
        Dim strODBCUser(), strODBCLocal() As String, X As Short

        Try
            WriteToLog("start GetODBCConnections")
            'Get a listing of all ODBC connections configured on the system
            ListRegistryValues(Registry.CurrentUser, "Software\ODBC\ODBC.INI\ODBC Data Sources", strODBCUser)
            ' The same key path is read under both hives, because user DSNs and system DSNs are
            ' registered separately.
            ListRegistryValues(Registry.LocalMachine, "Software\ODBC\ODBC.INI\ODBC Data Sources", strODBCLocal)

            'The resulting arrays have to be merged without experiencing false copy error.
            AddArray(strODBCConnections, strODBCUser)
            ' AddArray handles a Nothing master or a Nothing addition, so either registry read may
            ' return nothing.
            AddArray(strODBCConnections, strODBCLocal)

            'Now remove any instances of elements conatining strings "dBASE Files", "Excel Files", "MS Access Database" and "Xtreme Sample Database"
            Dim strDefinedODBC(3) As String
            strDefinedODBC(0) = "dBASE Files"
            strDefinedODBC(1) = "Excel Files"
            strDefinedODBC(2) = "MS Access Database"
            strDefinedODBC(3) = "Xtreme Sample Database"

            If strODBCConnections IsNot Nothing Then
                For X = 0 To (strDefinedODBC.Length - 1)
                    ' A While is used because a stock name can appear once from each hive. The
                    ' index is searched again after every removal because later elements shift
                    ' down. Example: {"A","Excel Files","B","Excel Files"} loses index 1, becomes
                    ' {"A","B","Excel Files"}, then loses index 2.
                    While Array.IndexOf(strODBCConnections, strDefinedODBC(X)) <> -1
                        Call KillArrayElement(strODBCConnections, CShort(Array.IndexOf(strODBCConnections, strDefinedODBC(X))))
                    End While
                Next
            End If

            WriteToLog("end GetODBCConnections")
        Catch e As Exception
            Call Exception_Procedure(e)
        End Try
    End Sub

    ''' <summary>
    ''' Appends strArrayToAdd to the end of strArrayMaster in place. The master is created if it was
    ''' Nothing. When both are empty, the sum is zero, so the master stays Nothing.
    ''' </summary>
    Private Sub AddArray(ByRef strArrayMaster As String(), ByRef strArrayToAdd As String())
        WriteToLog("start AddArray")
        Dim sLengthMaster As Int16, sLengthToAdd As Int16, X As Int16

        Try
            'initialize the local variables to tell the lengths of the arrays to be merged
            If strArrayMaster Is Nothing Then : sLengthMaster = 0
            Else : sLengthMaster = strArrayMaster.Length
            End If

            If strArrayToAdd Is Nothing Then : sLengthToAdd = 0
            Else : sLengthToAdd = strArrayToAdd.Length
            End If

            'first, create the resulting array:
            If sLengthMaster + sLengthToAdd Then
                ' ReDim Preserve keeps the existing master elements. On a Nothing master it simply
                ' creates a new array.
                ReDim Preserve strArrayMaster(sLengthMaster + sLengthToAdd - 1)

                'add contents from the array to be added at the end of the first array
                For X = sLengthMaster To (sLengthMaster + sLengthToAdd - 1)
                    ' Example: master length 2 and addition length 3 give upper bound 4. X runs 2
                    ' to 4 and copies strArrayToAdd(0) to (2).
                    strArrayMaster(X) = strArrayToAdd(X - sLengthMaster)
                Next

            End If

            WriteToLog("end AddArray")
        Catch e As Exception
            Call Exception_Procedure(e)
        End Try
    End Sub

    ''' <summary>
    ''' Removes one element by copying everything before and after it into an array one shorter,
    ''' then rebuilding strArray from that copy. The index must lie in 0 to Length-1, which
    ''' Array.IndexOf guarantees in the only caller.
    ''' </summary>
    Private Sub KillArrayElement(ByRef strArray() As String, ByVal intObjectNumberToBeKilled As Int16)
        Dim X As Int16, tmparray() As String
        Try
            WriteToLog("start KillArrayElement")
            ' Upper bound Length-2 gives one slot fewer. For a one-element array the bound is -1,
            ' which VB turns into an empty array, so the last element can also be removed.
            ReDim tmparray(strArray.Length - 2)
            For X = 0 To (intObjectNumberToBeKilled - 1)
                tmparray(X) = strArray(X)
            Next
            For X = (intObjectNumberToBeKilled + 1) To (strArray.Length - 1)
                ' Example: length 4 and index 1. The first loop copies element 0, and this loop
                ' moves elements 2 and 3 into slots 1 and 2.
                tmparray(X - 1) = strArray(X)
            Next

            ReDim strArray(tmparray.Length - 1)
            Array.Copy(tmparray, strArray, tmparray.Length)
            WriteToLog("end KillArrayElement")
        Catch e As Exception
            Call Exception_Procedure(e)
        End Try
    End Sub

    ''' <summary>
    ''' Builds the connection string for the chosen mode and proves it works with CheckLogin. It
    ''' then loads the licence and checks that the edition allows ODBC. Only then does it save the
    ''' form's settings to [Global] and close. On either failure the form stays open, and
    ''' strDSNString keeps the string just tried.
    ''' </summary>
    Private Sub Login()

        Dim strErrorMessage As String

        WriteToLog("start Login")

        Me.Cursor = Cursors.WaitCursor

        If RadioButtonAccess.Checked = True Then
            ' strDatabaseEngine records which kind of string strDSNString holds. It is also read
            ' by the licence check below.
            [Global].strDSNString = "Provider=Microsoft.Jet.OLEDB.4.0;Data Source=" & TextBoxAccessDatabase.Text
            [Global].strDatabaseEngine = "Access"
        Else
            ' Example: DSN "Syslog", username "u" and password "p" give "dsn=Syslog;uid=u;pwd=p".
            ' An empty box adds no part.
            [Global].strDSNString = "dsn=" & ComboBoxODBCDatabase.Text

            'Check if username and password is to be included in the dsn string
            If TextBoxUsername.Text <> "" Then
                [Global].strDSNString = [Global].strDSNString & ";uid=" & TextBoxUsername.Text
            End If
            If TextBoxPassword.Text <> "" Then
                [Global].strDSNString = [Global].strDSNString & ";pwd=" & TextBoxPassword.Text
            End If

            [Global].strDatabaseEngine = "ODBC"
        End If

        ' CheckLogin fills strErrorMessage through its ByRef parameter. The message is shown only
        ' on failure.
        If CheckLogin(strErrorMessage) = False Then
            MsgBox("Connection to the database failed. " & vbCrLf & vbCrLf & strErrorMessage, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "Error connecting to data source.")
            Me.Cursor = Cursors.Default
        Else
            Me.Cursor = Cursors.Default

            ' GetLicense must follow a successful CheckLogin because it reads the licence table
            ' through the same strDSNString.
            Call GetLicense()

            ' The parentheses limit the rejection to ODBC connections. GetLicense has already
            ' updated the licence globals even when this branch keeps the form open.
            If ([Global].strLicensedEdition = "TRI" Or [Global].strLicensedEdition = "SBE") And [Global].strDatabaseEngine = "ODBC" Then
                MsgBox("Trial and small business editions can not use database connections. Please choose another data source!", MsgBoxStyle.Exclamation, "License conflict")
            Else
                ' Settings are saved only after the connection and licence checks pass. The
                ' username is kept only when its box is enabled, which is ODBC mode. The password
                ' is stored encrypted only when "remember" is ticked. Just one of the Access path
                ' and DSN name stays non-empty, and that is what Log_In_Form_Load uses to restore
                ' the mode.
                [Global].booSavePassword = CheckBoxLogRememberPassword.Checked

                'Checks if the  Text field is enabled
                If TextBoxUsername.Enabled = True Then
                    'set the global username to be set as the username
                    [Global].strUserId = TextBoxUsername.Text
                Else : [Global].strUserId = ""
                End If

                'Checks if the remember password checkbox is checked
                If CheckBoxLogRememberPassword.Checked = True Then
                    'Store the password
                    [Global].strUserPassword = DESEncrypt(TextBoxPassword.Text, Globals.ENCRYPTION_KEY)
                Else
                    'clear the global password
                    [Global].strUserPassword = ""
                End If

                'Checks if the accessdatabase is enabled
                If RadioButtonAccess.Checked = True Then
                    'set the global accessdatabse to be set
                    [Global].strMSAccessPath = TextBoxAccessDatabase.Text

                Else
                    'clear the global accessdatabse
                    [Global].strMSAccessPath = ""
                End If

                'Checks if the databse is enabled
                If RadioButtonODBC.Checked = True Then
                    'set the global databse
                    [Global].strODBCPath = ComboBoxODBCDatabase.Text
                Else
                    'clear the global databse 
                    [Global].strODBCPath = ""
                End If
                ' The form closes only on this fully successful path.
                Me.Close()
            End If
        End If

        WriteToLog("end Login")
    End Sub


    ''' <summary>
    ''' Reads licence row ID=1 and checks that CalculateLicense of its LicenseString equals the
    ''' stored License value. A missing row or a mismatch falls back to trial settings. The filter
    ''' and alarm limits are then set from the resulting edition.
    ''' </summary>
    Private Sub GetLicense()
        Dim LicenseString() As String, oDS As New DataSet
        Try

            WriteToLog("start GetLicense")
            dbOPS.LoadData(oDS, "SELECT * FROM LICENSE_INFORMATION WHERE ID=1", [Global].strDSNString, 1)

            If oDS.Tables(0).Rows.Count = 1 Then
                If CalculateLicense(oDS.Tables(0).Rows(0).Item("LicenseString")).ToString = oDS.Tables(0).Rows(0).Item("License").ToString Then
                    ReDim LicenseString(3)
                    ' Split replaces the array made by the ReDim. LicenseString needs at least
                    ' four ';'-separated fields. Example: "Name;10;2.4;ENT" gives customer "Name",
                    ' IP number "10", version "2.4" and edition "ENT". With fewer fields the
                    ' indexing throws, Exception_Procedure handles it, and the limits below are
                    ' not set.
                    LicenseString = oDS.Tables(0).Rows(0).Item("LicenseString").ToString.Split(CType(";", Char))
                    [Global].strCustomerName = LicenseString(0)
                    [Global].strLicensedIPNumber = LicenseString(1)
                    [Global].strLicensedToVersion = LicenseString(2)
                    [Global].strLicensedEdition = LicenseString(3)
                Else
                    [Global].strCustomerName = "Trial Version"
                    [Global].strLicensedIPNumber = "8"
                    [Global].strLicensedToVersion = "2.4"
                    [Global].strLicensedEdition = "TRI"
                    MsgBox("Invalid license key, defaulting to trial mode. Please correct your license information!", MsgBoxStyle.Exclamation, "License error")
                End If
            Else
                [Global].strCustomerName = "Trial Version"
                [Global].strLicensedIPNumber = "8"
                [Global].strLicensedToVersion = "2.4"
                [Global].strLicensedEdition = "TRI"
                MsgBox("License not found, working in trial mode!", MsgBoxStyle.Exclamation, "License not found")
            End If

            ' An edition other than these three leaves both limits at their previous values.
            Select Case [Global].strLicensedEdition
                Case "TRI"
                    [Global].intLicensedMaxFilters = 5
                    [Global].intLicensedMaxAlarms = 5
                Case "SBE"
                    [Global].intLicensedMaxFilters = 10
                    [Global].intLicensedMaxAlarms = 20
                Case "ENT"
                    [Global].intLicensedMaxFilters = 1000
                    [Global].intLicensedMaxAlarms = 1000
            End Select
            oDS.Dispose()

            WriteToLog("end GetLicense")
        Catch e As Exception
            Call Exception_Procedure(e)
        End Try
    End Sub

    ''' <summary>
    ''' Requires the syslog, alarmdefinitions and triggered_alarms tables to be queryable through
    ''' strDSNString. All three checks run even after one fails. If an exception is caught, the
    ''' function ends without a Return, so it yields False.
    ''' </summary>
    Private Function CheckLogin(ByRef strErrorMessage As String) As Boolean
        Try
            WriteToLog("start CheckLogin")

            Dim booReturnValue As Boolean = True

            If Not dbOPS.CheckSyntax("select * from syslog", [Global].strDSNString, strErrorMessage) Then
                booReturnValue = False
            End If

            If Not dbOPS.CheckSyntax("select * from alarmdefinitions", [Global].strDSNString, strErrorMessage) Then
                booReturnValue = False
            End If

            If Not dbOPS.CheckSyntax("select * from triggered_alarms", [Global].strDSNString, strErrorMessage) Then
                booReturnValue = False
            End If

            WriteToLog("end CheckLogin")
            Return booReturnValue
        Catch e As Exception
            Call Exception_Procedure(e)
        End Try
    End Function

    Private Sub ODBCHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ODBCHelp.Click
        ' A 64-bit Windows keeps 32-bit DSNs in a separate list, managed by the tool named in the
        ' message.
        MsgBox("A 32bit ODBC connection has to be available. In 64bit versions of windows these can be defined in Windows\SysWOW64\odbcad32.exe.")
    End Sub

End Class
