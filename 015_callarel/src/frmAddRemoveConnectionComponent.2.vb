' A connection-component form whose callers pass in selected product IDs for an exchange, the
' current connection ID and whether it was opened from the connection view. On load it runs
' IniSettings. Save first runs two validations, then sets effective dates, updates dealer
' commission due and saves. Checking a service looks up a supplier and adds the product, storing
' the result on the list item.
Option Compare Text
Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

    Public WriteOnly Property SelectedProductIDsForExchange As Integer()
        Set(value As Integer())
            ' The array is stored before AddItemExchange runs, and tariff changes are then turned
            ' off for this exchange.
            iSelectedProductIDs = value
            AddItemExchange()
            btnChangeTarrif.Enabled = False
        End Set
    End Property

    Public Property CurrentConnectionID As Integer
        Get
            Return curConnectionId
        End Get
        Set(value As Integer)
            curConnectionId = value
        End Set
    End Property
    Public Property CalledfromConnectionView As Boolean
        Get
            Return bFromConnectionView
        End Get
        Set(value As Boolean)
            bFromConnectionView = value
        End Set
    End Property
    Dim ds As New DataSet
    Dim dsSaleChanges As New DataSet
    Dim dsCurrentSale As DataSet = New DataSet
    Private iTempDetailID As Integer = -1

    Private iSaleOrderID As Integer = -1
    Private iObjectTypeID As Integer = 6
    ''' <summary>
    ''' Shared, so one flag is seen by every instance of this form.
    ''' </summary>
    Public Shared bTariffChanged As Boolean = False
    Dim mbUseActualCost As Boolean = False
    Dim TaxRuleID As Integer = 2
    Dim curConnectionId As Integer = 0
    Dim bFromConnectionView As Boolean = False ' if true then its called from connection view

    Public Sub New()
        InitializeComponent()
    End Sub

    Private Sub frmAddRemoveConnectionComponent_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Errors from initialisation are shown to the user instead of stopping the form from
        ' opening.
        Try
            IniSettings()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Button Behaviour"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnOpen_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Try
            Dim frm As New frmConnectionSearch
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here.
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' If either check fails, nothing is dated, updated or saved. The date check runs
            ' before the commission check.
            If ValidateConnectionDateVsEffectiveDate() = False Then
                Exit Sub
            End If

            If ValidateCommissionReferenceAndRule() = False Then
                Exit Sub
            End If

            SetEffectiveDates()
            UpdateDealerCommisionDue()
            SaveChanges()
            ' When opened from elsewhere, the form stays open after a save.
            If bFromConnectionView Then Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ClearControls()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region


    Private Sub chkServices_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkServices.MouseLeave
        ToolTip1.SetToolTip(chkServices, "")
    End Sub


    Private Sub chkServices_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkServices.ItemCheck

        Dim iSupplierID As Integer
        Dim iProductID As Integer = CType(chkServices.Items(e.Index), cListItems).ID
        Dim nCost As Decimal
        ' ItemCheck fires before the check state changes, so setting NewValue can still reverse
        ' the user's click.
        If e.NewValue = CheckState.Checked Then
            ' While a connection is loading, the plain supplier lookup is used. Otherwise a
            ' restricted lookup with a final argument of 0 is used.
            If bIsLoadingConnection Then
                iSupplierID = GetSupplier(iProductID, nCost)
            Else
                iSupplierID = GetRestrictedSupplier(iProductID, nCost, 0)
            End If
            ' A supplier ID of 0 means no supplier was found, so the item is left unchecked and no
            ' product is added.
            If iSupplierID = 0 Then
                mCommon.MsgBox(GetResourceString("frmSaleConnectionWizard_SupplierNotAdhereConnection"), MsgBoxStyle.Information, "calritro connect")
                e.NewValue = CheckState.Unchecked
                Exit Sub
            End If
            ' The value returned by AddProduct is kept in ItemData. Unchecking the item clears it
            ' to Nothing.
            CType(chkServices.Items(e.Index), cListItems).ItemData = AddProduct(iProductID, iSupplierID, nCost, -1D, -1D, -1D)
            ' The tooltip title is applied after GetToolTip is called with sToolTipTitle.
            ToolTip1.SetToolTip(chkServices, GetToolTip(iProductID, sToolTipTitle))
            ToolTip1.ToolTipTitle = sToolTipTitle
        Else
            CType(chkServices.Items(e.Index), cListItems).ItemData = Nothing
        End If

    End Sub

    Private Sub chkTariffOptions_MouseLeave(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkTariffOptions.MouseLeave
        ' Clearing the tooltip on mouse leave stops product details from showing over other items.
        ToolTip1.SetToolTip(chkTariffOptions, "")
    End Sub

End Class
