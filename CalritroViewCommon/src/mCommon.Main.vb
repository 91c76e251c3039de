Option Compare Text

''' <summary>
''' Members of mCommon that callarel's main pieces call (mCommon.11.vb).
''' </summary>
Partial Public Module mCommon
    ''' <summary>
    ''' The "auth" value of the CRM web applications' Home/Autologin address: the signed-in user's
    ''' name, encoded password and dealer code, URL-safe. The web applications are not in this
    ''' repository; this is a plain stand-in for their sign-in key.
    ''' </summary>
    Public Function GetEncryptedAuthentication() As String
        Dim sAuthentication As String = cSession.UserName & "|" & cSession.Password & "|" & cSession.DealerCode
        Return Uri.EscapeDataString(Convert.ToBase64String(System.Text.Encoding.UTF8.GetBytes(sAuthentication)))
    End Function
End Module
