' Builds the column layouts for the customer history form's detail grids and opens the modal forms
' reached from them. The activity and invoice builders both clear and refill dgvSummaryDetail, so
' whichever ran last decides what that grid shows, while the all-details builder lays out
' dgvDetail. Each builder sets grid behaviour, adds every column through
' mCommon.AddDataGridViewColumn, then hides helper columns by name. OpenSaleOrder checks a refresh
' flag and the employee's right for the order's sales channel before showing a sale form, and
' ShowHistory fetches account history through oWS and shows it in a modal history form.
Imports Calritro.View.Common
Imports Calritro.View.Common.Common

Partial Public Class frmCustomerHistory
    Inherits frmBase

#Region " privates "

    ''' <summary>
    ''' Lays out dgvSummaryDetail for customer activity rows: visible columns show when, who, what
    ''' and the outcome, while zero-width columns carry keys and flags for the selected row.
    ''' </summary>
    Private Sub CreateActivityDetailGridColumns()
        Try
            ' Of the three layouts, only this one sets ReadOnly explicitly, and it sets it to
            ' False.
            dgvSummaryDetail.ReadOnly = False
            dgvSummaryDetail.AutoGenerateColumns = False
            dgvSummaryDetail.AllowUserToAddRows = False
            dgvSummaryDetail.AllowUserToDeleteRows = False
            dgvSummaryDetail.AutoGenerateColumns = False
            dgvSummaryDetail.MultiSelect = False
            dgvSummaryDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSummaryDetail.AllowUserToResizeColumns = True
            dgvSummaryDetail.RowHeadersVisible = False
            dgvSummaryDetail.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvSummaryDetail.Columns
                .Clear()
                ' Columns added with width 0 hold ids and flags that the user never sees; they are
                ' hidden by name once styling has run.
                .Add(mCommon.AddDataGridViewColumn("ID", "ID", 0))
                .Add(mCommon.AddDataGridViewColumn("CallTypeID", "CallTypeID", 0))
                .Add(mCommon.AddDataGridViewColumn("BPlayButton", "BPlayButton", 0))
                .Add(mCommon.AddDataGridViewColumn("CallID", "CallID", 0))
                ' The format shows the day, the abbreviated month name, the four-digit year and a
                ' 12-hour time with seconds and an AM/PM marker.
                .Add(mCommon.AddDataGridViewColumn("Date & Time", "CreatedDate", 140, , , , "dd/MMM/yyyy hh:mm:ss tt"))
                .Add(mCommon.AddDataGridViewColumn("Contact", "Contact", 120))
                .Add(mCommon.AddDataGridViewColumn("Activity", "ActivityType", 90))
                .Add(mCommon.AddDataGridViewColumn("MediaType", "MediaType", 0))
                .Add(mCommon.AddDataGridViewColumn("Phone No.", "PhoneNo", 100))
                .Add(mCommon.AddDataGridViewColumn("Notes", "Note", 140))
                .Add(mCommon.AddDataGridViewColumn("Result", "Result", 110))
                .Add(mCommon.AddDataGridViewColumn("Staff", "CreatedEmployee", 100))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 0))
                .Add(mCommon.AddDataGridViewColumn("FileType", "FileType", 0))
                .Add(mCommon.AddDataGridViewColumn("CommunicationMediaTypeID", "CommunicationMediaTypeID", 0))
                .Add(mCommon.AddDataGridViewColumn("Campaign", "Campaign", 120))
                ' Image column with an empty header, bound to the "img" field of each row.
                .Add(mCommon.AddDataGridViewColumn("", "img", 80, , , mCommon.GridColumnType.ImageColumn))
                .Add(mCommon.AddDataGridViewColumn("CreatedEmployeeID", "CreatedEmployeeID", 0))
                .Add(mCommon.AddDataGridViewColumn("CustomerID", "CustomerID", 0))
                .Add(mCommon.AddDataGridViewColumn("Media", "Media", 0))
                .Add(mCommon.AddDataGridViewColumn("CampaignProspectListID", "CampaignProspectListID", 0))
                .Add(mCommon.AddDataGridViewColumn("ContactID", "ContactID", 0))

            End With
            ' Here styling runs after the columns exist, whereas the other two builders style the
            ' grid before adding columns.
            mCommon.GridStyling(dgvSummaryDetail)
            dgvSummaryDetail.ColumnHeadersHeight = 32
            ' Columns(name) looks up each column by name; if no column has that name the lookup
            ' yields Nothing, setting Visible then throws, and the Catch below reports it.
            dgvSummaryDetail.Columns("ID").Visible = False
            dgvSummaryDetail.Columns("CallTypeID").Visible = False
            dgvSummaryDetail.Columns("BPlayButton").Visible = False
            dgvSummaryDetail.Columns("CallID").Visible = False
            dgvSummaryDetail.Columns("FileType").Visible = False
            dgvSummaryDetail.Columns("CommunicationMediaTypeID").Visible = False
            dgvSummaryDetail.Columns("Description").Visible = False
            dgvSummaryDetail.Columns("MediaType").Visible = False
            dgvSummaryDetail.Columns("CreatedEmployeeID").Visible = False
            dgvSummaryDetail.Columns("CustomerID").Visible = False
            dgvSummaryDetail.Columns("Media").Visible = False
            dgvSummaryDetail.Columns("CampaignProspectListID").Visible = False
            dgvSummaryDetail.Columns("ContactID").Visible = False
        Catch ex As Exception
            ' Any failure while building shows a critical message box and leaves the grid with
            ' whatever columns were already added.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lays out dgvSummaryDetail for payment and invoice rows, replacing any activity columns
    ''' previously placed in the same grid.
    ''' </summary>
    Private Sub CreateInvoiceDetailGridColumns()
        Try
            dgvSummaryDetail.AutoGenerateColumns = False
            dgvSummaryDetail.EnableHeadersVisualStyles = False
            dgvSummaryDetail.RowHeadersVisible = False
            dgvSummaryDetail.AllowUserToAddRows = False
            dgvSummaryDetail.AllowUserToDeleteRows = False
            dgvSummaryDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSummaryDetail.ScrollBars = ScrollBars.Both
            mCommon.GridStyling(dgvSummaryDetail)
            With dgvSummaryDetail.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("ID", "ID", 50, , False))
                .Add(mCommon.AddDataGridViewColumn("PaymentTypeID", "PaymentTypeID", 50, , False))
                .Add(mCommon.AddDataGridViewColumn("Date", "Date", 140, , , , "dd/MMM/yyyy hh:mm:ss tt"))
                .Add(mCommon.AddDataGridViewColumn("Type", "PaymentType", 160))
                ' Reference is rendered as a link-style column rather than plain text.
                .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 150, , , mCommon.GridColumnType.LinkLabelColumn))
                ' The format puts the session currency symbol in front of a number with at least
                ' one integer digit and two decimals, with no thousands separator, so 1234.5 with
                ' symbol "$" shows as "$1234.50".
                .Add(mCommon.AddDataGridViewColumn("Debit Amount", "CreditAmount", 100, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Credit Amount", "DebitAmount", 100, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Outstanding Amount", "OutstandingAmount", 120, DataGridViewContentAlignment.MiddleRight, , , cSession.CurrencySymbol & "##0.#0"))
            End With
            ' ID and PaymentTypeID stay in the grid so row handlers can read them, but are hidden
            ' from view.
            dgvSummaryDetail.Columns("ID").Visible = False
            dgvSummaryDetail.Columns("PaymentTypeID").Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lays out dgvDetail, the combined detail grid, with a date, a linked reference, a description
    ''' and a type, plus three hidden id columns.
    ''' </summary>
    Private Sub CreateAllDetailGridColumns()
        Try
            dgvDetail.AutoGenerateColumns = False
            dgvDetail.EnableHeadersVisualStyles = False
            dgvDetail.RowHeadersVisible = False
            dgvDetail.AllowUserToAddRows = False
            dgvDetail.AllowUserToDeleteRows = False
            dgvDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDetail.ScrollBars = ScrollBars.Both
            mCommon.GridStyling(dgvDetail)
            With dgvDetail.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("ID", "ID", 50, , False))
                .Add(mCommon.AddDataGridViewColumn("OtherID", "OtherID", 50, , False))
                .Add(mCommon.AddDataGridViewColumn("TypeID", "TypeID", 50, , False))
                .Add(mCommon.AddDataGridViewColumn("Date", "Date", 140, , , , "dd/MMM/yyyy hh:mm:ss tt"))
                .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 150, , , mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("Description", "Description", 270))
                .Add(mCommon.AddDataGridViewColumn("Type", "Type", 120))

            End With
            ' The three id columns are hidden after being added with width 50, so their width only
            ' matters if they are made visible again.
            dgvDetail.Columns("ID").Visible = False
            dgvDetail.Columns("OtherID").Visible = False
            dgvDetail.Columns("TypeID").Visible = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Opens an existing sale order in the sale screen for its channel; an ID of zero or less does
    ''' nothing.
    ''' </summary>
    Private Sub OpenSaleOrder(ByVal miSaleOrderID As Integer, ByVal miChannelID As Integer)
        If miSaleOrderID > 0 Then
            ' While sales data is being refreshed, the user is told to wait and no form is opened.
            If Calritro.View.Common.cSession.bRefreshDataAfterSaleInProgress Then
                mCommon.MsgBox("Refreshing sales data, please wait", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' Maps the order's sales channel to the screen right the employee must hold; for
            ' example, a Retail order needs SaleScreenRight.Retail.
            Dim SaleScreenRight As mCommon.SaleScreenRight
            Select Case miChannelID
                Case mCommon.SalesChannel.ExternalCallCentre
                    SaleScreenRight = mCommon.SaleScreenRight.ExternalCallCentre
                Case mCommon.SalesChannel.CallCentre
                    SaleScreenRight = mCommon.SaleScreenRight.CallCentre
                Case mCommon.SalesChannel.Retail
                    SaleScreenRight = mCommon.SaleScreenRight.Retail
                Case mCommon.SalesChannel.B2B
                    SaleScreenRight = mCommon.SaleScreenRight.B2B
                Case mCommon.SalesChannel.Distribution
                    SaleScreenRight = mCommon.SaleScreenRight.Distribution
                Case mCommon.SalesChannel.Internet
                    SaleScreenRight = mCommon.SaleScreenRight.Internet
            End Select

            ' When the permission check returns False, the method exits without opening any form.
            If Not mCommon.EmployeeAccessPermited(SaleScreenRight, True) Then
                Exit Sub
            End If

            'Open the sale order
            Dim frmNewSale As frmSaleBase
            Dim frmOldRetailSale As frmSale
            Dim frmNewRetailSale As frmRetailNew
            Dim bUseOldRetailOrderScreen As Boolean = False

            ' The setting is read once, so the form created in the Select below and the branch
            ' that shows it agree on which retail screen is used.
            bUseOldRetailOrderScreen = mCommon.UseOldRetailScreen()

            ' Non-retail channels share the frmSaleBase variable, while retail uses either frmSale
            ' or frmRetailNew, each handled in its own branch.
            Select Case miChannelID
                Case mCommon.SalesChannel.ExternalCallCentre
                    frmNewSale = New frmSaleExternalCallCentre
                Case mCommon.SalesChannel.CallCentre
                    frmNewSale = New frmSaleCallCentre
                Case mCommon.SalesChannel.B2B
                    frmNewSale = New frmSaleB2B
                Case mCommon.SalesChannel.Distribution
                    frmNewSale = New frmSaleDistribution
                Case mCommon.SalesChannel.Retail
                    If bUseOldRetailOrderScreen Then
                        frmOldRetailSale = New frmSale
                    Else
                        frmNewRetailSale = New frmRetailNew
                    End If
                Case mCommon.SalesChannel.Internet
                    frmNewSale = New frmSaleInternet
            End Select

            ' Retail forms set the order through the indexed SaleOrderID(True) property, whereas
            ' the other channels use the plain SaleOrderID property.
            If miChannelID = mCommon.SalesChannel.Retail Then
                If bUseOldRetailOrderScreen Then
                    frmOldRetailSale.SaleOrderID(True) = miSaleOrderID
                    frmOldRetailSale.SalestarOwner = Me.SalestarOwner
                    frmOldRetailSale.StartPosition = FormStartPosition.CenterParent
                    frmOldRetailSale.ShowDialog()
                    ' A form shown with ShowDialog is not disposed when it closes, so it is
                    ' disposed here; the IsDisposed check skips forms that were already disposed.
                    If Not frmOldRetailSale.IsDisposed Then frmOldRetailSale.Dispose()
                Else
                    frmNewRetailSale.SaleOrderID(True) = miSaleOrderID
                    frmNewRetailSale.SalestarOwner = Me.SalestarOwner
                    frmNewRetailSale.StartPosition = FormStartPosition.CenterParent
                    frmNewRetailSale.ShowDialog()
                    If Not frmNewRetailSale.IsDisposed Then frmNewRetailSale.Dispose()
                End If
            Else
                ' Each sale form is given this form's SalestarOwner, not this form itself, and is
                ' centred on its parent.
                frmNewSale.SaleOrderID = miSaleOrderID
                frmNewSale.SalestarOwner = Me.SalestarOwner
                frmNewSale.StartPosition = FormStartPosition.CenterParent
                frmNewSale.ShowDialog()
                If Not frmNewSale.IsDisposed Then frmNewSale.Dispose()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Fetches the history data set for one entry through oWS, using the entry id, its payment type
    ''' and the session dealer code, and shows it in a modal account history form.
    ''' </summary>
    Private Sub ShowHistory(ByVal miID As Integer, ByVal miPaymentTypeID As Integer, ByVal drSelect As DataRow)
        Dim frmHistory As New frmAccountHistory
        Dim ds As DataSet = oWS.ShowHistory(miID, miPaymentTypeID, cSession.DealerCode)
        ' Unlike OpenSaleOrder, this form makes itself the owner and passes its CustomerID on to
        ' the history form.
        frmHistory.SalestarOwner = Me
        frmHistory.intCustomerID = CustomerID
        frmHistory.StartPosition = FormStartPosition.CenterScreen
        frmHistory.History = ds
        ' The caller's selected row is handed to the history form together with the data set,
        ' which was fetched before the dialog opens.
        frmHistory.SelectedRow = drSelect
        frmHistory.ShowDialog()
        ' The history form is disposed once its dialog closes, with no IsDisposed check.
        frmHistory.Dispose()
    End Sub

#End Region

End Class
