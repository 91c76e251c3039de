' Code for the dealer return form. It exposes properties through which a caller hands the form a
' dealer, a sale customer, selected item rows and a return ID. Several setters have side effects:
' they update labels, disable the New and Open buttons, fill the grid and recount the quantity, or
' open a return. The helper functions fetch lookup lists from oWS for cSession.DealerCode and bind
' them to combo boxes or a grid column. Two of these helpers put a "<<Not Set>>" row with ID 0 at
' the top of the list.
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports callarel.mCommon

Partial Public Class frmDealerReturn
    Inherits frmBase

    Protected Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Protected Friend WithEvents tssbAction As System.Windows.Forms.ToolStripSplitButton

    ''' <summary>
    ''' Each open instance of this form keeps its own values for these fields.
    ''' </summary>
    Protected iSaleOrderDetailID As Integer = 0
    ''' <summary>
    ''' Backs both DealerReturnRef and SetDealerReturn, so either one changes the same ID.
    ''' </summary>
    Protected DealerReturnID As Integer = 0
    Protected strOrginFrom As String = ""

    ''' <summary>
    ''' Shared, so all open instances of the form share one value, unlike the fields above.
    ''' </summary>
    Protected Shared sNotes As String = ""

#Region "Properties"

    ''' <summary>
    ''' The body is empty, so this handler draws nothing.
    ''' </summary>
    Private Sub pnlHeaderMain_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs)

    End Sub

    ''' <summary>
    ''' Setting 0 stores the ID but leaves the label's text and visibility unchanged. A non-zero ID
    ''' looks up the name through getDealer and shows the link.
    ''' </summary>
    Public Property Dealer() As Integer
        Get
            Return iCustomerID
        End Get
        Set(ByVal value As Integer)
            iCustomerID = value
            If Not iCustomerID = 0 Then

                lnklblDealer.Text = getDealer(iCustomerID)
                lnklblDealer.Visible = True
            End If
        End Set
    End Property

    ''' <summary>
    ''' Returns the row that SaleCustomer last assigned, since that setter points drDealerDetails at
    ''' the same row as drSaleCustomer.
    ''' </summary>
    Public ReadOnly Property GetReturnDealer() As DataRow
        Get
            Return drDealerDetails
        End Get
    End Property

    ''' <summary>
    ''' Both fields are assigned before SetCustomer runs, because SetCustomer reads drSaleCustomer.
    ''' </summary>
    Public WriteOnly Property SaleCustomer() As DataRow
        Set(ByVal value As DataRow)
            drSaleCustomer = value
            drDealerDetails = drSaleCustomer
            SetCustomer()
        End Set
    End Property

    ''' <summary>
    ''' Only stores the flag and makes no change to the UI.
    ''' </summary>
    Public Property pDISPATMATCHMETHOD() As Boolean
        Get
            Return dispatchMethodSelected
        End Get
        Set(ByVal value As Boolean)
            dispatchMethodSelected = value
        End Set
    End Property

    Public Property OrginFrom() As String
        Get
            Return strOrginFrom
        End Get
        Set(ByVal value As String)
            strOrginFrom = value
        End Set
    End Property

    ''' <summary>
    ''' The setter replaces the array and passes it to AddDatatoGrid. It then recounts, so the
    ''' quantity label is computed after the grid update.
    ''' </summary>
    Public Property SelectedItems() As DataRow()
        Get
            Return drSelectedItem
        End Get
        Set(ByVal value As DataRow())
            drSelectedItem = value
            AddDatatoGrid(drSelectedItem)

            SetSelectedQty()
        End Set
    End Property

    Public Property IsTrackable() As Boolean
        Get
            Return ISTackableFordealerReturn
        End Get
        Set(ByVal value As Boolean)

            ISTackableFordealerReturn = value
        End Set
    End Property

    Public Property DealerReturnRef() As Integer
        Get
            Return DealerReturnID
        End Get
        Set(ByVal value As Integer)
            DealerReturnID = value
        End Set
    End Property
    Public Property SaleOrderDetailID() As Integer
        Get
            Return iSaleOrderDetailID
        End Get
        Set(ByVal value As Integer)
            iSaleOrderDetailID = value
        End Set
    End Property

    Public Property Note() As String
        Get
            Return sNote
        End Get
        Set(ByVal value As String)
            sNote = value
        End Set
    End Property

    Public Property TrackableNumber() As String
        Get
            Return strTrackableNumberReturn
        End Get
        Set(ByVal value As String)
            strTrackableNumberReturn = value
        End Set
    End Property

    Public Property ReturnStatus() As String
        Get
            Return strReturnStatusDealerReturn
        End Get
        Set(ByVal value As String)
            strReturnStatusDealerReturn = value
        End Set
    End Property

    Public Property SearchItemID() As String
        Get
            Return strSearchItemIDDealerReturn
        End Get
        Set(ByVal value As String)
            strSearchItemIDDealerReturn = value
        End Set
    End Property


	Public Property SelectedRANumber() As String
		Get
			Return strSelectedRANumber
		End Get
		Set(ByVal value As String)
			strSelectedRANumber = value
		End Set
	End Property

	''' <summary>
	''' This writes the same field as DealerReturnRef. The ID must be stored before
	''' OpenReturn is called.
	''' </summary>
	Public WriteOnly Property SetDealerReturn() As Integer
		Set(ByVal value As Integer)
			DealerReturnID = value
			OpenReturn(False)
		End Set
	End Property

	Public Property OpenDealerReturn() As Boolean
		Get
			Return mbOpenDealerReturn
		End Get
		Set(ByVal value As Boolean)
			mbOpenDealerReturn = value
		End Set
	End Property
