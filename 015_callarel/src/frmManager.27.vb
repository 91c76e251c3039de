' Looks up the stock site and sale settings for a sale channel from the session's cached site
' channels, and fills the manager grid dgvDetails from several web service searches. Each search
' builds a cSalestarAuthentication from the session's user name and password and assigns it to the
' shared Common.oWS client before calling it. The service returns a byte array, which
' DecompressDataSet turns into a DataSet; one named table's default view is then bound to the grid
' and sorted ascending by a date column. ListConnections also narrows the returned rows on the
' client with a DataView row filter built from the form's text boxes and combo boxes, while the
' ForManager searches send those values to the service instead. Every routine catches its own
' errors, showing them in a message box, or in GetStockSite returning 0.
Option Compare Text

#Region " Imports "

Imports System.Data.SqlClient
Imports callarel.com.evtenex
Imports callarel.mCommon
Imports Spire.Pdf
Imports System.Drawing.Printing
Imports System.Drawing
Imports Calritro.View.Sale.Order_Processing
Imports System.Xml.Serialization
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.ws
Imports System.Management
Imports System.Windows.Forms

#End Region

Partial Public Class frmManager
    Inherits callarel.ReportPageBase

#Region " Module Variables Declaretion"

#End Region

#Region " Functions "

    ''' <summary>
    ''' Returns the StockSiteID of the first active row in cSession.dsSiteChannels table 0 whose
    ''' ChannelID matches, and fills the four ByRef values from that same row, with DBNull columns
    ''' becoming 0 or False. It shows a message and returns 0 when the table is missing or empty or
    ''' no active row matches, and the Catch also returns 0. For example, a matching row with
    ''' StockSiteID DBNull and SaleLimit 500 shows a warning and gives a return of 0 with SaleLimit
    ''' 500.
    ''' </summary>
    Private Function GetStockSite(ByVal ChannelID As Integer, _
                                  ByRef SaleLimit As Decimal, _
                                  ByRef MinimumMargin As Decimal, ByRef IsCv2AvsMandetory As Boolean, _
                                  ByRef IsConnectionProofMandatory As Boolean) As Integer
        Try
            ' The two Decimal outputs are reset first, so every early return leaves them at 0; the
            ' two Boolean outputs are not reset and keep the caller's values on those paths.
            SaleLimit = 0
            MinimumMargin = 0
            If cSession.dsSiteChannels.Tables(0) Is Nothing Then
                Call MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", vbInformation, "salestar connect")
                Return 0
            End If
            If cSession.dsSiteChannels.Tables(0).Rows.Count = 0 Then
                Call MsgBox("Sale channels are not available for " & cSession.LogedInSiteName & ".", vbInformation, "salestar connect")
                Return 0
            End If
            ' ChannelID is an Integer, so the concatenated expression is always a numeric
            ' comparison; bActive=1 keeps only active channel links for the logged-in site.
            Dim drChannelRows() As DataRow = cSession.dsSiteChannels.Tables(0).Select("bActive=1 and  ChannelID =" & ChannelID)
            If drChannelRows Is Nothing Then
                Dim mdtChannels As DataSet = cSession.ChannelList
                Dim AssingedChannels As String = ""
                If Not mdtChannels.Tables(0) Is Nothing Then
                    Dim drChannel() As DataRow
                    drChannel = mdtChannels.Tables(0).Select("ChannelID =" & ChannelID)
                    Dim drChannel1 As DataRow
                    For Each drChannel1 In drChannel
                        AssingedChannels = drChannel1("name") & " "
                    Next
                End If
                Call MsgBox(AssingedChannels & "Sale channel is not available for " & cSession.LogedInSiteName & ".", vbInformation, "salestar connect")
                Return 0
            End If
            ' When no active link exists, the channel's name is looked up in the full
            ' cSession.ChannelList so the message can name it; if the ID is not found there, the
            ' name part of the message is empty.
            If drChannelRows.Length = 0 Then
                Dim mdtChannels As DataSet = cSession.ChannelList
                Dim AssingedChannels As String = ""
                If Not mdtChannels.Tables(0) Is Nothing Then
                    Dim drChannel() As DataRow
                    drChannel = mdtChannels.Tables(0).Select("ChannelID =" & ChannelID)
                    Dim drChannel1 As DataRow
                    For Each drChannel1 In drChannel
                        ' Each match replaces the text, so with several matching rows the message
                        ' shows the last name followed by a space.
                        AssingedChannels = drChannel1("name") & " "
                    Next
                End If
                Call MsgBox(AssingedChannels & "Sale channel is not available for " & cSession.LogedInSiteName & ".", vbInformation, "salestar connect")
                Return 0
            End If
            Dim dr As DataRow
            For Each dr In drChannelRows
                ' The DBNull test is what picks 0; IIf evaluates both arguments, and reading a
                ' DBNull column does not throw, so only the chosen value matters.
                Dim StockSiteID As Integer = IIf(IsDBNull(dr("StockSiteID")), 0, dr("StockSiteID"))
                ' A missing or non-positive stock site only produces a warning, and the loop still
                ' fills the outputs and returns that value, so a caller receives 0 or less in that
                ' case.
                If StockSiteID <= 0 Then Call MsgBox("Stock site is not available for " & dr("ChanelName") & " Sale channel of " & cSession.LogedInSiteName & " .", vbInformation, "salestar connect")
                SaleLimit = IIf(IsDBNull(dr("SaleLimit")), 0, dr("SaleLimit"))
                MinimumMargin = IIf(IsDBNull(dr("MinimumMargin")), 0, dr("MinimumMargin"))
                ' Assigning the Integer 0 to a Boolean output gives False; a non-null bit column
                ' converts to its own Boolean value.
                IsCv2AvsMandetory = IIf(IsDBNull(dr("bCv2AvsMandatory")), 0, dr("bCv2AvsMandatory"))
                IsConnectionProofMandatory = IIf(IsDBNull(dr("bConnectionProofMandatory")), 0, dr("bConnectionProofMandatory"))
                ' The Return inside the loop ends the function on its first pass, so only the
                ' first matching row is used.
                Return StockSiteID
            Next
        Catch ex As Exception
            Return 0
        End Try
    End Function

    ''' <summary>
    ''' Fetches connections with the given status for the logged-in site, employee and dealer code,
    ''' then filters them and shows them in dgvDetails. The web method is chosen by
    ''' mCompanyDepFunctionID: the two pending department functions call the network-integration
    ''' variant, which takes one extra True argument, and every other function calls
    ''' SearchConnectionsByte with the same leading arguments.
    ''' </summary>
    Public Sub ListConnections(ByVal Status As ConnectionStatus)
        Try
            Dim b() As Byte
            Dim s As DataSet
            Dim uc As Integer
            ' The authentication value is set on the shared web service client before each call,
            ' so the request carries the current session's credentials.
            Dim auth As cSalestarAuthentication = New cSalestarAuthentication
            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = auth
            If mCompanyDepFunctionID = CompanyDepartmentFunction.CustomerService_ConnectionPending Or mCompanyDepFunctionID = CompanyDepartmentFunction.Sale_CreditCheckPending Then
                b = Common.oWS.SearchConnectionsWithNetworkIntegTransactionByte(0, "01/01/1800", "01/01/1800", "", "", "", Status, cSession.LogedInSiteID, False, "", "", "1/1/1800", "1/1/1800", cSession.LogedInEmployeeID, False, cSession.DealerCode, True)

            Else
                b = Common.oWS.SearchConnectionsByte(0, "01/01/1800", "01/01/1800", "", "", "", Status, cSession.LogedInSiteID, False, "", "", "1/1/1800", "1/1/1800", cSession.LogedInEmployeeID, False, cSession.DealerCode)
            End If
            ' DecompressDataSet rebuilds the DataSet from the returned bytes; it must contain a
            ' table named tblConnectionSearch, or the next line throws and the Catch shows the
            ' message.
            s = DecompressDataSet(b, uc)
            Dim dvConnectionSearch As DataView = s.Tables("tblConnectionSearch").DefaultView
            ' A channel selection of 0 leaves the channel out of the filter, and any other
            ' selection adds an exact match on the combo box's displayed text.
            If cboChannel.SelectedValue = 0 Then
                ' Each text box is a prefix match, so an empty box matches every non-null value.
                ' Retail rows are kept only when they carry a network transaction ID. A quote
                ' typed into any box is doubled, so the expression stays valid and matches the
                ' quote literally.
                dvConnectionSearch.RowFilter = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%'"
            Else
                ' Differs from the filter above only by the added equality between the channel
                ' column and cboChannel.Text.
                dvConnectionSearch.RowFilter = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%'and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' and channel = '" & cboChannel.Text & "'And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%'"
            End If
            ' For credit-check-pending and pending-connection searches, the filter set above is
            ' replaced entirely by one that can also test NetworkStatus, which is why the channel
            ' and text conditions are repeated in every branch below.
            If Status = ConnectionStatus.CreditCheckPending Or Status = ConnectionStatus.PendingConnection Then
                If cboChannel.SelectedValue = 0 Then
                    ' A network status selection of 6 matches rows whose NetworkStatus is 6 or 7,
                    ' any other positive selection matches that one status, and 0 or less adds no
                    ' status test. For example, selecting 3 appends And NetworkStatus = '3'.
                    If cboNetwirkStatus.SelectedValue = 6 Then
                        dvConnectionSearch.RowFilter = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%' And (NetworkStatus = 6 Or NetworkStatus = 7) "
                    ElseIf cboNetwirkStatus.SelectedValue > 0 Then
                        Dim _filter As String = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%' And NetworkStatus = '" & cboNetwirkStatus.SelectedValue & "' "
                        dvConnectionSearch.RowFilter = _filter
                    Else
                        dvConnectionSearch.RowFilter = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%' and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%' "
                    End If

                Else
                    If cboNetwirkStatus.SelectedValue = 6 Then
                        dvConnectionSearch.RowFilter = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%'and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' and channel = '" & cboChannel.Text & "'And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%' And (NetworkStatus = 6 Or NetworkStatus = 7) "
                    ElseIf cboNetwirkStatus.SelectedValue > 0 Then
                        Dim _filter As String = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%'and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' and channel = '" & cboChannel.Text & "'And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%' And NetworkStatus = '" & cboNetwirkStatus.SelectedValue & "' "
                        dvConnectionSearch.RowFilter = _filter
                    Else
                        dvConnectionSearch.RowFilter = "PhoneNumber Like '" & txtPhone.Text.Replace("'", "''") & "%'and SaleOrderRef Like '" & txtSalesOrderRef.Text.Replace("'", "''") & "%' And CustomerName Like '" & txtCustomer.Text.Replace("'", "''") & "%' and channel = '" & cboChannel.Text & "'And (Channel Not Like 'Retail' or NetworkTrasactionID <> '') and Reference Like '" & txtContactref.Text.Replace("'", "''") & "%' "
                    End If
                End If
            End If
            ' DefaultView returns the same view object whose RowFilter was set above, so binding
            ' it shows only the filtered rows.
            dgvDetails.DataSource = s.Tables("tblConnectionSearch").DefaultView
            ' Sorting needs a grid column named SaleDate after binding; if there is none, the
            ' error goes to the Catch.
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)

        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Unlike ListConnections, this search leaves the filtering to the service. It sends the
    ''' trimmed contact reference, phone and customer text, the untrimmed sale order reference, the
    ''' fixed value 8, and the site, employee and dealer code to
    ''' ProofPendingConnectionSearchForManager. The returned tblConnectionSearch is bound and sorted
    ''' by SaleDate with no row filter.
    ''' </summary>
    Public Sub ProofPendingConnectionSearch(ByVal Status As ConnectionStatus)
        Try
            Dim b() As Byte
            Dim s As DataSet
            Dim uc As Integer
            Dim auth As cSalestarAuthentication = New cSalestarAuthentication
            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = auth
            b = Common.oWS.ProofPendingConnectionSearchForManager(txtContactref.Text.Trim, _
                                                               txtPhone.Text.Trim, _
                                                               8, _
                                                               cSession.LogedInSiteID, _
                                                               txtCustomer.Text.Trim, _
                                                               cSession.LogedInEmployeeID, txtSalesOrderRef.Text, cSession.DealerCode)
            s = DecompressDataSet(b, uc)
            Dim dvConnectionSearch As DataView = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.DataSource = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as ProofPendingConnectionSearch, but it calls
    ''' CreditCheckPendingConnectionSearchForManager with the fixed value 7. It also passes the
    ''' selected network status, so that status is applied by the service rather than by a
    ''' client-side filter.
    ''' </summary>
    Public Sub CreditCheckPendingConnectionSearch(ByVal Status As ConnectionStatus)
        Try
            Dim b() As Byte
            Dim s As DataSet
            Dim uc As Integer
            Dim auth As cSalestarAuthentication = New cSalestarAuthentication
            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = auth

            b = Common.oWS.CreditCheckPendingConnectionSearchForManager(txtContactref.Text.Trim, _
                                                               txtPhone.Text.Trim, _
                                                               7, _
                                                               cSession.LogedInSiteID, _
                                                               txtCustomer.Text.Trim, _
                                                               cSession.LogedInEmployeeID, txtSalesOrderRef.Text, cSession.DealerCode, cboNetwirkStatus.SelectedValue)

            s = DecompressDataSet(b, uc)
            Dim dvConnectionSearch As DataView = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.DataSource = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "salestar connect")
        End Try
    End Sub


    ''' <summary>
    ''' Same flow as ProofPendingConnectionSearch, using PACNumberPendingConnectionSearchForManager
    ''' with the fixed value 9; the network status selection is not sent.
    ''' </summary>
    Public Sub PACNumberPendingConnectionSearch(ByVal Status As ConnectionStatus)
        Try
            Dim b() As Byte
            Dim s As DataSet
            Dim uc As Integer
            Dim auth As cSalestarAuthentication = New cSalestarAuthentication
            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = auth
            b = Common.oWS.PACNumberPendingConnectionSearchForManager(txtContactref.Text.Trim, _
                                                               txtPhone.Text.Trim, _
                                                               9, _
                                                               cSession.LogedInSiteID, _
                                                               txtCustomer.Text.Trim, _
                                                               cSession.LogedInEmployeeID, txtSalesOrderRef.Text, cSession.DealerCode)
            s = DecompressDataSet(b, uc)
            Dim dvConnectionSearch As DataView = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.DataSource = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Same flow as CreditCheckPendingConnectionSearch, using
    ''' ConnectionPendingConnectionSearchForManager with the fixed value 2, and it also sends the
    ''' selected network status.
    ''' </summary>
    Public Sub ConnectionPendingConnectionSearch(ByVal Status As ConnectionStatus)
        Try
            Dim b() As Byte
            Dim s As DataSet
            Dim uc As Integer
            Dim auth As cSalestarAuthentication = New cSalestarAuthentication
            auth.UserName = cSession.UserName
            auth.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = auth
            b = Common.oWS.ConnectionPendingConnectionSearchForManager(txtContactref.Text.Trim, _
                                                               txtPhone.Text.Trim, _
                                                               2, _
                                                               cSession.LogedInSiteID, _
                                                               txtCustomer.Text.Trim, _
                                                               cSession.LogedInEmployeeID, txtSalesOrderRef.Text, cSession.DealerCode, cboNetwirkStatus.SelectedValue)

            s = DecompressDataSet(b, uc)
            Dim dvConnectionSearch As DataView = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.DataSource = s.Tables("tblConnectionSearch").DefaultView
            dgvDetails.Sort(dgvDetails.Columns("SaleDate"), System.ComponentModel.ListSortDirection.Ascending)
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lists rejected returned items for the manager, using the second set of search controls, and
    ''' then prepares form-level inventory and audit tables from the session caches.
    ''' </summary>
    Private Sub ListConfirmationPendingRejected()
        Try
            Dim Compressed() As Byte
            Dim ds As DataSet
            Dim uc As Integer
            Dim UserID As Integer = cSession.LogedInEmployeeID
            ' The channel selection and the trimmed order reference and customer text are passed
            ' to the service, which does the filtering. The result is read from a table named
            ' tblReturnRejectItems and sorted by ReturnDate.
            Compressed = Common.oWS.ReturnRejectItemsForManager(cbo2Channel.SelectedValue, UserID, cSession.DealerCode, txt2SaleOrderRef.Text.Trim, txt2Customer.Text.Trim)
            ds = DecompressDataSet(Compressed, uc)
            Dim dvTblReturnRejectItems As DataView = ds.Tables("tblReturnRejectItems").DefaultView
            dgvDetails.DataSource = dvTblReturnRejectItems
            dgvDetails.Sort(dgvDetails.Columns("ReturnDate"), System.ComponentModel.ListSortDirection.Ascending)
            ' dtInventoryUpdate refers to the session's cached tblInventory table itself, so
            ' changes made through it change the cache; dtInventoryClone copies only that table's
            ' structure and starts with no rows.
            dtInventoryUpdate = cSession.dsCache.Tables("tblInventory")
            dtInventoryClone = dtInventoryUpdate.Clone()
            ' dsSales is a structure-only copy of the empty sale cache, and the two audit tables
            ' come from that copy, so they start empty and are separate from
            ' cSession.dsSaleEmptyCache.
            dsSales = cSession.dsSaleEmptyCache.Clone
            dtInventoryAuditUpdate = dsSales.Tables("tblInventoryAudit")
            dtInventoryAuditDetailUpdate = dsSales.Tables("tblInventoryAuditDetail")
        Catch ex As Exception
            Call MsgBox(ex.Message, vbExclamation, "salestar connect")
        End Try
    End Sub

#End Region

End Class
