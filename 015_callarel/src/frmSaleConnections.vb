' Lets a user pick one connection of a sale and then either delete it through the owning sale
' form, open a cash-back or cost dialog for one product on it, or open the connection wizard that
' matches the connection's tariff process. A constructor stores the caller's sale tables and mode
' flags, and the Load handler styles the grid and calls ConnectionList, which fills
' dtAllConnections and binds it to the grid. btnOK_Click reads the chosen row through the form's
' CurrencyManager, so it relies on the grid being bound to that same table. ConnectionList calls
' btnOK_Click itself when only one connection is listed or a ConnectionDefinitionID was preset, so
' the SaleOrderID, IsManualSale, TariffAndOption and MVNO properties must be set before the form
' is shown. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text
Imports Calritro.PDFGenarator
Imports Calritro.View.Common

Public Class frmSaleConnections
    ''' <summary>
    ''' Tables are held as the same objects the caller passed, so rows that this form or the dialogs
    ''' it opens change or delete are seen by the caller. The insurance and proof tables stay
    ''' Nothing unless the longer constructor is used.
    ''' </summary>
    Private dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, _
    dtInusrance, dtProof, dtProofConnection, dtProofCustomer As DataTable

    Private drSaleCustomer As DataRow
    Private dsCustomer As DataSet
    Private dtCreditCheck As DataTable
    ''' <summary>
    ''' A non-zero iProductID switches the form to product mode. Only connections holding that
    ''' product are listed, and OK opens a dialog chosen by iEditType; the messages tie 1 to price,
    ''' 2 to cash back and 3 to cost.
    ''' </summary>
    Private iProductID, iSaleOrderDetailID, iEditType, iEditPersonID As Integer
    ''' <summary>
    ''' When True, ConnectionList replaces dtConnection with connection rows fetched from the web
    ''' service for the components of iSaleOrderDetailID.
    ''' </summary>
    Private bConsumerReturn As Boolean = False
    Private bIsDeleteConnection As Boolean
    Private mForDeal As Boolean
    Private mConnectionDefinitionId As Integer
    ''' <summary>
    ''' OPC 1409
    ''' </summary>
    ''' <remarks></remarks>
    Private iSaleOrderID As Integer
    Private bIsManualSale As Boolean
    Private dsTariffAndOptions As DataSet
    ''' <summary>
    ''' A non-zero value from the longer constructor makes ConnectionList start the OK path even
    ''' when several connections are listed. btnOK_Click then uses it as the connection id instead
    ''' of the selected row.
    ''' </summary>
    Private ConnectionDefinitionID As Integer
    ''' <summary>
    ''' Compared with a connection's TariffEbusinessProcessID in btnOK_Click to pick a wizard. It is
    ''' tested after the MVNO property and the value 13, so it only applies when neither of those
    ''' matched.
    ''' </summary>
    Private Const EE_EBUSINESS_PROCESS_ID As Integer = 14
    Private Const EE_NETWORK_ID As Integer = 21
    Private mMVNO_NETWORK_ID As Integer
    Private mMVNO_EBUSINESS_PROCESS_ID As Integer
    ''' <summary>
    ''' Passed only to the wizard opened in the default branch for a frmRetailNew owner.
    ''' </summary>
    Private bLayawaySale As Boolean = False

    ''' <summary>
    ''' Leaves every table Nothing, so listing connections relies on the tables that the other
    ''' constructors supply.
    ''' </summary>
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' Delete or edit mode for a sale. Product mode is off, and the insurance and proof tables, the
    ''' customer data set and the preset ConnectionDefinitionID are left unset, so the wizards
    ''' receive Nothing for those.
    ''' </summary>
    Public Sub New(ByVal dtConnectionTable As DataTable, _
    ByVal dtConnectionComponentTable As DataTable, _
    ByRef dtSaleOrderDetailTable As DataTable, _
    ByRef dtSaleOrderItemTable As DataTable, _
                   ByVal drCustomer As DataRow, _
                   Optional ByVal IsDeleteConnection As Boolean = False, _
                   Optional ByRef dtCreditCheckTable As DataTable = Nothing)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtSaleOrderDetail = dtSaleOrderDetailTable
        dtSaleOrderItem = dtSaleOrderItemTable
        drSaleCustomer = drCustomer
        dtCreditCheck = dtCreditCheckTable
        bIsDeleteConnection = IsDeleteConnection
        iProductID = 0
        iSaleOrderDetailID = 0
        iEditType = 0
        iEditPersonID = 0
    End Sub
    ''' <summary>
    ''' Full edit constructor. It adds the insurance and proof tables, the customer data set handed
    ''' to wizards as CustomerMainData, a preset connection id (0 means none) and the layaway flag.
    ''' </summary>
    Public Sub New(ByVal dtConnectionTable As DataTable, _
                   ByVal dtConnectionComponentTable As DataTable, _
                   ByRef dtSaleOrderDetailTable As DataTable, _
                   ByRef dtSaleOrderItemTable As DataTable, _
                   ByRef dtInsuranceTable As DataTable, _
                   ByRef dtProofTable As DataTable, _
                   ByRef dtProofConnectionTable As DataTable, _
                   ByRef dtProofCustomerTable As DataTable, _
                   ByVal drCustomer As DataRow, _
                   Optional ByVal IsDeleteConnection As Boolean = False, _
                   Optional ByRef dtCreditCheckTable As DataTable = Nothing, _
                   Optional ByVal dsCustomerData As DataSet = Nothing, _
                   Optional ByVal iConID As Integer = 0, _
                   Optional ByVal mbLayawaySale As Boolean = False)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtSaleOrderDetail = dtSaleOrderDetailTable
        dtSaleOrderItem = dtSaleOrderItemTable
        dtInusrance = dtInsuranceTable
        dtProof = dtProofTable
        dtProofConnection = dtProofConnectionTable
        dtProofCustomer = dtProofCustomerTable
        drSaleCustomer = drCustomer
        dtCreditCheck = dtCreditCheckTable
        bIsDeleteConnection = IsDeleteConnection
        dsCustomer = dsCustomerData
        iProductID = 0
        iSaleOrderDetailID = 0
        iEditType = 0
        iEditPersonID = 0
        ConnectionDefinitionID = iConID
        bLayawaySale = mbLayawaySale
    End Sub


    ''' <summary>
    ''' Product-mode constructor for price, cash-back or cost editing of ProductID on sale detail
    ''' SaleOrderDetailID. There is no customer row, and delete mode is forced off.
    ''' </summary>
    Public Sub New(ByRef dtConnectionTable As DataTable, _
                   ByRef dtConnectionComponentTable As DataTable, _
                   ByRef dtSaleOrderDetailTable As DataTable, _
                   ByRef dtSaleOrderItemTable As DataTable, _
                   ByVal ProductID As Integer, _
                   ByVal SaleOrderDetailID As Integer, _
                   ByVal EditType As Integer, _
                   ByVal EditPersonID As Integer, _
                   ByVal ConsumerReturn As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        dtConnection = dtConnectionTable
        dtConnectionComponent = dtConnectionComponentTable
        dtSaleOrderDetail = dtSaleOrderDetailTable
        dtSaleOrderItem = dtSaleOrderItemTable
        drSaleCustomer = Nothing
        bIsDeleteConnection = False
        iProductID = ProductID
        iSaleOrderDetailID = SaleOrderDetailID
        iEditType = EditType
        iEditPersonID = EditPersonID
        bConsumerReturn = ConsumerReturn
    End Sub

    ''' <summary>
    ''' Caller-set process id that routes a connection to the MVNO wizard. It is checked before 13
    ''' and the constant 14. When it is left at 0, a connection with a null TariffEbusinessProcessID
    ''' (read as 0) and a non-empty vendor transaction id also matches it.
    ''' </summary>
    Property MVNO_EBUSINESS_PROCESS_ID() As Integer
        Get
            Return mMVNO_EBUSINESS_PROCESS_ID
        End Get
        Set(ByVal value As Integer)
            mMVNO_EBUSINESS_PROCESS_ID = value
        End Set
    End Property
    ''' <summary>
    ''' Only handed on to the MVNO wizard; routing in this form does not read it.
    ''' </summary>
    Property MVNO_NETWORK_ID() As Integer
        Get
            Return mMVNO_NETWORK_ID
        End Get
        Set(ByVal value As Integer)
            mMVNO_NETWORK_ID = value
        End Set
    End Property
    ''' <summary>
    ''' OPC 1409
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property SaleOrderID() As Integer
        Get
            Return iSaleOrderID
        End Get
        Set(ByVal value As Integer)
            iSaleOrderID = value
        End Set
    End Property
    ''' <summary>
    ''' OPC 2848
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Property IsManualSale() As Boolean
        Get
            Return bIsManualSale
        End Get
        Set(ByVal value As Boolean)
            bIsManualSale = value
        End Set
    End Property
    ''' <summary>
    ''' Forwarded to the chosen wizard only when not Nothing; otherwise the wizard's TariffAndOption
    ''' is left untouched.
    ''' </summary>
    Property TariffAndOption() As DataSet
        Get
            Return dsTariffAndOptions
        End Get
        Set(ByVal value As DataSet)
            dsTariffAndOptions = value
        End Set
    End Property
    ''' <summary>
    ''' Fills dtAllConnections with one row per listed connection (ConnectionID, a display name from
    ''' the main tariff product, PhoneNo, ConnectionDefinitionID), binds it, and may start the OK
    ''' path at once. Any exception, such as no sale detail row for a MainTariffID, ends the fill
    ''' and is shown as a message.
    ''' </summary>
    Private Sub ConnectionList()
        Try
            If bConsumerReturn Then
                ' -99 is the first id queried, and its result seeds the data set that later
                ' per-connection results are merged into. The variable then tracks the last
                ' fetched id.
                Dim iConnectionID As Integer = -99
                Dim oAuth As New ws.cCalritroAuthentication
                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                ' The credentials of the current session are attached to the shared web service
                ' proxy before the calls below.
                oWS.cCalritroAuthenticationValue = oAuth
                Dim ds As DataSet = oWS.ConnectionListByConnectionID(0, iConnectionID, cSession.DealerCode)
                ' Sorting by ConnectionID puts equal ids next to each other, so the loop below
                ' fetches each connection once. For example, components with ids 5, 5 and 8 lead
                ' to two merges, for 5 and 8.
                Dim drSSOD() As DataRow = dtConnectionComponent.Select("Quantity > 0 AND bActive = 1 AND SaleOrderDetailID = " & iSaleOrderDetailID.ToString, "ConnectionID", DataViewRowState.CurrentRows)
                ' With no matching components the method returns before BindData, so the grid
                ' stays empty and OK is never started automatically.
                If drSSOD.Length = 0 Then Exit Sub 'orderdetail is removed
                For Each dr As DataRow In drSSOD
                    ' AndAlso keeps the null check first, so a DBNull ConnectionID is skipped
                    ' rather than compared.
                    If (Not IsDBNull(dr("ConnectionID")) AndAlso iConnectionID <> dr("ConnectionID")) Then
                        iConnectionID = dr("ConnectionID")
                        ds.Merge(oWS.ConnectionListByConnectionID(0, iConnectionID, cSession.DealerCode))
                    End If
                Next
                ' From here on dtConnection is the fetched table, which the OK lookup and the
                ' wizards use in place of the one passed in.
                dtConnection = ds.Tables("tblConnection")
            End If
            ' Only current rows are read, so connections already deleted in the table are not
            ' listed.
            Dim drArr() As DataRow = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
            For Each drCon As DataRow In drArr
                ' Without a product filter every connection is listed. Its name comes from the
                ' first sale detail row for its MainTariffID, and if none exists the (0) index
                ' throws and the Catch reports it.
                If iProductID = 0 Then
                    Dim dr As DataRow = dtAllConnections.NewRow
                    dr("ConnectionID") = drCon("ConnectionID")
                    dr("Connection") = dtSaleOrderDetail.Select("ProductID=" & drCon("MainTariffID"))(0)("ProductName")
                    dr("PhoneNo") = drCon("PhoneNumber")
                    dr("ConnectionDefinitionID") = drCon("ConnectionDefinitionID")
                    dtAllConnections.Rows.Add(dr)
                Else
                    ' In product mode a connection is listed only if one of its components carries
                    ' iProductID. Exit For stops at the first such component, so a connection
                    ' appears at most once.
                    Dim drArrConnectionComponent() As DataRow = dtConnectionComponent.Select("ConnectionID=" & drCon("ConnectionID"))
                    For Each drSSOD As DataRow In drArrConnectionComponent
                        If drSSOD("ProductID") = iProductID Then
                            Dim dr As DataRow = dtAllConnections.NewRow
                            dr("ConnectionID") = drCon("ConnectionID")

                            ' When the main tariff is not among this sale's details, the name is
                            ' taken from the cached product table's Name column instead.
                            Dim drSale() As DataRow = dtSaleOrderDetail.Select("ProductID=" & drCon("MainTariffID"))
                            If drSale.Length > 0 Then
                                dr("Connection") = dtSaleOrderDetail.Select("ProductID=" & drCon("MainTariffID"))(0)("ProductName")
                            Else
                                'rewards deals scenario.
                                dr("Connection") = cSession.dsCache.Tables("tblProduct").Select("ProductID=" & drCon("MainTariffID"))(0)("Name")
                            End If
                            dr("PhoneNo") = drCon("PhoneNumber")
                            dr("ConnectionDefinitionID") = drCon("ConnectionDefinitionID")
                            dtAllConnections.Rows.Add(dr)
                            Exit For
                        End If
                    Next
                End If
            Next
            BindData()
            ' Locking the default view stops the grid from adding or editing rows, and the view
            ' stays locked after the local reference is dropped.
            Dim dv As DataView = dtAllConnections.DefaultView
            dv.AllowNew = False
            dv.AllowEdit = False
            dv = Nothing
            ' Counting only current rows leaves out any row deleted from this table.
            Dim NumberOfConnections As Integer = dtAllConnections.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length

            ' A single connection needs no choice, so OK runs with it as the current row.
            If (NumberOfConnections = 1) Then
                Me.btnOK_Click(btnOK, New EventArgs())
            End If


            ' For an Integer, Nothing is 0, so this only tests for a non-zero preset. This test
            ' is skipped when the single-row test above has already started OK.
            If NumberOfConnections <> 1 AndAlso Not (ConnectionDefinitionID = Nothing Or ConnectionDefinitionID = 0) Then
                Me.btnOK_Click(btnOK, New EventArgs())
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Acts on the connection chosen in the grid in one of three modes: delete, product edit
    ''' (iProductID &gt; 0) or connection edit. An error from any branch ends in the message box
    ''' below.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The grid is bound to dtAllConnections, so this manager's Current is the row the user
            ' selected and its Count is the number of listed rows.
            Dim myCurrencyManager As CurrencyManager = Me.BindingContext(dtAllConnections)
            Dim iConID As Integer
            ' A preset non-zero ConnectionDefinitionID overrides the selection. When neither case
            ' applies, iConID stays 0, but an empty list exits below before iConID is used.
            If Not ConnectionDefinitionID = Nothing AndAlso Not ConnectionDefinitionID = 0 Then
                iConID = ConnectionDefinitionID
            ElseIf dtAllConnections.Rows.Count > 0 Then
                iConID = CType(CType(myCurrencyManager.Current, DataRowView)("ConnectionID"), Integer)
            End If

            ' The current row is read above only when the list has rows.
            If dtAllConnections.Rows.Count < 1 Then
                If bIsDeleteConnection Then
                    MsgBox("Please select connection to delete.", MsgBoxStyle.Exclamation, "calritro connect")
                ElseIf iProductID > 0 Then
                    If iEditType = 1 Then
                        MsgBox("Please select connection to Setup Price.", MsgBoxStyle.Exclamation, "calritro connect")
                    ElseIf iEditType = 2 Then
                        MsgBox("Please select connection to Setup Cash Back.", MsgBoxStyle.Exclamation, "calritro connect")
                    ElseIf iEditType = 3 Then
                        MsgBox("Please select connection to Setup Cost.", MsgBoxStyle.Exclamation, "calritro connect")
                    End If
                Else
                    MsgBox("Please select connection to edit.", MsgBoxStyle.Exclamation, "calritro connect")
                End If
                Exit Sub
            End If
            ' Delete mode keeps the form open while more than one connection remains, so several
            ' can be deleted in turn.
            If bIsDeleteConnection Then
                Me.SuspendLayout()
                ' With one row left, the form is hidden before asking and closed afterwards
                ' whatever the answer.
                If myCurrencyManager.Count <= 1 Then
                    Me.Hide()
                End If
                Me.ResumeLayout()
                If MsgBox(Calritro.View.Common.mCommon.TranslateText(GetResourceString("frmSale_ConfirmConnectionDelete"), ""), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                    If (TypeOf CalritroOwner Is frmSale) Then
                        ' The owner removes the connection from the sale. An owner of any other
                        ' type is not told, but the row is still removed from the list below.
                        CType(CalritroOwner, frmSale).DeleteConnection(iConID)
                    ElseIf (TypeOf CalritroOwner Is frmRetailNew) Then
                        CType(CalritroOwner, frmRetailNew).DeleteConnection(iConID)
                    End If
                    CType(myCurrencyManager.Current, DataRowView).Delete()
                End If
                ' Count is read after the delete. With two rows, a Yes answer leaves one and
                ' closes the form, while a No answer keeps it open.
                If myCurrencyManager.Count <= 1 Then
                    Me.Close()
                End If
            ElseIf iProductID > 0 Then
                ' The form is hidden while any child dialog runs and is closed once control
                ' returns, for every iEditType value.
                Me.Hide()
                If iEditType = 1 Then
                Else
                    If iEditType = 2 Then 'SetupCashBack
                        ' Both dialogs receive the shared sale tables, the product, the sale
                        ' detail, the chosen connection and the edit person; the cost dialog is
                        ' also given the Retail channel.
                        Dim frmBack As New frmCashBack(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, iProductID, iSaleOrderDetailID, iConID, iEditPersonID)
                        frmBack.CalritroOwner = CalritroOwner
                        frmBack.StartPosition = FormStartPosition.CenterParent
                        frmBack.ShowDialog()
                        frmBack.Dispose()
                    ElseIf iEditType = 3 Then
                        Dim frmCostEdit As New frmCost(dtConnection, dtConnectionComponent, dtSaleOrderDetail, dtSaleOrderItem, iProductID, iSaleOrderDetailID, iConID, iEditPersonID, mCommon.SaleOrderChannel.Retail)
                        frmCostEdit.CalritroOwner = CalritroOwner
                        frmCostEdit.StartPosition = FormStartPosition.CenterParent
                        frmCostEdit.ShowDialog()
                        frmCostEdit.Dispose()
                    End If
                End If
                Me.Close()
            Else
                Me.Hide()
                'hide me from connections
                If TypeOf CalritroOwner Is frmRetailNew Then
                    ' Looks up the chosen connection's own row to read its tariff process and
                    ' vendor transaction id. CopyToDataTable throws when no current row has this
                    ' ConnectionID, and the Catch reports it.
                    Dim dtConnectionRowArray As DataTable = dtConnection.Select("ConnectionID=" & iConID, Nothing, DataViewRowState.CurrentRows).CopyToDataTable()
                    If dtConnectionRowArray IsNot Nothing AndAlso dtConnectionRowArray.Rows.Count > 0 Then

                        ' Null values are read as 0 and as an empty string, so a connection goes
                        ' to a special wizard only when its process id matches and its
                        ' NetworkVendorTransactionID is non-empty. For example, process 13 with a
                        ' null transaction id falls through to the default wizard.
                        If (IIf(IsDBNull(dtConnectionRowArray.Rows(0)("TariffEbusinessProcessID")), 0, dtConnectionRowArray.Rows(0)("TariffEbusinessProcessID")) = MVNO_EBUSINESS_PROCESS_ID AndAlso IIf(IsDBNull(dtConnectionRowArray.Rows(0)("NetworkVendorTransactionID")), "", dtConnectionRowArray.Rows(0)("NetworkVendorTransactionID")) <> "") Then
                            Dim frmConWizard As New frmSaleConnectionWizardMVNO
                            frmConWizard.CalritroOwner = CalritroOwner
                            frmConWizard.StartPosition = FormStartPosition.CenterParent
                            ' This wizard takes its ConnectionDefinitionID from the selected row
                            ' even when a preset value exists, unlike the default wizard below,
                            ' which prefers the preset.
                            frmConWizard.ConnectionDefinitionID = CType(myCurrencyManager.Current, DataRowView)("ConnectionDefinitionID")
                            frmConWizard.CustomerMainData = dsCustomer
                            frmConWizard.MVNO_EBUSINESS_PROCESS_ID = MVNO_EBUSINESS_PROCESS_ID
                            frmConWizard.MVNO_NETWORK_ID = MVNO_NETWORK_ID
                            'OPC 1409
                            frmConWizard.SaleOrderID = iSaleOrderID
                            frmConWizard.IsManualSale = bIsManualSale

                            'ONLY FOR MANAGE CUSTOMER IN MANUAL SALE 24/02/2016
                            If Not dsTariffAndOptions Is Nothing Then
                                frmConWizard.TariffAndOption = dsTariffAndOptions
                            End If

                            ' EditConnection is called before ShowDialog, so the wizard holds the
                            ' tables, customer row, connection id and credit-check table by the
                            ' time it is shown.
                            frmConWizard.EditConnection(dtConnection, dtConnectionComponent, dtSaleOrderDetail, _
                                                                      dtSaleOrderItem, dtInusrance, _
                                                                       dtProof, dtProofConnection, _
                                                                        dtProofCustomer, drSaleCustomer, iConID, dtCreditCheck)
                            frmConWizard.ShowDialog()
                            frmConWizard.Dispose()

                        ElseIf (IIf(IsDBNull(dtConnectionRowArray.Rows(0)("TariffEbusinessProcessID")), 0, dtConnectionRowArray.Rows(0)("TariffEbusinessProcessID")) = 13 AndAlso IIf(IsDBNull(dtConnectionRowArray.Rows(0)("NetworkVendorTransactionID")), "", dtConnectionRowArray.Rows(0)("NetworkVendorTransactionID")) <> "") Then
                            Dim frmTMConWiz As New frmSaleConnectionWizardTMobile
                            frmTMConWiz.CalritroOwner = CalritroOwner
                            frmTMConWiz.StartPosition = FormStartPosition.CenterParent
                            frmTMConWiz.ConnectionDefinitionID = CType(myCurrencyManager.Current, DataRowView)("ConnectionDefinitionID")
                            frmTMConWiz.CustomerMainData = dsCustomer
                            'OPC 1409
                            frmTMConWiz.SaleOrderID = iSaleOrderID
                            frmTMConWiz.IsManualSale = bIsManualSale

                            'ONLY FOR MANAGE CUSTOMER IN MANUAL SALE 02/03/2015
                            If Not dsTariffAndOptions Is Nothing Then
                                frmTMConWiz.TariffAndOption = dsTariffAndOptions
                            End If

                            frmTMConWiz.EditConnection(dtConnection, dtConnectionComponent, dtSaleOrderDetail, _
                                                                      dtSaleOrderItem, dtInusrance, _
                                                                       dtProof, dtProofConnection, _
                                                                        dtProofCustomer, drSaleCustomer, iConID, dtCreditCheck)
                            frmTMConWiz.ShowDialog()
                            frmTMConWiz.Dispose()
                        ElseIf (IIf(IsDBNull(dtConnectionRowArray.Rows(0)("TariffEbusinessProcessID")), 0, dtConnectionRowArray.Rows(0)("TariffEbusinessProcessID")) = EE_EBUSINESS_PROCESS_ID AndAlso IIf(IsDBNull(dtConnectionRowArray.Rows(0)("NetworkVendorTransactionID")), "", dtConnectionRowArray.Rows(0)("NetworkVendorTransactionID")) <> "") Then
                            Dim frmEEConWizard As New frmSaleConnectionWizardEE
                            frmEEConWizard.CalritroOwner = CalritroOwner
                            frmEEConWizard.StartPosition = FormStartPosition.CenterParent
                            frmEEConWizard.ConnectionDefinitionID = CType(myCurrencyManager.Current, DataRowView)("ConnectionDefinitionID")
                            frmEEConWizard.CustomerMainData = dsCustomer
                            'OPC 1409
                            frmEEConWizard.SaleOrderID = iSaleOrderID
                            frmEEConWizard.IsManualSale = bIsManualSale
                            'ONLY FOR MANAGE CUSTOMER IN MANUAL SALE 02/03/2015
                            If Not dsTariffAndOptions Is Nothing Then
                                frmEEConWizard.TariffAndOption = dsTariffAndOptions
                            End If

                            frmEEConWizard.EditConnection(dtConnection, dtConnectionComponent, dtSaleOrderDetail, _
                                                                      dtSaleOrderItem, dtInusrance, _
                                                                       dtProof, dtProofConnection, _
                                                                        dtProofCustomer, drSaleCustomer, iConID, dtCreditCheck)
                            frmEEConWizard.ShowDialog()
                            frmEEConWizard.Dispose()
                        Else
                            ' Default wizard for a frmRetailNew owner, used whenever no process
                            ' test matched, including when the vendor transaction id is empty.
                            Dim frmSTDWZ As New frmSaleConectionWizardNEW
                            frmSTDWZ.CalritroOwner = CalritroOwner
                            frmSTDWZ.StartPosition = FormStartPosition.CenterParent
                            ' Here the preset id wins over the selected row, matching how iConID
                            ' was chosen above.
                            If ConnectionDefinitionID <> Nothing AndAlso ConnectionDefinitionID <> 0 Then
                                frmSTDWZ.ConnectionDefinitionID = ConnectionDefinitionID
                            Else
                                frmSTDWZ.ConnectionDefinitionID = CType(myCurrencyManager.Current, DataRowView)("ConnectionDefinitionID")
                            End If
                            frmSTDWZ.CustomerMainData = dsCustomer
                            'P072 - Start -> Adddsale orderid
                            'OPC 1409
                            frmSTDWZ.SaleOrderID = iSaleOrderID
                            'P072-P4 - End
                            'P072-P2 - Start -> Pass field isManualsale
                            'OPC 2848
                            frmSTDWZ.IsManualSale = bIsManualSale
                            'P072-P2 - End

                            'ONLY FOR MANAGE CUSTOMER IN MANUAL SALE 02/03/2015
                            If Not dsTariffAndOptions Is Nothing Then
                                frmSTDWZ.TariffAndOption = dsTariffAndOptions
                            End If
                            ' Only this wizard also receives the layaway flag.
                            frmSTDWZ.EditConnection(dtConnection, dtConnectionComponent, dtSaleOrderDetail, _
                                                                      dtSaleOrderItem, dtInusrance, _
                                                                       dtProof, dtProofConnection, _
                                                                        dtProofCustomer, drSaleCustomer, iConID, dtCreditCheck, bLayawaySale)
                            frmSTDWZ.ShowDialog()
                            frmSTDWZ.Dispose()
                        End If
                    End If
                Else
                    ' Any owner other than frmRetailNew gets this wizard without a process check.
                    ' dsCustomer and the insurance and proof tables are Nothing when a shorter
                    ' constructor was used.
                    Dim frmSTDWZ As New frmSaleConnectionWizard
                    frmSTDWZ.CalritroOwner = CalritroOwner
                    frmSTDWZ.StartPosition = FormStartPosition.CenterParent
                    frmSTDWZ.ConnectionDefinitionID = CType(myCurrencyManager.Current, DataRowView)("ConnectionDefinitionID")
                    frmSTDWZ.CustomerMainData = dsCustomer
                    'OPC 1409
                    frmSTDWZ.SaleOrderID = iSaleOrderID
                    frmSTDWZ.IsManualSale = bIsManualSale
                    'ONLY FOR MANAGE CUSTOMER IN MANUAL SALE 02/03/2015
                    If Not dsTariffAndOptions Is Nothing Then
                        frmSTDWZ.TariffAndOption = dsTariffAndOptions
                    End If
                    frmSTDWZ.EditConnection(dtConnection, dtConnectionComponent, dtSaleOrderDetail, _
                                                                      dtSaleOrderItem, dtInusrance, _
                                                                       dtProof, dtProofConnection, _
                                                                        dtProofCustomer, drSaleCustomer, iConID, dtCreditCheck)
                    frmSTDWZ.ShowDialog()
                    frmSTDWZ.Dispose()
                End If
                ' Closing after the modal wizard returns means this list serves one edit per
                ' showing.
                Me.Close()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Closes without touching any table.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Columns are built before ConnectionList binds the data, and ConnectionList may run the OK
    ''' path during Load.
    ''' </summary>
    Private Sub frmSaleConnections_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bIsDeleteConnection Then
            ' The title reflects delete or edit mode, and product mode shares the edit title.
            Me.Text = Calritro.View.Common.mCommon.TranslateText(GetResourceString("frmSaleConnections_Text_Delete"), "")
        Else
            Me.Text = Calritro.View.Common.mCommon.TranslateText(GetResourceString("frmSaleConnections_Text_Edit"), "")
        End If
        mCommon.GridStyling(dgv)
        CreateGridColumnStyle()
        ConnectionList()
    End Sub
    ''' <summary>
    ''' Turning AutoGenerateColumns off keeps only the two columns added here, so ConnectionID and
    ''' ConnectionDefinitionID stay in the data without being shown.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgv.AutoGenerateColumns = False
            dgv.EnableHeadersVisualStyles = False
            dgv.RowHeadersVisible = True
            ' Single full-row selection keeps one row current for btnOK_Click to act on.
            dgv.MultiSelect = False
            dgv.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            With dgv.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Connection Name", "Connection", 400, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNo", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Binding dtAllConnections here is what lets the CurrencyManager in btnOK_Click follow the
    ''' grid's selection.
    ''' </summary>
    Private Sub BindData()
        Try
            dgv.DataSource = dtAllConnections
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
