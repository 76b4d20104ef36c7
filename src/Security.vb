''' <summary>
''' Provides paired text conversion functions that return the input text unchanged and do not use
''' the password argument. Any exception is passed to LogError, with the exception source and the
''' method name, joined by " | ", as its location.
''' </summary>
Module Security

    'do you want the password to be case sensitive?
    Private Const CASE_SENSITIVE_PASSWORD = False

    Public Function EncryptText(ByVal strText As String, ByVal strPwd As String) As String
        Const thisMethodName As String = "Security.EncryptText"
        Try
            ' Returning the input as is means that DecryptText(EncryptText(x, p), p) gives back x.
            EncryptText = strText
        Catch ex As Exception
            Dim strLocation As String = ex.Source.ToString + " | " + thisMethodName
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, strLocation)
		End Try
	End Function

    Public Function DecryptText(ByVal strText As String, ByVal strPwd As String) As String
        Const thisMethodName As String = "Security.DecryptText"
        Try
            DecryptText = strText
        Catch ex As Exception
            Dim strLocation As String = ex.Source.ToString + " | " + thisMethodName
            LogError("NorbeLia", ex.ToString, ex.Message.ToString, strLocation)
        End Try
	End Function

End Module
