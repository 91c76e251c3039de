' Lets a user search sale orders through web-service calls and hand the chosen invoice reference
' back to the form that owns this one. On load it builds the result grid's columns, fetches the
' status, site and employee lookup tables into one DataSet, adds a catch-all row to each, and
' binds them to the filter combos. A search first checks the date range, then sends the filter
' values to one of two web-service methods, decompresses the returned bytes into a DataSet and
' binds its tblSaleOrderSearch table read-only to the grid. Selecting a row writes its invoice
' reference onto the owning form, when that owner is one of three known form types, and closes
' this form. With Option Compare Text, string comparisons in this file, such as the owner-name
' Select Case and the advanced-link Tag check, ignore case.
Option Compare Text

Imports System.Data
Imports System.Data.SqlClient
Imports Calritro.View.Common

Imports Calritro.View
Imports Salestar.Reports
Imports System.Drawing.Image
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.ws

Public Class frmSaleSearch
    Inherits callarel.frmBase

    ''' <summary>
    ''' Holds the tblSalesOrderStatus, tblSite and tblEmployee tables merged from three web-service
    ''' calls; the combos bind straight to these tables.
    ''' </summary>
    Dim mdsLookUps As DataSet
    ''' <summary>
    ''' Replaced on each search by the decompressed result; a failed web call leaves it as an empty
    ''' DataSet with no tables, so btnSearch_Click skips binding.
    ''' </summary>
    Dim mdsSearchData As DataSet

    Dim mdvSearchData As DataView

    ''' <summary>
    ''' Public so it can be set from outside the form; when True the search goes to the
    ''' returnable-order web method, which also takes the product barcode.
    ''' </summary>
    Public mbOnlyReturnable As Boolean = False

    Const SHOWADVANCE As String = "Advanced Search >>"
    Const HIDEADVANCE As String = "<< Simple"

