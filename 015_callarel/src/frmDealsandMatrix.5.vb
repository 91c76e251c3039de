' Stores the sender as the current custom deal panel and enables OK, showing any error in a
' message box.
Imports CrystalDecisions.CrystalReports.Engine
Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports Calritro.Reports
Partial Public Class frmDealsandMatrix
    Inherits frmBase

    Private Sub ClickButton(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ' A sender that is not a CustomDealPanel throws here, so OK is not enabled.
            mCustomPanel = CType(sender, Calritro.View.Common.CustomDealPanel)

            btnOK.Enabled = True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
