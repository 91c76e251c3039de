Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The company's details (the main window's Company Information button), edited in the grid.
''' </summary>
Public Class frmCompanyInformation
    Inherits frmListScreen

    Public Sub New()
        MyBase.New("frmCompanyInformation", "Company Information", True)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.CompanyList(cSession.DealerCode)
    End Function

    Protected Overrides Function SaveData(ByVal dsChanges As DataSet) As DataSet
        Return Common.oWS.CompanySave(dsChanges, cSession.DealerCode)
    End Function

End Class