#End Region

#Region "Functions"

	''' <summary>
	''' Sums Quantity over the live rows of tblDealerReturnDetail. For example, rows with 2, DBNull
	''' and 3, plus a deleted row of 5, give 5. If the dataset or the table is missing, the label is
	''' blanked instead.
	''' </summary>
	Private Sub SetSelectedQty()
		Try
			Dim intCount As Integer = 0
			If mDealerReturn Is Nothing OrElse mDealerReturn.Tables("tblDealerReturnDetail") Is Nothing Then
				lblSelectedQty.Text = String.Empty
				Exit Sub
			End If
			For Each oDataRow As DataRow In mDealerReturn.Tables("tblDealerReturnDetail").Rows
				' Deleted rows are skipped because reading the current value of a deleted DataRow
				' throws.
				If Not (oDataRow.RowState = DataRowState.Deleted OrElse oDataRow.RowState = DataRowState.Detached) Then
					' IIf evaluates both branches, so Quantity is read even when it is null, but
					' only the chosen value is added.
					intCount += IIf(IsDBNull(oDataRow("Quantity")), 0, oDataRow("Quantity"))
				End If
			Next
			lblSelectedQty.Text = intCount
		Catch ex As Exception
			Throw ex
		End Try
	End Sub
	''' <summary>
	''' If the InvoiceQuantity column already exists, Add throws and the empty Catch swallows it.
	''' The Finally loop runs in either case.
	''' </summary>
	Private Sub AddCol(ByVal dt As DataTable)
		Try

			dt.Columns.Add("InvoiceQuantity")

		Catch ex As Exception
		Finally
			' CurrentRows excludes deleted rows, so only rows with current values are assigned.
			For Each Dr As DataRow In dt.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
				Dr("InvoiceQuantity") = Dr("InvoiceQuantity")
			Next
		End Try
	End Sub

	''' <summary>
	''' A null row does nothing. Because exceptions are swallowed, a failure partway keeps the
	''' earlier assignments. For example, a missing OrganisationName column leaves iCustomerID set
	''' while the buttons stay enabled.
	''' </summary>
	Private Sub SetCustomer()


		If drSaleCustomer Is Nothing Then


		Else

			Try
				iCustomerID = drSaleCustomer("CustomerID")
				' Appending "" turns a DBNull name into an empty string instead of failing.
				lnklblDealer.Text = drSaleCustomer("OrganisationName") & ""
				lblDealerReturnStatus.Text = mCommon.mstrIncompleteText
				btnNew.Enabled = False
				btnOpen.Enabled = False
			Catch ex As Exception
			End Try
		End If
	End Sub
	''' <summary>
	''' Clears only drSaleCustomer, so drDealerDetails still refers to the same row.
	''' </summary>
	Private Sub disposeobjects()

		drSaleCustomer = Nothing

	End Sub

	Private Sub ListDealer()

	End Sub

	''' <summary>
	''' DisplayMember and ValueMember are set before DataSource so the binding uses them at once.
	''' SelectedIndex = 0 selects the first method, and it throws if the list comes back empty.
	''' </summary>
	Private Function ListDespatchMethod()

        Dim dsDespatchMethod As DataSet = oWS.DespatchMethodList(0, cSession.DealerCode)
        Dim ocmbDespatchMehod = cmbDespatchMethod
		With ocmbDespatchMehod
			.DisplayMember = "Name"
			.ValueMember = "DispatchMethodID"
			.DataSource = dsDespatchMethod.Tables(0)
			.SelectedIndex = 0
		End With
	End Function

	''' <summary>
	''' Binds the table named tblCourier and leaves the selection to the combo box's default.
	''' </summary>
	Private Function ListCourier()
        Dim dsCourier As DataSet = oWS.ListCouriers(cSession.DealerCode)
        Dim ocmbCouriers = cmbCourier
		With ocmbCouriers
			.DisplayMember = "Name"
			.ValueMember = "SupplierID"
			.DataSource = dsCourier.Tables("tblCourier")
		End With

	End Function

	''' <summary>
	''' Errors are shown in a message box rather than rethrown, so the ddlAuthorise column may be
	''' left unbound.
	''' </summary>
	Private Function ListDealerReturnDetailStatus()
		Try
            Dim dsDisputeReason As DataSet = oWS.ListDealerReturnDetailStatus(cSession.DealerCode)
			Dim gdcmbboxCol As DataGridViewComboBoxColumn = dgvAuthorize.Columns("ddlAuthorise")

			With gdcmbboxCol
				.DataSource = dsDisputeReason.Tables(0)
				.DisplayMember = "Name"
				.ValueMember = "DealerReturnDetailStatusID"
			End With

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
		End Try
	End Function
	''' <summary>
	''' On failure this shows the message and returns Nothing, because no Return is reached.
	''' </summary>
	Private Function ListDealerReturnStatus() As DataSet
		Try
			Return oWS.ListDealerReturnStatus(cSession.DealerCode)

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
		End Try
	End Function

	''' <summary>
	''' Fills the two combo boxes in order. Neither call catches errors, so a failure in
	''' ListDespatchMethod skips ListCourier.
	''' </summary>
	Private Sub BindData()
        ListDespatchMethod()
        ListCourier()
    End Sub

	''' <summary>
	''' Passes 0 for both leading arguments and keeps the result in a form-level dataset.
	''' </summary>
	Private Function DealerReturnDetailList()

        dsDealerReturnDelailList = oWS.ListDealerReturnDetail(0, 0, cSession.DealerCode)
	End Function

	Private Function DealerReturnList()
        dsDealerReturnList = oWS.ListDealerReturn(0, cSession.DealerCode)
	End Function

	''' <summary>
	''' Inserting at index 0 makes the ID 0 "&lt;&lt;Not Set&gt;&gt;" row first in the unsorted
	''' DefaultView. For example, three statuses from the service become a four-row view. Returns
	''' Nothing if the call fails.
	''' </summary>
	Private Function DealerReturnDetailStatusList() As DataView
		Try
            Dim dsDealerReturnStatusList As DataSet = oWS.ListDealerReturnDetailStatus(cSession.DealerCode)


			Dim drDealerReturnStatus As DataRow = dsDealerReturnStatusList.Tables(0).NewRow
            drDealerReturnStatus("DealerReturnDetailStatusID") = 0
            drDealerReturnStatus("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
			dsDealerReturnStatusList.Tables(0).Rows.InsertAt(drDealerReturnStatus, 0)
            Return dsDealerReturnStatusList.Tables(0).DefaultView
		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
		End Try
    End Function

	''' <summary>
	''' Follows the same pattern as DealerReturnDetailStatusList, using ReturnReasonID and
	''' ReturnReason as the column names.
	''' </summary>
	Private Function ReturnReasonList() As DataView
		Try
            Dim dsReturnReasonList As DataSet = oWS.ReturnReasonList(0, cSession.DealerCode)


			Dim drReturnReason As DataRow = dsReturnReasonList.Tables(0).NewRow
            drReturnReason("ReturnReasonID") = 0
            drReturnReason("ReturnReason") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
			dsReturnReasonList.Tables(0).Rows.InsertAt(drReturnReason, 0)
            Return dsReturnReasonList.Tables(0).DefaultView

		Catch ex As Exception
			MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
		End Try

	End Function


#End Region


End Class
