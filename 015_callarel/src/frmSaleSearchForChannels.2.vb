' Sets up and drives a sale-order search dialog whose filters depend on which constructor built it
' and which form owns it. The constructors fix the sale channel, an optional customer, and the
' return-search flags. The Load handler then localizes text, reads a user right, styles the grid,
' loads and binds lookups, and shows, hides or presets each filter according to the owner's type.
' A link whose Tag holds the current state toggles the advanced panel. Cancel sets a frmSaleBase
' owner's SaleOrderID to -1. Option Compare Text makes string comparisons in this file
' case-insensitive, including the Tag check.
Option Compare Text

Imports Guifreaks.NavigationBar
Imports callarel.mCommon
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon


Partial Public Class frmSaleSearchForChannels
    Inherits frmBase


#Region "Varible Declaration Part"

    ''' <summary>
    ''' Set only by the four-argument constructor; otherwise stays False.
    ''' </summary>
    Private mbSearchReturns As Boolean = False

    Private mbOnlyReturnable As Boolean = False

    ''' <summary>
    ''' Starts True and is overwritten in Load from the user's RestrictDetailsViewing right.
    ''' </summary>
    Private bRestrictViewing As Boolean = True

    Private LoginUser As Integer = 0

    ''' <summary>
    ''' Load reads this flag, so it must be set before the form is shown for the supplier
    ''' reservation filter to appear.
    ''' </summary>
    Public bVirtualSite As Boolean = False

    Private bAllowMulSelect As Boolean = False



    Private mbEditable As Boolean = True

    Private bRetailReturn As Boolean = False