#Region " Form Events "

    Private Sub frmSaleSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The columns are built before the lookups load, so the grid keeps its layout even if
            ' LoadLookups fails and binding is skipped.
            Me.Text = TranslateText("sale order search")

            ' The Tag holds the untranslated constant so that the toggle test in llAdvance_Click
            ' keeps working whatever language TranslateText returns.
            Me.llAdvance.Tag = SHOWADVANCE
            ' The default range runs from one month before today; the To date keeps its designer
            ' value.
            Me.dtpFromDate.Value = DateAdd(DateInterval.Month, -1, Today)
            Me.CreateGridColumnStyle()

            If Me.LoadLookups = False Then
                Return
            End If

            Me.BindLookups()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub llAdvance_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            ' The Tag, not the translated Text, decides the state; each branch flips both the
            ' label and the Tag and shows or hides the advanced panel.
            If Trim(llAdvance.Tag) = SHOWADVANCE Then

                Me.llAdvance.Text = TranslateText(HIDEADVANCE)
                Me.llAdvance.Tag = HIDEADVANCE

                Me.pnlAdvanceSearch.Visible = True

            Else

                Me.llAdvance.Text = TranslateText(SHOWADVANCE)
                Me.llAdvance.Tag = SHOWADVANCE

                Me.pnlAdvanceSearch.Visible = False

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The wait cursor is reset in Finally, so it comes back even when validation fails or an error
    ''' is shown.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            Me.Cursor = Cursors.WaitCursor

            'validate search search criteria.
            If Me.ValidateCriteria = True Then

                'Do the database search, dataset retrieval.
                Me.SearchSaleOrder()

                'Show result.
                If Me.mdsSearchData IsNot Nothing AndAlso Me.mdsSearchData.Tables.Count > 0 Then
                    ' Only called when the search produced at least one table, since
                    ' BindSearchResult reads tblSaleOrderSearch by name.
                    Me.BindSearchResult()
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click

        Dim selectedInvoiceReference As String

        Try
            ' Nothing happens when the grid has no current row, so the form stays open.
            If Me.dgResult.CurrentRow IsNot Nothing Then

                ' The cell is found by the name InvoiceReference, which has to match a column
                ' built in CreateGridColumnStyle.
                selectedInvoiceReference = Me.dgResult.CurrentRow.Cells("InvoiceReference").Value

                ' Owners are matched by form name; any other owner gets no value, but the form
                ' still closes.
                Select Case SalestarOwner.Name
                    Case "frmSaleReturn"
                        CType(SalestarOwner, frmSaleReturn).InvoiceReferenceFromSaleSearch = selectedInvoiceReference
                    Case "frmSaleReprint"
                        CType(SalestarOwner, frmSaleReprint).InvoiceReferenceFromSaleSearch = selectedInvoiceReference
                    Case "frmConsumerReturn"
                        CType(SalestarOwner, frmConsumerReturn).InvoiceReferenceFromSaleSearch = selectedInvoiceReference
                End Select
                Me.Close()
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgResult_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ' Passes Nothing for both arguments, since btnSelect_Click uses only the grid's
            ' current row.
            Me.btnSelect_Click(Nothing, Nothing)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            'Force bye bye too.
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region " Methods "

    ''' <summary>
    ''' Returns True only when all three lookups load; a SOAP error with any message returns False,
    ''' after showing a box for the two messages it recognises, and other errors are shown by the
    ''' outer handler.
    ''' </summary>
    Private Function LoadLookups() As Boolean
        Dim drNew As DataRow
        Dim oCredentials As Calritro.View.Common.ws.cSalestarAuthentication

        Try
            Me.mdsLookUps = New DataSet

            ' Status and site lists are fetched before credentials are set on oWS; only the
            ' employee call runs after the authentication header is assigned.
            Me.mdsLookUps.Merge(oWS.SalesOrderStatusSelect(DealerCode))
            Me.mdsLookUps.Merge(oWS.SiteList(0, DealerCode))

            'reinitialize the web references credentials objects
            'for SOAP security extensions
            oCredentials = New Calritro.View.Common.ws.cSalestarAuthentication

            Try
                oCredentials.UserName = UserName
                oCredentials.Password = Password
                oWS.cSalestarAuthenticationValue = oCredentials

                Me.mdsLookUps.Merge(oWS.GetEmployee(0, DealerCode))

                LoadLookups = True

            Catch soapex As System.Web.Services.Protocols.SoapException
                If soapex.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapex.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                LoadLookups = False
                Exit Function
            Catch ex As Exception
                ' Passes non-SOAP failures to the outer handler, which shows the message and
                ' leaves the function returning its default False.
                Throw ex
            End Try

            ' A row with ID 0 is put first in the status and employee tables, so SelectedIndex 0
            ' in BindLookups selects the catch-all entry.
            drNew = Me.mdsLookUps.Tables("tblSalesOrderStatus").NewRow
            drNew("SaleOrderStatusID") = 0
            drNew("Name") = TranslateText("<< All >>")
            Me.mdsLookUps.Tables("tblSalesOrderStatus").Rows.InsertAt(drNew, 0)
            drNew = Nothing

            drNew = Me.mdsLookUps.Tables("tblSite").NewRow
            drNew("SiteID") = 0
            drNew("Name") = TranslateText("<< All >>")
            ' The site catch-all row is appended at the end rather than inserted first; the site
            ' combo starts on the logged-in site instead of index 0.
            Me.mdsLookUps.Tables("tblSite").Rows.Add(drNew)
            drNew = Nothing

            drNew = Me.mdsLookUps.Tables("tblEmployee").NewRow
            drNew("EmployeeID") = 0
            drNew("FullName") = TranslateText("<< Any >>")
            Me.mdsLookUps.Tables("tblEmployee").Rows.InsertAt(drNew, 0)
            drNew = Nothing

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' DataSource is set after DisplayMember and ValueMember so the combos pick up both members as
    ''' soon as they bind.
    ''' </summary>
    Private Function BindLookups()
        Dim dvStatus As DataView

        Try
            With Me.cboSite
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
                .DataSource = Me.mdsLookUps.Tables("tblSite")
                .SelectedValue = cSession.LogedInSiteID
            End With

            With Me.cboStatus
                .DisplayMember = "Name"
                .ValueMember = "SaleOrderStatusID"
                .DataSource = Me.mdsLookUps.Tables("tblSalesOrderStatus")
                .SelectedIndex = 0
            End With

            With Me.cboEmployee
                .DisplayMember = "FullName"
                .ValueMember = "EmployeeID"
                .DataSource = Me.mdsLookUps.Tables("tblEmployee")
                .SelectedIndex = 0
            End With

            ' For a sale-return owner, the status combo is rebound to a filtered view holding only
            ' names starting with Fully Despatched; this also drops the << All >> row, so index 0
            ' is the first matching status.
            If TypeOf SalestarOwner Is frmSaleReturn Then

                dvStatus = Me.mdsLookUps.Tables("tblSalesOrderStatus").DefaultView

                dvStatus.RowFilter = "Name Like 'Fully Despatched%'"

                With Me.cboStatus
                    .DisplayMember = "Name"
                    .ValueMember = "SaleOrderStatusID"
                    .DataSource = dvStatus
                    .SelectedIndex = 0
                End With

                Me.lblProductBarCode.Visible = True
                Me.txtProductBarCode.Visible = True
            Else
                Me.lblProductBarCode.Visible = False
                Me.txtProductBarCode.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function ValidateCriteria() As Boolean

        Try
            ' Compares full DateTime values; equal dates pass, so a one-day search is allowed.
            If Me.dtpFromDate.Value > Me.dtpToDate.Value Then

                MessageBox.Show("Please enter a valid date range.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                Return False
            Else
                Return True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function SearchSaleOrder()
        Dim dtFromDate As DateTime
        Dim dtToDate As DateTime
        Dim byteSaleOrder() As Byte
        Dim totalRecords As Integer, numberOfRecordPerPage As Integer
        Try
            dtFromDate = Me.dtpFromDate.Value
            ' Converting through ToShortDateString drops the time part, and .Date is applied again
            ' when the value is passed.
            dtToDate = Me.dtpToDate.Value.ToShortDateString
            mdsSearchData = New DataSet
            If Me.mbOnlyReturnable Then
                ' Both calls send the same trimmed text filters and combo SelectedValues, where 0
                ' is the catch-all row; the mobile number is sent untrimmed.
                byteSaleOrder = oWS.ReturnSaleOrderSearchByteRetail(Me.txtSaleRef.Text.Trim, _
                                         Me.txtInvoiceRef.Text.Trim, _
                                         Me.cboSite.SelectedValue, _
                                         Me.cboStatus.SelectedValue, _
                                         dtFromDate.Date, _
                                         dtToDate.Date, _
                                         Me.txtTrackableDetails.Text.Trim, _
                                         Me.txtPostCode.Text.Trim, _
                                         Me.txtCustomername.Text.Trim, _
                                         Me.cboEmployee.SelectedValue, _
                                         txtMobileNumber.Text, _
                                         1, True, False, False, Me.txtProductBarCode.Text.Trim, DealerCode)
            Else
                byteSaleOrder = oWS.SaleOrderSearchByteRetail(Me.txtSaleRef.Text.Trim, _
                                                         Me.txtInvoiceRef.Text.Trim, _
                                                         Me.cboSite.SelectedValue, _
                                                         Me.cboStatus.SelectedValue, _
                                                         dtFromDate.Date, _
                                                         dtToDate.Date, _
                                                         Me.txtTrackableDetails.Text.Trim, _
                                                         Me.txtPostCode.Text.Trim, _
                                                         Me.txtCustomername.Text.Trim, _
                                                         Me.cboEmployee.SelectedValue, _
                                                         txtMobileNumber.Text, _
                                                         1, DealerCode)
            End If


            ' The web method returns a compressed byte array that DecompressDataSet turns back
            ' into a DataSet, also passed totalRecords.
            mdsSearchData = DecompressDataSet(byteSaleOrder, totalRecords)

            numberOfRecordPerPage = 0
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Clearing the grid on failure removes results from an earlier search.
            Me.dgResult.DataSource = Nothing
        End Try
    End Function

    Private Function BindSearchResult()
        Try
            ' Binding through the table's DefaultView with delete, edit and add turned off makes
            ' the grid read-only for the user.
            Me.mdvSearchData = Me.mdsSearchData.Tables("tblSaleOrderSearch").DefaultView
            With Me.mdvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            Me.dgResult.DataSource = Me.mdvSearchData

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function CreateGridColumnStyle()
        Try

            ' With AutoGenerateColumns off, only the seven columns added here appear, each mapped
            ' to a result column by its data property name.
            With Me.dgResult
                .AllowUserToAddRows = False
                .AutoGenerateColumns = False

                .Columns.Add(mCommon.AddDataGridViewColumn("Sale Order Reference", "SaleOrderRef", 130))
                .Columns.Add(mCommon.AddDataGridViewColumn("Invoice Reference", "InvoiceReference", 130))
                .Columns.Add(mCommon.AddDataGridViewColumn("Site Name", "SiteName", 100))
                ' The sale date column is a text column showing dates as day, short month name and
                ' four-digit year.
                .Columns.Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 75, , , mCommon.GridColumnType.TextColumn, "dd-MMM-yyyy"))
                .Columns.Add(mCommon.AddDataGridViewColumn("Customer Name", "CustomerName", 120))
                .Columns.Add(mCommon.AddDataGridViewColumn("Order Status", "OrderStatus", 130))
                .Columns.Add(mCommon.AddDataGridViewColumn("Employee", "FullName", 150))

            End With

            ' The shared styling helper is applied after all columns are added.
            mCommon.GridStyling(dgResult)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

    ''' <summary>
    ''' This handler does nothing; clicks on the link are handled by llAdvance_Click.
    ''' </summary>
    Private Sub llAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdvance.LinkClicked

    End Sub
End Class
