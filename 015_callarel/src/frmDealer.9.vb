' Fills the dealer form's combo boxes, grids and working datasets from reference lookups, from
' tables already cached on the form, or from web-service calls through Common.oWS. Address and
' email combos each take their own copy of a source table and put a "<<Not Set>>" row with ID 0 at
' the top before binding, so that first entry is what a fresh form shows. LoadData sets the load
' order: the dealer record, then addresses, emails, contacts and bank details, and finally the
' dealer-specific bindings, which run only when miDealerID is above zero. Each method catches its
' own exceptions and reports them in a message box, so one failing loader does not stop the
' loaders called after it.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports Salestar.Reports.LanguageConverter
Imports System.Runtime.InteropServices
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports BarTender
Partial Public Class frmDealer
    Inherits frmBase


#Region "Dealer tab Populating "
    ''' <summary>
    ''' Reference lists are fetched by category number through mCommon.GetReferenceDataList, which
    ''' also binds the combo passed in; this one reads category 13.
    ''' </summary>
    Private Sub ListCreditTerms()
        Try

            mCommon.GetReferenceDataList(lookupDataList, 13, "<<Not Set>>", cmbCreditTerms, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListCreditCategory()
        Try
            mCommon.GetReferenceDataList(lookupDataList, 47, "<<Not Set>>", cbCreditCategory, True)

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListSelfBillPolicy()
        Try
            mCommon.GetReferenceDataList(lookupDataList, 109, "<<Not Set>>", cmbSelfBillPolicy, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Function ListTitle() As DataView
        Try

            mCommon.GetReferenceDataList(lookupDataList, 11, "<<Not Set>>", cmbTitle, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    ''' <summary>
    ''' Returns True only when the lookup finishes; after a caught error control falls off the end,
    ''' so the Boolean function returns its default, False.
    ''' </summary>
    Private Function ListAccountManager() As Boolean

        Try
            mCommon.GetReferenceDataList(lookupDataList, 9, "<<Not Set>>", cmbAccountManager, True)
            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    Private Sub ListCustomerCategory()

        Try

            Dim llstCategory As New List(Of wsUtilityAPI.ReferenceData)
            Dim llstCategoryFinal As New List(Of wsUtilityAPI.ReferenceData)
            Dim lintDealerCategoryID As Integer
            ' Passing Nothing as the control gets category 30 back as a list without binding it,
            ' so it can be filtered before cmbDealerCategory sees it.
            llstCategory = mCommon.GetReferenceDataList(lookupDataList, 30, "<<Not Set>>", Nothing, True)
            Dim liEmployeeID As Integer = cSession.LogedInEmployeeID
            Dim oAuthentication As New cSalestarAuthentication
            Dim ldstEmployeeList As DataSet
            Try
                oAuthentication.UserName = cSession.UserName
                oAuthentication.Password = cSession.Password
                ' The header is assigned on the shared proxy object, so it stays set for later
                ' calls made through Common.oWS as well as for this one.
                Common.oWS.cSalestarAuthenticationValue = oAuthentication
                ldstEmployeeList = Common.oWS.GetEmployeeList(liEmployeeID, False, cSession.DealerCode)
            Catch ex As System.Web.Services.Protocols.SoapException
                ' After an authentication failure or any other SOAP error, ldstEmployeeList stays
                ' Nothing, the check below is skipped and the unfiltered category list is bound.
                If ex.Message.Contains("Authentication failed") Then MessageBox.Show("Authentication failed", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If ex.Message.Contains("Please supply credentials") Then MessageBox.Show("Please supply credentials", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                If Not ex.Message.Contains("Authentication failed") AndAlso Not ex.Message.Contains("Please supply credentials") Then mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Catch ex As Exception
                ' Non-SOAP errors go to the outer Catch, which reports them and leaves the combo
                ' unbound.
                Throw ex
            End Try
            Dim lintCustomerDataAccessMethodID As Integer
            If ldstEmployeeList IsNot Nothing Then
                ' Only the first employee row is read, and a table with no rows throws here.
                ' Concatenation turns a DBNull column into a string, so Val gives 0 for a missing
                ' value.
                lintCustomerDataAccessMethodID = Val(ldstEmployeeList.Tables("tblEmployee").Rows(0)("CustomerDataAccessMethodID") & "")
                lintDealerCategoryID = Val(ldstEmployeeList.Tables("tblEmployee").Rows(0)("DealerCategoryID") & "")
            End If
            ' Filtering happens only when the access method is 2 and a category is set. Method 2
            ' with category 5 keeps the matching entries; method 2 with category 0, or any other
            ' method, binds the full list.
            If lintCustomerDataAccessMethodID = 2 AndAlso lintDealerCategoryID > 0 Then
                ' FindAll's predicate receives only the item, so any other value it needs has to
                ' come from a field such as this one, which is set just before the call.
                mintFilterDealerCategoryID = lintDealerCategoryID
                llstCategory = llstCategory.FindAll(AddressOf FilterCustomerCategory)
            End If

            cmbDealerCategory.DataSource = llstCategory
            cmbDealerCategory.ValueMember = "ID"
            cmbDealerCategory.DisplayMember = "Name"
            ' On an empty list this assignment throws, and the outer Catch reports the error.
            cmbDealerCategory.SelectedIndex = 0
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region


#Region "load dealer address"
    ''' <summary>
    ''' Only the first of these loaders that finds mdsAddressOriginal empty calls the service. The
    ''' rest copy from that cache, so the four combos cost one web call, and each combo still gets a
    ''' separate table with its own selection.
    ''' </summary>
    Private Sub LoadDealerAddress()
        Try
            LoadInvoiceAddress()
            LoadDeliveryAddress()
            LoadMailingAddress()
            LoadAlternativeAddress()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadInvoiceAddress()
        Try
            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            If mdsAddressOriginal IsNot Nothing Then
                ldsData = New DataSet()
                ' Merging into a new, empty DataSet copies the cached table's rows, so the
                ' placeholder inserted below never reaches mdsAddressOriginal.
                ldsData.Merge(mdsAddressOriginal.Tables(0))


            Else

                ldsData = Common.oWS.CustomerAddressList(miDealerID, cSession.DealerCode)
                ' The cache copy is taken before the placeholder row is inserted, so it holds only
                ' the service's addresses.
                mdsAddressOriginal = ldsData.Copy()

            End If


            ' If the service returns 3 addresses, the combo lists 4 entries, and index 0 is "<<Not
            ' Set>>" with value 0, which SelectedIndex 0 then selects.
            ldtRow = ldsData.Tables(0).NewRow
            ldtRow("AddressID") = 0
            ldtRow("FullAddress") = mCommon.TranslateText("<<Not Set>>", "")
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With cmbInvoiceAddress
                .DisplayMember = "FullAddress"
                .ValueMember = "AddressID"
                ' SuspendLayout and ResumeLayout group the layout work caused by binding and
                ' selecting into a single pass.
                .SuspendLayout()
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
                .ResumeLayout()
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub LoadDeliveryAddress()
        Try

            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            If mdsAddressOriginal IsNot Nothing Then
                ldsData = New DataSet()
                ldsData.Merge(mdsAddressOriginal.Tables(0))


            Else

                ldsData = Common.oWS.CustomerAddressList(miDealerID, cSession.DealerCode)
                mdsAddressOriginal = ldsData.Copy()

            End If


            ldtRow = ldsData.Tables(0).NewRow
            ldtRow("AddressID") = 0
            ldtRow("FullAddress") = mCommon.TranslateText("<<Not Set>>", "")
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With cmbDeliveryAddress
                .DisplayMember = "FullAddress"
                .ValueMember = "AddressID"
                .SuspendLayout()
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
                .ResumeLayout()
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadMailingAddress()
        Try

            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            If mdsAddressOriginal IsNot Nothing Then
                ldsData = New DataSet()
                ldsData.Merge(mdsAddressOriginal.Tables(0))


            Else

                ldsData = Common.oWS.CustomerAddressList(miDealerID, cSession.DealerCode)
                mdsAddressOriginal = ldsData.Copy()

            End If
            ldtRow = ldsData.Tables(0).NewRow
            ldtRow("AddressID") = 0
            ldtRow("FullAddress") = mCommon.TranslateText("<<Not Set>>", "")
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With cmbMailingAddress
                .DisplayMember = "FullAddress"
                .ValueMember = "AddressID"
                .SuspendLayout()
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
                .ResumeLayout()
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadAlternativeAddress()
        Try

            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            If mdsAddressOriginal IsNot Nothing Then
                ldsData = New DataSet()
                ldsData.Merge(mdsAddressOriginal.Tables(0))


            Else

                ldsData = Common.oWS.CustomerAddressList(miDealerID, cSession.DealerCode)
                mdsAddressOriginal = ldsData.Copy()

            End If
            ldtRow = ldsData.Tables(0).NewRow
            ldtRow("AddressID") = 0
            ldtRow("FullAddress") = mCommon.TranslateText("<<Not Set>>", "")
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With cmbAlternativeAddress
                .DisplayMember = "FullAddress"
                .ValueMember = "AddressID"
                .SuspendLayout()
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
                .ResumeLayout()
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region

#Region "Dealer Email"
    ''' <summary>
    ''' The three email loaders each fetch or copy the dealer's email list on their own. Unlike the
    ''' address loaders they keep no cache, so when tblDealerEmail is absent from mdsData the
    ''' service is called three times.
    ''' </summary>
    Private Sub LoadDealerEmail()
        Try

            LoadOrderConfirmationEmail()
            LoadDespatchConfirmationEmail()
            LoadSendAddressEmail()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadOrderConfirmationEmail()
        Try

            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            ' mdsData must already exist here; if it is Nothing, this line throws and the error is
            ' reported.
            If mdsData.Tables("tblDealerEmail") IsNot Nothing Then
                ldsData = New DataSet()
                ldsData.Merge(mdsData.Tables("tblDealerEmail"))
            Else
                ldsData = Common.oWS.ListDealerEmail(miDealerID, cSession.DealerCode)
            End If
            ldtRow = ldsData.Tables(0).NewRow
            ldtRow("ContactCommunicationID") = 0
            ldtRow("CommunicationData") = mCommon.TranslateText("<<Not Set>>", "")
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With cmbOrderConfirmEmail
                .DisplayMember = "CommunicationData"
                .ValueMember = "ContactCommunicationID"
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadSendAddressEmail()
        Try

            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            If mdsData.Tables("tblDealerEmail") IsNot Nothing Then
                ldsData = New DataSet()
                ldsData.Merge(mdsData.Tables("tblDealerEmail"))
            Else
                ldsData = Common.oWS.ListDealerEmail(miDealerID, cSession.DealerCode)
            End If

            ' mdsSendAddress points to the same DataSet that is bound below, so it also holds the
            ' blank first row added next.
            mdsSendAddress = ldsData
            ldtRow = ldsData.Tables(0).NewRow
            ' This first row is left entirely empty, with no ID or "<<Not Set>>" text, and no
            ' SelectedIndex is set for this control.
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With txtSendAddress
                .DisplayMember = "CommunicationData"
                .ValueMember = "ContactCommunicationID"
                .DataSource = ldsData.Tables(0)
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadDespatchConfirmationEmail()
        Try

            Dim ldtRow As DataRow
            Dim ldsData As DataSet
            If mdsData.Tables("tblDealerEmail") IsNot Nothing Then
                ldsData = New DataSet()
                ldsData.Merge(mdsData.Tables("tblDealerEmail"))
            Else
                ldsData = Common.oWS.ListDealerEmail(miDealerID, cSession.DealerCode)
            End If
            ldtRow = ldsData.Tables(0).NewRow
            ldtRow("ContactCommunicationID") = 0
            ldtRow("CommunicationData") = mCommon.TranslateText("<<Not Set>>", "")
            ldsData.Tables(0).Rows.InsertAt(ldtRow, 0)

            With cmbDispatchConfirmEmail
                .DisplayMember = "CommunicationData"
                .ValueMember = "ContactCommunicationID"
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region


#Region "Dealer tab Populating "
    Private Sub ListTurnoverLevel()
        Try
            mCommon.GetReferenceDataList(lookupDataList, 21, "<<Not Set>>", cmbTurnover, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListEmployeeCountLevel()
        Try
            mCommon.GetReferenceDataList(lookupDataList, 17, "<<Not Set>>", cmbEmployeeCount, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListCurrency()
        Try
            ' Currency is the only list here loaded with empty placeholder text and the final flag
            ' set to False.
            mCommon.GetReferenceDataList(lookupDataList, 44, "", cmbCurrency, False)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListVatGroup()
        Try
            ' The VAT list passes "Default" where the other lookups pass "<<Not Set>>".
            mCommon.GetReferenceDataList(lookupDataList, 110, "Default", cmbVAT, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListProofType()
        Try


            mCommon.GetReferenceDataList(lookupDataList, 23, "<<Not Set>>", cmbProofType, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListCountry()
        Try

            'load the countries
            Dim ldsData As DataSet = cSession.CountryList.Copy
            ' mdtCountry refers to the copied table itself, so the "<< Other >>" row added or
            ' renamed below also appears in mdtCountry.
            mdtCountry = ldsData.Tables(0)

            ' Exactly one CountryID 0 row is kept. It is inserted at the top when missing; an
            ' existing one is only renamed and keeps its place, so SelectedIndex 0 selects the "<<
            ' Other >>" row only when it was inserted here.
            If ldsData.Tables(0).Select("CountryID=0").Length = 0 Then
                Dim ndRow As DataRow = ldsData.Tables(0).NewRow
                ndRow("CountryID") = 0
                ndRow("Name") = mCommon.TranslateText("<< Other >>", "")
                ldsData.Tables(0).Rows.InsertAt(ndRow, 0)
            Else
                ldsData.Tables(0).Select("CountryID=0")(0)("Name") = mCommon.TranslateText("<< Other >>", "")
            End If
            With cmbCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = ldsData.Tables(0)
                .SelectedIndex = 0
            End With
            ' The bank combo binds its own view of the table, so it keeps its own position in the
            ' BindingContext. Changing one selection leaves the other.
            With cmbBankCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = New DataView(ldsData.Tables(0))
                .SelectedIndex = 0
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub ListSource()


        Try
            mCommon.GetReferenceDataList(lookupDataList, 105, "<<Not Set>>", cmbSource, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Unlike ListCountry, this version appends the "&lt;&lt;Other&gt;&gt;" row at the end, leaves
    ''' the name untranslated, and binds only cmbCountry.
    ''' </summary>
    Private Sub BindCountry()
        Try

            'load the countries
            Dim ldsData As DataSet
            ' The copy keeps the row added or renamed here out of cSession.CountryList for
            ' every later user of that list.
            ldsData = cSession.CountryList.Copy
            mdtCountry = ldsData.Tables(0)

            If ldsData.Tables(0).Select("CountryID=0").Length = 0 Then
                Dim ndRow As DataRow = ldsData.Tables(0).NewRow
                ndRow("CountryID") = 0
                ndRow("Name") = "<<Other>>"
                ldsData.Tables(0).Rows.Add(ndRow)
            Else
                ldsData.Tables(0).Select("CountryID=0")(0)("Name") = "<<Other>>"
            End If
            With cmbCountry
                .DisplayMember = "Name"
                .ValueMember = "CountryID"
                .DataSource = ldsData.Tables(0)
                ' The selection is made by value rather than by index because the CountryID 0 row
                ' may sit anywhere in the table.
                .SelectedValue = 0
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region



#Region "Dealer Details "

    Private Sub LoadData()
        Try
            FormatDisplayContact()
            ' IsInt skips LoadDealer for a single call: when it is set, the flag is cleared and
            ' the dealer is not reloaded; the next call loads it.
            If IsInt Then IsInt = False Else LoadDealer()
            ListPremisesType()
            LoadDealerNetwork()
            LoadDefaultAddress()
            LoadDealerEmail()
            LoadType()
            LoadContact()
            LoadContactCommunication()
            ' Both datasets are fetched on every LoadData call, with owner type 2 and the current
            ' dealer ID.
            mdsOtherContact = Common.oWS.ContactSelectAllWithoutPrimaryContact(miDealerID, 2, cSession.DealerCode)
            mdsOtherCommunication = Common.oWS.ContactCommunicationForOwner(miDealerID, 2, cSession.DealerCode)
            LoadBankDetails()
            If miDealerID = 0 Then
                tsSales.Visible = False
                btnDespatch.Visible = False
            Else
                'in case of dealer edit, have some functionalities disapble
                BindDealerDetails()
                ' The caption reads row 0 of mdsDealer, so this line throws if that table has no
                ' rows.
                Me.Text = "" + mCommon.TranslateText("dealer", "") + " - " + mdsDealer.Tables(0).Rows(0)("organisationname")

                ' The double negation reduces to isapproved. An approved, unrejected dealer keeps
                ' the buttons; an unapproved dealer, or an approved one with bRejected True, hides
                ' sales, dealer stop and despatch. A DBNull in either column makes CBool throw.
                If (Not CBool(Not mdsDealer.Tables(0).Rows(0)("isapproved")) AndAlso Not CBool(mdsDealer.Tables(0).Rows(0)("bRejected"))) Then
                Else
                    tsSales.Visible = False
                    tsDealerStop.Visible = False
                    btnDespatch.Visible = False
                End If
            End If
            If miDealerID > 0 Then

                BindOtherDetails()
                BindContactCommunication()

            End If

            ' The proof area and the price book are reset and reloaded for new and existing
            ' dealers alike, after the dealer-specific bindings.
            ClearProofEditArea()
            InitializeProofData()
            PopulateProofView()
            PopulateProofCategory()
            LoadDealerPriceBook(False)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds mdsAddress for the address grid: cached rows or service rows, filtered either to
    ''' active addresses or to all addresses that are not marked dead.
    ''' </summary>
    Private Sub LoadAddress()
        Try
            If Not mdsData.Tables("tblAddressbyObjectType") Is Nothing Then
                mdsAddress = New DataSet()

                mdsAddress.Merge(mdsData.Tables("tblAddressbyObjectType"))

            Else
                mdsAddress = Common.oWS.CustomerAddressList(miDealerID, cSession.DealerCode)
            End If
            ' Renaming both this table and the decompressed one to tblAddress lets Merge match
            ' them by name and lets the filters below find the table.
            mdsAddress.Tables(0).TableName = "tblAddress"
            dgvAddress.DataSource = mdsAddress.Tables(0).DefaultView
            If chkbActive.Checked Then
                mdsAddress.Tables("tblAddress").DefaultView.RowFilter = "bactive = 1"
                dgvAddress.DataSource = mdsAddress.Tables("tblAddress").DefaultView
            Else
                Dim ldtAddressTable As New DataSet
                Dim lIntRecordCount As Integer
                ' When "active only" is unchecked, a second list is fetched with False as its last
                ' argument and merged in. Rows that match on a primary key are updated; otherwise
                ' they are appended.
                ldtAddressTable = mCommon.DecompressDataSet(Common.oWS.CustomerAddressListCompressed(miDealerID, cSession.DealerCode, False), lIntRecordCount)
                ldtAddressTable.Tables(0).TableName = "tblAddress"
                mdsAddress.Merge(ldtAddressTable)
                ' isnull treats a missing baddressdead as 0, so rows with null are shown and only
                ' rows with a non-zero value are hidden.
                mdsAddress.Tables("tblAddress").DefaultView.RowFilter = "isnull(baddressdead,0) = 0"
                dgvAddress.DataSource = mdsAddress.Tables(0).DefaultView
            End If
            SetAddressGridStyles()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Replaces mdsAddress with the dealer's default addresses (owner type 2) but does not rebind
    ''' dgvAddress; only LoadAddress sets the grid's source.
    ''' </summary>
    Private Sub LoadDefaultAddress()
        Try

            If mdsData.Tables("tblAddressbyObjectType") IsNot Nothing Then
                mdsAddress = New DataSet()
                mdsAddress.Merge(mdsData.Tables("tblAddressbyObjectType"))
            Else
                mdsAddress = Common.oWS.DefaultAddressList(2, miDealerID, cSession.DealerCode)
            End If
            mdsAddress.Tables(0).TableName = "tblAddress"
            SetAddressGridStyles()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub LoadContactCommunication()
        Try
            If Not mdsData.Tables("tblContactCommunication") Is Nothing Then
                mdsContactComunication = New DataSet()

                mdsContactComunication.Merge(mdsData.Tables("tblContactCommunication"))
            Else
                ' A new dealer (ID 0) asks the service for owner -1 instead of 0; an existing
                ' dealer uses its own ID.
                If miDealerID = 0 Then
                    mdsContactComunication = Common.oWS.ContactCommunicationForOwner(-1, 2, cSession.DealerCode)
                Else
                    mdsContactComunication = Common.oWS.ContactCommunicationForOwner(miDealerID, 2, cSession.DealerCode)
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

End Class
