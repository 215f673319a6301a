Option Explicit On 

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Log_In_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents TextBoxUsername As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxPassword As System.Windows.Forms.TextBox
    Friend WithEvents ButtonLogin As System.Windows.Forms.Button
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOptions As System.Windows.Forms.Button
    Friend WithEvents RadioButtonODBC As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonAccess As System.Windows.Forms.RadioButton
    Friend WithEvents TextBoxAccessDatabase As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxODBCDatabase As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonAccessDatabase As System.Windows.Forms.Button
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents CheckBoxLogRememberPassword As System.Windows.Forms.CheckBox
    Friend WithEvents ODBCHelp As System.Windows.Forms.Button
    Friend WithEvents LabelVersion As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(Log_In_Form))
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.TextBoxUsername = New System.Windows.Forms.TextBox
        Me.TextBoxPassword = New System.Windows.Forms.TextBox
        Me.ButtonLogin = New System.Windows.Forms.Button
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Label5 = New System.Windows.Forms.Label
        Me.LabelVersion = New System.Windows.Forms.Label
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonOptions = New System.Windows.Forms.Button
        Me.RadioButtonODBC = New System.Windows.Forms.RadioButton
        Me.RadioButtonAccess = New System.Windows.Forms.RadioButton
        Me.TextBoxAccessDatabase = New System.Windows.Forms.TextBox
        Me.ButtonAccessDatabase = New System.Windows.Forms.Button
        Me.CheckBoxLogRememberPassword = New System.Windows.Forms.CheckBox
        Me.ComboBoxODBCDatabase = New System.Windows.Forms.ComboBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.ODBCHelp = New System.Windows.Forms.Button
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Impact", 12.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.ForeColor = System.Drawing.Color.Maroon
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(80, 24)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "Datagram"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 104)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 12
        Me.Label2.Text = "User Name:"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(8, 136)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 16)
        Me.Label4.TabIndex = 14
        Me.Label4.Text = "Password:"
        '
        'TextBoxUsername
        '
        Me.TextBoxUsername.Location = New System.Drawing.Point(96, 104)
        Me.TextBoxUsername.Name = "TextBoxUsername"
        Me.TextBoxUsername.Size = New System.Drawing.Size(216, 20)
        Me.TextBoxUsername.TabIndex = 1
        '
        'TextBoxPassword
        '
        Me.TextBoxPassword.Location = New System.Drawing.Point(96, 136)
        Me.TextBoxPassword.Name = "TextBoxPassword"
        Me.TextBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.TextBoxPassword.Size = New System.Drawing.Size(216, 20)
        Me.TextBoxPassword.TabIndex = 2
        '
        'ButtonLogin
        '
        Me.ButtonLogin.Location = New System.Drawing.Point(96, 200)
        Me.ButtonLogin.Name = "ButtonLogin"
        Me.ButtonLogin.Size = New System.Drawing.Size(72, 24)
        Me.ButtonLogin.TabIndex = 4
        Me.ButtonLogin.Text = "OK"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label5)
        Me.Panel1.Controls.Add(Me.LabelVersion)
        Me.Panel1.Controls.Add(Me.Panel2)
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(392, 88)
        Me.Panel1.TabIndex = 20
        '
        'Label5
        '
        Me.Label5.BackColor = System.Drawing.SystemColors.Window
        Me.Label5.Font = New System.Drawing.Font("Times New Roman", 24.0!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Italic), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.ForeColor = System.Drawing.Color.DimGray
        Me.Label5.Location = New System.Drawing.Point(104, 24)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(264, 40)
        Me.Label5.TabIndex = 22
        Me.Label5.Text = "SyslogView"
        '
        'LabelVersion
        '
        Me.LabelVersion.BackColor = System.Drawing.SystemColors.Window
        Me.LabelVersion.ForeColor = System.Drawing.Color.DimGray
        Me.LabelVersion.Location = New System.Drawing.Point(80, 64)
        Me.LabelVersion.Name = "LabelVersion"
        Me.LabelVersion.Size = New System.Drawing.Size(184, 16)
        Me.LabelVersion.TabIndex = 22
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right, System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Maroon
        Me.Panel2.Location = New System.Drawing.Point(0, 80)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(392, 8)
        Me.Panel2.TabIndex = 21
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Location = New System.Drawing.Point(176, 200)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(72, 24)
        Me.ButtonCancel.TabIndex = 5
        Me.ButtonCancel.Text = "Cancel"
        '
        'ButtonOptions
        '
        Me.ButtonOptions.Location = New System.Drawing.Point(256, 200)
        Me.ButtonOptions.Name = "ButtonOptions"
        Me.ButtonOptions.Size = New System.Drawing.Size(72, 24)
        Me.ButtonOptions.TabIndex = 6
        Me.ButtonOptions.Text = "Options >>"
        '
        'RadioButtonODBC
        '
        Me.RadioButtonODBC.Location = New System.Drawing.Point(8, 256)
        Me.RadioButtonODBC.Name = "RadioButtonODBC"
        Me.RadioButtonODBC.Size = New System.Drawing.Size(56, 24)
        Me.RadioButtonODBC.TabIndex = 24
        Me.RadioButtonODBC.Text = "ODBC"
        '
        'RadioButtonAccess
        '
        Me.RadioButtonAccess.Checked = True
        Me.RadioButtonAccess.Location = New System.Drawing.Point(8, 288)
        Me.RadioButtonAccess.Name = "RadioButtonAccess"
        Me.RadioButtonAccess.Size = New System.Drawing.Size(80, 24)
        Me.RadioButtonAccess.TabIndex = 25
        Me.RadioButtonAccess.TabStop = True
        Me.RadioButtonAccess.Text = "MS Access"
        '
        'TextBoxAccessDatabase
        '
        Me.TextBoxAccessDatabase.Location = New System.Drawing.Point(96, 288)
        Me.TextBoxAccessDatabase.Name = "TextBoxAccessDatabase"
        Me.TextBoxAccessDatabase.Size = New System.Drawing.Size(193, 20)
        Me.TextBoxAccessDatabase.TabIndex = 27
        Me.TextBoxAccessDatabase.TabStop = False
        '
        'ButtonAccessDatabase
        '
        Me.ButtonAccessDatabase.Location = New System.Drawing.Point(295, 286)
        Me.ButtonAccessDatabase.Name = "ButtonAccessDatabase"
        Me.ButtonAccessDatabase.Size = New System.Drawing.Size(24, 23)
        Me.ButtonAccessDatabase.TabIndex = 29
        Me.ButtonAccessDatabase.TabStop = False
        Me.ButtonAccessDatabase.Text = "..."
        '
        'CheckBoxLogRememberPassword
        '
        Me.CheckBoxLogRememberPassword.Location = New System.Drawing.Point(96, 168)
        Me.CheckBoxLogRememberPassword.Name = "CheckBoxLogRememberPassword"
        Me.CheckBoxLogRememberPassword.Size = New System.Drawing.Size(160, 24)
        Me.CheckBoxLogRememberPassword.TabIndex = 3
        Me.CheckBoxLogRememberPassword.Text = "Remember my password"
        '
        'ComboBoxODBCDatabase
        '
        Me.ComboBoxODBCDatabase.Location = New System.Drawing.Point(96, 256)
        Me.ComboBoxODBCDatabase.Name = "ComboBoxODBCDatabase"
        Me.ComboBoxODBCDatabase.Size = New System.Drawing.Size(193, 21)
        Me.ComboBoxODBCDatabase.TabIndex = 31
        Me.ComboBoxODBCDatabase.TabStop = False
        '
        'ODBCHelp
        '
        Me.ODBCHelp.Location = New System.Drawing.Point(295, 256)
        Me.ODBCHelp.Name = "ODBCHelp"
        Me.ODBCHelp.Size = New System.Drawing.Size(79, 23)
        Me.ODBCHelp.TabIndex = 32
        Me.ODBCHelp.Text = "ODBC help"
        Me.ODBCHelp.UseVisualStyleBackColor = True
        '
        'Log_In_Form
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = True
        Me.ClientSize = New System.Drawing.Size(386, 327)
        Me.ControlBox = False
        Me.Controls.Add(Me.ODBCHelp)
        Me.Controls.Add(Me.ComboBoxODBCDatabase)
        Me.Controls.Add(Me.CheckBoxLogRememberPassword)
        Me.Controls.Add(Me.ButtonAccessDatabase)
        Me.Controls.Add(Me.TextBoxAccessDatabase)
        Me.Controls.Add(Me.RadioButtonAccess)
        Me.Controls.Add(Me.RadioButtonODBC)
        Me.Controls.Add(Me.ButtonOptions)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonLogin)
        Me.Controls.Add(Me.TextBoxPassword)
        Me.Controls.Add(Me.TextBoxUsername)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Panel1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "Log_In_Form"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Log On to SyslogServer"
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
