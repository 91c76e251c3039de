' Loads a supplier return into the form and copies the form back into the same DataSet for saving.
' BindMasterData either fills header controls from the first tblSupplierReturn row or sets
' defaults for a new return. BindProductGrid shows the tblSupplierReturnItem rows through a
' filtered view in a read-only grid. GetEmployeeFullName and GetReturnSite turn IDs into names
' through key lookups in mdsLookups. ValidateInputs gates AssignMasterData, which writes the
' header row and links item rows to detail rows. Option Compare Text makes string comparisons
' here, including the Select Case on column names, ignore case.
Option Compare Text

Imports Calritro.View
Imports Calritro.View.Common.cSession
Imports callarel.calritrotheme

Imports Microsoft.Office
Imports Calritro.Report.ReportDataSource
Imports Calritro.Reports
Imports Calritro.Utility.ControlFunctions
Imports Calritro.View.Common
Imports Calritro.View.Common.General
Imports Calritro.View.UserControls
Imports callarel.core
Imports callarel.DataUtility
Imports callarel.ExportTools
Imports callarel.frmBase
Imports callarel.mCommon

Imports Calritro.Pdfgenarator

Partial Public Class frmSupplierReturnNote
  Inherits frmBase

#Region "Bindings"

  ''' <summary>
  ''' Bind product list to dgvdetails
  ''' </summary>
  ''' <remarks></remarks>
  Private Function BindProductGrid()
    Try
      Call mCommon.GridStyling(Me.dgvDetails)
      dgvDetails.AllowUserToAddRows = False
      dgvDetails.AllowUserToDeleteRows = False
      ' Only designer-defined columns appear; the loop below matches them by name and configures
      ' each one.
      dgvDetails.AutoGenerateColumns = False
      ' Rows with a zero, negative or null Quantity are hidden. The view reads the live table, so
      ' a row drops out of the grid once its quantity becomes 0. CurrentRows leaves out deleted
      ' rows.
      mdvProductList = New DataView(mdsMain.Tables("tblSupplierReturnItem"), "Quantity > 0", "", DataViewRowState.CurrentRows)
      dgvDetails.DataSource = mdvProductList
      dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect
      ' Making the whole grid read-only also covers columns below that do not set ReadOnly
      ' themselves.
      Me.dgvDetails.ReadOnly = True
      dgvDetails.MultiSelect = False
      For Each col As DataGridViewColumn In dgvDetails.Columns
        Select Case col.Name
          Case "Quantity"
            col.DataPropertyName = "Quantity"
            col.HeaderText = "Return Qty"
            col.Width = 55
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col.ReadOnly = True
          Case "InvoiceNo"
            col.Width = 90
            col.DataPropertyName = "SupplierInvoiceNumber"
            col.HeaderText = "Invoice No."
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.ReadOnly = True
          Case "ProductCode"
            col.Width = 120
            col.DataPropertyName = "ProductCode"
            col.HeaderText = "Product Code"
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.ReadOnly = True
          Case "SupplierProductCode"
            col.DataPropertyName = "SupplierProductCode"
            col.HeaderText = "Supplier Product Code"
            col.Width = 150
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            ' This column is bound but hidden, so its value stays available without being shown.
            col.Visible = False

          Case "Description"
            col.DataPropertyName = "ProductName"
            col.HeaderText = "Product Name"
            col.Width = 190
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
            col.ReadOnly = True
          Case "ProductPrice"
            ' The designer column must be a DataGridViewTextBoxColumn; otherwise DirectCast throws
            ' and the Catch ends the loop, leaving later columns unconfigured.
            Dim oTextBoxColumn = DirectCast(col, DataGridViewTextBoxColumn)
            oTextBoxColumn.Width = 70
            oTextBoxColumn.HeaderText = "Product Price"
            oTextBoxColumn.DataPropertyName = "ProductPrice"
            oTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            ' The session currency symbol is placed in front of the number pattern, so with "$" a
            ' value of 12.5 shows as "$12.50" and 0.5 shows as "$0.50".
            oTextBoxColumn.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
          Case "Total"
            Dim oTextBoxColumn = DirectCast(col, DataGridViewTextBoxColumn)
            oTextBoxColumn.Width = 80
            oTextBoxColumn.HeaderText = "Total"
            oTextBoxColumn.DataPropertyName = "Total"
            oTextBoxColumn.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            oTextBoxColumn.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight

          Case "ITrackableDetails"
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.DataPropertyName = "TrackableDetails"
            col.HeaderText = "Trackable Item Details"
            col.Width = 170

            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
          Case "IGoodReceivedDate"
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.DataPropertyName = "DateReceived"
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col.DefaultCellStyle.Format = "dd/MMM/yyyy"
            col.HeaderText = "Goods Received Date"
            col.Width = 80
          Case "ISupplierReturnPolicy"
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.DataPropertyName = "SupplierReturnPolicy"
            col.HeaderText = "Supplier Return Policy"
            col.Width = 90
          Case "IStockAge"

            col.DataPropertyName = "StockAge"
            col.HeaderCell.Style.WrapMode = DataGridViewTriState.True
            col.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleCenter
            col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
            col.HeaderText = "Stock Age (Days)"
            col.Width = 60
          ' Any column not named above is hidden, so a new designer column needs its own Case to
          ' become visible.
          Case Else
            col.Visible = False
        End Select
      Next
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Function

  ''' <summary>
  ''' Bind Master data to the form
  ''' </summary>
  ''' <param name="ds">DataSet to be bind</param>
  ''' <remarks></remarks>
  Protected Sub BindMasterData(ByVal ds As DataSet)
    Try
      Dim drMaster As DataRow
      ' No header row means a new return. Defaults are filled in, and the supplier combo stays
      ' editable only in this case.
      If ds.Tables("tblSupplierReturn").Rows.Count = 0 Then
        Me.cmbSupplier.Enabled = True

        Me.lblReturnSite.Text = Me.GetReturnSite(cSession.LogedInSiteID)

        ' miSupplierID may already be set before binding; if it is positive, that supplier is
        ' preselected.
        If miSupplierID > 0 Then
          Me.cmbSupplier.SelectedValue = miSupplierID
        Else
          Me.cmbSupplier.SelectedIndex = -1
        End If

        Me.dtpOrderDate.Value = Today()

        Me.lblSRNReference.Text = mCommon.GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, mCommon.ReferenceType.SupplierReturnNote)

        Me.lblEmployee.Text = GetEmployeeFullName(cSession.LogedInEmployeeID)

      Else
        ' An existing return keeps its supplier, so the combo is locked.
        Me.cmbSupplier.Enabled = False

        drMaster = ds.Tables("tblSupplierReturn").Rows(0)
        Me.miSupplierReturnID = drMaster("SupplierReturnID")
        OrderStatusTypeID = drMaster("SupplierReturnStatusID")

        ' miStatus and OrderStatusTypeID hold the same status. SetStatusDisplay runs only after
        ' both are set.
        Me.miStatus = OrderStatusTypeID

        Me.SetStatusDisplay()

        ' A null ReturnSiteID falls back to site ID 1. GetReturnSite needs that ID to exist in
        ' tblSite.
        Me.lblReturnSite.Text = Me.GetReturnSite(IIf(IsDBNull(drMaster("ReturnSiteID")), 1, drMaster("ReturnSiteID")))
        Me.lblSRNReference.Text = IIf(IsDBNull(drMaster("Reference")), "", drMaster("Reference"))

        ' For a null date, only the picker's Text is cleared and its Value is not set.
        If IsDBNull(drMaster("Date")) = True Then
          Me.dtpOrderDate.Text = ""
        Else
          Me.dtpOrderDate.Value = drMaster("Date")
        End If

        Me.miSupplierID = drMaster("SupplierID")
        If Me.miSupplierID > 0 Then
          Me.cmbSupplier.SelectedValue = Me.miSupplierID
        Else
          Me.cmbSupplier.SelectedIndex = -1
        End If
        If Not IsDBNull(drMaster("CourierName")) Then
          Me.txtCourier.Text = drMaster("CourierName")
        Else
          Me.txtCourier.Text = ""
        End If

        Me.txtCourierTrackingNos.Text = IIf(IsDBNull(drMaster("CourierTrackingNumber")), "", drMaster("CourierTrackingNumber"))
        Me.txtNote.Text = IIf(IsDBNull(drMaster("Note")), "", drMaster("Note"))
        ' The If operator is used rather than IIf so that GetEmployeeFullName is called only when
        ' the ID is not null. IIf evaluates both branches.
        Me.lblEmployee.Text = If(IsDBNull(drMaster("CreatedEmployeeID")), "", GetEmployeeFullName(drMaster("CreatedEmployeeID")))
        If IsDBNull(drMaster("TotalValue")) = True Then
          Me.lblTotalValue.Text = cSession.CurrencySymbol & "0.00"
        Else
          ' Decimal.Round uses banker's rounding, so 12.345 shows as 12.34 and 12.355 shows as
          ' 12.36.
          Me.lblTotalValue.Text = cSession.CurrencySymbol & Decimal.Round(CDec(drMaster("TotalValue")), 2)
        End If

        If Not IsDBNull(drMaster("SupplierAuthorisationReference")) Then
          Me.txtSupAuthorisationCode.Text = drMaster("SupplierAuthorisationReference")
        Else
          Me.txtSupAuthorisationCode.Text = ""
        End If
        ' A null or non-positive SendMethod clears the selection rather than selecting a value.
        If IsDBNull(drMaster("SendMethod")) Then
          Me.cmbSendMethod.SelectedIndex = -1
        Else
          If drMaster("SendMethod") > 0 Then
            Me.cmbSendMethod.SelectedValue = drMaster("SendMethod")
          Else
            Me.cmbSendMethod.SelectedIndex = -1
          End If

        End If


        If IsDBNull(drMaster("DeliveryCost")) Then
          Me.txtDeliveryCost.Text = ""
        Else
          Me.txtDeliveryCost.Text = Decimal.Round(CDec(drMaster("DeliveryCost")), 2)
        End If

        Me.txtAuthorizedBy.Text = IIf(IsDBNull(drMaster("AuthorizedBy")), "", drMaster("AuthorizedBy"))
        ' A null AuthorizedDate leaves the picker at whatever value it already had.
        If Not IsDBNull(drMaster("AuthorizedDate")) Then
          Me.dtpAuthorizedDate.Value = drMaster("AuthorizedDate")
        End If

        ' bComplete chooses between the complete and incomplete texts. A Completed status then
        ' overrides that choice with mstrConcelText.
        Me.lblSRNStatus.Text = IIf(CBool(drMaster("bComplete")), mstrCompleteText, mstrIncompleteText)
        If OrderStatusTypeID = ReturningStaus.Completed Then
          Me.lblSRNStatus.Text = mstrConcelText
        End If
        bIsCompleted = CBool(drMaster("bComplete"))
      End If
    Catch ex As Exception
      ' A failure here leaves the controls set before it in place and skips the rest.
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub

  ''' <summary>
  ''' Bind detail data to the form
  ''' </summary>
  ''' <param name="ds">DataSet to be bind</param>
  ''' <remarks></remarks>
  Protected Sub BindDetailData(ByVal ds As DataSet)
    Dim dtDetail As DataTable = ds.Tables("tblSupplierReturnDetail")
    Try
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
  End Sub


