Public Class FormError
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private LINK As String
    ''' <summary>
    ''' Must be assigned before the form is shown, because Load and SaveErrorLog both read it.
    ''' </summary>
    Public excErrorCreatingException As Exception

    Private Sub FormError_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'This error occurrs on laptops!

        If excErrorCreatingException.Message.IndexOf("File or assembly name Microsoft.Data.Odbc") <> -1 Then
            ' Chosen only when the message contains the Microsoft.Data.Odbc assembly name, and the
            ' match is case-sensitive.
            Me.LabelErrorMessage.Text = "ODBC .NET Data Provider (odbc_net.msi) not found. Please download and install the data provider before proceeding!" & vbCrLf
            LINK = "http://www.microsoft.com/downloads/details.aspx?FamilyId=6CCD8427-1017-4F33-A062-D165078E32B1&displaylang=en"
            ' The link is made visible only here, so LinkClicked never runs with LINK unset.
            Me.LinkLabel1.Visible = True
        Else
            Me.LabelErrorMessage.Text = excErrorCreatingException.Message
        End If
    End Sub

    Private Sub FormError_Close(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Closed
        ' Closed fires for the Close button and the title bar alike, so every close writes the log
        ' before Exception_Procedure quits.
        Me.SaveErrorLog()
    End Sub

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub SaveErrorLog()
        Dim stmErrorLog As System.IO.StreamWriter
        Dim strFile As String
        strFile = "error.log"

        Try
            ' A relative path resolves against the current working directory, and this replaces
            ' any earlier error.log.
            stmErrorLog = New System.IO.StreamWriter(strFile)
            stmErrorLog.WriteLine(excErrorCreatingException.Message)
            stmErrorLog.WriteLine(excErrorCreatingException.Source)
            stmErrorLog.WriteLine(excErrorCreatingException.TargetSite)
            stmErrorLog.WriteLine(excErrorCreatingException.InnerException)
            stmErrorLog.WriteLine(excErrorCreatingException.StackTrace)
            stmErrorLog.WriteLine(excErrorCreatingException.ToString)
            stmErrorLog.Close()
        Catch exc As Exception
            ' The application still exits after this message, since Exception_Procedure calls Exit
            ' once the window has closed.
            MsgBox("Could not save error file, exiting!", MsgBoxStyle.Critical, "Fatal Error")
        End Try
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        System.Diagnostics.Process.Start(LINK)
    End Sub
End Class
