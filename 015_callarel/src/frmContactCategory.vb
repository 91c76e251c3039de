Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Contact categories (the main window's Contact Category button); the server lists them only.
''' </summary>
Public Class frmContactCategory
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmContactCategory", "Contact Categories", False)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.ContactCategoryList(0, cSession.DealerCode)
    End Function

End Class
