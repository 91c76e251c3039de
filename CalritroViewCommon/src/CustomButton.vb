Option Compare Text

''' <summary>
''' The main window's navigation button. SecurityFunctionID is the user right that frmMain checks
''' (EmployeeAccessPermited) to show or hide the button.
''' </summary>
Public Class CustomButton
    Inherits Button

    Private miSecurityFunctionID As Integer

    Public Property SecurityFunctionID() As Integer
        Get
            Return miSecurityFunctionID
        End Get
        Set(ByVal value As Integer)
            miSecurityFunctionID = value
        End Set
    End Property
End Class
