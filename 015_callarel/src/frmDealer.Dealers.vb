Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI

''' <summary>
''' Members of the dealer screen that its pieces call and no piece holds, and the handlers of its
''' controls' events that no piece handles.
''' </summary>
Partial Public Class frmDealer
    Inherits callarel.frmBase

    ''' <summary>The employee's dealer category, which FilterCustomerCategory keeps.</summary>
    Private mintFilterDealerCategoryID As Integer
    ''' <summary>True once the dealer's price book categories are in dgvDealerPriceBook.</summary>
    Private bDealerPriceBookLoaded As Boolean

    ''' <summary>
    ''' Fills the contacts grid: a row for each communication of each contact (a contact with none
    ''' gets one row with its name alone).
    ''' </summary>
    Private Sub BindContactCommunication()
        Try
            If mdsContact Is Nothing OrElse Not mdsContact.Tables.Contains("Contact") Then Exit Sub
            Dim dt As New DataTable("tblContactCommunicationView")
            dt.Columns.Add("ContactID", GetType(Integer))
            dt.Columns.Add("Title", GetType(String))
            dt.Columns.Add("Name", GetType(String))
            dt.Columns.Add("Designation", GetType(String))
            dt.Columns.Add("ContactType", GetType(String))
            dt.Columns.Add("ContactData", GetType(String))
            dt.Columns.Add("PreferdMedium", GetType(Boolean))
            dt.Columns.Add("bActive", GetType(Boolean))
            dt.Columns.Add("bAllowedAccessToPortal", GetType(Boolean))
            For Each drContact As DataRow In mdsContact.Tables("Contact").Rows
                If drContact.RowState = DataRowState.Deleted Then Continue For
                Dim sTitle As String = ""
                If drContact.Table.Columns.Contains("Title") Then sTitle = drContact("Title") & ""
                Dim sName As String = Trim(drContact("FirstName") & " " & drContact("LastName"))
                Dim sDesignation As String = drContact("JobTitle") & ""
                Dim bActive As Boolean = Not IsDBNull(drContact("bActive")) AndAlso CBool(drContact("bActive"))
                Dim bPortal As Boolean = Not IsDBNull(drContact("bAllowedAccessToPortal")) AndAlso CBool(drContact("bAllowedAccessToPortal"))
                Dim drComms() As DataRow = New DataRow() {}
                If mdsContactComunication IsNot Nothing AndAlso mdsContactComunication.Tables.Count > 0 Then
                    drComms = mdsContactComunication.Tables(0).Select("ContactID=" & drContact("ContactID"))
                End If
                If drComms.Length = 0 Then
                    dt.Rows.Add(drContact("ContactID"), sTitle, sName, sDesignation, "", "", False, bActive, bPortal)
                End If
                For Each drComm As DataRow In drComms
                    Dim bPreferred As Boolean = drComm.Table.Columns.Contains("bPreferredMedium") AndAlso Not IsDBNull(drComm("bPreferredMedium")) AndAlso CBool(drComm("bPreferredMedium"))
                    dt.Rows.Add(drContact("ContactID"), sTitle, sName, sDesignation, drComm("CommunicationType") & "", drComm("CommunicationData") & "", bPreferred, bActive, bPortal)
                Next
            Next
            dgvContactCommunication.AutoGenerateColumns = False
            dgvContactCommunication.DataSource = dt
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub EnableSalestarDealerTextboxes()
        SetSalestarDealerTextboxes(True)
    End Sub

    Private Sub DisableSalestarDealerTextboxes()
        SetSalestarDealerTextboxes(False)
    End Sub

    ''' <summary>The connection details of a dealer that runs its own system.</summary>
    Private Sub SetSalestarDealerTextboxes(ByVal bEnabled As Boolean)
        txtServerURL.Enabled = bEnabled
        txtDealerCode.Enabled = bEnabled
        txtLoginName.Enabled = bEnabled
        txtPassword.Enabled = bEnabled
    End Sub

    ''' <summary>
    ''' Binds the send and receive method combos to the send methods and the send and receive
    ''' format combos to the file formats, each with a "Not Set" (0) entry first.
    ''' </summary>
    Private Sub SetSendMethodAndFormat()
        Try
            Dim dtMethod As DataTable
            If mdsData IsNot Nothing AndAlso mdsData.Tables.Contains("tblSendMethod") AndAlso mdsData.Tables("tblSendMethod").Columns.Contains("SendMethodID") Then
                dtMethod = mdsData.Tables("tblSendMethod").Copy()
            Else
                dtMethod = Common.oWS.SendMethodList(0, cSession.DealerCode).Tables("tblSendMethod").Copy()
            End If
            Dim drNotSet As DataRow = dtMethod.NewRow()
            drNotSet("SendMethodID") = 0
            drNotSet("Name") = mCommon.TranslateText("<<Not Set>>")
            dtMethod.Rows.InsertAt(drNotSet, 0)

            Dim dtFormat As DataTable = Common.oWS.FileFormatList(-1, cSession.DealerCode).Tables("tblFileFormat").Copy()
            drNotSet = dtFormat.NewRow()
            drNotSet("FileFormatID") = 0
            drNotSet("Name") = mCommon.TranslateText("<<Not Set>>")
            dtFormat.Rows.InsertAt(drNotSet, 0)

            ' Each combo gets its own copy, so choosing in one does not move the others.
            BindCombo(cmbSendMethod, dtMethod, "SendMethodID")
            BindCombo(cmbReceiveMethod, dtMethod.Copy(), "SendMethodID")
            BindCombo(cmbSendFormat, dtFormat, "FileFormatID")
            BindCombo(cmbReceiveFormat, dtFormat.Copy(), "FileFormatID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Shared Sub BindCombo(ByVal cmb As ComboBox, ByVal dt As DataTable, ByVal sValueMember As String)
        With cmb
            .DataSource = dt.DefaultView
            .DisplayMember = "Name"
            .ValueMember = sValueMember
        End With
    End Sub

    ''' <summary>Sets up the columns of the dealer's price book category grid.</summary>
    Private Sub GridInitialize()
        Try
            With dgvDealerPriceBook
                .AutoGenerateColumns = False
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                .ReadOnly = True
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                With .Columns
                    .Clear()
                    .Add(mCommon.AddDataGridViewColumn("Network", "Network", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Price Book Category", "PriceBookCategory", 250, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn))
                    .Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 120, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                End With
            End With
            mCommon.GridStyling(dgvDealerPriceBook)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the dealer's current price book category for each network in dgvDealerPriceBook:
    ''' once, or again when bReload is True.
    ''' </summary>
    Private Sub LoadDealerPriceBook(ByVal bReload As Boolean)
        Try
            If miDealerID <= 0 OrElse (bDealerPriceBookLoaded AndAlso Not bReload) Then Exit Sub
            Dim oModel As New Calritro.View.Model.DealerSellingPriceBookCategoryModel
            Dim lstCategory As List(Of DealerPriceBookCategory) = oModel.DealerPriceBookCategoryList(New DealerPriceBookCategorySearchParam With {.DealerIDs = CStr(miDealerID), .EffectiveDate = Date.Now, .IsOnlyActive = True})
            Dim dt As New DataTable("tblDealerPriceBook")
            dt.Columns.Add("Network", GetType(String))
            dt.Columns.Add("PriceBookCategory", GetType(String))
            dt.Columns.Add("EffectiveDate", GetType(Date))
            If lstCategory IsNot Nothing Then
                For Each oCategory As DealerPriceBookCategory In lstCategory
                    dt.Rows.Add(ReferenceName(oCategory.NetworkID), ReferenceName(oCategory.PriceBookCategoryID), oCategory.EffectiveDate)
                Next
            End If
            dgvDealerPriceBook.DataSource = dt
            bDealerPriceBookLoaded = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The name of a reference data ID in the loaded lookups, or the ID itself.</summary>
    Private Function ReferenceName(ByVal iID As Integer) As String
        If lookupDataList IsNot Nothing Then
            Dim oRef As Calritro.View.Common.wsUtilityAPI.ReferenceData = lookupDataList.Find(Function(r) r.ID = iID)
            If oRef IsNot Nothing Then Return oRef.Name
        End If
        Return CStr(iID)
    End Function

    ''' <summary>Keeps the "Not Set" entry and the employee's own dealer category.</summary>
    Private Function FilterCustomerCategory(ByVal oCategory As Calritro.View.Common.wsUtilityAPI.ReferenceData) As Boolean
        Return oCategory.ID = 0 OrElse oCategory.ID = mintFilterDealerCategoryID
    End Function

    ''' <summary>
    ''' Paints red the proofs whose valid-till date has passed (newest first).
    ''' </summary>
    Private Sub ColourProofGridByCheckingProofValidTillDate()
        Try
            If dgvProof.DataSource Is Nothing OrElse Not dgvProof.Columns.Contains("ProofValidTill") Then Exit Sub
            For Each dgrProof As DataGridViewRow In dgvProof.Rows
                If Not IsDBNull(dgrProof.Cells("ProofValidTill").Value) AndAlso dgrProof.Cells("ProofValidTill").Value IsNot Nothing AndAlso CDate(dgrProof.Cells("ProofValidTill").Value).Date < Now.Date Then
                    dgrProof.DefaultCellStyle.BackColor = Color.Red
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Once the advanced tab's address lists are loaded, selects the dealer's invoice, delivery,
    ''' alternative and mailing addresses in them.
    ''' </summary>
    Private Sub loadAddressedInAdvanceTab()
        Try
            If mdsDealer Is Nothing OrElse mdsDealer.Tables(0).Rows.Count = 0 Then Exit Sub
            Dim drDealer As DataRow = mdsDealer.Tables(0).Rows(0)
            SelectAddress(cmbInvoiceAddress, drDealer, "InvoiceAddressID")
            SelectAddress(cmbDeliveryAddress, drDealer, "DeliveryAddressID")
            SelectAddress(cmbAlternativeAddress, drDealer, "AlternativeAddressID")
            SelectAddress(cmbMailingAddress, drDealer, "MailingAddressID")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Shared Sub SelectAddress(ByVal cmb As ComboBox, ByVal drDealer As DataRow, ByVal sColumn As String)
        If drDealer.Table.Columns.Contains(sColumn) AndAlso Not IsDBNull(drDealer(sColumn)) AndAlso CInt(drDealer(sColumn)) <> 0 Then
            cmb.SelectedValue = drDealer(sColumn)
        End If
    End Sub

    ''' <summary>
    ''' True (with a message) when the current account line is one that has no history: a line
    ''' that is no invoice, credit note, payment or refund (payment types 1 to 7), such as a contra.
    ''' </summary>
    Private Function CheckSelectItemWithContraType() As Boolean
        If dvSearchData Is Nothing OrElse dgvAccDetail.RowCount = 0 Then Return False
        Dim bm As CurrencyManager = DirectCast(Me.BindingContext(dvSearchData), CurrencyManager)
        If bm.Position < 0 Then Return False
        Dim iType As Integer = CInt(Val(CType(bm.Current, DataRowView)("PaymentTypeID") & ""))
        If iType < 1 OrElse iType > 7 Then
            mCommon.MsgBox("There is no history for this type of entry.", MsgBoxStyle.Information, "salestar connect")
            Return True
        End If
        Return False
    End Function

    Private Function GetInvoicePrint(ByVal iInvoiceID As Integer) As DataSet
        Return Common.oWS.InvoicePrinting(iInvoiceID, cSession.DealerCode)
    End Function

End Class
