' Shows a prospect pipeline grid built from a DataSet handed in through a write-only property, and
' opens related screens from it. Load builds fixed columns, binds the first table's default view
' and puts two icon copies into every row. A click on grid content is routed by column index:
' column 0 opens a customer or lead, column 1 opens a connection view, and column 2 opens a sale
' screen. Before a sale screen opens, the click handler checks site channel permission, the
' session refresh flag, any sale form already open, the sale type and the employee's screen right.
' Option Compare Text makes every string comparison here case-insensitive, and the form-name
' matching in FormLoaded relies on that.
Option Compare Text

Imports Calritro.View.Common

Public Class frmPreSalePipelineDetails
    ''' <summary>
    ''' Set by the caller through PresalePipelineDetails before the form loads; Load reads Tables(0)
    ''' from it, so a Nothing value makes Load fail into its message box with an unbound grid.
    ''' </summary>
    Private dsPresalePipelineDetails As DataSet
    ''' <summary>
    ''' When the resource is Nothing a blank 16x16 bitmap is used instead, so the Clone calls in
    ''' Load always have an image to copy.
    ''' </summary>
    Private CONNECTION_VIEW As Bitmap = If(WinResourceFile.ss_m_icon_ConnectionView24 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_m_icon_ConnectionView24))
    Private SALE_VIEW As Bitmap = If(WinResourceFile.ss_sub_sale_order Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_sale_order))
    Private BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
    ''' <summary>
    ''' Stores the reference as given; nothing is read from it until Load runs.
    ''' </summary>
    Public WriteOnly Property PresalePipelineDetails() As DataSet
        Set(ByVal value As DataSet)
            dsPresalePipelineDetails = value
        End Set
    End Property

    ''' <summary>
    ''' The load and click handlers look cells up by ImgConn, ImgSale, ProspectTypeID, OwnerID,
    ''' ConnectionID, SaleOrderID, SaleOrderTypeID and ChannelID, so those strings here must stay in
    ''' step with the handlers.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try

            mCommon.GridStyling(dgvResults)
            ' AutoGenerateColumns is off, so only the columns added below appear once Load binds
            ' the DataSource, and any other data columns are left out of the grid.
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = True
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' A CR LF pair splits each image column's header text over two lines.
            Dim SaleView As String = "Sale" & Chr(13) + Chr(10) & "View"
            Dim ConnView As String = "Connection" & Chr(13) + Chr(10) & "View"
            With dgvResults.Columns
                ' The collection is cleared first so that a second call does not add every column
                ' twice.
                .Clear()
                ' Order matters: the click handler dispatches on ColumnIndex 0, 1 and 2, so the
                ' prospect link, connection image and sale image columns must stay in the first
                ' three positions.
                .Add(mCommon.AddDataGridViewColumn("Prospect Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.LinkLabelColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn(ConnView, "ImgConn", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn(SaleView, "ImgSale", 80, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Last Action", "LastAction", 60, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Age", "Age", 40, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' These ID columns carry the row values that the click handler reads to pick and
                ' open a screen.
                .Add(mCommon.AddDataGridViewColumn("Connection ID", "ConnectionID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Connection ID", "SaleOrderTypeID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Channel ID", "ChannelID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Prospect Type ID", "ProspectTypeID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Owner ID", "OwnerID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With

            ' This loop overrides the Automatic sort mode passed for every column, leaving the
            ' whole grid not sortable.
            Dim Col As DataGridViewColumn
            For Each Col In dgvResults.Columns
                Col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        Catch ex As Exception
            ' Errors are shown and swallowed, so the grid may be left with only some of its
            ' columns.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Asks the web service for the site channel list of the logged-in site, the given channel and
    ''' the dealer code, and returns True only if at least one returned row has bActive true.
    ''' </summary>
    Private Function CheckChannelSitePermission(ByVal ChannelID As Integer) As Boolean
        Try
            Dim dSet As DataSet = Common.oWS.SiteChannelList(cSession.LogedInSiteID, ChannelID, cSession.DealerCode)
            ' A Nothing result counts as no permission. A DataSet with no tables makes Tables(0)
            ' throw, which lands in the catch and also returns False after a message.
            If dSet Is Nothing Then
                Return False
            End If
            If dSet.Tables(0) Is Nothing Then
                Return False
            End If

            ' DataTable.Select with a filter expression returns the matching rows; an empty array
            ' means no active row.
            If dSet.Tables(0).Select("bActive = True").Length > 0 Then
                Return True
            Else
                Return False
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Any service or filter error is reported and treated as no permission, so the caller
            ' simply stops.
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Looks for an open form by Name among the forms owned by this form and by up to three levels
    ''' of CalritroOwner above it. Option Compare Text makes the name match case-insensitive. Any
    ''' exception, including a missing owner, counts as not loaded.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Try
            Dim frmOwnedForm As Form
            For Each frmOwnedForm In Me.OwnedForms
                If FormName = frmOwnedForm.Name Then
                    Return True
                End If
            Next
            For Each frmOwnedForm In CalritroOwner.OwnedForms
                If FormName = frmOwnedForm.Name Then
                    Return True
                End If
            Next
            If Not DirectCast(CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each frmOwnedForm In DirectCast(CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = frmOwnedForm.Name Then
                        Return True
                    End If
                Next
            End If
            If Not DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each frmOwnedForm In DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = frmOwnedForm.Name Then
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
    ''' Columns must exist before the DataSource is set, because automatic column creation is off.
    ''' </summary>
    Private Sub frmPreSalePipelineDetails_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            CreateGridColumnStyle()
            dgvResults.DataSource = dsPresalePipelineDetails.Tables(0).DefaultView
            ' The field bitmaps are cloned before white is made transparent, so the originals stay
            ' unchanged.
            Dim newBMPS As Bitmap = CType(SALE_VIEW.Clone(), Bitmap)
            newBMPS.MakeTransparent(Color.White)
            Dim newBMPC As Bitmap = CType(CONNECTION_VIEW.Clone(), Bitmap)
            newBMPC.MakeTransparent(Color.White)
            If dgvResults.RowCount > 0 Then
                ' Every row receives the same two bitmap instances.
                For Each gRow As DataGridViewRow In dgvResults.Rows
                    Dim imgConnCell As DataGridViewImageCell = CType(gRow.Cells("ImgConn"), DataGridViewImageCell)
                    Dim imgSaleCell As DataGridViewImageCell = CType(gRow.Cells("ImgSale"), DataGridViewImageCell)
                    imgConnCell.Value = newBMPC
                    imgSaleCell.Value = newBMPS
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        Try
            ' RowIndex is -1 for a header click, which is ignored.
            If e.RowIndex = -1 Then
                Exit Sub
            End If
            If e.ColumnIndex = 0 Then
                ' ProspectTypeID 1 opens the customer screen and 2 opens the lead screen, both
                ' keyed by OwnerID. Any other value does nothing.
                If dgvResults.Rows(e.RowIndex).Cells("ProspectTypeID").Value = 1 Then
                    Dim frmCust As New frmCustomer()
                    ' Setting CalritroOwner to this form puts the new form in the owner chain that
                    ' FormLoaded searches.
                    frmCust.CalritroOwner = Me
                    frmCust.StartPosition = FormStartPosition.CenterParent
                    frmCust.CustomerID = dgvResults.Rows(e.RowIndex).Cells("OwnerID").Value
                    frmCust.Show()
                ElseIf dgvResults.Rows(e.RowIndex).Cells("ProspectTypeID").Value = 2 Then
                    Dim intLeadID(1) As Integer
                    intLeadID(0) = dgvResults.Rows(e.RowIndex).Cells("OwnerID").Value
                    Dim frmLead As New frmLeads()
                    frmLead.CalritroOwner = Me
                    frmLead.StartPosition = FormStartPosition.CenterParent
                    frmLead.LeadID = intLeadID
                    frmLead.Show()
                End If
            ElseIf e.ColumnIndex = 1 Then
                ' A null ConnectionID gets a message. An empty string silently does nothing. Any
                ' other value is passed on as a one-element ID array.
                If IsDBNull(dgvResults.Rows(e.RowIndex).Cells("ConnectionID").Value) Then
                    mCommon.MsgBox("There are no connections to view.", vbInformation, "calritro connect")
                    Exit Sub
                ElseIf dgvResults.Rows(e.RowIndex).Cells("ConnectionID").Value.ToString <> "" Then
                    Dim ConnIDs(0) As Integer
                    ConnIDs(0) = dgvResults.Rows(e.RowIndex).Cells("ConnectionID").Value
                    Dim IDs() As Integer = ConnIDs
                    ' If a connection view is already open anywhere in the owner chain, the click
                    ' does nothing, so a second one is not opened from here.
                    If FormLoaded("frmConnectionView") = True Then
                        Exit Sub
                    End If
                    Dim frm As New frmConnectionView
                    frm.CalritroOwner = Me
                    frm.ConnectionIDs = IDs
                    frm.Show()
                End If
            ElseIf e.ColumnIndex = 2 Then
                ' A null SaleOrderID gets a message, while a null ChannelID or SaleOrderTypeID
                ' ends the click silently.
                If IsDBNull(dgvResults.Rows(e.RowIndex).Cells("SaleOrderID").Value) Then
                    mCommon.MsgBox("There are no sales to view.", vbInformation, "calritro connect")
                    Exit Sub
                ElseIf IsDBNull(dgvResults.Rows(e.RowIndex).Cells("ChannelID").Value) Then
                    Exit Sub
                ElseIf IsDBNull(dgvResults.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value) Then
                    Exit Sub
                End If
                ' The ChannelID cell value is converted implicitly to the SaleOrderChannel enum,
                ' which both Select Case blocks below switch on.
                Dim SaleOrderChannelID As mCommon.SaleOrderChannel = dgvResults.Rows(e.RowIndex).Cells("ChannelID").Value
                Dim intSaleOrderID As Integer = dgvResults.Rows(e.RowIndex).Cells("SaleOrderID").Value
                Dim intSaleTypeID As Integer = dgvResults.Rows(e.RowIndex).Cells("SaleOrderTypeID").Value
                ' CheckChannelSitePermission may show its own error message before returning
                ' False.
                If CheckChannelSitePermission(SaleOrderChannelID) = False Then
                    Exit Sub
                End If
                ' While the session flag says sales data is being refreshed, no sale screen is
                ' opened.
                If cSession.bRefreshDataAfterSaleInProgress = True Then
                    mCommon.MsgBox("Refreshing sales data, please wait", vbInformation, "calritro connect")
                    Exit Sub
                End If

                ' Or does not short-circuit, so every FormLoaded call runs and each walks the
                ' owner chain. Any one sale-type form found open blocks the click.
                If FormLoaded("frmSale") = True Or FormLoaded("frmRetailNew") = True Or FormLoaded("frmSaleDistribution") = True Or FormLoaded("frmSaleExternalCallCentre") = True Or FormLoaded("frmSaleCallCentre") = True Or FormLoaded("frmSaleB2B") = True Or FormLoaded("frmDealsandMatrix") = True Or FormLoaded("frmSaleBase") = True Or FormLoaded("frmFulfilmentSales") = True Or FormLoaded("frmSale") = True Or FormLoaded("frmSaleInternet") = True Then
                    Exit Sub
                End If

                ' Sales of type 2 are never opened from this grid.
                If intSaleTypeID = 2 Then
                    Exit Sub
                Else
                    ' Maps the sale channel to the screen right the employee must hold. A channel
                    ' outside these seven cases leaves ScreenRight at its zero default.
                    Dim ScreenRight As mCommon.SaleScreenRight
                    Select Case SaleOrderChannelID
                        Case mCommon.SaleOrderChannel.Retail
                            ScreenRight = mCommon.SaleScreenRight.Retail
                        Case mCommon.SaleOrderChannel.CallCentre
                            ScreenRight = mCommon.SaleScreenRight.CallCentre
                        Case mCommon.SaleOrderChannel.B2B
                            ScreenRight = mCommon.SaleScreenRight.B2B
                        Case mCommon.SaleOrderChannel.Distribution
                            ScreenRight = mCommon.SaleScreenRight.Distribution
                        Case mCommon.SaleOrderChannel.FulFillment
                            ScreenRight = mCommon.SaleScreenRight.Fulfillment
                        Case mCommon.SaleOrderChannel.Internet
                            ScreenRight = mCommon.SaleScreenRight.Internet
                        Case mCommon.SaleOrderChannel.ExternalCallCentre
                            ScreenRight = mCommon.SaleScreenRight.ExternalCallCentre
                    End Select
                    If mCommon.EmployeeAccessPermited(ScreenRight, True) = False Then
                        Exit Sub
                    End If

                    Dim bUseOldRetailScreen As Boolean = False
                    ' Decides whether the retail channel opens frmSale or frmRetailNew.
                    bUseOldRetailScreen = mCommon.UseOldRetailScreen()
                    Dim frmSaleTemp As frmSaleBase
                    Dim frmSale As frmSale
                    Dim frmRetailNew As frmRetailNew
                    ' Only creates the form. Fulfilment has no case here because it gets its own
                    ' details form in the branch below.
                    Select Case SaleOrderChannelID
                        Case mCommon.SaleOrderChannel.ExternalCallCentre
                            frmSaleTemp = New frmSaleExternalCallCentre
                        Case mCommon.SaleOrderChannel.CallCentre
                            frmSaleTemp = New frmSaleCallCentre
                        Case mCommon.SaleOrderChannel.B2B
                            frmSaleTemp = New frmSaleB2B
                        Case mCommon.SaleOrderChannel.Distribution
                            frmSaleTemp = New frmSaleDistribution
                        Case mCommon.SaleOrderChannel.Retail
                            If bUseOldRetailScreen Then
                                frmSale = New frmSale
                            Else
                                frmRetailNew = New frmRetailNew
                            End If
                        Case mCommon.SaleOrderChannel.Internet
                            frmSaleTemp = New frmSaleInternet
                    End Select
                    ' Retail and the other channel forms are owned by this form's own
                    ' CalritroOwner, while the fulfilment details form is owned by this form.
                    If SaleOrderChannelID = mCommon.SaleOrderChannel.Retail Then
                        If bUseOldRetailScreen Then
                            frmSale.SaleOrderID(True) = intSaleOrderID
                            frmSale.CalritroOwner = Me.CalritroOwner
                            frmSale.StartPosition = FormStartPosition.CenterParent
                            ' ShowDialog blocks until the sale form closes. A form shown modally
                            ' is not disposed on close, so it is disposed explicitly afterwards.
                            frmSale.ShowDialog()
                            frmSale.Dispose()
                        Else
                            frmRetailNew.SaleOrderID(True) = intSaleOrderID
                            frmRetailNew.CalritroOwner = Me.CalritroOwner
                            frmRetailNew.StartPosition = FormStartPosition.CenterParent
                            frmRetailNew.ShowDialog()
                            frmRetailNew.Dispose()
                        End If
                    ElseIf SaleOrderChannelID = mCommon.SaleOrderChannel.FulFillment Then
                        Dim frmFulfilmentOrderDetails As New frmFulfilmentOrderDetails
                        frmFulfilmentOrderDetails.CalritroOwner = Me
                        frmFulfilmentOrderDetails.SaleOrderID = intSaleOrderID
                        ' The fulfilment details form is centred on the screen rather than on its
                        ' parent.
                        frmFulfilmentOrderDetails.StartPosition = FormStartPosition.CenterScreen
                        frmFulfilmentOrderDetails.ShowDialog()
                        frmFulfilmentOrderDetails.Dispose()
                    Else
                        frmSaleTemp.SaleOrderID = intSaleOrderID
                        frmSaleTemp.CalritroOwner = Me.CalritroOwner
                        frmSaleTemp.StartPosition = FormStartPosition.CenterParent
                        frmSaleTemp.ShowDialog()
                        frmSaleTemp.Dispose()
                    End If
                End If
            End If

        Catch ex As Exception
            ' Any failure while opening a screen is reported, and the pipeline form stays open.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes only this form; the ownerless screens it opened with Show are not closed here.
        Me.Close()
    End Sub
End Class
