''' <summary>
''' Typed data set of the settings file: one table "Main" whose first row holds the saved
''' credentials, proxy and alert choices. A field that is not in the file reads as null.
''' </summary>
<System.ComponentModel.DesignerCategoryAttribute("code")> _
Partial Public Class Settings
    Inherits System.Data.DataSet

    Private tableMain As MainDataTable

    Public Sub New()
        MyBase.New()
        Me.DataSetName = "Settings"
        tableMain = New MainDataTable
        Me.Tables.Add(tableMain)
    End Sub

    Public ReadOnly Property Main() As MainDataTable
        Get
            Return tableMain
        End Get
    End Property

    Partial Public Class MainDataTable
        Inherits System.Data.DataTable

        Public Sub New()
            MyBase.New("Main")
            For Each sName As String In New String() {"Username", "Password", "ProxyUserName", "ProxyPassword", "ProxyDomain", "ProxyPort", "ProxyIP1", "ProxyIP2", "ProxyIP3", "ProxyIP4"}
                Me.Columns.Add(sName, GetType(String))
            Next
            Me.Columns.Add("RememberME", GetType(Boolean))
            For Each sName As String In New String() {"LogOFFTime", "SpeechSpeaker", "AlertType", "ShowStats", "NewVisitorAlert", "NewTicketAlert", "AutoOnline"}
                Me.Columns.Add(sName, GetType(Integer))
            Next
        End Sub

        Public Function NewMainRow() As MainRow
            Return CType(Me.NewRow, MainRow)
        End Function

        Public Sub AddMainRow(ByVal row As MainRow)
            Me.Rows.Add(row)
        End Sub

        Protected Overrides Function NewRowFromBuilder(ByVal builder As System.Data.DataRowBuilder) As System.Data.DataRow
            Return New MainRow(builder)
        End Function

        Protected Overrides Function GetRowType() As System.Type
            Return GetType(MainRow)
        End Function
    End Class

    Partial Public Class MainRow
        Inherits System.Data.DataRow

        Friend Sub New(ByVal rb As System.Data.DataRowBuilder)
            MyBase.New(rb)
        End Sub

        ' Reading a null field throws, as in a generated typed row: callers test IsXNull first.
        Private Function Field(ByVal sName As String) As Object
            If Me.IsNull(sName) Then Throw New System.Data.StrongTypingException("The value for column '" & sName & "' in table 'Main' is DBNull.", Nothing)
            Return Me(sName)
        End Function

        Public Property Username() As String
            Get
                Return CType(Field("Username"), String)
            End Get
            Set(ByVal value As String)
                Me("Username") = value
            End Set
        End Property

        Public Property Password() As String
            Get
                Return CType(Field("Password"), String)
            End Get
            Set(ByVal value As String)
                Me("Password") = value
            End Set
        End Property

        Public Property ProxyUserName() As String
            Get
                Return CType(Field("ProxyUserName"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyUserName") = value
            End Set
        End Property

        Public Property ProxyPassword() As String
            Get
                Return CType(Field("ProxyPassword"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyPassword") = value
            End Set
        End Property

        Public Property ProxyDomain() As String
            Get
                Return CType(Field("ProxyDomain"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyDomain") = value
            End Set
        End Property

        Public Property ProxyPort() As String
            Get
                Return CType(Field("ProxyPort"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyPort") = value
            End Set
        End Property

        Public Property ProxyIP1() As String
            Get
                Return CType(Field("ProxyIP1"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyIP1") = value
            End Set
        End Property

        Public Property ProxyIP2() As String
            Get
                Return CType(Field("ProxyIP2"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyIP2") = value
            End Set
        End Property

        Public Property ProxyIP3() As String
            Get
                Return CType(Field("ProxyIP3"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyIP3") = value
            End Set
        End Property

        Public Property ProxyIP4() As String
            Get
                Return CType(Field("ProxyIP4"), String)
            End Get
            Set(ByVal value As String)
                Me("ProxyIP4") = value
            End Set
        End Property

        Public Property RememberME() As Boolean
            Get
                Return CType(Field("RememberME"), Boolean)
            End Get
            Set(ByVal value As Boolean)
                Me("RememberME") = value
            End Set
        End Property

        Public Property LogOFFTime() As Integer
            Get
                Return CType(Field("LogOFFTime"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("LogOFFTime") = value
            End Set
        End Property

        Public Property SpeechSpeaker() As Integer
            Get
                Return CType(Field("SpeechSpeaker"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("SpeechSpeaker") = value
            End Set
        End Property

        Public Property AlertType() As Integer
            Get
                Return CType(Field("AlertType"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AlertType") = value
            End Set
        End Property

        Public Property ShowStats() As Integer
            Get
                Return CType(Field("ShowStats"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("ShowStats") = value
            End Set
        End Property

        Public Property NewVisitorAlert() As Integer
            Get
                Return CType(Field("NewVisitorAlert"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("NewVisitorAlert") = value
            End Set
        End Property

        Public Property NewTicketAlert() As Integer
            Get
                Return CType(Field("NewTicketAlert"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("NewTicketAlert") = value
            End Set
        End Property

        Public Property AutoOnline() As Integer
            Get
                Return CType(Field("AutoOnline"), Integer)
            End Get
            Set(ByVal value As Integer)
                Me("AutoOnline") = value
            End Set
        End Property

        Public Function IsUsernameNull() As Boolean
            Return Me.IsNull("Username")
        End Function

        Public Function IsPasswordNull() As Boolean
            Return Me.IsNull("Password")
        End Function

        Public Function IsProxyUserNameNull() As Boolean
            Return Me.IsNull("ProxyUserName")
        End Function

        Public Function IsProxyPasswordNull() As Boolean
            Return Me.IsNull("ProxyPassword")
        End Function

        Public Function IsProxyDomainNull() As Boolean
            Return Me.IsNull("ProxyDomain")
        End Function

        Public Function IsProxyPortNull() As Boolean
            Return Me.IsNull("ProxyPort")
        End Function

        Public Function IsProxyIP1Null() As Boolean
            Return Me.IsNull("ProxyIP1")
        End Function

        Public Function IsProxyIP2Null() As Boolean
            Return Me.IsNull("ProxyIP2")
        End Function

        Public Function IsProxyIP3Null() As Boolean
            Return Me.IsNull("ProxyIP3")
        End Function

        Public Function IsProxyIP4Null() As Boolean
            Return Me.IsNull("ProxyIP4")
        End Function

        Public Function IsRememberMENull() As Boolean
            Return Me.IsNull("RememberME")
        End Function

        Public Function IsLogOFFTimeNull() As Boolean
            Return Me.IsNull("LogOFFTime")
        End Function

        Public Function IsSpeechSpeakerNull() As Boolean
            Return Me.IsNull("SpeechSpeaker")
        End Function

        Public Function IsAlertTypeNull() As Boolean
            Return Me.IsNull("AlertType")
        End Function

        Public Function IsShowStatsNull() As Boolean
            Return Me.IsNull("ShowStats")
        End Function

        Public Function IsNewVisitorAlertNull() As Boolean
            Return Me.IsNull("NewVisitorAlert")
        End Function

        Public Function IsNewTicketAlertNull() As Boolean
            Return Me.IsNull("NewTicketAlert")
        End Function

        Public Function IsAutoOnlineNull() As Boolean
            Return Me.IsNull("AutoOnline")
        End Function

        Public Sub SetUsernameNull()
            Me("Username") = System.Convert.DBNull
        End Sub

        Public Sub SetPasswordNull()
            Me("Password") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyUserNameNull()
            Me("ProxyUserName") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyPasswordNull()
            Me("ProxyPassword") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyDomainNull()
            Me("ProxyDomain") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyPortNull()
            Me("ProxyPort") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyIP1Null()
            Me("ProxyIP1") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyIP2Null()
            Me("ProxyIP2") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyIP3Null()
            Me("ProxyIP3") = System.Convert.DBNull
        End Sub

        Public Sub SetProxyIP4Null()
            Me("ProxyIP4") = System.Convert.DBNull
        End Sub

        Public Sub SetRememberMENull()
            Me("RememberME") = System.Convert.DBNull
        End Sub

        Public Sub SetLogOFFTimeNull()
            Me("LogOFFTime") = System.Convert.DBNull
        End Sub
    End Class

End Class
