<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FormEventProperties
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
	Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
	Friend WithEvents ButtonOK As System.Windows.Forms.Button
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
	Friend WithEvents LabelID As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents LabelSeverity As System.Windows.Forms.Label
	Friend WithEvents LabelSyslogHost As System.Windows.Forms.Label
	Friend WithEvents LabelProcess As System.Windows.Forms.Label
	Friend WithEvents LabelOriginalHost As System.Windows.Forms.Label
	Friend WithEvents LabelFacility As System.Windows.Forms.Label
	Friend WithEvents TextBoxID As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSyslogHost As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSeverity As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxOriginalTime As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxSyslogTime As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxProcess As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxFacility As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxOriginalHost As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
	Friend WithEvents LabelDescription As System.Windows.Forms.Label
	Friend WithEvents ButtonUp As System.Windows.Forms.Button
	Friend WithEvents ButtonCopy As System.Windows.Forms.Button
	Friend WithEvents ButtonDown As System.Windows.Forms.Button
	Friend WithEvents PictureBoxIcon As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(FormEventProperties))
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.TextBoxOriginalHost = New System.Windows.Forms.TextBox
        Me.PictureBoxIcon = New System.Windows.Forms.PictureBox
        Me.ButtonDown = New System.Windows.Forms.Button
        Me.ButtonCopy = New System.Windows.Forms.Button
        Me.ButtonUp = New System.Windows.Forms.Button
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.TextBoxDescription = New System.Windows.Forms.TextBox
        Me.TextBoxFacility = New System.Windows.Forms.TextBox
        Me.TextBoxProcess = New System.Windows.Forms.TextBox
        Me.TextBoxSyslogTime = New System.Windows.Forms.TextBox
        Me.TextBoxOriginalTime = New System.Windows.Forms.TextBox
        Me.TextBoxSeverity = New System.Windows.Forms.TextBox
        Me.TextBoxSyslogHost = New System.Windows.Forms.TextBox
        Me.TextBoxID = New System.Windows.Forms.TextBox
        Me.LabelFacility = New System.Windows.Forms.Label
        Me.LabelOriginalHost = New System.Windows.Forms.Label
        Me.LabelProcess = New System.Windows.Forms.Label
        Me.LabelSyslogHost = New System.Windows.Forms.Label
        Me.LabelSeverity = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.LabelID = New System.Windows.Forms.Label
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabPage1})
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(456, 400)
        Me.TabControl1.TabIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBoxOriginalHost, Me.PictureBoxIcon, Me.ButtonDown, Me.ButtonCopy, Me.ButtonUp, Me.LabelDescription, Me.TextBoxDescription, Me.TextBoxFacility, Me.TextBoxProcess, Me.TextBoxSyslogTime, Me.TextBoxOriginalTime, Me.TextBoxSeverity, Me.TextBoxSyslogHost, Me.TextBoxID, Me.LabelFacility, Me.LabelOriginalHost, Me.LabelProcess, Me.LabelSyslogHost, Me.LabelSeverity, Me.Label3, Me.Label2, Me.LabelID})
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(448, 374)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Event"
        '
        'TextBoxOriginalHost
        '
        Me.TextBoxOriginalHost.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxOriginalHost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxOriginalHost.Location = New System.Drawing.Point(272, 40)
        Me.TextBoxOriginalHost.Name = "TextBoxOriginalHost"
        Me.TextBoxOriginalHost.ReadOnly = True
        Me.TextBoxOriginalHost.Size = New System.Drawing.Size(120, 13)
        Me.TextBoxOriginalHost.TabIndex = 19
        Me.TextBoxOriginalHost.Text = ""
        '
        'PictureBoxIcon
        '
        Me.PictureBoxIcon.Location = New System.Drawing.Point(64, 87)
        Me.PictureBoxIcon.Name = "PictureBoxIcon"
        Me.PictureBoxIcon.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxIcon.TabIndex = 25
        Me.PictureBoxIcon.TabStop = False
        '
        'ButtonDown
        '
        Me.ButtonDown.Image = CType(resources.GetObject("ButtonDown.Image"), System.Drawing.Bitmap)
        Me.ButtonDown.Location = New System.Drawing.Point(400, 40)
        Me.ButtonDown.Name = "ButtonDown"
        Me.ButtonDown.Size = New System.Drawing.Size(40, 23)
        Me.ButtonDown.TabIndex = 24
        '
        'ButtonCopy
        '
        Me.ButtonCopy.Image = CType(resources.GetObject("ButtonCopy.Image"), System.Drawing.Bitmap)
        Me.ButtonCopy.Location = New System.Drawing.Point(400, 72)
        Me.ButtonCopy.Name = "ButtonCopy"
        Me.ButtonCopy.Size = New System.Drawing.Size(40, 23)
        Me.ButtonCopy.TabIndex = 23
        '
        'ButtonUp
        '
        Me.ButtonUp.Image = CType(resources.GetObject("ButtonUp.Image"), System.Drawing.Bitmap)
        Me.ButtonUp.Location = New System.Drawing.Point(400, 8)
        Me.ButtonUp.Name = "ButtonUp"
        Me.ButtonUp.Size = New System.Drawing.Size(40, 23)
        Me.ButtonUp.TabIndex = 22
        '
        'LabelDescription
        '
        Me.LabelDescription.Location = New System.Drawing.Point(16, 128)
        Me.LabelDescription.Name = "LabelDescription"
        Me.LabelDescription.Size = New System.Drawing.Size(100, 16)
        Me.LabelDescription.TabIndex = 21
        Me.LabelDescription.Text = "Description"
        '
        'TextBoxDescription
        '
        Me.TextBoxDescription.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxDescription.Location = New System.Drawing.Point(16, 152)
        Me.TextBoxDescription.Multiline = True
        Me.TextBoxDescription.Name = "TextBoxDescription"
        Me.TextBoxDescription.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.TextBoxDescription.Size = New System.Drawing.Size(416, 208)
        Me.TextBoxDescription.TabIndex = 20
        Me.TextBoxDescription.Text = ""
        '
        'TextBoxFacility
        '
        Me.TextBoxFacility.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxFacility.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxFacility.Location = New System.Drawing.Point(272, 64)
        Me.TextBoxFacility.Name = "TextBoxFacility"
        Me.TextBoxFacility.ReadOnly = True
        Me.TextBoxFacility.Size = New System.Drawing.Size(120, 13)
        Me.TextBoxFacility.TabIndex = 18
        Me.TextBoxFacility.Text = ""
        '
        'TextBoxProcess
        '
        Me.TextBoxProcess.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxProcess.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxProcess.Location = New System.Drawing.Point(272, 88)
        Me.TextBoxProcess.Name = "TextBoxProcess"
        Me.TextBoxProcess.ReadOnly = True
        Me.TextBoxProcess.Size = New System.Drawing.Size(120, 13)
        Me.TextBoxProcess.TabIndex = 17
        Me.TextBoxProcess.Text = ""
        '
        'TextBoxSyslogTime
        '
        Me.TextBoxSyslogTime.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSyslogTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxSyslogTime.Location = New System.Drawing.Point(88, 40)
        Me.TextBoxSyslogTime.Name = "TextBoxSyslogTime"
        Me.TextBoxSyslogTime.ReadOnly = True
        Me.TextBoxSyslogTime.Size = New System.Drawing.Size(104, 13)
        Me.TextBoxSyslogTime.TabIndex = 15
        Me.TextBoxSyslogTime.Text = ""
        '
        'TextBoxOriginalTime
        '
        Me.TextBoxOriginalTime.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxOriginalTime.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxOriginalTime.Location = New System.Drawing.Point(88, 64)
        Me.TextBoxOriginalTime.Name = "TextBoxOriginalTime"
        Me.TextBoxOriginalTime.ReadOnly = True
        Me.TextBoxOriginalTime.Size = New System.Drawing.Size(104, 13)
        Me.TextBoxOriginalTime.TabIndex = 14
        Me.TextBoxOriginalTime.Text = ""
        '
        'TextBoxSeverity
        '
        Me.TextBoxSeverity.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSeverity.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxSeverity.Location = New System.Drawing.Point(88, 88)
        Me.TextBoxSeverity.Name = "TextBoxSeverity"
        Me.TextBoxSeverity.ReadOnly = True
        Me.TextBoxSeverity.Size = New System.Drawing.Size(104, 13)
        Me.TextBoxSeverity.TabIndex = 13
        Me.TextBoxSeverity.Text = ""
        '
        'TextBoxSyslogHost
        '
        Me.TextBoxSyslogHost.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxSyslogHost.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxSyslogHost.Location = New System.Drawing.Point(272, 16)
        Me.TextBoxSyslogHost.Name = "TextBoxSyslogHost"
        Me.TextBoxSyslogHost.ReadOnly = True
        Me.TextBoxSyslogHost.Size = New System.Drawing.Size(120, 13)
        Me.TextBoxSyslogHost.TabIndex = 12
        Me.TextBoxSyslogHost.Text = ""
        '
        'TextBoxID
        '
        Me.TextBoxID.BackColor = System.Drawing.SystemColors.Control
        Me.TextBoxID.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.TextBoxID.Location = New System.Drawing.Point(88, 16)
        Me.TextBoxID.Name = "TextBoxID"
        Me.TextBoxID.ReadOnly = True
        Me.TextBoxID.Size = New System.Drawing.Size(104, 13)
        Me.TextBoxID.TabIndex = 8
        Me.TextBoxID.Text = ""
        '
        'LabelFacility
        '
        Me.LabelFacility.Location = New System.Drawing.Point(200, 64)
        Me.LabelFacility.Name = "LabelFacility"
        Me.LabelFacility.Size = New System.Drawing.Size(48, 16)
        Me.LabelFacility.TabIndex = 7
        Me.LabelFacility.Text = "Facility"
        '
        'LabelOriginalHost
        '
        Me.LabelOriginalHost.Location = New System.Drawing.Point(200, 40)
        Me.LabelOriginalHost.Name = "LabelOriginalHost"
        Me.LabelOriginalHost.Size = New System.Drawing.Size(72, 16)
        Me.LabelOriginalHost.TabIndex = 6
        Me.LabelOriginalHost.Text = "Original Host"
        '
        'LabelProcess
        '
        Me.LabelProcess.Location = New System.Drawing.Point(200, 88)
        Me.LabelProcess.Name = "LabelProcess"
        Me.LabelProcess.Size = New System.Drawing.Size(48, 16)
        Me.LabelProcess.TabIndex = 5
        Me.LabelProcess.Text = "Process"
        '
        'LabelSyslogHost
        '
        Me.LabelSyslogHost.Location = New System.Drawing.Point(200, 16)
        Me.LabelSyslogHost.Name = "LabelSyslogHost"
        Me.LabelSyslogHost.Size = New System.Drawing.Size(72, 16)
        Me.LabelSyslogHost.TabIndex = 4
        Me.LabelSyslogHost.Text = "Syslog Host"
        '
        'LabelSeverity
        '
        Me.LabelSeverity.Location = New System.Drawing.Point(16, 88)
        Me.LabelSeverity.Name = "LabelSeverity"
        Me.LabelSeverity.Size = New System.Drawing.Size(56, 16)
        Me.LabelSeverity.TabIndex = 3
        Me.LabelSeverity.Text = "Severity"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Original Time"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Syslog Time"
        '
        'LabelID
        '
        Me.LabelID.Location = New System.Drawing.Point(16, 16)
        Me.LabelID.Name = "LabelID"
        Me.LabelID.Size = New System.Drawing.Size(48, 16)
        Me.LabelID.TabIndex = 0
        Me.LabelID.Text = "ID"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(304, 416)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(390, 416)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.TabIndex = 2
        Me.ButtonCancel.Text = "Cancel"
        '
        'FormEventProperties
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(474, 447)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.ButtonCancel, Me.ButtonOK, Me.TabControl1})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormEventProperties"
        Me.ShowInTaskbar = False
        Me.Text = "Event Properties"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
