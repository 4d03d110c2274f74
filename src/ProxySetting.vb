''' <summary>
''' Network settings: the proxy that d2sfdc_Load sets up at the next start, and the API endpoint
''' that the next login uses.
''' </summary>
Public Class ProxySetting

    ''' <summary>
    ''' Shows the values held in the globals rather than reading the registry, so the dialog opens
    ''' with what this run is using now.
    ''' </summary>
    Private Sub ProxySetting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        UiCheckBoxUseProxy.Checked = globalUseProxy
        EditBoxServer.Text = globalProxyServer
        EditBoxPort.Text = globalProxyPort
        EditBoxUserName.Text = globalProxyUserName
        EditBoxPassword.Text = globalProxyPassword
        EditBoxDomain.Text = globalProxyDomain
        EditBoxEndPoint.Text = globalEndpointURL
    End Sub

    Private Sub UiButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonOK.Click
        ' Encrypting with "AlvoRix" and an empty salt matches what Encryption64.SaveSettingEncrypt
        ' uses, so GetSettingEncrypt can also read these three values back.
        Dim encryptionObjec As New Encryption64
        globalUseProxy = UiCheckBoxUseProxy.Checked
        globalProxyServer = EditBoxServer.Text
        ' Val takes the leading number and gives 0 where there is none: "8080x" gives 8080, while
        ' "" or "port" gives 0, and that 0 is what gets saved.
        globalProxyPort = Val(EditBoxPort.Text)
        globalProxyUserName = EditBoxUserName.Text
        globalProxyPassword = EditBoxPassword.Text
        globalProxyDomain = EditBoxDomain.Text
        globalEndpointURL = EditBoxEndPoint.Text

        ' The globals already hold the new values, so sForceDT.Login uses the new endpoint on the
        ' next login in this run too; UseProxy is stored as "True" or "False".
        SaveSetting("Doc2Salesforce", "Globals", "UseProxy", globalUseProxy.ToString)
        SaveSetting("Doc2Salesforce", "Globals", "ProxyServer", globalProxyServer)
        SaveSetting("Doc2Salesforce", "Globals", "ProxyPort", globalProxyPort.ToString)
        ' d2sfdc_Load decrypts these three with the same key.
        SaveSetting("Doc2Salesforce", "Globals", "ProxyUserName", encryptionObjec.EncryptToBase64String(globalProxyUserName, "AlvoRix", ""))
        SaveSetting("Doc2Salesforce", "Globals", "ProxyPassword", encryptionObjec.EncryptToBase64String(globalProxyPassword, "AlvoRix", ""))
        SaveSetting("Doc2Salesforce", "Globals", "ProxyDomain", encryptionObjec.EncryptToBase64String(globalProxyDomain, "AlvoRix", ""))
        SaveSetting("Doc2Salesforce", "Globals", "EndPoint", globalEndpointURL)
        Me.Close()
    End Sub

    ''' <summary>
    ''' Closes without writing anything, so the globals and the registry keep their old values.
    ''' </summary>
    Private Sub UiButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonCancel.Click
        Me.Close()
    End Sub
End Class
