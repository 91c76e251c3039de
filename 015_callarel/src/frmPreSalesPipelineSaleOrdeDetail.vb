' Shows a grid of sale orders handed in as a DataSet and lets the user open any order's own screen
' by clicking its reference link. The caller must set PresalePipelineDetails before the form
' loads, because the Load handler builds the columns and then binds the first table's default
' view. A link click reads the row's IDs and checks several things in turn: channel permission for
' the site, the session refresh flag, whether a sale screen is already open in the owner chain,
' and the employee's screen right. It then opens the matching form modally and disposes it when it
' closes. Option Compare Text makes the form-name comparisons in FormLoaded ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmPreSalesPipelineSaleOrdeDetail
    ''' <summary>
    ''' Holds the DataSet passed in by the caller. Only the Load handler reads it, and only its
    ''' first table is used.
    ''' </summary>
    Dim dsPresalePipelineDetails As DataSet
#Region "Properties"
    ''' <summary>
    ''' Write-only, so it must be set before the form is shown. If it is left unset, Load throws,
    ''' the error appears in a message box, and the grid stays empty.
    ''' </summary>
    Public WriteOnly Property PresalePipelineDetails() As DataSet
        Set(ByVal value As DataSet)
            dsPresalePipelineDetails = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' With AutoGenerateColumns off, only the columns added here appear. The click handler reads
    ''' cells named SaleOrderID, ChannelID, SaleOrderTypeID and SaleOrderStatusID, so those column
    ''' names must not change.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = True
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                ' Clearing first means the column set is never duplicated if this runs again.
                .Clear()
                ' The click handler acts only on ColumnIndex 0, so this link column has to stay
                ' first.
                .Add(AddDataGridViewColumn("Sale Order Ref.", "SaleOrderRef", 150, , , GridColumnType.LinkLabelColumn))
                .Add(AddDataGridViewColumn("Customer Name", "CustomerName", 200, , True))
                .Add(AddDataGridViewColumn("Sale Channel", "Channel", 120, , True))
                .Add(AddDataGridViewColumn("Sale Date", "SaleDate", 90, , True, , "dd-MMM-yyyy"))
                .Add(AddDataGridViewColumn("Sale Person", "SalePerson", 200, , True))
                .Add(AddDataGridViewColumn("Sale Order Status", "SaleOrderStatus", 130, , True))
                ' These four ID columns supply the values the click handler turns into channel,
                ' order, type and status.
                .Add(AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 80, , True, , , , , , , , , , , , False))
                .Add(AddDataGridViewColumn("Channel ID", "ChannelID", 80, , True, , , , , , , , , , , , False))
                .Add(AddDataGridViewColumn("SaleOrderTypeID", "SaleOrderTypeID", 80, , True, , , , , , , , , , , , False))
                .Add(AddDataGridViewColumn("SaleOrderStatusID", "SaleOrderStatusID", 80, , True, , , , , , , , , , , , False))
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Asks the web service for the site-channel rows of the logged-in site, the given channel and
    ''' the dealer code. It returns True only if at least one row has bActive true. For example, two
    ''' rows with bActive False and True give one match, so the result is True. A missing DataSet,
    ''' no active rows or any exception gives False, and an exception also shows a message.
    ''' </summary>
    Private Function CheckChannelSitePermission(ByVal ChannelID As Integer) As Boolean
        Try
            Dim dsSiteChannels As DataSet = Common.oWS.SiteChannelList(cSession.LogedInSiteID, ChannelID, cSession.DealerCode)
            If dsSiteChannels Is Nothing Then
                Return False
            End If
            If dsSiteChannels.Tables(0) Is Nothing Then
                Return False
            End If
            If dsSiteChannels.Tables(0).Select("bActive = True").Length > 0 Then
                Return True
            Else
                Return False
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks this form's owned forms first, then the forms owned by up to three levels of the
    ''' SalestarOwner chain. Any exception while casting or walking the chain gives False, so the
    ''' caller carries on.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        '------------------------------------------------
        'Check the passed form is loaded to the salestar
        'Return True if the form is found
        'Otherwise return false 
        '------------------------------------------------
        Try
            For Each frmChild As Form In Me.OwnedForms
                If FormName = frmChild.Name Then
                    Return True
                End If
            Next

            For Each frmChild As Form In SalestarOwner.OwnedForms
                If FormName = frmChild.Name Then
                    Return True
                End If
            Next
            ' Second level: the owner's own SalestarOwner, checked only when it is set.
            If CType(SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each frmChild As Form In CType(SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frmChild.Name Then
                        Return True
                    End If
                Next
            End If

            ' Third level, one owner further up.
            If CType(CType(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner IsNot Nothing Then
                For Each frmChild As Form In CType(CType(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frmChild.Name Then
                        Return True
                    End If
                Next
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Columns must be built before DataSource is set so that the fixed column set is used instead
    ''' of generated columns.
    ''' </summary>
    Private Sub frmPreSalePipelineDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            CreateGridColumnStyle()
            dgvResults.DataSource = dsPresalePipelineDetails.Tables(0).DefaultView

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            ' A RowIndex of -1 means the header row was clicked, which has no order to open.
            If e.RowIndex = -1 Then Exit Sub

            If e.ColumnIndex = 0 Then


                ' A null SaleOrderID means the row carries no sale, so the user is told. A null
                ' channel or type below exits without a message.
                If IsDBNull(dgvResults.Rows(e.RowIndex).Cells("SaleOrderID").Value) Then
                    MsgBox("There are no sales to view.", vbInformation, "salestar connect")
                    Exit Sub
                End If

                If IsDBNull(dgvResults.Rows(e.RowIndex).Cells("ChannelID").Value) Then Exit Sub

                If IsDBNull(dgvResults.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value) Then Exit Sub

                ' The ChannelID cell value is converted directly to the SaleOrderChannel enum that
                ' drives both Select Case blocks.
                Dim ChannelID As mCommon.SaleOrderChannel = dgvResults.Rows(e.RowIndex).Cells("ChannelID").Value
                Dim intSaleOrderID As Integer = dgvResults.Rows(e.RowIndex).Cells("SaleOrderID").Value
                Dim intSaleOrderTypeID As Integer = dgvResults.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value
                Dim intSaleOrderStatusID As Integer
                If Not IsDBNull(dgvResults.Rows(e.RowIndex).Cells("SaleOrderStatusID").Value) Then intSaleOrderStatusID = dgvResults.Rows(e.RowIndex).Cells("SaleOrderStatusID").Value

                ' Stops silently if the logged-in site has no active link to this channel.
                If CheckChannelSitePermission(ChannelID) = False Then
                    Exit Sub
                End If

                ' Opening an order while sales data is being refreshed is refused.
                If cSession.bRefreshDataAfterSaleInProgress Then
                    MsgBox("Refreshing sales data, please wait", vbInformation, "salestar connect")
                    Exit Sub
                End If

                ' If any sale screen is already open anywhere in the owner chain, nothing is
                ' opened, so only one sale screen is open at a time.
                If FormLoaded("frmSale") = True Or FormLoaded("frmRetailNew") = True Or _
                    FormLoaded("frmSaleDistribution") = True Or FormLoaded("frmSaleExternalCallCentre") = True Or _
                    FormLoaded("frmSaleCallCentre") = True Or FormLoaded("frmSaleB2B") = True Or _
                    FormLoaded("frmDealsandMatrix") = True Or FormLoaded("frmSaleBase") = True Or _
                    FormLoaded("frmFulfilmentSales") = True Or FormLoaded("frmSale") = True Or _
                    FormLoaded("frmSaleInternet") = True Then
                    Exit Sub
                End If
                ' Consumer returns are routed by order type before the channel is considered. They
                ' need their own screen right.
                If intSaleOrderTypeID = mCommon.SaleOrderType.ConsumerReturn Then
                    If EmployeeAccessPermited(mCommon.SaleScreenRight.ConsumerReturn, True) = False Then Exit Sub
                    Dim consumerReturn As New frmConsumerReturn(intSaleOrderID)
                    ' Uses SelectedRows(0), which depends on the single full-row selection set in
                    ' CreateGridColumnStyle to give the clicked row's underlying DataRow.
                    consumerReturn.OpenedReturnOrder = CType(dgvResults.SelectedRows(0).DataBoundItem, DataRowView).Row
                    consumerReturn.ShowDialog()
                    consumerReturn.Dispose()

                Else

                    ' Maps the channel to the screen right being checked. A channel outside these
                    ' cases leaves iSaleScreen at the enum's default value of zero.
                    Dim iSaleScreen As mCommon.SaleScreenRight
                    Select Case ChannelID
                        Case mCommon.SaleOrderChannel.ExternalCallcentre
                            iSaleScreen = mCommon.SaleScreenRight.ExternalCallCentre

                        Case mCommon.SaleOrderChannel.CallCentre
                            iSaleScreen = mCommon.SaleScreenRight.CallCentre
                        Case mCommon.SaleOrderChannel.Retail
                            iSaleScreen = mCommon.SaleScreenRight.Retail
                        Case mCommon.SaleOrderChannel.B2B
                            iSaleScreen = mCommon.SaleScreenRight.B2B
                        Case mCommon.SaleOrderChannel.Distribution
                            iSaleScreen = mCommon.SaleScreenRight.Distribution
                        Case mCommon.SaleOrderChannel.FulFillment
                            iSaleScreen = mCommon.SaleScreenRight.Fulfillment
                        Case mCommon.SaleOrderChannel.Internet
                            iSaleScreen = mCommon.SaleScreenRight.Internet
                    End Select
                    If EmployeeAccessPermited(iSaleScreen, True) = False Then Exit Sub

                    Dim newSale As frmSaleBase
                    Dim frmSaleOld As frmSale
                    Dim frmRNew As frmRetailNew
                    Dim UseOldRetailSale As Boolean = False
                    ' Chooses between the old and new retail screens for retail orders.
                    UseOldRetailSale = UseOldRetailScreen()
                    ' Retail creates frmSale or frmRetailNew, and the other listed channels create
                    ' a frmSaleBase subclass.
                    Select Case ChannelID
                        Case mCommon.SaleOrderChannel.ExternalCallcentre
                            newSale = New frmSaleExternalCallCentre
                        Case mCommon.SaleOrderChannel.CallCentre
                            newSale = New frmSaleCallCentre
                        Case mCommon.SaleOrderChannel.B2B
                            newSale = New frmSaleB2B
                        Case mCommon.SaleOrderChannel.Distribution
                            newSale = New frmSaleDistribution
                        Case mCommon.SaleOrderChannel.Retail
                            If UseOldRetailSale = True Then
                                frmSaleOld = New frmSale
                            Else
                                frmRNew = New frmRetailNew
                            End If
                        Case mCommon.SaleOrderChannel.Internet
                            newSale = New frmSaleInternet
                    End Select

                    ' Both retail forms get this form's SalestarOwner, open centred on the parent,
                    ' run modally, and are disposed once closed.
                    If ChannelID = mCommon.SaleOrderChannel.Retail Then
                        If UseOldRetailSale = True Then
                            frmSaleOld.SaleOrderID = CStr(intSaleOrderID)
                            frmSaleOld.SalestarOwner = Me.SalestarOwner
                            frmSaleOld.StartPosition = FormStartPosition.CenterParent
                            frmSaleOld.ShowDialog()
                            frmSaleOld.Dispose()
                        Else
                            frmRNew.SaleOrderID() = intSaleOrderID
                            frmRNew.SalestarOwner = Me.SalestarOwner
                            frmRNew.StartPosition = FormStartPosition.CenterParent
                            frmRNew.ShowDialog()
                            frmRNew.Dispose()
                        End If
                    Else

                        ' Fulfilment orders open a details form owned by this form itself, centred
                        ' on the screen rather than the parent.
                        If ChannelID = mCommon.SaleOrderChannel.FulFillment Then
                            Dim frmFOD As New frmFulfilmentOrderDetails

                            frmFOD.SalestarOwner = Me
                            frmFOD.SaleOrderID = intSaleOrderID
                            frmFOD.StartPosition = FormStartPosition.CenterScreen
                            frmFOD.ShowDialog()
                            frmFOD.Dispose()
                        Else

                            ' frmSaleBase and frmSale take the order ID as a string, while
                            ' frmRetailNew takes an integer.
                            newSale.SaleOrderID = CStr(intSaleOrderID)
                            newSale.SalestarOwner = Me.SalestarOwner
                            newSale.StartPosition = FormStartPosition.CenterParent
                            newSale.ShowDialog()
                            newSale.Dispose()
                        End If

                    End If

                End If
            End If

        Catch ex As Exception
            ' Any error during the checks or while opening a form is shown to the user instead of
            ' being raised.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the form. The bound DataSet stays with the caller.
        Me.Close()
    End Sub

End Class
