Partial Class formConfig
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxShowFields As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxID As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSeverity As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSyslogHost As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxFacility As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHostTime As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSyslogTime As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxHost As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxProcess As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxMessage As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxColoring As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxShowIcons As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDebug As System.Windows.Forms.Label
    Friend WithEvents LabelInformation As System.Windows.Forms.Label
    Friend WithEvents LabelNotice As System.Windows.Forms.Label
    Friend WithEvents LabelWarning As System.Windows.Forms.Label
    Friend WithEvents LabelError As System.Windows.Forms.Label
    Friend WithEvents LabelCritical As System.Windows.Forms.Label
    Friend WithEvents LabelEmergency As System.Windows.Forms.Label
    Friend WithEvents PictureBoxDebug As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxInformation As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxNotice As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxWarning As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxError As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxCritical As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBoxEmergency As System.Windows.Forms.PictureBox
    Friend WithEvents PanelColors As System.Windows.Forms.Panel
    Friend WithEvents RadioButtonForeground As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBackground As System.Windows.Forms.RadioButton
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPageVisuals As System.Windows.Forms.TabPage
    Friend WithEvents TabPageDataHandling As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxAutoColumnWidth As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowAmountOfRecordsPerSecond As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLoadTotalAmountofRecords As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLoadHostProcess As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonUpdateNow As System.Windows.Forms.Button
    Friend WithEvents TextBoxMaxDataLoad As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxMaxSQLQuery As System.Windows.Forms.TextBox
    Friend WithEvents LabelMaxDataLoad As System.Windows.Forms.Label
    Friend WithEvents LabelMaxSQLQuery As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(formConfig))
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.GroupBoxShowFields = New System.Windows.Forms.GroupBox
        Me.CheckBoxProcess = New System.Windows.Forms.CheckBox
        Me.CheckBoxHost = New System.Windows.Forms.CheckBox
        Me.CheckBoxSyslogTime = New System.Windows.Forms.CheckBox
        Me.CheckBoxHostTime = New System.Windows.Forms.CheckBox
        Me.CheckBoxFacility = New System.Windows.Forms.CheckBox
        Me.CheckBoxSyslogHost = New System.Windows.Forms.CheckBox
        Me.CheckBoxSeverity = New System.Windows.Forms.CheckBox
        Me.CheckBoxID = New System.Windows.Forms.CheckBox
        Me.CheckBoxMessage = New System.Windows.Forms.CheckBox
        Me.GroupBoxColoring = New System.Windows.Forms.GroupBox
        Me.PictureBoxEmergency = New System.Windows.Forms.PictureBox
        Me.PictureBoxCritical = New System.Windows.Forms.PictureBox
        Me.PictureBoxError = New System.Windows.Forms.PictureBox
        Me.PictureBoxWarning = New System.Windows.Forms.PictureBox
        Me.PictureBoxNotice = New System.Windows.Forms.PictureBox
        Me.PictureBoxInformation = New System.Windows.Forms.PictureBox
        Me.PictureBoxDebug = New System.Windows.Forms.PictureBox
        Me.LabelEmergency = New System.Windows.Forms.Label
        Me.LabelCritical = New System.Windows.Forms.Label
        Me.LabelError = New System.Windows.Forms.Label
        Me.LabelWarning = New System.Windows.Forms.Label
        Me.LabelNotice = New System.Windows.Forms.Label
        Me.LabelInformation = New System.Windows.Forms.Label
        Me.LabelDebug = New System.Windows.Forms.Label
        Me.CheckBoxShowIcons = New System.Windows.Forms.CheckBox
        Me.PanelColors = New System.Windows.Forms.Panel
        Me.RadioButtonForeground = New System.Windows.Forms.RadioButton
        Me.RadioButtonBackground = New System.Windows.Forms.RadioButton
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPageVisuals = New System.Windows.Forms.TabPage
        Me.CheckBoxAutoColumnWidth = New System.Windows.Forms.CheckBox
        Me.TabPageDataHandling = New System.Windows.Forms.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CheckBoxShowAmountOfRecordsPerSecond = New System.Windows.Forms.CheckBox
        Me.CheckBoxLoadTotalAmountofRecords = New System.Windows.Forms.CheckBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.TextBoxMaxDataLoad = New System.Windows.Forms.TextBox
        Me.LabelMaxSQLQuery = New System.Windows.Forms.Label
        Me.TextBoxMaxSQLQuery = New System.Windows.Forms.TextBox
        Me.LabelMaxDataLoad = New System.Windows.Forms.Label
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CheckBoxLoadHostProcess = New System.Windows.Forms.CheckBox
        Me.ButtonUpdateNow = New System.Windows.Forms.Button
        Me.GroupBoxShowFields.SuspendLayout()
        Me.GroupBoxColoring.SuspendLayout()
        CType(Me.PictureBoxEmergency, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxCritical, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxError, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxWarning, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxNotice, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxInformation, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.PictureBoxDebug, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.TabPageVisuals.SuspendLayout()
        Me.TabPageDataHandling.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(320, 368)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.TabIndex = 0
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOK
        '
        Me.ButtonOK.Location = New System.Drawing.Point(240, 368)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.TabIndex = 1
        Me.ButtonOK.Text = "OK"
        '
        'GroupBoxShowFields
        '
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxProcess)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxHost)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxSyslogTime)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxHostTime)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxFacility)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxSyslogHost)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxSeverity)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxID)
        Me.GroupBoxShowFields.Controls.Add(Me.CheckBoxMessage)
        Me.GroupBoxShowFields.Location = New System.Drawing.Point(8, 8)
        Me.GroupBoxShowFields.Name = "GroupBoxShowFields"
        Me.GroupBoxShowFields.Size = New System.Drawing.Size(112, 256)
        Me.GroupBoxShowFields.TabIndex = 2
        Me.GroupBoxShowFields.TabStop = False
        Me.GroupBoxShowFields.Text = "Show Fields"
        '
        'CheckBoxProcess
        '
        Me.CheckBoxProcess.Location = New System.Drawing.Point(16, 192)
        Me.CheckBoxProcess.Name = "CheckBoxProcess"
        Me.CheckBoxProcess.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxProcess.TabIndex = 7
        Me.CheckBoxProcess.Text = "Process"
        '
        'CheckBoxHost
        '
        Me.CheckBoxHost.Location = New System.Drawing.Point(16, 168)
        Me.CheckBoxHost.Name = "CheckBoxHost"
        Me.CheckBoxHost.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxHost.TabIndex = 6
        Me.CheckBoxHost.Text = "Host"
        '
        'CheckBoxSyslogTime
        '
        Me.CheckBoxSyslogTime.Location = New System.Drawing.Point(16, 48)
        Me.CheckBoxSyslogTime.Name = "CheckBoxSyslogTime"
        Me.CheckBoxSyslogTime.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxSyslogTime.TabIndex = 5
        Me.CheckBoxSyslogTime.Text = "Syslog Time"
        '
        'CheckBoxHostTime
        '
        Me.CheckBoxHostTime.Location = New System.Drawing.Point(16, 72)
        Me.CheckBoxHostTime.Name = "CheckBoxHostTime"
        Me.CheckBoxHostTime.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxHostTime.TabIndex = 4
        Me.CheckBoxHostTime.Text = "Time"
        '
        'CheckBoxFacility
        '
        Me.CheckBoxFacility.Location = New System.Drawing.Point(16, 96)
        Me.CheckBoxFacility.Name = "CheckBoxFacility"
        Me.CheckBoxFacility.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxFacility.TabIndex = 3
        Me.CheckBoxFacility.Text = "Facility"
        '
        'CheckBoxSyslogHost
        '
        Me.CheckBoxSyslogHost.Location = New System.Drawing.Point(16, 144)
        Me.CheckBoxSyslogHost.Name = "CheckBoxSyslogHost"
        Me.CheckBoxSyslogHost.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxSyslogHost.TabIndex = 2
        Me.CheckBoxSyslogHost.Text = "SyslogHost"
        '
        'CheckBoxSeverity
        '
        Me.CheckBoxSeverity.Location = New System.Drawing.Point(16, 120)
        Me.CheckBoxSeverity.Name = "CheckBoxSeverity"
        Me.CheckBoxSeverity.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxSeverity.TabIndex = 1
        Me.CheckBoxSeverity.Text = "Severity"
        '
        'CheckBoxID
        '
        Me.CheckBoxID.Location = New System.Drawing.Point(16, 24)
        Me.CheckBoxID.Name = "CheckBoxID"
        Me.CheckBoxID.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxID.TabIndex = 0
        Me.CheckBoxID.Text = "ID"
        '
        'CheckBoxMessage
        '
        Me.CheckBoxMessage.Location = New System.Drawing.Point(16, 216)
        Me.CheckBoxMessage.Name = "CheckBoxMessage"
        Me.CheckBoxMessage.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxMessage.TabIndex = 3
        Me.CheckBoxMessage.Text = "Message"
        '
        'GroupBoxColoring
        '
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxEmergency)
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxCritical)
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxError)
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxWarning)
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxNotice)
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxInformation)
        Me.GroupBoxColoring.Controls.Add(Me.PictureBoxDebug)
        Me.GroupBoxColoring.Controls.Add(Me.LabelEmergency)
        Me.GroupBoxColoring.Controls.Add(Me.LabelCritical)
        Me.GroupBoxColoring.Controls.Add(Me.LabelError)
        Me.GroupBoxColoring.Controls.Add(Me.LabelWarning)
        Me.GroupBoxColoring.Controls.Add(Me.LabelNotice)
        Me.GroupBoxColoring.Controls.Add(Me.LabelInformation)
        Me.GroupBoxColoring.Controls.Add(Me.LabelDebug)
        Me.GroupBoxColoring.Controls.Add(Me.CheckBoxShowIcons)
        Me.GroupBoxColoring.Controls.Add(Me.PanelColors)
        Me.GroupBoxColoring.Controls.Add(Me.RadioButtonForeground)
        Me.GroupBoxColoring.Controls.Add(Me.RadioButtonBackground)
        Me.GroupBoxColoring.Location = New System.Drawing.Point(136, 8)
        Me.GroupBoxColoring.Name = "GroupBoxColoring"
        Me.GroupBoxColoring.Size = New System.Drawing.Size(232, 160)
        Me.GroupBoxColoring.TabIndex = 3
        Me.GroupBoxColoring.TabStop = False
        Me.GroupBoxColoring.Text = "Coloring"
        '
        'PictureBoxEmergency
        '
        Me.PictureBoxEmergency.BackColor = System.Drawing.Color.White
        Me.PictureBoxEmergency.Image = CType(resources.GetObject("PictureBoxEmergency.Image"), System.Drawing.Image)
        Me.PictureBoxEmergency.Location = New System.Drawing.Point(16, 120)
        Me.PictureBoxEmergency.Name = "PictureBoxEmergency"
        Me.PictureBoxEmergency.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxEmergency.TabIndex = 18
        Me.PictureBoxEmergency.TabStop = False
        '
        'PictureBoxCritical
        '
        Me.PictureBoxCritical.BackColor = System.Drawing.Color.White
        Me.PictureBoxCritical.Image = CType(resources.GetObject("PictureBoxCritical.Image"), System.Drawing.Image)
        Me.PictureBoxCritical.Location = New System.Drawing.Point(16, 104)
        Me.PictureBoxCritical.Name = "PictureBoxCritical"
        Me.PictureBoxCritical.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxCritical.TabIndex = 17
        Me.PictureBoxCritical.TabStop = False
        '
        'PictureBoxError
        '
        Me.PictureBoxError.BackColor = System.Drawing.Color.White
        Me.PictureBoxError.Image = CType(resources.GetObject("PictureBoxError.Image"), System.Drawing.Image)
        Me.PictureBoxError.Location = New System.Drawing.Point(16, 88)
        Me.PictureBoxError.Name = "PictureBoxError"
        Me.PictureBoxError.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxError.TabIndex = 16
        Me.PictureBoxError.TabStop = False
        '
        'PictureBoxWarning
        '
        Me.PictureBoxWarning.BackColor = System.Drawing.Color.White
        Me.PictureBoxWarning.Image = CType(resources.GetObject("PictureBoxWarning.Image"), System.Drawing.Image)
        Me.PictureBoxWarning.Location = New System.Drawing.Point(16, 72)
        Me.PictureBoxWarning.Name = "PictureBoxWarning"
        Me.PictureBoxWarning.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxWarning.TabIndex = 15
        Me.PictureBoxWarning.TabStop = False
        '
        'PictureBoxNotice
        '
        Me.PictureBoxNotice.BackColor = System.Drawing.Color.White
        Me.PictureBoxNotice.Image = CType(resources.GetObject("PictureBoxNotice.Image"), System.Drawing.Image)
        Me.PictureBoxNotice.Location = New System.Drawing.Point(16, 56)
        Me.PictureBoxNotice.Name = "PictureBoxNotice"
        Me.PictureBoxNotice.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxNotice.TabIndex = 14
        Me.PictureBoxNotice.TabStop = False
        '
        'PictureBoxInformation
        '
        Me.PictureBoxInformation.BackColor = System.Drawing.Color.White
        Me.PictureBoxInformation.Image = CType(resources.GetObject("PictureBoxInformation.Image"), System.Drawing.Image)
        Me.PictureBoxInformation.Location = New System.Drawing.Point(16, 40)
        Me.PictureBoxInformation.Name = "PictureBoxInformation"
        Me.PictureBoxInformation.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxInformation.TabIndex = 13
        Me.PictureBoxInformation.TabStop = False
        '
        'PictureBoxDebug
        '
        Me.PictureBoxDebug.BackColor = System.Drawing.Color.White
        Me.PictureBoxDebug.Image = CType(resources.GetObject("PictureBoxDebug.Image"), System.Drawing.Image)
        Me.PictureBoxDebug.Location = New System.Drawing.Point(16, 24)
        Me.PictureBoxDebug.Name = "PictureBoxDebug"
        Me.PictureBoxDebug.Size = New System.Drawing.Size(16, 16)
        Me.PictureBoxDebug.TabIndex = 12
        Me.PictureBoxDebug.TabStop = False
        '
        'LabelEmergency
        '
        Me.LabelEmergency.BackColor = System.Drawing.Color.White
        Me.LabelEmergency.Location = New System.Drawing.Point(16, 120)
        Me.LabelEmergency.Name = "LabelEmergency"
        Me.LabelEmergency.Size = New System.Drawing.Size(88, 16)
        Me.LabelEmergency.TabIndex = 9
        Me.LabelEmergency.Text = "       Emergency"
        '
        'LabelCritical
        '
        Me.LabelCritical.BackColor = System.Drawing.Color.White
        Me.LabelCritical.Location = New System.Drawing.Point(16, 104)
        Me.LabelCritical.Name = "LabelCritical"
        Me.LabelCritical.Size = New System.Drawing.Size(88, 16)
        Me.LabelCritical.TabIndex = 8
        Me.LabelCritical.Text = "       Critical"
        '
        'LabelError
        '
        Me.LabelError.BackColor = System.Drawing.Color.White
        Me.LabelError.Location = New System.Drawing.Point(16, 88)
        Me.LabelError.Name = "LabelError"
        Me.LabelError.Size = New System.Drawing.Size(88, 16)
        Me.LabelError.TabIndex = 7
        Me.LabelError.Text = "       Error"
        '
        'LabelWarning
        '
        Me.LabelWarning.BackColor = System.Drawing.Color.White
        Me.LabelWarning.Location = New System.Drawing.Point(16, 72)
        Me.LabelWarning.Name = "LabelWarning"
        Me.LabelWarning.Size = New System.Drawing.Size(88, 16)
        Me.LabelWarning.TabIndex = 5
        Me.LabelWarning.Text = "       Warning"
        '
        'LabelNotice
        '
        Me.LabelNotice.BackColor = System.Drawing.Color.White
        Me.LabelNotice.Location = New System.Drawing.Point(16, 56)
        Me.LabelNotice.Name = "LabelNotice"
        Me.LabelNotice.Size = New System.Drawing.Size(88, 16)
        Me.LabelNotice.TabIndex = 4
        Me.LabelNotice.Text = "       Notice"
        '
        'LabelInformation
        '
        Me.LabelInformation.BackColor = System.Drawing.Color.White
        Me.LabelInformation.Location = New System.Drawing.Point(16, 40)
        Me.LabelInformation.Name = "LabelInformation"
        Me.LabelInformation.Size = New System.Drawing.Size(88, 16)
        Me.LabelInformation.TabIndex = 3
        Me.LabelInformation.Text = "       Information"
        '
        'LabelDebug
        '
        Me.LabelDebug.BackColor = System.Drawing.Color.White
        Me.LabelDebug.Location = New System.Drawing.Point(16, 24)
        Me.LabelDebug.Name = "LabelDebug"
        Me.LabelDebug.Size = New System.Drawing.Size(88, 16)
        Me.LabelDebug.TabIndex = 2
        Me.LabelDebug.Text = "       Debug"
        '
        'CheckBoxShowIcons
        '
        Me.CheckBoxShowIcons.Checked = True
        Me.CheckBoxShowIcons.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxShowIcons.Location = New System.Drawing.Point(120, 88)
        Me.CheckBoxShowIcons.Name = "CheckBoxShowIcons"
        Me.CheckBoxShowIcons.Size = New System.Drawing.Size(88, 24)
        Me.CheckBoxShowIcons.TabIndex = 0
        Me.CheckBoxShowIcons.Text = "Show Icons"
        '
        'PanelColors
        '
        Me.PanelColors.BackColor = System.Drawing.Color.Transparent
        Me.PanelColors.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PanelColors.Location = New System.Drawing.Point(15, 23)
        Me.PanelColors.Name = "PanelColors"
        Me.PanelColors.Size = New System.Drawing.Size(90, 114)
        Me.PanelColors.TabIndex = 19
        '
        'RadioButtonForeground
        '
        Me.RadioButtonForeground.Checked = True
        Me.RadioButtonForeground.Location = New System.Drawing.Point(120, 24)
        Me.RadioButtonForeground.Name = "RadioButtonForeground"
        Me.RadioButtonForeground.Size = New System.Drawing.Size(88, 24)
        Me.RadioButtonForeground.TabIndex = 4
        Me.RadioButtonForeground.TabStop = True
        Me.RadioButtonForeground.Text = "Foreground"
        '
        'RadioButtonBackground
        '
        Me.RadioButtonBackground.Location = New System.Drawing.Point(120, 56)
        Me.RadioButtonBackground.Name = "RadioButtonBackground"
        Me.RadioButtonBackground.Size = New System.Drawing.Size(88, 24)
        Me.RadioButtonBackground.TabIndex = 5
        Me.RadioButtonBackground.Text = "Background"
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPageVisuals)
        Me.TabControl1.Controls.Add(Me.TabPageDataHandling)
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(384, 352)
        Me.TabControl1.TabIndex = 4
        '
        'TabPageVisuals
        '
        Me.TabPageVisuals.Controls.Add(Me.GroupBoxShowFields)
        Me.TabPageVisuals.Controls.Add(Me.GroupBoxColoring)
        Me.TabPageVisuals.Controls.Add(Me.CheckBoxAutoColumnWidth)
        Me.TabPageVisuals.Location = New System.Drawing.Point(4, 22)
        Me.TabPageVisuals.Name = "TabPageVisuals"
        Me.TabPageVisuals.Size = New System.Drawing.Size(376, 326)
        Me.TabPageVisuals.TabIndex = 0
        Me.TabPageVisuals.Text = "Visuals"
        '
        'CheckBoxAutoColumnWidth
        '
        Me.CheckBoxAutoColumnWidth.Location = New System.Drawing.Point(136, 184)
        Me.CheckBoxAutoColumnWidth.Name = "CheckBoxAutoColumnWidth"
        Me.CheckBoxAutoColumnWidth.Size = New System.Drawing.Size(152, 24)
        Me.CheckBoxAutoColumnWidth.TabIndex = 4
        Me.CheckBoxAutoColumnWidth.Text = "Automatic Column Width"
        '
        'TabPageDataHandling
        '
        Me.TabPageDataHandling.Controls.Add(Me.GroupBox3)
        Me.TabPageDataHandling.Controls.Add(Me.GroupBox2)
        Me.TabPageDataHandling.Controls.Add(Me.GroupBox1)
        Me.TabPageDataHandling.Location = New System.Drawing.Point(4, 22)
        Me.TabPageDataHandling.Name = "TabPageDataHandling"
        Me.TabPageDataHandling.Size = New System.Drawing.Size(376, 326)
        Me.TabPageDataHandling.TabIndex = 1
        Me.TabPageDataHandling.Text = "Data Handling"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBoxShowAmountOfRecordsPerSecond)
        Me.GroupBox3.Controls.Add(Me.CheckBoxLoadTotalAmountofRecords)
        Me.GroupBox3.Location = New System.Drawing.Point(32, 216)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(280, 88)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Additional Info"
        '
        'CheckBoxShowAmountOfRecordsPerSecond
        '
        Me.CheckBoxShowAmountOfRecordsPerSecond.Location = New System.Drawing.Point(16, 56)
        Me.CheckBoxShowAmountOfRecordsPerSecond.Name = "CheckBoxShowAmountOfRecordsPerSecond"
        Me.CheckBoxShowAmountOfRecordsPerSecond.Size = New System.Drawing.Size(224, 24)
        Me.CheckBoxShowAmountOfRecordsPerSecond.TabIndex = 1
        Me.CheckBoxShowAmountOfRecordsPerSecond.Text = "Load amount of records being entered"
        '
        'CheckBoxLoadTotalAmountofRecords
        '
        Me.CheckBoxLoadTotalAmountofRecords.Location = New System.Drawing.Point(16, 24)
        Me.CheckBoxLoadTotalAmountofRecords.Name = "CheckBoxLoadTotalAmountofRecords"
        Me.CheckBoxLoadTotalAmountofRecords.Size = New System.Drawing.Size(224, 24)
        Me.CheckBoxLoadTotalAmountofRecords.TabIndex = 0
        Me.CheckBoxLoadTotalAmountofRecords.Text = "Load total amount of records for a view"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.TextBoxMaxDataLoad)
        Me.GroupBox2.Controls.Add(Me.LabelMaxSQLQuery)
        Me.GroupBox2.Controls.Add(Me.TextBoxMaxSQLQuery)
        Me.GroupBox2.Controls.Add(Me.LabelMaxDataLoad)
        Me.GroupBox2.Location = New System.Drawing.Point(32, 120)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(280, 88)
        Me.GroupBox2.TabIndex = 9
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Advanced"
        '
        'TextBoxMaxDataLoad
        '
        Me.TextBoxMaxDataLoad.Location = New System.Drawing.Point(176, 24)
        Me.TextBoxMaxDataLoad.Name = "TextBoxMaxDataLoad"
        Me.TextBoxMaxDataLoad.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxMaxDataLoad.TabIndex = 4
        '
        'LabelMaxSQLQuery
        '
        Me.LabelMaxSQLQuery.Location = New System.Drawing.Point(16, 24)
        Me.LabelMaxSQLQuery.Name = "LabelMaxSQLQuery"
        Me.LabelMaxSQLQuery.Size = New System.Drawing.Size(144, 23)
        Me.LabelMaxSQLQuery.TabIndex = 7
        Me.LabelMaxSQLQuery.Text = "Default rows to display"
        '
        'TextBoxMaxSQLQuery
        '
        Me.TextBoxMaxSQLQuery.Location = New System.Drawing.Point(176, 56)
        Me.TextBoxMaxSQLQuery.Name = "TextBoxMaxSQLQuery"
        Me.TextBoxMaxSQLQuery.Size = New System.Drawing.Size(64, 20)
        Me.TextBoxMaxSQLQuery.TabIndex = 5
        '
        'LabelMaxDataLoad
        '
        Me.LabelMaxDataLoad.Location = New System.Drawing.Point(16, 56)
        Me.LabelMaxDataLoad.Name = "LabelMaxDataLoad"
        Me.LabelMaxDataLoad.Size = New System.Drawing.Size(136, 23)
        Me.LabelMaxDataLoad.TabIndex = 6
        Me.LabelMaxDataLoad.Text = "Max query search step"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CheckBoxLoadHostProcess)
        Me.GroupBox1.Controls.Add(Me.ButtonUpdateNow)
        Me.GroupBox1.Location = New System.Drawing.Point(32, 16)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(280, 96)
        Me.GroupBox1.TabIndex = 8
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "DropDown Boxes"
        '
        'CheckBoxLoadHostProcess
        '
        Me.CheckBoxLoadHostProcess.Location = New System.Drawing.Point(16, 24)
        Me.CheckBoxLoadHostProcess.Name = "CheckBoxLoadHostProcess"
        Me.CheckBoxLoadHostProcess.Size = New System.Drawing.Size(208, 24)
        Me.CheckBoxLoadHostProcess.TabIndex = 2
        Me.CheckBoxLoadHostProcess.Text = "Load hosts and processes at startup"
        '
        'ButtonUpdateNow
        '
        Me.ButtonUpdateNow.Location = New System.Drawing.Point(16, 56)
        Me.ButtonUpdateNow.Name = "ButtonUpdateNow"
        Me.ButtonUpdateNow.Size = New System.Drawing.Size(75, 23)
        Me.ButtonUpdateNow.TabIndex = 3
        Me.ButtonUpdateNow.Text = "UpdateNow"
        '
        'formConfig
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(402, 399)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "formConfig"
        Me.Text = "Options"
        Me.GroupBoxShowFields.ResumeLayout(False)
        Me.GroupBoxColoring.ResumeLayout(False)
        CType(Me.PictureBoxEmergency, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxCritical, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxError, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxWarning, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxNotice, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxInformation, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.PictureBoxDebug, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPageVisuals.ResumeLayout(False)
        Me.TabPageDataHandling.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