#End Region

#Region "Look Ups"


  ''' <summary>
  ''' Returns employee full name
  ''' </summary>
  ''' <param name="EmployeeID">EmployeeID to get fullname</param>
  ''' <returns>string of first and lastname of Employee</returns>
  ''' <remarks></remarks>
  Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
    Dim drFind As DataRow
    ' Rows.Find needs a primary key on tblEmployee. With no matching row it returns Nothing and
    ' the field access below throws, so callers must pass an ID that exists.
    drFind = mdsLookups.Tables("tblEmployee").Rows.Find(EmployeeID)
    ' Joins first and last names, e.g. "Ann" and "Lee" give "Ann Lee". A null first name gives
    ' "Lee", and a null last name gives "Ann " with a trailing space.
    Return IIf(IsDBNull(drFind("FirstName")), "", drFind("FirstName") & " ") & IIf(IsDBNull(drFind("LastName")), "", drFind("LastName"))
  End Function


  ''' <summary>
  ''' Returns Site Name of given SiteID
  ''' </summary>
  ''' <param name="SiteID">Given SiteID</param>
  ''' <returns>Site Name of given SiteID</returns>
  ''' <remarks></remarks>
  Public Function GetReturnSite(ByVal SiteID As Integer) As String
    Dim drFind As DataRow
    ' Same key lookup rule as above, against tblSite. A null Name gives an empty string.
    drFind = mdsLookups.Tables("tblSite").Rows.Find(SiteID)
    Return IIf(IsDBNull(drFind("Name")), "", drFind("Name"))
  End Function


