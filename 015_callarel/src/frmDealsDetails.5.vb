' Builds and saves a deal for the dealer: the selected products, their gross profit, the channels
' it is sold on and its display icon and colour. FillDefualt loads the cached lookup tables and
' the deal, item and channel data for one deal ID. EditDeal uses it to fill the controls and the
' selected-product arrays. save calls validate first, writes the deal header through the web
' service, and then uses the returned or existing deal ID to rebuild the item and channel rows.
' ClearControls resets the form state, including isaveDalId, so that the next save inserts a new
' deal.
Option Compare Text
Imports Calritro.View.Common
Partial Public Class frmDealsDetails
    Inherits frmBase

#Region "Variable"

#End Region

#Region "Procedure"

    ''' <summary>
    ''' Gross profit per selected row is (Total + commission) - (cost + cashBack). For example, 100
    ''' + 10 - (60 + 5) gives a GP of 45. The deal-level label is then refreshed, so it always
    ''' follows the row values.
    ''' </summary>
    Private Sub CalculateGP()
        Try
            Dim ldr As DataRow
            For Each ldr In mdtSelectProduct.Rows
                ' The columns are read as late-bound objects, so a DBNull in any of them throws
                ' and the message box below is shown.
                ldr("GP") = (ldr("Total") + ldr("commission")) - (ldr("cost") + ldr("cashBack"))
            Next
            ' Now calculate for deal
            CalculateGPDeal()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' Unlike CalculateGP, this ignores the per-row cashBack and subtracts the single cash back
    ''' amount typed on the form from the summed totals.
    ''' </summary>
    Private Sub CalculateGPDeal()
        Try
            Dim ldr As DataRow
            Dim ldecTotal As Decimal = 0
            Dim ldecCommission As Decimal = 0
            Dim ldecCost As Decimal = 0
            Dim ldecCashBack As Decimal = txtCashBack.Amount
            For Each ldr In mdtSelectProduct.Rows
                ldecTotal += ldr("Total")
                ldecCommission += ldr("commission")
                ldecCost += ldr("cost")
            Next
            ' For example, totals 200, commission 20, cost 150 and form cash back 10 give "GP :"
            ' plus the currency symbol plus "60.00". The "#0.00" format always shows two decimals.
            lblGP.Text = Calritro.View.Common.mCommon.TranslateText("GP :", "") & cSession.CurrencySymbol & Format((ldecTotal + ldecCommission) - (ldecCost + ldecCashBack), "#0.00")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

    ''' <summary>
    ''' DealId defaults to 0 when a new deal is created. The web service lists are queried for that
    ''' ID.
    ''' </summary>
    Private Sub FillDefualt(Optional ByVal DealId As Integer = 0)
        mdtProduct = cSession.dsCache.Tables("tblProduct")
        mdtProductClass = cSession.dsCache.Tables("tblProductClass")
        mdtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        mdtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        mDeals = Common.oWS.DealList(cSession.DealerCode, DealId)
        mDealsitem = Common.oWS.DealItemList(cSession.DealerCode, DealId)
        mDealsChannel = Common.oWS.DealChannelList(cSession.DealerCode, DealId)
        ' Clone copies only the schema, so dtConnection and dtConnectionComponent start empty for
        ' this form.
        Dim dsEmptycache As DataSet = cSession.dsSaleEmptyCache.Clone
        dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
        dtConnection = dsEmptycache.Tables("tblConnection")
        dtConnectionComponent = dsEmptycache.Tables("tblConnectionComponent")
        ' Channel and grid setup run only after all the tables above are assigned.
        CreateChannels()
        CreateGridColumnStyle()

    End Sub

    Private Sub ControlDisable(ByVal bln As Boolean)
        btnIncreaseQty.Enabled = bln
        btnDecreaseQty.Enabled = bln
        btnEditItem.Enabled = bln
    End Sub

    ''' <summary>
    ''' Returns an empty string when the deal can be saved; otherwise it returns the translated
    ''' message of the first failed check. The order is: name, description, at least one checked
    ''' channel, channel mix, grid not empty, and cash back only with a connection item.
    ''' </summary>
    Private Function validate() As String
        Dim ldrSelection As DataRow()
        Try
            If (txtDealName.Text.Trim().Length = 0) Then
                Return Calritro.View.Common.mCommon.TranslateText("Deal name cannot be blank.", "")
            ElseIf txtDealDesc.Text.Trim().Length = 0 Then
                Return Calritro.View.Common.mCommon.TranslateText("Deal description cannot be blank.", "")
            Else
                Dim lblnChecked As Boolean
                Dim lcnt As Integer = 0
                ' Checked state is read by position, so the counter must advance once for every
                ' item in the list.
                For Each lListItem As cListItems In chkChannel.Items
                    If chkChannel.GetItemChecked(lcnt) Then
                        lblnChecked = True
                    End If
                    lcnt += 1
                Next
                If lblnChecked = False Then
                    Return Calritro.View.Common.mCommon.TranslateText("Atleast one channel should be selected.", "")
                ElseIf ChannelValidate(False) = False Then
                    Return Calritro.View.Common.mCommon.TranslateText("You can't select Distribution/Fulfilment channel and other channels for one deal.", "")
                ElseIf dgvResults.Rows.Count = 0 Then
                    Return Calritro.View.Common.mCommon.TranslateText("Please Select items.", "")
                End If
                If Not mdtSelectProduct Is Nothing Then
                    If mdtSelectProduct.Rows.Count > 0 Then
                        If txtCashBack.Amount > 0 Then
                            ' The filter accepts IsConnection stored either as a boolean or as the
                            ' number 1.
                            ldrSelection = mdtSelectProduct.Select("IsConnection = True or IsConnection = 1")
                            If ldrSelection.Length <= 0 Then
                                Return Calritro.View.Common.mCommon.TranslateText("You can't select cash back without connections", "")
                            End If
                        End If
                    End If
                End If
            End If
            Return ""
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            ' On an exception this returns the string "False", which is not empty, so save shows
            ' it as a validation message and does not save.
            Return CStr(False)
        End Try

    End Function

    ''' <summary>
    ''' A deal header row found by isaveDalId is updated; otherwise a new one is inserted. The
    ''' deal's item and channel rows are then rebuilt from the grid selection and the checked
    ''' channels. ldsSave gathers every change, so the same dataset goes to all the save calls.
    ''' </summary>
    Private Sub save()
        Dim ldsSave As New DataSet
        Dim ldr As DataRow
        Dim iDealMaxId As Integer
        Dim sMessage As String
        Try
            sMessage = validate()
            If sMessage.Trim.Length = 0 Then
                Dim lDeal() As DataRow = mDeals.Tables(sDealTable).Select("DealID =" & isaveDalId)
                ' No matching header means a new deal. Its ID comes back from SaveDeals and is
                ' used below for the items and channels.
                If lDeal.Length = 0 Then
                    ldr = mDeals.Tables(sDealTable).NewRow
                    With ldr
                        ' A connection definition ID of 0 is stored as DBNull.
                        .Item("ConnectionDefinitionID") = IIf(mConnectionDefinitionID = 0, DBNull.Value, mConnectionDefinitionID)
                        .Item("Name") = txtDealName.Text.Trim
                        .Item("Description") = txtDealDesc.Text.Trim
                        .Item("Total") = CalculateTotal(False)
                        .Item("TotalCommission") = CDec(txtCommission.Text)
                        ' Dates are written as "dd/MMM/yyyy" strings. ToDate is DBNull when its
                        ' picker is unchecked.
                        .Item("FromDate") = Format(dtpFromDate.Value, "dd/MMM/yyyy")
                        .Item("ToDate") = IIf(dtpTodate.Checked = False, DBNull.Value, Format(dtpTodate.Value, "dd/MMM/yyyy"))
                        .Item("Active") = chkActive.Checked
                        .Item("bHotDeal") = chkHotDeal.Checked
                        .Item("Icon") = bIcon
                        .Item("ColourTheme") = DefaultColor
                    End With

                    mDeals.Tables(sDealTable).Rows.Add(ldr)
                    ldsSave.Merge(mDeals.Tables(sDealTable).GetChanges)
                    ' A return value of 0 makes the later branch report "Error In Header" and skip
                    ' the items and channels.
                    iDealMaxId = Common.oWS.SaveDeals(cSession.DealerCode, ldsSave)
                Else
                    Dim lrow As DataRow = lDeal(0)
                    With lrow
                        .Item("ConnectionDefinitionID") = IIf(mConnectionDefinitionID = 0, DBNull.Value, mConnectionDefinitionID)
                        .Item("Name") = txtDealName.Text.Trim
                        .Item("Description") = txtDealDesc.Text.Trim
                        .Item("Total") = CalculateTotal(False)
                        .Item("TotalCommission") = CDec(txtCommission.Text)
                        .Item("FromDate") = Format(dtpFromDate.Value, "dd/MMM/yyyy")
                        .Item("ToDate") = IIf(dtpTodate.Checked = True, Format(dtpTodate.Value, "dd/MMM/yyyy"), DBNull.Value)
                        .Item("Active") = chkActive.Checked
                        .Item("bHotDeal") = chkHotDeal.Checked
                        .Item("Icon") = bIcon
                        .Item("ColourTheme") = DefaultColor
                    End With
                    ' The existing items and channels are only marked Deleted here. GetChanges
                    ' later carries these deletions together with the newly added rows, so the
                    ' stored set is replaced.
                    Dim dr() As DataRow = mDeals.Tables(sDealItemTable).Select("DealID =" & isaveDalId)
                    For Each l As DataRow In dr
                        l.Delete()
                    Next
                    dr = mDeals.Tables(sDealChannelTable).Select("DealID =" & isaveDalId)
                    For Each l As DataRow In dr
                        l.Delete()
                    Next
                    ldsSave.Merge(mDeals.Tables(sDealTable).GetChanges)
                    Common.oWS.SaveDeals(cSession.DealerCode, ldsSave)
                    ' For an update the deal ID is already known, so the SaveDeals return value is
                    ' not used.
                    iDealMaxId = isaveDalId
                End If
                If iDealMaxId <> 0 Then


                    'To Save the newly selected Items into the table tblDealItem
                    For Each lDrwItem As DataRow In mdtSelectProduct.Rows
                        ldr = mDeals.Tables(sDealItemTable).NewRow
                        With ldr
                            .Item("DealID") = iDealMaxId
                            .Item("ProductID") = lDrwItem("ProductID")
                            ' Cash back is stored only on tariff items, and every tariff item gets
                            ' the same form amount.
                            If lDrwItem("IsTariff") = True Then
                                .Item("CashBack") = Val(txtCashBack.Amount)
                            Else
                                .Item("CashBack") = DBNull.Value
                            End If
                            .Item("Quantity") = lDrwItem("Qty")
                            .Item("Price") = CDec(lDrwItem("Price"))
                            .Item("Total") = CDec(lDrwItem("Total"))
                            .Item("bConnectionItem") = lDrwItem("IsConnection")
                        End With
                        mDeals.Tables(sDealItemTable).Rows.Add(ldr)
                    Next

                    ldsSave.Merge(mDeals.Tables(sDealItemTable).GetChanges)

                    'To save the Selected channels into the table tblDealChannel
                    Dim iChCnt As Integer = 0
                    Dim dr As DataRow
                    For Each lListItem As cListItems In chkChannel.Items
                        ' Channel IDs come from the cListItems objects at the checked positions.
                        If chkChannel.GetItemChecked(iChCnt) Then
                            dr = mDeals.Tables(sDealChannelTable).NewRow
                            With dr
                                .Item("DealID") = iDealMaxId
                                .Item("ChannelID") = lListItem.ID
                            End With
                            mDeals.Tables(sDealChannelTable).Rows.Add(dr)
                        End If
                        iChCnt += 1
                    Next

                    ldsSave.Merge(mDeals.Tables(sDealChannelTable).GetChanges)

                    'To Saves the Items tblDealItem
                    Common.oWS.SaveDealItems(cSession.DealerCode, ldsSave)

                    'To Saves the channel into tblDealChannel
                    Common.oWS.SaveDealChannels(cSession.DealerCode, ldsSave)

                    ' The form is cleared before closing, so isaveDalId and the selection do not
                    ' carry over.
                    mCommon.MsgBox("Saved successfully", MsgBoxStyle.Information, "calritro connect")
                    ClearControls()
                    Me.Close()
                Else
                    mCommon.MsgBox("Error In Header", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

    Private Sub ClearControls()
        Try
            ControlDisable(False)
            dgvResults.DataSource = Nothing
            ' This assumes mdtSelectProduct exists; if it is Nothing, the remaining resets are
            ' skipped and the catch reports it.
            mdtSelectProduct.Rows.Clear()
            txtDealName.Text = ""
            txtDealDesc.Text = ""
            txtCommission.Text = 0
            txtTotal.Text = 0
            isWizadEdit = False
            isaveDalId = 0
            chkActive.Checked = True
            dtpTodate.Value = Date.Today
            dtpFromDate.Value = Date.Today
            dtpTodate.Checked = False
            chkChannel.Enabled = True
            txtCashBack.Amount = 0
            mConnectionDefinitionID = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub

    ''' <summary>
    ''' The display total uses the VAT-inclusive column when rdoIncVat is checked. Saving passes
    ''' False and always sums the ex-VAT "Total" column, so that is the figure stored on the deal.
    ''' For example, rows of 10 and 20 give 30.
    ''' </summary>
    Private Function CalculateTotal(Optional ByVal bDisplayPurpose As Boolean = True) As Decimal
        Dim ldecTotal As Decimal
        Try
            ' An empty grid exits and returns the Decimal default, 0.
            If dgvResults.Rows.Count = 0 Then Exit Function
            For i As Integer = 0 To dgvResults.Rows.Count - 1
                If bDisplayPurpose Then
                    If rdoIncVat.Checked Then
                        ldecTotal += dgvResults.Item("TotalWithVat", i).Value
                    Else
                        ldecTotal += dgvResults.Item("Total", i).Value
                    End If
                Else
                    ldecTotal += dgvResults.Item("Total", i).Value
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
        Return ldecTotal
    End Function

    ''' <summary>
    ''' Loads the deal iDealId into the controls, the selected-product arrays, the grid and the
    ''' channel checks. The edit flags are set only if every step succeeds.
    ''' </summary>
    Public Sub EditDeal()
        Try
            FillDefualt(iDealId)
            btnCancel.Enabled = False
            ' If no row matches, the (0) index throws and the catch shows the message, so nothing
            ' is loaded.
            Dim dr As DataRow = mDeals.Tables(sDealTable).Select("DealID = " & iDealId)(0)
            If Not dr Is Nothing Then
                txtDealDesc.Text = dr("Description")
                txtCommission.Text = CDec(System.Math.Round(CDec(dr("TotalCommission")), 2))
                txtDealName.Text = dr("Name")
                txtTotal.Text = Math.Round(dr("Total"), 2, MidpointRounding.AwayFromZero)
                mConnectionDefinitionID = IIf(dr("ConnectionDefinitionID") Is DBNull.Value, 0, dr("ConnectionDefinitionID"))
                dtpFromDate.Value = dr("FromDate")
                ' A null ToDate leaves the picker on today's date but unchecked, which save turns
                ' back into DBNull.
                dtpTodate.Value = IIf(dr("Todate") Is DBNull.Value, Date.Today, dr("Todate"))
                dtpTodate.Checked = IIf(dr("Todate") Is DBNull.Value, False, True)
                chkActive.Checked = dr("Active")
                chkHotDeal.Checked = (dr("bHotDeal"))
                Dim biconLoad As Object = IIf(IsDBNull(dr("Icon")), "", dr("Icon"))
                Dim ColorDefault As String = IIf(IsDBNull(dr("ColourTheme")), "", dr("ColourTheme"))
                ' An empty icon loads as "", so its length of 0 skips the image. Stored bytes are
                ' decoded into the sample button image.
                If biconLoad.length > 0 Then
                    Icons = dr("Icon")
                    bIcon = dr("Icon")
                    Dim tempMemStream As New System.IO.MemoryStream(Icons)
                    btnSampleDeal.Image = System.Drawing.Image.FromStream(tempMemStream)
                    btnSampleDeal.ImageAlign = ContentAlignment.MiddleLeft
                End If
                If ColorDefault <> "" Then
                    DefaultColor = dr("ColourTheme")
                    btnSampleDeal.BackColor = System.Drawing.Color.FromName(dr("ColourTheme"))
                    btnSampleDeal.BackColor = System.Drawing.ColorTranslator.FromHtml(dr("ColourTheme"))
                    btnSampleDeal.Text = txtDealName.Text + " " + txtTotal.Text
                    btnSampleDeal.TextAlign = ContentAlignment.MiddleRight
                    btnSampleDeal.ForeColor = System.Drawing.Color.White
                End If
            End If

            ' Both ID arrays are sized to the item count. mSelectedProductIDsFromWizad is filled
            ' only at the positions of connection items, and its other positions stay unset.
            Dim dritem() As DataRow = mDeals.Tables(sDealItemTable).Select("DealID = " & iDealId)
            Dim ldrItem As DataRow
            Dim lSelItemcount As Integer = 0
            ReDim mSelectedProductIDs(drItem.Length - 1)
            ReDim mSelectedProductIDsFromWizad(drItem.Length - 1)
            ' An upper bound of -1 gives an empty array.
            ReDim mSelectedTrackableItemIDs(-1)
            For Each ldrItem In drItem
                mSelectedProductIDs.SetValue(ldrItem("ProductID"), lSelItemcount)
                If Boolean.Parse(ldrItem("bConnectionItem")) = True Then
                    mSelectedProductIDsFromWizad.SetValue(ldrItem("ProductID"), lSelItemcount)
                End If
                lSelItemcount += 1
                ' Appending "0" turns DBNull into "0" and leaves zero as "00", so only a non-zero
                ' cash back passes. For example, 5 becomes "50" and passes, then the real 5 is
                ' assigned.
                If CDec(ldrItem("Cashback") & "0") <> 0 Then
                    txtCashBack.Amount = CDec(ldrItem("Cashback"))
                End If
            Next
            ' The grid is built only after the ID arrays are filled.
            AddToGrid(-99)

            drItem = mDeals.Tables(sDealChannelTable).Select(" DealID = " & iDealId)
            Dim i As Integer = 0
            ' All channels are unchecked first, so only the channels stored for this deal end up
            ' checked.
            For i = 0 To chkChannel.Items.Count - 1
                chkChannel.SetItemChecked(i, False)
            Next
            For i = 0 To drItem.Length - 1
                Dim j As Integer = 0
                For Each lCls As cListItems In chkChannel.Items
                    If lCls.ID = drItem(i)("ChannelID") Then
                        chkChannel.SetItemChecked(j, True)
                        Exit For
                    End If
                    j += 1
                Next
            Next
            ' These flags are set only when the whole load completes without an exception.
            isWizadEdit = True
            bLoadData = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End Try
    End Sub

#End Region

End Class
