<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class About_Form
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents ButtonClose As System.Windows.Forms.Button
    Friend WithEvents LabelVersionNumber As System.Windows.Forms.Label
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents LabelCustomer As System.Windows.Forms.Label
    Friend WithEvents LabelLicense As System.Windows.Forms.Label
    
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(About_Form))
        Me.ButtonClose = New System.Windows.Forms.Button
        Me.LabelVersionNumber = New System.Windows.Forms.Label
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.LabelCustomer = New System.Windows.Forms.Label
        Me.LabelLicense = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ButtonClose
        '
        Me.ButtonClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonClose.Location = New System.Drawing.Point(296, 136)
        Me.ButtonClose.Name = "ButtonClose"
        Me.ButtonClose.Size = New System.Drawing.Size(64, 24)
        Me.ButtonClose.TabIndex = 0
        Me.ButtonClose.Text = "OK"
        '
        'LabelVersionNumber
        '
        Me.LabelVersionNumber.Location = New System.Drawing.Point(48, 16)
        Me.LabelVersionNumber.Name = "LabelVersionNumber"
        Me.LabelVersionNumber.Size = New System.Drawing.Size(312, 24)
        Me.LabelVersionNumber.TabIndex = 1
        Me.LabelVersionNumber.Text = "Contoso SyslogView version x.x.xxx"
        '
        'Panel1
        '
        Me.Panel1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel1.BackColor = System.Drawing.SystemColors.ActiveCaptionText
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(24, 168)
        Me.Panel1.TabIndex = 2
        '
        'Panel2
        '
        Me.Panel2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.Panel2.BackColor = System.Drawing.Color.Maroon
        Me.Panel2.Location = New System.Drawing.Point(24, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(8, 168)
        Me.Panel2.TabIndex = 3
        '
        'LabelCustomer
        '
        Me.LabelCustomer.Location = New System.Drawing.Point(48, 48)
        Me.LabelCustomer.Name = "LabelCustomer"
        Me.LabelCustomer.Size = New System.Drawing.Size(312, 24)
        Me.LabelCustomer.TabIndex = 4
        Me.LabelCustomer.Text = "Licensed to customer x"
        '
        'LabelLicense
        '
        Me.LabelLicense.Location = New System.Drawing.Point(48, 80)
        Me.LabelLicense.Name = "LabelLicense"
        Me.LabelLicense.Size = New System.Drawing.Size(312, 40)
        Me.LabelLicense.TabIndex = 5
        Me.LabelLicense.Text = "License type: license"
        '
        'About_Form
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(370, 167)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelLicense, Me.LabelCustomer, Me.Panel1, Me.LabelVersionNumber, Me.ButtonClose, Me.Panel2})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "About_Form"
        Me.SizeGripStyle = System.Windows.Forms.SizeGripStyle.Hide
        Me.Text = "About"
        Me.ResumeLayout(False)

    End Sub
End Class