#End Region

#Region "Validations"

  ''' <summary>
  ''' validate form input
  ''' </summary>
  ''' <returns></returns>
  ''' <remarks></remarks>
  Protected Function ValidateInputs() As Boolean
    Dim decTotal As Decimal
    ' SelectedIndex -1 means no supplier is chosen, and that blocks the save.
    If Me.cmbSupplier.SelectedIndex <= -1 Then
      MessageBox.Show("Please select a supplier.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return False
    End If
    ' An empty total label skips the total checks. Otherwise the currency symbol is removed before
    ' parsing, so "$12.50" parses to 12.50.
    If lblTotalValue.Text.Length > 0 Then
      If Not Decimal.TryParse(Me.lblTotalValue.Text.Replace(Calritro.View.Common.cSession.CurrencySymbol, ""), decTotal) Then
        mCommon.MsgBox("This total value is not supported by the system.", MsgBoxStyle.Exclamation, "calritro connect")
        Return False
      Else
        ' The parsed total must also pass DBLengthRestrictionPass; a False result stops validation
        ' without a message here.
        If Not mCommon.DBLengthRestrictionPass(decTotal, True) Then
          Return False
        End If
      End If
    End If

    ' Product checks run last, only after the header checks pass.
    If Not ValidateSelectedProducts() Then
      Return False
    End If

    Return True
  End Function

#End Region

#Region "Assignments"


  ''' <summary>
  ''' Assign Master data for insert/update
  ''' </summary>
  ''' <param name="ds">Dataset to update</param>
  ''' <remarks></remarks>
  Protected Sub AssignMasterData(ByRef ds As DataSet)
    Try
      Dim blDataLoadedIsNew As Boolean
      Dim drAdd As DataRow
      ' The return counts as new only when there is no SupplierReturnID and no header row. Either
      ' one makes this an update of row 0.
      blDataLoadedIsNew = If(Me.miSupplierReturnID >= 1 OrElse ds.Tables("tblSupplierReturn").Rows.Count >= 1, False, True)
      If blDataLoadedIsNew Then

        drAdd = ds.Tables("tblSupplierReturn").NewRow()
        ' A new return created with status 3 keeps that status and is marked complete. Any other
        ' status starts as 1 and is not complete.
        If OrderStatusTypeID = 3 Then
          drAdd("SupplierReturnStatusID") = OrderStatusTypeID
          drAdd("bComplete") = 1
        Else
          drAdd("SupplierReturnStatusID") = 1
          drAdd("bComplete") = 0
        End If

        drAdd("EmployeeID") = cSession.LogedInEmployeeID
        drAdd("CreatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
        ds.Tables("tblSupplierReturn").Rows.Add(drAdd)
      Else
        drAdd = ds.Tables("tblSupplierReturn").Rows(0)
        ' New_Return_Start is stored as Started; every other status is copied unchanged.
        drAdd("SupplierReturnStatusID") = IIf(OrderStatusTypeID = ReturningStaus.New_Return_Start, ReturningStaus.Started, OrderStatusTypeID)

        ' bComplete is only ever set to 1 here. An update never resets it to 0.
        If drAdd("SupplierReturnStatusID") = ReturningStaus.Finalised Then
          drAdd("bComplete") = 1
        End If

        drAdd("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
      End If
      ' The return site is overwritten with the logged-in site on every save, for new and existing
      ' returns alike.
      drAdd("ReturnSiteID") = cSession.LogedInSiteID
      ' A supplier value of 0 or less is stored as DBNull. IIf evaluates both branches before
      ' choosing one.
      drAdd("SupplierID") = IIf(Me.cmbSupplier.SelectedValue > 0, Me.cmbSupplier.SelectedValue, DBNull.Value)
      drAdd("CourierName") = Me.txtCourier.Text
      drAdd("CourierTrackingNumber") = Me.txtCourierTrackingNos.Text
      drAdd("Reference") = IIf(Me.lblSRNReference.Text <> "", Me.lblSRNReference.Text, DBNull.Value)
      drAdd("Date") = Me.dtpOrderDate.Value
      drAdd("Note") = Me.txtNote.Text
      drAdd("TotalValue") = Me.txtTotalAmount.Text
      drAdd("SendMethod") = IIf(Me.cmbSendMethod.SelectedValue > 0, Me.cmbSendMethod.SelectedValue, DBNull.Value)
      drAdd("AuthorizedBy") = Me.txtAuthorizedBy.Text.Trim()
      ' AuthorizedDate is always written from the picker, even when no authorisation was entered.
      drAdd("AuthorizedDate") = Me.dtpAuthorizedDate.Value
      ' A blank or whitespace-only delivery cost is stored as DBNull rather than an empty string.
      drAdd("DeliveryCost") = IIf(Me.txtDeliveryCost.Text.Trim() = "", DBNull.Value, Me.txtDeliveryCost.Text)
      drAdd("SupplierAuthorisationReference") = Me.txtSupAuthorisationCode.Text
      ' Links item rows to existing detail rows. An item whose SupplierReturnDetailID (null counts
      ' as 0) matches no detail row takes the ID of the first detail row with the same ProductID.
      ' For example, an item for product 42 with no detail ID gets ID 7 if detail row 7 holds
      ' product 42.
      For Each drD As DataRow In ds.Tables("tblSupplierReturnItem").Rows
        ' Fields of a deleted row cannot be read, so deleted item rows are skipped.
        If drD.RowState <> DataRowState.Deleted Then
          Dim intSupplierReturnDetailID As Integer = IIf(IsDBNull(drD("SupplierReturnDetailID")), 0, drD("SupplierReturnDetailID"))
          If ds.Tables("tblSupplierReturnDetail").Select("SupplierReturnDetailID=" & intSupplierReturnDetailID).Length <= 0 Then
            Dim intProductID As Integer = IIf(IsDBNull(drD("ProductID")), 0, drD("ProductID"))
            If ds.Tables("tblSupplierReturnDetail").Select("ProductID=" & intProductID).Length > 0 Then
              Dim intDeletedDetailID As Integer = ds.Tables("tblSupplierReturnDetail").Select("ProductID=" & intProductID)(0)("SupplierReturnDetailID")
              drD("SupplierReturnDetailID") = intDeletedDetailID
            End If
          End If
        End If
      Next
    Catch ex As Exception
      ' The exception is rethrown to the caller. Any values written to ds before the failure stay
      ' there.
      Throw
    End Try
  End Sub

#End Region

#Region "Update Return"


#End Region


End Class
