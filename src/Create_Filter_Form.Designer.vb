<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Create_Filter_Form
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

    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxProcess As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents CheckedListBoxHosts As System.Windows.Forms.CheckedListBox
    Friend WithEvents TextBoxMessage As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxSeverityUpDown As System.Windows.Forms.ComboBox
    Friend WithEvents ComboBoxSeverity As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents ComboBoxFacility As System.Windows.Forms.ComboBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ButtonSaveAndExit As System.Windows.Forms.Button
    Friend WithEvents TextBoxSQLQuery As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBoxFiltername As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents CheckBoxNegate As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxSQL As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button

    'Required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Create_Filter_Form))
        Me.ButtonCancel = New System.Windows.Forms.Button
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
        Me.CheckBoxNegate = New System.Windows.Forms.CheckBox
        Me.ButtonSaveAndExit = New System.Windows.Forms.Button
        Me.TextBoxSQLQuery = New System.Windows.Forms.TextBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.TextBoxFiltername = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label6 = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonEdit = New System.Windows.Forms.Button
        Me.GroupBoxSQL = New System.Windows.Forms.GroupBox
        Me.GroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(400, 344)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(64, 24)
        Me.ButtonCancel.TabIndex = 37
        Me.ButtonCancel.Text = "Cancel"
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
        Me.GroupBox1.Controls.Add(Me.CheckBoxNegate)
        Me.GroupBox1.Location = New System.Drawing.Point(16, 80)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(448, 136)
        Me.GroupBox1.TabIndex = 33
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Create Filter Rule"
        '
        'ComboBoxProcess
        '
        Me.ComboBoxProcess.Location = New System.Drawing.Point(272, 96)
        Me.ComboBoxProcess.Name = "ComboBoxProcess"
        Me.ComboBoxProcess.Size = New System.Drawing.Size(160, 21)
        Me.ComboBoxProcess.TabIndex = 24
        Me.ComboBoxProcess.Text = "Any"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(216, 96)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(56, 16)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Process:"
        '
        'CheckedListBoxHosts
        '
        Me.CheckedListBoxHosts.CheckOnClick = True
        Me.CheckedListBoxHosts.Location = New System.Drawing.Point(272, 24)
        Me.CheckedListBoxHosts.Name = "CheckedListBoxHosts"
        Me.CheckedListBoxHosts.Size = New System.Drawing.Size(160, 64)
        Me.CheckedListBoxHosts.TabIndex = 22
        '
        'TextBoxMessage
        '
        Me.TextBoxMessage.Location = New System.Drawing.Point(72, 96)
        Me.TextBoxMessage.Name = "TextBoxMessage"
        Me.TextBoxMessage.Size = New System.Drawing.Size(128, 20)
        Me.TextBoxMessage.TabIndex = 10
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(16, 96)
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
        Me.ComboBoxSeverityUpDown.TabIndex = 0
        Me.ComboBoxSeverityUpDown.Text = "<="
        '
        'ComboBoxSeverity
        '
        Me.ComboBoxSeverity.Items.AddRange(New Object() {"Emergency", "Alert", "Critical", "Error", "Warning", "Notice", "Information", "Debug"})
        Me.ComboBoxSeverity.Location = New System.Drawing.Point(72, 48)
        Me.ComboBoxSeverity.Name = "ComboBoxSeverity"
        Me.ComboBoxSeverity.Size = New System.Drawing.Size(88, 21)
        Me.ComboBoxSeverity.TabIndex = 5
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
        Me.ComboBoxFacility.TabIndex = 8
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
        'CheckBoxNegate
        '
        Me.CheckBoxNegate.Location = New System.Drawing.Point(128, 0)
        Me.CheckBoxNegate.Name = "CheckBoxNegate"
        Me.CheckBoxNegate.Size = New System.Drawing.Size(120, 16)
        Me.CheckBoxNegate.TabIndex = 41
        Me.CheckBoxNegate.Text = "Negative filter rule"
        '
        'ButtonSaveAndExit
        '
        Me.ButtonSaveAndExit.Location = New System.Drawing.Point(296, 344)
        Me.ButtonSaveAndExit.Name = "ButtonSaveAndExit"
        Me.ButtonSaveAndExit.Size = New System.Drawing.Size(96, 24)
        Me.ButtonSaveAndExit.TabIndex = 32
        Me.ButtonSaveAndExit.Text = "Save And Exit"
        '
        'TextBoxSQLQuery
        '
        Me.TextBoxSQLQuery.Enabled = False
        Me.TextBoxSQLQuery.Location = New System.Drawing.Point(104, 256)
        Me.TextBoxSQLQuery.Multiline = True
        Me.TextBoxSQLQuery.Name = "TextBoxSQLQuery"
        Me.TextBoxSQLQuery.Size = New System.Drawing.Size(344, 48)
        Me.TextBoxSQLQuery.TabIndex = 29
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 256)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 16)
        Me.Label1.TabIndex = 28
        Me.Label1.Text = "SQL Query:"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(104, 240)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(192, 16)
        Me.Label2.TabIndex = 38
        Me.Label2.Text = "SELECT * FROM SYSLOG WHERE"
        '
        'TextBoxFiltername
        '
        Me.TextBoxFiltername.Location = New System.Drawing.Point(104, 344)
        Me.TextBoxFiltername.Name = "TextBoxFiltername"
        Me.TextBoxFiltername.Size = New System.Drawing.Size(184, 20)
        Me.TextBoxFiltername.TabIndex = 40
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 344)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 39
        Me.Label3.Text = "Filter name:"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Panel1.Controls.Add(Me.Label6)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(752, 56)
        Me.Panel1.TabIndex = 41
        '
        'Label6
        '
        Me.Label6.BackColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label6.Font = New System.Drawing.Font("Times New Roman", 20.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.ForeColor = System.Drawing.Color.DimGray
        Me.Label6.Location = New System.Drawing.Point(8, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(408, 40)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Create and Edit Filters"
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Maroon
        Me.Panel2.Location = New System.Drawing.Point(0, 56)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(482, 8)
        Me.Panel2.TabIndex = 42
        '
        'ButtonEdit
        '
        Me.ButtonEdit.Location = New System.Drawing.Point(24, 280)
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.Size = New System.Drawing.Size(72, 23)
        Me.ButtonEdit.TabIndex = 43
        Me.ButtonEdit.Text = "Edit Query"
        '
        'GroupBoxSQL
        '
        Me.GroupBoxSQL.Location = New System.Drawing.Point(16, 232)
        Me.GroupBoxSQL.Name = "GroupBoxSQL"
        Me.GroupBoxSQL.Size = New System.Drawing.Size(448, 88)
        Me.GroupBoxSQL.TabIndex = 44
        Me.GroupBoxSQL.TabStop = False
        Me.GroupBoxSQL.Text = "SQL Query"
        '
        'Create_Filter_Form
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(482, 383)
        Me.Controls.Add(Me.ButtonEdit)
        Me.Controls.Add(Me.Panel2)
        Me.Controls.Add(Me.TextBoxFiltername)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonSaveAndExit)
        Me.Controls.Add(Me.TextBoxSQLQuery)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.GroupBoxSQL)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "Create_Filter_Form"
        Me.Text = "Create Filters"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
