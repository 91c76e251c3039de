Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Mail merge documents found by template name (the main window's Mail Merge button).
''' </summary>
Public Class frmMailMergeSearch
    Inherits frmListScreen

    Friend WithEvents txtTemplateName As New TextBox With {.Width = 200}

    Public Sub New()
        MyBase.New("frmMailMergeSearch", "Mail Merge Documents", False)
        AddFilter("Template", txtTemplateName)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.SearchMailMergeDocuments(txtTemplateName.Text.Trim, cSession.DealerCode)
    End Function

End Class
