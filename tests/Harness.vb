Imports System.IO
Imports System.Net
Imports System.Reflection
Imports PureComponents.TreeView

''' <summary>
''' The org stand-ins that the tests run against, one that allows changes and one read-only, and the
''' desktop's browser, replaced by a script that notes each URL it is handed.
''' </summary>
Public Class Org
    Implements IDisposable
    Public Const User As String = "user@example.com"
    Public Const Password As String = "secret"
    Public ReadOnly Endpoint As String
    Public ReadOnly ReadOnlyEndpoint As String
    Private ReadOnly servers As New List(Of Diagnostics.Process)
    Private ReadOnly browserLog As String = Path.Combine(Path.GetTempPath(), "browser-" & Guid.NewGuid.ToString("N"))
    Private urlsSeen As Integer

    Public Sub New()
        Endpoint = StartServer("")
        ReadOnlyEndpoint = StartServer(" --read-only")
        Directory.CreateDirectory(browserLog & ".bin")
        File.WriteAllText(browserLog & ".bin/xdg-open", "#!/bin/sh" & vbLf & "echo ""$1"" >> " & browserLog & vbLf)
        Diagnostics.Process.Start("chmod", "+x " & browserLog & ".bin/xdg-open").WaitForExit()
        Environment.SetEnvironmentVariable("PATH", browserLog & ".bin:" & Environment.GetEnvironmentVariable("PATH"))
    End Sub

    Public Shared Function FreePort() As Integer
        Dim probe As New Sockets.TcpListener(IPAddress.Loopback, 0)
        probe.Start()
        FreePort = CType(probe.LocalEndpoint, IPEndPoint).Port
        probe.Stop()
    End Function

    Private Function StartServer(ByVal options As String) As String
        Dim server As Diagnostics.Process = Diagnostics.Process.Start(New ProcessStartInfo("mono", """" & Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "SalesforceServer.exe") & """ --port " & FreePort() & " --user " & User & " --password " & Password & options) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        servers.Add(server)
        Dim line As String
        Do
            line = server.StandardOutput.ReadLine()
        Loop Until line Is Nothing OrElse line.StartsWith("API endpoint: ")
        ' The server logs each request; reading on keeps its output pipe from filling up.
        Dim drain As New Threading.Thread(Sub() server.StandardOutput.ReadToEnd()) With {.IsBackground = True}
        drain.Start()
        Return line.Substring("API endpoint: ".Length)
    End Function

    ''' <summary>
    ''' The next URL that the program handed to the browser.
    ''' </summary>
    Public Function NextUrl() As String
        For wait As Integer = 1 To 100
            Dim urls As String() = If(File.Exists(browserLog), File.ReadAllLines(browserLog), New String() {})
            If urls.Length > urlsSeen Then
                urlsSeen += 1
                Return urls(urlsSeen - 1)
            End If
            Threading.Thread.Sleep(100)
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Follows a URL as a browser does, keeping its cookies through the redirects, and returns the
    ''' page it ends on.
    ''' </summary>
    Public Shared Function Browse(ByVal url As String) As String
        Dim request As HttpWebRequest = WebRequest.Create(url)
        request.CookieContainer = New CookieContainer
        Using reader As New StreamReader(request.GetResponse().GetResponseStream())
            Return reader.ReadToEnd()
        End Using
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        For Each server As Diagnostics.Process In servers
            server.Kill()
        Next
    End Sub
End Class

''' <summary>
''' Answers the dialogs and menus that the program opens while it is alive, as a user would: each
''' answer is the text of the button or menu item to click, or a Sub that fills in the dialog.
''' Disposing it checks that every answer was given and no other dialog came up.
''' </summary>
Public Class Answers
    Implements IDisposable
    ''' <summary>
    ''' The context menu of the main window under test.
    ''' </summary>
    Public Shared Menu As Menu
    ''' <summary>
    ''' What each dialog answered said: a message box's text, else the dialog's title.
    ''' </summary>
    Public Shared ReadOnly Said As New List(Of String)
    Private ReadOnly pending As New Queue(Of Object)
    Private ReadOnly unexpected As New List(Of String)
    Private ReadOnly invoker As New Control
    Private ReadOnly poll As Threading.Timer
    Private stopped As Boolean

    Public Sub New(ByVal ParamArray answers() As Object)
        For Each answer As Object In answers
            pending.Enqueue(answer)
        Next
        invoker.CreateControl()
        poll = New Threading.Timer(AddressOf Tick, Nothing, 200, 200)
    End Sub

    Private Sub Tick(ByVal state As Object)
        Try
            If Not stopped Then invoker.BeginInvoke(New MethodInvoker(AddressOf Answer))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub Answer()
        If stopped Then Return
        Dim menuWindow As Control = Nothing
        If Menu IsNot Nothing Then menuWindow = GetType(Menu).GetField("Wnd", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(Menu)
        If menuWindow IsNot Nothing AndAlso menuWindow.Visible AndAlso pending.Count > 0 Then
            menuWindow.Hide()
            Dim choice As String = pending.Dequeue()
            For Each item As MenuItem In Menu.MenuItems
                If item.Text = choice Then item.PerformClick()
            Next
            Return
        End If
        Dim dialog As Form = Nothing
        For Each f As Form In Application.OpenForms
            If f.Modal AndAlso f.Visible Then dialog = f
        Next
        If dialog Is Nothing Then Return
        Dim field As FieldInfo = dialog.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
        Dim message As String = If(field Is Nothing, dialog.Text, field.GetValue(dialog))
        If pending.Count = 0 Then
            unexpected.Add(message)
            dialog.Close()
        ElseIf TypeOf pending.Peek() Is String Then
            Dim button As Button = Find(dialog, pending.Peek())
            If button Is Nothing OrElse Not button.CanSelect Then Return
            pending.Dequeue()
            Said.Add(message)
            button.PerformClick()
        Else
            Said.Add(message)
            CType(pending.Dequeue(), [Delegate]).DynamicInvoke(dialog)
        End If
    End Sub

    Public Shared Function Find(ByVal parent As Control, ByVal text As String) As Button
        For Each child As Control In parent.Controls
            If TypeOf child Is Button AndAlso child.Text.Replace("&", "") = text Then Return child
            Dim inside As Button = Find(child, text)
            If inside IsNot Nothing Then Return inside
        Next
        Return Nothing
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        stopped = True
        poll.Dispose()
        Assert.Empty(unexpected)
        Assert.Empty(pending)
    End Sub
End Class

''' <summary>
''' The main window and the user's ways into it.
''' </summary>
Public Module Desk

    ''' <summary>
    ''' Starts the main window as after an earlier start: agreement accepted, help seen, no proxy,
    ''' not a fifth start, the API endpoint given.
    ''' </summary>
    Public Function StartMain(ByVal endpoint As String, ByVal ParamArray replies() As Object) As d2sfdc
        Dim encryptionObjec As New Encryption64
        SaveSetting("Doc2Salesforce", "AlvoRixAgreement", "Accept", "Yes")
        SaveSetting("Doc2Salesforce", "Globals", "ShowHelp", "False")
        SaveSetting("Doc2Salesforce", "Globals", "UseProxy", "False")
        SaveSetting("Doc2Salesforce", "Globals", "EndPoint", endpoint)
        encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Org", "1")
        encryptionObjec.SaveSettingEncrypt("Doc2Salesforce", "Login", "Auto", "False")
        Return Start(replies)
    End Function

    Public Function Start(ByVal ParamArray replies() As Object) As d2sfdc
        globalIsLogin = False ' as in a new process
        Dim main As New d2sfdc
        Answers.Menu = main.DocMenu
        Using New Answers(replies)
            main.Show()
        End Using
        Return main
    End Function

    Public Sub LogIn(ByVal main As d2sfdc, ByVal password As String, ByVal ParamArray answers() As Object)
        main.EditBoxLogin.Text = Org.User
        main.EditBoxPassword.Text = password
        Using New Answers(answers)
            main.UiButtonLogin.PerformClick()
        End Using
    End Sub

    Public Function Status(ByVal main As d2sfdc) As String
        Return main.UiStatusBar1.Panels.Item("Status").Text
    End Function

    ''' <summary>
    ''' Creates a record on the org through the program's own client, as another user of the org would.
    ''' </summary>
    Public Function Create(ByVal type As String, ByVal fields As String(), ByVal values As String()) As String
        Return New sForceDT().InsertObject(type, fields, values, Nothing)
    End Function

    ''' <summary>
    ''' Calls a protected event method of a control, as Windows Forms does when the user acts on it.
    ''' </summary>
    Public Sub Raise(ByVal target As Control, ByVal method As String, ByVal e As EventArgs)
        target.GetType().GetMethod(method, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(target, New Object() {e})
    End Sub

    ''' <summary>
    ''' A mouse button pressed (or double clicked) on the node, with its answers.
    ''' </summary>
    Public Sub Mouse(ByVal node As Node, ByVal method As String, ByVal button As MouseButtons, ByVal ParamArray answers() As Object)
        node.EnsureVisible()
        Using New Answers(answers)
            Raise(node.TreeView, method, New MouseEventArgs(button, 1, node.Bounds.X + 2, node.Bounds.Y + node.Bounds.Height \ 2, 0))
        End Using
    End Sub

    ''' <summary>
    ''' Files dropped from the desktop on the node, with their answers.
    ''' </summary>
    Public Sub Drop(ByVal node As Node, ByVal files As String(), ByVal ParamArray answers() As Object)
        node.EnsureVisible()
        Dim screen As Drawing.Point = node.TreeView.PointToScreen(New Drawing.Point(node.Bounds.X + 2, node.Bounds.Y + node.Bounds.Height \ 2))
        Using New Answers(answers)
            Raise(node.TreeView, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, screen.X, screen.Y, DragDropEffects.All, DragDropEffects.Copy))
        End Using
    End Sub
End Module
