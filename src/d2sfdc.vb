' Main window of a desktop tool that shows the Salesforce documents the logged-in user can see as
' a tree of folders and documents, and uploads files dropped onto it. On load it reads saved
' settings (agreement, proxy, endpoint, saved login), installs a web proxy, optionally logs in,
' then fills the tree through FindDocs. Tree nodes carry server Ids as keys: the root is keyed
' "0", folders by folder Id at level 1, and documents by document Id at level 2. Right-click menus
' store the clicked node's key in globalCurrentID for the menu handlers, which read and clear it.
' Folder renames also keep the old name in globalOldFolderName so a refused or declined rename can
' be undone.
Imports System.Web.HttpUtility
Imports System.Net
Imports System.Web.Services.Protocols
Imports System.Xml
Imports System.IO
Public Class d2sfdc

    ''' <summary>
    ''' Plays a wave file by path; it returns nonzero on success and zero on failure, such as a
    ''' missing file, which the sound helpers below use to fall back to Beep.
    ''' </summary>
    Private Declare Function PlaySound Lib "winmm.dll" Alias "PlaySoundA" (ByVal lpszName As String, ByVal hModule As IntPtr, ByVal dwFlags As Integer) As Integer

    'The SND_ASYNC flag indicates that the sound is played
    '   asynchronously and that PlaySound returns immediately after
    '   beginning the sound.  If this flag is not specified, PlaySound
    '   does not return until the sound completes or an error occurs.

    'The SND_LOOP flag specifies that the sound will be played
    '   repeatedly until another call to PlaySound occurs with
    '   lpszName set to 0.  The SND_ASYNC flag must be specifed
    '   also.
    'The SND_NOSTOP specifies that any currently playing sound
    '   will not be stopped and PlaySound will immediately return
    '   a value of false.

    Public Const SND_ASYNC = &H1            'play asynchronously
    Public Const SND_LOOP = &H8             'loop the sound until next sndPlaySound
    Public Const SND_NOSTOP = &H10          'don't stop any currently playing sound
    Public Const SND_NOWAIT = &H2000        '(0x2000) don't wait if the driver is busy

    ''' <summary>
    ''' Key of the node last chosen from a right-click menu; menu callbacks get only sender and
    ''' event arguments, so this is how they learn which folder or document to act on.
    ''' </summary>
    Friend globalCurrentID As String = ""
    ''' <summary>
    ''' Folder name before an in-place edit, set only by folderRename; AfterLabelEdit acts only
    ''' while this and globalCurrentID are both non-empty.
    ''' </summary>
    Friend globalOldFolderName As String = ""

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Allows a drop on the tree only for file-list data from the shell, so NodeDragDrop can rely
    ''' on reading a "FileDrop" string array.
    ''' </summary>
    Private Sub Form_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles TreeViewDocuments.DragEnter

        If e.Data.GetDataPresent(DataFormats.FileDrop) Then

            e.Effect = DragDropEffects.All
        Else

            e.Effect = DragDropEffects.None
        End If

    End Sub

    ''' <summary>
    ''' Played after a successful login; the wave file is looked up next to the executable.
    ''' </summary>
    Private Sub loginSound()


        Dim ret As Long
        Dim sndfile1 As String

        sndfile1 = AppDomain.CurrentDomain.BaseDirectory & "chime.wav"

        ' SND_NOSTOP without SND_ASYNC makes the call wait for the sound to finish, and fail at
        ' once if another sound is still playing.
        ret = PlaySound(sndfile1, IntPtr.Zero, SND_NOSTOP)


        If ret = 0 Then
            Beep()
        End If


    End Sub
    ''' <summary>
    ''' Played after each successful upload, delete or local save, with the same Beep fallback as
    ''' loginSound.
    ''' </summary>
    Private Sub beepSound()


        Dim ret As Long
        Dim sndfile1 As String

        sndfile1 = AppDomain.CurrentDomain.BaseDirectory & "beep_006.wav"

        ret = PlaySound(sndfile1, IntPtr.Zero, SND_NOSTOP)


        If ret = 0 Then
            Beep()
        End If

    End Sub


    ''' <summary>
    ''' Startup sequence: agreement, settings, proxy, help, optional auto-login, start counter, nag
    ''' prompt, then tree load. The proxy is installed before any login so that the first API call
    ''' already goes through it.
    ''' </summary>
    Private Sub d2sfdc_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim encryptionObjec As New Encryption64
        ' The agreement dialog opens on every start while the stored value is still "No".
        Dim eula As String = GetSetting("Doc2Salesforce", "AlvoRixAgreement", "Accept", "No")
        If eula = "No" Then

            Dim AgreementForm As agreement
            AgreementForm = New agreement
            AgreementForm.ShowDialog()
        End If

        ' Asks the API binding to compress requests and accept compressed responses.
        globalSForce.AcceptZippedResponse = True
        globalSForce.SendZippedRequest = True


        ' Start counter kept as an encrypted setting; it drives the nag prompt below.
        globalNumLogins = encryptionObjec.GetSettingEncrypt("Doc2Salesforce", "Login", "Org", "0")

        globalUseProxy = GetSetting("Doc2Salesforce", "Globals", "UseProxy", "False")
        globalProxyServer = GetSetting("Doc2Salesforce", "Globals", "ProxyServer", "Enter proxy server name")
        globalProxyPort = GetSetting("Doc2Salesforce", "Globals", "ProxyPort", "80")
        ' Proxy credentials are stored encrypted in base64; the defaults are in the same form so
        ' the same decrypt call works when nothing has been saved yet.
        globalProxyUserName = encryptionObjec.DecryptFromBase64String(GetSetting("Doc2Salesforce", "Globals", "ProxyUserName", "vH3nQX6OPzV58mCd9SsB/w=="), "AlvoRix", "")
        globalProxyPassword = encryptionObjec.DecryptFromBase64String(GetSetting("Doc2Salesforce", "Globals", "ProxyPassword", "fm720LmosyU="), "AlvoRix", "")
        globalProxyDomain = encryptionObjec.DecryptFromBase64String(GetSetting("Doc2Salesforce", "Globals", "ProxyDomain", "lz1BvgWzx5s="), "AlvoRix", "")
        globalEndpointURL = GetSetting("Doc2Salesforce", "Globals", "EndPoint", "")
        globalShowHelp = GetSetting("Doc2Salesforce", "Globals", "ShowHelp", "True")
        UiStatusBar1.Panels.Item("File").Text = "Upload file: " & globalFileName

        UiStatusBar1.Panels.Item("FileProgress").Text = "Version: " & globalVersion

        UiCheckBoxSaveLogin.Checked = encryptionObjec.GetSettingEncrypt("Doc2Salesforce", "Login", "Auto", "False")


        'Set up proxy
        If globalUseProxy = True Then

            ' The second WebProxy argument bypasses the proxy for local addresses.
            ' GlobalProxySelection.Select sets the default proxy for later web requests in the
            ' process. Any error here turns the proxy off for this run only, and the saved setting
            ' is left alone.
            Try
                Dim LoginCred As New NetworkCredential
                globalIWebProxy = New WebProxy("http://" & globalProxyServer & ":" & globalProxyPort, True)
                LoginCred.Domain = globalProxyDomain
                LoginCred.UserName = globalProxyUserName
                LoginCred.Password = globalProxyPassword
                globalIWebProxy.Credentials = LoginCred
                GlobalProxySelection.Select = globalIWebProxy
            Catch ex As Exception
                globalUseProxy = False
                MsgBox("Error in Proxy settings - Proxy settings will be ignored", MsgBoxStyle.Critical, "Proxy Error")
            End Try
        End If


        ' The help dialog appears at each start until the ShowHelp setting is no longer "True".
        If globalShowHelp = True Then
            Dim helpForm As New D2SHelp
            helpForm.ShowDialog()
        End If

        If UiCheckBoxSaveLogin.Checked = True Then
            UiStatusBar1.Panels.Item("Status").Text = "Logging In"
            EditBoxLogin.Text = encryptionObjec.GetSettingEncrypt("Doc2Salesforce", "Login", "Login", "")
            EditBoxPassword.Text = encryptionObjec.GetSettingEncrypt("Doc2Salesforce", "Login", "Password", "")
            Dim l As New sForceDT
            globalIsLogin = l.Login(EditBoxLogin.Text, EditBoxPassword.Text)
        End If
        If globalIsLogin = True Then
            UiGroupBoxSearch.Enabled = True
            UiStatusBar1.Panels.Item("Status").Text = "Logged In"

        Else
            UiStatusBar1.Panels.Item("Status").Text = "Not Logged In"
        End If
        ' The counter is written back as the value read plus one, whether or not login worked. The
        ' nag test uses the value read: stored 0 shows it on the first start, then again at 5, 10
        ' and so on.
        encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Org", (globalNumLogins + 1).ToString)
        'nagscreen
        If (globalNumLogins Mod 5) = 0 Then nagScreen()

        ' getGlobals runs before FindDocs and before any menu or drop handler reads the global
        ' flags.
        If globalIsLogin Then
            getGlobals()
            FindDocs()
            loginSound()
        End If

    End Sub


    ''' <summary>
    ''' Opens the document's detail page in the default browser. frontdoor.jsp takes the current API
    ''' session Id, so the browser is signed in without asking again.
    ''' </summary>
    Private Sub ShowSalesforceData(ByVal objectID As String)

        ' Salesforce Ids come as 15 or 18 characters; the first 15 are the case-sensitive Id the
        ' page expects. A key shorter than 15 characters throws here.
        objectID = objectID.Substring(0, 15)

        Dim instanceURL As String
        ' Keeps the scheme and host of the API endpoint by cutting just before "/services/", as in
        ' ".../services/Soap/...". If the URL has no "/services/", IndexOf returns -1 and Substring
        ' throws.
        instanceURL = globalSForce.Url.Substring(0, globalSForce.Url.IndexOf("/services/"))

        Dim launchURL As String
        ' Unlike EditSalesforceData, retURL is appended without encoding.
        launchURL = instanceURL & _
            "/secur/frontdoor.jsp?sid=" & _
            globalSForce.SessionHeaderValue.sessionId & "&retURL=" & "/doc/documentdetail.jsp?id=" & objectID
        Process.Start(launchURL)

    End Sub

    ''' <summary>
    ''' Opens the document's edit page through the same session hand-off. After saving, the page
    ''' returns to the detail view.
    ''' </summary>
    Private Sub EditSalesforceData(ByVal objectID As String)

        objectID = objectID.Substring(0, 15)

        Dim instanceURL As String
        instanceURL = globalSForce.Url.Substring(0, globalSForce.Url.IndexOf("/services/"))
        ' The inner return address is already percent-encoded ("%2F" for "/", "%3F" for "?", "%3D"
        ' for "="). The whole retURL is then encoded again below, so its own "?", "&" and "=" stay
        ' inside the frontdoor retURL value.
        Dim retURL As String = "/doc/documentedit.jsp?retURL=%2Fdoc%2Fdocumentdetail.jsp%3Fid%3D" & objectID & "&id=" & objectID
        Dim launchURL As String = instanceURL & _
            "/secur/frontdoor.jsp?sid=" & _
            globalSForce.SessionHeaderValue.sessionId & "&retURL=" & UrlEncode(retURL)

        Process.Start(launchURL)

    End Sub
    ''' <summary>
    ''' Manual login: clears the tree and cached data first, so a failed login never leaves an
    ''' earlier session's documents on screen.
    ''' </summary>
    Private Sub UiButtonLogin_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonLogin.Click
        Dim encryptionObjec As New Encryption64


        TreeViewDocuments.Nodes.Clear()
        globalDocDataSet.Reset()

        'Save login info
        If UiCheckBoxSaveLogin.Checked Then
            ' Ticked: the typed credentials are saved encrypted for auto-login at the next start.
            ' Unticked: the saved values are blanked.
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Login", EditBoxLogin.Text)
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Password", EditBoxPassword.Text)
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Auto", "True")
        Else
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Login", "")
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Password", "")
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Auto", "False")
        End If
        UiStatusBar1.Panels.Item("Status").Text = "Logging In"
        Dim l As New sForceDT
        globalIsLogin = l.Login(EditBoxLogin.Text, EditBoxPassword.Text)
        If globalIsLogin = True Then
            UiGroupBoxSearch.Enabled = True
            UiStatusBar1.Panels.Item("Status").Text = "Logged In"

            getGlobals()

            FindDocs()
            loginSound()
        Else
            MsgBox("Error in login", MsgBoxStyle.Exclamation, "Doc2Salesforce")
            UiGroupBoxSearch.Enabled = False
            UiStatusBar1.Panels.Item("Status").Text = "Not Logged In"
        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the tree from two queries: folders of type Document, then all documents. Each
    ''' document is placed under its folder. Documents whose folder Id matches none of the queried
    ''' folders get no node.
    ''' </summary>
    Private Sub FindDocs()

        globalDocDataSet.Reset()
        Try
            ' Both result sets land in one DataSet; the loops below read them as the tables
            ' "Folder" and "Document".
            SOQL2DataSet(globalDocDataSet, "SELECT id, isreadonly, accesstype,name FROM folder WHERE type = 'Document'")
            SOQL2DataSet(globalDocDataSet, "Select Id, authorid,name,type,description,folderid,bodylength from document")
        Catch ex As Exception
            ' An expired session or a lost connection leaves the tree empty; a new login fills it.
            MsgBox("Error reading documents", MsgBoxStyle.Information, "Doc2Salesforce")
            Exit Sub
        End Try

        ' The root's key "0" is what folderCreate looks up to reselect the root after a rebuild.
        Dim root As PureComponents.TreeView.Node = TreeViewDocuments.Nodes.Add("Salesforce Documents")
        root.Key = "0"
        ' Image 5 is the closed-folder icon; the expand and collapse handlers switch it to 6 and
        ' back.
        For Each docFolder As DataRow In globalDocDataSet.Tables("Folder").Rows
            Dim fNode As PureComponents.TreeView.Node = root.Nodes.Add(docFolder("Name"), docFolder("Id"))
            fNode.ImageIndex = 5
            fNode.IsEditing = False
            ' Filter and sort run on the local DataTable, so documents appear alphabetically under
            ' each folder with no further server call.
            For Each doc As DataRow In globalDocDataSet.Tables("Document").Select("folderid = '" & docFolder("id") & "'", "name")
                Dim oNode As PureComponents.TreeView.Node = fNode.Nodes.Add(doc("name"), doc("id"))
                oNode.ImageIndex = 7
                oNode.IsEditing = False
            Next

        Next

        root.Expand()


    End Sub

    ''' <summary>
    ''' Saved-login mode locks the edit boxes and stores the Auto flag immediately, before the next
    ''' login.
    ''' </summary>
    Private Sub UiCheckBoxSaveLogin_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UiCheckBoxSaveLogin.CheckedChanged
        Dim encryptionObjec As New Encryption64

        EditBoxLogin.Enabled = Not UiCheckBoxSaveLogin.Checked
        EditBoxPassword.Enabled = Not UiCheckBoxSaveLogin.Checked
        If UiCheckBoxSaveLogin.Checked = True Then
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Auto", "True")
        Else
            encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Auto", "False")
        End If


    End Sub

    Private Sub UiButtonAbout_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAbout.Click
        Process.Start("http://www.alvorix.com/doc2salesforce.htm")
    End Sub

    ''' <summary>
    ''' Builds the prompt text from four form labels; Yes opens the product page in the browser.
    ''' </summary>
    Private Sub nagScreen()
        If MsgBox(Label1.Text & vbCrLf & Label2.Text & vbCrLf & Label3.Text & vbCrLf & vbCrLf & Label4.Text, _
            MsgBoxStyle.YesNo, "Doc2Salesforce") = MsgBoxResult.Yes Then ShowDTPage()
    End Sub

    Private Sub UiButtonProxy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonProxy.Click
        If MsgBox("This will edit your Doc2Salesforce network settings" & vbCrLf & _
            "Only use this if you are using a proxy server to access the internet or need to adjust your salesforce.com API Endpoint" & vbCrLf & vbCrLf & _
            "Continue?", MsgBoxStyle.OkCancel, "Doc2Salesforce") = MsgBoxResult.Ok Then

            Dim setProxy As New ProxySetting
            setProxy.ShowDialog()
        End If

    End Sub


    ''' <summary>
    ''' Only folder nodes (level 1) swap icons; the root and documents keep theirs.
    ''' </summary>
    Private Sub TreeViewDocuments_AfterNodeExpand(ByVal oNode As PureComponents.TreeView.Node) Handles TreeViewDocuments.AfterNodeExpand
        If oNode.IndentLevel = 1 Then
            oNode.ImageIndex = 6
        End If
    End Sub

    Private Sub TreeViewDocuments_AfterNodeCollapse(ByVal oNode As PureComponents.TreeView.Node) Handles TreeViewDocuments.AfterNodeCollapse
        If oNode.IndentLevel = 1 Then
            oNode.ImageIndex = 5
        End If
    End Sub

    ''' <summary>
    ''' Uploads each dropped file into the folder under the cursor. A document node (level 2) stands
    ''' for its parent folder; the root refuses uploads. Nothing happens unless the login's
    ''' permissions allowed new documents.
    ''' </summary>
    Private Sub TreeViewDocuments_NodeDragDrop(ByVal e As System.Windows.Forms.DragEventArgs, ByVal oNode As PureComponents.TreeView.Node) Handles TreeViewDocuments.NodeDragDrop
        If Not globalNewDocument Then
            MsgBox("You're salesforce.com security level does not allow you to add documents", MsgBoxStyle.Information, "Document2Salesforce")
            Exit Sub
        End If
        Dim FileNames() As String
        Try
            FileNames = CType(e.Data.GetData("FileDrop", False), String())
        Catch ex As System.Exception
            MsgBox("Unable to add that file", MsgBoxStyle.Information)

            Exit Sub
        End Try

        UiStatusBar1.Panels.Item("Status").Text = "Uploading"
        ' Paths that are not existing files, such as dropped directories, are skipped without a
        ' message.
        For Each s As String In FileNames

            If Not System.IO.File.Exists(s) Then Continue For


            Select Case oNode.IndentLevel
                Case 0
                    MsgBox("You can not add a file to the root level", MsgBoxStyle.Information)

                Case 1
                    Me.addDoc(oNode.Key, s, oNode)
                Case 2
                    Me.addDoc(oNode.Parent.Key, s, oNode.Parent)
            End Select

        Next
        UiStatusBar1.Panels.Item("Status").Text = "Logged In"
        UiStatusBar1.Panels.Item("File").Text = ""

    End Sub
    ''' <summary>
    ''' Uploads one file and, on success, adds a document node under the given folder node keyed by
    ''' the new Id. An empty Id means the upload failed.
    ''' </summary>
    Private Sub addDoc(ByVal folderID As String, ByVal filePath As String, ByRef oNode As PureComponents.TreeView.Node)
        Dim oSForce As New sForceDT
        'Add a file to the documents from the file list
        UiStatusBar1.Panels.Item("File").Text = "Loading: " & filePath
        ' Lets the status text repaint before the upload blocks the UI thread.
        Application.DoEvents()
        Dim docID As String
        docID = oSForce.loadDocument(folderID, filePath, Path.GetFileName(filePath), Path.GetExtension(filePath))

        If docID.Length > 0 Then
            Dim pNode As PureComponents.TreeView.Node = oNode.Nodes.Add(Path.GetFileName(filePath), docID)
            pNode.ImageIndex = 7
            beepSound()
        Else
            MsgBox("File: " & filePath & " Could not be loaded", MsgBoxStyle.Information, "Doc2Salesforce")
        End If


    End Sub

    Private Sub TreeViewDocuments_NodeMouseDblClick(ByVal e As System.EventArgs, ByVal oNode As PureComponents.TreeView.Node) Handles TreeViewDocuments.NodeMouseDblClick
        If oNode.IndentLevel = 2 Then
            'load meta data
            ShowSalesforceData(oNode.Key)


        End If
    End Sub

    ''' <summary>
    ''' Right-click builds a context menu that depends on the node level. The menu items are rebuilt
    ''' on each click, so handlers from an earlier menu never pile up.
    ''' </summary>
    Private Sub TreeViewDocuments_NodeMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs, ByVal oNode As PureComponents.TreeView.Node) Handles TreeViewDocuments.NodeMouseDown
        If e.Button = MouseButtons.Right Then
            Select Case oNode.IndentLevel
                Case 0
                    'Show Global Menu (add folders
                    Dim P As System.Drawing.Point
                    P.X = e.X
                    P.Y = e.Y
                    DocMenu.MenuItems.Clear()
                    DocMenu.MenuItems.Add("Expand All", AddressOf tvDocExpandAll)
                    DocMenu.MenuItems.Add("Collapse All", AddressOf tvDocCollapseAll)

                    DocMenu.MenuItems.Add("New Public Folder", AddressOf folderCreate)

                    DocMenu.Show(oNode.TreeView, P)
                Case 1
                    ' Without folder-edit permission, a right-click on a folder shows no menu and
                    ' leaves globalCurrentID unchanged.
                    If Not globalEditFolder Then Exit Sub
                    globalCurrentID = oNode.Key
                    'Show Folder Menu
                    Dim P As System.Drawing.Point
                    P.X = e.X
                    P.Y = e.Y
                    DocMenu.MenuItems.Clear()
                    DocMenu.MenuItems.Add("Rename", AddressOf folderRename)


                    DocMenu.Show(oNode.TreeView, P)
                Case 2
                    'Show Doc Menu
                    globalCurrentID = oNode.Key
                    Dim P As System.Drawing.Point
                    P.X = e.X
                    P.Y = e.Y
                    DocMenu.MenuItems.Clear()
                    DocMenu.MenuItems.Add("View Document", AddressOf ViewDocument)
                    DocMenu.MenuItems.Add("Edit Document", AddressOf EditDocument)
                    DocMenu.MenuItems.Add("Delete Document", AddressOf DeleteDocument)
                    DocMenu.MenuItems.Add("Save Local Copy", AddressOf SaveLocalDocument)


                    DocMenu.Show(oNode.TreeView, P)
            End Select
        End If
    End Sub

    ''' <summary>
    ''' Downloads the chosen document's name and body and writes the body to a file picked by the
    ''' user. Any failure, including an empty result, ends in the single error message below.
    ''' </summary>
    Private Sub SaveLocalDocument(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim query As String = "Name, Body"
        Dim ids(0) As String
        Try
            'Do Query
            UiStatusBar1.Panels.Item("Status").Text = "Accessing Document"
            Application.DoEvents()
            ids(0) = globalCurrentID
            ' retrieve takes a comma-separated field list and an Id array; only one Id is sent, so
            ' only the first returned object is read.
            Dim sObjects As SendToSalesforce.Sforce30.sObject() = globalSForce.retrieve(query, "Document", ids)
            Dim innerXML As String
            Dim fileName As String
            Dim x As System.Xml.XmlElement

            ' Fields arrive as raw XML elements. They are matched by local name without regard to
            ' case, and the body comes back as base64 text.
            For Each x In sObjects(0).Any

                If x.LocalName.ToLower = "body" Then
                    innerXML = x.InnerText
                End If
                If x.LocalName.ToLower = "name" Then
                    fileName = x.InnerText
                End If
            Next

            D2SFileDialog.FileName = fileName
            If D2SFileDialog.ShowDialog() = DialogResult.OK Then
                ' base64ToFile decodes the body text into the chosen file.
                base64ToFile(innerXML, D2SFileDialog.FileName)
                beepSound()
            Else
                MsgBox("File save cancelled by user", MsgBoxStyle.Information, "Document2Salesforce")

            End If


        Catch ex As Exception
            MsgBox("Error on file save", MsgBoxStyle.Information, "Document2Salesforce")

        End Try

        UiStatusBar1.Panels.Item("Status").Text = "Logged In"

    End Sub


    ''' <summary>
    ''' Creates a public document folder named "New Folder" on the server. It then rebuilds the
    ''' whole tree instead of adding one node, since the new folder's Id is not read back here.
    ''' </summary>
    Private Sub folderCreate(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim tFields As String() = {"Name", "Type", "AccessType"}
        Dim tvals As String() = {"New Folder", "Document", "Public"}
        Dim oSForce As New sForceDT
        oSForce.InsertObject("Folder", tFields, tvals, Nothing)


        ' The root is reselected after the rebuild so the new folder is shown in view.
        TreeViewDocuments.SuspendLayout()
        TreeViewDocuments.Nodes.Clear()
        globalDocDataSet.Reset()
        FindDocs()
        TreeViewDocuments.SelectedNode = TreeViewDocuments.GetNodeByKey("0")
        TreeViewDocuments.ResumeLayout()
        'new folder on the server
        'refresh tree
    End Sub

    ''' <summary>
    ''' Starts an in-place edit of the chosen folder's label; the server update happens in
    ''' AfterLabelEdit once the edit ends.
    ''' </summary>
    Private Sub folderRename(ByVal sender As Object, ByVal e As System.EventArgs)
        globalOldFolderName = TreeViewDocuments.GetNodeByKey(globalCurrentID).Text
        TreeViewDocuments.GetNodeByKey(globalCurrentID).BeginEdit()

    End Sub

    ''' <summary>
    ''' globalCurrentID is cleared after use so a later edit event cannot act on a stale key.
    ''' </summary>
    Private Sub ViewDocument(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowSalesforceData(globalCurrentID)
        globalCurrentID = ""
    End Sub

    Private Sub EditDocument(ByVal sender As Object, ByVal e As System.EventArgs)
        EditSalesforceData(globalCurrentID)
        globalCurrentID = ""
    End Sub

    ''' <summary>
    ''' Only Yes deletes; No and Cancel leave the document alone. The node is removed only after the
    ''' server reports success, and the chosen key is cleared either way.
    ''' </summary>
    Private Sub DeleteDocument(ByVal sender As Object, ByVal e As System.EventArgs)
        If MsgBox("This will remove this document from salesforce, Are your sure you want to do this?", _
            MsgBoxStyle.YesNoCancel, "Delete Document") = MsgBoxResult.Yes Then

            Dim oSForce As New sForceDT
            If oSForce.DeleteObjects(globalCurrentID) Then
                Dim oNode As PureComponents.TreeView.Node
                oNode = TreeViewDocuments.GetNodeByKey(globalCurrentID)
                oNode.Remove()
                beepSound()
            End If
        End If
        globalCurrentID = ""
    End Sub

    Private Sub tvDocExpandAll(ByVal sender As Object, ByVal e As System.EventArgs)
        TreeViewDocuments.ExpandAll()
    End Sub
    ''' <summary>
    ''' Collapses everything, then re-expands the root so the folder list stays visible.
    ''' </summary>
    Private Sub tvDocCollapseAll(ByVal sender As Object, ByVal e As System.EventArgs)
        TreeViewDocuments.SuspendLayout()
        TreeViewDocuments.CollapseAll()
        TreeViewDocuments.Nodes(0).Expand()
        TreeViewDocuments.ResumeLayout()

    End Sub

    ''' <summary>
    ''' Full reload from the server, with drawing suspended while the nodes are rebuilt.
    ''' </summary>
    Private Sub UiButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles _
    UiButtonRefresh.Click
        TreeViewDocuments.SuspendLayout()
        TreeViewDocuments.Nodes.Clear()
        globalDocDataSet.Reset()
        FindDocs()
        TreeViewDocuments.ResumeLayout()
        TreeViewDocuments.SelectedNode = Nothing
    End Sub

    ''' <summary>
    ''' Finishes a rename started by folderRename. On Yes the new label is sent as the folder's
    ''' Name. On No or Cancel the label goes back to the saved name. Both globals are cleared at the
    ''' end so the next label edit needs a fresh menu choice.
    ''' </summary>
    Private Sub TreeViewDocuments_AfterLabelEdit(ByVal oNode As PureComponents.TreeView.Node) Handles TreeViewDocuments.AfterLabelEdit
        If globalCurrentID.Length > 0 And globalOldFolderName.Length > 0 Then
            If MsgBox("Do you want to rename the folder " & globalOldFolderName & " to " & oNode.Text & "?", MsgBoxStyle.YesNoCancel, "Rename Folder") = MsgBoxResult.Yes Then
                Dim oSForce As New sForceDT
                Dim ids(0) As String
                Dim fields(0) As String
                fields(0) = "Name"
                Dim vals(0) As String
                ids(0) = oNode.Key
                vals(0) = oNode.Text
                ' A rename that the server refuses puts the old name back, as No does.
                If Not oSForce.UpdateObjectsFromIDs("Folder", ids, fields, vals, Nothing) Then TreeViewDocuments.GetNodeByKey(oNode.Key).Text = globalOldFolderName

            Else
                TreeViewDocuments.GetNodeByKey(oNode.Key).Text = globalOldFolderName

            End If
        End If
        globalCurrentID = ""
        globalOldFolderName = ""
    End Sub


    ''' <summary>
    ''' Both the picture and the link label open the same product page.
    ''' </summary>
    Private Sub ShowDTPage()
        Process.Start("http://www.alvorix.com/demandtools.htm")
    End Sub
    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click
        ShowDTPage()
    End Sub

    Private Sub LinkLabel1_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles LinkLabel1.LinkClicked
        ShowDTPage()
    End Sub
End Class
