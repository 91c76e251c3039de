' Fills a grid with the offers a network service returns for the contract and hands back the one
' the user picks. The load remembers the caller's held offer, clears OfferInfo, calls FetchOffers,
' turns each Offer into a grid row in list order and reselects the held offer. SelectOffer maps
' the grid's current row index straight back into mlstOffers, so the grid rows and that list must
' stay in the same order. The select button and a double-click on a row both end in SelectOffer.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration

''' <summary>
''' The offers the network holds for the contract's number (ContractInfo), fetched through the
''' network integration service (its address is e-business process 11's, as the connection wizards
''' use it) with the wizard's service and network sign-ins. With ApplyMRCThreshold the contract asks
''' for offers up to the monthly charge MRC. The offer the caller held (OfferInfo) is selected when
''' listed; the chosen offer is handed back in OfferInfo, Nothing when the dialog is closed without
''' a choice.
''' </summary>
Public Class frmFetchOffer

    ''' <summary>
    ''' Stays an empty list when FetchOffers throws, so the load still builds an empty grid and
    ''' disables select.
    ''' </summary>
    Private mlstOffers As New List(Of Offer)

    Public Property ServiceAuth As Authentication
    Public Property NetworkAuth As Authentication
    Public Property ContractInfo As ContractInfo
    Public Property NetworkID As Integer
    Public Property ApplyMRCThreshold As Boolean
    Public Property MRC As Decimal
    Public Property OfferInfo As Offer

    Private Sub frmFetchOffer_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The held offer's ID is kept before OfferInfo is cleared, so closing the window without
        ' Select or Cancel still hands back Nothing; 0 means there is no offer to reselect.
        Dim iHeldOfferID As Integer = If(OfferInfo Is Nothing, 0, OfferInfo.OfferID)
        OfferInfo = Nothing
        Try
            Me.Cursor = Cursors.WaitCursor
            mlstOffers = FetchOffers()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
        Dim dtOffer As New DataTable("tblOffer")
        dtOffer.Columns.Add("OfferID", GetType(Integer))
        dtOffer.Columns.Add("OfferDescription", GetType(String))
        dtOffer.Columns.Add("PricePlan", GetType(String))
        dtOffer.Columns.Add("OfferValue", GetType(Decimal))
        dtOffer.Columns.Add("FOCAmount", GetType(Decimal))
        dtOffer.Columns.Add("UpgradePremium", GetType(String))
        dtOffer.Columns.Add("IsHandSetAllowed", GetType(Boolean))
        For Each oOffer As Offer In mlstOffers
            ' Price plan text is the offer's CurrentPricePlanCode when it has no PricePlan object,
            ' else the plan's Description, or its Code when that description is empty; a plan with
            ' Code X and no description shows X.
            Dim sPlan As String = If(oOffer.PricePlan Is Nothing, oOffer.CurrentPricePlanCode, If(String.IsNullOrEmpty(oOffer.PricePlan.Description), oOffer.PricePlan.Code, oOffer.PricePlan.Description))
            dtOffer.Rows.Add(oOffer.OfferID, oOffer.OfferDescription, sPlan, oOffer.OfferValue, oOffer.FOCAmount, oOffer.UpgradePremium, oOffer.IsHandSetAllowed)
        Next
        dgvOffers.DataSource = dtOffer
        dgvOffers.Columns("OfferID").HeaderText = mCommon.TranslateText("Offer", "")
        dgvOffers.Columns("OfferDescription").HeaderText = mCommon.TranslateText("Description", "")
        dgvOffers.Columns("PricePlan").HeaderText = mCommon.TranslateText("Price Plan", "")
        dgvOffers.Columns("OfferValue").HeaderText = mCommon.TranslateText("Offer Value", "")
        dgvOffers.Columns("FOCAmount").HeaderText = mCommon.TranslateText("FOC Amount", "")
        dgvOffers.Columns("UpgradePremium").HeaderText = mCommon.TranslateText("Upgrade Premium", "")
        dgvOffers.Columns("IsHandSetAllowed").HeaderText = mCommon.TranslateText("Handset", "")
        ' ClearSelection drops the grid's default first-row selection, so only the held offer,
        ' when listed, comes up selected.
        dgvOffers.ClearSelection()
        For Each oRow As DataGridViewRow In dgvOffers.Rows
            If CInt(oRow.Cells("OfferID").Value) = iHeldOfferID AndAlso iHeldOfferID <> 0 Then oRow.Selected = True
        Next
        ' With no offers the message shows and select stays disabled; otherwise the message is
        ' blanked.
        lblMessage.Text = If(mlstOffers.Count = 0, mCommon.TranslateText("No offers found for this number.", ""), "")
        btnSelect.Enabled = mlstOffers.Count > 0
    End Sub

    ''' <summary>The network's offers for the contract; a service error is shown and none listed.</summary>
    Private Function FetchOffers() As List(Of Offer)
        Dim drProcess As DataRow() = Nothing
        ' Process 11's row gives the service address; with no process list, no tblEBusinessProcess
        ' table or no row for it, the user is told and no offers are listed.
        If cSession.EBusinessProcessList IsNot Nothing AndAlso cSession.EBusinessProcessList.Tables.Contains("tblEBusinessProcess") Then
            drProcess = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=11")
        End If
        If drProcess Is Nothing OrElse drProcess.Length = 0 Then
            MessageBox.Show(mCommon.TranslateText("The network integration service is not set up.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Return New List(Of Offer)
        End If
        ' These flags are written onto the caller's ContractInfo object itself; when
        ' ApplyMRCThreshold is False its own threshold fields are left as they came.
        If ContractInfo IsNot Nothing AndAlso ApplyMRCThreshold Then
            ContractInfo.ApplyMRCThreshold = True
            ContractInfo.MaxMRCThreshold = MRC
        End If
        Dim oService As New NetworkService With {.Url = drProcess(0)("AddressToSend").ToString(), .Timeout = 300000}
        Dim oResult As BusinessObjectOutOfOffer = oService.FetchOffers(NetworkID, ContractInfo, ServiceAuth, NetworkAuth)
        ' A missing answer and an error answer both give an empty list, the latter after showing
        ' the service's message.
        If oResult Is Nothing Then Return New List(Of Offer)
        If oResult.IsError Then
            MessageBox.Show(oResult.ErrorMessage, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return New List(Of Offer)
        End If
        Dim lstOffers As New List(Of Offer)
        ' Null entries are dropped so each grid row has its Offer at the same index.
        If oResult.BusinessObjectList IsNot Nothing Then lstOffers.AddRange(oResult.BusinessObjectList.Where(Function(o) o IsNot Nothing))
        Return lstOffers
    End Function

    Private Sub SelectOffer()
        ' Nothing happens without a current row inside the range of mlstOffers, so the dialog
        ' stays open.
        If dgvOffers.CurrentRow Is Nothing OrElse dgvOffers.CurrentRow.Index < 0 OrElse dgvOffers.CurrentRow.Index >= mlstOffers.Count Then Exit Sub
        OfferInfo = mlstOffers(dgvOffers.CurrentRow.Index)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        SelectOffer()
    End Sub

    Private Sub dgvOffers_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvOffers.CellDoubleClick
        ' RowIndex is -1 for the header row, whose double-click selects nothing.
        If e.RowIndex >= 0 Then SelectOffer()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        OfferInfo = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
