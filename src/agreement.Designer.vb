<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class agreement
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents EditBox1 As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UiButtonAccept As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonDecline As Janus.Windows.EditControls.UIButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.EditBox1 = New Janus.Windows.GridEX.EditControls.EditBox
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.UiButtonAccept = New Janus.Windows.EditControls.UIButton
        Me.UiButtonDecline = New Janus.Windows.EditControls.UIButton
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.EditBox1)
        Me.UiGroupBox1.Controls.Add(Me.Panel1)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.DockPadding.All = 3
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.TabIndex = 0
        '
        'EditBox1
        '
        Me.EditBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.EditBox1.Multiline = True
        Me.EditBox1.Name = "EditBox1"
        Me.EditBox1.TabIndex = 2
        Me.EditBox1.Text = "Doc2Salesforce is freeware, provided as is, without warranty of any kind." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "You may use and copy it freely, but not sell it or change it. The authors are not liable for any loss of data or " & _
            "other damage that comes from its use." & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & Global.Microsoft.VisualBasic.ChrW(13) & Global.Microsoft.VisualBasic.ChrW(10) & _
            "Press Accept to agree to these terms, or Decline to end the program."
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.Transparent
        Me.Panel1.Controls.Add(Me.UiButtonAccept)
        Me.Panel1.Controls.Add(Me.UiButtonDecline)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(338, 40)
        Me.Panel1.TabIndex = 1
        '
        'UiButtonAccept
        '
        Me.UiButtonAccept.Location = New System.Drawing.Point(88, 8)
        Me.UiButtonAccept.Name = "UiButtonAccept"
        Me.UiButtonAccept.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonAccept.TabIndex = 0
        Me.UiButtonAccept.Text = "Accept"
        '
        'UiButtonDecline
        '
        Me.UiButtonDecline.Location = New System.Drawing.Point(176, 8)
        Me.UiButtonDecline.Name = "UiButtonDecline"
        Me.UiButtonDecline.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonDecline.TabIndex = 1
        Me.UiButtonDecline.Text = "Decline"
        '
        'agreement
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(344, 283)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "agreement"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "Doc2Salesforce License Agreement"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
