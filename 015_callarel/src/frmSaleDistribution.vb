' Specialises the sale base form for the distribution channel. The constructors set the channel,
' approval type and dealer labels through IniSettings. On Load, the form is closed unless the
' account-manager, user, default-location and stock-site checks pass; it then either starts a new
' order or opens an existing one. LoadVirtualSite runs last: for a virtual-warehouse site it asks
' GetTPointSuppier for supplier credentials and switches the screen into supplier-fulfilled mode.
' Constructor arguments must therefore be in place before Load reads mbForNewSale and
' miSaleOrderID. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports System.ComponentModel
Imports Calritro.View
Imports Calritro.View.Common
Imports callarel.mCommon
Imports Salestar.StockBusiness
Imports System.Data.SqlClient
Imports Salestar.Business
Imports Salestar.Business.Transaction
Imports Salestar.Business.Account
Imports Salestar.Business.Card
Imports calritro.cardtransaction.clsMerchantController

Partial Public Class frmSaleDistribution
    Inherits frmSaleBase

    ''' <summary>
    ''' Index into ConnectionIDs used on Load when several connection IDs exist; nothing in this
    ''' file changes it from 0, so the first ID is taken.
    ''' </summary>
    Dim miCurrentElement As Integer = 0


    ''' <summary>
    ''' Leaves mbForNewSale and miSaleOrderID untouched, so Load acts on whatever values those
    ''' fields already hold.
    ''' </summary>
    Public Sub New()
        ' This constructor is required by windows form designer
        MyBase.New()
        ' Add any initialization after the InitializeComponent() call.
        InitializeComponent()
        ' Must follow InitializeComponent because IniSettings writes to controls created there.
        IniSettings()
    End Sub

    Public Sub New(ByVal ForEdit As Boolean)
        ' Calls Sales order
        MyBase.New()
        InitializeComponent()
        IniSettings()
    End Sub

    Public Sub New(ByVal ForEdit As Boolean, ByVal SaleOrderID As Integer)
        ' Calls Sales order
        MyBase.New()
        InitializeComponent()
        IniSettings()
        ' ForEdit True makes Load open order SaleOrderID; for example New(True, 1234) ends in
        ' OpenSaleOrder for 1234. With ForEdit False, Load starts a new order even though the ID
        ' is stored.
        mbForNewSale = Not ForEdit
        miSaleOrderID = SaleOrderID
    End Sub

    Public WriteOnly Property NewSupplierProductCode() As String
        Set(ByVal strNewSupplierProductCode As String)
            ' Writes the supplier code into the grid's current row. It does nothing when no row is
            ' selected, and errors are shown in a message box instead of being thrown to the
            ' caller.
            Try
                If dgvSaleOrderDetail.CurrentRow Is Nothing Then
                    Exit Property
                End If
                dgvSaleOrderDetail.CurrentRow.Cells("SupplierProductCode").Value = strNewSupplierProductCode
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try

        End Set

    End Property

    ''' <summary>
    ''' Loads essential data for sale
    ''' </summary>
    ''' <param name="eventSender" />
    ''' <param name="eventArgs" />
    ''' <remarks></remarks>
    Private Sub frmSaleDistribution_Load(ByVal eventSender As Object, ByVal eventArgs As EventArgs) Handles MyBase.Load
        ' The outer Finally restores the cursor on every exit, including each early Exit Sub. The
        ' inner Catch reports any error and closes the form.
        Try
            Try
                lnklblCustomerHistory.Visible = False
                ' The checks run in order, and the first failure closes the form before any order
                ' data is loaded.
                If IsValidAccountManager(cSession.LogedInEmployeeID) = False Then
                    mCommon.MsgBox(cSession.UserFullName & mCommon.GetResourceString("frmSale_AccountManagerValidate"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "salestar connect")
                    Me.Close()
                    Exit Sub
                End If
                ' Unlike the neighbouring checks, this one closes the form without showing a
                ' message here.
                If IsValidUser(mCommon.SaleOrderChannel.Distribution, cSession.LogedInEmployeeID) = False Then
                    Me.Close()
                    Exit Sub
                End If
                If IsDefaultLocationExist() = False Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSale_DefaultLocationValidate"), MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "salestar connect")
                    Me.Close()
                    Exit Sub
                End If
                ' A non-positive stock site ID closes the form. The call is also given the sale
                ' limit, minimum margin and CV2/AVS and connection-proof flag fields; chkCv2Avs
                ' visibility reads the CV2/AVS flag just below.
                miStcockSiteID = GetStockSite(CInt(miSaleOrderChannel), mdSaleLimit, mdMinimumMargin, mbIsCv2AvsMandetory, mbConnectionProofMandatory)
                If miStcockSiteID <= 0 Then
                    Me.Close()
                    Exit Sub
                End If
                Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSale_Text_Distribution"), "")
                'do not remove order of following lines
                cboCampaignCode.Visible = True
                chkTCRead.Visible = False
                chkCv2Avs.Visible = mbIsCv2AvsMandetory
                chkProof.Visible = False
                chkCreditCheck.Visible = False
                chkPacNumber.Visible = False
                chkConnection.Visible = False
                chkQuotation.Visible = False
                btnBrowsPO.Visible = True
                btnClearPO.Visible = True
                lnkPO.Visible = True
                ' Inventory is refreshed only when the order's stock site differs from the site
                ' the user is logged in at.
                If Not cSession.LogedInSiteID = miStcockSiteID Then
                    RefreshInventoryDetails(False, True, "")
                End If
                If mbForNewSale Then
                    NewSaleOrder()
                    ' A customer row already held in drSaleCustomer is used as is. Otherwise the
                    ' customer is fetched from the web service with the session credentials and
                    ' the first returned row is used; an empty result leaves the customer unset.
                    If iCustomerID > 0 Then
                        If Not drSaleCustomer Is Nothing Then
                            SaleCustomer(True, True, True) = drSaleCustomer
                        Else
                            Dim wsAuthentication As New Calritro.View.Common.ws.cSalestarAuthentication
                            wsAuthentication.UserName = cSession.UserName
                            wsAuthentication.Password = cSession.Password
                            oWS.cSalestarAuthenticationValue = wsAuthentication
                            Dim dsCustomer As DataSet = oWS.CustomerList(iCustomerID, miCheckCreditTerms, cSession.DealerCode)
                            If Not dsCustomer.Tables(0) Is Nothing Then
                                If dsCustomer.Tables(0).Rows.Count > 0 Then
                                    SaleCustomer(True, True, True) = dsCustomer.Tables(0).Rows(0)
                                End If
                            End If
                        End If
                    End If

                Else
                    If miSaleOrderID > 0 Then
                        If Not ConnectionIDs Is Nothing Then
                            ' The constructor's ID is replaced only when more than one connection
                            ' ID is present. A single-element array keeps miSaleOrderID unchanged.
                            If ConnectionIDs.Length > 1 Then
                                miSaleOrderID = ConnectionIDs(miCurrentElement)
                            End If
                        End If

                        OpenSaleOrder()
                        SetStatusCheckBoxes(True, False)
                        ' A cancelled order hides the whole toolstrip, so no actions are offered.
                        ' Any other status gets its action buttons from SetActionButton(-1).
                        If dtSaleOrder.Rows(0).Item("SaleOrderStatusID") = mCommon.SaleOrderStatus.Cancelled Then
                            ToolStripContainer1.Visible = False
                        Else
                            SetActionButton(-1)
                        End If
                    End If
                End If
                ' Runs for both new and opened orders. It sets bVirtual, which decides below
                ' whether the change-supplier-code button is shown.
                LoadVirtualSite()
                'to load virtual stock name
                If miSaleOrderChannel = mCommon.SaleOrderChannel.Distribution And bVirtual = True Then
                    btnChangeSupplierCode.Visible = True
                Else
                    btnChangeSupplierCode.Visible = False
                End If

            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
                Me.Close()
            End Try
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    ''' <summary>
    ''' Fixes the channel and approval type to Distribution and relabels the customer fields for
    ''' dealers. Load later replaces this title with the resource-string title.
    ''' </summary>
    Private Sub IniSettings()
        Me.Text = Calritro.View.Common.mCommon.TranslateText("sale - Distribution", "")
        miSaleOrderChannel = mCommon.SaleOrderChannel.Distribution
        miApprovalForSaleOrderID = mCommon.ApproveSaleOrder.Distribution
        lblCustomer.Text = Calritro.View.Common.mCommon.TranslateText("Dealer:", "")
        lblOrderRef.Text = Calritro.View.Common.mCommon.TranslateText("PO Reference:", "")
        btnCustomerSearch.Text = Calritro.View.Common.mCommon.TranslateText("Search Dealer", "")
        chkBackOrder.Visible = True
        chkPartialDelivery.Visible = True
    End Sub


    ''' <summary>
    ''' Returns True when the session holds function 195, or when system setting 77 is missing or
    ''' not True. Only when setting 77 is True and function 195 is absent must EmployeeID have a
    ''' shared account manager record. Any error shows a message and returns False.
    ''' </summary>
    Protected Friend Function IsValidAccountManager(ByVal EmployeeID As Integer) As Boolean
        IsValidAccountManager = False
        Dim dtEmployee As DataTable

        Try

            ' Function 195 is looked up in the logged-in session's function table; EmployeeID is
            ' used only by the shared account manager lookup.
            If cSession.EmployeeFunction.Tables("tblEmployeeFunction").Select("FunctionID =" & CStr(195)).Length > 0 Then
                IsValidAccountManager = True
            ElseIf If(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=77").Length > 0 AndAlso (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=77"))(0).Item("Value") = True, 1, 0) Then
                dtEmployee = oWS.ListCustomerSharedAccountManager(0, EmployeeID, 1, cSession.DealerCode).Tables("tblCustomerSharedAccountManager")
                ' IsDBNull is False for any DataTable object. If the lookup returns no table,
                ' reading Rows throws, and the Catch turns that into False.
                If IsDBNull(dtEmployee) = False AndAlso dtEmployee.Rows.Count > 0 Then
                    IsValidAccountManager = True
                Else
                    IsValidAccountManager = False
                End If
            Else
                IsValidAccountManager = True
            End If


        Catch Excpt As Exception
            mCommon.MsgBox(Excpt.Message, MsgBoxStyle.Critical, "salestar connect")
            IsValidAccountManager = False
        End Try
    End Function
    ''' <summary>
    ''' Only the first row of the logged-in site is read. A null bVirtualWareHouse counts as not
    ''' virtual, and a non-virtual or empty site leaves the screen unchanged.
    ''' </summary>
    Private Sub LoadVirtualSite()

        Dim lwsWareHouseList As DataSet = cSession.LoggedInSite

        If lwsWareHouseList.Tables(0).Rows.Count > 0 Then

            If CType(IIf(IsDBNull(lwsWareHouseList.Tables(0).Rows(0)("bVirtualWareHouse")) = True, False, lwsWareHouseList.Tables(0).Rows(0)("bVirtualWareHouse")), Boolean) Then
                ' bVirtual is set only after supplier credentials are found. On failure a message
                ' is shown and the stock controls stay visible.
                If Me.GetTPointSuppier Then
                    bVirtual = True
                    Label5.Visible = True
                    lblSupplierRepondStatus.Visible = True
                    lblStock.Visible = False
                    cboStock.Visible = False
                    ' Called after bVirtual is set, so the delivery method list is built in
                    ' virtual mode.
                    Me.DeliveryMethodList()
                    chkSupplierConfirmed.Visible = True
                Else
                    mCommon.MsgBox("Unable to find fulfillment supplier(s) ", MsgBoxStyle.Exclamation Or MsgBoxStyle.OkOnly, "salestar connect")
                End If

            Else

            End If

        Else

        End If

    End Sub
    ''' <summary>
    ''' Reads system setting 31 as the preferred EBusinessProcessID and loads the supplier-type 9
    ''' processes. It takes the matching row, or the first row when none matches, and stores its
    ''' supplier ID, login, password and address. Returns True only when the address is non-blank
    ''' and the supplier ID is above 0.
    ''' </summary>
    Private Function GetTPointSuppier() As Boolean
        Try
            Dim lSettingSupplierID As Integer = 0
            Dim lSettingsSupplierData As DataSet = oWS.SystemSettingList(31, cSession.DealerCode)
            If Not lSettingsSupplierData.Tables(0) Is Nothing Then
                If lSettingsSupplierData.Tables(0).Rows.Count > 0 Then
                    ' Val of a blank or non-numeric value gives 0. For example, a value of "12"
                    ' makes the Select below look for EBusinessProcessID=12.
                    lSettingSupplierID = Val(lSettingsSupplierData.Tables(0).Rows(0).Item("Value") & "")
                End If
            End If
            ' The supplier process list is fetched only when setting 31 returned rows. Otherwise
            ' mURL and TPointSupplierID keep their earlier values for the checks below.
            If Not lSettingsSupplierData Is Nothing Then
                If lSettingsSupplierData.Tables(0).Rows.Count > 0 Then
                    lSettingsSupplierData = oWS.EBusinessProcessListWithSupplierType(0, 9, cSession.DealerCode)

                    ' the above procedure returns only the company from tblcompany table.

                    dtTpointSuppilers = lSettingsSupplierData.Tables(0)
                    Dim ldrSelectedRow() As System.Data.DataRow = lSettingsSupplierData.Tables(0).Select("EBusinessProcessID=" & lSettingSupplierID)

                    ' With no match, for example setting 31 = 12 but no process 12, the
                    ' credentials come from the first row of the process list.
                    If ldrSelectedRow.Length > 0 Then ' Get user name and password from the systemsetting check if can find by ebsiness process id then get password and login id from the first row of lSettingsSupplierData
                        TPointSupplierID = ldrSelectedRow(0).Item("SupplierID")
                        mPassWord = ldrSelectedRow(0).Item("password")
                        mUserName = ldrSelectedRow(0).Item("LoginID")
                        mURL = ldrSelectedRow(0).Item("AddressToSend")
                    Else
                        If Not lSettingsSupplierData Is Nothing AndAlso lSettingsSupplierData.Tables(0).Rows.Count > 0 Then
                            TPointSupplierID = lSettingsSupplierData.Tables(0).Rows(0).Item("SupplierID")
                            mPassWord = lSettingsSupplierData.Tables(0).Rows(0).Item("password")
                            mUserName = lSettingsSupplierData.Tables(0).Rows(0).Item("LoginID")
                            mURL = lSettingsSupplierData.Tables(0).Rows(0).Item("AddressToSend")
                        End If
                    End If

                End If
            End If

            If mURL Is Nothing OrElse mURL.Trim().Equals("") Then
                Return False
            Else
                If TPointSupplierID > 0 Then
                    Return True
                Else
                    Return False
                End If

            End If

        Catch ex As Exception
            ' After an error the function returns its default value, False, so LoadVirtualSite
            ' then reports that no fulfilment supplier was found.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Function


End Class
