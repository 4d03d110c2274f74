''' <summary>
''' The licence agreement, shown at start until it is accepted.
''' </summary>
Public Class agreement

    Private Sub UiButtonAccept_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonAccept.Click
        ' Read by d2sfdc_Load, which shows this form only while the value is "No".
        SaveSetting("Doc2Salesforce", "AlvoRixAgreement", "Accept", "Yes")
        Me.Close()
    End Sub

    Private Sub UiButtonDecline_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles UiButtonDecline.Click
        Me.Close()
    End Sub

    Private Sub agreement_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        ' Declining, or closing the window without accepting, ends the program.
        If GetSetting("Doc2Salesforce", "AlvoRixAgreement", "Accept", "No") = "No" Then End
    End Sub
End Class
