' On load, decides whether reserved stock quantities are shown, then applies the form's settings
' and width; any error is shown in a message box.
Option Compare Text
Option Strict Off
Option Explicit On
Imports System.Data.SqlClient
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common


Partial Public Class frmStockInventory
    Inherits frmBase

    Private Sub frmSale_Pipeline_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            Dim applicationList As List(Of Application) = Calritro.View.Common.mCommon.GetApplicationList

            ' The channel lookup runs only when the application list contains an entry with ID
            ' APPID.SALES; otherwise mbShowReservedQty keeps its current value.
            Dim sales As Application = applicationList.Find(Function(app As Application) app.ID = APPID.SALES)

            If (sales IsNot Nothing) Then

                Dim ds As DataSet = mCommon.GetChannelApplicationList

                If (Not ds Is Nothing) AndAlso (ds.Tables("tblChannelApplications").Rows.Count > 0) Then


                    Dim dr() As DataRow = ds.Tables("tblChannelApplications").Select("ApplicationID = 4 and ChannelID= 4")
                    ' AndAlso keeps dr(0) from being read when nothing matched and skips a DBNull
                    ' flag; because Or does not short-circuit, CheckUserRights(396) is still
                    ' called when the flag is true.
                    If IIf(dr.Length > 0 AndAlso Not IsDBNull(dr(0)("bSaleStockAllocationOnSelection")) AndAlso dr(0)("bSaleStockAllocationOnSelection"), True, False) Or CheckUserRights(396) Then
                        mbShowReservedQty = True
                    End If

                End If

            End If

            ' Skipped if anything above throws.
            Call IniSettings()
            Me.Width = 1290
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
End Class
