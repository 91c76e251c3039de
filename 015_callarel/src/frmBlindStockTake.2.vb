' Lets callers hand the form a department table and a site ID through write-only properties that
' store them in fields of the form.
Imports Calritro.Model
Imports Calritro.Helper
Imports System.Math

Partial Public Class frmBlindStockTake
    Inherits callarel.frmBase

#Region "Properties"

    Public WriteOnly Property SetWithTaskDepartmens() As DataTable
        Set(ByVal value As DataTable)
            ' A Nothing value is ignored, so the table already held is kept.
            If value IsNot Nothing Then
                dtWithTaskDepartments = value
            End If
        End Set
    End Property

    Public WriteOnly Property SetWithTaskSiteID As Integer
        Set(ByVal value As Integer)
            iWithTaskSiteID = value
        End Set
    End Property

#End Region

End Class
