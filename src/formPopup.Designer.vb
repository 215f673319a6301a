Partial Class formPopup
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
    Friend WithEvents ListBoxAlarms As System.Windows.Forms.ListBox
    Friend WithEvents ButtonShow As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonMarkRead As System.Windows.Forms.Button
    Friend WithEvents ButtonMarkAll As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(formPopup))
        Me.ListBoxAlarms = New System.Windows.Forms.ListBox
        Me.ButtonShow = New System.Windows.Forms.Button
        Me.ButtonMarkRead = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonMarkAll = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.SuspendLayout()
        '
        'ListBoxAlarms
        '
        Me.ListBoxAlarms.Anchor = ((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right))
        Me.ListBoxAlarms.HorizontalScrollbar = True
        Me.ListBoxAlarms.Location = New System.Drawing.Point(8, 32)
        Me.ListBoxAlarms.Name = "ListBoxAlarms"
        Me.ListBoxAlarms.Size = New System.Drawing.Size(296, 199)
        Me.ListBoxAlarms.TabIndex = 0
        '
        'ButtonShow
        '
        Me.ButtonShow.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonShow.Location = New System.Drawing.Point(312, 32)
        Me.ButtonShow.Name = "ButtonShow"
        Me.ButtonShow.TabIndex = 1
        Me.ButtonShow.Text = "Show"
        '
        'ButtonMarkRead
        '
        Me.ButtonMarkRead.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonMarkRead.Location = New System.Drawing.Point(312, 64)
        Me.ButtonMarkRead.Name = "ButtonMarkRead"
        Me.ButtonMarkRead.TabIndex = 2
        Me.ButtonMarkRead.Text = "Clear"
        '
        'ButtonExit
        '
        Me.ButtonExit.Anchor = (System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonExit.Location = New System.Drawing.Point(312, 208)
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.TabIndex = 3
        Me.ButtonExit.Text = "Close"
        '
        'ButtonMarkAll
        '
        Me.ButtonMarkAll.Anchor = (System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right)
        Me.ButtonMarkAll.Location = New System.Drawing.Point(312, 96)
        Me.ButtonMarkAll.Name = "ButtonMarkAll"
        Me.ButtonMarkAll.TabIndex = 4
        Me.ButtonMarkAll.Text = "Clear All"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(248, 23)
        Me.Label1.TabIndex = 50
        Me.Label1.Text = "Showing a maximum of 1000 latest alarms:"
        '
        'formPopup
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(394, 239)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.Label1, Me.ButtonMarkAll, Me.ButtonExit, Me.ButtonMarkRead, Me.ButtonShow, Me.ListBoxAlarms})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.Name = "formPopup"
        Me.ShowInTaskbar = False
        Me.Text = "Alarm Manager"
        Me.TopMost = True
        Me.ResumeLayout(False)

    End Sub

End Class
