<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProxySetting
    Inherits System.Windows.Forms.Form

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Friend WithEvents UiGroupBox1 As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiCheckBoxUseProxy As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents LabelServer As System.Windows.Forms.Label
    Friend WithEvents EditBoxServer As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents LabelPort As System.Windows.Forms.Label
    Friend WithEvents EditBoxPort As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents EditBoxUserName As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents EditBoxPassword As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents LabelDomain As System.Windows.Forms.Label
    Friend WithEvents EditBoxDomain As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents LabelEndPoint As System.Windows.Forms.Label
    Friend WithEvents EditBoxEndPoint As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents UiButtonOK As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonCancel As Janus.Windows.EditControls.UIButton
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.UiGroupBox1 = New Janus.Windows.EditControls.UIGroupBox
        Me.UiCheckBoxUseProxy = New Janus.Windows.EditControls.UICheckBox
        Me.LabelServer = New System.Windows.Forms.Label
        Me.EditBoxServer = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelPort = New System.Windows.Forms.Label
        Me.EditBoxPort = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.EditBoxUserName = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.EditBoxPassword = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelDomain = New System.Windows.Forms.Label
        Me.EditBoxDomain = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelEndPoint = New System.Windows.Forms.Label
        Me.EditBoxEndPoint = New Janus.Windows.GridEX.EditControls.EditBox
        Me.UiButtonOK = New Janus.Windows.EditControls.UIButton
        Me.UiButtonCancel = New Janus.Windows.EditControls.UIButton
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiGroupBox1
        '
        Me.UiGroupBox1.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.Panel
        Me.UiGroupBox1.Controls.Add(Me.UiCheckBoxUseProxy)
        Me.UiGroupBox1.Controls.Add(Me.LabelServer)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxServer)
        Me.UiGroupBox1.Controls.Add(Me.LabelPort)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxPort)
        Me.UiGroupBox1.Controls.Add(Me.LabelUserName)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxUserName)
        Me.UiGroupBox1.Controls.Add(Me.LabelPassword)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxPassword)
        Me.UiGroupBox1.Controls.Add(Me.LabelDomain)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxDomain)
        Me.UiGroupBox1.Controls.Add(Me.LabelEndPoint)
        Me.UiGroupBox1.Controls.Add(Me.EditBoxEndPoint)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonOK)
        Me.UiGroupBox1.Controls.Add(Me.UiButtonCancel)
        Me.UiGroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBox1.Name = "UiGroupBox1"
        Me.UiGroupBox1.TabIndex = 0
        '
        'UiCheckBoxUseProxy
        '
        Me.UiCheckBoxUseProxy.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxUseProxy.Location = New System.Drawing.Point(112, 14)
        Me.UiCheckBoxUseProxy.Name = "UiCheckBoxUseProxy"
        Me.UiCheckBoxUseProxy.Size = New System.Drawing.Size(120, 16)
        Me.UiCheckBoxUseProxy.TabIndex = 0
        Me.UiCheckBoxUseProxy.Text = "Use proxy server"
        '
        'LabelServer
        '
        Me.LabelServer.BackColor = System.Drawing.Color.Transparent
        Me.LabelServer.Location = New System.Drawing.Point(8, 42)
        Me.LabelServer.Name = "LabelServer"
        Me.LabelServer.Size = New System.Drawing.Size(96, 16)
        Me.LabelServer.Text = "Proxy server:"
        Me.LabelServer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxServer
        '
        Me.EditBoxServer.Location = New System.Drawing.Point(112, 40)
        Me.EditBoxServer.Name = "EditBoxServer"
        Me.EditBoxServer.Size = New System.Drawing.Size(200, 20)
        Me.EditBoxServer.TabIndex = 1
        '
        'LabelPort
        '
        Me.LabelPort.BackColor = System.Drawing.Color.Transparent
        Me.LabelPort.Location = New System.Drawing.Point(8, 68)
        Me.LabelPort.Name = "LabelPort"
        Me.LabelPort.Size = New System.Drawing.Size(96, 16)
        Me.LabelPort.Text = "Port:"
        Me.LabelPort.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxPort
        '
        Me.EditBoxPort.Location = New System.Drawing.Point(112, 66)
        Me.EditBoxPort.Name = "EditBoxPort"
        Me.EditBoxPort.Size = New System.Drawing.Size(200, 20)
        Me.EditBoxPort.TabIndex = 2
        '
        'LabelUserName
        '
        Me.LabelUserName.BackColor = System.Drawing.Color.Transparent
        Me.LabelUserName.Location = New System.Drawing.Point(8, 94)
        Me.LabelUserName.Name = "LabelUserName"
        Me.LabelUserName.Size = New System.Drawing.Size(96, 16)
        Me.LabelUserName.Text = "User name:"
        Me.LabelUserName.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxUserName
        '
        Me.EditBoxUserName.Location = New System.Drawing.Point(112, 92)
        Me.EditBoxUserName.Name = "EditBoxUserName"
        Me.EditBoxUserName.Size = New System.Drawing.Size(200, 20)
        Me.EditBoxUserName.TabIndex = 3
        '
        'LabelPassword
        '
        Me.LabelPassword.BackColor = System.Drawing.Color.Transparent
        Me.LabelPassword.Location = New System.Drawing.Point(8, 120)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(96, 16)
        Me.LabelPassword.Text = "Password:"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxPassword
        '
        Me.EditBoxPassword.Location = New System.Drawing.Point(112, 118)
        Me.EditBoxPassword.Name = "EditBoxPassword"
        Me.EditBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(124)
        Me.EditBoxPassword.Size = New System.Drawing.Size(200, 20)
        Me.EditBoxPassword.TabIndex = 4
        '
        'LabelDomain
        '
        Me.LabelDomain.BackColor = System.Drawing.Color.Transparent
        Me.LabelDomain.Location = New System.Drawing.Point(8, 146)
        Me.LabelDomain.Name = "LabelDomain"
        Me.LabelDomain.Size = New System.Drawing.Size(96, 16)
        Me.LabelDomain.Text = "Domain:"
        Me.LabelDomain.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxDomain
        '
        Me.EditBoxDomain.Location = New System.Drawing.Point(112, 144)
        Me.EditBoxDomain.Name = "EditBoxDomain"
        Me.EditBoxDomain.Size = New System.Drawing.Size(200, 20)
        Me.EditBoxDomain.TabIndex = 5
        '
        'LabelEndPoint
        '
        Me.LabelEndPoint.BackColor = System.Drawing.Color.Transparent
        Me.LabelEndPoint.Location = New System.Drawing.Point(8, 172)
        Me.LabelEndPoint.Name = "LabelEndPoint"
        Me.LabelEndPoint.Size = New System.Drawing.Size(96, 16)
        Me.LabelEndPoint.Text = "API endpoint:"
        Me.LabelEndPoint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'EditBoxEndPoint
        '
        Me.EditBoxEndPoint.Location = New System.Drawing.Point(112, 170)
        Me.EditBoxEndPoint.Name = "EditBoxEndPoint"
        Me.EditBoxEndPoint.Size = New System.Drawing.Size(304, 20)
        Me.EditBoxEndPoint.TabIndex = 6
        '
        'UiButtonOK
        '
        Me.UiButtonOK.Location = New System.Drawing.Point(160, 200)
        Me.UiButtonOK.Name = "UiButtonOK"
        Me.UiButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonOK.TabIndex = 7
        Me.UiButtonOK.Text = "OK"
        '
        'UiButtonCancel
        '
        Me.UiButtonCancel.Location = New System.Drawing.Point(248, 200)
        Me.UiButtonCancel.Name = "UiButtonCancel"
        Me.UiButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.UiButtonCancel.TabIndex = 8
        Me.UiButtonCancel.Text = "Cancel"
        '
        'ProxySetting
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(432, 236)
        Me.Controls.Add(Me.UiGroupBox1)
        Me.Name = "ProxySetting"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Doc2Salesforce Network Settings"
        CType(Me.UiGroupBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
