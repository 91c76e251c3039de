' Manages vouchers sold as product type 20 on a retail sale order. It fills a grid panel with each
' voucher's reference and posting status, and reposts unposted vouchers by creating them on the
' VoucherMe web service. It also checks remaining balances before a return or cancel, redeems
' vouchers, and prints voucher PDFs. The methods share the form's dataset ds, mainly
' tblSaleOrderVoucherItem (held in the dtSaleOrderVoucherItem field), tblSaleOrderItem and
' tblSaleOrderDetail. Every VoucherMe call builds a new service proxy pointed at
' VoucherMeTpointURL and passes iCustomerID and LogedInEmployeeID. Option Compare Text makes
' string comparisons in this file case-insensitive, so "n/a" matches "N/A".
Option Compare Text

Imports BelraTix
Imports Calritro.View.Common
Imports Calritro.View.Common.Enums
Imports System.Drawing.Printing
Imports System.IO
Imports System.Environment
Imports calritro.cardtransaction
Imports calritro.cardtransaction.PaymentOptions
Imports calritro.cardtransaction.Util
Imports System.Xml.XPath
Imports Calritro.View.Common.cSession
Imports BarTender

Partial Public Class frmRetailNew
    Inherits frmBase


#Region "Variable Declaration"
#End Region

#Region "Payment Functions End"

    ''' <summary>
    ''' Builds a table of voucher rows and binds it to dvgVoucherMePanel. In sale return mode, the
    ''' given detail ID is first mapped to that row's existingsaleorderdetailid. The grid then lists
    ''' the vouchers of every sale order item whose saleorderdetailid is above zero, not only those
    ''' of that detail. Otherwise it lists the current voucher rows whose saleorderdetailid equals
    ''' sodid. Exceptions are rethrown to the caller.
    ''' </summary>
    Private Sub SetVoucherMePanelDataSource(ByVal sodid As Integer)
        Try
            Me.dvgVoucherMePanel.Enabled = True
            Dim dtTemp As New DataTable
            ' All six columns are String, so Booleans and prices are stored as their text, for
            ' example "True" or "12.50".
            dtTemp.Columns.Add("VoucherReference", Type.GetType("System.String"))
            dtTemp.Columns.Add("bPosted", Type.GetType("System.String"))
            dtTemp.Columns.Add("SaleOrderDetailID", Type.GetType("System.String"))
            dtTemp.Columns.Add("SellingPrice", Type.GetType("System.String"))
            dtTemp.Columns.Add("SaleOrderItemID", Type.GetType("System.String"))
            dtTemp.Columns.Add("Status", Type.GetType("System.String"))
            Dim ExistingSaleOrderDetailId As String = ""
            ' If the refreshed voucher table is missing or empty, control drops to the normal path
            ' below, which then tests the same table and binds nothing.
            If IsSaleReturn = True Then
                dtSaleOrderVoucherItem = ds.Tables("tblSaleOrderVoucherItem")
                If Not dtSaleOrderVoucherItem Is Nothing AndAlso dtSaleOrderVoucherItem.Rows.Count > 0 Then
                    ' A detail row with this ID must exist; with no match, rowArray(0) throws and
                    ' the exception goes to the catch below.
                    Dim rowArray() As DataRow = dtSaleOrderDetail.Select("SaleOrderDetailID=" & sodid)
                    ExistingSaleOrderDetailId = rowArray(0)("existingsaleorderdetailid")
                    sodid = ExistingSaleOrderDetailId
                    Dim dtSaleOrderItem As DataTable = ds.Tables("tblSaleOrderItem")
                    ' Only items whose detail ID is above zero are listed here; items with
                    ' negative detail IDs are the ones VoucherReturn and VoucherRedeem work on.
                    Dim rowArraysoi() As DataRow = dtSaleOrderItem.Select("saleorderdetailid>0")
                    For Each rsalesorderitem In rowArraysoi
                        Dim sOrderItemId As Integer = rsalesorderitem("saleorderitemid")
                        Dim rowArrayvoucher() As DataRow = dtSaleOrderVoucherItem.Select("saleorderitemid=" & sOrderItemId)
                        For Each r In rowArrayvoucher
                            Dim drTemp As DataRow = dtTemp.NewRow
                            With drTemp
                                .Item("VoucherReference") = r("VoucherReference")
                                ' bPosted True shows as "Success", anything else as "Repost"; this
                                ' text is what the grid's Status column displays.
                                If (r("bPosted") = True) Then
                                    .Item("Status") = "Success"
                                Else
                                    .Item("Status") = "Repost"
                                End If
                                .Item("bPosted") = r("bPosted")
                                .Item("SaleOrderDetailID") = r("SaleOrderDetailID")
                                .Item("SellingPrice") = r("SellingPrice")
                                .Item("SaleOrderItemID") = r("SaleOrderItemID")
                            End With
                            dtTemp.Rows.Add(drTemp)
                        Next
                    Next
                    ' Returning here skips the sodid filter below, so in return mode the panel
                    ' shows vouchers for all qualifying items at once.
                    Me.dvgVoucherMePanel.DataSource = dtTemp
                    Return
                End If
            End If

            If Not dtSaleOrderVoucherItem Is Nothing AndAlso dtSaleOrderVoucherItem.Rows.Count > 0 Then
                ' The CurrentRows filter leaves out rows marked deleted, so removed voucher lines
                ' no longer appear in the panel.
                Dim rowArray() As DataRow = dtSaleOrderVoucherItem.Select(Nothing, Nothing, DataViewRowState.CurrentRows)

                ' Only the first current row's SaleOrderVoucherItemID is tested. If it is 0,
                ' or no current rows remain, nothing is bound and the grid keeps its previous
                ' DataSource.
                Dim sorderid = If(rowArray.Length > 0, rowArray(0)("SaleOrderVoucherItemID"), 0)
                If sorderid <> 0 Then
                    For Each r As DataRow In rowArray
                        ' The comparison is late-bound between the row value and the Integer, so a
                        ' detail ID of -3 matches rows holding -3 stored as any numeric type.
                        If r("saleorderdetailid") = sodid Then
                            Dim drTemp As DataRow = dtTemp.NewRow

                            With drTemp
                                .Item("VoucherReference") = r("VoucherReference")
                                If (r("bPosted") = True) Then
                                    .Item("Status") = "Success"
                                Else
                                    .Item("Status") = "Repost"
                                End If
                                .Item("bPosted") = r("bPosted")
                                .Item("SaleOrderDetailID") = r("SaleOrderDetailID")
                                .Item("SellingPrice") = r("SellingPrice")
                                .Item("SaleOrderItemID") = r("SaleOrderItemID")
                            End With
                            dtTemp.Rows.Add(drTemp)
                        End If
                    Next

                    ' If no row matched sodid, an empty table is still bound, which clears the
                    ' grid.
                    Me.dvgVoucherMePanel.DataSource = dtTemp
                End If
            End If
        Catch ex As Exception

            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Checks every voucher on the order before a return. For each type-20 detail, it takes that
    ''' detail's items and looks up each item's trackable number in the session cache. It then asks
    ''' oWS.TrackItemsList for that number's sale record and requires a ProductCode. Finally,
    ''' CheckVoucherMeBalance must confirm the full balance is unused. The first voucher that fails
    ''' stops the loop and returns False. When every voucher passes, the user must confirm the
    ''' listed references, and Yes returns True.
    ''' </summary>
    Private Function VoucherReturn()
        Dim IsVoucherBalanceChecked As Boolean = True
        Try
            dtSaleOrderVoucherItem = ds.Tables("tblSaleOrderVoucherItem")
            Dim rowArrayProduct() As DataRow = ds.Tables("tblsaleorderdetail").Select("producttypeid=20")
            Dim rowArrayTrackItem() As DataRow = ds.Tables("tblsaleorderitem").Select("saleorderdetailid<0")
            Dim ReturnVoucherReferences As String = " "
            For Each row As DataRow In rowArrayProduct
                Dim intVouOrderDetailID As Integer = row("saleorderdetailid")
                ' The filter needs both "<0" and equality, so only details with negative IDs yield
                ' items. For example, detail -2 gives the items whose saleorderdetailid is -2, and
                ' a positive detail ID gives none.
                For Each r As DataRow In ds.Tables("tblsaleorderitem").Select("saleorderdetailid<0 and saleorderdetailid=" & intVouOrderDetailID)
                    Dim intTrackableItemId As Integer = r("Trackableitemid")
                    Dim rtrackableArray() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("trackableitemid=" & intTrackableItemId)
                    ' The trackable item must be present in cSession.dsCache; otherwise
                    ' rtrackableArray(0) throws.
                    Dim strTrackNo As String = rtrackableArray(0)("TrackableNumber")
                    Dim VoucherReference As String = ""

                    VoucherReference = strTrackNo
                    ' The reference list is built as " " plus " ref ," per voucher. For references
                    ' A and B it becomes "  A , B ,", and the TrimEnd below turns it into "  A , B
                    ' ".
                    ReturnVoucherReferences += " " + strTrackNo + " ,"
                    Dim iCompressed As Integer = 0
                    ' The split is on CR and LF characters with empty entries dropped, so a
                    ' single-line number becomes a one-element array.
                    Dim strTrackNumberList() As String = strTrackNo.Split(Environment.NewLine.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
                    ' The service returns compressed bytes, and DecompressDataSet rebuilds a
                    ' DataSet from them. Only the first row of tbltrackitemslist is read.
                    Dim aaCompressed() As Byte = oWS.TrackItemsList(strTrackNumberList, cSession.DealerCode)
                    Dim videodata As New DataSet
                    videodata = DecompressDataSet(aaCompressed, iCompressed)
                    Dim dtTrackList As DataTable = videodata.Tables("tbltrackitemslist")
                    ' A DBNull ProductCode becomes "", which leads to the not-sold message; a
                    ' DBNull SoldPrice becomes 0.
                    Dim ProductCode As String = IIf(IsDBNull(dtTrackList(0)("ProductCode")), "", dtTrackList(0)("ProductCode"))
                    Dim VoucherSoldPrice As Decimal = IIf(IsDBNull(dtTrackList(0)("SoldPrice")), 0, dtTrackList(0)("SoldPrice"))
                    If ProductCode <> "" Then
                        IsVoucherBalanceChecked = CheckVoucherMeBalance(VoucherReference, VoucherSoldPrice)
                        ' If Balance not equals returns false
                        If IsVoucherBalanceChecked = False Then
                            Return IsVoucherBalanceChecked
                        End If
                    Else
                        MsgBox("This voucher has not been sold from Calritro!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                        IsVoucherBalanceChecked = False
                        Return IsVoucherBalanceChecked
                    End If
                Next
            Next
            ReturnVoucherReferences = ReturnVoucherReferences.TrimEnd(",")
            ' MsgBox returns a MsgBoxResult, and comparing it with DialogResult.No works because
            ' both enumerations give No the value 7.
            If MsgBox("Are you sure to return this sale order with vouchers " & ReturnVoucherReferences & "?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.No Then
                IsVoucherBalanceChecked = False
                Exit Function
            Else
                IsVoucherBalanceChecked = True
                Return IsVoucherBalanceChecked
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Searches VoucherMe for the reference. It returns True only when the search succeeds and
    ''' Current_balance equals SoldPrice exactly. For example, a voucher sold at 50.00 with balance
    ''' 50.00 passes, while a balance of 30.00 shows the redeemed message and returns False. A
    ''' failed search shows the service's Error text and returns False. The message says "return"
    ''' when bSaleReturn is set and "cancel" otherwise.
    ''' </summary>
    Private Function CheckVoucherMeBalance(ByVal VoucherReference As String, ByVal SoldPrice As Decimal)
        Try
            Dim IsVoucherBalanceChecked As Boolean = True
            Dim VoucherOption As String = "cancel"
            If bSaleReturn = True Then
                VoucherOption = "return"
            End If
            Dim oResult As New VoucherMeService.SearchVoucherResult
            Dim oVoucherMeService As New VoucherMeService.VoucherMe
            oVoucherMeService.Url = VoucherMeTpointURL
            ' The wait cursor covers only the search call; if the call throws, the catch below
            ' restores the arrow before rethrowing.
            Me.Cursor = Cursors.WaitCursor
            oResult = oVoucherMeService.VoucherSearch(VoucherReference, iCustomerID, LogedInEmployeeID)
            Me.Cursor = Cursors.Arrow
            If oResult.Success = True Then
                If oResult.Current_balance <> SoldPrice Then
                    MsgBox("This voucher has been fully/partially redeemed, you are not allowed to " & VoucherOption & " fully/partially redeemed vouchers!", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    IsVoucherBalanceChecked = False
                End If
            Else
                MsgBox(oResult.Error, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                IsVoucherBalanceChecked = False
            End If
            Return IsVoucherBalanceChecked
        Catch ex As Exception
            Me.Cursor = Cursors.Arrow
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Redeems each voucher on the order. It selects the same type-20 details and negative-ID items
    ''' as VoucherReturn. For each one, it sends the trackable number, the item's SellingPrice and
    ''' the item's SaleOrderID to VoucherMe. The flag is reassigned on every voucher, so the value
    ''' returned is that of the last redeem attempt. With no voucher items, it stays True.
    ''' </summary>
    Private Function VoucherRedeem()
        Try
            Dim strMessage As String
            If Not dtSaleOrderVoucherItem Is Nothing AndAlso dtSaleOrderVoucherItem.Rows.Count > 0 Then
            End If
            Dim IsVoucherBalanceChecked As Boolean = True
            dtSaleOrderVoucherItem = ds.Tables("tblSaleOrderVoucherItem")
            Dim rowArrayProduct() As DataRow = ds.Tables("tblsaleorderdetail").Select("producttypeid=20")
            Dim rowArrayTrackItem() As DataRow = ds.Tables("tblsaleorderitem").Select("saleorderdetailid<0")

            For Each row As DataRow In rowArrayProduct
                Dim intVouOrderDetailID As Integer = row("saleorderdetailid")
                For Each r As DataRow In ds.Tables("tblsaleorderitem").Select("saleorderdetailid<0 and saleorderdetailid=" & intVouOrderDetailID)
                    Dim TrackableitemId As Integer = r("Trackableitemid")
                    ' SellingPrice is kept as a Decimal, so the cents are redeemed as well.
                    Dim SoldPrice As Decimal = r("SellingPrice")
                    ' The trackable item must exist in the session cache; otherwise indexing
                    ' rtrackableArray(0) throws.
                    Dim rtrackableArray() As DataRow = cSession.dsCache.Tables("tblTrackableItem").Select("trackableitemid=" & TrackableitemId)
                    Dim strTrackNo As String
                    strTrackNo = rtrackableArray(0)("TrackableNumber")

                    Dim IntSaleOrderID As Integer = 0
                    IntSaleOrderID = r("SaleOrderID")
                    Dim ResultRedeem As New VoucherMeService.RedeemVoucherResult
                    Dim oVoucherMeService As New VoucherMeService.VoucherMe
                    oVoucherMeService.Url = VoucherMeTpointURL
                    Me.Cursor = Cursors.WaitCursor
                    ' The Finally restores the arrow cursor even when the redeem call throws, and
                    ' the exception then goes to the outer catch.
                    Try
                        ResultRedeem = oVoucherMeService.VoucherRedeem(strTrackNo, SoldPrice, iCustomerID, LogedInEmployeeID, IntSaleOrderID)
                    Finally
                        Me.Cursor = Cursors.Arrow
                    End Try

                    ' A failed redeem shows a message and sets IsVoucherBalanceChecked to
                    ' False, so the return value reports it.
                    If ResultRedeem.Success = True Then
                        IsVoucherBalanceChecked = True
                    Else
                        IsVoucherBalanceChecked = False
                        MsgBox(ResultRedeem.Error + " " + strMessage, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                    End If
                Next
            Next
            Return IsVoucherBalanceChecked
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function VoucherRedeemIfPostFail()
        If Not dtSaleOrderVoucherItem Is Nothing AndAlso dtSaleOrderVoucherItem.Rows.Count > 0 Then
            Dim rowArrayvoucher() As DataRow = dtSaleOrderVoucherItem.Select()
            For Each r As DataRow In rowArrayvoucher
                Dim ResultRedeem As New VoucherMeService.RedeemVoucherResult
                Dim oVoucherMeService As New VoucherMeService.VoucherMe
                oVoucherMeService.Url = VoucherMeTpointURL
                Me.Cursor = Cursors.WaitCursor
                Me.Cursor = Cursors.Arrow

                If ResultRedeem.Success = True Then
                Else
                    MsgBox("", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Applies one of two setups to a grid. style is a String compared with numbers, so "1" and "2"
    ''' convert and match, any other number does nothing, and non-numeric text throws a cast error.
    ''' Style 1 only sets colours and fonts. Style 2 clears the grid and sets its behaviour, and
    ''' IsEditable matters only there. Unlike the other methods here, errors are shown in a message
    ''' box rather than rethrown.
    ''' </summary>
    Private Sub GridInitialize(ByRef dgv As DataGridView, ByVal IsEditable As Boolean, ByVal style As String)
        Try
            If style = 1 Then
                Dim dgvcolor As New Color
                Dim dvgcellColumnHeaderStyle As New DataGridViewCellStyle
                Dim dvgcellItemStyle As New DataGridViewCellStyle
                Dim dvgcellHeaderStyle As New DataGridViewCellStyle
                With dvgcellColumnHeaderStyle
                    .WrapMode = DataGridViewTriState.True
                    .BackColor = System.Drawing.Color.FromArgb(CType(CType(110, Byte), Integer), CType(CType(150, Byte), Integer), CType(CType(214, Byte), Integer))
                    .ForeColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
                    .Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
                End With
                With dvgcellItemStyle
                    .BackColor = System.Drawing.Color.GhostWhite
                    .ForeColor = Color.MidnightBlue
                    .Font = New System.Drawing.Font("Tahoma", 8.0!)
                    .SelectionBackColor = System.Drawing.Color.LightSeaGreen
                    .SelectionForeColor = System.Drawing.Color.Yellow
                End With
                With dvgcellHeaderStyle
                    .BackColor = System.Drawing.Color.FromArgb(CType(CType(170, Byte), Integer), CType(CType(201, Byte), Integer), CType(CType(233, Byte), Integer))
                    .ForeColor = System.Drawing.Color.MidnightBlue
                    ' Header selection colours equal the normal colours, so selecting a row leaves
                    ' its header looking unchanged.
                    .SelectionBackColor = .BackColor
                    .SelectionForeColor = .ForeColor
                End With
                With dgv
                    .BackColor = System.Drawing.Color.GhostWhite
                    .BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(228, Byte), Integer), CType(CType(235, Byte), Integer), CType(CType(247, Byte), Integer))
                    .BorderStyle = System.Windows.Forms.BorderStyle.None
                    .ColumnHeadersDefaultCellStyle = dvgcellColumnHeaderStyle
                    .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.Single
                    .RowsDefaultCellStyle = dvgcellItemStyle
                    ' Setting the row template as well as RowsDefaultCellStyle gives rows added
                    ' later the same item style.
                    .RowTemplate.DefaultCellStyle = dvgcellItemStyle
                    .EnableHeadersVisualStyles = False
                    .RowHeadersDefaultCellStyle = dvgcellHeaderStyle
                End With
            End If
            If style = 2 Then
                ' Rows are cleared before columns. Because AutoGenerateColumns is turned off
                ' below, binding a DataSource adds no columns, and the caller must define them
                ' after this call.
                dgv.Rows.Clear()
                dgv.Columns.Clear()
                GridStyling(dgv)
                dgv.AllowUserToAddRows = False
                dgv.AllowUserToDeleteRows = False
                dgv.AllowUserToOrderColumns = False
                dgv.AllowUserToResizeColumns = True
                dgv.AllowUserToResizeRows = False
                dgv.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
                dgv.AutoSizeRowsMode = System.Windows.Forms.DataGridViewAutoSizeRowsMode.None
                dgv.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
                ' Editable grids select single cells and size row headers to their content;
                ' read-only grids select whole rows and keep a fixed 22-pixel row header.
                If IsEditable = True Then
                    dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders
                    dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.CellSelect
                Else
                    dgv.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                    dgv.RowHeadersWidth = 22
                    dgv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
                End If
                dgv.MultiSelect = False
                dgv.RowHeadersVisible = True
                dgv.DefaultCellStyle.WrapMode = DataGridViewTriState.True
                dgv.AutoGenerateColumns = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Only clicks in column 0 react. The reference is read through the CurrencyManager's list at
    ''' the current row's index. That list holds DataRowView items because
    ''' SetVoucherMePanelDataSource binds a DataTable. Any reference other than "N/A" opens
    ''' frmVoucherPanel modally with the reference, service URL and customer ID.
    ''' </summary>
    Private Sub dvgVoucherMePanel_CellContentClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dvgVoucherMePanel.CellContentClick
        Try
            Dim BindingMgr As CurrencyManager
            BindingMgr = BindingContext(Me.dvgVoucherMePanel.DataSource)
            If e.ColumnIndex = 0 Then
                Dim iSelectedVoucherNumber As Integer = Me.dvgVoucherMePanel.CurrentRow.Index
                Dim VoucherReference As String = CStr(CType(BindingMgr.List(iSelectedVoucherNumber), DataRowView)("VoucherReference").ToString())
                If VoucherReference <> "N/A" Then
                    Dim VoucherDetail As New frmVoucherPanel
                    VoucherDetail.VoucherReference = VoucherReference
                    VoucherDetail.VoucherMeTpointURL = VoucherMeTpointURL
                    VoucherDetail.iCustomerID = iCustomerID
                    VoucherDetail.StartPosition = FormStartPosition.CenterScreen
                    VoucherDetail.ShowDialog()
                Else
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Creates a new voucher for Amount on VoucherMe. On success it writes the returned code, the
    ''' decoded PDF and bPosted = 1 to every voucher row of that sale order item. It copies the code
    ''' into the cached discrepancy rows for the item's trackable item and rebinds the panel for
    ''' xSaleOrderDetailID. When vouchers are allowed and no row is still unposted, it clears
    ''' IsVoucherPostFail. On failure it shows the service error and returns False.
    ''' </summary>
    Private Function VoucherMeRepostAPI(ByVal Amount As Decimal, ByVal Saleorderitemid As Integer, ByVal xSaleOrderDetailID As Integer)
        Try
            Dim bCreateStatus As Boolean = True
            Dim CreateResult As New VoucherMeService.CreateVoucherResult


            Dim oVoucherMeService As New VoucherMeService.VoucherMe
            oVoucherMeService.Url = VoucherMeTpointURL


            CreateResult = oVoucherMeService.VoucherCreate(Amount, iCustomerID, LogedInEmployeeID, 0)


            If CreateResult.Success = True Then
                bCreateStatus = True
                Dim SODVoucherPDF() As Byte
                ' The PDF arrives as Base64 text and is stored as raw bytes, which VoucherPrint
                ' later reads back from the service's voucher list.
                SODVoucherPDF = Convert.FromBase64String(CreateResult.PDF)
                Dim rowArray() As DataRow = dtSaleOrderVoucherItem.Select("SaleorderItemID=" & Saleorderitemid)
                For Each r As DataRow In rowArray
                    r("VoucherReference") = CreateResult.Code
                    r("PDF") = SODVoucherPDF
                    r("bPosted") = 1
                Next
                Dim rowsaleorderitem() As DataRow = dtSaleOrderItem.Select("SaleorderItemID=" & Saleorderitemid)
                Dim intTrackableItemID As Integer = 0
                ' If several rows match, the last row's TrackableItemID is kept. With no match it
                ' stays 0, and the discrepancy lookup below then selects rows with
                ' TrackableItemID=0.
                For Each rTrackableiTem As DataRow In rowsaleorderitem
                    intTrackableItemID = rTrackableiTem("TrackableItemID")
                Next
                Dim dtTrackableDiscrepancy As DataTable = cSession.dsCache.Tables("tblTrackableNumberDiscrepancy")
                Dim rowsTrackableNumberDescripency() As DataRow = dtTrackableDiscrepancy.Select("TrackableItemID=" & intTrackableItemID)
                For Each r As DataRow In rowsTrackableNumberDescripency
                    r("TrackableNo") = CreateResult.Code
                Next

                ' Rebinding after the rows change makes this voucher show "Success" in the panel
                ' straight away.
                SetVoucherMePanelDataSource(xSaleOrderDetailID)
                ' Rows just set to 1 no longer match "bposted=false", so the flag clears only once
                ' every voucher row has been posted.
                Dim rowarrayvoucherStatus() As DataRow = dtSaleOrderVoucherItem.Select("bposted=false")
                If IsVoucherMeAllowed = True AndAlso rowarrayvoucherStatus.Length <= 0 Then
                    IsVoucherPostFail = False
                End If
                Return bCreateStatus

            Else
                MsgBox(CreateResult.Error, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                bCreateStatus = False
                Return bCreateStatus
            End If
        Catch ex As Exception

            Throw ex
        End Try
    End Function
    Private Sub chkboxVoucherPrint_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkboxVoucherPrint.CheckedChanged

    End Sub

    ''' <summary>
    ''' Fetches the order's voucher rows from oWS and prints each row that has a PDF. Each PDF is
    ''' written to the temp folder as the reference followed by "VoucherMe.pdf" and then sent to
    ''' spirePdfPrint. It returns False only when no row has a PDF; otherwise it returns True after
    ''' all are printed.
    ''' </summary>
    Private Function VoucherPrint(ByVal soid As Integer)
        Try
            Dim VoucherResult As Boolean = True
            Dim VoucherPath As String
            ' This local ds hides the form's ds inside this method, so the voucher rows come from
            ' the service, not from the order being edited.
            Dim ds As DataSet = oWS.VocherMeListBySaleorderID(soid, DealerCode)
            Dim dt As DataTable = ds.Tables("tblSaleOrderVoucherItem")
            Dim r() As DataRow = dt.Select("[PDF] is not null")
            Dim i As Integer = 1
            Dim fstr As FileStream
            If r.Length > 0 Then
                For Each rr As DataRow In r
                    ' Converting the bytes to Base64 and back yields the same bytes that are
                    ' written to the file.
                    Dim imgStr As String = Convert.ToBase64String(rr("PDF"))
                    Dim vrfr As String = rr("VoucherReference")
                    Dim VoucherFileStream() As Byte
                    VoucherFileStream = Convert.FromBase64String(imgStr)
                    Dim VoucherFileSize As Long = VoucherFileStream.Length
                    ' The old file is deleted first because FileMode.OpenOrCreate would otherwise
                    ' leave trailing bytes from a longer earlier PDF with the same name.
                    If System.IO.File.Exists(System.IO.Path.GetTempPath() & vrfr & "VoucherMe.pdf") Then
                        System.IO.File.Delete(System.IO.Path.GetTempPath() & vrfr & "VoucherMe.pdf")
                    End If
                    fstr = New FileStream(IO.Path.GetTempPath() & vrfr & "VoucherMe.pdf", FileMode.OpenOrCreate, FileAccess.Write)
                    fstr.Write(VoucherFileStream, 0, CInt(VoucherFileSize))
                    fstr.Close()
                    fstr = Nothing
                    VoucherPath = IO.Path.GetTempPath() & vrfr & "VoucherMe.pdf"
                    spirePdfPrint(VoucherPath)
                    i += 1
                Next
            Else
                VoucherResult = False
            End If
            Return VoucherResult
        Catch ex As Exception

            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Printing goes through PrintFile, which takes the printer name from cSession.ReceiptPrinter
    ''' itself.
    ''' </summary>
    Private Function VouchermePdfPrintReciept(ByVal pdffileName As String)
        Dim ppSet As PrinterSettings = Nothing
        ppSet = New PrinterSettings

        ppSet.PrinterName = cSession.ReceiptPrinter

        PrintFile(pdffileName)

    End Function

    ''' <summary>
    ''' Prints a file through the Windows shell on the receipt printer. If no receipt printer is
    ''' set, it throws "Printers not found in the system...". Otherwise it waits up to 10 seconds
    ''' and then asks a still-running print process to close its main window. Every path that does
    ''' not throw returns True. Exceptions are rethrown with Throw, so their original stack trace is
    ''' kept.
    ''' </summary>
    Public Shared Function PrintFile(ByVal fileName As String) As Boolean
        Dim printStatus As Boolean
        Dim customProcess As System.Diagnostics.Process = Nothing

        printStatus = False
        Try
            If ReceiptPrinter IsNot Nothing Then
                Dim printVerbs As System.Diagnostics.ProcessStartInfo = New System.Diagnostics.ProcessStartInfo
                ' The shell "PrintTo" verb hands the file and the printer name to whatever
                ' application is registered to print PDFs.
                printVerbs.Verb = "PrintTo"
                ' The printer name is wrapped in double quotes ("""" is one quote character in
                ' VB), so a name containing spaces is passed as one argument.
                printVerbs.Arguments = """" & cSession.ReceiptPrinter & """"
                printVerbs.FileName = fileName
                printVerbs.UseShellExecute = True
                printVerbs.CreateNoWindow = True
                printVerbs.WindowStyle = ProcessWindowStyle.Hidden
                'After successful creatiion of process, start the printing...
                Using printProcess As System.Diagnostics.Process = System.Diagnostics.Process.Start(printVerbs)
                    ' Process.Start returns Nothing when the shell hands the file to an
                    ' already-running process; that case counts as printed.
                    If printProcess Is Nothing Then Return True
                    ' WaitForExit(10000) waits at most 10,000 ms (10 seconds), after which the
                    ' code goes on whether printing has finished or not.
                    printProcess.WaitForExit(10000)
                    If (printProcess.HasExited = False) Then
                        ' CloseMainWindow only sends a close request and does not kill the
                        ' process. Both outcomes set the status to True.
                        If (printProcess.CloseMainWindow()) Then
                            printStatus = True
                        Else
                            printStatus = True
                        End If
                    Else
                        printStatus = True
                    End If
                    printProcess.Close()
                End Using
            Else
                Throw New Exception("Printers not found in the system...")
            End If
        Catch ex As Exception

            Throw


        End Try
        Return printStatus
    End Function


#End Region

End Class
