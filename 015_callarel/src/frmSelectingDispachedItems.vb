' A dialog that lists the dispatched trackable items for one product, fetched from the web
' service, and lets the user pick one to hand back to the form that opened it. On load it builds
' the grid columns, fetches without prompting and binds the result. Scanning, by pressing Enter in
' the scan box or clicking the button, fetches again filtered by the scanned text; if nothing
' matches, it offers to add items manually. Selecting passes the highlighted row to the owner in a
' way that depends on the owner's form type and the product type. The dialog closes only when the
' owner reports its search as completed. The fetched dataset and its default view are shared by
' the fetching, binding and selecting code.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSelectingDispachedItems

#Region "--Variables--"
    Private miDealerID As Integer
    Private miProductID As Integer
    Private miProductClassID As Integer
    Private msProductName As String

    ''' <summary>
    ''' Default view of tblTrackableItem from the last fetch, or Nothing when that table is absent.
    ''' The grid is bound to it, and the selection is read back through its CurrencyManager.
    ''' </summary>
    Private mdvResult As DataView
    ''' <summary>
    ''' Becomes True only after the owner accepts a selection, just before closing, so Cancel or
    ''' closing the window leaves it False.
    ''' </summary>
    Private mbSearchCompleted As Boolean
    Private miProductTypeID As Integer
    Private miServiceProviderID As Integer
    ''' <summary>
    ''' Last dataset returned by the web service. It goes to the manual-add dialog, and it goes to
    ''' the owner as trackable detail when the chosen row has a negative TrackableItemID.
    ''' </summary>
    Private dsItems As DataSet
#End Region

#Region "--Properties--"

    Public ReadOnly Property SearchCompleted() As Boolean
        Get
            Return mbSearchCompleted
        End Get
    End Property