#End Region

    Public WriteOnly Property bEditable() As Boolean
        Set(ByVal value As Boolean)
            mbEditable = value
        End Set
    End Property

    Public WriteOnly Property CommunicationHistoryID() As Integer
        Set(ByVal value As Integer)
            ' Stores the value in a field declared in another part of this partial class.
            miCommunicationHistoryID = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a customer-bound search; only this constructor sets mbForCustomer to True.
    ''' </summary>
    Public Sub New(ByVal CustomerID As Int32, ByVal ChannelID As SaleOrderChannel)
        InitializeComponent()
        miSaleChannelID = ChannelID
        miCustomerID = CustomerID
        mbForCustomer = True

    End Sub

    ''' <summary>
    ''' With no arguments, the search defaults to the Retail channel.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
        miSaleChannelID = SaleOrderChannel.Retail
        mbForCustomer = False
    End Sub

    Public Sub New(ByVal Channel As SaleOrderChannel)
        InitializeComponent()
        miSaleChannelID = Channel
        mbForCustomer = False
    End Sub

    ''' <summary>
    ''' When isRetailReturn is True, Load locks the channel combo to value 1.
    ''' </summary>
    Public Sub New(ByVal Channel As SaleOrderChannel, ByVal SearchReturns As Boolean, ByVal OnlyReturnable As Boolean, Optional ByVal isRetailReturn As Boolean = False)
        InitializeComponent()
        miSaleChannelID = Channel
        mbSearchReturns = SearchReturns
        mbOnlyReturnable = OnlyReturnable
        mbForCustomer = False
        bRetailReturn = isRetailReturn
    End Sub

    Private Sub frmSaleSearchForChannels_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'localize the text for the form and the components
            Inisetting()
            pnlSearchStatus.Visible = True
            lnkShowAll.Visible = False
            lblDisplayText.Visible = False
            lblSearchResults.Visible = False

            ' Both combos are reset to 0 before the lookups are bound, and the selection results
            ' are cleared so values from an earlier search are not returned.
            cboBasicChannel.SelectedValue = 0
            cboCusSaleType.SelectedValue = 0
            iSelectedConnections = Nothing
            strSlectedInvoiceReference = Nothing
            bRestrictViewing = frmUserRightsValidate.VerifyUserRight(EmployeeRight.RestrictDetailsViewing, 2, cSession.LogedInEmployeeID, False)
            LoginUser = cSession.LogedInEmployeeID
            'Create the grid style parameters
            CreateGridColumnStyle()
            GridStyling(dgvDetails)

            'Load the lookups and exit if they fail
            If Not LoadLookups() Then Exit Sub
            'Bind the lookups
            BindLookups()
            Dim SelectedChannel As SaleOrderChannel
            ' The channel chosen in the constructor is saved, set to -1, and then restored, so its
            ' final value is unchanged.
            SelectedChannel = miSaleChannelID
            miSaleChannelID = -1
            miSaleChannelID = SelectedChannel
            lblSearchResults.Visible = False
            lblDisplayText.Visible = False
            lnkShowAll.Visible = False
            ' The supplier reservation filter needs both conditions: bVirtualSite is True, and the
            ' owner is one of the three sale forms.
            If (bVirtualSite AndAlso (TypeOf CalritroOwner Is frmSaleDistribution Or TypeOf CalritroOwner Is frmSale Or TypeOf CalritroOwner Is frmRetailNew)) Then
                lblSupRes.Visible = True
                cboSupResStatus.Visible = True
            Else
                lblSupRes.Visible = False
                cboSupResStatus.Visible = False
            End If

            If TypeOf CalritroOwner Is frmMain Or TypeOf CalritroOwner Is frmGlobalPurchaseOrder Then
                lblSaleOrdertype.Visible = True
                cmbSaleordertype.Visible = True
                If Not cboSupResStatus.Visible Then
                    cboBasicChannel.Visible = True
                    lblBasicChannel.Visible = True
                Else
                    cboBasicChannel.Visible = True
                    lblBasicChannel.Visible = True
                End If
                ' A global purchase order owner also gets a site filter, preset to the logged-in
                ' site.
                If TypeOf CalritroOwner Is frmGlobalPurchaseOrder Then
                    cboSite.Visible = True
                    lblSite.Visible = True
                    cboSite.SelectedValue = cSession.LogedInSiteID
                End If
                lblProductBarCode.Visible = False
                txtProductBarCode.Visible = False

            Else
                lblSaleOrdertype.Visible = False
                cmbSaleordertype.Visible = False
                ' Customer owners get the customer sale-type filter. A consumer-return owner also
                ' gets the product barcode box.
                If TypeOf CalritroOwner Is frmCustomer Or TypeOf CalritroOwner Is frmCustomerB2B Then
                    cboCusSaleType.Visible = True
                    lblCusSaleType.Visible = True
                    lblProductBarCode.Visible = False
                    txtProductBarCode.Visible = False
                ElseIf TypeOf CalritroOwner Is frmConsumerReturn Then
                    cboCusSaleType.Visible = True
                    lblCusSaleType.Visible = True
                    lblProductBarCode.Visible = True
                    txtProductBarCode.Visible = True
                Else
                    lblProductBarCode.Visible = False
                    txtProductBarCode.Visible = False
                    cboCusSaleType.Visible = False
                    lblCusSaleType.Visible = False
                End If

                ' These sale-entry owners hide the channel filter. Any other owner shows it.
                If TypeOf CalritroOwner Is frmSaleB2B Or TypeOf CalritroOwner Is frmSaleCallCentre Or TypeOf CalritroOwner Is frmSaleInternet Or TypeOf CalritroOwner Is frmSale Or TypeOf CalritroOwner Is frmSaleDistribution Or TypeOf CalritroOwner Is frmSaleFulfillment Or TypeOf CalritroOwner Is frmSaleExternalCallCentre Or TypeOf CalritroOwner Is frmRetailNew Then
                    cboBasicChannel.Visible = False
                    lblBasicChannel.Visible = False

                Else
                    cboBasicChannel.Visible = True
                    lblBasicChannel.Visible = True
                End If

            End If

            ' Saved custom search fields are loaded only for non-repair owners, and only when the
            ' basic search shows without the customer panel. If GetSearchDetails returns True, the
            ' advanced panel opens and the link switches to its hide state.
            If Not TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                If pnlBasicSearch.Visible = True And pnlCustomer.Visible = False Then
                    If TypeOf CalritroOwner Is Calritro.View.Repair.frmRepairOrder Then
                    Else
                        'get the custom fields
                        If GetSearchDetails(Me.Name, pnlBasicSearch, pnlAdvanceSearch) = True Then
                            llAdvance.Text = TranslateText(HIDEADVANCE)
                            llAdvance.Tag = HIDEADVANCE
                            pnlAdvanceSearch.Visible = True
                        End If
                    End If

                End If
            End If

            ' Sale-type owners preset the sale order type to 1.
            If TypeOf CalritroOwner Is frmSaleBase Or TypeOf CalritroOwner Is frmSale Or TypeOf CalritroOwner Is frmRetailNew Then
                cmbSaleordertype.SelectedValue = 1
            End If
            ' A retail return is checked first, so it wins over a global purchase order owner,
            ' which would otherwise fix the channel at 3.
            If bRetailReturn Then
                cboBasicChannel.SelectedValue = 1
                cboBasicChannel.Enabled = False
            ElseIf TypeOf CalritroOwner Is frmGlobalPurchaseOrder Then
                cboBasicChannel.Enabled = False
                cboBasicChannel.SelectedValue = 3
            Else
                cboBasicChannel.Enabled = True
            End If

            ' The PO reference row appears only for these two owners. The advanced panel grows
            ' from 86 to 107, which is 21 extra, to fit it.
            If TypeOf CalritroOwner Is frmMain Or TypeOf CalritroOwner Is frmSaleB2B Then
                lblPOReference.Visible = True
                txtPOReference.Visible = True
                pnlAdvanceSearch.Height = 107
            Else
                lblPOReference.Visible = False
                txtPOReference.Visible = False
                pnlAdvanceSearch.Height = 86
            End If


        Catch ex As Exception
            ' Any setup failure is reported in a message box instead of being raised to the
            ' caller.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub llAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles llAdvance.Click
        Try
            ' The Tag records which state the link offers next. For example, a Tag of SHOWADVANCE
            ' opens the panel and becomes HIDEADVANCE. Any other Tag, including an empty one,
            ' takes the hide branch.
            If Trim(CStr(llAdvance.Tag)) = SHOWADVANCE Then

                llAdvance.Text = TranslateText(HIDEADVANCE)
                llAdvance.Tag = HIDEADVANCE
                pnlAdvanceSearch.Visible = True
            Else

                llAdvance.Text = TranslateText(SHOWADVANCE)
                llAdvance.Tag = SHOWADVANCE
                pnlAdvanceSearch.Visible = False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' Setting SaleOrderID to -1 signals a frmSaleBase owner that no order was chosen. Other
        ' owners are only closed.
        If TypeOf CalritroOwner Is frmSaleBase Then
            CType(CalritroOwner, frmSaleBase).SaleOrderID = -1
        End If
        Me.Close()
    End Sub

End Class
