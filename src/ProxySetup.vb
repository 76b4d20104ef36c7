''' <summary>
''' Proxy settings: shown from and stored into the gProxy globals, which AddProxy applies to
''' every service call and btnOk_Click of frmAlert saves with the settings.
''' </summary>
Public Class ProxySetup

    Private Sub ProxySetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        txtProxyIP1.Text = gProxyIP1 & ""
        txtProxyIP2.Text = gProxyIP2 & ""
        txtProxyIP3.Text = gProxyIP3 & ""
        txtProxyIP4.Text = gProxyIP4 & ""
        txtProxyPort.Text = gProxyPort & ""
        txtProxyUserName.Text = gProxyUserName & ""
        txtProxyPassword.Text = gProxyPassword & ""
        txtProxyDomain.Text = gProxyDomain & ""
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        gProxyIP1 = txtProxyIP1.Text.Trim
        gProxyIP2 = txtProxyIP2.Text.Trim
        gProxyIP3 = txtProxyIP3.Text.Trim
        gProxyIP4 = txtProxyIP4.Text.Trim
        gProxyPort = txtProxyPort.Text.Trim
        gProxyUserName = txtProxyUserName.Text.Trim
        gProxyPassword = txtProxyPassword.Text
        gProxyDomain = txtProxyDomain.Text.Trim
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
End Class
