Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Adds a connection to the retail sale on the network the user picks (frmRetailNew's Add
''' Connection, a scanned connection product): the network is chosen in frmNetworkSelect, then the
''' connection wizard (Vodafone's own for Vodafone) opens on the sale's own connection, component,
''' insurance, proof and credit check tables, which it fills. TariffAndOption and CreditClass are the wizard's credit check for
''' the sale to keep; isTMobileIntegration tells whether the connection went to T-Mobile.
''' Cancelling the network choice closes without a wizard. Opened from the main window with no sale,
''' the chosen network opens a new retail sale for the connection.
''' </summary>
Public Class frmNetworkSelection
    Inherits frmBase

    Private ReadOnly mdtConnection, mdtConnectionComponent, mdtInsurance, mdtProof, mdtProofConnection, mdtProofCustomer, mdtCreditCheck As DataTable
    Private ReadOnly miSaleOrderID, miCustomerID, miProductID As Integer
    Private ReadOnly msSalesPerson, msTrackableNo As String
    Private ReadOnly mbShowHandsetTariffMatrix, mbAllowViewProofs As Boolean
    Private ReadOnly miProductIDs() As Integer
    Private ReadOnly mdrSaleCustomer As DataRow
    Private miServiceProviderID As Integer

    Public iFullFillmentSiteID As Integer
    Public MVNONetworkID As Integer
    Public MVNOEbusinessProcessID As Integer
    ''' <summary>The network chosen (0: none).</summary>
    Public NetworkID As Integer
    Public isTMobileIntegration As Boolean
    Public TariffAndOption As DataSet
    Public CreditClass As String = ""

    Public Sub New(ByVal dtConnection As DataTable, ByVal dtConnectionComponent As DataTable, ByVal dtInsurance As DataTable, ByVal dtProof As DataTable, _
                   ByVal dtProofConnection As DataTable, ByVal dtProofCustomer As DataTable, ByVal iSaleOrderID As Integer, ByVal iCustomerID As Integer, _
                   ByVal sSalesPerson As String, ByVal bShowHandsetTariffMatrix As Boolean, ByVal dtCreditCheck As DataTable, ByVal bFromRetail As Boolean, _
                   ByVal bAllowViewProofs As Boolean, ByVal iProductIDs() As Integer, ByVal drSaleCustomer As DataRow, ByVal iProductID As Integer, ByVal sTrackableNo As String)
        MyBase.New()
        mdtConnection = dtConnection
        mdtConnectionComponent = dtConnectionComponent
        mdtInsurance = dtInsurance
        mdtProof = dtProof
        mdtProofConnection = dtProofConnection
        mdtProofCustomer = dtProofCustomer
        mdtCreditCheck = dtCreditCheck
        miSaleOrderID = iSaleOrderID
        miCustomerID = iCustomerID
        msSalesPerson = sSalesPerson
        mbShowHandsetTariffMatrix = bShowHandsetTariffMatrix
        mbAllowViewProofs = bAllowViewProofs
        miProductIDs = iProductIDs
        mdrSaleCustomer = drSaleCustomer
        miProductID = iProductID
        msTrackableNo = sTrackableNo
        Me.Text = mCommon.TranslateText("Network Selection", "")
        Me.ShowInTaskbar = False
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.ClientSize = New Size(10, 10)
        Me.Opacity = 0
    End Sub

    ''' <summary>A connection sale started from the main window (frmMain.21): no sale tables yet.</summary>
    Public Sub New()
        Me.New(Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 0, 0, "", False, Nothing, False, False, Nothing, Nothing, 0, "")
    End Sub

    Private Sub frmNetworkSelection_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        Try
            Using frmSelect As New frmNetworkSelect()
                frmSelect.StartPosition = FormStartPosition.CenterParent
                frmSelect.ShowDialog(Me)
                NetworkID = frmSelect.NetworkID
                ' The network's default service provider is the one its connections are made with.
                Dim drvNetwork As DataRowView = TryCast(frmSelect.cmbNetwork.SelectedItem, DataRowView)
                If drvNetwork IsNot Nothing AndAlso drvNetwork.Row.Table.Columns.Contains("DefaultServiceProviderID") Then
                    miServiceProviderID = CInt(Val(drvNetwork("DefaultServiceProviderID") & ""))
                End If
            End Using
            If NetworkID <> 0 Then ShowWizard()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Close()
        End Try
    End Sub

    ''' <summary>Opens the connection wizard on the sale's tables and keeps its credit check.</summary>
    Private Sub ShowWizard()
        ' Opened from the main window, with no sale: the retail sale opens for a new connection on
        ' the network chosen (frmRetailNew's network selection entry), and its wizard follows.
        If mdtConnection Is Nothing Then
            Dim frmSale As New frmRetailNew(True, NetworkID, miServiceProviderID, mCommon.ConnectionTypes.NEW_)
            frmSale.CalritroOwner = CalritroOwner
            frmSale.Show()
            Exit Sub
        End If
        ' Vodafone has a wizard of its own, which lists the tariffs of the network it is given.
        If NetworkID = Common.NETWORK.VODAFONE Then
            Using frmVodafone As New frmSaleConnectionWizardVodafone(mdtConnection, mdtConnectionComponent, mdtInsurance, mdtProof, mdtProofConnection, mdtProofCustomer, _
                                                                     miSaleOrderID, miCustomerID, msSalesPerson, mbShowHandsetTariffMatrix, mdtCreditCheck, True)
                frmVodafone.NetworkID = NetworkID
                frmVodafone.CalritroOwner = If(CalritroOwner, CType(Me, Form))
                frmVodafone.StartPosition = FormStartPosition.CenterParent
                frmVodafone.AllowViewProofs = mbAllowViewProofs
                If miProductIDs IsNot Nothing Then frmVodafone.ProductIDs = miProductIDs
                If miCustomerID <> 0 Then frmVodafone.SaleCustomer = mdrSaleCustomer
                frmVodafone.ShowDialog()
                TariffAndOption = frmVodafone.TariffAndOption
                CreditClass = frmVodafone.CreditClass
            End Using
            Exit Sub
        End If
        Using frmWizard As New frmSaleConectionWizardNEW(NetworkID, mCommon.ConnectionTypes.NEW_, mdtConnection, mdtConnectionComponent, mdtInsurance, mdtProof, mdtProofConnection, mdtProofCustomer, _
                                                         miSaleOrderID, miCustomerID, 0, msSalesPerson, miServiceProviderID, mbShowHandsetTariffMatrix, mdtCreditCheck, True, mdrSaleCustomer, iFullFillmentSiteID, Nothing)
            frmWizard.CalritroOwner = If(CalritroOwner, CType(Me, Form))
            frmWizard.StartPosition = FormStartPosition.CenterParent
            frmWizard.iFullFillmentSiteID = iFullFillmentSiteID
            frmWizard.AllowViewProofs = mbAllowViewProofs
            If miProductIDs IsNot Nothing Then frmWizard.ProductIDs = miProductIDs
            If miCustomerID <> 0 Then frmWizard.SaleCustomer = mdrSaleCustomer
            frmWizard.ShowDialog()
            TariffAndOption = frmWizard.TariffAndOption
            CreditClass = frmWizard.CreditClass
        End Using
        isTMobileIntegration = (NetworkID = Common.NETWORK.T_MOBILE)
    End Sub

End Class
