' Fills the despatch form's status panel and gives other code the despatch reference, the invoice
' ID and item costs. Item costs come from the web service for the session's dealer. Status,
' invoice and reference values are read from the form's own datasets and label.
' PopulateStatusDisplay needs dsDespatch to be loaded first, and it stores each checkbox's loaded
' state in its Tag.
Option Compare Text

Imports System.Net.Mail
Imports CrystalDecisions.ReportSource
Imports System.Threading.Thread
Imports calritro.cardtransaction
Imports BelraTix
Imports Calritro.View.Common

Imports BarTender


Partial Public Class frmDespatchN
    Inherits callarel.frmBase


    Private Function FindActualCostOfTrackableItem(ByVal TrackableItemID As Integer) As Decimal
        Dim dsTrackableItem As DataSet
        Dim drTrackableItem As DataRow

        dsTrackableItem = Common.oWS.TrackableItemListForID(TrackableItemID, cSession.DealerCode)

        ' When no item matches, the cost is 0, the same result as a null ActualCost below.
        If dsTrackableItem.Tables("tblTrackableItem").Rows.Count = 0 Then Return 0

        drTrackableItem = dsTrackableItem.Tables("tblTrackableItem").Rows(0)

        Return CDec(IIf(IsDBNull(drTrackableItem("ActualCost")), 0, drTrackableItem("ActualCost")))

    End Function

    Private Sub PopulateStatusDisplay()

        'New status display
        Try
            Dim drStatusSelectedRows() As DataRow
            ' Any audit row with status type 6 ticks the box, however many there are.
            drStatusSelectedRows = Me.dsDespatch.Tables("tblEventAudit").Select("OrderStatusTypeID=6")

            If drStatusSelectedRows.Length > 0 Then
                Me.chkStatusCollected.CheckState = CheckState.Checked
            Else
                Me.chkStatusCollected.CheckState = CheckState.Unchecked
            End If
            ' The Tag holds the state as loaded from the audit rows, not any later user change.
            Me.chkStatusCollected.Tag = Me.chkStatusCollected.CheckState

            drStatusSelectedRows = Me.dsDespatch.Tables("tblEventAudit").Select("OrderStatusTypeID=7")

            If drStatusSelectedRows.Length > 0 Then
                Me.chkStatusDelivered.CheckState = CheckState.Checked
            Else
                Me.chkStatusDelivered.CheckState = CheckState.Unchecked
            End If
            Me.chkStatusDelivered.Tag = Me.chkStatusDelivered.CheckState

            ' The document box is changed only when the pending-printing setting is on and a
            ' despatch row exists; otherwise it keeps its current state.
            If mbPendingDocumentPrintingSystemSetting AndAlso Me.dsDespatch IsNot Nothing AndAlso Me.dsDespatch.Tables("tblDespatch").Rows.Count > 0 Then
                ' The mapping is inverted: a true flag leaves the box unchecked, while false or
                ' null checks it.
                If IIf(IsDBNull(Me.dsDespatch.Tables("tblDespatch").Rows(0)("bPendingDocumentPrinting")), False, Me.dsDespatch.Tables("tblDespatch").Rows(0)("bPendingDocumentPrinting")) = True Then
                    Me.chkDocument.CheckState = CheckState.Unchecked
                Else
                    Me.chkDocument.CheckState = CheckState.Checked
                End If
                Me.chkDocument.Tag = Me.chkDocument.CheckState

            End If
            SetSubStatusCheckBoxColour(Me.pnlStatusDisplay)
        Catch Ex As Exception
            ' On any error, such as a missing table, boxes already set keep their new states and
            ' the colour pass is skipped.
            MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Friend Function DispatchNo() As String
        Try
            Return Me.lblDespatchReference.Text
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Function

    Friend Function GEtinvoiceUD() As Integer

        Try

            Dim ds As DataSet
            ds = Me.dsSaleLocal

            ' Only the first invoice row is used; with no table, no rows or an exception, Nothing
            ' is returned, which as an Integer is 0.
            If ds.Tables("tblInvoice") IsNot Nothing AndAlso ds.Tables("tblInvoice").Rows.Count > 0 Then
                Return CInt(ds.Tables("tblInvoice").Rows(0)("InvoiceID"))
            End If
            Return Nothing

        Catch ex As Exception
            Return Nothing

        End Try

    End Function

End Class
