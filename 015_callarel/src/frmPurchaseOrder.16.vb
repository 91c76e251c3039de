' Finds which integrated supplier and login to use, checks product availability and prices with
' the supplier's integration service, and sends new or amended virtual-warehouse orders from the
' purchase order held in dsMain. GetTPointSuppier picks a process row from system setting 31 and
' fills the shared fields mUserName, mPassWord and mURL, which CheckAvailability and
' PlaceVirtualWHnormalSupplierOrder pass to the services, so it has to run before either of them.
' CheckAvailability writes stock, price and a DSproductStatus column into PurchaseOrderDetail, and
' colorGridRows colours grid rows from that column when it exists. The response status saved in
' iSupResponseID after sending decides what the status label shows when clicked. Option Compare
' Text makes string comparisons with = and <> in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.IO.StringReader

Partial Public Class frmPurchaseOrder
    Inherits callarel.ReportPageBase


    ''' <summary>
    ''' The Value of setting 31 is read as a process ID; a Value of 7, for example, selects the row
    ''' with EBusinessProcessID 7, and that row's SupplierID, LoginID, password and AddressToSend
    ''' are used. If no row has that ID, the first row of the list is used. TPointSupplierID is
    ''' ByVal, so the ID found here only shapes the result. On an error the message is shown and the
    ''' function returns its default, False.
    ''' </summary>
    Private Function GetTPointSuppier(ByVal TPointSupplierID As Integer) As Boolean

        Try
            Dim dsMaxENote As DataSet
            Dim rowMaxeNote As DataRow()
            Dim dtMaxeNote As DataTable

            Dim rowsSuppliers() As DataRow

            Dim intSelectedMaxEnote As Integer = 0

            ' Cached session settings are used when they hold setting 31, and the web service is
            ' called otherwise. Clone and ImportRow copy the row into a one-row dataset shaped
            ' like the service result.
            If Not cSession.SystemSettings Is Nothing Then
                rowMaxeNote = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = " & 31)
                If rowMaxeNote.Length > 0 Then
                    dtMaxeNote = cSession.SystemSettings.Tables("tblSystemSetting").Clone()
                    dtMaxeNote.ImportRow(rowMaxeNote(0))
                    If dsMaxENote Is Nothing Then dsMaxENote = New DataSet
                    dsMaxENote.Merge(dtMaxeNote)
                Else
                    dsMaxENote = oWS.SystemSettingList(31, cSession.DealerCode)

                End If
            Else
                dsMaxENote = oWS.SystemSettingList(31, cSession.DealerCode)

            End If

            If Not dsMaxENote.Tables(0) Is Nothing Then
                If dsMaxENote.Tables(0).Rows.Count > 0 Then
                    ' Appending "" turns DBNull into "". Val gives 0 for a blank or non-numeric
                    ' value, in which case no process row matches and the first-row fallback below
                    ' applies.
                    intSelectedMaxEnote = Val(dsMaxENote.Tables(0).Rows(0).Item("Value") & "")
                End If
            End If
            If Not dsMaxENote Is Nothing Then
                If dsMaxENote.Tables(0).Rows.Count > 0 Then
                    ' This uses the same cache-first pattern. A cached hit leaves a dataset
                    ' holding just that row, so the Select at 61 finds it. A miss loads the full
                    ' list from the service with arguments 0 and 9.
                    If Not cSession.EBusinessProcessList Is Nothing Then
                        Dim eBusinessProcessRows As DataRow() = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Select("EBusinessPRocessID = " & intSelectedMaxEnote.ToString)
                        If eBusinessProcessRows.Length > 0 Then
                            Dim logoDT As DataTable = cSession.EBusinessProcessList.Tables("tblEbusinessProcess").Clone()
                            logoDT.ImportRow(eBusinessProcessRows(0))
                            dsMaxENote = New DataSet
                            dsMaxENote.Merge(logoDT)
                        Else
                            dsMaxENote = oWS.EBusinessProcessListWithSupplierType(0, 9, cSession.DealerCode)
                        End If
                    Else
                        dsMaxENote = oWS.EBusinessProcessListWithSupplierType(0, 9, cSession.DealerCode)
                    End If

                    ' dtTpointSuppilers keeps whichever table was used, either the single cached
                    ' row or the whole service list.
                    dtTpointSuppilers = dsMaxENote.Tables(0)

                    rowsSuppliers = dsMaxENote.Tables(0).Select("EBusinessProcessID=" & intSelectedMaxEnote)
                    If rowsSuppliers.Length > 0 Then
                        TPointSupplierID = rowsSuppliers(0).Item("SupplierID")


                        mPassWord = rowsSuppliers(0).Item("password")
                        mUserName = rowsSuppliers(0).Item("LoginID")
                        mURL = rowsSuppliers(0).Item("AddressToSend")
                    Else
                        ' In the fallback branch, null credential fields become "", whereas the
                        ' matched branch above assigns them directly.
                        If Not dsMaxENote Is Nothing AndAlso dsMaxENote.Tables(0).Rows.Count > 0 Then

                            TPointSupplierID = dsMaxENote.Tables(0).Rows(0).Item("SupplierID")


                            mPassWord = IIf(IsDBNull(dsMaxENote.Tables(0).Rows(0).Item("password")), "", dsMaxENote.Tables(0).Rows(0).Item("password").ToString())

                            mUserName = IIf(IsDBNull(dsMaxENote.Tables(0).Rows(0).Item("LoginID")), "", dsMaxENote.Tables(0).Rows(0).Item("LoginID").ToString())
                            mURL = IIf(IsDBNull(dsMaxENote.Tables(0).Rows(0).Item("AddressToSend")), "", dsMaxENote.Tables(0).Rows(0).Item("AddressToSend").ToString())

                        End If
                    End If
                End If
            End If
            ' The address is tested before the ID, so a supplier without an AddressToSend gives
            ' False even when its ID is positive.
            If mURL.Trim.Equals("") Then Return False
            If TPointSupplierID > 0 Then Return True

            Return False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Customer names are sent blank, and only the company name comes from RegisteredName in the
    ''' first company data row. If that lookup fails, the message is shown and Nothing is returned.
    ''' </summary>
    Private Function SetCustomerDetails() As wsi.CustomerDetails
        Try
            Dim cusDetails As New wsi.CustomerDetails
            cusDetails.CustomerFristName = ""
            cusDetails.CustomerLastName = ""
            cusDetails.CustomerTitle = ""
            cusDetails.Companyname = cSession.CompanyData.Tables(0).Rows(0).Item("RegisteredName")
            Return cusDetails
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
    ''' <summary>
    ''' The address is taken from the row behind the chosen delivery address, with each null field
    ''' sent as "".
    ''' </summary>
    Private Function SetDeliveryAddress() As wsi.DeliveryAddress

        Try
            Dim delAddress As New wsi.DeliveryAddress
            Dim dr As DataRow = CType(Me.cmbAddressDelivery.SelectedItem, DataRowView).Row


            delAddress.AddessID = dr.Item("AddressID")


            delAddress.AddressLine1 = IIf(IsDBNull(dr.Item("AddressLine1")), "", dr.Item("AddressLine1"))
            delAddress.AddressLine2 = IIf(IsDBNull(dr.Item("AddressLine2")), "", dr.Item("AddressLine2"))
            delAddress.AddressLine3 = IIf(IsDBNull(dr.Item("AddressLine3")), "", dr.Item("AddressLine3"))
            delAddress.AddressLine4 = IIf(IsDBNull(dr.Item("AddressLine4")), "", dr.Item("AddressLine4"))
            delAddress.AddressLine5 = IIf(IsDBNull(dr.Item("AddressLine5")), "", dr.Item("AddressLine5"))
            delAddress.City = IIf(IsDBNull(dr.Item("City")), "", dr.Item("City"))
            delAddress.State = IIf(IsDBNull(dr.Item("State")), "", dr.Item("State"))
            delAddress.PostCode = IIf(IsDBNull(dr.Item("PostCode")), "", dr.Item("PostCode"))

            ' The country list is loaded from the session once and cached in mDScountries. The
            ' name comes from the row matching the session CountryID. If no row matches, indexing
            ' (0) throws and the method returns Nothing after the message.
            If mDScountries Is Nothing Then
                mDScountries = cSession.CountryList
            End If
            delAddress.Country = mDScountries.Tables(0).Select("CountryID=" & cSession.CountryID)(0).Item("Name")

            Return delAddress
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Function
    Private Sub colorGridRows()

        ' A row with a positive supplier backorder quantity gets a bisque background.
        For Each row As DataGridViewRow In dgvDetails.Rows

            If row.Cells("SupplierBackOrderQty").Value > 0 Then
                row.DefaultCellStyle.BackColor = Color.Bisque
                row.DefaultCellStyle.ForeColor = Color.Black
            End If
            ' DSproductStatus exists only after CheckAvailability has added it. This test runs
            ' second, so a backordered line that is also NOT AVAILABLE ends with red text on
            ' white.
            If dgvDetails.Columns.Contains("DSproductStatus") = True Then

                If IIf(IsDBNull(row.Cells("DSproductStatus").Value), "", row.Cells("DSproductStatus").Value) = "NOT AVAILABLE" Then

                    row.DefaultCellStyle.BackColor = Color.White
                    row.DefaultCellStyle.ForeColor = Color.Red
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Codes of the selected lines go to the integration service. Each line is marked found or not,
    ''' and stock and cost come back onto the lines. This uses the credentials set by
    ''' GetTPointSuppier.
    ''' </summary>
    Private Sub CheckAvailability()


        Try
            Dim supplier As New wsi.wsIntegration

            Dim ds As DataSet

            Dim bNotFoundProducts, bAvailable As Boolean
            bNotFoundProducts = False

            ' The array is sized to the number of selected lines. With none selected it is empty,
            ' and the check below exits before any service call.
            Dim arr(dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect=True").Length - 1) As String
            Dim dr As DataRow()
            dr = dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect=True")
            If dr.Length = 0 Then Exit Sub
            Dim dr1 As DataRow
            Dim arr1 As String

            For i As Int16 = 0 To arr.Length - 1
                arr(i) = dr(i).Item("SupplierProductCode")
            Next
            ' The server path is upper-cased and then "WSMAIN" is replaced by "wsIntegration". A
            ' path without that segment is only upper-cased.
            supplier.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ds = supplier.GetDSProductAvailability("PURCHASE", arr, mUserName, mPassWord, mURL, cSession.DealerCode)
            ' The status column is added once; colorGridRows checks for it before reading it.
            If dsMain.Tables("PurchaseOrderDetail").Columns.Contains("DSproductStatus") = False Then
                dsMain.Tables("PurchaseOrderDetail").Columns.Add("DSproductStatus", GetType(System.String))
            End If
            ' A line is AVAILABLE only if its code appears among the returned ProductCode values.
            ' Any miss sets the flag, so a single message covers every unrecognised line.
            For Each r As DataRow In dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect=True")
                If ds.Tables(0).Select("ProductCode='" & r.Item("SupplierProductCode") & "'").Length > 0 Then
                    r.Item("DSproductStatus") = "AVAILABLE"


                Else
                    r.Item("DSproductStatus") = "NOT AVAILABLE"
                    bNotFoundProducts = True

                End If
            Next
            If bNotFoundProducts Then MsgBox("Some products are not available in supplier database. Please make sure that all supplier product codes are correct. Unrecognised supplier product codes are highlighted in red.", MsgBoxStyle.Information, "calritro connect")


            ' For each returned product, QtyInStock and CostPrice are copied to the first selected
            ' line with that code. If there is no exact match, the returned code is trimmed and
            ' tried again, so "AB12 " still updates a line coded "AB12". When two selected lines
            ' share a code, only the first is updated.
            For Each dr1 In ds.Tables(0).Rows

                If dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = True And SupplierProductCode='" & dr1.Item("ProductCode") & "'").Length > 0 Then

                    dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = True And SupplierProductCode='" & dr1.Item("ProductCode") & "'")(0).Item("SupplierAvailableQty") = dr1.Item("QtyInStock")
                    dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = True And SupplierProductCode='" & dr1.Item("ProductCode") & "'")(0).Item("ProductPrice") = dr1.Item("CostPrice")
                Else
                    If dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = True And SupplierProductCode='" & dr1.Item("ProductCode").ToString.Trim & "'").Length > 0 Then
                        dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = True And SupplierProductCode='" & dr1.Item("ProductCode").ToString.Trim & "'")(0).Item("SupplierAvailableQty") = dr1.Item("QtyInStock")
                        dsMain.Tables("PurchaseOrderDetail").Select("bActionSelect = True And SupplierProductCode='" & dr1.Item("ProductCode").ToString.Trim & "'")(0).Item("ProductPrice") = dr1.Item("CostPrice")
                    End If

                End If
            Next

            ' Prices may have changed, so totals are recalculated in order: line totals, then the
            ' order total (the VAT-rule variant when mbVATRule is set), then the grand total.
            CalculatePoLineTotal()

            If mbVATRule = True Then
                CalculatePOTotalByVATRule()
            Else
                CalculatePOTotal()
            End If

            CalculateGrandTotal()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try


    End Sub




    ''' <summary>
    ''' Delivery methods for the supplier are bound with an extra blank entry (ID 0), which starts
    ''' out selected. mdsDeliverymethod refers to the same dataset, so it holds the blank row too.
    ''' </summary>
    Private Sub DeliveryMethodList(ByVal TPointSupplierID As Integer)
        Try


            Dim newRow As DataRow
            Dim ds As DataSet = oWS.DeliveryMethodsListForSaleFullfiment(0, TPointSupplierID, cSession.DealerCode)
            Dim rows() As DataRow
            mdsDeliverymethod = ds
            newRow = ds.Tables(0).NewRow
            ds.Tables(0).Rows.InsertAt(newRow, 0)
            newRow.Item("DeliveryMethodID") = 0
            newRow.Item("Name") = ""
            Me.cmbDeliveryMethod.DisplayMember = "Name"
            Me.cmbDeliveryMethod.ValueMember = "DeliveryMethodID"
            ' Sorting by Name keeps the blank row first, because an empty name sorts before any
            ' other.
            ds.Tables(0).DefaultView.Sort = "Name"
            Me.cmbDeliveryMethod.DataSource = ds.Tables(0)
            Me.cmbDeliveryMethod.SelectedValue = 0

            ' On a non-virtual site ordering from the integrated supplier on a Friday, the first
            ' method flagged bSaturdayDelivery = 1 is preselected. The blank row's flag is null,
            ' so it never matches.
            If Not bVirtualSite And cmbSupplier.SelectedValue = GetTpointSupplierID() Then
                If Not mdsDeliverymethod Is Nothing AndAlso mdsDeliverymethod.Tables.Count > 0 Then

                    rows = mdsDeliverymethod.Tables(0).Select("bSaturdayDelivery = 1 ")
                    If rows.Length > 0 Then

                        If DateTime.Today.DayOfWeek = DayOfWeek.Friday Then

                            cmbDeliveryMethod.SelectedValue = rows(0).Item("DeliverymethodID")

                        End If
                    End If
                End If
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
    Private Sub lblSupplierRespondedStatus_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblSupplierRespondedStatus.Click
        ' iSupResponseID comes from the last send. A value of 1 shows nothing, 2 or 4 shows the
        ' backorder explanation, and any other value shows the comments label unless it is blank
        ' or "0".
        Select Case iSupResponseID
            Case 1
                Return
            Case 2, 4
                MsgBox("Highlighted order lines are on backorder. The entire order will be on back order until all order lines can be allocated. Please note that backorders will not be released automatically. You need to resend the order at a later stage to get it released. You may also remove the lines with back order quantities and resend for immediate allocation.", MsgBoxStyle.Information, "calritro connect")
            Case Else

                If Trim(Me.lblSupplierResComments.Text) <> "" And Trim(Me.lblSupplierResComments.Text) <> "0" Then
                    MsgBox(Me.lblSupplierResComments.Text, MsgBoxStyle.Information, "calritro connect")
                End If

        End Select

    End Sub

    ''' <summary>
    ''' The order is placed when it has no fulfilment PO number and amended otherwise. Returns False
    ''' when validation or the call fails.
    ''' </summary>
    Private Function PlaceVirtualWHnormalSupplierOrder() As Boolean
        Try
            Dim mTpointSupplierID As Integer

            ' The result is ignored; the call refreshes mUserName and mPassWord, which the order
            ' calls below send.
            Call GetTPointSuppier(0)
            mTpointSupplierID = GetTpointSupplierID()
            ' The one-row DeliveryMethod table is created once and reused.
            If Not dsMain.Tables.Contains("DeliveryMethod") Then
                Dim dtDeliveryMehtod As New DataTable("DeliveryMethod")
                dtDeliveryMehtod.Columns.Add(New DataColumn("ServiceCode", GetType(String)))
                Dim drDeliveryMethod As DataRow = dtDeliveryMehtod.NewRow
                dtDeliveryMehtod.Rows.Add(drDeliveryMethod)
                dsMain.Tables.Add(dtDeliveryMehtod)
            End If
            ' ServiceCode is set only on a virtual site: the chosen method's SupplierProductCode
            ' (null becomes "") for other suppliers, or "DELINTCOLL" for the integrated supplier.
            ' Non-virtual sites leave it as it was.
            If bVirtualSite And mTpointSupplierID <> cmbSupplier.SelectedValue Then
                dsMain.Tables("DeliveryMethod").Rows(0).Item("ServiceCode") = IIf(IsDBNull(CType(cmbDeliveryMethod.SelectedItem, DataRowView).Row.Item("SupplierProductCode")), "", CType(cmbDeliveryMethod.SelectedItem, DataRowView).Row.Item("SupplierProductCode"))
            ElseIf bVirtualSite And mTpointSupplierID = cmbSupplier.SelectedValue Then
                dsMain.Tables("DeliveryMethod").Rows(0).Item("ServiceCode") = "DELINTCOLL"
            End If


            ' The table and each column are added only if missing, so a table already present
            ' keeps its contents. Afterwards row 0 always exists and is filled from the supplier
            ' and receiving-site selections.
            If Not dsMain.Tables.Contains("tblSupWebParameters") Then dsMain.Tables.Add("tblSupWebParameters")
            If Not dsMain.Tables("tblSupWebParameters").Columns.Contains("SupplierName") Then dsMain.Tables("tblSupWebParameters").Columns.Add("SupplierName", GetType(String))
            If Not dsMain.Tables("tblSupWebParameters").Columns.Contains("SiteGenCode") Then dsMain.Tables("tblSupWebParameters").Columns.Add("SiteGenCode", GetType(String))
            If Not dsMain.Tables("tblSupWebParameters").Columns.Contains("SupplierGenCode") Then dsMain.Tables("tblSupWebParameters").Columns.Add("SupplierGenCode", GetType(String))
            If Not dsMain.Tables("tblSupWebParameters").Columns.Contains("SupRespondStatus") Then dsMain.Tables("tblSupWebParameters").Columns.Add("SupRespondStatus", GetType(Integer))

            If dsMain.Tables("tblSupWebParameters").Rows.Count <= 0 Then dsMain.Tables("tblSupWebParameters").Rows.Add(dsMain.Tables("tblSupWebParameters").NewRow())

            dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupplierName") = CType(Me.cmbSupplier.SelectedItem, DataRowView).Row.Item("Name")
            dsMain.Tables("tblSupWebParameters").Rows(0).Item("SiteGenCode") = CType(Me.cmbReceivingSite.SelectedItem, DataRowView).Row.Item("GenericSiteCode")
            dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupplierGenCode") = CType(Me.cmbSupplier.SelectedItem, DataRowView).Row.Item("GenericsupplierCode")


            ' With no PurchaseOrder header row nothing is sent, yet the function still returns
            ' True.
            If dsMain.Tables("PurchaseOrder").Rows.Count > 0 Then
                ' A null bActionSelect counts as unselected. Any selected line lacking
                ' integratedSupplierProductCode stops the send before any service call.
                Dim dr1() As DataRow = dsMain.Tables("PurchaseOrderDetail").Select("isnull(bActionSelect,0) =1")
                For i As Integer = 0 To dr1.Length - 1
                    Dim dr As DataRow = dr1(i)
                    If (IsDBNull(dr.Item("integratedSupplierProductCode")) OrElse dr.Item("integratedSupplierProductCode").ToString.Trim = "") Then

                        MsgBox("Integrated supplier product code cannot be empty.order is not sent to virtual warehouse.please set integrated supplier product code for all products.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                Next


                ' A null or empty FulfillmentSupplierPurchaseOrderNO means a new order.
                ' SetCustomerDetails and SetDeliveryAddress are evaluated only on this path, as
                ' arguments.
                If IsDBNull(dsMain.Tables("PurchaseOrder").Rows(0).Item("FulfillmentSupplierPurchaseOrderNO")) OrElse _
                      dsMain.Tables("PurchaseOrder").Rows(0).Item("FulfillmentSupplierPurchaseOrderNO") = "" Then

                    owInt.PlaceZeroValuePurchaseOrderPlacing(dsMain, lblReference.Text, False, SetCustomerDetails, SetDeliveryAddress, "", wsi.OrderType.PurchersOrder, "WHPURCHASE", mUserName, mPassWord, "", "", cSession.DealerCode)
                    ' The response status and comments are read back from row 0 of
                    ' tblSupWebParameters after the call. The status is stored on the header and
                    ' in iSupResponseID for the label handler, and appending "" turns null
                    ' comments into "".
                    iSupResponseID = dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupRespondStatus")
                    dsMain.Tables("PurchaseOrder").Rows(0).Item("SupplierRespondStatusID") = iSupResponseID
                    strSupRespondComments = dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupRespondComments") & ""
                Else
                    ' An existing fulfilment PO number means the order is amended, with the same
                    ' response fields read back afterwards.
                    owInt.AmendZeroValueOrder(dsMain, lblReference.Text, wsi.OrderType.PurchersOrder, "WHPURCHASE", mUserName, mPassWord, "", "", cSession.DealerCode)
                    iSupResponseID = dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupRespondStatus")
                    dsMain.Tables("PurchaseOrder").Rows(0).Item("SupplierRespondStatusID") = iSupResponseID
                    strSupRespondComments = dsMain.Tables("tblSupWebParameters").Rows(0).Item("SupRespondComments") & ""

                End If

            End If


            Return True
        Catch ex As Exception
            ' Any failure, including one raised by the order calls, is shown and reported as
            ' False.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation)
            Return False
        End Try
    End Function

End Class
