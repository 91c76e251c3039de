' Handles the stock-transfer form's choice of sending and receiving sites, their addresses and
' delivery methods, and the supplier-response status shown for the transfer. Changing either site
' asks the web service for that site's row and sets bSendingSite or bReceivingSite from its
' bVirtualWareHouse flag. Those two flags then decide which delivery-method, supplier-code and
' status controls are shown, whether the Friday Saturday-delivery preset applies, and whether
' PaintGrid and the product-code dialog act. Tables held in dsMain (StockTransfer,
' StockTransferDetail, tblSite, tblSiteAddress) supply status text, product-code checks, generic
' site codes and displayed addresses. Most members catch exceptions and show the message in a
' critical message box instead of passing them on. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text

Imports Calritro.View.UserControls
Imports callarel.wsi
Imports callarel.wsTaxfreeService
Imports System.Drawing.Text
Imports System.Math
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Calritro.View.Common.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Web
Imports Calritro.View.Common

Partial Public Class frmStockTransfer
    Inherits frmBase

#Region " Component Designer generated code "


#End Region

    ''' <summary>
    ''' Returns the first table of the dealer's address list for the given customer. The parameter
    ''' has no declared type, so it is passed as Object. On an exception it shows the message and
    ''' the function ends without a Return, so the caller gets Nothing.
    ''' </summary>
    Private Function ListCustomerAddress(ByVal iCustomerID) As DataTable

        Try
            Return oWS.CustomerAddressList(iCustomerID, cSession.DealerCode).Tables(0)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Function


    ''' <summary>
    ''' Builds the delivery address from one of two sources. When the receiving site is a virtual
    ''' warehouse, it uses the fulfilment supplier's address. Otherwise it uses the address of the
    ''' customer's AddressID. When the source has no rows, or an exception is caught, it returns the
    ''' function's default value instead of an address.
    ''' </summary>
    Private Function SetDeliveryAddress() As wsi.DeliveryAddress

        Dim Dr As DataRow
        Dim dtAddress As DataTable
        Dim dsAdd As DataSet
        Dim drAdd() As DataRow
        Dim DeliveryAddress1 As New wsi.DeliveryAddress

        Try

            ' Only the first supplier address row is used, even when the service returns several.
            If bReceivingSite Then
                dsAdd = oWS.SupplierAddressList(TPointSupplierID, cSession.DealerCode)
                If dsAdd.Tables(0).Rows.Count > 0 Then

                    Dr = dsAdd.Tables(0).Rows(0)
                    DeliveryAddress1.AddessID = Dr("AddressID")
                    ' Mid(...,1,30) keeps at most the first 30 characters, so a 45-character line
                    ' becomes its first 30 and a 20-character line is unchanged. City, State,
                    ' PostCode and Country are copied without this limit.
                    If Not IsDBNull(Dr("AddressLine1")) Then DeliveryAddress1.AddressLine1 = Mid(Dr("AddressLine1"), 1, 30)
                    If Not IsDBNull(Dr("AddressLine2")) Then DeliveryAddress1.AddressLine2 = Mid(Dr("AddressLine2"), 1, 30)
                    If Not IsDBNull(Dr("AddressLine3")) Then DeliveryAddress1.AddressLine3 = Mid(Dr("AddressLine3"), 1, 30)
                    If Not IsDBNull(Dr("AddressLine4")) Then DeliveryAddress1.AddressLine4 = Mid(Dr("AddressLine4"), 1, 30)
                    If Not IsDBNull(Dr("AddressLine5")) Then DeliveryAddress1.AddressLine5 = Mid(Dr("AddressLine5"), 1, 30)
                    If Not IsDBNull(Dr("City")) Then DeliveryAddress1.City = Dr("City").ToString
                    If Not IsDBNull(Dr("State")) Then DeliveryAddress1.State = Dr("State").ToString
                    If Not IsDBNull(Dr("PostCode")) Then DeliveryAddress1.PostCode = Dr("PostCode").ToString
                    If Not IsDBNull(Dr("Country")) Then DeliveryAddress1.Country = Dr("Country").ToString
                Else
                    Exit Function

                End If
            Else

                ' The address list is requested by the customer's AddressID, and its rows are
                ' taken from the first returned table.
                dtAddress = oWS.AddressList(drCustomer("AddressID"), cSession.DealerCode).Tables(0)
                If dtAddress.Rows.Count > 0 Then
                    If Not drCustomer("AddressID") Is Nothing Then
                        ' Select() with no filter returns every row of the table in table order,
                        ' so drAdd(0) below is the first address returned.
                        drAdd = dtAddress.Select
                    End If
                    If drAdd.Length = 0 Then Exit Function
                Else
                    Exit Function
                End If

                ' The ID comes from the customer row, not from the selected address row, while the
                ' address lines come from drAdd(0).
                DeliveryAddress1.AddessID = drCustomer("AddressID")
                If Not IsDBNull(drAdd(0)("AddressLine1")) Then DeliveryAddress1.AddressLine1 = Mid(drAdd(0)("AddressLine1"), 1, 30)
                If Not IsDBNull(drAdd(0)("AddressLine2")) Then DeliveryAddress1.AddressLine2 = Mid(drAdd(0)("AddressLine2"), 1, 30)
                If Not IsDBNull(drAdd(0)("AddressLine3")) Then DeliveryAddress1.AddressLine3 = Mid(drAdd(0)("AddressLine3"), 1, 30)
                If Not IsDBNull(drAdd(0)("AddressLine4")) Then DeliveryAddress1.AddressLine4 = Mid(drAdd(0)("AddressLine4"), 1, 30)
                If Not IsDBNull(drAdd(0)("AddressLine5")) Then DeliveryAddress1.AddressLine5 = Mid(drAdd(0)("AddressLine5"), 1, 30)
                If Not IsDBNull(drAdd(0)("City")) Then DeliveryAddress1.City = drAdd(0)("City").ToString
                If Not IsDBNull(drAdd(0)("State")) Then DeliveryAddress1.State = drAdd(0)("State").ToString
                If Not IsDBNull(drAdd(0)("PostCode")) Then DeliveryAddress1.PostCode = drAdd(0)("PostCode").ToString
                If Not IsDBNull(drAdd(0)("Country")) Then DeliveryAddress1.Country = drAdd(0)("Country").ToString
            End If
            Return DeliveryAddress1

        Catch ex As Exception
            ' After the message, the function falls through and returns its default value.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' Loads the delivery methods offered by the fulfilment supplier into cmbDeliveryMethod. It
    ''' keeps the DataSet in mdsDeliverymethod, which the site handlers search for Saturday-delivery
    ''' methods. A blank row is inserted at position 0 so the combo has an empty entry.
    ''' </summary>
    Private Sub DeliveryMethodList()
        Try
            Dim drdeliverymethod As DataRow
            Dim dsDeliveryMethod As DataSet = oWS.DeliveryMethodsListForSaleFullfiment(0, TPointSupplierID, cSession.DealerCode)
            mdsDeliverymethod = dsDeliveryMethod
            drdeliverymethod = dsDeliveryMethod.Tables(0).NewRow
            dsDeliveryMethod.Tables(0).Rows.InsertAt(drdeliverymethod, 0)
            cmbDeliveryMethod.DisplayMember = "Name"
            cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
            ' The combo binds to the table's DefaultView, so setting the sort here makes the list
            ' appear ordered by Name.
            dsDeliveryMethod.Tables(0).DefaultView.Sort = "Name"
            cmbDeliveryMethod.DataSource = dsDeliveryMethod.Tables(0)
            ' Selects the row whose DeliveryMethodID is 0, if one exists.
            cmbDeliveryMethod.SelectedValue = 0
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    ''' <summary>
    ''' Runs when the sending site changes. The virtual-warehouse flag of the new site decides
    ''' whether the supplier-status controls and supplier product-code panel are shown, and whether
    ''' the sending address can be edited.
    ''' </summary>
    Private Sub cmbSendingSite_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbSendingSite.SelectedIndexChanged
        Try
            If bFromBind Then Exit Sub

            Dim dsSite As DataSet = oWS.SiteList(cmbSendingSite.SelectedValue, cSession.DealerCode)

            If dsSite.Tables(0).Rows.Count > 0 Then
                ' A DBNull bVirtualWareHouse is treated as False before CBool.
                If CBool(IIf(IsDBNull(dsSite.Tables(0).Rows(0)("bVirtualWareHouse")) = True, False, dsSite.Tables(0).Rows(0)("bVirtualWareHouse"))) = True Then
                    ' A virtual sending site needs a fulfilment supplier. If GetTPointSuppier
                    ' fails, the handler exits after the message. In that case bSendingSite keeps
                    ' its previous value, and the grid style and addresses are not refreshed.
                    If GetTPointSuppier() Then
                        Label10.Visible = True
                        lblSupplierRepondStatus.Visible = True
                        bSendingSite = True
                        Me.pnlSupplierProductCode.Visible = True
                        ValidateSiteRestriction()
                    Else
                        MsgBox("Unable to find fulfillment supplier(s) ", MsgBoxStyle.Exclamation, "calritro connect")
                        Exit Sub
                    End If
                    ' The sending address is locked for a virtual warehouse.
                    cmbSendingAddress.Enabled = False
                Else
                    Label10.Visible = False
                    lblSupplierRepondStatus.Visible = False
                    bSendingSite = False
                    ' A non-virtual sending site never uses the supplier's delivery methods, so
                    ' that combo and its label are hidden.
                    cmbDeliveryMethod.Visible = False
                    Label9.Visible = False
                    Me.pnlSupplierProductCode.Visible = False
                    ValidateSiteRestriction()
                    cmbSendingAddress.Enabled = True
                End If
            Else
                ' When the service returns no site row, the flags are cleared.
                ' ValidateSiteRestriction is not run and the enabled state of cmbSendingAddress is
                ' left unchanged.
                Label10.Visible = False
                lblSupplierRepondStatus.Visible = False
                bSendingSite = False
                Me.pnlSupplierProductCode.Visible = False
            End If

            ' The detail grid style is reapplied after bSendingSite may have changed.
            dgDetailSetStyle()

            ' Friday preset: when only the sending site is virtual and today is Friday, the first
            ' method flagged bSaturdayDelivery is selected. The blank row inserted by
            ' DeliveryMethodList has no flag, so it never matches. With two flagged methods, the
            ' earlier one in table order wins.
            If bSendingSite And bReceivingSite = False Then
                Dim drDM() As DataRow = mdsDeliverymethod.Tables(0).Select("bSaturdayDelivery = 1 ")
                If drDM.Length > 0 Then
                    Dim dt As Date = Date.Today
                    If dt.DayOfWeek = DayOfWeek.Friday Then
                        cmbDeliveryMethod.SelectedValue = drDM(0)("DeliverymethodID")
                    End If
                End If
            End If
            ' LoadAddresses receives 1 from this handler and 2 from the receiving-site handler.
            LoadAddresses(1)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Highlights detail rows whose fulfilment supplier has a back-order quantity, only when the
    ''' sending site is virtual. A row with 3 turns bisque with black text, while 0 or DBNull leaves
    ''' the row as it is. Rows that do not qualify keep whatever colours they already had.
    ''' </summary>
    Private Sub PaintGrid()
        Try


            If bSendingSite Then
                For Each r As DataGridViewRow In dgSTDetail.Rows
                    ' AndAlso stops a DBNull value from reaching the > 0 comparison.
                    If Not IsDBNull(r.Cells("FulfillmentSupplierBackOrderQty").Value) AndAlso r.Cells("FulfillmentSupplierBackOrderQty").Value > 0 Then
                        r.DefaultCellStyle.BackColor = Color.Bisque
                        r.DefaultCellStyle.ForeColor = Color.Black
                    End If
                Next
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the supplier's reject reasons from the first StockTransfer row. It does nothing when
    ''' that row is missing, the comments are DBNull, or the comments are an empty string.
    ''' </summary>
    Private Sub lblSupplierRepondStatus_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lblSupplierRepondStatus.LinkClicked
        Try
            If dsMain.Tables("StockTransfer").Rows.Count > 0 AndAlso Not IsDBNull(dsMain.Tables("StockTransfer").Rows(0)("SupplierRespondComments")) AndAlso dsMain.Tables("StockTransfer").Rows(0)("SupplierRespondComments").ToString.Length > 0 Then
                MessageBox.Show("Reject Reasons" & vbCrLf & dsMain.Tables("StockTransfer").Rows(0)("SupplierRespondComments"), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sets the supplier-response label from the first StockTransfer row's status. In Start mode
    ''' both status controls are hidden. When the sending site is not virtual, the method exits and
    ''' leaves their visibility as it was. Any exception is silently ignored.
    ''' </summary>
    Private Sub setSupplierRespondStatus()
        Try
            If mCurrentMode <> TMode.Start Then

                If Not bSendingSite Then
                    Exit Sub
                End If
                Label10.Visible = True
                lblSupplierRepondStatus.Visible = True

                If dsMain.Tables("StockTransfer").Rows.Count > 0 Then
                    ' Concatenating "" turns DBNull into an empty string, and Val("") gives 0, so
                    ' a missing status is cast from 0.
                    Dim bSupplierRespondStatus As SupplierRespondStatus = CType(Val(dsMain.Tables("StockTransfer").Rows(0)("SupplierRespondStatusID") & ""), SupplierRespondStatus)
                    ' The underline is reset each time so that only the Reject status shows as a
                    ' link, which matches the click handler that displays the reject reasons.
                    lblSupplierRepondStatus.LinkBehavior = LinkBehavior.NeverUnderline
                    Select Case bSupplierRespondStatus
                        Case SupplierRespondStatus.StockConfirmedWithAllocated
                            lblSupplierRepondStatus.Text = "Confirmed and allocated"
                        Case SupplierRespondStatus.StockRejectedDueToInsufficentStockWithCreditStop
                            lblSupplierRepondStatus.Text = "Rejected due to insufficient stock"
                        Case SupplierRespondStatus.StockConfirmedWithCreditStop
                            lblSupplierRepondStatus.Text = "Confirmed and credit stop"
                        Case SupplierRespondStatus.StockRejectedDueToInsufficentStock
                            lblSupplierRepondStatus.Text = "Rejected due to insufficient stock"
                        Case SupplierRespondStatus.Reject
                            lblSupplierRepondStatus.Text = "Rejected"
                            lblSupplierRepondStatus.LinkBehavior = LinkBehavior.AlwaysUnderline
                        Case SupplierRespondStatus.NotResponded
                            lblSupplierRepondStatus.Text = "Supplier not responded"
                        ' For any other status, a transfer with no fulfilment sale order number
                        ' shows "Not Sent" and one with a number shows a blank label.
                        Case Else
                            If IsDBNull(dsMain.Tables("StockTransfer").Rows(0)("FulfillmentSupplierSaleOrderNo")) Then
                                lblSupplierRepondStatus.Text = "Not Sent"
                            Else
                                lblSupplierRepondStatus.Text = ""
                            End If

                    End Select
                Else
                    ' With no StockTransfer row at all, the label reads "Not Sent".
                    lblSupplierRepondStatus.Text = "Not Sent"
                End If
            Else
                Label10.Visible = False
                lblSupplierRepondStatus.Visible = False
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both address combos, it copies the chosen address's DisplayAddress from
    ''' tblSiteAddress into the matching text box. It exits when the sending combo has no data
    ''' source, even for a receiving-combo event, and while bISlodaing is set. With no matching row,
    ''' the text box keeps its old text, and exceptions are ignored.
    ''' </summary>
    Private Sub cmbAddress_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReceingAddress.SelectedIndexChanged, cmbSendingAddress.SelectedIndexChanged
        Dim dr() As DataRow
        Try
            If cmbSendingAddress.DataSource Is Nothing Then Exit Sub
            If bISlodaing Then Exit Sub
            If CType(sender, ComboBox).Name = cmbSendingAddress.Name Then
                ' The filter is built by concatenation, so a SelectedValue of 15 gives "AddressID
                ' =15".
                dr = dsMain.Tables("tblSiteAddress").Select("AddressID =" & cmbSendingAddress.SelectedValue)
                If dr.Length > 0 Then
                    txtSendingAddress.Text = dr(0)("DisplayAddress")
                End If
            Else
                dr = dsMain.Tables("tblSiteAddress").Select("AddressID =" & cmbReceingAddress.SelectedValue)
                If dr.Length > 0 Then
                    txtReceivingAddress.Text = dr(0)("DisplayAddress")
                End If
            End If
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Runs when the receiving site changes. The site's virtual-warehouse flag sets bReceivingSite
    ''' and decides whether the delivery-method combo is shown, provided the sending site is
    ''' virtual.
    ''' </summary>
    Private Sub cmbReceivingSite_SelectedIndexChanged1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbReceivingSite.SelectedIndexChanged
        Try
            ' Skipped while the combo is being bound, when SelectedValue is not yet a SiteID.
            If bFromBind Then Exit Sub
            Dim dsSite As DataSet = oWS.SiteList(cmbReceivingSite.SelectedValue, cSession.DealerCode)
            ' When the service returns no site row, bReceivingSite keeps its previous value,
            ' unlike in the sending handler.
            If dsSite.Tables(0).Rows.Count > 0 Then
                If CBool(IIf(IsDBNull(dsSite.Tables(0).Rows(0)("bVirtualWareHouse")) = True, False, dsSite.Tables(0).Rows(0)("bVirtualWareHouse"))) = True Then
                    bReceivingSite = True
                    ' When both sites are virtual warehouses, no delivery method is chosen, so the
                    ' combo and its label are hidden.
                    If bSendingSite Then
                        cmbDeliveryMethod.Visible = False
                        Label9.Visible = False
                    End If
                    cmbReceingAddress.Enabled = False
                Else
                    bReceivingSite = False
                    If bSendingSite Then
                        ' When a virtual sending site ships to a non-virtual receiving site,
                        ' delivery methods are reloaded. This also fills mdsDeliverymethod before
                        ' the Friday check below reads it.
                        DeliveryMethodList()
                        cmbDeliveryMethod.Visible = True
                        Label9.Visible = True
                    End If
                    cmbReceingAddress.Enabled = True
                End If
            End If

            ' The Boolean result is not used here, so the call only serves to show the head-office
            ' restriction message.
            ValidateSiteRestriction()

            ' The same Friday Saturday-delivery preset as in the sending handler.
            If bSendingSite And bReceivingSite = False Then
                Dim drDM() As DataRow = mdsDeliverymethod.Tables(0).Select("bSaturdayDelivery = 1 ")
                If drDM.Length > 0 Then
                    Dim dt As Date = Date.Today
                    If dt.DayOfWeek = DayOfWeek.Friday Then
                        cmbDeliveryMethod.SelectedValue = drDM(0)("DeliverymethodID")
                    End If
                End If
            End If


            LoadAddresses(2)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the GenericSiteCode of the selected sending site from tblSite. It returns an empty
    ''' string when the site is not found, the code is DBNull, or an exception occurs. A
    ''' SelectedValue of Nothing converts to SiteID 0.
    ''' </summary>
    Private Function GetSendingSiteGenericCode() As String
        Try
            Dim SiteID As Integer
            Dim GenericCode As String = ""

            SiteID = cmbSendingSite.SelectedValue
            If dsMain.Tables("tblSite").Select("SiteID=" & SiteID).Length > 0 Then
                If Not IsDBNull(dsMain.Tables("tblSite").Select("SiteID=" & SiteID)(0)("GenericSiteCode")) Then
                    GenericCode = dsMain.Tables("tblSite").Select("SiteID=" & SiteID)(0)("GenericSiteCode")
                End If
            End If
            Return GenericCode
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Same lookup as GetSendingSiteGenericCode, but for the selected receiving site.
    ''' </summary>
    Private Function GetReceivingSiteGenericCode() As String
        Try
            Dim SiteID As Integer
            Dim GenericCode As String = ""

            SiteID = cmbReceivingSite.SelectedValue
            If dsMain.Tables("tblSite").Select("SiteID=" & SiteID).Length > 0 Then
                If Not IsDBNull(dsMain.Tables("tblSite").Select("SiteID=" & SiteID)(0)("GenericSiteCode")) Then
                    GenericCode = dsMain.Tables("tblSite").Select("SiteID=" & SiteID)(0)("GenericSiteCode")
                End If
            End If
            Return GenericCode
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when every detail row with QuantityOrdered greater than 0 has a non-empty
    ''' SupplierProductCode. Rows with 0 or less are ignored, so a table with no such rows returns
    ''' True. For example, quantities 2 and 0 with codes "" and "X" return False because of the
    ''' first row. A code of a single space counts as filled.
    ''' </summary>
    Private Function ValidateSupplierProductCodes() As Boolean
        Dim dr As DataRow
        Try
            Dim drDetails() As DataRow = dsMain.Tables("StockTransferDetail").Select("QuantityOrdered>0")
            For iRow As Integer = 0 To drDetails.Length - 1
                dr = drDetails(iRow)
                If IsDBNull(dr("SupplierProductCode")) OrElse dr("SupplierProductCode") = "" Then
                    Return False
                End If
            Next
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' When the sending site is virtual, double-clicking a SupplierProductCode cell opens a modal
    ''' supplier-product dialog for that row's ProductID. The dialog is disposed once it closes.
    ''' Double-clicks in other columns do nothing.
    ''' </summary>
    Private Sub dgSTDetail_CellDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgSTDetail.CellDoubleClick
        Try

            If IsNothing(dgSTDetail.CurrentCell) Then Exit Sub

            If bSendingSite Then

                Select Case dgSTDetail.CurrentCell.ColumnIndex

                    ' The Case value is the column's index looked up at run time, so the check
                    ' still works if the columns are reordered.
                    Case dgSTDetail.Columns("SupplierProductCode").Index
                        ' The dialog is refused while session cache data is being refreshed.
                        If cSession.bRefreshDataAfterSaleInProgress Then
                            MsgBox("Refreshing cache data, please wait for few seconds.", MsgBoxStyle.Information, "calritro connect")
                            Exit Sub
                        End If

                        Dim SupplierProductDtlForm As frmSupplierProductDetails = New frmSupplierProductDetails(Me.TPointSupplierID, CInt(dgSTDetail.CurrentRow.Cells("ProductID").Value), True, "SupplierProductCode")

                        SupplierProductDtlForm.CalritroOwner = Me
                        SupplierProductDtlForm.StartPosition = FormStartPosition.CenterParent
                        SupplierProductDtlForm.ShowDialog()
                        SupplierProductDtlForm.Dispose()
                End Select

            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Row colours are applied only on demand, so the grid is repainted each time tab index 1 is
    ''' selected. Any error during painting is ignored.
    ''' </summary>
    Private Sub tabMain_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabMain.SelectedIndexChanged
        Try
            If Me.tabMain.SelectedIndex = 1 Then
                PaintGrid()
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Checks head-office transfer rules for the selected sites. If any of the four site or address
    ''' combos has no selection, it returns False without a message. If either site is a head
    ''' office, it returns True. Otherwise, if either site is flagged head-office-transfer-only, it
    ''' names that site in a message and returns False. All other pairs return True. For example,
    ''' sending A flagged and receiving B plain gives the message for A and False.
    ''' </summary>
    Private Function ValidateSiteRestriction() As Boolean
        Dim drhq(), drhoto() As DataRow
        Try
            If cmbReceivingSite.SelectedValue Is Nothing Then
                Exit Function
            ElseIf cmbSendingSite.SelectedValue Is Nothing Then
                Exit Function
            ElseIf cmbReceingAddress.SelectedValue Is Nothing Then
                Exit Function
            ElseIf cmbSendingAddress.SelectedValue Is Nothing Then
                Exit Function
            End If
            Dim bHO As Boolean = False
            Dim bHOTO As Boolean = False
            ' drhq holds the receiving site's match and drhoto the sending site's match.
            drhq = dsMain.Tables("tblSite").Select("bIsHeadOffice = 1 and SiteID = " & cmbReceivingSite.SelectedValue)
            drhoto = dsMain.Tables("tblSite").Select("bIsHeadOffice = 1 and SiteID = " & cmbSendingSite.SelectedValue)


            If drhq.Length > 0 OrElse drhoto.Length > 0 Then
                bHO = True
            Else
                bHO = False
            End If
            If bHO = True Then
                Return True
            End If
            ' isnull(...,0) in the DataTable expression treats a missing
            ' bHeadOfficeSiteTransferOnly as 0, so unflagged sites pass.
            drhq = dsMain.Tables("tblSite").Select("isnull(bHeadOfficeSiteTransferOnly,0) = 1 and SiteID = " & cmbReceivingSite.SelectedValue)
            drhoto = dsMain.Tables("tblSite").Select("isnull(bHeadOfficeSiteTransferOnly,0) = 1 and SiteID = " & cmbSendingSite.SelectedValue)

            If drhq.Length > 0 OrElse drhoto.Length > 0 Then
                bHOTO = True
            Else
                bHOTO = False
            End If
            If bHOTO = True Then
                ' When both sites are flagged, the message names the sending site.
                If drhoto.Length > 0 Then
                    mCommon.MsgBox(drhoto(0)("name") & " can have stock transfers only with head office site", MsgBoxStyle.Information, "calritro connect")
                Else
                    mCommon.MsgBox(drhq(0)("name") & " can have stock transfers only with head office site", MsgBoxStyle.Information, "calritro connect")
                End If
                Return False
            End If
            Return True

        Catch ex As Exception
            ' After the message, the function ends without a Return and gives False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function


End Class
