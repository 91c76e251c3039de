Option Compare Text

''' <summary>
''' The names the sign-in (frmLogin.4.vb) opens the dialog with: both make it a must-complete
''' change from the sign-in (CallFromLogin); a change demanded at next login saves through the
''' EmployeePwdSave form that passes False.
''' </summary>
Partial Public Class frmChangeUserPassword

    Public WriteOnly Property IsPasswordExpired As Boolean
        Set(ByVal value As Boolean)
            CallFromLogin() = value
        End Set
    End Property

    Public WriteOnly Property IsPasswordChangeNeeded As Boolean
        Set(ByVal value As Boolean)
            CallFromLogin(True) = value
        End Set
    End Property
End Class
