' Lets the user map each supplier product code to one of the trackable received products, then
' saves those mappings through the service. On load, LoadDataSet builds a product lookup with a
' "Not Set" entry at ID 0. It also builds a product-supplier table with one new row per non-blank
' supplier code, pre-mapped when a received product already carries that code. CreateGridStyle
' then binds the grid to both. Product edits are checked so one product is not mapped twice.
' Saving writes the chosen codes back onto the received products and sends the mapped rows.
Option Compare Text
Imports Calritro.View.Common
Public Class frmChangeSupplierDetail
    Private mdsReceivedProducts As DataSet
    Private mdsSupplierProductCodes As DataSet
    Private mdsProductSupplier As DataSet
    Private mdslookups As DataSet
    ''' <summary>
    ''' Stamped into the SupplierID of every row LoadDataSet creates, so iSupplierID must be set
    ''' before the form loads; otherwise it stays 0.
    ''' </summary>
    Private miSupplierID As Integer
    Property iSupplierID()
        Get
        End Get
        Set(ByVal Value)
            miSupplierID = Value
        End Set
    End Property
    ''' <summary>
    ''' The received products dataset is kept as the same object, so codes written by
    ''' SetProductSupplierCode show up in the caller's dataset. Supplier codes are read from the
    ''' first column of the first table of dsSupplierProductCodes.
    ''' </summary>
    Public Sub New(ByRef dsReceivedProducts As DataSet, ByVal dsSupplierProductCodes As DataSet)
        InitializeComponent()
        mdsReceivedProducts = dsReceivedProducts
        mdsSupplierProductCodes = dsSupplierProductCodes
    End Sub

    ''' <summary>
    ''' Needs LoadDataSet to have run first, because the product column's list comes from mdslookups
    ''' and the grid rows come from mdsProductSupplier.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(dgvSupplierDetails)
            dgvSupplierDetails.AllowUserToAddRows = False
            dgvSupplierDetails.AllowUserToDeleteRows = False
            dgvSupplierDetails.AutoGenerateColumns = False
            dgvSupplierDetails.MultiSelect = False
            dgvSupplierDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvSupplierDetails.AllowUserToResizeColumns = True
            dgvSupplierDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvSupplierDetails.AllowUserToResizeRows = False
            dgvSupplierDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
            dgvSupplierDetails.RowHeadersWidth = 22
            With dgvSupplierDetails.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 200, DataGridViewContentAlignment.MiddleLeft, True))
                ' The combo shows ProductNameWithCode but stores ProductID, so choosing a product
                ' writes its ID into the bound row.
                .Add(mCommon.AddDataGridViewColumn("Product Name", "ProductID", 300, DataGridViewContentAlignment.MiddleLeft, _
                   , mCommon.GridColumnType.ComboColumn, , , mdslookups.Tables("tblProductList").DefaultView, "ProductNameWithCode", "ProductID", DataGridViewColumnSortMode.NotSortable))

            End With
            ' Binding to the table's DefaultView makes grid edits land directly in
            ' tblProductSupplier, which Validate and the save read.
            dgvSupplierDetails.DataSource = mdsProductSupplier.Tables("tblProductSupplier").DefaultView
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub LoadDataSet()
        Try
            mdslookups = New DataSet
            ' Copies only the trackable products into a separate lookup table, leaving the
            ' received products table unchanged.
            mdslookups.Merge(mdsReceivedProducts.Tables("tblProductList").Select("bTrackable=true"))

            Dim drEntry As DataRow
            Dim drProductSupplier As DataRow
            Dim iProductID As Integer
            ' A placeholder with ProductID 0 sits at the top of the list, giving unmapped codes a
            ' value to show; every later check treats 0 as unmapped.
            drEntry = mdslookups.Tables("tblProductList").NewRow
            drEntry("ProductID") = 0
            drEntry("ProductName") = TranslateText("<<Not Set>>")
            mdslookups.Tables("tblProductList").Rows.InsertAt(drEntry, 0)

            ' The column is added only when missing. It is then filled, so ProductCode "A12" with
            ' ProductName "Bolt" gives "A12 - Bolt", while the placeholder shows just its name.
            If mdslookups.Tables("tblProductList").Columns.IndexOf("ProductNameWithCode") < 0 Then mdslookups.Tables("tblProductList").Columns.Add("ProductNameWithCode", Type.GetType("System.String"))
            For Each drProductNamewithCode As DataRow In mdslookups.Tables("tblProductList").Select
                If drProductNamewithCode("ProductID") = 0 Then
                    drProductNamewithCode("ProductNameWithCode") = drProductNamewithCode("ProductName") & ""
                Else
                    drProductNamewithCode("ProductNameWithCode") = drProductNamewithCode("ProductCode") & " - " & drProductNamewithCode("ProductName") & ""
                End If
            Next
            mdsProductSupplier = New DataSet
            ' Starts from the service's existing product-supplier rows for this dealer; the
            ' received codes are appended after them.
            mdsProductSupplier.Merge(oWS.ProductSupplierList(-1, cSession.DealerCode))
            ' Blank codes are skipped. For any other code, the first received product whose
            ' SupplierProductCode matches supplies the ProductID; with no match the row keeps 0
            ' ("Not Set").
            For Each drSupplierCode As DataRow In mdsSupplierProductCodes.Tables(0).Rows
                iProductID = 0
                If IsDBNull(drSupplierCode(0) & "") OrElse CStr(drSupplierCode(0) & "") = "" Then
                Else
                    ' Single quotes are doubled so a code such as O'Brien does not break the
                    ' Select filter expression.
                    If mdsReceivedProducts.Tables("tblProductList").Select("SupplierProductCode='" & CStr(drSupplierCode(0)).Replace("'", "''") & "'").Length > 0 Then
                        iProductID = mdsReceivedProducts.Tables("tblProductList").Select("SupplierProductCode='" & CStr(drSupplierCode(0)).Replace("'", "''") & "'")(0)("ProductID")
                    End If

                    drProductSupplier = mdsProductSupplier.Tables("tblProductSupplier").NewRow
                    drProductSupplier("ProductID") = iProductID
                    drProductSupplier("SupplierID") = miSupplierID
                    drProductSupplier("CountryID") = cSession.LogedInCountryID
                    drProductSupplier("SupplierProductCode") = CStr(drSupplierCode(0) & "")
                    drProductSupplier("bActive") = 1
                    drProductSupplier("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    mdsProductSupplier.Tables("tblProductSupplier").Rows.Add(drProductSupplier)
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns False and tells the user when no row has a nonzero ProductID; ISNULL counts a null
    ''' ProductID as 0.
    ''' </summary>
    Private Function Validate() As Boolean
        Try
            Validate = True
            If mdsProductSupplier.Tables("tblProductSupplier").Select("ISNULL(ProductID,0)<>0").Length = 0 Then
                MessageBox.Show("At least one product should be mapped for save.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' For each trackable received product, copies the SupplierProductCode of the first
    ''' product-supplier row mapped to its ProductID. Products with no mapped row keep their current
    ''' code.
    ''' </summary>
    Private Sub SetProductSupplierCode()
        Try
            Dim drProductSupplier As DataRow
            For Each drRow As DataRow In mdsReceivedProducts.Tables("tblProductList").Select("bTrackable = True")
                If mdsProductSupplier.Tables("tblProductSupplier").Select("ProductID=" & drRow("ProductID")).Length > 0 Then
                    drProductSupplier = mdsProductSupplier.Tables("tblProductSupplier").Select("ProductID=" & drRow("ProductID"))(0)
                    drRow("SupplierProductCode") = drProductSupplier("SupplierProductCode")
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmChangeSupplierDetail_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Order matters: the grid's columns and data source need the datasets built here.
            LoadDataSet()
            CreateGridStyle()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rejects a product already chosen for another code by counting rows in tblProductSupplier
    ''' that hold the same ProductID.
    ''' </summary>
    Private Sub dgvSupplierDetails_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvSupplierDetails.CellValueChanged
        Try
            If dgvSupplierDetails.Columns(e.ColumnIndex).Name = "ProductID" Then
                Dim cboCell As DataGridViewComboBoxCell = dgvSupplierDetails.Item(e.ColumnIndex, e.RowIndex)
                Dim iCnt As Integer = 0
                ' Choosing "Not Set" is always allowed, so many codes can stay unmapped.
                If cboCell.Value = 0 Then Exit Sub
                For Each Row As DataRow In mdsProductSupplier.Tables("tblProductSupplier").Rows
                    If Row("ProductID") = cboCell.Value Then iCnt += 1
                Next
                If iCnt > 1 Then
                    MsgBox("Cannot map product name '" & cboCell.FormattedValue & "' for multiple supplier product codes.", MsgBoxStyle.Information, "salestar connect")
                    ' Resetting to 0 raises this event again, and that second call stops at the
                    ' zero check above.
                    cboCell.Value = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Only rows with a nonzero ProductID go into the dataset sent to the service.
            Dim mdsNewDataSet As New DataSet
            If Validate() Then
                ' Runs before the confirmation prompt, so the received products take the new codes
                ' even when the user answers No. The form closes either way.
                SetProductSupplierCode()
                mdsNewDataSet.Merge(mdsProductSupplier.Tables("tblProductSupplier").Select("ISNULL(ProductID,0)<>0"))
                If MessageBox.Show("Do you want to save changes to the database.", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    oWS.SaveProductSupplier(mdsNewDataSet, cSession.DealerCode)
                    MsgBox("Successfully saved to the Database.", MsgBoxStyle.Information, "salestar connect")
                End If
                Me.Close()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
