Partial Class d2sfdc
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
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim UiStatusBarPanel1 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim UiStatusBarPanel2 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim UiStatusBarPanel3 As Janus.Windows.UI.StatusBar.UIStatusBarPanel = New Janus.Windows.UI.StatusBar.UIStatusBarPanel
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(d2sfdc))
        Dim ContextMenuStrings1 As PureComponents.TreeView.ContextMenuStrings = New PureComponents.TreeView.ContextMenuStrings
        Dim TreeViewStyle1 As PureComponents.TreeView.TreeViewStyle = New PureComponents.TreeView.TreeViewStyle
        Dim NodeStyle1 As PureComponents.TreeView.NodeStyle = New PureComponents.TreeView.NodeStyle
        Dim CheckBoxStyle1 As PureComponents.TreeView.CheckBoxStyle = New PureComponents.TreeView.CheckBoxStyle
        Dim ExpandBoxStyle1 As PureComponents.TreeView.ExpandBoxStyle = New PureComponents.TreeView.ExpandBoxStyle
        Dim NodeTooltipStyle1 As PureComponents.TreeView.NodeTooltipStyle = New PureComponents.TreeView.NodeTooltipStyle
        Me.UiStatusBar1 = New Janus.Windows.UI.StatusBar.UIStatusBar
        Me.UiGroupBoxLogin = New Janus.Windows.EditControls.UIGroupBox
        Me.UiCheckBoxSaveLogin = New Janus.Windows.EditControls.UICheckBox
        Me.LabelLogin = New System.Windows.Forms.Label
        Me.UiButtonLogin = New Janus.Windows.EditControls.UIButton
        Me.EditBoxLogin = New Janus.Windows.GridEX.EditControls.EditBox
        Me.EditBoxPassword = New Janus.Windows.GridEX.EditControls.EditBox
        Me.LabelPassword = New System.Windows.Forms.Label
        Me.UiButtonAbout = New Janus.Windows.EditControls.UIButton
        Me.UiButtonProxy = New Janus.Windows.EditControls.UIButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UiGroupBoxSearch = New Janus.Windows.EditControls.UIGroupBox
        Me.UiButtonRefresh = New Janus.Windows.EditControls.UIButton
        Me.TopPanel = New System.Windows.Forms.Panel
        Me.TreeViewDocuments = New PureComponents.TreeView.TreeView
        Me.DocMenu = New System.Windows.Forms.ContextMenu
        Me.PanelAd = New System.Windows.Forms.Panel
        Me.Panel4 = New System.Windows.Forms.Panel
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Panel3 = New System.Windows.Forms.Panel
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.LinkLabel1 = New System.Windows.Forms.LinkLabel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.D2SFileDialog = New System.Windows.Forms.SaveFileDialog
        CType(Me.UiGroupBoxLogin, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxLogin.SuspendLayout()
        CType(Me.UiGroupBoxSearch, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UiGroupBoxSearch.SuspendLayout()
        Me.TopPanel.SuspendLayout()
        Me.PanelAd.SuspendLayout()
        Me.Panel4.SuspendLayout()
        Me.Panel3.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'UiStatusBar1
        '
        Me.UiStatusBar1.Location = New System.Drawing.Point(0, 580)
        Me.UiStatusBar1.Name = "UiStatusBar1"
        UiStatusBarPanel1.BorderColor = System.Drawing.Color.Empty
        UiStatusBarPanel1.Key = "Status"
        UiStatusBarPanel1.MinWidth = 100
        UiStatusBarPanel1.ProgressBarValue = 0
        UiStatusBarPanel1.Text = "Not Logged In"
        UiStatusBarPanel2.AutoSize = System.Windows.Forms.StatusBarPanelAutoSize.Spring
        UiStatusBarPanel2.BorderColor = System.Drawing.Color.Empty
        UiStatusBarPanel2.Key = "File"
        UiStatusBarPanel2.ProgressBarValue = 0
        UiStatusBarPanel2.Width = 399
        UiStatusBarPanel3.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        UiStatusBarPanel3.BorderColor = System.Drawing.Color.Empty
        UiStatusBarPanel3.Key = "FileProgress"
        UiStatusBarPanel3.MinWidth = 100
        UiStatusBarPanel3.ProgressBarValue = 0
        Me.UiStatusBar1.Panels.AddRange(New Janus.Windows.UI.StatusBar.UIStatusBarPanel() {UiStatusBarPanel1, UiStatusBarPanel2, UiStatusBarPanel3})
        Me.UiStatusBar1.PanelsBorderColor = System.Drawing.SystemColors.ControlDark
        Me.UiStatusBar1.Size = New System.Drawing.Size(624, 23)
        Me.UiStatusBar1.TabIndex = 1
        '
        'UiGroupBoxLogin
        '
        Me.UiGroupBoxLogin.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ToolbarBand
        Me.UiGroupBoxLogin.Controls.Add(Me.UiCheckBoxSaveLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.LabelLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.UiButtonLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.EditBoxLogin)
        Me.UiGroupBoxLogin.Controls.Add(Me.EditBoxPassword)
        Me.UiGroupBoxLogin.Controls.Add(Me.LabelPassword)
        Me.UiGroupBoxLogin.Controls.Add(Me.UiButtonAbout)
        Me.UiGroupBoxLogin.Controls.Add(Me.UiButtonProxy)
        Me.UiGroupBoxLogin.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UiGroupBoxLogin.DockPadding.Top = 4
        Me.UiGroupBoxLogin.Location = New System.Drawing.Point(192, 0)
        Me.UiGroupBoxLogin.Name = "UiGroupBoxLogin"
        Me.UiGroupBoxLogin.Size = New System.Drawing.Size(432, 72)
        Me.UiGroupBoxLogin.TabIndex = 2
        Me.UiGroupBoxLogin.Text = "Your Salesforce Login"
        '
        'UiCheckBoxSaveLogin
        '
        Me.UiCheckBoxSaveLogin.BackColor = System.Drawing.Color.Transparent
        Me.UiCheckBoxSaveLogin.Location = New System.Drawing.Point(240, 18)
        Me.UiCheckBoxSaveLogin.Name = "UiCheckBoxSaveLogin"
        Me.UiCheckBoxSaveLogin.Size = New System.Drawing.Size(120, 16)
        Me.UiCheckBoxSaveLogin.TabIndex = 3
        Me.UiCheckBoxSaveLogin.Text = "Login automatically"
        '
        'LabelLogin
        '
        Me.LabelLogin.BackColor = System.Drawing.Color.Transparent
        Me.LabelLogin.Location = New System.Drawing.Point(8, 18)
        Me.LabelLogin.Name = "LabelLogin"
        Me.LabelLogin.Size = New System.Drawing.Size(64, 16)
        Me.LabelLogin.TabIndex = 2
        Me.LabelLogin.Text = "Login:"
        Me.LabelLogin.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UiButtonLogin
        '
        Me.UiButtonLogin.Location = New System.Drawing.Point(240, 42)
        Me.UiButtonLogin.Name = "UiButtonLogin"
        Me.UiButtonLogin.Size = New System.Drawing.Size(56, 16)
        Me.UiButtonLogin.TabIndex = 1
        Me.UiButtonLogin.Text = "Login"
        '
        'EditBoxLogin
        '
        Me.EditBoxLogin.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.EditBoxLogin.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.EditBoxLogin.Location = New System.Drawing.Point(80, 16)
        Me.EditBoxLogin.Name = "EditBoxLogin"
        Me.EditBoxLogin.Size = New System.Drawing.Size(152, 20)
        Me.EditBoxLogin.TabIndex = 0
        Me.EditBoxLogin.Text = "Your salesforce login"
        Me.EditBoxLogin.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        '
        'EditBoxPassword
        '
        Me.EditBoxPassword.AutoScrollMargin = New System.Drawing.Size(0, 0)
        Me.EditBoxPassword.AutoScrollMinSize = New System.Drawing.Size(0, 0)
        Me.EditBoxPassword.Location = New System.Drawing.Point(80, 40)
        Me.EditBoxPassword.Name = "EditBoxPassword"
        Me.EditBoxPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(124)
        Me.EditBoxPassword.Size = New System.Drawing.Size(152, 20)
        Me.EditBoxPassword.TabIndex = 0
        Me.EditBoxPassword.TextAlignment = Janus.Windows.GridEX.TextAlignment.Near
        '
        'LabelPassword
        '
        Me.LabelPassword.BackColor = System.Drawing.Color.Transparent
        Me.LabelPassword.Location = New System.Drawing.Point(8, 42)
        Me.LabelPassword.Name = "LabelPassword"
        Me.LabelPassword.Size = New System.Drawing.Size(64, 16)
        Me.LabelPassword.TabIndex = 2
        Me.LabelPassword.Text = "Password:"
        Me.LabelPassword.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'UiButtonAbout
        '
        Me.UiButtonAbout.Location = New System.Drawing.Point(304, 42)
        Me.UiButtonAbout.Name = "UiButtonAbout"
        Me.UiButtonAbout.Size = New System.Drawing.Size(56, 16)
        Me.UiButtonAbout.TabIndex = 1
        Me.UiButtonAbout.Text = "About"
        '
        'UiButtonProxy
        '
        Me.UiButtonProxy.Appearance = Janus.Windows.UI.Appearance.FlatBorderless
        Me.UiButtonProxy.ButtonStyle = Janus.Windows.EditControls.ButtonStyle.Button
        Me.UiButtonProxy.Location = New System.Drawing.Point(384, 8)
        Me.UiButtonProxy.Name = "UiButtonProxy"
        Me.UiButtonProxy.Size = New System.Drawing.Size(40, 16)
        Me.UiButtonProxy.TabIndex = 1
        Me.UiButtonProxy.Text = "Proxy"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'UiGroupBoxSearch
        '
        Me.UiGroupBoxSearch.BackgroundStyle = Janus.Windows.EditControls.BackgroundStyle.ToolbarBand
        Me.UiGroupBoxSearch.Controls.Add(Me.UiButtonRefresh)
        Me.UiGroupBoxSearch.Dock = System.Windows.Forms.DockStyle.Left
        Me.UiGroupBoxSearch.DockPadding.Top = 4
        Me.UiGroupBoxSearch.Enabled = False
        Me.UiGroupBoxSearch.Location = New System.Drawing.Point(0, 0)
        Me.UiGroupBoxSearch.Name = "UiGroupBoxSearch"
        Me.UiGroupBoxSearch.Size = New System.Drawing.Size(192, 72)
        Me.UiGroupBoxSearch.TabIndex = 4
        Me.UiGroupBoxSearch.Text = "Settings"
        '
        'UiButtonRefresh
        '
        Me.UiButtonRefresh.Location = New System.Drawing.Point(112, 16)
        Me.UiButtonRefresh.Name = "UiButtonRefresh"
        Me.UiButtonRefresh.Size = New System.Drawing.Size(75, 16)
        Me.UiButtonRefresh.TabIndex = 0
        Me.UiButtonRefresh.Text = "Refresh"
        '
        'TopPanel
        '
        Me.TopPanel.Controls.Add(Me.UiGroupBoxLogin)
        Me.TopPanel.Controls.Add(Me.UiGroupBoxSearch)
        Me.TopPanel.Dock = System.Windows.Forms.DockStyle.Top
        Me.TopPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopPanel.Name = "TopPanel"
        Me.TopPanel.Size = New System.Drawing.Size(624, 72)
        Me.TopPanel.TabIndex = 5
        '
        'TreeViewDocuments
        '
        Me.TreeViewDocuments.AllowAdding = False
        Me.TreeViewDocuments.AllowArranging = False
        Me.TreeViewDocuments.AllowDeleting = False
        Me.TreeViewDocuments.AllowDrop = True
        Me.TreeViewDocuments.AllowEditing = False
        Me.TreeViewDocuments.AutoDragDrop = False
        Me.TreeViewDocuments.BackColor = System.Drawing.SystemColors.Control
        Me.TreeViewDocuments.CheckBoxes = False
        Me.TreeViewDocuments.ContextMenuArranging = False
        Me.TreeViewDocuments.ContextMenuEditing = False
        ContextMenuStrings1.AddNode = "Add Node"
        ContextMenuStrings1.Collapse = "Collapse"
        ContextMenuStrings1.Copy = "Copy"
        ContextMenuStrings1.DeleteNode = "Delete Node"
        ContextMenuStrings1.EditNode = "Edit Node"
        ContextMenuStrings1.Expand = "Expand"
        ContextMenuStrings1.LoadXml = "Load Xml..."
        ContextMenuStrings1.MoveBottom = "Move Bottom"
        ContextMenuStrings1.MoveDown = "Move Down"
        ContextMenuStrings1.MoveLeft = "Move Left"
        ContextMenuStrings1.MoveRight = "Move Right"
        ContextMenuStrings1.MoveTop = "Move Top"
        ContextMenuStrings1.MoveUp = "Move Up"
        ContextMenuStrings1.Paste = "Paste"
        ContextMenuStrings1.SaveXml = "Save Xml..."
        Me.TreeViewDocuments.ContextMenuStrings = ContextMenuStrings1
        Me.TreeViewDocuments.ContextMenuXmlOperations = False
        Me.TreeViewDocuments.Dock = System.Windows.Forms.DockStyle.Fill
        Me.TreeViewDocuments.ExpandOnDblClick = True
        Me.TreeViewDocuments.Flags = False
        Me.TreeViewDocuments.HideSelection = False
        Me.TreeViewDocuments.ImageList = Me.ImageList1
        Me.TreeViewDocuments.LabelEdit = True
        Me.TreeViewDocuments.Location = New System.Drawing.Point(0, 72)
        Me.TreeViewDocuments.Multiline = True
        Me.TreeViewDocuments.Name = "TreeViewDocuments"
        Me.TreeViewDocuments.NodeAutoNumbering = False
        Me.TreeViewDocuments.PathSeparator = "\"
        Me.TreeViewDocuments.SelectionMode = PureComponents.TreeView.SelectionMode.Standard
        Me.TreeViewDocuments.Size = New System.Drawing.Size(624, 436)
        Me.TreeViewDocuments.Sorted = False
        TreeViewStyle1.AutoCollapse = False
        TreeViewStyle1.BackColor = System.Drawing.Color.White
        TreeViewStyle1.BorderColor = System.Drawing.Color.DimGray
        TreeViewStyle1.BorderStyle = PureComponents.TreeView.BorderStyle.Dot
        TreeViewStyle1.FadeColor = System.Drawing.Color.Khaki
        TreeViewStyle1.FillStyle = PureComponents.TreeView.FillStyle.GradientVertical
        TreeViewStyle1.FlashColor = System.Drawing.Color.Red
        TreeViewStyle1.FullRowSelect = True
        TreeViewStyle1.HighlightSelectedPath = False
        TreeViewStyle1.LineColor = System.Drawing.Color.Gray
        TreeViewStyle1.LineStyle = PureComponents.TreeView.LineStyle.Dot
        TreeViewStyle1.NodeSpaceHorizontal = 0
        TreeViewStyle1.NodeSpaceVertical = 0
        CheckBoxStyle1.BackColor = System.Drawing.Color.White
        CheckBoxStyle1.BorderColor = System.Drawing.Color.Navy
        CheckBoxStyle1.BorderStyle = PureComponents.TreeView.CheckBoxBorderStyle.RoundFill
        CheckBoxStyle1.CheckColor = System.Drawing.Color.LimeGreen
        CheckBoxStyle1.HoverBackColor = System.Drawing.Color.DarkOrange
        CheckBoxStyle1.HoverBorderColor = System.Drawing.Color.Navy
        CheckBoxStyle1.HoverCheckColor = System.Drawing.Color.LimeGreen
        NodeStyle1.CheckBoxStyle = CheckBoxStyle1
        ExpandBoxStyle1.BackColor = System.Drawing.Color.SkyBlue
        ExpandBoxStyle1.BorderColor = System.Drawing.Color.Black
        ExpandBoxStyle1.ForeColor = System.Drawing.Color.Black
        ExpandBoxStyle1.Shape = PureComponents.TreeView.ExpandBoxShape.Square
        NodeStyle1.ExpandBoxStyle = ExpandBoxStyle1
        NodeStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        NodeStyle1.ForeColor = System.Drawing.Color.Black
        NodeStyle1.HoverBackColor = System.Drawing.Color.Moccasin
        NodeStyle1.HoverForeColor = System.Drawing.Color.Black
        NodeStyle1.Parent = Nothing
        NodeStyle1.SelectedBackColor = System.Drawing.Color.CornflowerBlue
        NodeStyle1.SelectedBorderColor = System.Drawing.Color.RoyalBlue
        NodeStyle1.SelectedFillStyle = PureComponents.TreeView.FillStyle.Solid
        NodeStyle1.SelectedForeColor = System.Drawing.Color.Black
        NodeTooltipStyle1.BackColor = System.Drawing.Color.WhiteSmoke
        NodeTooltipStyle1.BorderColor = System.Drawing.Color.RosyBrown
        NodeTooltipStyle1.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.0!)
        NodeTooltipStyle1.ForeColor = System.Drawing.Color.Black
        NodeStyle1.TooltipStyle = NodeTooltipStyle1
        NodeStyle1.UnderlineColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        NodeStyle1.UnderlineStyle = PureComponents.TreeView.UnderlineStyle.WhenHover
        TreeViewStyle1.NodeStyle = NodeStyle1
        TreeViewStyle1.ShowLines = True
        TreeViewStyle1.ShowPlusMinus = True
        TreeViewStyle1.ShowSubitemsIndicator = False
        TreeViewStyle1.TrackNodeHover = True
        Me.TreeViewDocuments.Style = TreeViewStyle1
        Me.TreeViewDocuments.TabIndex = 6
        Me.TreeViewDocuments.TooltipPopDelay = 1500
        '
        'PanelAd
        '
        Me.PanelAd.BackColor = System.Drawing.Color.White
        Me.PanelAd.Controls.Add(Me.Panel4)
        Me.PanelAd.Controls.Add(Me.Panel3)
        Me.PanelAd.Controls.Add(Me.Panel2)
        Me.PanelAd.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.PanelAd.Location = New System.Drawing.Point(0, 508)
        Me.PanelAd.Name = "PanelAd"
        Me.PanelAd.Size = New System.Drawing.Size(624, 72)
        Me.PanelAd.TabIndex = 7
        '
        'Panel4
        '
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Controls.Add(Me.Label3)
        Me.Panel4.Controls.Add(Me.Label2)
        Me.Panel4.Controls.Add(Me.Label1)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Fill
        Me.Panel4.Location = New System.Drawing.Point(136, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(328, 72)
        Me.Panel4.TabIndex = 2
        '
        'Label4
        '
        Me.Label4.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(0, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(328, 24)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Come and explore the solution that more than 200 Salesforce.com administrators ha" & _
            "ve already discovered."
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'Label3
        '
        Me.Label3.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(0, 26)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(328, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Need Control?"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label2
        '
        Me.Label2.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(0, 13)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(328, 13)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Need to Remove Duplicates?"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Label1
        '
        Me.Label1.Dock = System.Windows.Forms.DockStyle.Top
        Me.Label1.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(0, 0)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(328, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Interested in Salesforce.com Data Quality?"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel3
        '
        Me.Panel3.Controls.Add(Me.PictureBox2)
        Me.Panel3.Controls.Add(Me.LinkLabel1)
        Me.Panel3.Dock = System.Windows.Forms.DockStyle.Right
        Me.Panel3.Location = New System.Drawing.Point(464, 0)
        Me.Panel3.Name = "Panel3"
        Me.Panel3.Size = New System.Drawing.Size(160, 72)
        Me.Panel3.TabIndex = 1
        '
        'PictureBox2
        '
        Me.PictureBox2.Cursor = System.Windows.Forms.Cursors.Hand
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(16, 8)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(125, 36)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox2.TabIndex = 0
        Me.PictureBox2.TabStop = False
        '
        'LinkLabel1
        '
        Me.LinkLabel1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.LinkLabel1.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.LinkLabel1.Location = New System.Drawing.Point(0, 56)
        Me.LinkLabel1.Name = "LinkLabel1"
        Me.LinkLabel1.Size = New System.Drawing.Size(160, 16)
        Me.LinkLabel1.TabIndex = 0
        Me.LinkLabel1.TabStop = True
        Me.LinkLabel1.Text = "Click to learn about DemandTools"
        Me.LinkLabel1.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.PictureBox1)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(136, 72)
        Me.Panel2.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(121, 25)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.AutoSize
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'd2sfdc
        '
        Me.AllowDrop = True
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.ClientSize = New System.Drawing.Size(624, 603)
        Me.Controls.Add(Me.TreeViewDocuments)
        Me.Controls.Add(Me.PanelAd)
        Me.Controls.Add(Me.TopPanel)
        Me.Controls.Add(Me.UiStatusBar1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MinimumSize = New System.Drawing.Size(632, 632)
        Me.Name = "d2sfdc"
        Me.Text = "Doc2Salesforce"
        CType(Me.UiGroupBoxLogin, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxLogin.ResumeLayout(False)
        CType(Me.UiGroupBoxSearch, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UiGroupBoxSearch.ResumeLayout(False)
        Me.TopPanel.ResumeLayout(False)
        Me.PanelAd.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel3.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents UiButtonAbout As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiStatusBar1 As Janus.Windows.UI.StatusBar.UIStatusBar
    Friend WithEvents UiGroupBoxLogin As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents UiButtonLogin As Janus.Windows.EditControls.UIButton
    Friend WithEvents LabelLogin As System.Windows.Forms.Label
    Friend WithEvents TreeViewDocuments As PureComponents.TreeView.TreeView
    Friend WithEvents TopPanel As System.Windows.Forms.Panel
    Friend WithEvents DocMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LinkLabel1 As System.Windows.Forms.LinkLabel
    Friend WithEvents LabelPassword As System.Windows.Forms.Label
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents UiCheckBoxSaveLogin As Janus.Windows.EditControls.UICheckBox
    Friend WithEvents EditBoxLogin As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents EditBoxPassword As Janus.Windows.GridEX.EditControls.EditBox
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents UiGroupBoxSearch As Janus.Windows.EditControls.UIGroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents PanelAd As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents D2SFileDialog As System.Windows.Forms.SaveFileDialog
    Friend WithEvents UiButtonRefresh As Janus.Windows.EditControls.UIButton
    Friend WithEvents UiButtonProxy As Janus.Windows.EditControls.UIButton
End Class
