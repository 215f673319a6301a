<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Loading_Data_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents LabelLoading As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelLoading = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'LabelLoading
        '
        Me.LabelLoading.Dock = System.Windows.Forms.DockStyle.Fill
        Me.LabelLoading.Name = "LabelLoading"
        Me.LabelLoading.TabIndex = 0
        Me.LabelLoading.Text = "Loading data, please wait..."
        Me.LabelLoading.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Loading_Data_Form
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(280, 80)
        Me.ControlBox = False
        Me.Controls.Add(Me.LabelLoading)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Name = "Loading_Data_Form"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "SyslogView"
        Me.ResumeLayout(False)

    End Sub
End Class
