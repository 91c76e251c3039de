' Prepares the dealer-return receive form: it loads locations and bin/bulk containers from the web
' service, splits the containers by type, binds them to combo boxes and switches between two
' header panels. It also checks the detail rows before a save, saves a new receive status and
' prints a pick list through a Crystal report. LoadAndSplitBinBulk must fill dtBin and dtBulk
' before BindBinBulkLocations can bind anything, and both rely on the "N/A" row with ContainerID 0
' that the split adds to each table. Option Compare Text makes string comparisons in this file
' case-insensitive, including the table-name test in Validate.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports

Partial Public Class frmDealerReturnReceive
    Inherits callarel.frmBase

#Region "Constants"
#End Region


#Region "Variables"

#End Region

#Region "Properties"


#End Region

    ''' <summary>
    ''' Filters the bin and bulk tables to one location and binds each result to its combo box. For
    ''' LocationID 5 the filter is "LocationID=5 or ContainerID=0", so the box shows that location's
    ''' containers plus the "N/A" row. The "N/A" row's LocationID is left unset, so it passes only
    ''' through the ContainerID test.
    ''' </summary>
    Private Sub BindBinBulkLocations(ByVal LocationID As Integer)
        Try
            ' Does nothing until the location box has been bound.
            If Not IsNothing(cmbLocation.DataSource) Then
                'Setting defaults for Bin/bulk locations
                Dim dsBin As New DataSet
                Dim dsBulk As New DataSet

                ' At least one table must hold rows. A table that stays Nothing leaves its box
                ' unbound.
                If (dtBin IsNot Nothing AndAlso dtBin.Rows.Count > 0) Or (dtBulk IsNot Nothing AndAlso dtBulk.Rows.Count > 0) Then
                    ' Select returns copies of matching DataRows, and Merge copies them into a new
                    ' table, so rebinding never changes dtBin or dtBulk.
                    If dtBin IsNot Nothing Then dsBin.Merge(dtBin.Select("LocationID=" & LocationID & " or ContainerID=0"))
                    If dtBulk IsNot Nothing Then dsBulk.Merge(dtBulk.Select("LocationID=" & LocationID & " or ContainerID=0"))

                    ' The Tables check skips binding when no table came out of the merge.
                    If Not dsBin Is Nothing AndAlso dsBin.Tables.Count > 0 Then
                        With cmbBinLocation
                            'BinLocation box
                            .DisplayMember = "Name"
                            .ValueMember = "ContainerID"
                            .DataSource = dsBin.Tables(0)
                            ' Selects the first row of the freshly bound list.
                            .SelectedIndex = 0
                        End With
                    End If


                    If Not dsBulk Is Nothing AndAlso dsBulk.Tables.Count > 0 Then
                        With cmbBulkArea
                            'BulkArea box
                            .DisplayMember = "Name"
                            .ValueMember = "ContainerID"
                            .DataSource = dsBulk.Tables(0)
                            .SelectedIndex = 0
                        End With
                    End If
                End If

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Lets the user choose only one kind of container. Type 1 (bin) clears and disables the bulk
    ''' box, and type 2 (bulk) does the same to the bin box. Any other value leaves both boxes as
    ''' they are.
    ''' </summary>
    Private Sub BindBinBulkStatus(ByVal ContainetTypeID As Integer)
        Try
            Select Case ContainetTypeID
                Case 1
                    ' Value 0 matches the "N/A" row that LoadAndSplitBinBulk puts in each table.
                    cmbBulkArea.SelectedValue = 0
                    cmbBulkArea.Enabled = False
                    cmbBinLocation.Enabled = True

                Case 2
                    cmbBinLocation.SelectedValue = 0
                    cmbBinLocation.Enabled = False
                    cmbBulkArea.Enabled = True
            End Select

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fetches all bin/bulk containers for the logged-in site and dealer, then fills the form-level
    ''' dtBin (type 1) and dtBulk (type 2). BindBinBulkLocations reads both tables.
    ''' </summary>
    Private Sub LoadAndSplitBinBulk()
        Try
            Dim dsBinSplit As New DataSet
            Dim dsBulkSplit As New DataSet

            dsBinBulkLocations = oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode)

            If Not dsBinBulkLocations Is Nothing AndAlso dsBinBulkLocations.Tables.Count > 0 Then
                'Adding a NOT SET value to the list.
                Dim notSetRow As DataRow = dsBinBulkLocations.Tables("tblBinBulk").NewRow
                notSetRow("ContainerID") = 0
                notSetRow("LocationID") = 0
                notSetRow("ContainerTypeID") = 0
                notSetRow("Name") = "N/A"
                dsBinBulkLocations.Tables("tblBinBulk").Rows.InsertAt(notSetRow, 0)


                ' The split works on a copy, so the rows selected below are taken from the copy
                ' and not from dsBinBulkLocations.
                Dim dsBinBulkTemp As DataSet = dsBinBulkLocations.Copy
                If dsBinBulkTemp.Tables("tblBinBulk").Rows.Count > 0 Then

                    'Split Bin
                    dsBinSplit.Merge(dsBinBulkTemp.Tables("tblBinBulk").Select("ContainerTypeID=1"))
                    'Split Bulk
                    dsBulkSplit.Merge(dsBinBulkTemp.Tables("tblBinBulk").Select("ContainerTypeID=2"))

                    ' When no row of a type matched, the split set can be left without a table,
                    ' and dtBin or dtBulk then keeps its earlier value.
                    If Not dsBinSplit Is Nothing AndAlso dsBinSplit.Tables.Count > 0 Then
                        dtBin = dsBinSplit.Tables(0)
                        ' Each split table gets its own "N/A" row with ContainerID 0 and the
                        ' matching type. BindBinBulkLocations keeps that row through its
                        ' "ContainerID=0" filter, and BindBinBulkStatus selects it by value 0.
                        Dim notSetBinRow As DataRow = dtBin.NewRow
                        notSetBinRow("ContainerID") = 0
                        notSetBinRow("ContainerTypeID") = 1
                        notSetBinRow("Name") = "N/A"
                        dtBin.Rows.InsertAt(notSetBinRow, 0)
                    End If

                    If Not dsBulkSplit Is Nothing AndAlso dsBulkSplit.Tables.Count > 0 Then
                        dtBulk = dsBulkSplit.Tables(0)
                        Dim notSetBulkRow As DataRow = dtBulk.NewRow
                        notSetBulkRow("ContainerID") = 0
                        notSetBulkRow("ContainerTypeID") = 2
                        notSetBulkRow("Name") = "N/A"
                        dtBulk.Rows.InsertAt(notSetBulkRow, 0)
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub



    ''' <summary>
    ''' Binds the location box to the first table of dsLocation and preselects iDefaultLocation when
    ''' the table has any rows. ValueMember is set before DataSource so the binding uses LocationID
    ''' from the start.
    ''' </summary>
    Private Sub bindLocationList()
        With cmbLocation

            .DisplayMember = "Name"
            .ValueMember = "LocationID"
            .DataSource = dsLocation.Tables(0)
            If dsLocation.Tables(0).Rows.Count > 0 Then
                .SelectedValue = iDefaultLocation
            End If

        End With
    End Sub

    ''' <summary>
    ''' Toggles between the main and detail header panels so that exactly one is visible, then
    ''' relabels the buttons. NavPrevious does the same toggle.
    ''' </summary>
    Private Sub NavNext()
        If pnlHeaderMain.Visible = True Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        Else
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
        End If
        NavTitleChange()
    End Sub

    Private Sub NavPrevious()
        If pnlHeaderMain.Visible = True Then
            pnlHeaderMain.Visible = False
            pnlHeaderDetail.Visible = True
        Else
            pnlHeaderMain.Visible = True
            pnlHeaderDetail.Visible = False
        End If
        NavTitleChange()
    End Sub

    ''' <summary>
    ''' Both buttons name the panel that is currently hidden. While the main panel shows, both read
    ''' as the detail title, for example "&lt;&lt; Details" and "Details &gt;&gt;".
    ''' </summary>
    Private Sub NavTitleChange()
        If pnlHeaderMain.Visible = True Then
            btnNavPrevious.Text = "<< " & strHeaderDetailTitle
            btnNavNext.Text = strHeaderDetailTitle & " >>"
        Else
            btnNavPrevious.Text = "<< " & strHeaderMainTitle
            btnNavNext.Text = strHeaderMainTitle & " >>"
        End If
    End Sub

    ''' <summary>
    ''' Prints the pick list straight to the pick-list printer. The rows come from ReportDataX's
    ''' first table, and the header values come from the sale order, the dealer's customer record,
    ''' company data and system settings. The report and viewer are closed and disposed in Finally
    ''' on every path.
    ''' </summary>
    Private Sub PrintPickListReport(ByVal ReportDataX As System.Data.DataSet)
        Dim oReport As Calritro.Reports.rptPickListReport = Nothing
        Dim ReportViewer As frmReportViewer = Nothing
        Try
            oReport = New Calritro.Reports.rptPickListReport
            ReportViewer = New frmReportViewer
            Dim crPDParams(19) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim iDesiredNumberOfPrints As Integer
            Dim bShowSellingPrice As Boolean

            Dim sCompanyDisplayName As String
            Dim sDeliveryCharge As String = ""
            Dim sCurrencySymbol As String
            Dim sCompanyRegistrationName As String
            Dim RegistrationNumber As String
            Dim FullName As String
            Dim sTheDocumentName As String
            Dim sCompanyRegNumber As String
            Dim sVatRegNumber As String
            Dim iDealerID As Integer

            Dim dsReportData As New DataSet
            Dim dsCustomerData As New DataSet
            Dim AuthenticationSaleStation As New Calritro.View.Common.ws.cCalritroAuthentication

            ' Credentials go onto oWS before the CustomerList call below.
            AuthenticationSaleStation.UserName = cSession.UserName
            AuthenticationSaleStation.Password = cSession.Password
            oWS.cCalritroAuthenticationValue = AuthenticationSaleStation
            If Not dsDealerReturnReceive Is Nothing AndAlso dsDealerReturnReceive.Tables.Count > 0 Then
                ' Takes the GRA number and return order reference from the first tblSaleOrder row;
                ' these feed the GRANo and RONo parameters.
                FullName = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("Granumber").ToString
                RegistrationNumber = dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("SaleOrderRef").ToString
                iDealerID = CInt(dsDealerReturnReceive.Tables("tblSaleOrder").Rows(0).Item("DealerID").ToString)
            End If
            ' If the sale order data is absent, iDealerID stays 0 for this lookup.
            dsCustomerData = oWS.CustomerList(iDealerID, cSession.DealerCode)
            GetComapnyDetails(sCompanyDisplayName, sCompanyRegistrationName, sCurrencySymbol)

            ' System setting 6 holds the number of copies. Both a missing setting and a value of 0
            ' give 1 copy; for example, a setting of 3 prints 3 collated copies.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then
                iDesiredNumberOfPrints = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6")(0).Item("Value")
            Else
                iDesiredNumberOfPrints = 1
            End If
            If iDesiredNumberOfPrints = 0 Then
                iDesiredNumberOfPrints = 1
            End If
            ' get the show selling price value from system settings

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
                bShowSellingPrice = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")
            End If
            'get the user name

            If Not cSession.EmployeeData Is Nothing AndAlso cSession.EmployeeData.Tables.Count > 0 Then
                ' The logged-in employee's full name is used for both the PickedBy and CheckedBy
                ' parameters.
                sTheDocumentName = cSession.EmployeeData.Tables(0).Rows(0).Item("FullName")
            End If

            If cSession.CompanyData.Tables(0).Rows.Count > 0 Then
                Dim row As DataRow = cSession.CompanyData.Tables(0).Rows(0)
                ' IIf evaluates both branches, but neither branch fails here. A DBNull
                ' registration number becomes "".
                sCompanyRegNumber = IIf(IsDBNull(row.Item("CompanyRegNumber")), "", row.Item("CompanyRegNumber"))

                ' When a site is treated as a company, the VAT number comes from the logged-in
                ' site and not from the company row.
                If mCommon.ConsiderSiteAsCompany Then
                    sVatRegNumber = mCommon.GetSiteVatRegistrationNumber(cSession.LogedInSiteID)
                Else
                    sVatRegNumber = IIf(IsDBNull(row.Item("VatRegNumber")), "", row.Item("VatRegNumber"))
                End If
            Else
                sCompanyRegNumber = ""
                sVatRegNumber = ""
            End If

            crPDParams(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(4) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(6) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(7) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(8) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(9) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(10) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(11) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(12) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(13) = New CrystalDecisions.Shared.ParameterDiscreteValue
            crPDParams(14) = New CrystalDecisions.Shared.ParameterDiscreteValue

            ' Each array slot matches one report parameter by index below; for example, slot 6
            ' goes to GRANo and slot 14 to bShowBinBulk.
            crPDParams(0).Value = sCompanyDisplayName
            crPDParams(1).Value = sCompanyRegistrationName
            ' Joins the company currency symbol and registration name with four spaces, for
            ' example "£    Example Ltd".
            crPDParams(2).Value = sCurrencySymbol & "    " & sCompanyRegistrationName
            crPDParams(3).Value = cSession.CurrencySymbol
            crPDParams(4).Value = sVatRegNumber
            crPDParams(5).Value = sCompanyRegNumber
            crPDParams(6).Value = FullName
            crPDParams(7).Value = RegistrationNumber
            ' Dealer reference and name come from the first row the customer lookup returned.
            crPDParams(8).Value = dsCustomerData.Tables(0).Rows(0).Item("CustomerReference")
            crPDParams(9).Value = dsCustomerData.Tables(0).Rows(0).Item("OrganisationName")
            crPDParams(10).Value = sTheDocumentName
            crPDParams(11).Value = DateTime.Today
            crPDParams(12).Value = sTheDocumentName
            crPDParams(13).Value = DateTime.Today
            crPDParams(14).Value = bShowBinBulk

            Dim ds As DataSet = ReportDataX
            oReport.SetDataSource(ds.Tables(0))

            ' The logo subreport draws from the session's company table.
            oReport.OpenSubreport("crptInvoiceCompanyLogoSub.rpt").SetDataSource(cSession.CompanyData.Tables(0))

            ReportViewer.crvReport.ReportSource = oReport
            oReport.ParameterFields("CompanyName").CurrentValues.Add(crPDParams(0))
            oReport.ParameterFields("CompanyAddress").CurrentValues.Add(crPDParams(1))
            oReport.ParameterFields("CompanyRegistration").CurrentValues.Add(crPDParams(2))
            oReport.ParameterFields("CurrencySymbol").CurrentValues.Add(crPDParams(3))
            oReport.ParameterFields("VatRegNumber").CurrentValues.Add(crPDParams(4))
            oReport.ParameterFields("CompanyRegNumber").CurrentValues.Add(crPDParams(5))
            oReport.ParameterFields("GRANo").CurrentValues.Add(crPDParams(6))
            oReport.ParameterFields("RONo").CurrentValues.Add(crPDParams(7))
            oReport.ParameterFields("DealerRef").CurrentValues.Add(crPDParams(8))
            oReport.ParameterFields("DealerName").CurrentValues.Add(crPDParams(9))
            oReport.ParameterFields("PickedBy").CurrentValues.Add(crPDParams(10))
            oReport.ParameterFields("PickedDate").CurrentValues.Add(crPDParams(11))
            oReport.ParameterFields("CheckedBy").CurrentValues.Add(crPDParams(12))
            oReport.ParameterFields("CheckedDate").CurrentValues.Add(crPDParams(13))
            oReport.ParameterFields("bShowBinBulk").CurrentValues.Add(crPDParams(14))
            mCommon.SetImageSize(oReport)
            oReport.PrintOptions.PrinterName = cSession.PickListPrinter
            oReport.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            ' The desired number of collated copies. Start and end page 0 print every page. The
            ' report goes straight to the pick-list printer on A4.
            oReport.PrintToPrinter(iDesiredNumberOfPrints, True, 0, 0)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If oReport IsNot Nothing Then
                oReport.Close()
                oReport.Dispose()
            End If
            If ReportViewer IsNot Nothing Then ReportViewer.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Loads all form data in a fixed order. The bin/bulk binding reads cmbLocation.SelectedValue
    ''' as it stands before bindLocationList rebinds the box, and it runs only when bShowBinBulk is
    ''' set.
    ''' </summary>
    Private Function BindData()
        LoadLocationList()
        If bShowBinBulk Then
            BindBinBulkLocations(CInt(cmbLocation.SelectedValue))
        End If
        bindLocationList()
        ListDespatchMethod()
        ListCourier()
        LoadDealerReturnDealer()
        LoadDealerReturnDealerDetail()
    End Function

    ''' <summary>
    ''' Checks every live detail row before saving and returns False at the first failure, after
    ''' showing a message. In NewMode the rows come from tblDealerReturnDetail, otherwise from
    ''' tblSaleOrderDetail. An empty table passes.
    ''' </summary>
    Private Function Validate() As Boolean

        Dim isDeliveryCost As Boolean
        Dim bMainDetailCheck As Boolean = False
        Dim DataTableName As String


        Dim dtProduct As DataTable = cSession.dsCache.Tables("tblProduct")

        If NewMode Then
            DataTableName = "tblDealerReturnDetail"
        Else
            DataTableName = "tblSaleOrderDetail"
        End If

        For Each dr As DataRow In dsDealerReturnReceive.Tables(DataTableName).Rows

            ' RowState is tested first because reading a field of a Deleted row throws; AndAlso
            ' stops before the status read. Detail rows with status 3 are skipped.
            If dr.RowState <> DataRowState.Deleted AndAlso DataTableName = "tblDealerReturnDetail" AndAlso dr("DealerReturnDetailStatusID") = 3 Then
                'Its deleted
            Else
                If dr.RowState = DataRowState.Deleted Then
                    'Do nothing.. removing row
                Else

                    'Do Validation here
                    'check is the item is delivery cost...
                    If IIf(IsDBNull(dr.Item("isDeliveryCost")), 0, dr.Item("isDeliveryCost")) = 0 Then
                        ' Looks up the row's product in the cached product table; product type 15
                        ' marks a delivery-cost line.
                        isDeliveryCost = IIf(dtProduct.Select("ProductID=" & dr("ProductID"))(0).Item("ProductTypeID") = 15, True, False)

                        If Not isDeliveryCost Then
                            ' Unless the row is a delivery-cost line, it must name a receiving
                            ' location other than 0.
                            If dr("LocationID") = 0 Then
                                mCommon.MsgBox("Please specify a recieving location to proceed.", MsgBoxStyle.Information, "calritro connect")
                                Return bMainDetailCheck
                            End If
                        End If
                        'Check if the values are numeric
                        If Not IsDBNull(dr.Item("Quantity")) Then
                            ' A quantity that is present must be numeric; DBNull passes this test
                            ' and is caught by the zero check below.
                            If Not IsNumeric(dr.Item("Quantity")) Then
                                mCommon.MsgBox("Please input a numeric value in quantity receive.", MsgBoxStyle.Information, "calritro connect")
                                Return bMainDetailCheck
                            End If
                        End If
                        'Check quantity....
                        If Not isDeliveryCost Then
                            ' Only a quantity that becomes 0 fails here. DBNull counts as 0, -3
                            ' becomes 3 and passes, and 0.4 rounds to 0 through CInt and fails.
                            If Math.Abs(CInt(IIf(IsDBNull(dr("Quantity")), 0, dr("Quantity")))) <= 0 Then
                                mCommon.MsgBox("Specify a received quantity, to proceed.", MsgBoxStyle.Information, "calritro connect")
                                Return bMainDetailCheck
                            End If
                        End If

                    End If
                End If
            End If


        Next
        Return True
    End Function


    ''' <summary>
    ''' Returns the detail statuses with a translated "&lt;&lt;Not Set&gt;&gt;" row of ID 0 placed
    ''' first. On an error it shows the message and returns Nothing.
    ''' </summary>
    Private Function DealerReturnDetailStatusList() As DataView
        Try
            Dim ds As DataSet = oWS.ListDealerReturnDetailStatus(cSession.DealerCode)
            Dim dr As DataRow
            dr = ds.Tables(0).NewRow()
            dr("DealerReturnDetailStatusID") = 0
            dr("Name") = mCommon.TranslateText("<<Not Set>>")
            ds.Tables(0).Rows.InsertAt(dr, 0)

            Return ds.Tables(0).DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Private Sub LoadDealerReturnDealerDetail()
    End Sub

    Private Sub LoadDealerReturnDealer()

    End Sub

    ''' <summary>
    ''' Reloads dsPickListData with the received items of the current return. When DealerReturnRef
    ''' is 0 or less, the previous set is kept.
    ''' </summary>
    Private Sub LoadDealerReturnedTrackables()
        Try

            If DealerReturnRef > 0 Then
                dsPickListData = New DataSet
                ' A new DataSet receives a merged copy of the web service result.
                dsPickListData.Merge(oWS.DealerReturnReceivedItemList(cSession.DealerCode, DealerReturnRef))
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Stamps a new status, today's date and the logged-in employee onto the first receive header
    ''' row. It then sends only the changed rows to the transactional save, and on success locks the
    ''' form.
    ''' </summary>
    Private Sub SetDealerReturnReceiveStatus(ByVal iStatus As Integer)

        Dim dr As DataRow = dsDealerReturnReceiveHeaderNDetail.Tables("tblDealerReturnReceive").Rows(0)

        dr("DealerReturnReceiveStatusID") = iStatus


        dr("UpdatedDate") = DateTime.Today
        dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID

        Try
            ' GetChanges returns Nothing when no row has been added, changed or deleted; the save
            ' is then skipped with a message.
            If dsDealerReturnReceiveHeaderNDetail.GetChanges Is Nothing Then
                mCommon.MsgBox("No changes have been made in data for update.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim dsSaveResponse As DataSet = oWS.DealerReturnReceiveSaveWithTransaction(dsDealerReturnReceiveHeaderNDetail.GetChanges, cSession.DealerCode)

            ' After a successful save, editing, complete, cancel and save are all disabled.
            ResetControlStatus(False)
            btnComplete.Enabled = False
            btnCancelGRN.Enabled = False
            btnSave.Enabled = False

            mCommon.MsgBox("Save sucessful.", MsgBoxStyle.Information, "calritro connect")

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub



    ''' <summary>
    ''' Returns the return reasons for the dealer with a translated "&lt;&lt;Not Set&gt;&gt;" row of
    ''' ID 0 placed first. On an error it shows the message and returns Nothing.
    ''' </summary>
    Private Function ReturnReasonList() As DataView

        Try

            Dim ds As DataSet = oWS.ReturnReasonList(0, cSession.DealerCode)
            Dim dr As DataRow
            dr = ds.Tables(0).NewRow()
            dr("ReturnReasonID") = 0
            dr("ReturnReason") = mCommon.TranslateText("<<Not Set>>")
            ds.Tables(0).Rows.InsertAt(dr, 0)

            Return ds.Tables(0).DefaultView

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Function
End Class
