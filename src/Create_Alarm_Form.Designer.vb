<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Create_Alarm_Form
#Region "Windows Form Designer generated code "
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Create_Alarm_Form))
		Me.Label1 = New System.Windows.Forms.Label
		Me.TextBoxSQLQuery = New System.Windows.Forms.TextBox
		Me.Label2 = New System.Windows.Forms.Label
		Me.TextBoxBorderValue = New System.Windows.Forms.TextBox
		Me.TextBoxInterval = New System.Windows.Forms.TextBox
		Me.ButtonSaveAndExit = New System.Windows.Forms.Button
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.ComboBoxProcess = New System.Windows.Forms.ComboBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.CheckedListBoxHosts = New System.Windows.Forms.CheckedListBox
		Me.TextBoxMessage = New System.Windows.Forms.TextBox
		Me.Label11 = New System.Windows.Forms.Label
		Me.ComboBoxSeverityUpDown = New System.Windows.Forms.ComboBox
		Me.ComboBoxSeverity = New System.Windows.Forms.ComboBox
		Me.Label12 = New System.Windows.Forms.Label
		Me.ComboBoxFacility = New System.Windows.Forms.ComboBox
		Me.Label13 = New System.Windows.Forms.Label
		Me.Label14 = New System.Windows.Forms.Label
		Me.ComboBoxIntervalUnits = New System.Windows.Forms.ComboBox
		Me.TextBoxAlarmName = New System.Windows.Forms.TextBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.ButtonEdit = New System.Windows.Forms.Button
		Me.ButtonCancel = New System.Windows.Forms.Button
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.TextBoxEmail = New System.Windows.Forms.TextBox
		Me.CheckBoxPopup = New System.Windows.Forms.CheckBox
		Me.Label6 = New System.Windows.Forms.Label
		Me.ComboBoxMoreLess = New System.Windows.Forms.ComboBox
		Me.Label7 = New System.Windows.Forms.Label
		Me.Panel2 = New System.Windows.Forms.Panel
		Me.Panel1 = New System.Windows.Forms.Panel
		Me.Label8 = New System.Windows.Forms.Label
		Me.GroupBoxSQL = New System.Windows.Forms.GroupBox
		Me.GroupBox3 = New System.Windows.Forms.GroupBox
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		Me.Panel1.SuspendLayout()
		Me.GroupBoxSQL.SuspendLayout()
		Me.SuspendLayout()
		'
		'Label1
		'
		Me.Label1.Location = New System.Drawing.Point(32, 232)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(72, 16)
		Me.Label1.TabIndex = 0
		Me.Label1.Text = "SQL Query:"
		'
		'TextBoxSQLQuery
		'
		Me.TextBoxSQLQuery.Location = New System.Drawing.Point(96, 16)
		Me.TextBoxSQLQuery.Multiline = True
		Me.TextBoxSQLQuery.Name = "TextBoxSQLQuery"
		Me.TextBoxSQLQuery.Size = New System.Drawing.Size(336, 56)
		Me.TextBoxSQLQuery.TabIndex = 7
		'
		'Label2
		'
		Me.Label2.Location = New System.Drawing.Point(32, 416)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(104, 16)
		Me.Label2.TabIndex = 2
		Me.Label2.Text = "Alert if result has"
		'
		'TextBoxBorderValue
		'
		Me.TextBoxBorderValue.Location = New System.Drawing.Point(216, 416)
		Me.TextBoxBorderValue.Name = "TextBoxBorderValue"
		Me.TextBoxBorderValue.Size = New System.Drawing.Size(32, 20)
		Me.TextBoxBorderValue.TabIndex = 12
		Me.TextBoxBorderValue.Text = "0"
		'
		'TextBoxInterval
		'
		Me.TextBoxInterval.Location = New System.Drawing.Point(320, 416)
		Me.TextBoxInterval.Name = "TextBoxInterval"
		Me.TextBoxInterval.Size = New System.Drawing.Size(40, 20)
		Me.TextBoxInterval.TabIndex = 10
		Me.TextBoxInterval.Text = "3"
		'
		'ButtonSaveAndExit
		'
		Me.ButtonSaveAndExit.Location = New System.Drawing.Point(288, 464)
		Me.ButtonSaveAndExit.Name = "ButtonSaveAndExit"
		Me.ButtonSaveAndExit.Size = New System.Drawing.Size(96, 24)
		Me.ButtonSaveAndExit.TabIndex = 14
		Me.ButtonSaveAndExit.Text = "Save And Exit"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.ComboBoxProcess)
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.CheckedListBoxHosts)
		Me.GroupBox1.Controls.Add(Me.TextBoxMessage)
		Me.GroupBox1.Controls.Add(Me.Label11)
		Me.GroupBox1.Controls.Add(Me.ComboBoxSeverityUpDown)
		Me.GroupBox1.Controls.Add(Me.ComboBoxSeverity)
		Me.GroupBox1.Controls.Add(Me.Label12)
		Me.GroupBox1.Controls.Add(Me.ComboBoxFacility)
		Me.GroupBox1.Controls.Add(Me.Label13)
		Me.GroupBox1.Controls.Add(Me.Label14)
		Me.GroupBox1.Location = New System.Drawing.Point(16, 80)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(448, 120)
		Me.GroupBox1.TabIndex = 20
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Create Alarm Rule"
		'
		'ComboBoxProcess
		'
		Me.ComboBoxProcess.Items.AddRange(New Object() {"Any", "Kernel (0)", "User (1)", "Mail (2)", "System (3)", "Security (4)", "Syslogd (5)", "Printer (6)", "Network (7)", "UUCP (8)", "Clock (9)", "Security (10)", "FTP (11)", "NTP (12)", "Log(audit) (13)", "Log(alert) (14)", "Clock (15)", "local0 (16)", "local1 (17)", "local2 (18)", "local3 (19)", "local4 (20)", "local5 (21)", "local6 (22)", "Application (23)"})
		Me.ComboBoxProcess.Location = New System.Drawing.Point(272, 88)
		Me.ComboBoxProcess.Name = "ComboBoxProcess"
		Me.ComboBoxProcess.Size = New System.Drawing.Size(128, 21)
		Me.ComboBoxProcess.TabIndex = 5
		Me.ComboBoxProcess.Text = "Any"
		'
		'Label5
		'
		Me.Label5.Location = New System.Drawing.Point(216, 88)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(48, 16)
		Me.Label5.TabIndex = 23
		Me.Label5.Text = "Process:"
		'
		'CheckedListBoxHosts
		'
		Me.CheckedListBoxHosts.CheckOnClick = True
		Me.CheckedListBoxHosts.Location = New System.Drawing.Point(272, 24)
		Me.CheckedListBoxHosts.Name = "CheckedListBoxHosts"
		Me.CheckedListBoxHosts.Size = New System.Drawing.Size(160, 49)
		Me.CheckedListBoxHosts.TabIndex = 3
		'
		'TextBoxMessage
		'
		Me.TextBoxMessage.Location = New System.Drawing.Point(72, 88)
		Me.TextBoxMessage.Name = "TextBoxMessage"
		Me.TextBoxMessage.Size = New System.Drawing.Size(128, 20)
		Me.TextBoxMessage.TabIndex = 4
		'
		'Label11
		'
		Me.Label11.Location = New System.Drawing.Point(16, 88)
		Me.Label11.Name = "Label11"
		Me.Label11.Size = New System.Drawing.Size(72, 16)
		Me.Label11.TabIndex = 9
		Me.Label11.Text = "Message:"
		'
		'ComboBoxSeverityUpDown
		'
		Me.ComboBoxSeverityUpDown.Items.AddRange(New Object() {"<=", "=", ">="})
		Me.ComboBoxSeverityUpDown.Location = New System.Drawing.Point(160, 48)
		Me.ComboBoxSeverityUpDown.Name = "ComboBoxSeverityUpDown"
		Me.ComboBoxSeverityUpDown.Size = New System.Drawing.Size(40, 21)
		Me.ComboBoxSeverityUpDown.TabIndex = 2
		Me.ComboBoxSeverityUpDown.Text = "<="
		'
		'ComboBoxSeverity
		'
		Me.ComboBoxSeverity.Items.AddRange(New Object() {"Emergency", "Alert", "Critical", "Error", "Warning", "Notice", "Information", "Debug"})
		Me.ComboBoxSeverity.Location = New System.Drawing.Point(72, 48)
		Me.ComboBoxSeverity.Name = "ComboBoxSeverity"
		Me.ComboBoxSeverity.Size = New System.Drawing.Size(88, 21)
		Me.ComboBoxSeverity.TabIndex = 1
		Me.ComboBoxSeverity.Text = "Debug"
		'
		'Label12
		'
		Me.Label12.Location = New System.Drawing.Point(16, 24)
		Me.Label12.Name = "Label12"
		Me.Label12.Size = New System.Drawing.Size(48, 16)
		Me.Label12.TabIndex = 7
		Me.Label12.Text = "Facility:"
		'
		'ComboBoxFacility
		'
		Me.ComboBoxFacility.Items.AddRange(New Object() {"Any", "Kernel (0)", "User (1)", "Mail (2)", "System (3)", "Security (4)", "Syslogd (5)", "Printer (6)", "Network (7)", "UUCP (8)", "Clock (9)", "Security (10)", "FTP (11)", "NTP (12)", "Log(audit) (13)", "Log(alert) (14)", "Clock (15)", "local0 (16)", "local1 (17)", "local2 (18)", "local3 (19)", "local4 (20)", "local5 (21)", "local6 (22)", "Application (23)"})
		Me.ComboBoxFacility.Location = New System.Drawing.Point(72, 24)
		Me.ComboBoxFacility.Name = "ComboBoxFacility"
		Me.ComboBoxFacility.Size = New System.Drawing.Size(128, 21)
		Me.ComboBoxFacility.TabIndex = 0
		Me.ComboBoxFacility.Text = "Any"
		'
		'Label13
		'
		Me.Label13.Location = New System.Drawing.Point(216, 24)
		Me.Label13.Name = "Label13"
		Me.Label13.Size = New System.Drawing.Size(32, 16)
		Me.Label13.TabIndex = 3
		Me.Label13.Text = "Host:"
		'
		'Label14
		'
		Me.Label14.Location = New System.Drawing.Point(16, 48)
		Me.Label14.Name = "Label14"
		Me.Label14.Size = New System.Drawing.Size(48, 16)
		Me.Label14.TabIndex = 4
		Me.Label14.Text = "Severity:"
		'
		'ComboBoxIntervalUnits
		'
		Me.ComboBoxIntervalUnits.Items.AddRange(New Object() {"min(s)", "hour(s)", "day(s)"})
		Me.ComboBoxIntervalUnits.Location = New System.Drawing.Point(360, 416)
		Me.ComboBoxIntervalUnits.Name = "ComboBoxIntervalUnits"
		Me.ComboBoxIntervalUnits.Size = New System.Drawing.Size(64, 21)
		Me.ComboBoxIntervalUnits.TabIndex = 11
		Me.ComboBoxIntervalUnits.Text = "min(s)"
		'
		'TextBoxAlarmName
		'
		Me.TextBoxAlarmName.Location = New System.Drawing.Point(96, 464)
		Me.TextBoxAlarmName.Name = "TextBoxAlarmName"
		Me.TextBoxAlarmName.Size = New System.Drawing.Size(144, 20)
		Me.TextBoxAlarmName.TabIndex = 13
		'
		'Label4
		'
		Me.Label4.Location = New System.Drawing.Point(16, 464)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(72, 16)
		Me.Label4.TabIndex = 22
		Me.Label4.Text = "Alarm Name:"
		'
		'ButtonEdit
		'
		Me.ButtonEdit.Location = New System.Drawing.Point(32, 256)
		Me.ButtonEdit.Name = "ButtonEdit"
		Me.ButtonEdit.Size = New System.Drawing.Size(72, 24)
		Me.ButtonEdit.TabIndex = 6
		Me.ButtonEdit.Text = "Edit Query"
		'
		'ButtonCancel
		'
		Me.ButtonCancel.Location = New System.Drawing.Point(400, 464)
		Me.ButtonCancel.Name = "ButtonCancel"
		Me.ButtonCancel.Size = New System.Drawing.Size(64, 24)
		Me.ButtonCancel.TabIndex = 15
		Me.ButtonCancel.Text = "Cancel"
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.TextBoxEmail)
		Me.GroupBox2.Controls.Add(Me.CheckBoxPopup)
		Me.GroupBox2.Controls.Add(Me.Label6)
		Me.GroupBox2.Location = New System.Drawing.Point(16, 304)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(448, 72)
		Me.GroupBox2.TabIndex = 27
		Me.GroupBox2.TabStop = False
		Me.GroupBox2.Text = "Notifications"
		'
		'TextBoxEmail
		'
		Me.TextBoxEmail.Location = New System.Drawing.Point(104, 24)
		Me.TextBoxEmail.Multiline = True
		Me.TextBoxEmail.Name = "TextBoxEmail"
		Me.TextBoxEmail.Size = New System.Drawing.Size(232, 40)
		Me.TextBoxEmail.TabIndex = 9
		'
		'CheckBoxPopup
		'
		Me.CheckBoxPopup.Checked = True
		Me.CheckBoxPopup.CheckState = System.Windows.Forms.CheckState.Checked
		Me.CheckBoxPopup.Location = New System.Drawing.Point(360, 19)
		Me.CheckBoxPopup.Name = "CheckBoxPopup"
		Me.CheckBoxPopup.Size = New System.Drawing.Size(64, 24)
		Me.CheckBoxPopup.TabIndex = 8
		Me.CheckBoxPopup.Text = "Popup"
		'
		'Label6
		'
		Me.Label6.Location = New System.Drawing.Point(16, 24)
		Me.Label6.Name = "Label6"
		Me.Label6.Size = New System.Drawing.Size(96, 16)
		Me.Label6.TabIndex = 28
		Me.Label6.Text = "E-mail addresses:"
		'
		'ComboBoxMoreLess
		'
		Me.ComboBoxMoreLess.Items.AddRange(New Object() {"more than", "exactly", "less than"})
		Me.ComboBoxMoreLess.Location = New System.Drawing.Point(136, 416)
		Me.ComboBoxMoreLess.Name = "ComboBoxMoreLess"
		Me.ComboBoxMoreLess.Size = New System.Drawing.Size(72, 21)
		Me.ComboBoxMoreLess.TabIndex = 28
		Me.ComboBoxMoreLess.Text = "more than"
		'
		'Label7
		'
		Me.Label7.Location = New System.Drawing.Point(256, 416)
		Me.Label7.Name = "Label7"
		Me.Label7.Size = New System.Drawing.Size(64, 16)
		Me.Label7.TabIndex = 29
		Me.Label7.Text = "entries in"
		'
		'Panel2
		'
		Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
					Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
		Me.Panel2.BackColor = System.Drawing.Color.Maroon
		Me.Panel2.Location = New System.Drawing.Point(0, 56)
		Me.Panel2.Name = "Panel2"
		Me.Panel2.Size = New System.Drawing.Size(488, 8)
		Me.Panel2.TabIndex = 44
		'
		'Panel1
		'
		Me.Panel1.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.Panel1.Controls.Add(Me.Label8)
		Me.Panel1.Location = New System.Drawing.Point(0, 0)
		Me.Panel1.Name = "Panel1"
		Me.Panel1.Size = New System.Drawing.Size(808, 56)
		Me.Panel1.TabIndex = 43
		'
		'Label8
		'
		Me.Label8.BackColor = System.Drawing.SystemColors.ControlLightLight
		Me.Label8.Font = New System.Drawing.Font("Times New Roman", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label8.ForeColor = System.Drawing.Color.DimGray
		Me.Label8.Location = New System.Drawing.Point(8, 16)
		Me.Label8.Name = "Label8"
		Me.Label8.Size = New System.Drawing.Size(408, 40)
		Me.Label8.TabIndex = 18
		Me.Label8.Text = "Create and Edit Alarms"
		'
		'GroupBoxSQL
		'
		Me.GroupBoxSQL.Controls.Add(Me.TextBoxSQLQuery)
		Me.GroupBoxSQL.Location = New System.Drawing.Point(16, 208)
		Me.GroupBoxSQL.Name = "GroupBoxSQL"
		Me.GroupBoxSQL.Size = New System.Drawing.Size(448, 88)
		Me.GroupBoxSQL.TabIndex = 45
		Me.GroupBoxSQL.TabStop = False
		Me.GroupBoxSQL.Text = "SQL Query"
		'
		'GroupBox3
		'
		Me.GroupBox3.Location = New System.Drawing.Point(16, 384)
		Me.GroupBox3.Name = "GroupBox3"
		Me.GroupBox3.Size = New System.Drawing.Size(448, 64)
		Me.GroupBox3.TabIndex = 46
		Me.GroupBox3.TabStop = False
		Me.GroupBox3.Text = "Alarm Criteria"
		'
		'Create_Alarm_Form
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
		Me.ClientSize = New System.Drawing.Size(482, 503)
		Me.Controls.Add(Me.Panel2)
		Me.Controls.Add(Me.Panel1)
		Me.Controls.Add(Me.Label7)
		Me.Controls.Add(Me.ComboBoxMoreLess)
		Me.Controls.Add(Me.ButtonCancel)
		Me.Controls.Add(Me.TextBoxAlarmName)
		Me.Controls.Add(Me.Label4)
		Me.Controls.Add(Me.GroupBox1)
		Me.Controls.Add(Me.ButtonSaveAndExit)
		Me.Controls.Add(Me.TextBoxBorderValue)
		Me.Controls.Add(Me.Label2)
		Me.Controls.Add(Me.Label1)
		Me.Controls.Add(Me.ButtonEdit)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.TextBoxInterval)
		Me.Controls.Add(Me.ComboBoxIntervalUnits)
		Me.Controls.Add(Me.GroupBoxSQL)
		Me.Controls.Add(Me.GroupBox3)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
		Me.Name = "Create_Alarm_Form"
		Me.Text = "Create and Edit Alarms"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox1.PerformLayout()
		Me.GroupBox2.ResumeLayout(False)
		Me.GroupBox2.PerformLayout()
		Me.Panel1.ResumeLayout(False)
		Me.GroupBoxSQL.ResumeLayout(False)
		Me.GroupBoxSQL.PerformLayout()
		Me.ResumeLayout(False)
		Me.PerformLayout()

	End Sub
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub
	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents TextBoxSQLQuery As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents TextBoxBorderValue As System.Windows.Forms.TextBox
	Friend WithEvents TextBoxInterval As System.Windows.Forms.TextBox
	Friend WithEvents ButtonSaveAndExit As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents CheckedListBoxHosts As System.Windows.Forms.CheckedListBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents ComboBoxProcess As System.Windows.Forms.ComboBox
	Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
	Friend WithEvents ComboBoxSeverityUpDown As System.Windows.Forms.ComboBox
	Friend WithEvents ComboBoxSeverity As System.Windows.Forms.ComboBox
	Friend WithEvents ComboBoxFacility As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxIntervalUnits As System.Windows.Forms.ComboBox
	Friend WithEvents TextBoxAlarmName As System.Windows.Forms.TextBox
	Friend WithEvents ButtonCancel As System.Windows.Forms.Button
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents CheckBoxPopup As System.Windows.Forms.CheckBox
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents TextBoxEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxMoreLess As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
	Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSQL As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
#End Region

End Class