#End Region

    ''' <summary>
    ''' ProductClassID defaults to 0, which hides the Product column, and a DealerID of 0 shows the
    ''' Dealer column; both are read in CreateGridColumnStyle.
    ''' </summary>
    Public Sub New(ByVal ProductID As Integer, ByVal ProductName As String, ByVal DealerID As Integer, ByVal ProductTypeID As Integer, ByVal ServiceProviderID As Integer, Optional ByVal ProductClassID As Integer = 0)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miProductID = ProductID
        msProductName = ProductName
        miDealerID = DealerID
        miProductClassID = ProductClassID
        mbSearchCompleted = False
        miProductTypeID = ProductTypeID
        miServiceProviderID = ServiceProviderID
    End Sub

    Private Sub frmSelectingDispachedItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try

            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmProductTrackableSearch_Text"), "")
            lblProductName.Text = msProductName

            ' Columns are built first so that the styling and the binding apply to them.
            ' AutoGenerateColumns is off, so only these columns appear.
            CreateGridColumnStyle()
            mCommon.GridStyling(dgvDetail)
            ' Loading is True here, so an empty first result does not ask to add items manually.
            ListTrackableDetails(True)
            BindData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtScanItem_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScanItem.KeyUp
        If e.KeyCode <> Keys.Enter Then
            Exit Sub
        End If
        ' Nothing is passed as the event arguments because btnScan_Click never reads them.
        btnScan_Click(sender, Nothing)
    End Sub

    Private Sub btnScan_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnScan.Click
        Try
            ListTrackableDetails()
            BindData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            If mdvResult Is Nothing Then
                Exit Sub
            End If
            If mdvResult.Table.Rows.Count = 0 Then
                Exit Sub
            End If
            Dim oCurrencyMgr As CurrencyManager
            ' The grid is bound to the same view, so this manager's Current row is the row
            ' highlighted in the grid.
            oCurrencyMgr = CType(Me.BindingContext(mdvResult), CurrencyManager)
            If oCurrencyMgr Is Nothing Then
                Exit Sub
            End If
            If CType(oCurrencyMgr.Current, DataRowView) Is Nothing Then
                Exit Sub
            End If

            ' This local hides the field of the same name, so the chosen row's own ProductID is
            ' what goes to the owner.
            Dim miProductID As Integer = CInt(CType(oCurrencyMgr.Current, DataRowView).Item("ProductID"))
            ' For any other owner type neither branch runs, and the dialog marks the search
            ' completed and closes at once.
            If TypeOf SalestarOwner Is frmDealerConnectionRegistrationManually Then
                If miProductTypeID = PRODUCT_CLASS_ENUM.Handset Then

                    Dim Products() As Integer = New Integer(0) {miProductID}
                    ' Only when the row's TrackableItemID is negative does the owner also receive
                    ' the whole dataset.
                    If CType(oCurrencyMgr.Current, DataRowView).Row.Item("TrackableItemID") < 0 Then
                        CType(SalestarOwner, frmDealerConnectionRegistrationManually).HandsetTrackableDetail = dsItems
                    End If
                    ' GetSelectedProducts is a property that takes arguments and is assigned here;
                    ' the current row and a one-element product array go to the owner together.
                    CType(SalestarOwner, frmDealerConnectionRegistrationManually).GetSelectedProducts(-1, 1, -1, miServiceProviderID, miProductTypeID, 0, CType(oCurrencyMgr.Current, DataRowView).Row) = Products

                    ' If the owner did not complete its search, the dialog stays open so the user
                    ' can pick again.
                    If CType(SalestarOwner, frmDealerConnectionRegistrationManually).SeachCompleted = False Then
                        Exit Sub
                    End If
                ElseIf miProductTypeID = PRODUCT_CLASS_ENUM.Sim Then
                    ' For a SIM the dealer is set first, and if that fails nothing else is handed
                    ' to the owner.
                    If CType(SalestarOwner, frmDealerConnectionRegistrationManually).SetDealer(CType(oCurrencyMgr.Current, DataRowView).Row) = False Then
                        Exit Sub
                    End If
                    If CType(oCurrencyMgr.Current, DataRowView).Row.Item("TrackableItemID") < 0 Then
                        CType(SalestarOwner, frmDealerConnectionRegistrationManually).SimTrackableDetail = dsItems
                    End If
                    CType(SalestarOwner, frmDealerConnectionRegistrationManually).AddTrackableDetail(CType(oCurrencyMgr.Current, DataRowView).Row, miProductTypeID)
                    If CType(SalestarOwner, frmDealerConnectionRegistrationManually).SeachCompleted = False Then
                        Exit Sub
                    End If
                End If
            ElseIf TypeOf SalestarOwner Is frmDealerConnectionReturnOptions Then
                If miProductTypeID = PRODUCT_CLASS_ENUM.Handset Then
                    Dim Products() As Integer = New Integer(0) {miProductID}
                    If CType(oCurrencyMgr.Current, DataRowView).Row.Item("TrackableItemID") < 0 Then
                        CType(SalestarOwner, frmDealerConnectionReturnOptions).HandsetTrackableDetail = dsItems
                    End If
                    CType(SalestarOwner, frmDealerConnectionReturnOptions).GetSelectedProducts(CType(oCurrencyMgr.Current, DataRowView).Row) = Products

                    If CType(SalestarOwner, frmDealerConnectionReturnOptions).SeachCompleted = False Then
                        Exit Sub
                    End If
                ElseIf miProductTypeID = PRODUCT_CLASS_ENUM.Sim Then
                    If CType(oCurrencyMgr.Current, DataRowView).Row.Item("TrackableItemID") < 0 Then
                        CType(SalestarOwner, frmDealerConnectionReturnOptions).SimTrackableDetail = dsItems
                    End If
                    CType(SalestarOwner, frmDealerConnectionReturnOptions).AddTrackableDetail(CType(oCurrencyMgr.Current, DataRowView).Row, miProductTypeID)
                    If CType(SalestarOwner, frmDealerConnectionReturnOptions).SeachCompleted = False Then
                        Exit Sub
                    End If
                End If
            End If
            mbSearchCompleted = True
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Loading suppresses the not-found prompt. Errors are shown here and not rethrown, so the
    ''' caller goes on to BindData with whatever mdvResult then holds.
    ''' </summary>
    Private Sub ListTrackableDetails(Optional ByVal Loading As Boolean = False)

        Try
            ' The scanned text is trimmed before it is used as the filter, and the dealer code
            ' comes from the session.
            dsItems = oWS.DispatchedItemDetails(miProductID, miDealerID, 4, txtScanItem.Text.Trim, 0, 0, False, cSession.DealerCode)
            If Not dsItems.Tables("tblTrackableItem") Is Nothing Then
                If Not Loading Then
                    If dsItems.Tables("tblTrackableItem").Rows.Count = 0 Then
                        If mCommon.MsgBox(mCommon.GetResourceString("frmProductTrackableSearch_ItemFindFail"), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "salestar connect") = DialogResult.Yes Then
                            ' The view is taken from the dataset only after this dialog closes, so
                            ' it reflects whatever the dataset holds by then.
                            Dim oTrackableView As New frmAddTrackableItemsManually(miProductID, msProductName, txtScanItem.Text.Trim, dsItems)
                            oTrackableView.SalestarOwner = Me
                            oTrackableView.StartPosition = FormStartPosition.CenterScreen
                            oTrackableView.ShowDialog()
                            ' A form shown with ShowDialog is not disposed when it closes, so it
                            ' is disposed here.
                            oTrackableView.Dispose()
                        End If
                    End If

                End If
                mdvResult = dsItems.Tables("tblTrackableItem").DefaultView
            Else
                mdvResult = Nothing
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub BindData()
        Try
            ' The view is made read-only, which also keeps the grid from offering a new-row line.
            mdvResult.AllowNew = False
            mdvResult.AllowEdit = False
            mdvResult.AllowDelete = False
            dgvDetail.DataSource = mdvResult
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            dgvDetail.AutoGenerateColumns = False
            dgvDetail.EnableHeadersVisualStyles = False
            dgvDetail.RowHeadersVisible = True
            dgvDetail.MultiSelect = False
            dgvDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvDetail.Columns
                .Clear()
                ' Product appears only for a positive class ID, and Dealer only when no dealer was
                ' given. For example, class 0 with dealer 5 gives two columns: Trackable Item and
                ' Despatched Date.
                If miProductClassID > 0 Then .Add(mCommon.AddDataGridViewColumn("Product", "Product", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Trackable Item", "TrackableNumbers", 500, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                If miDealerID = 0 Then .Add(mCommon.AddDataGridViewColumn("Dealer", "Customer", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Dates are shown with the format string dd MMM yyyy.
                .Add(mCommon.AddDataGridViewColumn("Despatched Date", "DespatchDate", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd MMM yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
