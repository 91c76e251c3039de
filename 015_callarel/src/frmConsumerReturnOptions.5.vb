' Helpers for the consumer return options form. They check that an exchanged product's class fits
' the current connection definition, show exchange item and item-age details, move controls to
' close layout gaps, clear and enable controls recursively, and validate the return input. Product
' rows come from the session-wide cSession.dsCache DataSet, which is filled from the web service
' only when a product is missing. With Option Compare Text, every string comparison below ignores
' case, so checks such as the one against "cmbStatus" match names in any casing.
Option Compare Text
Option Explicit On 

Imports callarel.mCommon
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmConsumerReturnOptions
    Inherits frmBase

#Region "Functions"

    ''' <summary>
    ''' Loads both products into the cache first. The class check applies only when
    ''' iConnectionDefinitionID is positive. It returns True as soon as a component row of that
    ''' definition with the exchanged product's type lists the exchanged product's class. When the
    ''' definition ID is zero or negative, any exchange passes.
    ''' </summary>
    Private Function CheckExchangeProductClass(ByVal iOriginalProductID As Integer, ByVal iExchangedProductID As Integer) As Boolean
        Try
            Dim dr As DataRow = Nothing
            ' Rows.Find searches by the table's primary key, so tblProduct must define one or Find
            ' raises an exception.
            If cSession.dsCache IsNot Nothing Then dr = cSession.dsCache.Tables("tblProduct").Rows.Find(iOriginalProductID)
            Dim ProductByte As Byte()
            Dim SizeOFDataSet As Integer
            Dim iOriginalproductClassID As Integer
            Dim iExchangeProductClassID As Integer
            Dim iExchangeTypeID As Integer
            Dim drConnectionDefinitionComponentArr() As DataRow
            Dim drConnectionDefinitionComponent As DataRow
            Dim drConnectionDefinitionComponentProductClassArr() As DataRow
            Dim drConnectionDefinitionComponentProductClass As DataRow
            ' A Nothing cache always leaves dr Nothing, so this fetch also creates the cache.
            ' Merge keeps products that were cached earlier and adds the new rows.
            If dr Is Nothing Then
                ProductByte = Common.oWS.SaleProductDataByteList(iOriginalProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                If cSession.dsCache Is Nothing Then
                    cSession.dsCache = DecompressDataSet(ProductByte, SizeOFDataSet)
                Else
                    cSession.dsCache.Merge(DecompressDataSet(ProductByte, SizeOFDataSet))
                End If
            End If

            ' By this point dsCache is always set, because a Nothing cache forced the fetch above.
            dr = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)
            If dr Is Nothing Then
                ProductByte = Common.oWS.SaleProductDataByteList(iExchangedProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
                If cSession.dsCache Is Nothing Then
                    cSession.dsCache = DecompressDataSet(ProductByte, SizeOFDataSet)
                Else
                    cSession.dsCache.Merge(DecompressDataSet(ProductByte, SizeOFDataSet))
                End If
            End If
            ' If the service data still lacks either product, Find returns Nothing and the indexer
            ' throws, which goes to the caller through the Catch.
            iOriginalproductClassID = cSession.dsCache.Tables("tblProduct").Rows.Find(iOriginalProductID)("ProductClassID")
            iExchangeProductClassID = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)("ProductClassID")
            iExchangeTypeID = cSession.dsCache.Tables("tblProduct").Rows.Find(iExchangedProductID)("ProductTypeID")
            If iConnectionDefinitionID > 0 Then
                ' Picks the component rows of the current connection definition whose
                ' ProductTypeID matches the exchanged product's type.
                drConnectionDefinitionComponentArr = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID =" & iConnectionDefinitionID & "And ProductTypeID=" & iExchangeTypeID)
                ' If there are no component rows, or no class row matches, the loops end and the
                ' method returns False.
                For Each drConnectionDefinitionComponent In drConnectionDefinitionComponentArr
                    drConnectionDefinitionComponentProductClassArr = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID=" & drConnectionDefinitionComponent("ConnectionDefinitionComponentID"))
                    For Each drConnectionDefinitionComponentProductClass In drConnectionDefinitionComponentProductClassArr
                        If iExchangeProductClassID = drConnectionDefinitionComponentProductClass("ProductClassID") Then
                            Return True
                        End If
                    Next
                Next
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Shows the exchange product code. For an exchange that comes from a retail return with
    ''' trackable items selected, the name label also gets the details of the first selected
    ''' trackable item on a second line.
    ''' </summary>
    Private Function ShowExchangeItemData(ByVal dr As DataRow)
        Try
            lblExchangeProductCode.Text = dr("ProductCode")
            If bFromRetailReturn And SelectedTrackableItemIDsForExchange IsNot Nothing Then
                ' A null bWithLargeStock counts as False. When it is set, the first selected item
                ' may not be in dtTrackableItem yet, so it is fetched by ID and merged in before
                ' the lookup.
                If IIf(IsDBNull(cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")), False, cSession.CompanyData.Tables("tblCompany").Rows(0)("bWithLargeStock")) = True Then
                    If dtTrackableItem.Select("TrackableItemID = " & SelectedTrackableItemIDsForExchange(0)).Length = 0 Then
                        Dim dReturn As DataSet = Common.oWS.ListWithNumber(SelectedTrackableItemIDsForExchange(0), 0, 0, 0, cSession.DealerCode)
                        dtTrackableItem.Merge(dReturn.Tables(0))
                    End If
                End If
                Dim drTrackableDetail() As DataRow = dtTrackableItem.Select("TrackableItemID=" & SelectedTrackableItemIDsForExchange(0))
                ' When no row matches, sExchangedTrackableDetails keeps whatever text it already
                ' held, and that text is still appended below.
                If drTrackableDetail.Length > 0 Then
                    sExchangedTrackableDetails = drTrackableDetail(0)("TrackableItemDetails").ToString
                End If
                lblExchangeProductName.Text = dr("Name").ToString & vbNewLine & sExchangedTrackableDetails
            Else
                lblExchangeProductName.Text = dr("Name")
            End If

        Catch ex As Exception
            Throw ex
        End Try


    End Function

    ''' <summary>
    ''' Shows the item-age labels and moves them to y=126 when the bin/bulk row is hidden. The age
    ''' text shown is sStockAge, not the day count worked out here.
    ''' </summary>
    Private Function ShowItemAge()
        Try
            lblItemAgeTitle.Visible = True
            lblItemAge.Visible = True
            If bShowBinBulk Then
            Else
                Dim Locationlblitemage As New Point(lblItemAgeTitle.Location.X, 126)
                Dim Locationlblitemageval As New Point(lblItemAge.Location.X, 126)

                lblItemAgeTitle.Location = Locationlblitemage
                lblItemAge.Location = Locationlblitemageval
            End If

            ' Only the first row's InvoiceDate is used. With no invoice rows, no age text or
            ' warning is set.
            If Not dtOriginalInvoice Is Nothing AndAlso dtOriginalInvoice.Rows.Count > 0 Then
                Dim dtCurrent As DateTime
                Dim iCurrentDay As Integer
                dtCurrent = dtOriginalInvoice.Rows(0)("InvoiceDate")
                lblItemAge.Text = sStockAge.Trim
                ' DateDiff counts day boundaries between the two dates. The warning needs the
                ' count to exceed iMaxPeriod strictly. Example: with iMaxPeriod 30, an invoice 30
                ' days old passes and one 31 days old shows the warning.
                iCurrentDay = DateDiff(DateInterval.Day, dtCurrent, Date.Today)
                If iCurrentDay > iMaxPeriod Then
                    lblWarning.Visible = True
                    lblWarning.Text = "Return period is expired"
                End If

            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Packs the form for the four combinations of the flags. Inside this method, ShowItemAge is
    ''' the Boolean parameter, not the method of that name. Some moves set absolute Y values and
    ''' others subtract from the current positions, so calling it twice with the same flags shifts
    ''' GroupBox3 and lblWarning twice. Example: two calls with both flags False move GroupBox3 up
    ''' 160 pixels in total.
    ''' </summary>
    Private Function SetControlLocations(ByVal ShowBinBulk As Boolean, ByVal ShowItemAge As Boolean)
        Try
            Dim iFormHeight As Integer = Me.Size.Height
            Dim iPanelHeight As Integer = Panel2.Size.Height
            Dim LocationGroupBox3 As Point
            Dim LocationlblWarning As Point
            ' Bin/bulk shown but no item age: the options group goes to y=179 and GroupBox1 to
            ' y=300, while the lower controls, the panel and the form all lose 20 pixels.
            If ShowBinBulk And Not ShowItemAge Then
                Dim LocationgbRefReturnOptions As New Point(gbRefReturnOptions.Location.X, 179)
                Dim LocationGroupBox1 As New Point(GroupBox1.Location.X, 300)
                LocationGroupBox3 = New Point(GroupBox3.Location.X, GroupBox3.Location.Y - 20)
                LocationlblWarning = New Point(lblWarning.Location.X, lblWarning.Location.Y - 20)
                gbRefReturnOptions.Location = LocationgbRefReturnOptions
                GroupBox1.Location = LocationGroupBox1
                iPanelHeight = iPanelHeight - 20
                iFormHeight = iFormHeight - 20
            ElseIf Not ShowBinBulk And ShowItemAge Then
                Dim LocationlblItemage As New Point(lblItemAge.Location.X, 122)
                Dim LocationlblItemageVal As New Point(lblItemAgeTitle.Location.X, 122)
                Dim LocationgbRefReturnOptions As New Point(gbRefReturnOptions.Location.X, 145)
                Dim LocationGroupBox1 As New Point(GroupBox1.Location.X, 266)
                LocationGroupBox3 = New Point(GroupBox3.Location.X, GroupBox3.Location.Y - 75)
                LocationlblWarning = New Point(lblWarning.Location.X, lblWarning.Location.Y - 75)
                gbRefReturnOptions.Location = LocationgbRefReturnOptions
                GroupBox1.Location = LocationGroupBox1
                lblItemAge.Location = LocationlblItemage
                lblItemAgeTitle.Location = LocationlblItemageVal
                iFormHeight = iFormHeight - 75
            ElseIf Not ShowBinBulk And Not ShowItemAge Then
                Dim LocationgbRefReturnOptions As New Point(gbRefReturnOptions.Location.X, 122)
                Dim LocationGroupBox1 As New Point(GroupBox1.Location.X, 263)
                LocationGroupBox3 = New Point(GroupBox3.Location.X, GroupBox3.Location.Y - 80)
                LocationlblWarning = New Point(lblWarning.Location.X, lblWarning.Location.Y - 80)
                gbRefReturnOptions.Location = LocationgbRefReturnOptions
                GroupBox1.Location = LocationGroupBox1
                iPanelHeight = iPanelHeight - 20
                iFormHeight = iFormHeight - 80
            Else
                LocationGroupBox3 = New Point(GroupBox3.Location.X, GroupBox3.Location.Y)
                LocationlblWarning = New Point(lblWarning.Location.X, lblWarning.Location.Y)
            End If
            ' Panel2 is resized in every mode, including ItemReturnNew, which skips the other
            ' moves below.
            Panel2.Size = New Size(Panel2.Size.Width, iPanelHeight)
            If Not meReturnOption = enumReturnOption.ItemReturnNew Then
                GroupBox3.Location = LocationGroupBox3
                ' True in every case except both rows shown, so pnlReturnExchanges loses 20 pixels
                ' in the three packed layouts.
                If Not ShowBinBulk Or Not ShowItemAge Then
                    pnlReturnExchanges.Height = pnlReturnExchanges.Height - 20
                End If
                Me.Size = New Size(Me.Size.Width, iFormHeight)
                lblWarning.Location = LocationlblWarning
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Resets the input controls in both panels. An error is shown in a message box instead of
    ''' being thrown.
    ''' </summary>
    Private Sub ClearControls()
        Try
            ClearControlValues(pnlReturnExchanges)
            ClearControlValues(pnlDisconnect)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Matches exact types with GetType Is, so a subclass is not reset unless it is listed, as
    ''' CurrencyTextBox is. It recurses into nested Panel, GroupBox and TabPage controls. The first
    ''' exception shows a message and stops the rest of the reset.
    ''' </summary>
    Private Overloads Sub ClearControlValues(ByRef OwnerCTRL As Control)
        Try
            Dim index As Integer
            For Each CTRL As Control In OwnerCTRL.Controls
                If CTRL.GetType Is GetType(TextBox) Or CTRL.GetType Is GetType(CurrencyTextBox) Then
                    Dim sTextBoxName As String
                    sTextBoxName = CTRL.Name
                    If sTextBoxName = "" Then
                        Continue For
                    End If
                    ' In multiple-return mode, the quantity, comment and RA number stay filled so
                    ' they carry over to the next item.
                    If IsMultipleReturn AndAlso (CTRL.Name = "txtQuantityReturned" Or CTRL.Name = "txtComment" Or CTRL.Name = "txtRANumber") Then
                        Continue For
                    End If
                    CTRL.Text = ""
                    CTRL.Tag = Nothing
                ElseIf CTRL.GetType Is GetType(ComboBox) Then
                    Dim sCMBName As String
                    sCMBName = CTRL.Name

                    ' cmbStatus loses its data source as well as its selection, so it has to be
                    ' rebound before it is used again.
                    If sCMBName = "cmbStatus" Then
                        DirectCast(CTRL, ComboBox).DataSource = Nothing
                        DirectCast(CTRL, ComboBox).SelectedIndex = -1
                    Else

                        ' In multiple-return mode, the reason, destination and location choices
                        ' are kept for the next item.
                        If IsMultipleReturn AndAlso (CTRL.Name = "cmbReturnReason" Or CTRL.Name = "cmbReturnDestination" Or CTRL.Name = "cmbLocation" Or CTRL.Name = "cmbBinLocation" Or CTRL.Name = "cmbBulkArea") Then
                            Continue For
                        End If
                        DirectCast(CTRL, ComboBox).SelectedIndex = -1
                    End If
                ElseIf CTRL.GetType Is GetType(DateTimePicker) Then
                    Dim sDTPName As String
                    sDTPName = CTRL.Name

                    If sDTPName = "" Then
                        Continue For
                    End If
                    DirectCast(CTRL, DateTimePicker).Value = Now

                ElseIf CTRL.GetType Is GetType(CheckedListBox) Then
                    For index = 0 To DirectCast(CTRL, CheckedListBox).Items.Count - 1
                        DirectCast(CTRL, CheckedListBox).SetItemChecked(index, False)
                    Next
                ElseIf CTRL.GetType Is GetType(CheckBox) Then
                    DirectCast(CTRL, CheckBox).Checked = False
                    ' Status check boxes store their reset CheckState in Tag and get the
                    ' not-completed colour.
                    If String.Equals(DirectCast(CTRL, CheckBox).Parent.Name, "pnlStatusDisplay") Then
                        DirectCast(CTRL, CheckBox).Tag = DirectCast(CTRL, CheckBox).CheckState
                        DirectCast(CTRL, CheckBox).ForeColor = NOTCOMPLETEDCOLOR
                    End If

                ElseIf CTRL.GetType Is GetType(Label) Then
                    ' Labels are blanked only when their Tag is "clear". Any other label text
                    ' stays.
                    If Object.Equals(DirectCast(CTRL, Label).Tag, "clear") Then
                        DirectCast(CTRL, Label).Text = ""
                    End If

                ElseIf CTRL.GetType Is GetType(LinkLabel) Then
                    If Object.Equals(DirectCast(CTRL, LinkLabel).Tag, "clear") Then
                        DirectCast(CTRL, LinkLabel).Text = ""
                    ElseIf Not Object.Equals(DirectCast(CTRL, LinkLabel).Tag, Nothing) Then
                        DirectCast(CTRL, LinkLabel).Text = DirectCast(CTRL, LinkLabel).Tag.ToString
                    End If

                ElseIf CTRL.GetType Is GetType(Panel) Or CTRL.GetType Is GetType(GroupBox) Or CTRL.GetType Is GetType(TabPage) Then
                    ClearControlValues(CTRL)
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Enables or disables the inputs in both panels. Errors from the recursive overload surface
    ''' here as a message box.
    ''' </summary>
    Private Overloads Sub EnableControls(ByVal bValue As Boolean)
        Try
            EnableControls(pnlReturnExchanges, bValue)
            EnableControls(pnlDisconnect, bValue)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Uses TypeOf, so derived types also match, unlike ClearControlValues. A GroupBox is switched
    ''' as a whole rather than being walked into, and plain labels are not changed. This overload
    ''' has no handler of its own, so exceptions reach the caller.
    ''' </summary>
    Private Overloads Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        For Each CTRL As Control In OwnerCTRL.Controls
            If TypeOf CTRL Is TextBox Then
                Dim sTextBoxName As String
                sTextBoxName = DirectCast(CTRL, TextBox).Name
                If sTextBoxName = "" Then
                    Continue For
                End If
                DirectCast(CTRL, TextBox).Enabled = bValue
            ElseIf TypeOf CTRL Is ComboBox Then
                Dim sCMBName As String
                sCMBName = DirectCast(CTRL, ComboBox).Name
                If sCMBName = "" Then
                    Continue For
                End If
                DirectCast(CTRL, ComboBox).Enabled = bValue
            ElseIf TypeOf CTRL Is DateTimePicker Then
                Dim sDateTimePickerName As String
                sDateTimePickerName = DirectCast(CTRL, DateTimePicker).Name
                ' The collection date picker is always disabled, whatever bValue is.
                If sDateTimePickerName = "dtpCollectionDateTime" Then
                    DirectCast(CTRL, DateTimePicker).Enabled = False
                Else
                    DirectCast(CTRL, DateTimePicker).Enabled = bValue
                End If

            ElseIf TypeOf CTRL Is CheckedListBox Then
                DirectCast(CTRL, CheckedListBox).Enabled = bValue
            ElseIf TypeOf CTRL Is CheckBox Then
                Dim sChkName As String
                sChkName = DirectCast(CTRL, CheckBox).Name
                ' The delivery-received check box is always disabled, whatever bValue is.
                If sChkName = "chkDeliveryReceived" Then
                    DirectCast(CTRL, CheckBox).Enabled = False
                Else
                    DirectCast(CTRL, CheckBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is Button Then
                DirectCast(CTRL, Button).Enabled = bValue
            ElseIf TypeOf CTRL Is GroupBox Then
                DirectCast(CTRL, GroupBox).Enabled = bValue
            ElseIf TypeOf CTRL Is LinkLabel Then
                DirectCast(CTRL, LinkLabel).Enabled = bValue
            ElseIf TypeOf CTRL Is RadioButton Then
                DirectCast(CTRL, RadioButton).Enabled = bValue
            ElseIf TypeOf CTRL Is Panel Or TypeOf CTRL Is TabPage Then
                EnableControls(CTRL, bValue)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Checks the inputs in a fixed order. On the first failure it focuses that control, shows a
    ''' message and returns False. If an exception occurs, the message box appears and the Function
    ''' returns its default value, False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Try
            Dim drShow() As DataRow
            If cmbReturnDestination.SelectedIndex = -1 Then
                cmbReturnDestination.Focus()
                MsgBox("Please select a return destination.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If Not IsNumeric(cmbLocation.SelectedValue) Then
                cmbLocation.Focus()
                MsgBox("Please select a location.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            If Not IsNumeric(cmbReturnReason.SelectedValue) Then
                cmbReturnReason.Focus()
                MsgBox("Please select a return reason.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            ' Resets the supplier return type to its first entry as a side effect once the first
            ' three checks pass.
            cmbSupReturnType.SelectedIndex = 0

            ' Assumes the reason ID exists in tblReturnReason. drShow(0) throws when it does not,
            ' and that exception is caught below.
            drShow = mdsLookups.Tables("tblReturnReason").Select("ReturnReasonID=" & cmbReturnReason.SelectedValue.ToString)
            If CType(drShow(0)("CommentsMandatory"), Boolean) = True Then
                If Len(txtComment.Text.Trim) = 0 Then
                    txtComment.Focus()
                    MsgBox("Please enter comments.", MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            End If

            ' OrElse stops at the first failing test, so non-numeric text never reaches CType. The
            ' quantity must be between 1 and the maximum stored in Tag. Example: with a Tag of 5,
            ' "0" and "6" are rejected and "3" passes.
            If Not IsNumeric(txtQuantityReturned.Text) OrElse CType(txtQuantityReturned.Text, Integer) > CType(txtQuantityReturned.Tag, Integer) OrElse CType(txtQuantityReturned.Text, Integer) <= 0 Then
                txtQuantityReturned.Focus()
                MsgBox("Invalid quantity.", MsgBoxStyle.Information, "calritro connect")
                Return False
            End If

            ' The length test uses the trimmed text, but the cut keeps the first 500 raw
            ' characters, including any leading spaces.
            If Len(txtComment.Text.Trim) > 500 Then
                txtComment.Text = txtComment.Text.Substring(0, 500)
            End If
            If Len(txtRANumber.Text.Trim) > 100 Then
                txtRANumber.Text = txtRANumber.Text.Substring(0, 100)
            End If
            ' Runs the restocking fee handler with no sender, so the fee is worked out again
            ' before the input is accepted.
            txtRestockingFee_LostFocus(Nothing, Nothing)
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

#End Region

End Class
