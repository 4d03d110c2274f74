Imports System.IO
Imports PureComponents.TreeView

''' <summary>
''' Tests in the "desktop" collection share one Org instance through ICollectionFixture, and xUnit
''' never runs tests of one collection in parallel. That matters because every test here changes
''' process-wide globals and registry settings.
''' </summary>
<CollectionDefinition("desktop")>
Public Class DesktopCollection
    Implements ICollectionFixture(Of Org)
End Class

''' <summary>
''' One test for each job of the main window, driven through its own handlers as the user's clicks,
''' drops and menu choices reach them, against the org stand-in.
''' </summary>
<Collection("desktop")>
Public Class JobTests
    ''' <summary>
    ''' The shared collection fixture that provides the endpoints, the user and password, and the
    ''' URLs the client opened.
    ''' </summary>
    Private ReadOnly org As Org

    ''' <summary>
    ''' xUnit passes in the same Org instance that RuleTests receives.
    ''' </summary>
    Public Sub New(ByVal org As Org)
        Me.org = org
    End Sub

    ''' <summary>
    ''' Starts the main window against the org endpoint and logs in. It asserts the status before
    ''' returning, so a test built on it fails here rather than later in a confusing way.
    ''' </summary>
    Private Function LoggedIn() As d2sfdc
        LoggedIn = StartMain(org.Endpoint)
        LogIn(LoggedIn, Org.Password)
        Assert.Equal("Logged In", Status(LoggedIn))
    End Function

    ''' <summary>
    ''' Creates a public Document folder directly on the server, bypassing the window, and returns
    ''' Create's result, which the tests use as the tree node key.
    ''' </summary>
    Private Function NewFolder(ByVal name As String) As String
        Return Create("Folder", {"Name", "Type", "AccessType"}, {name, "Document", "Public"})
    End Function

    ''' <summary>
    ''' The body must already be Base64 text, as the callers pass it; the type is always "txt"
    ''' whatever the name says.
    ''' </summary>
    Private Function NewDocument(ByVal folderID As String, ByVal name As String, ByVal body As String) As String
        Return Create("Document", {"Name", "FolderId", "Body", "Type"}, {name, folderID, body, "txt"})
    End Function

    <Fact>
    Public Sub FirstStartShowsAgreementHelpAndNag_EveryFifthStartTheNag()
        ' Removes the whole settings section so this run counts as a first start. DeleteSetting
        ' throws ArgumentException when the section does not exist, so that case is ignored.
        Try
            DeleteSetting("Doc2Salesforce")
        Catch ex As ArgumentException
        End Try
        ' Three answers are supplied, and the last three entries of Answers.Said are checked in
        ' the same order below.
        Dim main As d2sfdc = Start("Accept", "OK", "No")
        Assert.Equal("Doc2Salesforce License Agreement", Answers.Said(Answers.Said.Count - 3))
        Assert.Equal("Doc2Salesforce Help", Answers.Said(Answers.Said.Count - 2))
        Assert.StartsWith("Interested in Salesforce.com Data Quality?", Answers.Said.Last)
        Assert.Equal("Not Logged In", Status(main))
        ' Before any login, the status bar's FileProgress panel shows the version instead of
        ' progress.
        Assert.Equal("Version: 1.0", main.UiStatusBar1.Panels.Item("FileProgress").Text)
        main.Close()
        ' Starts two to five get no answers at all, so no question may appear. The sixth start
        ' gets "No" and must show the nag again.
        For startNumber As Integer = 2 To 5
            Start().Close()
        Next
        Start("No").Close()
        Assert.StartsWith("Interested in Salesforce.com Data Quality?", Answers.Said.Last)
    End Sub

    <Fact>
    Public Sub LoginReadsRightsAndLoadsTree_WrongPasswordDoesNot()
        Dim main As d2sfdc = StartMain(org.Endpoint)
        ' The "OK" answer dismisses the login error message.
        LogIn(main, "wrong", "OK")
        Assert.Equal("Error in login", Answers.Said.Last)
        Assert.Equal("Not Logged In", Status(main))
        Assert.False(main.UiGroupBoxSearch.Enabled)
        LogIn(main, Org.Password)
        Assert.Equal("Logged In", Status(main))
        Assert.True(main.UiGroupBoxSearch.Enabled)
        ' After a good login, all three rights globals must be set.
        Assert.True(globalNewDocument And globalNewFolder And globalEditFolder)
        Assert.Equal("Salesforce Documents", main.TreeViewDocuments.Nodes(0).Text)
        ' A failed login after a successful one must disable searching again.
        LogIn(main, "wrong", "OK")
        Assert.False(main.UiGroupBoxSearch.Enabled)
        main.Close()
    End Sub

    <Fact>
    Public Sub AutomaticLoginKeepsCredentialsEncryptedAndLogsInAtNextStart()
        Dim main As d2sfdc = StartMain(org.Endpoint)
        main.UiCheckBoxSaveLogin.Checked = True
        LogIn(main, Org.Password)
        main.Close()
        ' Only a value different from the plain password may reach the registry.
        Assert.NotEqual(Org.Password, GetSetting("Doc2Salesforce", "Login", "Password", ""))
        ' No endpoint and no answers are given, so this start must log in from the saved settings
        ' by itself.
        main = Start()
        Assert.Equal("Logged In", Status(main))
        Assert.Equal(Org.User, main.EditBoxLogin.Text)
        main.UiCheckBoxSaveLogin.Checked = False
        LogIn(main, Org.Password)
        ' The entry must still exist, since a missing one would return the "unset" default. It
        ' must decrypt to empty, though, once saving is turned off and the user logs in again.
        Assert.Equal("", New Encryption64().GetSettingEncrypt("Doc2Salesforce", "Login", "Password", "unset"))
        main.Close()
    End Sub

    <Fact>
    Public Sub NetworkSettingsServeTheNextLoginAndTheNextStart()
        ' No endpoint is given here; the endpoint comes only from the network settings dialog
        ' filled in below.
        Dim main As d2sfdc = StartMain("")
        ' The action fills the ProxySetting form when it opens, pointing it at a proxy server name
        ' that cannot resolve, and then presses OK.
        Using New Answers("OK", New Action(Of ProxySetting)(
            Sub(settings)
                settings.EditBoxEndPoint.Text = org.Endpoint
                settings.UiCheckBoxUseProxy.Checked = True
                settings.EditBoxServer.Text = "no such proxy"
                settings.EditBoxUserName.Text = "proxy user"
                settings.UiButtonOK.PerformClick()
            End Sub))
            main.UiButtonProxy.PerformClick()
        End Using
        ' The proxy user name must not be stored in clear under Globals.
        Assert.NotEqual("proxy user", GetSetting("Doc2Salesforce", "Globals", "ProxyUserName", ""))
        ' The login uses the endpoint entered in the dialog.
        LogIn(main, Org.Password)
        Assert.Equal("Logged In", Status(main))
        main.Close()
        ' At the next start the bad proxy is reported, and "OK" dismisses that message. After
        ' that, proxy use is switched off, but the saved user name is still read back.
        Start("OK").Close()
        Assert.Equal("Error in Proxy settings - Proxy settings will be ignored", Answers.Said.Last)
        Assert.False(globalUseProxy)
        Assert.Equal("proxy user", globalProxyUserName)
    End Sub

    <Fact>
    Public Sub TreeShowsDocumentFoldersWithDocumentsByName_FolderIconFollowsExpansion()
        ' Opening and closing the main window once leaves the org endpoint in place for the direct
        ' sForceDT login. Create needs that login to work.
        StartMain(org.Endpoint).Close()
        Assert.True(New sForceDT().Login(Org.User, Org.Password))
        Dim folderID As String = NewFolder("Tree folder")
        ' This Email folder must not appear in the tree, because only Document folders are shown.
        Create("Folder", {"Name", "Type", "AccessType"}, {"Mail folder", "Email", "Public"})
        ' The documents are created as b before a, so the expected a, b order proves they are
        ' sorted by name, not by creation.
        NewDocument(folderID, "b.txt", "Yg==")
        NewDocument(folderID, "a.txt", "YQ==")
        Dim main As d2sfdc = LoggedIn()
        Dim root As Node = main.TreeViewDocuments.Nodes(0)
        Dim folder As Node = main.TreeViewDocuments.GetNodeByKey(folderID)
        Assert.Same(root, folder.Parent)
        ' A collapsed folder shows image 5 and its documents show 7. Expand All switches the
        ' folder to 6, Collapse All switches it back to 5, and the root stays expanded.
        Assert.Equal(5, folder.ImageIndex)
        Assert.Equal({"a.txt", "b.txt"}, (From doc As TreeNode In CType(folder, TreeNode).Nodes Select doc.Text).ToArray)
        Assert.Equal(7, folder.Nodes(0).ImageIndex)
        Assert.DoesNotContain("Mail folder", From f As TreeNode In CType(root, TreeNode).Nodes Select f.Text)
        Mouse(root, "OnMouseDown", MouseButtons.Right, "Expand All")
        Assert.Equal(6, folder.ImageIndex)
        Mouse(root, "OnMouseDown", MouseButtons.Right, "Collapse All")
        Assert.Equal(5, folder.ImageIndex)
        Assert.True(root.IsExpanded)
        main.Close()
    End Sub

    <Fact>
    Public Sub RefreshRebuildsTreeFromServer_ExpiredSessionSaysSo()
        Dim main As d2sfdc = LoggedIn()
        ' The document is made after login, so it cannot be in the tree until Refresh reloads from
        ' the server.
        Dim documentID As String = NewDocument(NewFolder("Refresh folder"), "new.txt", "")
        Assert.Null(main.TreeViewDocuments.GetNodeByKey(documentID))
        main.UiButtonRefresh.PerformClick()
        Assert.Equal("new.txt", main.TreeViewDocuments.GetNodeByKey(documentID).Text)
        ' Replacing the session id makes the next server call fail. "OK" dismisses the resulting
        ' error message.
        globalSForce.SessionHeaderValue.sessionId = "expired"
        Using New Answers("OK")
            main.UiButtonRefresh.PerformClick()
        End Using
        Assert.Equal("Error reading documents", Answers.Said.Last)
        main.Close()
    End Sub

    <Fact>
    Public Sub DroppedFilesUploadIntoFolder_NotOnRoot_NotWithoutCreateRight()
        Dim main As d2sfdc = LoggedIn()
        ' OnScreen refreshes the tree, because the folder was created on the server behind the
        ' window's back.
        Dim folder As Node = OnScreen(main, NewFolder("Upload folder"))
        Dim file As String = Path.GetTempFileName()
        IO.File.WriteAllBytes(file, {1, 2, 3})
        ' A file and a directory are dropped together. Only one node appears, so the directory is
        ' skipped.
        Drop(folder, {file, Path.GetTempPath()})
        Assert.Equal(1, CType(folder, TreeNode).Nodes.Count)
        Dim uploaded As Node = folder.Nodes(0)
        Assert.Equal(Path.GetFileName(file), uploaded.Text)
        ' The body is read back from the server and compared as Base64 of the three bytes written.
        Dim record As Sforce30.sObject = globalSForce.retrieve("Body, FolderId", "Document", {uploaded.Key})(0)
        Assert.Equal(Convert.ToBase64String({1, 2, 3}), record.Any.First(Function(x) x.LocalName = "Body").InnerText)
        ' Dropping onto a document uploads into that document's folder, so the folder now holds
        ' two nodes.
        Drop(uploaded, {file})
        Assert.Equal(2, CType(folder, TreeNode).Nodes.Count)
        Drop(main.TreeViewDocuments.Nodes(0), {file}, "OK")
        Assert.Equal("You can not add a file to the root level", Answers.Said.Last)
        main.Close()

        ' On the read-only endpoint, the same drop is refused because the user lacks the create
        ' right, whatever the target node.
        main = StartMain(org.ReadOnlyEndpoint)
        LogIn(main, Org.Password)
        Drop(main.TreeViewDocuments.Nodes(0), {file}, "OK")
        Assert.Equal("You're salesforce.com security level does not allow you to add documents", Answers.Said.Last)
        main.Close()
    End Sub

    <Fact>
    Public Sub NewPublicFolderIsCreatedOnServerAndShown()
        Dim main As d2sfdc = LoggedIn()
        ' The count is taken first because the server may already hold folders from other tests.
        Dim before As Integer = CType(main.TreeViewDocuments.Nodes(0), TreeNode).Nodes.Count
        Mouse(main.TreeViewDocuments.Nodes(0), "OnMouseDown", MouseButtons.Right, "New Public Folder")
        Assert.Equal(before + 1, CType(main.TreeViewDocuments.Nodes(0), TreeNode).Nodes.Count)
        Dim folders As New DataSet
        ' The menu creates the folder with the name "New Folder". Its access type is checked on
        ' the server, not in the tree.
        SOQL2DataSet(folders, "SELECT Id, AccessType FROM Folder WHERE Name = 'New Folder' AND Type = 'Document'")
        Assert.Equal("Public", folders.Tables("Folder").Rows(0)("AccessType"))
        main.Close()
    End Sub

    <Fact>
    Public Sub RenameAskedYesRenamesOnServer_NoPutsOldNameBack()
        Dim main As d2sfdc = LoggedIn()
        Dim folder As Node = OnScreen(main, NewFolder("Old name"))
        ' Rename starts a label edit. The confirmation answer then decides whether
        ' OnAfterLabelEdit writes the new name to the server.
        Mouse(folder, "OnMouseDown", MouseButtons.Right, "Rename")
        Using New Answers("Yes")
            Raise(main.TreeViewDocuments, "OnAfterLabelEdit", New NodeLabelEditEventArgs(folder, "New name"))
        End Using
        Dim names As New DataSet
        SOQL2DataSet(names, "SELECT Id, Name FROM Folder WHERE Id = '" & folder.Key & "'")
        Assert.Equal("New name", names.Tables("Folder").Rows(0)("Name"))
        Mouse(folder, "OnMouseDown", MouseButtons.Right, "Rename")
        ' Answering "No" puts the old label back on the node.
        Using New Answers("No")
            Raise(main.TreeViewDocuments, "OnAfterLabelEdit", New NodeLabelEditEventArgs(folder, "Other name"))
        End Using
        Assert.Equal("New name", folder.Text)
        Mouse(folder, "OnMouseDown", MouseButtons.Right, "Rename")
        ' An empty label is not applied even when the answer is "Yes".
        Using New Answers("Yes")
            Raise(main.TreeViewDocuments, "OnAfterLabelEdit", New NodeLabelEditEventArgs(folder, ""))
        End Using
        Assert.Equal("New name", folder.Text)
        main.Close()
    End Sub

    ''' <summary>
    ''' The record's node once the user has refreshed the tree.
    ''' </summary>
    Private Function OnScreen(ByVal main As d2sfdc, ByVal id As String) As Node
        ' Records created directly on the server only appear after a refresh. The result is
        ' Nothing when the id is not in the tree.
        main.UiButtonRefresh.PerformClick()
        Return main.TreeViewDocuments.GetNodeByKey(id)
    End Function

    Private Function DocumentOnScreen(ByVal main As d2sfdc, ByVal name As String, ByVal body As String) As Node
        ' Each call makes its own folder, named after the document, so tests do not share folders.
        Return OnScreen(main, NewDocument(NewFolder("Folder of " & name), name, body))
    End Function

    <Fact>
    Public Sub DoubleClickOpensDocumentPageSignedIn()
        Dim main As d2sfdc = LoggedIn()
        Dim document As Node = DocumentOnScreen(main, "viewed.txt", "")
        ' org.NextUrl returns the URL the client asked to open.
        Mouse(document, "OnMouseDoubleClick", MouseButtons.Left)
        Dim url As String = org.NextUrl()
        ' The page is opened through the session login URL, so browsing it shows the document
        ' without a separate sign-in.
        Assert.Contains("/secur/frontdoor.jsp?sid=", url)
        Assert.Contains("viewed.txt", Org.Browse(url))
        ' Changing the host of the service URL changes the host of the opened link. This shows the
        ' link is built from globalSForce.Url.
        globalSForce.Url = globalSForce.Url.Replace("localhost", "servicehost")
        Mouse(document, "OnMouseDoubleClick", MouseButtons.Left)
        Assert.StartsWith("http://servicehost:", org.NextUrl())
        main.Close()
    End Sub

    <Fact>
    Public Sub EditDocumentOpensEditPageSignedIn()
        Dim main As d2sfdc = LoggedIn()
        Dim document As Node = DocumentOnScreen(main, "edited.txt", "")
        ' The page that opens must be the document's edit page, which includes its Description
        ' field.
        Mouse(document, "OnMouseDown", MouseButtons.Right, "Edit Document")
        Dim page As String = Org.Browse(org.NextUrl())
        Assert.Contains("edited.txt", page)
        Assert.Contains("Description", page)
        main.Close()
    End Sub

    <Fact>
    Public Sub DeleteAnsweredYesDeletesOnServer_NoKeeps()
        Dim main As d2sfdc = LoggedIn()
        Dim document As Node = DocumentOnScreen(main, "deleted.txt", "")
        Dim documentID As String = document.Key
        ' After "No", the very same node instance must still be in the tree.
        Mouse(document, "OnMouseDown", MouseButtons.Right, "Delete Document", "No")
        Assert.Same(document, main.TreeViewDocuments.GetNodeByKey(documentID))
        Mouse(document, "OnMouseDown", MouseButtons.Right, "Delete Document", "Yes")
        Assert.Null(main.TreeViewDocuments.GetNodeByKey(documentID))
        ' retrieve gives Nothing for an id that was deleted on the server.
        Assert.Null(globalSForce.retrieve("Name", "Document", {documentID})(0))
        main.Close()
    End Sub

    <Fact>
    Public Sub SaveLocalCopyWritesDocumentBytes_CancelSavesNothing()
        Dim main As d2sfdc = LoggedIn()
        Dim document As Node = DocumentOnScreen(main, "saved.bin", Convert.ToBase64String({0, 255, 7}))
        ' A new Guid per run keeps the target path unique.
        Dim target As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid.ToString("N") & ".bin")
        Dim offered As String = Nothing
        ' While the save dialog is open, the action records the file name offered, writes the
        ' target into the dialog's private fileNameComboBox through reflection, and presses Save.
        Mouse(document, "OnMouseDown", MouseButtons.Right, "Save Local Copy", New Action(Of Form)(
            Sub(dialog)
                offered = main.D2SFileDialog.FileName
                GetType(FileDialog).GetField("fileNameComboBox", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(main.D2SFileDialog).Text = target
                Answers.Find(dialog, "Save").PerformClick()
            End Sub))
        ' The dialog must offer the document's own name.
        Assert.Equal("saved.bin", offered)
        Assert.Equal(New Byte() {0, 255, 7}, File.ReadAllBytes(target))
        ' "Cancel" closes the save dialog and "OK" dismisses the message that follows.
        Mouse(document, "OnMouseDown", MouseButtons.Right, "Save Local Copy", "Cancel", "OK")
        Assert.Equal("File save cancelled by user", Answers.Said.Last)
        main.Close()
    End Sub

    <Fact>
    Public Sub AboutAndAdPanelOpenTheirPages()
        Dim main As d2sfdc = StartMain(org.Endpoint)
        ' About, the picture and the link label each open a page; the last two open the same one.
        main.UiButtonAbout.PerformClick()
        Assert.Equal("http://www.alvorix.com/doc2salesforce.htm", org.NextUrl())
        Raise(main.PictureBox2, "OnClick", EventArgs.Empty)
        Assert.Equal("http://www.alvorix.com/demandtools.htm", org.NextUrl())
        Raise(main.LinkLabel1, "OnLinkClicked", New LinkLabelLinkClickedEventArgs(main.LinkLabel1.Links(0)))
        Assert.Equal("http://www.alvorix.com/demandtools.htm", org.NextUrl())
        main.Close()
    End Sub
End Class
