Public Class D2SHelp
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        ' Saved in the registry so later startups skip this help.
        SaveSetting("Doc2Salesforce", "Globals", "ShowHelp", "False")
        ' Keeps the running session's flag matching the saved setting.
        globalShowHelp = False
        Me.Close()
    End Sub


End Class
