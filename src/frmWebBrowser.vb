' Hosts the operator panel in an embedded browser that lives for the whole process, because a user
' close only hides the form. Showing, hiding or minimizing the form writes "1" or "2" into the rel
' attribute of the page's bRefreshGrid element. Each finished page load can autofill saved
' credentials on the panel's HTTPS login page. On a console page, while offline, it can call
' frmAlert.LogIn. The shared gURL global picks the page loaded at startup and when the form is
' shown again, and falls back to sOperatorPanelURL when it is empty.
Option Explicit On

Public Class frmWebBrowser

    ''' <summary>
    ''' Default panel address, used whenever gURL is empty. Its host is also the only host
    ''' IsOperatorPanelHost accepts for credential autofill.
    ''' </summary>
    Public sOperatorPanelURL As String = "http://www.chatvendor.example/livechatclient/console/"

    '''<summary>
    '''Hide Browser instead of closing it
    '''</summary>
    Private Sub frmWebBrowser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        FlushMemory()
        Me.Hide()
        ' Hide runs for every close reason, but only a user close is cancelled, so a close for any
        ' other reason still ends the form.
        If e.CloseReason = CloseReason.UserClosing Then
            e.Cancel = True
        End If
    End Sub

    Private Sub frmWebBrowser_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' A local blank page is loaded first, and messages are pumped once so the control
            ' handles it before the panel navigation is issued.
            wbOperator.Navigate(Application.StartupPath & "/blank.htm")
            Application.DoEvents()
            If gURL Is Nothing OrElse gURL = "" Then gURL = sOperatorPanelURL
            wbOperator.Navigate(gURL)
            Me.WindowState = FormWindowState.Normal
            ' The form is sized to the primary screen less 100 pixels and placed at (50,50). On a
            ' 1920x1080 screen that gives 1820x980, with a 50-pixel margin on every side.
            Me.Width = Screen.PrimaryScreen.Bounds.Width - 100
            Me.Height = Screen.PrimaryScreen.Bounds.Height - 100
            Me.Top = 50
            Me.Left = 50

        Catch ex As Exception
            Dim sSource As String
            sSource = ex.Source.ToString() & " | " & "WebService.frmWebBrowser_Load"
            LogError("Alerter", ex.ToString(), ex.Message.ToString(), sSource)
        End Try

    End Sub

    Private Sub frmWebBrowser_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ' Any error, for example when no document has loaded yet, is skipped rather than raised,
        ' so resizing never throws.
        On Error Resume Next
        If Me.WindowState = FormWindowState.Minimized Then
            ' rel is "2" while the form is minimized or hidden and "1" while it is shown, the same
            ' convention VisibleChanged uses.
            If wbOperator.Document.All("bRefreshGrid") IsNot Nothing Then wbOperator.Document.All("bRefreshGrid").SetAttribute("rel", "2")
            FlushMemory()
        Else
            If wbOperator.Document.All("bRefreshGrid") IsNot Nothing Then wbOperator.Document.All("bRefreshGrid").SetAttribute("rel", "1")
        End If
    End Sub

    Private Sub wbOperator_DocumentCompleted(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserDocumentCompletedEventArgs) Handles wbOperator.DocumentCompleted
        On Error Resume Next
        ' The value persists across page loads and starts at "1". Any page that matches neither
        ' the login branch nor the console branch resets it to "1".
        Static sRefreshGridState As String = "1"

        ' Autofill runs only on a login.aspx page on the panel host over HTTPS, with saved
        ' credentials and remember-me on. A page containing "login failed" is skipped, so a
        ' rejected login is not resubmitted on every load.
        If wbOperator.Document.Url.ToString.IndexOf("login.aspx") > 0 And wbOperator.DocumentText.ToLower.IndexOf("login failed") = -1 And gUserName <> "" And gPassword <> "" And bRememberME AndAlso IsOperatorPanelHost(wbOperator.Document.Url) Then
            ' The ids txtUsername, txtPassword and btnCreate must exist on the login page. If one
            ' is missing, the resulting error is swallowed by On Error Resume Next.
            wbOperator.Document.All("txtUsername").SetAttribute("value", gUserName)
            wbOperator.Document.All("txtPassword").SetAttribute("value", gPassword)
            wbOperator.Document.All("btnCreate").InvokeMember("click")
        ElseIf wbOperator.Document.Url.ToString.IndexOf("/console/") > 0 AndAlso Not bOnline AndAlso wbOperator.Document.All("aOnlineOffline") IsNot Nothing Then
            ' LogIn fires only when the stored value is "2" and the page now reports something
            ' else, for example stored "2" and page "1". In that branch the stored value is not
            ' updated.
            If (Not sRefreshGridState = wbOperator.Document.All("aOnlineOffline").GetAttribute("rel").ToString) And sRefreshGridState = "2" Then
                frmAlert.LogIn()
            Else
                sRefreshGridState = wbOperator.Document.All("aOnlineOffline").GetAttribute("rel").ToString
            End If
        Else
            sRefreshGridState = "1"
        End If

    End Sub

    ''' <summary>
    ''' Returns False for a null URL, or when sOperatorPanelURL cannot be parsed as an absolute URI.
    ''' The panel URL's own scheme is not checked, so an https page on the same host as an http
    ''' panel URL still passes.
    ''' </summary>
    Private Function IsOperatorPanelHost(ByVal oUrl As Uri) As Boolean
        If oUrl Is Nothing Then Return False
        Dim oPanel As Uri = Nothing
        If Not Uri.TryCreate(sOperatorPanelURL, UriKind.Absolute, oPanel) Then Return False
        ' The page must come over HTTPS; only the host is compared, port and path are ignored.
        Return oUrl.Scheme = Uri.UriSchemeHttps AndAlso String.Equals(oUrl.Host, oPanel.Host, StringComparison.OrdinalIgnoreCase)
    End Function

    Private Sub wbOperator_Navigated(ByVal sender As Object, ByVal e As System.Windows.Forms.WebBrowserNavigatedEventArgs) Handles wbOperator.Navigated
        On Error Resume Next
        ' The page title becomes the form caption, and VisibleChanged tests that caption for
        ' "operator panel" to decide whether the panel is already loaded.
        Me.Text = wbOperator.Document.Title
    End Sub

    Private Sub frmWebBrowser_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        On Error Resume Next
        If Not Me.Visible Then
            If wbOperator.Document.All("bRefreshGrid") IsNot Nothing Then wbOperator.Document.All("bRefreshGrid").SetAttribute("rel", "2")
        Else
            If gURL Is Nothing OrElse gURL = "" Then gURL = sOperatorPanelURL
            ' The caption is lower-cased before the Like test, so the match ignores case. With no
            ' URL loaded or another page shown, it navigates to gURL; otherwise it keeps the page
            ' and only restores the flag.
            If wbOperator.Url Is Nothing OrElse Not Me.Text.ToLower Like "*operator panel*" Then
                wbOperator.Navigate(gURL)
            Else
                If wbOperator.Document.All("bRefreshGrid") IsNot Nothing Then
                    wbOperator.Document.All("bRefreshGrid").SetAttribute("rel", "1")

                    ' Checked in the order visitors, tickets, callbacks. Only the first element
                    ' whose outer HTML contains "_active" after position 0 is clicked again.
                    If wbOperator.Document.All("visitors") IsNot Nothing AndAlso wbOperator.Document.All("visitors").OuterHtml.ToString.IndexOf("_active") > 0 Then
                        wbOperator.Document.All("visitors").InvokeMember("click")
                    ElseIf wbOperator.Document.All("tickets") IsNot Nothing AndAlso wbOperator.Document.All("tickets").OuterHtml.ToString.IndexOf("_active") > 0 Then
                        wbOperator.Document.All("tickets").InvokeMember("click")
                    ElseIf wbOperator.Document.All("callbacks") IsNot Nothing AndAlso wbOperator.Document.All("callbacks").OuterHtml.ToString.IndexOf("_active") > 0 Then
                        wbOperator.Document.All("callbacks").InvokeMember("click")
                    End If
                End If
            End If
        End If
    End Sub

End Class
