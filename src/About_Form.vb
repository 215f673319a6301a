''' <summary>
''' About dialog that, on loading, fills its labels with the version number and the licence details
''' read from Main_Program.[Global], and closes itself when the close button is clicked.
''' </summary>
Public Class About_Form

    Private Sub ButtonClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonClose.Click
        Me.Close()
    End Sub

    Private Sub About_Form_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LabelVersionNumber.Text = "Contoso SyslogView version " & Globals.VERSION_NUMBER
        LabelCustomer.Text = "Licensed to " & Main_Program.[Global].strCustomerName
        ' Only the edition codes SBE, TRI and ENT set the licence label, each with the licensed
        ' address count; any other value leaves LabelLicense unchanged.
        Select Case Main_Program.[Global].strLicensedEdition
            Case "SBE"
                LabelLicense.Text = "License type: Small Business Edition, " & Main_Program.[Global].strLicensedIPNumber & " logging addresses"
            Case "TRI"
                LabelLicense.Text = "License type: Trial Version, " & Main_Program.[Global].strLicensedIPNumber & " logging addresses"
            Case "ENT"
                LabelLicense.Text = "License type: Enterprise Edition, " & Main_Program.[Global].strLicensedIPNumber & " logging addresses"
        End Select
    End Sub
End Class
