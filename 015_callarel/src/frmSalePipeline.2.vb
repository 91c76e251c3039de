' Runs the form's settings initialisation on load and shows any exception's message in a critical
' message box instead of letting it escape.
Imports System.Data.SqlDbType
Imports Calritro.View.Common


Partial Public Class frmSalePipeline
    Inherits callarel.frmBase

    Private Sub frmSale_Pipeline_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            IniSettings()

        Catch ex As Exception
            ' The exception is only reported here, so loading continues after the box is closed.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try

    End Sub


End Class
