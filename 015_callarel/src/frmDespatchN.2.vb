' Drives a despatch form through its four modes: the eMode setter empties, enables or locks the
' controls and sets the enabled state of the same thirteen buttons and fields in every branch.
' IsBatch and IsScanItems are the entry points. Each stores the DataTable it is given, then calls
' AssignDespatchData and UpdateDespatchData, reloads the despatch and sale, and picks a mode from
' the status ID of the first despatch row. A progress window runs on a second thread for as long
' as the shared gbAbortPregressThread flag stays False. The total and tax properties format their
' values into labels, and closing the form calls the web service's sale lock routine for the
' current sale.
Option Compare Text
Option Explicit On

Imports Calritro.View.Common.Common
Imports Calritro.View.Repair
Imports System.Windows.Forms
Imports Calritro.View.PropertyBag
Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports Salestar.Reports.Common
Imports Calritro.View
Imports Calritro.View.StaffCommission
Imports Calritro.View.Common.cValidation
Imports Calritro.View.Sale
Imports Salestar.Reports.reportData
Imports System.Threading


Partial Public Class frmDespatchN
    Inherits frmBase

#Region "Members"
    ''' <summary>
    ''' Maps despatch status names such as "Error" or "Created" to status IDs. IsBatch and
    ''' IsScanItems compare IDs against its values, and OrderStatusTypeID looks a value back up to
    ''' its name. Because it is Shared, every instance of the form reads the same map.
    ''' </summary>
    Public Shared lstDespatchStatusType As New SortedList
    Public Shared iSaleOrderTypeID As Integer = 1
    ''' <summary>
    ''' These print flags and the label count are Shared, so a value set through one form instance
    ''' is seen by all of them. Terms and conditions is the only one that starts as True.
    ''' </summary>
    Public Shared bThisStagePrintInvoice As Boolean = False
    Public Shared bThisStagePrintDespatchNote As Boolean = False
    Public Shared bThisStagePrintCashBackVouchers As Boolean = False
    Public Shared bThisStagePrintConnectionList As Boolean = False
    Public Shared bThisStagePrintTermsAndConditions As Boolean = True
    Public Shared bThisStagePrintLabels As Boolean = False
    Public Shared iNoOfLabelsToPrint As Integer = 1

    Public Shared bThisStagePrintConnections As Boolean = False

    Private Shared TaxRuleID As Integer = 2
    ''' <summary>
    ''' The eMode setter bases all control state on these values. Start and Add share values with
    ''' Void and View, so setting either one runs the Void or View branch.
    ''' </summary>
    Private Enum enumMode
        Void    'Create - Void
        View    'Create - New

        Edit	'Open - Edit (including despatched window)
        nView    'Open - View
        ' The names other pieces give the create modes.
        Start = Void
        Add = View
    End Enum

    ' Get SaleID To Reload For Lock Removal

    Private bConcurrenceyWithDespatchNotCreated As Object

#End Region

#Region " Properties "
    ''' <summary>
    ''' The setter stores the mode before reconfiguring the form. Each branch sets every button it
    ''' touches, so nothing left over from the previous mode stays enabled by accident.
    ''' </summary>
    Private Property eMode() As enumMode
        Get
            Return meMode
        End Get
        Set(ByVal Value As enumMode)

            Try
                meMode = Value

                Select Case Value
                    Case enumMode.Void
                        ' Empties the dataset and its pending changes before the controls are
                        ' cleared and the empty details are repopulated.
                        If Not dsDespatch Is Nothing Then dsDespatch.Clear() : dsDespatch.AcceptChanges()
                        ClearControls()
                        EnableControls(False)
                        iSaleChannelID = 0  'just ensures a populate lookups is carried out in open when an open occurs
                        EnableStatusTypeButtons(0)
                        PopulateDespatchDetails()
                        ' A virtual form never offers New, but Open stays available.
                        If bVirtual Then
                            btnNew.Enabled = False
                        Else
                            btnNew.Enabled = True
                        End If
                        btnOpen.Enabled = True

                        btnSave.Enabled = False

                        btnCancel.Enabled = False
                        btnPrint.Enabled = False
                        btnHistory.Enabled = False
                        btnProductsSimple.Enabled = False
                        btnProductsAdvanced.Enabled = False
                        txtScan.Enabled = False
                        btnIncreaseQty.Enabled = False
                        btnDecreaseQty.Enabled = False
                        btnBatch.Enabled = False
                        btnScanBatch.Enabled = False
                        bCancelling = False


                    Case enumMode.View  'Create - New
                        EnableControls(True)
                        ' PopulateDespatch runs after EnableControls(True), so the data is loaded
                        ' into controls that are already enabled.
                        PopulateDespatch()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        ' In a virtual form, Save and both product buttons stay off in create
                        ' mode, while scanning, quantity and batch controls are still enabled
                        ' below.
                        If bVirtual Then
                            btnSave.Enabled = False

                            btnProductsAdvanced.Enabled = False
                            btnProductsSimple.Enabled = False
                        Else
                            btnSave.Enabled = True

                            btnProductsAdvanced.Enabled = True
                            btnProductsSimple.Enabled = True

                        End If

                        btnCancel.Enabled = True
                        btnPrint.Enabled = False
                        btnHistory.Enabled = False

                        txtScan.Enabled = True
                        btnIncreaseQty.Enabled = True
                        btnDecreaseQty.Enabled = True
                        btnBatch.Enabled = True
                        btnScanBatch.Enabled = True
                        If txtScan.Enabled AndAlso Not txtScan.Focused Then txtScan.Focus()

                    Case enumMode.Edit  'Open - Edit (including despatched window)
                        EnableControls(True)
                        PopulateDespatch()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        If bVirtual Then
                            btnSave.Enabled = False

                            btnProductsAdvanced.Enabled = False
                            btnProductsSimple.Enabled = False
                        Else
                            ' When blCurrentCompletionStatus is True, Save, simple products, scan,
                            ' quantity and batch controls are all disabled. Advanced products,
                            ' Cancel, Print and History stay usable.
                            btnSave.Enabled = Not blCurrentCompletionStatus

                            btnProductsAdvanced.Enabled = True
                            btnProductsSimple.Enabled = Not blCurrentCompletionStatus
                        End If


                        btnCancel.Enabled = True
                        btnPrint.Enabled = True
                        btnHistory.Enabled = True

                        txtScan.Enabled = Not blCurrentCompletionStatus
                        btnIncreaseQty.Enabled = Not blCurrentCompletionStatus
                        btnDecreaseQty.Enabled = Not blCurrentCompletionStatus
                        btnBatch.Enabled = Not blCurrentCompletionStatus
                        btnScanBatch.Enabled = Not blCurrentCompletionStatus
                        If txtScan.Enabled AndAlso Not txtScan.Focused Then txtScan.Focus()

                    ' Read-only opening: EnableControls(False) locks the fields and every editing
                    ' button is off. Cancel, Print and History stay on, and advanced products stay
                    ' on unless the form is virtual.
                    Case enumMode.nView
                        EnableControls(False)
                        PopulateDespatch()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = True
                        btnPrint.Enabled = True
                        btnHistory.Enabled = True
                        btnProductsSimple.Enabled = False
                        If bVirtual Then
                            btnProductsAdvanced.Enabled = False
                        Else
                            btnProductsAdvanced.Enabled = True

                        End If
                        txtScan.Enabled = False
                        btnIncreaseQty.Enabled = False
                        btnDecreaseQty.Enabled = False
                        btnBatch.Enabled = False
                        btnScanBatch.Enabled = False
                End Select
            Catch ex As Exception
                Throw ex
            End Try

        End Set
    End Property
    ''' <summary>
    ''' Default property, so frm(dt) = True also calls it. A progress window runs on its own thread
    ''' until gbAbortPregressThread is set True when the setter ends, also when a step throws.
    ''' </summary>
    Default Public WriteOnly Property IsBatch(ByVal dt As DataTable) As Boolean

        Set(ByVal Value As Boolean)
            ' The flag is reset before the window's thread starts, and the Finally below sets it
            ' True again.
            gbAbortPregressThread = False
            gsProgressMessage = "Please wait..."
            Dim thread As New Threading.Thread(AddressOf ShowProgressWindow)
            thread.Start()
            Try
                ' Both fields are set before AssignDespatchData and UpdateDespatchData run, so
                ' those calls follow them.
                mIsbatchSelect = Value
                mdtBatch = dt
                Me.AssignDespatchData()
                Me.UpdateDespatchData()

                If bConcurrenceyWithDespatchNotCreated = True Then
                Else
                    Me.LoadDespatchAndSale()
                    Me.PopulateLookups(False)

                    Dim iDespatchStatusID As Integer

                    ' Reads the first row only. If tblDespatch is empty, Rows(0) throws; the
                    ' Finally still ends the progress window, and the exception reaches the
                    ' caller.
                    iDespatchStatusID = CInt(Me.dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID"))

                    ' Error, Cancelled and Delivered despatches open view only (nView); enumMode.View
                    ' is the create mode.
                    Select Case iDespatchStatusID
                        Case lstDespatchStatusType("Error"), _
                        lstDespatchStatusType("Cancelled"), _
                        lstDespatchStatusType("Delivered")

                            Me.eMode = enumMode.nView


                        ' The merges run before eMode is set, so the PopulateDespatch call inside
                        ' the Edit branch comes after them.
                        Case lstDespatchStatusType("Created"), _
                        lstDespatchStatusType("Modified")

                            Me.MergeNewlyPicked()
                            Me.MergeIntangibleNotConnected()
                            Me.eMode = enumMode.Edit
                        ' Any status not listed above opens as editable without merging newly
                        ' picked or intangible items.
                        Case Else

                            Me.eMode = enumMode.Edit

                    End Select

                    ' When the logged-in site is not the despatch's stock site,
                    ' ShowControls(False) runs after the mode's button setup.
                    If Not Equals(cSession.LogedInSiteID, iStockSiteID) Then
                        ShowControls(False)
                    End If
                    gbAbortPregressThread = True
                End If
            Finally
                ' Also when a step throws, so the progress window does not stay open.
                gbAbortPregressThread = True
            End Try

        End Set
    End Property
    ''' <summary>
    ''' Follows IsBatch step for step, but stores the table as the scan-batch option instead of the
    ''' batch selection. Unlike IsBatch, it is not the default property, so it must be called by
    ''' name.
    ''' </summary>
    Public WriteOnly Property IsScanItems(ByVal dt As DataTable) As Boolean


        Set(ByVal value As Boolean)
            gbAbortPregressThread = False
            gsProgressMessage = "Please wait..."
            Dim thread As New Threading.Thread(AddressOf ShowProgressWindow)
            thread.Start()
            Try
                mIsScanBatchOption = value
                mdtScanBatchOption = dt
                Me.AssignDespatchData()
                Me.UpdateDespatchData()

                If bConcurrenceyWithDespatchNotCreated = True Then
                Else
                    Me.LoadDespatchAndSale()
                    Me.PopulateLookups(False)

                    Dim iDespatchStatusID As Integer

                    iDespatchStatusID = CInt(Me.dsDespatch.Tables("tblDespatch").Rows(0).Item("DespatchStatusID"))

                    Select Case iDespatchStatusID
                        Case lstDespatchStatusType("Error"), _
                        lstDespatchStatusType("Cancelled"), _
                        lstDespatchStatusType("Delivered")

                            Me.eMode = enumMode.nView


                        Case lstDespatchStatusType("Created"), _
                        lstDespatchStatusType("Modified")

                            Me.MergeNewlyPicked()
                            Me.MergeIntangibleNotConnected()
                            Me.eMode = enumMode.Edit
                        Case Else

                            Me.eMode = enumMode.Edit

                    End Select

                    If Not Equals(cSession.LogedInSiteID, iStockSiteID) Then
                        ShowControls(False)
                    End If
                    gbAbortPregressThread = True
                End If
            Finally
                ' Also when a step throws, so the progress window does not stay open.
                gbAbortPregressThread = True
            End Try

        End Set

    End Property
    Public Property OrderStatusTypeID() As Integer
        Get
            Return miOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            ' A value that SetOrderStatusType rejects leaves both the stored ID and the status
            ' label unchanged.
            If SetOrderStatusType(Value) Then
                miOrderStatusTypeID = Value
                ' Reverse lookup from ID to name. A value missing from the list gives IndexOfValue
                ' -1, and GetKey(-1) then throws ArgumentOutOfRangeException.
                lblDespatchStatus.Text = CType(lstDespatchStatusType.GetKey(lstDespatchStatusType.IndexOfValue(Value)), String)
            End If

        End Set
    End Property
    Public Property DespatchTotal() As Decimal
        Get
            Return mdecDespatchTotal
        End Get
        Set(ByVal Value As Decimal)
            mdecDespatchTotal = Value
            ' For example, 1234.5 shows as the currency symbol followed by "1,234.50" under a
            ' culture that groups with commas.
            lblDespatchedValue.Text = cSession.CurrencySymbol & mdecDespatchTotal.ToString("N2")
        End Set
    End Property
    Public Property DespatchTax() As Decimal
        Get
            Return mdecDespatchTax
        End Get
        Set(ByVal Value As Decimal)
            mdecDespatchTax = Value
            ' Tax is shown with two decimals and no currency symbol, unlike the despatched value.
            txtTotalTax.Text = mdecDespatchTax.ToString("N2")
        End Set
    End Property
    Public ReadOnly Property iDeliveryMethodID() As Integer
        Get
            ' With nothing selected, SelectedValue is Nothing, and CInt turns it into 0.
            Return CInt(cmbCourier.SelectedValue)
        End Get
    End Property
    Public ReadOnly Property iCustomerID() As Integer
        Get
            Return CustomerID

        End Get
    End Property
    Public ReadOnly Property iChannelID() As Integer
        Get
            Return iSaleChannelID
        End Get
    End Property
    Public ReadOnly Property SingleInvoice() As Boolean
        Get
            Return bSingleInvoice

        End Get
    End Property
    Public Property ConnectDone() As Boolean
        Get
            Return Connect
        End Get
        Set(ByVal value As Boolean)
            ' Setting the flag always reloads the despatch and sale, even when the value is
            ' unchanged.
            Connect = value
            Me.LoadDespatchAndSale()

        End Set
    End Property

#End Region

#Region " Events "

    Private Sub frmDespatchN_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        Try
            ' Any exception from the collection call is swallowed, so closing always completes.
            CallGarbageCollector()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmDespatchN_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim iSaleId As Integer
        Dim sErrMessage As String
        Try


            ' Only a positive sale ID reaches the web service call, so a form closed in Void mode
            ' with no sale skips it.
            If Me.iSaleID > 0 Then
                iSaleId = Me.iSaleID

                If iSaleId > 0 Then
                    sErrMessage = ""
                    ' Passes False with the logged-in employee and dealer code. This call is the
                    ' only work done for the sale when the form closes.
                    sErrMessage = Common.oWS.LockSaleOrderForDespatch(iSaleId, cSession.LogedInEmployeeID, False, "", cSession.DealerCode)
                End If

            End If

        Catch ex As Exception
            ' The error is shown, but e.Cancel is never set, so the form still closes.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            ' Runs whether or not the lock call failed, clearing the in-progress refresh flag only
            ' when a refresh after sale is enabled.
            If cSession.bRefreshDataAfterSale Then cSession.bRefreshDataAfterSaleInProgress = False

        End Try

    End Sub

#End Region


End Class
