Imports System
Imports System.ComponentModel
Imports System.Diagnostics
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.Xml.Serialization

Namespace zazachat.zazasoftware
    
    ''' <summary>
    ''' This is the client for the NorbeLia SOAP service. Every operation comes in three forms: a
    ''' blocking call, a Begin/End pair, and an event-based XAsync call whose result arrives through
    ''' the matching XCompleted event. The address comes from application settings and can be
    ''' replaced at run time through Url.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code"),  _
     System.Web.Services.WebServiceBindingAttribute(Name:="NorbeLiaSoap", [Namespace]:="http://tempuri.org/LiveChatClient/NorbeLia")>  _
    Public Class NorbeLia
        Inherits System.Web.Services.Protocols.SoapHttpClientProtocol
        
        ''' <summary>
        ''' Each operation has one completion delegate. Its XAsync method creates the delegate on
        ''' first use and reuses it afterwards.
        ''' </summary>
        Private ZValidateLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Stays Nothing until ValidateLoginAsync first runs. The blocking ValidateLogin and the
        ''' BeginValidateLogin and EndValidateLogin pair never read it, so only the event-based path
        ''' depends on this field.
        ''' </summary>
        Private ValidateLoginOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the four-argument IsOperatorOnlineAsync overload. The three-argument overload
        ''' reaches it too, because that overload forwards inside a Try block.
        ''' </summary>
        Private IsOperatorOnlineOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasNewChatterMessagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasNewChattersOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasCallsRequestedOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasNewOperatorMessagesOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasNewAnnouncementsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Its handler raises LogMeOffCompleted with a plain AsyncCompletedEventArgs, since
        ''' LogMeOff returns nothing to carry.
        ''' </summary>
        Private LogMeOffOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogMeOnOperationCompleted As System.Threading.SendOrPostCallback
        
        Private LogErrorOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetCurrentVersionOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Used by TodaysStatsAsync, whose completion carries the Boolean result and the eleven
        ''' values that the blocking TodaysStats writes back through its ByRef parameters.
        ''' </summary>
        Private TodaysStatsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasNewVisitorsOperationCompleted As System.Threading.SendOrPostCallback
        
        Private MyOperatorsPanelOperationCompleted As System.Threading.SendOrPostCallback
        
        Private GetClientIDOperationCompleted As System.Threading.SendOrPostCallback
        
        Private HasNewTicketsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' Set by the seven-argument HasNewChatsCallsTicketsAsync overload. Its event arguments
        ''' expose the Double result and the three returned strings as typed properties.
        ''' </summary>
        Private HasNewChatsCallsTicketsOperationCompleted As System.Threading.SendOrPostCallback
        
        ''' <summary>
        ''' This is True once a caller has set UseDefaultCredentials, or when the service was not
        ''' local at construction. Only while it is False may the Url setter switch default
        ''' credentials off.
        ''' </summary>
        Private useDefaultCredentialsSetExplicitly As Boolean
        
        ''' <summary>
        ''' Reads the address from application settings and then decides whether default credentials
        ''' apply. They are switched on only when that address counts as local under
        ''' IsLocalFileSystemWebService, which means a localhost host on port 1024 or above.
        ''' </summary>
        Public Sub New()
            ' The base constructor runs first, so the base Url and UseDefaultCredentials still
            ' hold their base defaults when the settings address is applied below.
            MyBase.New
            ' This assignment goes through the shadowed Url setter while the base Url is still
            ' unset. The local check there sees Nothing and treats it as non-local, so credentials
            ' are not touched at this point.
            Me.Url = My.MySettings.Default.NorbeLia_zazachat_zazasoftware_NorbeLia
            ' The settings address is first parsed here, because the setter call above stopped at
            ' its first test and never parsed the new value. A malformed, non-empty setting
            ' therefore throws UriFormatException from this line.
            If (Me.IsLocalFileSystemWebService(Me.Url) = true) Then
                ' This goes through the shadowed property, which also sets
                ' useDefaultCredentialsSetExplicitly to True as a side effect.
                Me.UseDefaultCredentials = true
                ' Undoes the pin that the shadowed setter just made. If it stayed True, a later
                ' change of Url from this local address to a remote one would keep default
                ' credentials on. With False, the Url setter can still switch them off.
                Me.useDefaultCredentialsSetExplicitly = false
            Else
                ' A non-local address at construction counts as an explicit choice, so later Url
                ' changes never alter UseDefaultCredentials.
                Me.useDefaultCredentialsSetExplicitly = true
            End If
        End Sub
        
        ''' <summary>
        ''' Shadows hides the base property only for references typed as NorbeLia. Code that sets
        ''' Url through a SoapHttpClientProtocol or WebClientProtocol reference calls the base
        ''' setter directly and skips the credential check below.
        ''' </summary>
        Public Shadows Property Url() As String
            Get
                ' Reading the address has no side effects. Only the setter consults
                ' useDefaultCredentialsSetExplicitly.
                Return MyBase.Url
            End Get
            Set
                ' Compares the old address, still held in MyBase.Url, with the new one. Take an
                ' old address on localhost port 8080, the flag False and a new address on another
                ' host: all three tests pass and default credentials go off. If the new address is
                ' on localhost port 9090, the third test fails and credentials stay on. Because
                ' AndAlso short-circuits, value is parsed only when the first two tests pass.
                If (((Me.IsLocalFileSystemWebService(MyBase.Url) = true)  _
                            AndAlso (Me.useDefaultCredentialsSetExplicitly = false))  _
                            AndAlso (Me.IsLocalFileSystemWebService(value) = false)) Then
                    ' Writes the base property directly. Going through Me.UseDefaultCredentials
                    ' would set the explicit flag to True, and later Url changes would then never
                    ' be judged again.
                    MyBase.UseDefaultCredentials = false
                End If
                ' Assigned after the check, because the check needs the previous address. If
                ' parsing value above throws, this line is not reached and the old address stays
                ' in force.
                MyBase.Url = value
            End Set
        End Property
        
        ''' <summary>
        ''' Shadows the base property so that assignments made through a NorbeLia reference are
        ''' recorded in the flag. An assignment through a base-typed reference changes the setting
        ''' without pinning it.
        ''' </summary>
        Public Shadows Property UseDefaultCredentials() As Boolean
            Get
                ' Reading does not pin the setting. Only assignment does.
                Return MyBase.UseDefaultCredentials
            End Get
            Set
                MyBase.UseDefaultCredentials = value
                ' Any assignment, even of the current value, pins the setting. From then on the
                ' Url setter leaves it alone.
                Me.useDefaultCredentialsSetExplicitly = true
            End Set
        End Property
        
        ''' <summary>
        ''' Each of these events is raised once per XAsync call of its operation, after that call
        ''' finishes, fails or is cancelled.
        ''' </summary>
        Public Event ZValidateLoginCompleted As ZValidateLoginCompletedEventHandler
        
        ''' <summary>
        ''' Handlers receive ValidateLoginCompletedEventArgs, whose stored results array holds the
        ''' Long returned by the service at index 0.
        ''' </summary>
        Public Event ValidateLoginCompleted As ValidateLoginCompletedEventHandler
        
        ''' <summary>
        ''' Handlers read e.Result for the Boolean the service returned. They should check e.Error
        ''' and e.Cancelled first, because Result throws in either case.
        ''' </summary>
        Public Event IsOperatorOnlineCompleted As IsOperatorOnlineCompletedEventHandler
        
        Public Event HasNewChatterMessagesCompleted As HasNewChatterMessagesCompletedEventHandler
        
        ''' <summary>
        ''' Handlers receive HasNewChattersCompletedEventArgs, whose results array keeps the Double
        ''' at index 0 and the URL, label text and link text at indexes 1 to 3.
        ''' </summary>
        Public Event HasNewChattersCompleted As HasNewChattersCompletedEventHandler
        
        Public Event HasCallsRequestedCompleted As HasCallsRequestedCompletedEventHandler
        
        Public Event HasNewOperatorMessagesCompleted As HasNewOperatorMessagesCompletedEventHandler
        
        Public Event HasNewAnnouncementsCompleted As HasNewAnnouncementsCompletedEventHandler
        
        ''' <summary>
        ''' Handlers get only completion status, error and user state, because the operation returns
        ''' nothing.
        ''' </summary>
        Public Event LogMeOffCompleted As LogMeOffCompletedEventHandler
        
        Public Event LogMeOnCompleted As LogMeOnCompletedEventHandler
        
        ''' <summary>
        ''' Raised only for LogErrorAsync calls. Failures of the blocking LogError or of EndLogError
        ''' throw instead of reaching handlers.
        ''' </summary>
        Public Event LogErrorCompleted As LogErrorCompletedEventHandler
        
        Public Event GetCurrentVersionCompleted As GetCurrentVersionCompletedEventHandler
        
        ''' <summary>
        ''' Handlers receive TodaysStatsCompletedEventArgs, whose results array holds the Boolean at
        ''' index 0 and the eleven returned statistics from index 1.
        ''' </summary>
        Public Event TodaysStatsCompleted As TodaysStatsCompletedEventHandler
        
        Public Event HasNewVisitorsCompleted As HasNewVisitorsCompletedEventHandler
        
        Public Event MyOperatorsPanelCompleted As MyOperatorsPanelCompletedEventHandler
        
        Public Event GetClientIDCompleted As GetClientIDCompletedEventHandler
        
        Public Event HasNewTicketsCompleted As HasNewTicketsCompletedEventHandler
        
        ''' <summary>
        ''' Handlers can read e.Result, e.sURL, e.sLabelText and e.sLinkText. Each getter throws if
        ''' the call failed or was cancelled.
        ''' </summary>
        Public Event HasNewChatsCallsTicketsCompleted As HasNewChatsCallsTicketsCompletedEventHandler
        
        ''' <summary>
        ''' With literal, wrapped parameters, each parameter name becomes an XML element name in the
        ''' request. Renaming a parameter therefore changes the message the service receives. The
        ''' action string must match the operation name on the service.
        ''' </summary>
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/ZValidateLogin", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ZValidateLogin(ByVal sUserName As String, ByVal sPassword As String, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Long
            ' results(0) holds the return value, and results(1) onward hold the ByRef values in
            ' their declaration order. The ByRef strings are also sent in the request, so the
            ' caller's current values go out with it. The indexes must move with any change to the
            ' parameter order.
            Dim results() As Object = Me.Invoke("ZValidateLogin", New Object() {sUserName, sPassword, sURL, sLabelText, sLinkText})
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' The return value is cast last. If this cast fails, the three ByRef strings already
            ' hold the service's values when the exception reaches the caller.
            Return CType(results(0),Long)
        End Function
        
        ''' <summary>
        ''' The ByRef strings of the blocking form are passed ByVal here. Their returned values are
        ''' available only from EndZValidateLogin.
        ''' </summary>
        Public Function BeginZValidateLogin(ByVal sUserName As String, ByVal sPassword As String, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Returns as soon as the request has started. The callback, if given, is called on
            ' completion without being posted through a synchronization context, so code that
            ' touches UI controls must marshal the call itself. asyncState comes back as
            ' IAsyncResult.AsyncState.
            Return Me.BeginInvoke("ZValidateLogin", New Object() {sUserName, sPassword, sURL, sLabelText, sLinkText}, callback, asyncState)
        End Function
        
        Public Function EndZValidateLogin(ByVal asyncResult As System.IAsyncResult, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Long
            ' EndInvoke must receive the IAsyncResult from the matching Begin call. It rethrows
            ' any exception the request raised.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Uses the same indexes as the blocking ZValidateLogin. A change to the service's
            ' parameter order has to be made in both places.
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub ZValidateLoginAsync(ByVal sUserName As String, ByVal sPassword As String, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String)
            ' Passes Nothing as userState. Pending XAsync calls of one client need distinct
            ' userState values, so starting a second call with Nothing while this one is still
            ' pending throws at start.
            Me.ZValidateLoginAsync(sUserName, sPassword, sURL, sLabelText, sLinkText, Nothing)
        End Sub
        
        Public Overloads Sub ZValidateLoginAsync(ByVal sUserName As String, ByVal sPassword As String, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal userState As Object)
            ' The completion delegate is created on the first XAsync call and reused for every
            ' later call of this operation.
            If (Me.ZValidateLoginOperationCompleted Is Nothing) Then
                Me.ZValidateLoginOperationCompleted = AddressOf Me.OnZValidateLoginOperationCompleted
            End If
            ' InvokeAsync returns at once. Its completion is posted through the synchronization
            ' context that was current when the call started, so a call made on the UI thread
            ' raises ZValidateLoginCompleted on that thread.
            Me.InvokeAsync("ZValidateLogin", New Object() {sUserName, sPassword, sURL, sLabelText, sLinkText}, Me.ZValidateLoginOperationCompleted, userState)
        End Sub
        
        ''' <summary>
        ''' arg is the InvokeCompletedEventArgs that the base class hands to the completion
        ''' delegate. Its Results array has the same layout that the blocking ZValidateLogin reads.
        ''' </summary>
        Private Sub OnZValidateLoginOperationCompleted(ByVal arg As Object)
            ' Reading the event's backing field skips building the event arguments when no handler
            ' is attached. In that case the result is discarded.
            If (Not (Me.ZValidateLoginCompletedEvent) Is Nothing) Then
                ' This method is private and is referenced only by the delegate stored in
                ' ZValidateLoginAsync. arg therefore comes from InvokeAsync, and the cast holds.
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Results, Error, Cancelled and UserState are passed on unchanged. After a failure
                ' or a cancellation, handlers see Error set or Cancelled True rather than an
                ' exception.
                RaiseEvent ZValidateLoginCompleted(Me, New ZValidateLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/ValidateLogin", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function ValidateLogin(ByVal sUserName As String, ByVal sPassword As String) As Long
            ' Returns the same Long type as ZValidateLogin, but only the user name and password
            ' are sent and no strings come back.
            Dim results() As Object = Me.Invoke("ValidateLogin", New Object() {sUserName, sPassword})
            Return CType(results(0),Long)
        End Function
        
        Public Function BeginValidateLogin(ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The array order must match ValidateLogin's parameter order. The base class pairs
            ' positions with the parameters of the method named here to build the wrapped request
            ' elements.
            Return Me.BeginInvoke("ValidateLogin", New Object() {sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndValidateLogin(ByVal asyncResult As System.IAsyncResult) As Long
            ' Takes the IAsyncResult from BeginValidateLogin. Passing one from another Begin call
            ' gives the wrong result array or an exception.
            Dim results() As Object = Me.EndInvoke(asyncResult)
            Return CType(results(0),Long)
        End Function
        
        Public Overloads Sub ValidateLoginAsync(ByVal sUserName As String, ByVal sPassword As String)
            ' Forwards with Nothing as userState, so only one such call can be pending at a time
            ' through this overload.
            Me.ValidateLoginAsync(sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub ValidateLoginAsync(ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.ValidateLoginOperationCompleted Is Nothing) Then
                Me.ValidateLoginOperationCompleted = AddressOf Me.OnValidateLoginOperationCompleted
            End If
            ' Uses the same argument order as the blocking and Begin forms. All three must change
            ' together if the service's parameters change.
            Me.InvokeAsync("ValidateLogin", New Object() {sUserName, sPassword}, Me.ValidateLoginOperationCompleted, userState)
        End Sub
        
        Private Sub OnValidateLoginOperationCompleted(ByVal arg As Object)
            If (Not (Me.ValidateLoginCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' ValidateLoginCompletedEventArgs keeps the Long result in its results array at
                ' index 0.
                RaiseEvent ValidateLoginCompleted(Me, New ValidateLoginCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/IsOperatorOnline", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function IsOperatorOnline(ByVal iOperatorID As Integer, ByVal sUsername As String, ByVal sPassword As String) As Boolean
            ' Any exception from the request or the cast reaches the caller, so a failed call is
            ' not taken for an operator reported offline.
            Dim results() As Object = Me.Invoke("IsOperatorOnline", New Object() {iOperatorID, sUsername, sPassword})
            Return CType(results(0),Boolean)
        End Function
        
        Public Function BeginIsOperatorOnline(ByVal iOperatorID As Integer, ByVal sUsername As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The Begin and End forms have no exception handling, even though the short
            ' IsOperatorOnlineAsync overload does.
            Return Me.BeginInvoke("IsOperatorOnline", New Object() {iOperatorID, sUsername, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndIsOperatorOnline(ByVal asyncResult As System.IAsyncResult) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' A failure of the request or a non-Boolean value throws here. Callers on this path
            ' see errors that the short XAsync overload would hide when the call starts.
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub IsOperatorOnlineAsync(ByVal iOperatorID As Integer, ByVal sUsername As String, ByVal sPassword As String)
            ' This catches only exceptions thrown while the call is being started. A failure of
            ' the request itself still reaches handlers through the Error property of
            ' IsOperatorOnlineCompleted.
            Try
                Me.IsOperatorOnlineAsync(iOperatorID, sUsername, sPassword, Nothing)
            Catch ex As Exception
            End Try
        End Sub
        
        ''' <summary>
        ''' Callers of this overload are not covered by the Try in the three-argument overload, so
        ''' exceptions raised while starting the call reach them directly.
        ''' </summary>
        Public Overloads Sub IsOperatorOnlineAsync(ByVal iOperatorID As Integer, ByVal sUsername As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.IsOperatorOnlineOperationCompleted Is Nothing) Then
                Me.IsOperatorOnlineOperationCompleted = AddressOf Me.OnIsOperatorOnlineOperationCompleted
            End If
            ' The iOperatorID Integer is sent as the first element, ahead of the user name and
            ' password, matching the blocking IsOperatorOnline signature.
            Me.InvokeAsync("IsOperatorOnline", New Object() {iOperatorID, sUsername, sPassword}, Me.IsOperatorOnlineOperationCompleted, userState)
        End Sub
        
        Private Sub OnIsOperatorOnlineOperationCompleted(ByVal arg As Object)
            If (Not (Me.IsOperatorOnlineCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' Handlers read IsOperatorOnlineCompletedEventArgs.Result only after checking
                ' Error and Cancelled, because Result calls RaiseExceptionIfNecessary.
                RaiseEvent IsOperatorOnlineCompleted(Me, New IsOperatorOnlineCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewChatterMessages", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewChatterMessages(ByVal iOperatorID As Integer, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Double
            ' There is no exception handling here, so a failed request throws to the caller. The
            ' same holds for HasNewChatters, HasCallsRequested and HasNewTickets, while
            ' HasNewOperatorMessages, HasNewAnnouncements, HasNewVisitors and
            ' HasNewChatsCallsTickets return 0 instead.
            Dim results() As Object = Me.Invoke("HasNewChatterMessages", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword})
            ' Here the request positions of the three strings equal their result indexes, 1 to 3.
            ' HasNewVisitors shows that this need not hold.
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' The Double is cast after the strings, so a failed cast leaves the strings updated
            ' when the exception reaches the caller.
            Return CType(results(0),Double)
        End Function
        
        Public Function BeginHasNewChatterMessages(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The three strings are passed ByVal and sent with the request. Their updated values
            ' come back only through EndHasNewChatterMessages.
            Return Me.BeginInvoke("HasNewChatterMessages", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewChatterMessages(ByVal asyncResult As System.IAsyncResult, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' Shares the index layout of the blocking form: 0 for the Double, then the URL, label
            ' text and link text.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub HasNewChatterMessagesAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            ' Passes Nothing as userState, so a second pending call made through this overload is
            ' rejected when it starts.
            Me.HasNewChatterMessagesAsync(iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        ''' <summary>
        ''' The ByRef strings of the blocking form are only sent here. Their returned values reach
        ''' handlers through HasNewChatterMessagesCompletedEventArgs.
        ''' </summary>
        Public Overloads Sub HasNewChatterMessagesAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewChatterMessagesOperationCompleted Is Nothing) Then
                Me.HasNewChatterMessagesOperationCompleted = AddressOf Me.OnHasNewChatterMessagesOperationCompleted
            End If
            ' Unlike the blocking form, nothing here writes back to the caller's variables. The
            ' returned strings exist only inside the completed event's results array.
            Me.InvokeAsync("HasNewChatterMessages", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, Me.HasNewChatterMessagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewChatterMessagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewChatterMessagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasNewChatterMessagesCompletedEventArgs stores the results array with the Double
                ' at index 0 and the strings at 1 to 3.
                RaiseEvent HasNewChatterMessagesCompleted(Me, New HasNewChatterMessagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewChatters", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewChatters(ByVal iOperatorID As Integer, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Double
            ' Same request shape as HasNewChatterMessages: operator ID, three strings, then user
            ' name and password.
            Dim results() As Object = Me.Invoke("HasNewChatters", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword})
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' No Try block, so a failed request or a failed cast throws to the caller after any
            ' strings already assigned.
            Return CType(results(0),Double)
        End Function
        
        Public Function BeginHasNewChatters(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of HasNewChatters. The strings go out ByVal and return through
            ' EndHasNewChatters.
            Return Me.BeginInvoke("HasNewChatters", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewChatters(ByVal asyncResult As System.IAsyncResult, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' Any request failure is rethrown by EndInvoke before any ByRef string is assigned.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub HasNewChattersAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            Me.HasNewChattersAsync(iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub HasNewChattersAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewChattersOperationCompleted Is Nothing) Then
                Me.HasNewChattersOperationCompleted = AddressOf Me.OnHasNewChattersOperationCompleted
            End If
            ' The request array mirrors the blocking HasNewChatters order. Changing one form
            ' without the others would send elements under the wrong names.
            Me.InvokeAsync("HasNewChatters", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, Me.HasNewChattersOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewChattersOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewChattersCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasNewChattersCompletedEventArgs receives the response array unchanged, in the
                ' same layout the blocking form reads.
                RaiseEvent HasNewChattersCompleted(Me, New HasNewChattersCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasCallsRequested", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasCallsRequested(ByVal iOperatorID As Integer, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Double
            ' Same request shape as HasNewChatters. The service result is read as a Double.
            Dim results() As Object = Me.Invoke("HasCallsRequested", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword})
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' Throws on failure like HasNewChatterMessages. A caller that polls this in a loop
            ' must handle the exception itself.
            Return CType(results(0),Double)
        End Function
        
        Public Function BeginHasCallsRequested(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of HasCallsRequested. The three strings are sent ByVal and return through
            ' EndHasCallsRequested.
            Return Me.BeginInvoke("HasCallsRequested", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasCallsRequested(ByVal asyncResult As System.IAsyncResult, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' A mismatched IAsyncResult or a failed request throws here, before any ByRef string
            ' is written.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub HasCallsRequestedAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            Me.HasCallsRequestedAsync(iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub HasCallsRequestedAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasCallsRequestedOperationCompleted Is Nothing) Then
                Me.HasCallsRequestedOperationCompleted = AddressOf Me.OnHasCallsRequestedOperationCompleted
            End If
            ' Completion is reported through HasCallsRequestedCompleted. Request failures arrive
            ' there in Error rather than as exceptions.
            Me.InvokeAsync("HasCallsRequested", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, Me.HasCallsRequestedOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasCallsRequestedOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasCallsRequestedCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasCallsRequestedCompletedEventArgs keeps the Double at index 0 and the three
                ' strings at 1 to 3.
                RaiseEvent HasCallsRequestedCompleted(Me, New HasCallsRequestedCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewOperatorMessages", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewOperatorMessages(ByVal iOperatorID As Integer, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Integer
            ' Any failure is caught and the function returns 0. sURL, sLabelText and sLinkText
            ' then keep the values the caller passed in, unless the failure came after some of
            ' them were assigned.
            Try
                ' The strings passed in are sent with the request as well as read back, so the
                ' caller's current values go to the service.
                Dim results() As Object = Me.Invoke("HasNewOperatorMessages", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword})
                sURL = CType(results(1),String)
                sLabelText = CType(results(2),String)
                sLinkText = CType(results(3),String)
                ' The Integer is cast last. A return of 0 may come from the service or from the
                ' Catch below, and the caller cannot tell which from the value alone.
                Return CType(results(0),Integer)
            Catch ex As Exception
            End Try
        End Function
        
        Public Function BeginHasNewOperatorMessages(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form with no exception handling. Failures that the blocking form turns into 0
            ' surface from EndHasNewOperatorMessages instead.
            Return Me.BeginInvoke("HasNewOperatorMessages", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewOperatorMessages(ByVal asyncResult As System.IAsyncResult, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Integer
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' The result type is Integer, like the blocking form. The other polling calls here
            ' return Double or Short.
            Return CType(results(0),Integer)
        End Function
        
        Public Overloads Sub HasNewOperatorMessagesAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            Me.HasNewOperatorMessagesAsync(iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub HasNewOperatorMessagesAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewOperatorMessagesOperationCompleted Is Nothing) Then
                Me.HasNewOperatorMessagesOperationCompleted = AddressOf Me.OnHasNewOperatorMessagesOperationCompleted
            End If
            ' Unlike the blocking HasNewOperatorMessages, failures here are not turned into 0.
            ' They arrive in the Error property of the completed event's arguments.
            Me.InvokeAsync("HasNewOperatorMessages", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, Me.HasNewOperatorMessagesOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewOperatorMessagesOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewOperatorMessagesCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasNewOperatorMessagesCompletedEventArgs holds the Integer at index 0 and the
                ' URL, label text and link text at 1 to 3.
                RaiseEvent HasNewOperatorMessagesCompleted(Me, New HasNewOperatorMessagesCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewAnnouncements", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewAnnouncements(ByVal iOperatorID As Integer, ByRef sLabelText As String, ByRef surl As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Double
            ' Any failure is caught and the function returns 0. The ByRef strings keep the
            ' caller's values unless the failure came after some of them were assigned.
            Try
                ' This call is the only one that sends and returns the label text before the URL.
                ' Here results(1) is the label text and results(2) the URL, unlike the other
                ' polling calls.
                Dim results() As Object = Me.Invoke("HasNewAnnouncements", New Object() {iOperatorID, sLabelText, surl, sLinkText, sUserName, sPassword})
                sLabelText = CType(results(1),String)
                surl = CType(results(2),String)
                sLinkText = CType(results(3),String)
                ' The Double is read after all three strings. If a string cast fails, the Catch
                ' returns 0 with the earlier strings already replaced.
                Return CType(results(0),Double)
            Catch ex As Exception
            End Try
        End Function
        
        Public Function BeginHasNewAnnouncements(ByVal iOperatorID As Integer, ByVal sLabelText As String, ByVal surl As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The request order puts the label text before the URL, matching the blocking form.
            ' Passing them in the order of the other polling calls would swap them on the service.
            Return Me.BeginInvoke("HasNewAnnouncements", New Object() {iOperatorID, sLabelText, surl, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewAnnouncements(ByVal asyncResult As System.IAsyncResult, ByRef sLabelText As String, ByRef surl As String, ByRef sLinkText As String) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Index 1 is the label text and index 2 the URL, the same swapped layout as the
            ' blocking form.
            sLabelText = CType(results(1),String)
            surl = CType(results(2),String)
            sLinkText = CType(results(3),String)
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub HasNewAnnouncementsAsync(ByVal iOperatorID As Integer, ByVal sLabelText As String, ByVal surl As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            Me.HasNewAnnouncementsAsync(iOperatorID, sLabelText, surl, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub HasNewAnnouncementsAsync(ByVal iOperatorID As Integer, ByVal sLabelText As String, ByVal surl As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewAnnouncementsOperationCompleted Is Nothing) Then
                Me.HasNewAnnouncementsOperationCompleted = AddressOf Me.OnHasNewAnnouncementsOperationCompleted
            End If
            ' Sends the label text before the URL, as the blocking and Begin forms do.
            Me.InvokeAsync("HasNewAnnouncements", New Object() {iOperatorID, sLabelText, surl, sLinkText, sUserName, sPassword}, Me.HasNewAnnouncementsOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewAnnouncementsOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewAnnouncementsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasNewAnnouncementsCompletedEventArgs keeps the swapped layout: index 1 the
                ' label text, index 2 the URL, index 3 the link text.
                RaiseEvent HasNewAnnouncementsCompleted(Me, New HasNewAnnouncementsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/LogMeOff", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LogMeOff(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String)
            ' The response array is discarded. Success is signalled only by the absence of an
            ' exception.
            Me.Invoke("LogMeOff", New Object() {iOperatorID, sUserName, sPassword})
        End Sub
        
        Public Function BeginLogMeOff(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of LogMeOff. The operator ID and credentials are the whole request.
            Return Me.BeginInvoke("LogMeOff", New Object() {iOperatorID, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Sub EndLogMeOff(ByVal asyncResult As System.IAsyncResult)
            ' On the Begin and End path, only this call shows whether the request failed, because
            ' LogMeOff returns no value.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub LogMeOffAsync(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String)
            Me.LogMeOffAsync(iOperatorID, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub LogMeOffAsync(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.LogMeOffOperationCompleted Is Nothing) Then
                Me.LogMeOffOperationCompleted = AddressOf Me.OnLogMeOffOperationCompleted
            End If
            ' Failures arrive in LogMeOffCompleted's Error property. There is no Try here, so
            ' exceptions raised while starting the call reach the caller.
            Me.InvokeAsync("LogMeOff", New Object() {iOperatorID, sUserName, sPassword}, Me.LogMeOffOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogMeOffOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogMeOffCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' LogMeOff returns no value, so its event carries only the error, the cancel flag
                ' and the user state. LogMeOn and LogError do the same.
                RaiseEvent LogMeOffCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/LogMeOn", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LogMeOn(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String)
            ' Same three values as LogMeOff. The service result is discarded, and failures throw
            ' to the caller.
            Me.Invoke("LogMeOn", New Object() {iOperatorID, sUserName, sPassword})
        End Sub
        
        Public Function BeginLogMeOn(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of LogMeOn. Failures are seen only when EndLogMeOn is called.
            Return Me.BeginInvoke("LogMeOn", New Object() {iOperatorID, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Sub EndLogMeOn(ByVal asyncResult As System.IAsyncResult)
            ' Rethrows any request failure. There is no result to return.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub LogMeOnAsync(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String)
            Me.LogMeOnAsync(iOperatorID, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub LogMeOnAsync(ByVal iOperatorID As Integer, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.LogMeOnOperationCompleted Is Nothing) Then
                Me.LogMeOnOperationCompleted = AddressOf Me.OnLogMeOnOperationCompleted
            End If
            ' Completion is reported through LogMeOnCompleted with plain AsyncCompletedEventArgs.
            Me.InvokeAsync("LogMeOn", New Object() {iOperatorID, sUserName, sPassword}, Me.LogMeOnOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogMeOnOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogMeOnCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogMeOnCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/LogError", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Sub LogError(ByVal App As String, ByVal ErrN As String, ByVal ErrDesc As String, ByVal Notes As String)
            ' Sends four strings with no operator ID and no credentials, unlike most operations
            ' here. The call blocks until the service answers and throws on failure, so calling it
            ' from error-handling code can raise a second exception.
            Me.Invoke("LogError", New Object() {App, ErrN, ErrDesc, Notes})
        End Sub
        
        Public Function BeginLogError(ByVal App As String, ByVal ErrN As String, ByVal ErrDesc As String, ByVal Notes As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of LogError. The caller can continue without waiting, but failures appear
            ' only if EndLogError is called.
            Return Me.BeginInvoke("LogError", New Object() {App, ErrN, ErrDesc, Notes}, callback, asyncState)
        End Function
        
        Public Sub EndLogError(ByVal asyncResult As System.IAsyncResult)
            ' Rethrows a failure of the logging request itself.
            Me.EndInvoke(asyncResult)
        End Sub
        
        Public Overloads Sub LogErrorAsync(ByVal App As String, ByVal ErrN As String, ByVal ErrDesc As String, ByVal Notes As String)
            Me.LogErrorAsync(App, ErrN, ErrDesc, Notes, Nothing)
        End Sub
        
        Public Overloads Sub LogErrorAsync(ByVal App As String, ByVal ErrN As String, ByVal ErrDesc As String, ByVal Notes As String, ByVal userState As Object)
            If (Me.LogErrorOperationCompleted Is Nothing) Then
                Me.LogErrorOperationCompleted = AddressOf Me.OnLogErrorOperationCompleted
            End If
            ' Failures of the logging request arrive in LogErrorCompleted's Error property and are
            ' lost if no handler is attached.
            Me.InvokeAsync("LogError", New Object() {App, ErrN, ErrDesc, Notes}, Me.LogErrorOperationCompleted, userState)
        End Sub
        
        Private Sub OnLogErrorOperationCompleted(ByVal arg As Object)
            If (Not (Me.LogErrorCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent LogErrorCompleted(Me, New System.ComponentModel.AsyncCompletedEventArgs(invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/GetCurrentVersion", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetCurrentVersion() As String
            ' New Object(-1) {} is an empty array, since Visual Basic takes the upper bound. The
            ' operation sends no parameters.
            Dim results() As Object = Me.Invoke("GetCurrentVersion", New Object(-1) {})
            ' With no ByRef parameters, the response array has a single element, the String read
            ' here.
            Return CType(results(0),String)
        End Function
        
        Public Function BeginGetCurrentVersion(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The empty array must still be passed, because BeginInvoke takes the parameter list
            ' even when the operation has none.
            Return Me.BeginInvoke("GetCurrentVersion", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndGetCurrentVersion(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Reads the same single String element as the blocking form.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub GetCurrentVersionAsync()
            ' Forwards with Nothing as userState, so only one such call can be pending through
            ' this overload at a time.
            Me.GetCurrentVersionAsync(Nothing)
        End Sub
        
        Public Overloads Sub GetCurrentVersionAsync(ByVal userState As Object)
            If (Me.GetCurrentVersionOperationCompleted Is Nothing) Then
                Me.GetCurrentVersionOperationCompleted = AddressOf Me.OnGetCurrentVersionOperationCompleted
            End If
            ' Starts the request with no parameters. The String arrives in
            ' GetCurrentVersionCompletedEventArgs.
            Me.InvokeAsync("GetCurrentVersion", New Object(-1) {}, Me.GetCurrentVersionOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetCurrentVersionOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetCurrentVersionCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' GetCurrentVersionCompletedEventArgs stores the one-element response array.
                RaiseEvent GetCurrentVersionCompleted(Me, New GetCurrentVersionCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/TodaysStats", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function TodaysStats(ByVal iOperatorID As Integer, ByVal LocalTime As Date, ByVal sUsername As String, ByVal sPassword As String, ByRef iVisitors As Integer, ByRef iPageViews As Integer, ByRef iChatSessions As Integer, ByRef iCallRequests As Integer, ByRef iTickets As Integer, ByRef sCompanyName As String, ByRef iVisitorsHour As Integer, ByRef iPageViewsHour As Integer, ByRef iChatSessionsHour As Integer, ByRef iCallRequestsHour As Integer, ByRef iTicketsHour As Integer) As Boolean
            ' Any failure is caught and the function returns False. Every ByRef count and
            ' sCompanyName keeps its value from before the call. If a cast fails partway, the
            ' fields assigned before it already hold new values.
            Try
                ' The ByRef counts and sCompanyName are sent in the request as well as read back.
                ' results(1) to results(11) follow those ByRef parameters in declaration order,
                ' and results(0) is the Boolean result.
                Dim results() As Object = Me.Invoke("TodaysStats", New Object() {iOperatorID, LocalTime, sUsername, sPassword, iVisitors, iPageViews, iChatSessions, iCallRequests, iTickets, sCompanyName, iVisitorsHour, iPageViewsHour, iChatSessionsHour, iCallRequestsHour, iTicketsHour})
                ' Request positions and result indexes differ here. iVisitors is request element 4
                ' but results(1), and iTicketsHour is request element 14 but results(11), because
                ' the response holds only the return value and the ByRef values.
                iVisitors = CType(results(1),Integer)
                iPageViews = CType(results(2),Integer)
                iChatSessions = CType(results(3),Integer)
                iCallRequests = CType(results(4),Integer)
                iTickets = CType(results(5),Integer)
                ' sCompanyName is the only String among the eleven returned values. The rest are
                ' cast to Integer.
                sCompanyName = CType(results(6),String)
                iVisitorsHour = CType(results(7),Integer)
                iPageViewsHour = CType(results(8),Integer)
                iChatSessionsHour = CType(results(9),Integer)
                iCallRequestsHour = CType(results(10),Integer)
                iTicketsHour = CType(results(11),Integer)
                ' The Boolean is cast last, so a True result means all eleven values above were
                ' copied. False may come from the service or from the Catch, and the return value
                ' alone does not tell which.
                Return CType(results(0),Boolean)
            Catch ex As Exception
            End Try
        End Function
        
        ''' <summary>
        ''' The ByRef values of TodaysStats are passed ByVal here and sent in the request. The
        ''' updated counts come back only through EndTodaysStats.
        ''' </summary>
        Public Function BeginTodaysStats(ByVal iOperatorID As Integer, ByVal LocalTime As Date, ByVal sUsername As String, ByVal sPassword As String, ByVal iVisitors As Integer, ByVal iPageViews As Integer, ByVal iChatSessions As Integer, ByVal iCallRequests As Integer, ByVal iTickets As Integer, ByVal sCompanyName As String, ByVal iVisitorsHour As Integer, ByVal iPageViewsHour As Integer, ByVal iChatSessionsHour As Integer, ByVal iCallRequestsHour As Integer, ByVal iTicketsHour As Integer, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The fifteen request elements must stay in the blocking form's order, because
            ' position decides which wrapped element each value becomes.
            Return Me.BeginInvoke("TodaysStats", New Object() {iOperatorID, LocalTime, sUsername, sPassword, iVisitors, iPageViews, iChatSessions, iCallRequests, iTickets, sCompanyName, iVisitorsHour, iPageViewsHour, iChatSessionsHour, iCallRequestsHour, iTicketsHour}, callback, asyncState)
        End Function
        
        ''' <summary>
        ''' The ByRef parameters receive results(1) to results(11) in the same order as the blocking
        ''' TodaysStats. Any failure of the request is rethrown here rather than caught.
        ''' </summary>
        Public Function EndTodaysStats(ByVal asyncResult As System.IAsyncResult, ByRef iVisitors As Integer, ByRef iPageViews As Integer, ByRef iChatSessions As Integer, ByRef iCallRequests As Integer, ByRef iTickets As Integer, ByRef sCompanyName As String, ByRef iVisitorsHour As Integer, ByRef iPageViewsHour As Integer, ByRef iChatSessionsHour As Integer, ByRef iCallRequestsHour As Integer, ByRef iTicketsHour As Integer) As Boolean
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' results(1) to results(11) are copied in the same order as the blocking TodaysStats,
            ' so the two must change together.
            iVisitors = CType(results(1),Integer)
            iPageViews = CType(results(2),Integer)
            iChatSessions = CType(results(3),Integer)
            iCallRequests = CType(results(4),Integer)
            iTickets = CType(results(5),Integer)
            sCompanyName = CType(results(6),String)
            iVisitorsHour = CType(results(7),Integer)
            iPageViewsHour = CType(results(8),Integer)
            iChatSessionsHour = CType(results(9),Integer)
            iCallRequestsHour = CType(results(10),Integer)
            iTicketsHour = CType(results(11),Integer)
            Return CType(results(0),Boolean)
        End Function
        
        Public Overloads Sub TodaysStatsAsync(ByVal iOperatorID As Integer, ByVal LocalTime As Date, ByVal sUsername As String, ByVal sPassword As String, ByVal iVisitors As Integer, ByVal iPageViews As Integer, ByVal iChatSessions As Integer, ByVal iCallRequests As Integer, ByVal iTickets As Integer, ByVal sCompanyName As String, ByVal iVisitorsHour As Integer, ByVal iPageViewsHour As Integer, ByVal iChatSessionsHour As Integer, ByVal iCallRequestsHour As Integer, ByVal iTicketsHour As Integer)
            ' Forwards all fifteen values with Nothing as userState.
            Me.TodaysStatsAsync(iOperatorID, LocalTime, sUsername, sPassword, iVisitors, iPageViews, iChatSessions, iCallRequests, iTickets, sCompanyName, iVisitorsHour, iPageViewsHour, iChatSessionsHour, iCallRequestsHour, iTicketsHour, Nothing)
        End Sub
        
        ''' <summary>
        ''' All fifteen values are sent. The returned counts reach handlers through
        ''' TodaysStatsCompletedEventArgs, not through these parameters, which are ByVal.
        ''' </summary>
        Public Overloads Sub TodaysStatsAsync(ByVal iOperatorID As Integer, ByVal LocalTime As Date, ByVal sUsername As String, ByVal sPassword As String, ByVal iVisitors As Integer, ByVal iPageViews As Integer, ByVal iChatSessions As Integer, ByVal iCallRequests As Integer, ByVal iTickets As Integer, ByVal sCompanyName As String, ByVal iVisitorsHour As Integer, ByVal iPageViewsHour As Integer, ByVal iChatSessionsHour As Integer, ByVal iCallRequestsHour As Integer, ByVal iTicketsHour As Integer, ByVal userState As Object)
            If (Me.TodaysStatsOperationCompleted Is Nothing) Then
                Me.TodaysStatsOperationCompleted = AddressOf Me.OnTodaysStatsOperationCompleted
            End If
            ' Failures arrive in TodaysStatsCompleted's Error property, unlike the blocking form,
            ' which returns False.
            Me.InvokeAsync("TodaysStats", New Object() {iOperatorID, LocalTime, sUsername, sPassword, iVisitors, iPageViews, iChatSessions, iCallRequests, iTickets, sCompanyName, iVisitorsHour, iPageViewsHour, iChatSessionsHour, iCallRequestsHour, iTicketsHour}, Me.TodaysStatsOperationCompleted, userState)
        End Sub
        
        Private Sub OnTodaysStatsOperationCompleted(ByVal arg As Object)
            If (Not (Me.TodaysStatsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' TodaysStatsCompletedEventArgs keeps the Boolean at index 0 and the eleven
                ' statistics at indexes 1 to 11.
                RaiseEvent TodaysStatsCompleted(Me, New TodaysStatsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewVisitors", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewVisitors(ByVal iOperatorID As Integer, ByVal VisitorGUID As Double, ByRef surl As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Double
            ' Any failure is caught and the function returns 0. surl, sLabelText and sLinkText
            ' then keep the caller's values unless the failure came after some of them were
            ' assigned.
            Try
                ' surl is the third request element, after iOperatorID and VisitorGUID, but it is
                ' read back as results(1). The response array holds only the return value and the
                ' ByRef values.
                Dim results() As Object = Me.Invoke("HasNewVisitors", New Object() {iOperatorID, VisitorGUID, surl, sLabelText, sLinkText, sUserName, sPassword})
                surl = CType(results(1),String)
                sLabelText = CType(results(2),String)
                sLinkText = CType(results(3),String)
                ' A return of 0 may come from the service or from the Catch below.
                Return CType(results(0),Double)
            Catch ex As Exception
            End Try
        End Function
        
        Public Function BeginHasNewVisitors(ByVal iOperatorID As Integer, ByVal VisitorGUID As Double, ByVal surl As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' VisitorGUID is a Double and is sent second, between the operator ID and the URL.
            Return Me.BeginInvoke("HasNewVisitors", New Object() {iOperatorID, VisitorGUID, surl, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewVisitors(ByVal asyncResult As System.IAsyncResult, ByRef surl As String, ByRef sLabelText As String, ByRef sLinkText As String) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            surl = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' Same indexes as the blocking form: 0 for the Double, 1 for surl, 2 for the label
            ' text, 3 for the link text.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub HasNewVisitorsAsync(ByVal iOperatorID As Integer, ByVal VisitorGUID As Double, ByVal surl As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            Me.HasNewVisitorsAsync(iOperatorID, VisitorGUID, surl, sLabelText, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub HasNewVisitorsAsync(ByVal iOperatorID As Integer, ByVal VisitorGUID As Double, ByVal surl As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewVisitorsOperationCompleted Is Nothing) Then
                Me.HasNewVisitorsOperationCompleted = AddressOf Me.OnHasNewVisitorsOperationCompleted
            End If
            ' Failures arrive in the completed event's Error property, not as the 0 that the
            ' blocking HasNewVisitors returns.
            Me.InvokeAsync("HasNewVisitors", New Object() {iOperatorID, VisitorGUID, surl, sLabelText, sLinkText, sUserName, sPassword}, Me.HasNewVisitorsOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewVisitorsOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewVisitorsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasNewVisitorsCompletedEventArgs stores the response array in the layout the
                ' blocking form reads.
                RaiseEvent HasNewVisitorsCompleted(Me, New HasNewVisitorsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/MyOperatorsPanel", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function MyOperatorsPanel() As String
            ' Sends no parameters and no credentials. The String result is the only element read.
            Dim results() As Object = Me.Invoke("MyOperatorsPanel", New Object(-1) {})
            Return CType(results(0),String)
        End Function
        
        Public Function BeginMyOperatorsPanel(ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' The empty parameter array is required even though the operation takes nothing.
            Return Me.BeginInvoke("MyOperatorsPanel", New Object(-1) {}, callback, asyncState)
        End Function
        
        Public Function EndMyOperatorsPanel(ByVal asyncResult As System.IAsyncResult) As String
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Rethrows any request failure before reading the String.
            Return CType(results(0),String)
        End Function
        
        Public Overloads Sub MyOperatorsPanelAsync()
            Me.MyOperatorsPanelAsync(Nothing)
        End Sub
        
        Public Overloads Sub MyOperatorsPanelAsync(ByVal userState As Object)
            If (Me.MyOperatorsPanelOperationCompleted Is Nothing) Then
                Me.MyOperatorsPanelOperationCompleted = AddressOf Me.OnMyOperatorsPanelOperationCompleted
            End If
            ' Completion arrives through MyOperatorsPanelCompleted with the String at index 0 of
            ' the stored array.
            Me.InvokeAsync("MyOperatorsPanel", New Object(-1) {}, Me.MyOperatorsPanelOperationCompleted, userState)
        End Sub
        
        Private Sub OnMyOperatorsPanelOperationCompleted(ByVal arg As Object)
            If (Not (Me.MyOperatorsPanelCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent MyOperatorsPanelCompleted(Me, New MyOperatorsPanelCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/GetClientID", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function GetClientID(ByVal sWelbeRioName As String) As Double
            ' Sends a single string. The Double comes back at results(0), and failures throw to
            ' the caller.
            Dim results() As Object = Me.Invoke("GetClientID", New Object() {sWelbeRioName})
            Return CType(results(0),Double)
        End Function
        
        Public Function BeginGetClientID(ByVal sWelbeRioName As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of GetClientID. The name string is the only request element.
            Return Me.BeginInvoke("GetClientID", New Object() {sWelbeRioName}, callback, asyncState)
        End Function
        
        Public Function EndGetClientID(ByVal asyncResult As System.IAsyncResult) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            ' Rethrows failures and returns the Double at index 0.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub GetClientIDAsync(ByVal sWelbeRioName As String)
            Me.GetClientIDAsync(sWelbeRioName, Nothing)
        End Sub
        
        Public Overloads Sub GetClientIDAsync(ByVal sWelbeRioName As String, ByVal userState As Object)
            If (Me.GetClientIDOperationCompleted Is Nothing) Then
                Me.GetClientIDOperationCompleted = AddressOf Me.OnGetClientIDOperationCompleted
            End If
            ' The Double arrives in GetClientIDCompletedEventArgs. Failures are reported in Error.
            Me.InvokeAsync("GetClientID", New Object() {sWelbeRioName}, Me.GetClientIDOperationCompleted, userState)
        End Sub
        
        Private Sub OnGetClientIDOperationCompleted(ByVal arg As Object)
            If (Not (Me.GetClientIDCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                RaiseEvent GetClientIDCompleted(Me, New GetClientIDCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewTickets", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewTickets(ByVal iOperatorID As Integer, ByRef surl As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Short
            ' A failed request throws to the caller. The return value is read as a Short, unlike
            ' the Double returned by the other polling calls.
            Dim results() As Object = Me.Invoke("HasNewTickets", New Object() {iOperatorID, surl, sLabelText, sLinkText, sUserName, sPassword})
            surl = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            Return CType(results(0),Short)
        End Function
        
        Public Function BeginHasNewTickets(ByVal iOperatorID As Integer, ByVal surl As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form of HasNewTickets. The strings are sent ByVal and return only through
            ' EndHasNewTickets.
            Return Me.BeginInvoke("HasNewTickets", New Object() {iOperatorID, surl, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewTickets(ByVal asyncResult As System.IAsyncResult, ByRef surl As String, ByRef sLabelText As String, ByRef sLinkText As String) As Short
            Dim results() As Object = Me.EndInvoke(asyncResult)
            surl = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' Reads a Short like the blocking form, so both must change together if the service's
            ' return type changes.
            Return CType(results(0),Short)
        End Function
        
        Public Overloads Sub HasNewTicketsAsync(ByVal iOperatorID As Integer, ByVal surl As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            Me.HasNewTicketsAsync(iOperatorID, surl, sLabelText, sLinkText, sUserName, sPassword, Nothing)
        End Sub
        
        Public Overloads Sub HasNewTicketsAsync(ByVal iOperatorID As Integer, ByVal surl As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewTicketsOperationCompleted Is Nothing) Then
                Me.HasNewTicketsOperationCompleted = AddressOf Me.OnHasNewTicketsOperationCompleted
            End If
            ' Failures arrive in HasNewTicketsCompleted's Error property, like the blocking form's
            ' exceptions but without being thrown.
            Me.InvokeAsync("HasNewTickets", New Object() {iOperatorID, surl, sLabelText, sLinkText, sUserName, sPassword}, Me.HasNewTicketsOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewTicketsOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewTicketsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' HasNewTicketsCompletedEventArgs stores the array with the Short at index 0 and
                ' the three strings at 1 to 3.
                RaiseEvent HasNewTicketsCompleted(Me, New HasNewTicketsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        <System.Web.Services.Protocols.SoapDocumentMethodAttribute("http://tempuri.org/LiveChatClient/NorbeLia/HasNewChatsCallsTickets", RequestNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", ResponseNamespace:="http://tempuri.org/LiveChatClient/NorbeLia", Use:=System.Web.Services.Description.SoapBindingUse.Literal, ParameterStyle:=System.Web.Services.Protocols.SoapParameterStyle.Wrapped)>  _
        Public Function HasNewChatsCallsTickets(ByVal iOperatorID As Integer, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String, ByVal sUserName As String, ByVal sPassword As String) As Double
            ' Any failure is caught and the function returns 0. The ByRef strings keep the
            ' caller's values unless the failure came after some of them were assigned.
            Try
                Dim results() As Object = Me.Invoke("HasNewChatsCallsTickets", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword})
                sURL = CType(results(1),String)
                sLabelText = CType(results(2),String)
                sLinkText = CType(results(3),String)
                ' The Double is cast after the three strings. A return of 0 may come from the
                ' service or from the Catch below.
                Return CType(results(0),Double)
            Catch ex As Exception
            End Try
        End Function
        
        Public Function BeginHasNewChatsCallsTickets(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal callback As System.AsyncCallback, ByVal asyncState As Object) As System.IAsyncResult
            ' Begin form without exception handling. Failures hidden by the blocking form surface
            ' from EndHasNewChatsCallsTickets.
            Return Me.BeginInvoke("HasNewChatsCallsTickets", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, callback, asyncState)
        End Function
        
        Public Function EndHasNewChatsCallsTickets(ByVal asyncResult As System.IAsyncResult, ByRef sURL As String, ByRef sLabelText As String, ByRef sLinkText As String) As Double
            Dim results() As Object = Me.EndInvoke(asyncResult)
            sURL = CType(results(1),String)
            sLabelText = CType(results(2),String)
            sLinkText = CType(results(3),String)
            ' Same layout as the typed properties of HasNewChatsCallsTicketsCompletedEventArgs: 0
            ' Result, 1 sURL, 2 sLabelText, 3 sLinkText.
            Return CType(results(0),Double)
        End Function
        
        Public Overloads Sub HasNewChatsCallsTicketsAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String)
            ' This catches only exceptions thrown while the call is being started. A failure of
            ' the request itself still reaches handlers through the Error property of
            ' HasNewChatsCallsTicketsCompleted.
            Try
                Me.HasNewChatsCallsTicketsAsync(iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword, Nothing)
            Catch ex As Exception
            End Try
        End Sub
        
        Public Overloads Sub HasNewChatsCallsTicketsAsync(ByVal iOperatorID As Integer, ByVal sURL As String, ByVal sLabelText As String, ByVal sLinkText As String, ByVal sUserName As String, ByVal sPassword As String, ByVal userState As Object)
            If (Me.HasNewChatsCallsTicketsOperationCompleted Is Nothing) Then
                Me.HasNewChatsCallsTicketsOperationCompleted = AddressOf Me.OnHasNewChatsCallsTicketsOperationCompleted
            End If
            ' Callers of this overload get no Try around the start of the call, unlike callers of
            ' the six-argument overload.
            Me.InvokeAsync("HasNewChatsCallsTickets", New Object() {iOperatorID, sURL, sLabelText, sLinkText, sUserName, sPassword}, Me.HasNewChatsCallsTicketsOperationCompleted, userState)
        End Sub
        
        Private Sub OnHasNewChatsCallsTicketsOperationCompleted(ByVal arg As Object)
            If (Not (Me.HasNewChatsCallsTicketsCompletedEvent) Is Nothing) Then
                Dim invokeArgs As System.Web.Services.Protocols.InvokeCompletedEventArgs = CType(arg,System.Web.Services.Protocols.InvokeCompletedEventArgs)
                ' The stored array feeds the Result, sURL, sLabelText and sLinkText properties of
                ' the event arguments.
                RaiseEvent HasNewChatsCallsTicketsCompleted(Me, New HasNewChatsCallsTicketsCompletedEventArgs(invokeArgs.Results, invokeArgs.Error, invokeArgs.Cancelled, invokeArgs.UserState))
            End If
        End Sub
        
        ''' <summary>
        ''' This cancels a pending XAsync call that was started with the same userState. Blocking
        ''' calls and Begin/End calls are not affected.
        ''' </summary>
        Public Shadows Sub CancelAsync(ByVal userState As Object)
            ' Forwards to the base method. A cancelled call still raises its XCompleted event,
            ' with Cancelled True, so typed Result accessors throw in that handler. A userState
            ' that matches no pending call has no effect.
            MyBase.CancelAsync(userState)
        End Sub
        
        ''' <summary>
        ''' Decides whether an address counts as local: an absolute address whose host is localhost,
        ''' in any letter case, and whose port is 1024 or above. The result drives the credential
        ''' handling in the constructor and the Url setter.
        ''' </summary>
        Private Function IsLocalFileSystemWebService(ByVal url As String) As Boolean
            ' Nothing or an empty address counts as non-local and is never parsed.
            If ((url Is Nothing)  _
                        OrElse (url Is String.Empty)) Then
                ' Returning False here also covers the constructor's first Url assignment, made
                ' while the base address is still unset.
                Return false
            End If
            ' System.Uri throws UriFormatException for a relative or malformed address. A bad Url
            ' therefore fails here, in the constructor or the Url setter, rather than on the first
            ' service call.
            Dim wsUri As System.Uri = New System.Uri(url)
            ' Examples: localhost on port 8080 gives True. localhost on port 80 gives False, since
            ' 80 is below 1024, and so does localhost with no port given for http, which takes the
            ' scheme's default port of 80. A numeric loopback address gives False, because its
            ' host string is not localhost.
            If ((wsUri.Port >= 1024)  _
                        AndAlso (String.Compare(wsUri.Host, "localHost", System.StringComparison.OrdinalIgnoreCase) = 0)) Then
                ' Both tests must hold. A high port on any other host is not local.
                Return true
            End If
            Return false
        End Function
    End Class
    
    ''' <summary>
    ''' Signature of the ZValidateLoginCompleted event. sender is the NorbeLia instance that ran the
    ''' call.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ZValidateLoginCompletedEventHandler(ByVal sender As Object, ByVal e As ZValidateLoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ZValidateLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the array from InvokeCompletedEventArgs.Results: index 0 the Long result, indexes
        ''' 1 to 3 the URL, label text and link text, the layout ZValidateLogin reads.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Friend, so only this assembly constructs it. NorbeLia passes the four values straight
        ''' from InvokeCompletedEventArgs.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the ValidateLoginCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub ValidateLoginCompletedEventHandler(ByVal sender As Object, ByVal e As ValidateLoginCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class ValidateLoginCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response array, with the Long result at index 0 and nothing after it.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Error, Cancelled and UserState go to the base class. Only the array is kept here.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the IsOperatorOnlineCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub IsOperatorOnlineCompletedEventHandler(ByVal sender As Object, ByVal e As IsOperatorOnlineCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class IsOperatorOnlineCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the response array, with the Boolean result at index 0.
        ''' </summary>
        Private results() As Object
        
        ''' <summary>
        ''' Built by OnIsOperatorOnlineOperationCompleted from the values of the finished XAsync
        ''' call.
        ''' </summary>
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Reads the Boolean the service returned. RaiseExceptionIfNecessary throws a
        ''' TargetInvocationException wrapping Error when the call failed, and
        ''' InvalidOperationException when it was cancelled, so results(0) is read only for a
        ''' completed call.
        ''' </summary>
        Public ReadOnly Property Result() As Boolean
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Boolean)
            End Get
        End Property
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewChatterMessagesCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewChatterMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewChatterMessagesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewChatterMessagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Double at index 0 and the URL, label text and link text at indexes 1 to 3.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewChattersCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewChattersCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewChattersCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewChattersCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Same layout as for HasNewChatterMessages: the Double first, then the three strings.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasCallsRequestedCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasCallsRequestedCompletedEventHandler(ByVal sender As Object, ByVal e As HasCallsRequestedCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasCallsRequestedCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Double at index 0 and the URL, label text and link text at 1 to 3.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewOperatorMessagesCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewOperatorMessagesCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewOperatorMessagesCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewOperatorMessagesCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds an Integer here, not a Double, followed by the URL, label text and link
        ''' text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewAnnouncementsCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewAnnouncementsCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewAnnouncementsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewAnnouncementsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 1 holds the label text and index 2 the URL, the reverse of the other polling
        ''' results, and index 3 the link text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Uses the base AsyncCompletedEventArgs, because LogMeOff has no result to carry.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub LogMeOffCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Same plain signature as LogMeOffCompletedEventHandler, since LogMeOn also returns nothing.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub LogMeOnCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' LogError also returns nothing, so its handlers see only Error, Cancelled and UserState.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub LogErrorCompletedEventHandler(ByVal sender As Object, ByVal e As System.ComponentModel.AsyncCompletedEventArgs)
    
    ''' <summary>
    ''' Signature of the GetCurrentVersionCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetCurrentVersionCompletedEventHandler(ByVal sender As Object, ByVal e As GetCurrentVersionCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetCurrentVersionCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds a one-element array with the String result at index 0.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the TodaysStatsCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub TodaysStatsCompletedEventHandler(ByVal sender As Object, ByVal e As TodaysStatsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class TodaysStatsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds the Boolean. Indexes 1 to 11 hold the visitors, page views, chat sessions,
        ''' call requests, tickets, company name and the five per-hour counts, in that order.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewVisitorsCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewVisitorsCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewVisitorsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewVisitorsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Double at index 0 and surl, label text and link text at 1 to 3. VisitorGUID is
        ''' not echoed back.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the MyOperatorsPanelCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub MyOperatorsPanelCompletedEventHandler(ByVal sender As Object, ByVal e As MyOperatorsPanelCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class MyOperatorsPanelCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds a one-element array with the String result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the GetClientIDCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub GetClientIDCompletedEventHandler(ByVal sender As Object, ByVal e As GetClientIDCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class GetClientIDCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds a one-element array with the Double result.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewTicketsCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewTicketsCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewTicketsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewTicketsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Index 0 holds a Short here, followed by the URL, label text and link text.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
    End Class
    
    ''' <summary>
    ''' Signature of the HasNewChatsCallsTicketsCompleted event.
    ''' </summary>
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053")>  _
    Public Delegate Sub HasNewChatsCallsTicketsCompletedEventHandler(ByVal sender As Object, ByVal e As HasNewChatsCallsTicketsCompletedEventArgs)
    
    <System.CodeDom.Compiler.GeneratedCodeAttribute("System.Web.Services", "2.0.50727.3053"),  _
     System.Diagnostics.DebuggerStepThroughAttribute(),  _
     System.ComponentModel.DesignerCategoryAttribute("code")>  _
    Partial Public Class HasNewChatsCallsTicketsCompletedEventArgs
        Inherits System.ComponentModel.AsyncCompletedEventArgs
        
        ''' <summary>
        ''' Holds the Double at index 0 and the three strings at 1 to 3, read by the properties
        ''' below.
        ''' </summary>
        Private results() As Object
        
        Friend Sub New(ByVal results() As Object, ByVal exception As System.Exception, ByVal cancelled As Boolean, ByVal userState As Object)
            MyBase.New(exception, cancelled, userState)
            Me.results = results
        End Sub
        
        ''' <summary>
        ''' Each getter calls RaiseExceptionIfNecessary first, so reading any of them after a failed
        ''' or cancelled call throws instead of returning a stale or missing value.
        ''' </summary>
        Public ReadOnly Property Result() As Double
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(0),Double)
            End Get
        End Property
        
        ''' <summary>
        ''' Index 1 is the URL, matching where the blocking HasNewChatsCallsTickets reads sURL.
        ''' </summary>
        Public ReadOnly Property sURL() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(1),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Index 2 is the label text, as in the blocking form.
        ''' </summary>
        Public ReadOnly Property sLabelText() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(2),String)
            End Get
        End Property
        
        ''' <summary>
        ''' Index 3 is the link text, the last element of the response array.
        ''' </summary>
        Public ReadOnly Property sLinkText() As String
            Get
                Me.RaiseExceptionIfNecessary
                Return CType(Me.results(3),String)
            End Get
        End Property
    End Class
    
End Namespace
