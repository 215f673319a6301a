Partial Class FormError
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelIntro As System.Windows.Forms.Label
    Friend WithEvents LabelErrorMessage As System.Windows.Forms.Label
    Friend WithEvents LabelErrorLog As System.Windows.Forms.Label
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FormError))
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelIntro = New System.Windows.Forms.Label
        Me.LabelErrorMessage = New System.Windows.Forms.Label
        Me.LabelErrorLog = New System.Windows.Forms.Label
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.SuspendLayout()
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.Window
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(24, 238)
        Me.Panel1.TabIndex = 4
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Maroon
        Me.Panel2.Location = New System.Drawing.Point(24, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(8, 238)
        Me.Panel2.TabIndex = 5
        '
        'LabelIntro
        '
        Me.LabelIntro.Location = New System.Drawing.Point(48, 16)
        Me.LabelIntro.Name = "LabelIntro"
        Me.LabelIntro.Size = New System.Drawing.Size(336, 32)
        Me.LabelIntro.TabIndex = 6
        Me.LabelIntro.Text = "An error condition has been detected and the program has to be restarted."
        '
        'LabelErrorMessage
        '
        Me.LabelErrorMessage.Location = New System.Drawing.Point(48, 56)
        Me.LabelErrorMessage.Name = "LabelErrorMessage"
        Me.LabelErrorMessage.Size = New System.Drawing.Size(336, 72)
        Me.LabelErrorMessage.TabIndex = 7
        Me.LabelErrorMessage.Text = "The error message is: error text"
        '
        'LabelErrorLog
        '
        Me.LabelErrorLog.Location = New System.Drawing.Point(48, 136)
        Me.LabelErrorLog.Name = "LabelErrorLog"
        Me.LabelErrorLog.Size = New System.Drawing.Size(336, 56)
        Me.LabelErrorLog.TabIndex = 8
        Me.LabelErrorLog.Text = "A file, error.log, has been created in your SyslogView directory. Please send thi" & _
            "s file to support@vendor.example, in order for us to analyze the error and furthe" & _
            "r improve the stability of the program."
        '
        'ButtonClose
        '
        Me.ButtonClose.Location = New System.Drawing.Point(312, 200)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(75, 23)
        Me.ButtonClose.TabIndex = 9
        Me.ButtonClose.Text = "Close"
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Location = New System.Drawing.Point(48, 104)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(168, 16)
        Me.LinkLabel1.TabIndex = 10
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Download"
        Me.LinkLabel1.Visible = False
        '
        'FormError
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 231)
        Me.Controls.Add(Me.LinkLabel1)
        Me.Controls.Add(Me.ButtonClose)
        Me.Controls.Add(Me.LabelErrorLog)
        Me.Controls.Add(Me.LabelErrorMessage)
        Me.Controls.Add(Me.LabelIntro)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.Panel2)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FormError"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "An error has occurred"
        Me.ResumeLayout(False)

    End Sub

End Class
