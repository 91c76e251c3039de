' Loads one stock transfer and its lookup tables into the shared DataSet dsMain, binds the header,
' detail and audit rows to the form's controls, and copies edits back into the header and detail
' rows. The load handler fetches data and binds the site lookups. BindData then fills the header
' and calls LoadAddresses, which filters site addresses by the chosen sites. On the way back,
' AssignSTData, AssignCalcTotals and AssignSTDetailData stamp employee IDs and totals into the
' rows. The bISlodaing flag is raised while combos are set from code so that address reloading is
' skipped. Every method reports exceptions in a message box instead of passing them up.
Option Compare Text
Imports System.Math
Imports System.Data.SqlClient
Imports Calritro.View.Common.mCommon
Partial Public Class frmStockTransfer
    Inherits frmBase

    ''' <summary>
    ''' ioption 0 refreshes both address combos, 1 only the sending side and 2 only the receiving
    ''' side. The method does nothing while bISlodaing is set, so the whole form load and any
    ''' selection made from code inside this method are skipped.
    ''' </summary>
    Private Sub LoadAddresses(ByVal ioption As Integer)
        Try
            If bISlodaing Then Exit Sub

            Dim drwAddresses() As DataRow
            If ioption = 0 Or ioption = 1 Then
                With cmbSendingAddress
                    ' The filter is built from the site combo's SelectedValue. When no site is
                    ' selected the filter text has no value after the equals sign, and the
                    ' resulting error ends up in the message box below.
                    .DataSource = New DataView(dsMain.Tables("tblSiteAddress"), "SiteID =" & cmbSendingSite.SelectedValue, "LineAddress", DataViewRowState.CurrentRows)
                    .ValueMember = "AddressID"
                    .DisplayMember = "LineAddress"
                End With
                ' Several rows can be flagged as default for a site, but only the first one found
                ' is used. If none is flagged, the combo keeps whatever the new view selects and
                ' the text box is left unchanged.
                drwAddresses = dsMain.Tables("tblSiteAddress").Select("bDefualtAddress = 1 and SiteID =" & cmbSendingSite.SelectedValue)
                If drwAddresses.Length > 0 Then
                    ' The flag stays raised only while SelectedValue is assigned, so change
                    ' handlers fired by that assignment see the form as loading.
                    bISlodaing = True
                    cmbSendingAddress.SelectedValue = drwAddresses(0)("AddressID")
                    bISlodaing = False
                    ' The text box shows the multi-line DisplayAddress, while the combo lists the
                    ' shorter LineAddress.
                    txtSendingAddress.Text = drwAddresses(0)("DisplayAddress")
                End If
            End If
            If ioption = 0 Or ioption = 2 Then
                With cmbReceingAddress
                    .DataSource = New DataView(dsMain.Tables("tblSiteAddress"), "SiteID =" & cmbReceivingSite.SelectedValue, "LineAddress", DataViewRowState.CurrentRows)
                    .ValueMember = "AddressID"
                    .DisplayMember = "LineAddress"
                End With
                drwAddresses = dsMain.Tables("tblSiteAddress").Select("bDefualtAddress = 1 and SiteID =" & cmbReceivingSite.SelectedValue)
                If drwAddresses.Length > 0 Then
                    bISlodaing = True
                    cmbReceingAddress.SelectedValue = drwAddresses(0)("AddressID")
                    bISlodaing = False
                    txtReceivingAddress.Text = drwAddresses(0)("DisplayAddress")
                End If
            End If
        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Protected Sub BindLookUpData(ByVal ds As DataSet)

        Try
            ' bFromBind stays true while each data source is assigned. It is cleared only for the
            ' assignment of the logged-in session site to the sending combo.
            bFromBind = True
            With cmbSendingSite
                .Items.Clear()
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
                ' Each combo gets its own copy of tblSite. Two combos bound to one table would
                ' share the form's currency manager, and picking a sending site would then move
                ' the receiving site too.
                .DataSource = ds.Tables("tblSite").Copy()
                ' A combo bound to a DataTable lists rows through its DefaultView, so this sort
                ' orders the drop-down by site name.
                CType(.DataSource, DataTable).DefaultView.Sort = "Name"
            End With
            bFromBind = False
            cmbSendingSite.SelectedValue = Calritro.View.Common.cSession.LogedInSiteID
            bFromBind = True
            With cmbReceivingSite
                .Items.Clear()
                .DataSource = ds.Tables("tblSite").Copy()
                CType(.DataSource, DataTable).DefaultView.Sort = "Name"
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With
            bFromBind = False

        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' With no header row, the method sets new-order defaults and returns early. Otherwise it fills
    ''' every control from the first header row and locks the site and address choices.
    ''' </summary>
    Protected Sub BindData(ByVal ds As DataSet)
        Dim dr As DataRow

        Try
            Dim SOID As Integer
            If ds.Tables("StockTransfer").Rows.Count = 0 Then
                pnlStatusType.Enabled = False
                ' The sending site can only be changed when VerifyUserRight grants the checked
                ' right to the logged-in employee.
                cmbSendingSite.Enabled = frmUserRightsValidate.VerifyUserRight(83, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True)
                ' A positive SendingSiteID wins. Otherwise the form's SiteID is used.
                cmbSendingSite.SelectedValue = IIf(SendingSiteID > 0, SendingSiteID, SiteID)
                If ReceivingSiteID > 0 Then
                    cmbReceivingSite.SelectedValue = ReceivingSiteID
                Else
                    ' An index of -1 leaves the receiving site empty, so the user has to choose
                    ' it.
                    cmbReceivingSite.SelectedIndex = -1
                End If

                dtpOrderDate.Value = Today
                ' AddMonths clamps to the month's end, so an order dated 31 January expires on the
                ' last day of February.
                dtpExpiryDate.Value = Today.AddMonths(1)
                txtReference.Text = GetNextReference(SiteID, WorkstationID, 7)
                txtEmployee.Text = GetEmployeeFullName(EmployeeID)
                txtTransferStatus.Text = "Creating new order ..."
                txtReceivingStatus.Text = ""
                ' Only sending addresses are loaded here, because the receiving site may still be
                ' empty.
                LoadAddresses(1)
                Exit Sub
            Else
                pnlStatusType.Enabled = True
                cmbSendingSite.Enabled = False
                cmbReceingAddress.Enabled = False
                cmbSendingAddress.Enabled = False
            End If

            dr = ds.Tables("StockTransfer").Rows(0)
            ' SOID keeps the ID the form was opened with. StockTransferID may be filled from the
            ' row on the next line, but addresses are loaded further down only when an ID was
            ' given on entry.
            SOID = StockTransferID
            If StockTransferID < 1 Then StockTransferID = dr("StockTransferID")
            fbCanClose = dr("bCanClose")
            OrderStatusTypeID = dr("TransferStatusID")
            ' A null site on the row falls back to site 1.
            SendingSiteID = IIf(IsDBNull(dr("SendingSiteID")), 1, dr("SendingSiteID"))
            ReceivingSiteID = IIf(IsDBNull(dr("ReceivingSiteID")), 1, dr("ReceivingSiteID"))
            ' Both sites are set under the flag so LoadAddresses does not run twice. It then runs
            ' once with option 0 below, and the saved address IDs are applied after it.
            bISlodaing = True
            cmbSendingSite.SelectedValue = SendingSiteID
            cmbReceivingSite.SelectedValue = ReceivingSiteID
            bISlodaing = False

            If SOID > 0 Then
                LoadAddresses(0)
                cmbSendingAddress.SelectedValue = IIf(IsDBNull(dr("SendingAddressID")), -1, dr("SendingAddressID"))
                cmbReceingAddress.SelectedValue = IIf(IsDBNull(dr("ReceivingAddressID")), -1, dr("ReceivingAddressID"))
            End If

            If Not IsDBNull(dr("DeliveryMethodID")) Then cmbDeliveryMethod.SelectedValue = dr("DeliveryMethodID")
            setSupplierRespondStatus()
            txtReference.Text = IIf(IsDBNull(dr("Reference")), "", dr("Reference"))
            If IsDBNull(dr("OrderDate")) Then
                dtpOrderDate.Text = ""
            Else
                dtpOrderDate.Value = dr("OrderDate")
            End If
            If IsDBNull(dr("ExpiryDate")) Then
                dtpExpiryDate.Text = ""
            Else
                dtpExpiryDate.Value = dr("ExpiryDate")
            End If
            txtNote.Text = IIf(IsDBNull(dr("Note")), "", dr("Note"))
            ' StatusTypeList maps status names to IDs. A null or unknown receiving status falls
            ' back to the name whose ID is 0. For example, a stored ID of 9 that is missing from
            ' the list is shown as that name.
            If IsDBNull(dr("ReceivingStatusID")) OrElse StatusTypeList.IndexOfValue(CInt(dr("ReceivingStatusID"))) < 0 Then
                txtReceivingStatus.Text = StatusTypeList.GetKey(StatusTypeList.IndexOfValue(0))
            Else
                txtReceivingStatus.Text = StatusTypeList.GetKey(StatusTypeList.IndexOfValue(CInt(dr("ReceivingStatusID"))))
            End If
            txtEmployee.Text = IIf(IsDBNull(dr("CreatedEmployeeID")), "", GetEmployeeFullName(dr("CreatedEmployeeID")))
            If IsDBNull(dr("TotalValue")) Then
                txtTotalValue.Text = ""
            Else
                ' The total goes through the control's Amount property rather than its text.
                txtTotalValue.Amount = dr("TotalValue")
            End If
        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Protected Sub BindDetailData(ByVal ds As DataSet)

        Try

            ' The grids bind to copies of the tables, so nothing done in the grids reaches ds. The
            ' views also forbid adding, editing and deleting rows.
            DVstd = ds.Tables("StockTransferDetail").Copy().DefaultView
            With DVstd
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With
            dgSTDetail.DataSource = DVstd
            PaintGrid()

            'Audit History
            DVea = ds.Tables("tblEventAudit").Copy().DefaultView
            With DVea
                .AllowNew = False
                .AllowEdit = False
                .AllowDelete = False
            End With
            dgHistory.DataSource = DVea

        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' A new header row is added only when there is no transfer ID and the table is empty.
    ''' Otherwise the first row is updated in place.
    ''' </summary>
    Protected Sub AssignSTData(ByRef ds As DataSet)
        Dim dr As DataRow
        Try
            If StockTransferID < 1 And ds.Tables("StockTransfer").Rows.Count < 1 Then
                dr = ds.Tables("StockTransfer").NewRow()
                dr("TransferStatusID") = StatusTypeList("Created")
                dr("CreatedEmployeeID") = EmployeeID
                ds.Tables("StockTransfer").Rows.Add(dr)
            Else
                dr = ds.Tables("StockTransfer").Rows(0)
                ' On update, a status of Created becomes Modified, and any other status is kept as
                ' loaded.
                dr("TransferStatusID") = IIf(OrderStatusTypeID = StatusTypeList("Created"), StatusTypeList("Modified"), OrderStatusTypeID)
                dr("UpdatedEmployeeID") = EmployeeID
            End If

            ' A missing selection counts as 0, so only a positive site ID is written. Otherwise
            ' the column gets DBNull.
            SendingSiteID = IIf(cmbSendingSite.SelectedValue Is Nothing, 0, cmbSendingSite.SelectedValue)
            ReceivingSiteID = IIf(cmbReceivingSite.SelectedValue Is Nothing, 0, cmbReceivingSite.SelectedValue)
            ' The receiving status always mirrors the transfer status that was just set.
            dr("ReceivingStatusID") = dr("TransferStatusID")
            dr("SendingSiteID") = IIf(SendingSiteID > 0, cmbSendingSite.SelectedValue, DBNull.Value)
            dr("ReceivingSiteID") = IIf(ReceivingSiteID > 0, cmbReceivingSite.SelectedValue, DBNull.Value)
            ' A missing sending address is stored as 0, while the receiving address is copied as
            ' it is.
            dr("SendingAddressID") = IIf(cmbSendingAddress.SelectedValue Is Nothing, 0, cmbSendingAddress.SelectedValue)
            dr("ReceivingAddressID") = cmbReceingAddress.SelectedValue
            dr("Reference") = IIf(txtReference.Text <> "", txtReference.Text, DBNull.Value)
            dr("OrderDate") = dtpOrderDate.Value
            dr("ExpiryDate") = IIf(dtpExpiryDate.Value.ToString <> "", dtpExpiryDate.Value, DBNull.Value)
            dr("Note") = txtNote.Text


        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' The web service result replaces the detail rows. The local table is cleared first, so
    ''' quantities typed before the search are lost. The merge then runs with preserveChanges set to
    ''' true.
    ''' </summary>
    Protected Sub MergeProductSearch(ByRef ds As DataSet, _
                ByVal StockTransferID As Integer, _
                ByVal SiteID As Integer, _
                ByVal SupplierID As Integer, _
                ByVal Name As String, _
                ByVal ProductCode As String, _
                ByVal BarCode As String, _
                ByVal ProductCategoryID As Integer, _
                ByVal bOrderedProductsOnly As Boolean)
        Try
            Dim sds As DataSet
            sds = Calritro.View.Common.Common.oWS.StockTransferDetailProductSearch(StockTransferID, SiteID, SupplierID, Name, ProductCode, BarCode, ProductCategoryID, bOrderedProductsOnly, Calritro.View.Common.cSession.DealerCode)
            ds.Tables("StockTransferDetail").Clear()
            ds.Merge(sds, True)
        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Protected Sub AssignSTDetailData(ByRef ds As DataSet, ByVal Table As String, ByVal e As System.Web.UI.WebControls.DataGridCommandEventArgs)
        Dim dr As DataRow
        ' The grid item index is used as the table row index, so grid rows must match table rows
        ' one to one.
        Dim rowselected As Integer = e.Item.ItemIndex
        Dim tblstd As DataTable = ds.Tables(Table)

        dr = ds.Tables(Table).Rows(rowselected)
        ' A null or 0 transfer ID marks a new line. It gets the current transfer ID and its
        ' creator. An existing line gets only the updating employee.
        If IIf(IsDBNull(tblstd.Rows(rowselected)("StockTransferID")), 0, tblstd.Rows(rowselected)("StockTransferID")) = 0 Then
            dr("StockTransferID") = StockTransferID
            dr("CreatedEmployeeID") = EmployeeID
        Else
            dr("UpdatedEmployeeID") = EmployeeID
        End If
        tblstd = Nothing

    End Sub

    ''' <summary>
    ''' Only lines with a positive ordered quantity are stamped and counted. Each line value and tax
    ''' value is rounded to 2 places before it is summed, and the tax rate percentage becomes a
    ''' fraction rounded to 4 places. For example, quantity 3 at 9.99 with a 15 percent tax gives a
    ''' value of 29.97 and a tax of 3 × 1.4985 = 4.4955, which rounds to 4.50.
    ''' </summary>
    Private Sub AssignCalcTotals(ByRef ds As DataSet)
        Dim std As DataTable = ds.Tables("StockTransferDetail")
        Dim unitprice As Decimal
        ' The quantity is held as an Integer, so a fractional quantity is rounded on assignment.
        Dim quantityordered As Integer
        Dim TaxRate As Decimal
        Dim TotalValue As Decimal = 0
        Dim TotalTaxValue As Decimal = 0
        Try
            Dim dr, dr1 As DataRow
            For Each dr In std.Rows
                quantityordered = IIf(IsDBNull(dr("QuantityOrdered")), 0, dr("QuantityOrdered"))
                If quantityordered > 0 Then
                    If IIf(IsDBNull(dr("StockTransferID")), 0, dr("StockTransferID")) = 0 Then
                        dr("StockTransferID") = StockTransferID
                        dr("CreatedEmployeeID") = EmployeeID
                    Else
                        dr("UpdatedEmployeeID") = EmployeeID
                    End If
                    unitprice = IIf(IsDBNull(dr("ProductPrice")), 0, dr("ProductPrice"))
                    TaxRate = IIf(IsDBNull(dr("TaxRate")), 0, dr("TaxRate"))
                    TotalValue = TotalValue + Round(quantityordered * unitprice, 2)
                    TotalTaxValue = TotalTaxValue + Round(quantityordered * (unitprice * Round(CDec(TaxRate / 100), 4)), 2)
                End If
            Next
            ' The totals are written to the first header row, so that row must already exist.
            ' AssignSTData creates it when needed.
            dr1 = ds.Tables("StockTransfer").Rows(0)
            dr1("TotalValue") = TotalValue
            dr1("TotalTaxValue") = TotalTaxValue
        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Leaving Modify, check or receive mode returns the form to Start. Any other mode is left
    ''' unchanged.
    ''' </summary>
    Private Sub UndoEdits()

        Try
            Select Case Mode
                Case TMode.Modify, TMode.check, TMode.receive
                    Mode = TMode.Start
            End Select
        Catch err As Exception
            MsgBox(err.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub frmStockTransfer_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = TranslateText(Me.Text, "")
        ' The flag is held for the whole load, so LoadAddresses stays inactive until it is cleared
        ' near the end.
        bISlodaing = True
        ' Any non-positive ID is turned into -1, which marks a new transfer for LoadData.
        StockTransferID = IIf(StockTransferID > 0, StockTransferID, -1)
        SetDataGridStyles()
        ' With no logged-in employee the form closes before any data is loaded.
        If LogedInEmployeeID = 0 Then
            Console.Write("Authentication Failed")
            MsgBox("Authentication Failed", MsgBoxStyle.Critical, "calritro connect")
            Me.Close()
            Exit Sub
        Else
            EmployeeID = Calritro.View.Common.cSession.LogedInEmployeeID
        End If
        ' A SiteID of 0 falls back to site 1 as the default sending site.
        SendingSiteID = IIf(SiteID = 0, 1, SiteID)
        dsMain = LoadData(StockTransferID)
        MergeLookUpData(dsMain)
        BindLookUpData(dsMain)
        mode = TMode.Start
        cmbDeliveryMethod.Visible = False
        Label9.Visible = False
        bISlodaing = False
        pnlShowCost.Visible = IsCostShow()

        ' bUseActualCost is true only when system setting row 124 exists and its Value equals "2".
        ' A missing table or row leaves it false.
        If Not Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing Then
            If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then
                If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                    bUseActualCost = True
                Else
                    bUseActualCost = False
                End If
            Else
                bUseActualCost = False
            End If
        Else
            bUseActualCost = False
        End If
    End Sub


End Class
