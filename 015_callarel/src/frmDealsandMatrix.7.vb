' Option Compare Text makes every = and <> string test here case-insensitive, including the
' column-name exclusions in CalculateVAT and the empty-text checks. The file filters and lays out
' the handset/tariff matrix grid, rebuilds the deal tiles from the deal list web service, looks up
' a sale channel's stock site and limits, and converts matrix prices between VAT-inclusive and
' VAT-exclusive. The matrix search rebuilds the RowFilter on dtMatrix's default view, rebinds dgv,
' then hides or freezes columns. Deal search sets bIsSearched around CreateDeals, which disposes
' the old panels in fcpDeal and adds one CustomDealPanel per returned row. Enter in any search box
' is routed to the matching search button.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealsandMatrix
    Inherits frmBase

    'For deals

    Private Sub btnSearchHandsetTariff_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchHandsetTariff.Click
        Try

            If Not dtMatrix Is Nothing Then

                ' The filter lives on dtMatrix.DefaultView, which is shared, so it is cleared
                ' first. Each search then starts from the full table rather than narrowing the
                ' previous result.
                Dim dv As DataView = dtMatrix.DefaultView
                dv.RowFilter = ""

                ' In running-total mode, HandsetID -1 rows are always filtered out. Otherwise no
                ' base filter applies, and only the stock check can add one.
                If bAllowRunningTotalMatrix Then
                    If chkHideUnavailableHandset.Checked Then
                        ' When the unfiltered view is empty, no filter is set.
                        If dv.Count > 0 Then
                            dv.RowFilter = "HandsetID <> -1 and QtyInStock >0"
                        End If
                    Else
                        dv.RowFilter = "HandsetID <> -1"
                    End If

                Else
                    If chkHideUnavailableHandset.Checked Then
                        If dv.Count > 0 Then
                            dv.RowFilter = "QtyInStock>0"
                        End If
                    Else
                        dv.RowFilter = ""
                    End If

                End If


                ' The text check uses the table's row count, not the filtered view. A search still
                ' applies when the stock filter has hidden every row.
                If Not txtSearchHandset.Text.Trim = "" AndAlso dtMatrix.Rows.Count > 0 Then
                    ' Any base filter is wrapped in parentheses before the LIKE clause is
                    ' appended, and single quotes are doubled. For example, "QtyInStock>0" and
                    ' text o'ne give "(QtyInStock>0) and [Handset/Tariff] like '%o''ne%' ". The
                    ' brackets are needed because the column name contains a slash.
                    dv.RowFilter = If(dv.RowFilter = "", "", "(" & dv.RowFilter & ") and ") & "[Handset/Tariff] like '%" & txtSearchHandset.Text.Trim.Replace("'", "''") & "%' "
                End If

                ' All columns are made visible again first. Otherwise columns hidden by an earlier
                ' product search would stay hidden.
                For Each c As DataGridViewColumn In dgv.Columns
                    c.Visible = True
                Next

                If bAllowRunningTotalMatrix Then
                    ' In this mode the view is bound only if the grid already has columns. The
                    ' named columns HandsetID, Handset/Tariff and QtyInStock must exist, or the
                    ' lookup fails into the catch.
                    If dgv.Columns.Count > 0 Then
                        dgv.DataSource = dv

                        dgv.Columns("HandsetID").Visible = False
                        dgv.Columns("Handset/Tariff").Frozen = True

                        dgv.Columns("QtyInStock").Visible = False


                    End If
                Else
                    ' Here the grid is bound first and then laid out by position. Columns 0 to 5
                    ' are hidden, and column 6 is the only one forced visible.
                    dgv.DataSource = dv

                    If dgv.Columns.Count > 0 Then

                        dgv.Columns(0).Visible = False
                        ' Each of columns 0 to 6 is frozen, so column 6 stays pinned on the left
                        ' while the remaining columns scroll.
                        dgv.Columns(0).Frozen = True
                        dgv.Columns(1).Visible = False
                        dgv.Columns(1).Frozen = True
                        dgv.Columns(2).Visible = False
                        dgv.Columns(2).Frozen = True
                        dgv.Columns(3).Visible = False
                        dgv.Columns(3).Frozen = True

                        dgv.Columns(4).Visible = False
                        dgv.Columns(4).Frozen = True

                        dgv.Columns(5).Visible = False
                        dgv.Columns(5).Frozen = True

                        dgv.Columns(6).Visible = True
                        dgv.Columns(6).Frozen = True

                        ' Columns 7 and 8 are touched only when more than 8 columns exist, and 9
                        ' and 10 only when more than 10. Narrower result sets therefore do not
                        ' raise an index error.
                        If dgv.Columns.Count > 8 Then
                            dgv.Columns(7).Visible = False
                            dgv.Columns(7).Frozen = True

                            dgv.Columns(8).Visible = False
                            dgv.Columns(8).Frozen = True
                        End If

                        If dgv.Columns.Count > 10 Then
                            dgv.Columns(9).Visible = False
                            dgv.Columns(9).Frozen = True

                            dgv.Columns(10).Visible = False
                            dgv.Columns(10).Frozen = True
                        End If


                        Me.dgv.Columns(6).DefaultCellStyle.BackColor = SystemColors.ButtonFace


                    End If
                End If


                If Not txtSearchProduct.Text.Trim = "" Then
                    ' The product text is used as a regular expression, not a plain substring. An
                    ' invalid pattern throws, and the catch reports it in a message box.
                    Dim SearchItem As New System.Text.RegularExpressions.Regex(txtSearchProduct.Text.Trim, System.Text.RegularExpressions.RegexOptions.IgnoreCase)

                    For Each c As DataGridViewColumn In dgv.Columns
                        ' Column index 6 is exempt in both layout modes, so it stays visible
                        ' whatever the product pattern matches.
                        If SearchItem.IsMatch(c.Name) = False AndAlso c.Index <> 6 Then
                            c.Visible = False
                        End If
                    Next
                End If

                ' Rebinding invalidates any previously picked cell. The selection, the OK button
                ' and mCustomPanel are reset together so nothing stale can be confirmed.
                dgv.ClearSelection()
                Me.btnOK.Enabled = False
                Me.mCustomPanel = Nothing

            End If
        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try


    End Sub

    Private Sub btnSearchDeals_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSearchDeals.Click
        Try
            ' The flag is true only for the duration of this call. CreateDeals catches its own
            ' exceptions, so execution normally reaches the reset below.
            bIsSearched = True

            Call CreateDeals()

            bIsSearched = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtSearchDeals_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtSearchDeals.KeyPress
        Try
            ' Enter triggers the deal search through PerformClick, so the button's own handler
            ' runs exactly as if it were clicked.
            If e.KeyChar = ChrW(Keys.Enter) Then
                btnSearchDeals.PerformClick()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' This handler is attached to both the handset box and the product box. Either one reruns the
    ''' same matrix search.
    ''' </summary>
    Private Sub txtSearchHandset_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtSearchHandset.KeyPress, txtSearchProduct.KeyPress
        Try
            If e.KeyChar = ChrW(Keys.Enter) Then
                btnSearchHandsetTariff.PerformClick()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub CreateDeals()
        Try

            Dim iCount As Integer
            Dim newFont As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim newFont1 As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Dim newFont2 As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Dim newFont3 As New Font("Microsoft Sans Serif", 8.25!, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim sSelectedchannel As String

            sSelectedchannel = ""

            ' Right 79 decides once, before the loop, whether any panel will show its GP figure.
            Dim IsEmployeeHasPermission As Boolean = frmUserRightsValidate.VerifyUserRight(79, cEnumPermissionScope.GrantedAllScope, cSession.LogedInEmployeeID, False)

            ' Channels come from ticked items. IDs 3 and 7 give "3,7", and
            ' nothing ticked gives "-99".
            For Each idx As Integer In clbChannels.CheckedIndices
                ' Each ticked item is assumed to be a cListItems, and its ID is appended with a
                ' trailing comma.
                sSelectedchannel = sSelectedchannel + CType(clbChannels.Items.Item(idx), cListItems).ID.ToString & ","
            Next

            If sSelectedchannel.Trim.Length <> 0 Then
                ' Mid drops the final comma, so "3,7," becomes "3,7".
                sSelectedchannel = Mid(sSelectedchannel, 1, Len(sSelectedchannel) - 1)
            Else
                sSelectedchannel = "-99"
            End If


            Dim bIsPickupAllowed As Boolean = True
            ' The initial True is replaced by right 1058, which is passed to the service as the
            ' pickup flag.
            bIsPickupAllowed = mCommon.EmployeeAccessPermited(1058, False) 'Allowed Pickup Prospect

            Dim Lidata As cListItems = CType(lstNetwork.SelectedItem, cListItems)
            ' Without a selected network the method returns silently, and the existing deal panels
            ' stay on screen.
            If Lidata Is Nothing Then Exit Sub

            Dim dsDeals As DataSet

            If bIsSearched Then
                If Not txtSearchDeals.Text.Trim = "" Then
                    dsDeals = Common.oWS.LatestDealList(cSession.DealerCode, 0, Lidata.ID, 0, 0, sSelectedchannel, True, False, False, 0, bIsPickupAllowed, txtSearchDeals.Text.Trim)
                Else
                    If Lidata Is Nothing Then Exit Sub
                    dsDeals = Common.oWS.LatestDealList(cSession.DealerCode, 0, Lidata.ID, 0, 0, sSelectedchannel, True, False, False, 0, bIsPickupAllowed, txtSearchDeals.Text.Trim)
                End If
            Else
                dsDeals = Common.oWS.LatestDealList(cSession.DealerCode, 0, Lidata.ID, 0, 0, sSelectedchannel, True, False, False, 0, bIsPickupAllowed, txtSearchDeals.Text.Trim)
            End If

            ' If no dataset is returned, the old panels are likewise left in place.
            If dsDeals Is Nothing Then Exit Sub

            ' Disposing a child removes it from its parent's collection. Walking from the last
            ' index down keeps the remaining indices valid, and Clear then empties whatever is
            ' left.
            For i As Integer = fcpDeal.Controls.Count - 1 To 0 Step -1
                fcpDeal.Controls(i).Dispose()
            Next
            fcpDeal.Controls.Clear()

            Dim rowDeal As DataRow

            ' Deals are read from the table named by sListTable, while images come from
            ' tblDealImage in the same dataset, matched by DealID.
            For Each rowDeal In dsDeals.Tables(sListTable).Rows

                iCount = iCount + 1
                Dim cPanel As New CustomDealPanel

                ' A zero Total selects the background image variant used for free deals.
                If Val(rowDeal("Total")) <> 0 Then
                    cPanel.BackgroundImage = WinResourceFile.deals_bg
                Else
                    cPanel.BackgroundImage = WinResourceFile.deals_bg_with_free
                End If

                cPanel.BackgroundImageLayout = ImageLayout.Center
                cPanel.DealDescription = rowDeal("Description").ToString
                cPanel.DealDescriptionFont = newFont
                If chkIncludingVATDeals.Checked = True Then
                    ' With the VAT box ticked, Total and VAT are added before formatting. For
                    ' example, 99.50 plus 19.90 with symbol £ gives "£ 119.40".
                    cPanel.DealPrice = Format(rowDeal("Total") + rowDeal("VAT"), cSession.CurrencySymbol & " #0.00")
                Else
                    cPanel.DealPrice = Format(rowDeal("Total"), cSession.CurrencySymbol & " #0.00")
                End If

                cPanel.DealPriceFont = newFont2
                cPanel.DealTitle = rowDeal("Name").ToString
                cPanel.DealTitleFont = newFont1
                ' Tag holds the DealID as text and is the only row identifier stored on the panel.
                cPanel.Tag = rowDeal("DealID").ToString
                cPanel.DealDescriptionColor = Color.DeepSkyBlue
                cPanel.DealPriceColor = Color.Red
                cPanel.DealTitleColor = Color.White
                ' GP text, colour and font are set only for employees holding right 79. Other
                ' panels leave these properties unset.
                If IsEmployeeHasPermission Then
                    cPanel.DealGP = "GP: " & Format(rowDeal("GP"), "#0.00")
                    cPanel.DealGPColor = Color.BlueViolet
                    cPanel.DealGPFont = newFont3
                End If
                'handle picturebox
                Dim handSetInfo() As DataRow = dsDeals.Tables("tblDealImage").Select(" BasicPicture is not null and DealID =" & rowDeal("DealID").ToString)
                If handSetInfo.Length <> 0 Then
                    Dim bPreviousImage As Bitmap = Nothing
                    ' When a deal has several images, each one replaces the previous HandsetImage,
                    ' so the last row wins. The bitmap it replaces is disposed immediately after
                    ' the swap.
                    For Each drHandset As DataRow In handSetInfo
                        Using ImageBuffer As Image = Image.FromStream(New IO.MemoryStream(CType(drHandset("BasicPicture"), Byte())))
                            Using ImageCopy As Image = CType(ImageBuffer.Clone, Image)
                                ' ResizeImage returns encoded bytes sized to sizeThumbnail. These
                                ' are decoded into a new Bitmap, which outlives both Using blocks.
                                Dim ThumbnailImage1 As Byte() = BelraTix.Images.ResizeImage(ImageCopy, CInt(sizeThumbnail.Width), CInt(sizeThumbnail.Height), True, 75)
                                Dim bImage1 As Bitmap = New Bitmap(New IO.MemoryStream(ThumbnailImage1))
                                cPanel.HandsetImage = bImage1
                                If bPreviousImage IsNot Nothing Then bPreviousImage.Dispose()
                                bPreviousImage = bImage1
                            End Using
                        End Using
                    Next
                Else
                    cPanel.HandsetImage = Nothing
                End If


                ' The running count makes names unique within this rebuild, for example
                ' CustomPanel1 and CustomPanel2, and also sets the tab order.
                cPanel.Name = "CustomPanel" & iCount.ToString
                cPanel.Size = New System.Drawing.Size(231, 157)
                cPanel.TabIndex = iCount
                fcpDeal.Controls.Add(cPanel)

                ' Handlers are attached to each new panel only, because the old panels were
                ' disposed above.
                AddHandler cPanel.DoubleClick, AddressOf DoubleClickButton
                AddHandler cPanel.Click, AddressOf ClickButton

            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The return value is the stock site ID, or 0 when no channel or site is available or any
    ''' exception occurs. The ByRef outputs carry the channel's sale limit, minimum margin and
    ''' mandatory-check flags.
    ''' </summary>
    Protected Friend Function GetStockSite(ByVal ChannelID As Integer, ByRef SaleLimit As Decimal, ByRef MinimumMargin As Decimal, ByRef IsCv2AvsMandetory As Boolean, ByRef IsConnectionProofMandatory As Boolean) As Integer

        Try
            ' The two numeric outputs are zeroed first, so every early return leaves them at 0.
            ' The two Boolean outputs are not reset here.
            SaleLimit = 0
            MinimumMargin = 0
            ' A missing table or dataset throws on access, and the catch turns that into a silent
            ' return of 0.
            If cSession.dsSiteChannels.Tables(0) Is Nothing Then
                mCommon.MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            End If

            If cSession.dsSiteChannels.Tables(0).Rows.Count = 0 Then
                mCommon.MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            End If

            ' Only active rows for the given channel count. The channel ID is concatenated
            ' directly into the filter expression.
            Dim drowChannel() As DataRow = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and  ChannelID =" & ChannelID)
            If drowChannel Is Nothing Then
                Dim dsChannels As DataSet = cSession.ChannelList
                Dim sChannelName As String = ""
                If Not dsChannels.Tables(0) Is Nothing Then
                    ' The channel name comes from the session channel list. If several rows match,
                    ' the last name wins; it carries a trailing space so the message reads
                    ' naturally.
                    For Each ch As DataRow In dsChannels.Tables(0).Select("ChannelID =" & ChannelID)
                        sChannelName = ch("name") & " "
                    Next
                End If
                mCommon.MsgBox(sChannelName & "Sale channel is not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            End If

            If drowChannel.Length = 0 Then
                Dim dsChannels As DataSet = cSession.ChannelList
                Dim sChannelName As String = ""
                If Not dsChannels.Tables(0) Is Nothing Then
                    For Each ch As DataRow In dsChannels.Tables(0).Select("ChannelID =" & ChannelID)
                        sChannelName = ch("name") & " "
                    Next
                End If
                mCommon.MsgBox(sChannelName & "Sale channel is not available for " & cSession.LogedInSiteName & ".", MsgBoxStyle.Information, "salestar connect")
                Return 0
            End If

            For Each drow As DataRow In drowChannel

                ' A DBNull stock site becomes 0. In that case the message is shown, but the
                ' outputs below are still filled and 0 is returned.
                Dim iSiteID As Integer = IIf(IsDBNull(drow("StockSiteID")) = True, 0, drow("StockSiteID"))
                If iSiteID <= 0 Then mCommon.MsgBox("Stock site is not available for " & drow("ChanelName") & " Sale channel of " & cSession.LogedInSiteName & " .", MsgBoxStyle.Information, "salestar connect")

                SaleLimit = IIf(IsDBNull(drow("SaleLimit")) = True, 0, drow("SaleLimit"))
                MinimumMargin = IIf(IsDBNull(drow("MinimumMargin")) = True, 0, drow("MinimumMargin"))

                ' IIf yields 0 for DBNull, which converts to False for the Boolean outputs.
                IsCv2AvsMandetory = IIf(IsDBNull(drow("bCv2AvsMandatory")) = True, 0, drow("bCv2AvsMandatory"))
                IsConnectionProofMandatory = IIf(IsDBNull(drow("bConnectionProofMandatory")) = True, 0, drow("bConnectionProofMandatory"))

                ' The method returns inside the loop, so only the first matching active row is
                ' ever used.
                Return iSiteID
            Next

        Catch ex As Exception
            Return 0
        End Try

    End Function

    Private Sub CalculateVAT(ByVal dt As DataTable, ByVal bIncVAT As Boolean)

        Try

            If dt Is Nothing Then Exit Sub
            For Each dr As DataRow In dt.Rows
                For Each c As DataColumn In dt.Columns
                    ' Identifier, stock, commission and VAT-rate columns are skipped. Every other
                    ' column is treated as a price cell, and the name tests ignore case.
                    If c.ColumnName <> "Handset/Tariff" And c.ColumnName <> "ProductID" And c.ColumnName <> "QtyInStock" And c.ColumnName <> "CategoryCommission" And c.ColumnName <> "CountryCommission" And c.ColumnName <> "ProductClassID" And c.ColumnName <> "CountryNonStaffCommission" And c.ColumnName <> "NonSaleStaffCommissionForGP" And c.ColumnName <> "CommissionForGP" And c.ColumnName <> "CategorynonStaffCommission" And c.ColumnName <> "HandsetVAT" Then
                        ' The currency symbol is stripped and the text is split on line breaks.
                        ' Only the first line is treated as the amount.
                        Dim DataStr As String = Replace(dr(c).ToString, cSession.CurrencySymbol, "", 1, , CompareMethod.Text)
                        Dim Datas() As String = DataStr.Split(Chr(10), Chr(13))
                        Dim VatAmount As Decimal
                        If bIncVAT = True Then
                            ' "Inclusive" adds the rate and "exclusive" removes it. At 20%, 100
                            ' becomes 120.00, and 120 becomes 120 × 100 / 120 = 100.00. An empty
                            ' HandsetVAT becomes the string "0", giving a zero rate.
                            VatAmount = Datas(0) + (Datas(0) * CType(dr("HandsetVAT") & "0", Decimal) / 100)
                        Else
                            VatAmount = Datas(0) * 100 / (100 + CType(dr("HandsetVAT") & "0", Decimal))
                        End If
                        VatAmount = Decimal.Round(VatAmount, 2)
                        ' With GP display on, only the first-line amount is replaced inside the
                        ' original cell text, so any further lines survive. Otherwise the cell
                        ' becomes the symbol plus the rounded amount alone.
                        If bDisplayGP = True Then
                            DataStr = Replace(CStr(dr(c)), Datas(0), VatAmount, 1, , CompareMethod.Text)
                        Else
                            DataStr = cSession.CurrencySymbol & Decimal.Round(VatAmount, 2)
                        End If
                        ' A non-numeric first line throws and is reported. Cells rewritten before
                        ' that point keep their converted values.
                        dr(c) = DataStr
                    End If

                Next

            Next
            Dim dv As DataView = dt.DefaultView
            ' The grid is rebound to the table's default view, so its existing RowFilter still
            ' applies to the converted data.
            dgv.DataSource = dv
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub


End Class
