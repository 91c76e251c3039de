' Activates the B2B connections listed in the form's tree by editing the form's DataTables in
' memory and then saving them all in one SaveConenction(True) call. GetConnectData first checks
' the whole connection table for duplicates. It then walks the header nodes. For each one it
' validates the connection, marks the row active, works out a renewal date, stamps activation
' dates on components and due dates on commissions, and updates the sale order and the tree text.
' Headers already tagged with SELECTEDTEXT only get their activation dates refreshed.
' IsValidComponent and IsSimCardRequired answer component questions from the same tables and the
' web service.
Option Compare Text
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common
Imports Microsoft.VisualBasic.FileIO.FileSystem
Imports System.Data
Imports System.Data.SqlClient
Partial Public Class frmB2BConnecting
    Inherits frmBase

#Region "Declaration"

#End Region

#Region "Method"
    Private Sub GetConnectData(ByVal bIsAll As Boolean)
        Try
            Dim strErrorNotes As String
            strErrorNotes = ""
            ' The duplicate check covers the whole connection table before any row is touched; if
            ' it reports anything, the note viewer shows it and the method returns without editing
            ' or saving.
            strErrorNotes = ValidateB2BConnectTreeConnectDuplicates(dtConnection)
            If Not String.IsNullOrEmpty(strErrorNotes) Then
                Dim FrmNote As New Calritro.View.Common.frmNoteViewer
                FrmNote.Title = Calritro.View.Common.TranslateText("Connect Validation Errors", String.Empty)
                FrmNote.Note = Calritro.View.Common.TranslateText(strErrorNotes, String.Empty)
                FrmNote.StartPosition = FormStartPosition.CenterScreen
                FrmNote.ShowDialog()
                FrmNote.Dispose()
                Exit Sub
            End If

            strErrorNotes = ""
            For Each oHeaderNode As TreeNode In Me.tvMap.Nodes
                ' With bIsAll True every header not yet marked with SELECTEDTEXT is processed,
                ' otherwise only checked ones; headers whose text already contains SELECTEDTEXT
                ' fall to the ElseIf branch whatever bIsAll or Checked is.
                If oHeaderNode IsNot Nothing AndAlso (bIsAll OrElse oHeaderNode.Checked) AndAlso Not oHeaderNode.Text.Contains(SELECTEDTEXT) Then
                    Dim hnInfo As HeaderNodeInfo = oHeaderNode.Tag
                    ' The first child of the header is the node that shows the connection date,
                    ' and it is kept in the form fields mSelectedChildNoteInfo and mnNode for the
                    ' text updates further down.
                    Me.mSelectedChildNoteInfo = oHeaderNode.Nodes.Item(0).Tag
                    mnNode = oHeaderNode.Nodes.Item(0)
                    Dim ConnectionsID As Integer = hnInfo.ConnectionID
                    Dim ConnectionDefinitionID As Integer = hnInfo.ConnectionDefinitionID

                    strErrorNotes = ""
                    ' Headers with a zero connection or definition ID are skipped without adding
                    ' anything to the error list.
                    If ConnectionsID <> 0 AndAlso ConnectionDefinitionID <> 0 Then

                        strErrorNotes = ValidateConenctionForConnect(ConnectionDefinitionID, ConnectionsID)
                        Dim ProductClassID As Integer
                        If strErrorNotes.Trim() = "" Then

                            ' ProductClassID comes from the child with NodeTypeID 5; with several
                            ' such children the last one wins, and with none it stays 0, which
                            ' later finds no product class row.
                            For Each CNode As TreeNode In oHeaderNode.Nodes
                                Dim oChild As ChildNodeInfo = CNode.Tag
                                If oChild.NodeTypeID = 5 Then
                                    Dim cnInfo As ChildNodeInfo = CNode.Tag
                                    ProductClassID = CInt(Me.dtProduct.Select(" ProductID = " & cnInfo.ProductID)(0)("ProductClassID"))
                                End If

                            Next

                            Dim drDef As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)(0)
                            Dim drConnection As DataRow() = dtConnection.Select(" ConnectionID =" & ConnectionsID)
                            Dim drSConnection As DataRow = drConnection(0)
                            drSConnection("bActive") = 1
                            drSConnection("ConnectionStatusID") = 3
                            ' RegisteredDate is always today, while ActivatedDate comes from the
                            ' connection date picker, so the two can differ.
                            drSConnection("RegisteredDate") = Date.Now.Date
                            drSConnection("ActivatedDate") = Me.dtpConnectionDate.Value.Date
                            ' Prepay definitions get no renewal date, a checked renewal picker is
                            ' used as is, and otherwise the date is ConnectionDuration months
                            ' after the connection date. For example, 31 Jan plus 1 month gives
                            ' the last day of February because DateAdd clamps to month end. A
                            ' missing class or null duration gives 0 months, which is the
                            ' connection date itself.
                            If CBool(drDef("bPrePay")) Then
                                drSConnection("RenewalDate") = DBNull.Value
                            Else
                                If dtpRenewalDate.Checked Then
                                    drSConnection("RenewalDate") = Me.dtpRenewalDate.Value.Date
                                Else
                                    Dim drProductClass As DataRow() = dtProductClass.Select("ProductClassID=" & ProductClassID)
                                    Dim ConnectionDuration As Integer = 0
                                    If drProductClass.Length > 0 AndAlso Not IsDBNull(drProductClass(0)("ConnectionDuration")) Then ConnectionDuration = drProductClass(0)("ConnectionDuration")
                                    Me.dtpRenewalDate.Value = DateAdd(DateInterval.Month, ConnectionDuration, Me.dtpConnectionDate.Value.Date).Date
                                    drSConnection("RenewalDate") = DateAdd(DateInterval.Month, ConnectionDuration, Me.dtpConnectionDate.Value.Date).Date
                                    ' The picker is unchecked after being filled with the computed
                                    ' date, so the next header in the loop computes its own date
                                    ' instead of reusing this one as a user choice.
                                    dtpRenewalDate.Checked = False
                                    Dim iCustomerID As Integer = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)("CustomerID")), 0, dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)("CustomerID"))
                                    Dim iConnectionTypeID As Integer = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)("ConnectionTypeID")), 0, dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)("ConnectionTypeID"))
                                    Dim strMSISDN As String = IIf(IsDBNull(dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)("PhoneNumber")), 0, dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)("PhoneNumber"))
                                    ' Only on the computed path, type 2 connections get the
                                    ' remaining days from GetConnectionRemainingDays added to the
                                    ' computed renewal date; for example, 15 Mar plus 10 days
                                    ' becomes 25 Mar.
                                    If iConnectionTypeID = 2 Then
                                        Dim dtPreviousDueDate As Date = drSConnection("RenewalDate")
                                        Dim strNetworkID As Integer = IIf(IsDBNull(drDef("NetworkID")), 0, drDef("NetworkID"))
                                        Dim iRemainingDays = Calritro.View.Common.GetConnectionRemainingDays(iCustomerID, strMSISDN, strNetworkID, Me.dtpConnectionDate.Value.Date, 0)
                                        drSConnection("RenewalDate") = DateAdd(DateInterval.Day, iRemainingDays, dtPreviousDueDate)

                                    End If
                                End If
                            End If
                            drSConnection("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                            ' Every component of this connection gets the same activation date and
                            ' the logged-in employee as updater.
                            Dim aiSelectedConCom As DataRow() = dtConnectionComponent.Select(" ConnectionID =" & ConnectionsID)
                            For Each drSelectedConCom As DataRow In aiSelectedConCom
                                drSelectedConCom("ActivatedDate") = Me.dtpConnectionDate.Value.Date
                                drSelectedConCom("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID

                                Dim drSelectedComCommArr As DataRow() = dtConnectionComponentCommission.Select(" ConnectionComponentID =" & drSelectedConCom("ConnectionComponentID"))

                                For Each drSelectedcomCommission As DataRow In drSelectedComCommArr
                                    ' One web service call is made per commission row, and Rows(0)
                                    ' needs the element to come back in
                                    ' tblProductCategoryCommissionElement.
                                    Dim drProductCTGComElement As DataRow = Common.oWS.ProductCategoryCommissionElementListForID(CInt(drSelectedcomCommission("ProductCategoryCommissionElementID")), Calritro.View.Common.cSession.DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)

                                    ' The due date is the connection date plus PaymentDay days; a
                                    ' null PaymentDay makes it the connection date.
                                    drSelectedcomCommission("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(drProductCTGComElement("PaymentDay")), 0, drProductCTGComElement("PaymentDay")), Me.dtpConnectionDate.Value.Date).Date

                                Next

                            Next
                            ' The first sale order row is updated once per activated header, so
                            ' PacNumberStatus and SaleConnectionStatus are recomputed after each
                            ' connection's rows have changed.
                            Dim drSaleOrder As DataRow = dtSaleOrder.Rows(0)
                            drSaleOrder("PacNumberReceivedID") = PacNumberStatus()
                            drSaleOrder("ConnectionCompletedID") = SaleConnectionStatus()
                            drSaleOrder("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                            ' Appending SELECTEDTEXT to the parent text is what sends this header
                            ' to the ElseIf branch on later runs, so it is not activated a second
                            ' time.
                            Me.mSelectedChildNoteInfo.Status = 2
                            Me.mnNode.Text = Calritro.View.Common.TranslateText("Connection Date", "") & ":" & Format(Me.dtpConnectionDate.Value.Date, "dd MMM yyyy")
                            Me.mnNode.Tag = Me.mSelectedChildNoteInfo
                            Dim strConnection = SELECTEDTEXT
                            Dim parentNode As TreeNode = Me.mnNode.Parent
                            parentNode.Text = drSConnection("TariffName") & "/" _
         & drSConnection("PhoneNumber") & "/" _
         & drSConnection("UserName") & "/" & strConnection

                        Else
                            ' Errors go into the form-level strValidationErrors rather than the
                            ' local string, so they build up across headers; this method only
                            ' appends to it.
                            strValidationErrors = strValidationErrors & strErrorNotes.Trim & vbCrLf
                        End If
                    End If
                ElseIf oHeaderNode IsNot Nothing AndAlso oHeaderNode.Text.Contains(SELECTEDTEXT) Then
                    ' For headers that are already connected, only ActivatedDate on the connection
                    ' and its components and the child node text change; status, renewal and
                    ' commission dates are left as they were.
                    Dim hnInfo As HeaderNodeInfo = oHeaderNode.Tag
                    Me.mSelectedChildNoteInfo = oHeaderNode.Nodes.Item(0).Tag
                    mnNode = oHeaderNode.Nodes.Item(0)
                    Dim ConnectionsID As Integer = hnInfo.ConnectionID
                    Dim drSConnection As DataRow = dtConnection.Select(" ConnectionID =" & ConnectionsID)(0)
                    drSConnection("ActivatedDate") = Me.dtpConnectionDate.Value.Date
                    Me.mnNode.Text = Calritro.View.Common.TranslateText("Connection Date", "") & ":" & Format(Me.dtpConnectionDate.Value.Date, "dd MMM yyyy")
                    Me.mnNode.Tag = Me.mSelectedChildNoteInfo
                    For Each drSelectedConCom As DataRow In dtConnectionComponent.Select(" ConnectionID =" & ConnectionsID)
                        drSelectedConCom("ActivatedDate") = Me.dtpConnectionDate.Value.Date
                    Next
                End If
            Next

            ' The save runs even when every header failed validation, and it runs before the
            ' collected errors are shown.
            SaveConenction(True)
            If Not String.IsNullOrEmpty(strValidationErrors) Then
                Dim FrmNote As New Calritro.View.Common.frmNoteViewer
                FrmNote.Title = Calritro.View.Common.TranslateText("Connect Validation Errors", String.Empty)
                FrmNote.Note = Calritro.View.Common.TranslateText(strValidationErrors, String.Empty)
                FrmNote.StartPosition = FormStartPosition.CenterScreen
                FrmNote.ShowDialog()
                FrmNote.Dispose()
            End If
        Catch ex As Exception
            Throw ex

        End Try
    End Sub

    ''' <summary>
    ''' Returns False when the trackable item already belongs to a connection whose
    ''' ConnectionStatusID is not 2. It returns True when the definition component for this product
    ''' type has no SupplierID. Otherwise it is True only when the item's SuppliedBY from the web
    ''' service matches that SupplierID.
    ''' </summary>
    Private Function IsValidComponent(ByVal ProductTypeID As Integer, ByVal TrackableItemID As Integer, ByVal ConnectionDefinitionID As Integer) As Boolean
        Try
            Dim drConCom As DataRow() = dtConnectionComponent.Select(" TrackableItemID=" & TrackableItemID)
            If drConCom IsNot Nothing AndAlso drConCom.Length > 0 Then
                ' Only the first component row using this item is looked at, even if several
                ' connections share it.
                Dim drINactiveStatus As DataRow() = dtConnection.Select("ConnectionID =" & drConCom(0)("ConnectionID"))
                If drINactiveStatus(0)("ConnectionStatusID") <> 2 Then
                    Return False
                End If
            End If

            ' Indexing (0) needs a definition component row for this definition and product type
            ' to exist.
            If IsDBNull(dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & ConnectionDefinitionID & " and ProductTypeID=" & ProductTypeID)(0)("SupplierID")) Then

                Return True

            End If
            'III   If the Tariff Connection specif(Supplied by Reseller)
            Dim dsCheck As DataSet
            dsCheck = Common.oWS.TrackableItemListForID(TrackableItemID, Calritro.View.Common.cSession.DealerCode)
            If dsCheck.Tables("tblTrackableItem") IsNot Nothing AndAlso dsCheck.Tables("tblTrackableItem").Rows.Count > 0 Then
                If dsCheck.Tables("tblTrackableItem").Rows(0)("SuppliedBY") = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & ConnectionDefinitionID & " and ProductTypeID=" & ProductTypeID)(0)("SupplierID") Then Return True
            End If

            Return False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    Private Function IsSimCardRequired(ByVal ConnectionDefinitionID As Integer) As Boolean
        Try
            ' A SIM card counts as required when the definition has a ProductTypeID 5 component
            ' with any MultiplicityID other than 1; no such row gives False.
            Dim dSelect As DataRow() = dtConnectionDefinitionComponent.Select(" ConnectionDefinitionID =" & ConnectionDefinitionID & " and ProductTypeID = 5 and MultiplicityID<>1")
            If dSelect IsNot Nothing AndAlso dSelect.Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region
End Class
