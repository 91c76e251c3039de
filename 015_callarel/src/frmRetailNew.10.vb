' Builds or refreshes the single sale order row in dtSaleOrder from the current session, customer,
' salesperson and shift state, with string comparisons in this file being case-insensitive.
' Exceptions are passed on to the caller.
Option Compare Text

Imports System.Windows.Forms.Form
Imports System.Data.SqlClient
Imports Calritro.View.Common
Imports calritro.cardtransaction
Imports System.Drawing.Printing
Imports Calritro.View.UserControls
Imports Calritro.Reports
Imports Transitions
Imports Calritro.View.Sale
Imports Microsoft.Win32
Imports Jacksonsoft
Imports System.Net.Mail
Imports POSPrintUtility


Partial Public Class frmRetailNew
    Inherits frmBase

    'Shift

    Private Sub SetSaleOrder()

        Try

            Dim drSaleOrder As DataRow
            ' An id of -1 means the order is not saved yet, so a new row is made; otherwise row 0
            ' is edited in place.
            If iSaleOrderID = -1 Then

                ' -- Add a new row to the table.
                drSaleOrder = dtSaleOrder.NewRow
            Else

                ' -- Edit existing row.
                drSaleOrder = dtSaleOrder.Rows(0)
            End If

            ' When the setting is on, the site's in-stock trackable items are fetched now and kept
            ' in TrackablesForErroMsg.
            If SysSetFotTrackablesForErroMsg = True Then
                TrackablesForErroMsg = oWS.TrackableItemList(cSession.LogedInSiteID, 0, 0, TrackableStatus.InStock, 0, True, cSession.DealerCode)
            End If


            '---------------------------------------------------
            If iSalePersonID = Nothing Then lblSalesPerson.Text = cSession.UserName
            With drSaleOrder
                .Item("SaleOrderRef") = ""
                .Item("SaleDate") = SaleOrderDate
                ' With no customer selected, CustomerID is stored as database null.
                If drSaleCustomer Is Nothing Then
                    .Item("CustomerID") = DBNull.Value
                Else
                    .Item("CustomerID") = drSaleCustomer.Item("CustomerID")
                End If
                ' Without a chosen salesperson, the logged-in employee is used, while
                ' CreatedEmployeeID always records the logged-in employee.
                If iSalePersonID = Nothing Then
                    .Item("EmployeeID") = cSession.LogedInEmployeeID
                Else
                    .Item("EmployeeID") = iSalePersonID
                End If

                .Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                .Item("SiteID") = cSession.LogedInSiteID
                ' FulfillmentSiteID is written only when a fulfillment site was set, so otherwise
                ' the column keeps its current value.
                If Not iFullfilmentSiteID = Nothing Then
                    .Item("FulfillmentSiteID") = iFullfilmentSiteID
                End If
                .Item("SaleOrderStatusID") = 1
                .Item("ChannelID") = 1
                .Item("SaleOrderTypeID") = 1
                'Shift changes
                If cSession.bSingleShiftForSite = True Then
                    fSiteShiftID = cSession.ShiftID(True)
                    ' If no open site shift is found, fSiteShiftID becomes -1, the user is told,
                    ' and ShiftID is left unset.
                    If _SiteShiftID = Nothing Then
                        fSiteShiftID = -1
                        mCommon.MsgBox("The shift is already closed for the site at one of the other workstations", MsgBoxStyle.Information, "calritro connect")
                    Else
                        .Item("ShiftID") = _SiteShiftID
                    End If
                Else
                    fSiteShiftID = Nothing
                    .Item("ShiftID") = cSession.ShiftID(False)
                End If
            End With


            ' The new row is added only after every field is filled, so an exception above leaves
            ' the table unchanged.
            If iSaleOrderID = -1 Then dtSaleOrder.Rows.Add(drSaleOrder)

        Catch ex As Exception
            Throw (ex)
        End Try

    End Sub

End Class
