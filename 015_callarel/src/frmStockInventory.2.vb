' Pressing Enter in the product box runs the same search as clicking the search button, and any
' exception from it is shown in a message box; Option Compare Text makes this file's string
' comparisons case-insensitive.
Option Compare Text
#Region " Imports "
Imports Microsoft.Office.Interop
Imports System.ServiceProcess
Imports System.Windows.Forms
Imports System.Windows.Forms.DataGridView
Imports System.Windows.Forms.DataGridViewCell
Imports callarel.mCommon
Imports Calritro.View.Common
Imports System.Management
Imports callarel.calritroDBDataSetTableAdapters
#End Region
Partial Public Class frmStockInventory
    Inherits callarel.frmBase

    Protected Friend WithEvents btnClose As System.Windows.Forms.Button

#Region " Search Product "
    Private Sub txtProduct_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtProduct.KeyPress
        Try
            ' Keys.Return is character 13, so only Enter starts a search; other keys are typed
            ' normally.
            If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
                ' PerformClick runs btnSearch's Click handler, so search logic lives in one place;
                ' it does nothing while the button is disabled.
                btnSearch.PerformClick()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

End Class
