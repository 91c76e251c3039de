' Handles the final steps of a sale return or exchange and the searches that feed it: completing
' the return hands copies of the return and existing-order tables to a sale screen, closing it
' puts any exchanged items back into stock, and the grid and text-box handlers drive selection and
' lookups. The complete handler first checks that the exchange is not made only of tariffs. It
' then picks one of three paths: a new frmSale, the owning frmRetailNew, or a new frmRetailNew.
' The search helpers each replace a form-level dataset with a merge of a web-service result before
' reading its first row. Option Compare Text makes string comparisons here, such as the table-name
' Select Case, case-insensitive.
Option Compare Text
Imports System.Drawing.Printing
Imports System.ServiceProcess
Imports Calritro.View.Common
Imports Calritro.DAO
Imports Calritro.View.UserControls


Partial Public Class frmSaleReturn
    Inherits frmBase

    '--Search By Invoice Ref Member variable declaration
    Private Sub btnComplete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnComplete.Click
        Try
            ' Starts True and is cleared by any exchange component whose product type is neither
            ' postpaid nor prepaid top-up bundle. For example, a postpaid tariff plus a handset
            ' clears it, while two tariffs leave it True and block the exchange. An empty list
            ' skips the check entirely.
            Dim bIsNotOnlyTariff As Boolean = True
            Dim dtExchangeItemList As DataTable = mdsExchangeItem.Tables("tblConnectionComponent").Copy

            If dtExchangeItemList.Rows.Count > 0 Then
                For Each r As DataRow In dtExchangeItemList.Rows
                    Dim iProductType As Integer = GetProductType(r("ProductID"))
                    If iProductType <> eProductType.POSTPaid And iProductType <> eProductType.PREPaidTopupBundle Then
                        bIsNotOnlyTariff = False
                    End If
                Next

                If bIsNotOnlyTariff = True Then
                    MessageBox.Show("Cannot exchange only tariff.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
            End If
            Dim IsWorkFlowEnabled As Boolean = False
            ' When this returns True, the older frmSale screen receives the return. Otherwise a
            ' retail form is used.
            IsWorkFlowEnabled = mCommon.UseOldRetailScreen()
            If IsWorkFlowEnabled = True Then
                ' Declared as Object, so CalritroOwner, SaleReturn and the other members are
                ' resolved at run time rather than checked when compiled.
                Dim oForm As Object = New frmSale(True)
                oForm.CalritroOwner = Me.CalritroOwner

                ' These steps run before the tables are copied below, so anything they change in
                ' the form's datasets is carried into the copies.
                CheckConnectionExchange()

                CheckConnectedHandSetReturn()

                CheckDisconnect()

                InsertPaymentTermID()

                Dim oNewSale As New DataSet
                ' Tables are copied because a DataTable can belong to only one DataSet; adding the
                ' form's own table to a second DataSet would raise an error.
                oNewSale.Tables.Add(mdsSaleReturn.Tables("tblSaleOrderDetail").Copy)
                oNewSale.Tables.Add(mdsSaleReturn.Tables("tblSaleOrderItem").Copy)
                oNewSale.Tables.Add(mdsSaleReturn.Tables("tblConnectionComponent").Copy)

                Dim oExistingSale As New DataSet

                oExistingSale.Tables.Add(mdsExistingSaleOder.Tables("tblConnection").Copy)
                oExistingSale.Tables.Add(mdsExistingSaleOder.Tables("tblConnectionComponent").Copy)

                oForm.Text = "Return/Exchange"

                ' The screen is shown before it is handed the return data, and this form closes
                ' only after that hand-off.
                oForm.Show()

                ' The trackable format list is passed only when the first table of the exchange
                ' dataset has rows.
                If mdsExchangeItem.Tables(0).Rows.Count > 0 Then

                    If bReturnManuallyAddedTariff = True Then
                        oForm.SaleReturnForManuallyAddedTariff(oNewSale, oExistingSale, mdsExchangeItem, dtExchangeTrackableFormatList)
                    Else
                        oForm.SaleReturn(oNewSale, oExistingSale, mdsExchangeItem, dtExchangeTrackableFormatList)
                    End If
                Else
                    If bReturnManuallyAddedTariff = True Then
                        oForm.SaleReturnForManuallyAddedTariff(oNewSale, oExistingSale, mdsExchangeItem)
                    Else
                        oForm.SaleReturn(oNewSale, oExistingSale, mdsExchangeItem)
                    End If
                End If
                Me.Close()
            Else
                ' An owner that is already a frmRetailNew is reused and flagged as a sale return
                ' instead of opening a new screen.
                If TypeOf CalritroOwner Is frmRetailNew Then
                    CType(CalritroOwner, frmRetailNew).IsSaleReturn = True
                    CheckConnectionExchange()

                    CheckConnectedHandSetReturn()

                    CheckDisconnect()

                    InsertPaymentTermID()

                    Dim oNewSale As New DataSet
                    oNewSale.Tables.Add(mdsSaleReturn.Tables("tblSaleOrderDetail").Copy)
                    oNewSale.Tables.Add(mdsSaleReturn.Tables("tblSaleOrderItem").Copy)
                    oNewSale.Tables.Add(mdsSaleReturn.Tables("tblConnectionComponent").Copy)

                    Dim oExistingSale As New DataSet

                    oExistingSale.Tables.Add(mdsExistingSaleOder.Tables("tblConnection").Copy)
                    oExistingSale.Tables.Add(mdsExistingSaleOder.Tables("tblConnectionComponent").Copy)
                    CType(CalritroOwner, Form).Text = "Return/Exchange"
                    If mdsExchangeItem.Tables(0).Rows.Count > 0 Then
                        If bReturnManuallyAddedTariff = True Then
                            DirectCast(CalritroOwner, frmRetailNew).SaleReturnForManuallyAddedTariff(oNewSale, oExistingSale, mdsExchangeItem, dtExchangeTrackableFormatList)
                        Else
                            DirectCast(CalritroOwner, frmRetailNew).SaleReturn(oNewSale, oExistingSale, mdsExchangeItem, dtExchangeTrackableFormatList)
                        End If
                    Else
                        If bReturnManuallyAddedTariff = True Then
                            ' Nothing is passed explicitly for the trackable format list when
                            ' there are no exchange rows.
                            DirectCast(CalritroOwner, frmRetailNew).SaleReturnForManuallyAddedTariff(oNewSale, oExistingSale, mdsExchangeItem, Nothing)
                        Else
                            DirectCast(CalritroOwner, frmRetailNew).SaleReturn(oNewSale, oExistingSale, mdsExchangeItem, Nothing)
                        End If
                    End If
                Else
                    ' No suitable owner exists, so a new retail screen is created and given this
                    ' form's owner.
                    Dim oForm As Object = New frmRetailNew(True)
                    oForm.CalritroOwner = Me.CalritroOwner

                    CheckConnectionExchange()

                    CheckConnectedHandSetReturn()

                    CheckDisconnect()

                    InsertPaymentTermID()

                    Dim oNewSale As New DataSet
                    oNewSale.Tables.Add(mdsSaleReturn.Tables("tblSaleOrderDetail").Copy)
                    oNewSale.Tables.Add(mdsSaleReturn.Tables("tblSaleOrderItem").Copy)
                    oNewSale.Tables.Add(mdsSaleReturn.Tables("tblConnectionComponent").Copy)

                    Dim oExistingSale As New DataSet

                    oExistingSale.Tables.Add(mdsExistingSaleOder.Tables("tblConnection").Copy)
                    oExistingSale.Tables.Add(mdsExistingSaleOder.Tables("tblConnectionComponent").Copy)

                    oForm.Text = "Return/Exchange"

                    oForm.Show()

                    If mdsExchangeItem.Tables(0).Rows.Count > 0 Then
                        If bReturnManuallyAddedTariff = True Then
                            oForm.SaleReturnForManuallyAddedTariff(oNewSale, oExistingSale, mdsExchangeItem, dtExchangeTrackableFormatList)
                        Else
                            oForm.SaleReturn(oNewSale, oExistingSale, mdsExchangeItem, dtExchangeTrackableFormatList)
                        End If
                    Else
                        If bReturnManuallyAddedTariff = True Then
                            oForm.SaleReturnForManuallyAddedTariff(oNewSale, oExistingSale, mdsExchangeItem)
                        Else
                            oForm.SaleReturn(oNewSale, oExistingSale, mdsExchangeItem)
                        End If
                    End If
                End If
                Me.Close()
            End If
        Catch ex As Exception
            ' Any failure in the checks or the hand-off is shown to the user, and this form stays
            ' open.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            ' Guards a missing dataset, an empty table collection, or a missing component table
            ' before returning stock.
            If Not mdsExchangeItem Is Nothing Then
                If mdsExchangeItem.Tables.Count > 0 AndAlso Not mdsExchangeItem.Tables("tblConnectionComponent") Is Nothing Then
                    If mdsExchangeItem.Tables("tblConnectionComponent").Rows.Count > 0 Then
                        For Each R As DataRow In mdsExchangeItem.Tables("tblConnectionComponent").Rows
                            ' Each exchange component row puts back a quantity of 1 for its
                            ' product and trackable item.
                            UpdateInventory(R("ProductID"), R("TrackableItemID"), 1)
                        Next
                    End If
                End If
            End If
            ' Closing happens only after every row is updated. A failure part-way leaves the form
            ' open with the error shown.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgDetailSelect_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDetailSelect.MouseDown
        Try
            Dim pMouse As Point
            pMouse = New Point(e.X, e.Y)
            Dim hti As DataGrid.HitTestInfo = dgDetailSelect.HitTest(pMouse)

            If hti.Type = DataGrid.HitTestType.ColumnHeader Then
                Exit Sub
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub dgDetailSelect_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgDetailSelect.MouseUp
        Try

            ' A CurrentRowIndex of -1 means the grid has no current row, so nothing is toggled.
            If dgDetailSelect.CurrentRowIndex <> -1 Then

                Select Case dvDetailView.Table.TableName
                    ' Single selection applies only to trackable-item and connection-component
                    ' views. Other views in the grid are left untouched.
                    Case "tblTrackableItem", "tblConnectionComponent"
                        Dim pMouse As Point
                        pMouse = New Point(e.X, e.Y)
                        Dim hti As DataGrid.HitTestInfo = dgDetailSelect.HitTest(pMouse)
                        If hti.Type = DataGrid.HitTestType.Cell Then
                            ' Every checkbox in column 0 is cleared, and then the clicked row is
                            ' flipped. With row 1 checked, clicking row 2 leaves only row 2
                            ' checked. Clicking row 1 again clears it and flips it back to True,
                            ' so a click never deselects.
                            For itemIndex As Integer = 0 To dvDetailView.Count - 1
                                If dgDetailSelect(itemIndex, 0) = True Then dgDetailSelect(itemIndex, 0) = False
                            Next
                            dgDetailSelect(hti.Row, 0) = Not CBool(dgDetailSelect(hti.Row, 0))
                        End If
                End Select
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub txtInvoiceRef_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtInvoiceRef.KeyPress
        Try
            ' Enter runs the same handler as the search button, so keyboard and mouse searches
            ' behave identically.
            If e.KeyChar = ChrW(Keys.Enter) Then
                btnInvoiceSearch_Click(btnInvoiceSearch, New System.EventArgs)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtBarcode_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtBarcode.KeyPress
        If e.KeyChar = ChrW(Keys.Enter) Then
            ' Enter runs the barcode search handler directly, as clicking the button would.
            btnBarcodeSearch_Click(btnBarcodeSearch, New System.EventArgs)
        End If
    End Sub
    Private Function SearchByInvoiceRef(ByVal sInvoiceRef As String)
        Try

            ' A fresh DataSet is built on each search, so results from an earlier invoice never
            ' mix with the new ones.
            mdsSaleInvoiceSearch = New DataSet
            mdsSaleInvoiceSearch.Merge(Common.oWS.RetailSaleReturnSearchByInvoiceRef(sInvoiceRef, cSession.DealerCode))

            ' The return order is reset before the result is checked, so it is emptied even when
            ' no invoice is found.
            LoadEmptySaleReturnOrder()

            If mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows.Count > 0 Then

                ' Only the first matching row's SaleOrderID is loaded; further matches are
                ' ignored.
                ExistingSaleOrderList(mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Rows(0)("SaleOrderID"))
            Else
                mCommon.MsgBox("Invoice you search is not found.", MsgBoxStyle.Information, "calritro connect")
            End If
            ' The Select and ReturnQuantity columns are added after loading. Existing rows take
            ' the default values, False and "1". A missing tblInvoiceSearch table raises an error
            ' that reaches the caller.
            Dim mCol As DataColumn = New DataColumn
            With mCol
                .ReadOnly = False
                .ColumnName = "Select"
                .DataType = Type.GetType("System.Boolean")
                .DefaultValue = 0
            End With

            Dim mReturnCol As DataColumn = New DataColumn
            With mReturnCol
                .ReadOnly = False
                .ColumnName = "ReturnQuantity"
                .DataType = Type.GetType("System.String")
                .DefaultValue = 1
            End With

            mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Columns.Add(mCol)

            mdsSaleInvoiceSearch.Tables("tblInvoiceSearch").Columns.Add(mReturnCol)

        Catch ex As Exception
            ' Errors are passed up to the calling handler rather than shown here.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the invoice reference from the first barcode match, or Nothing when the service
    ''' returns no rows.
    ''' </summary>
    Private Function SearchByBarcode(ByVal sBarcode As String) As String
        Try
            Dim InvoiceReference As String
            mdsSaleBarcodeSearch = New DataSet
            mdsSaleBarcodeSearch.Merge(Common.oWS.SaleReturnSearchByBarCode(sBarcode, cSession.DealerCode))

            If mdsSaleBarcodeSearch.Tables("tblBarCode").Rows.Count > 0 Then

                InvoiceReference = mdsSaleBarcodeSearch.Tables("tblBarCode").Rows(0)("InvoiceReference")
            End If
            Return InvoiceReference
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns the product code of the first match, or Nothing when there is none. It reuses
    ''' mdsSaleBarcodeSearch, so it overwrites any earlier barcode search results held there.
    ''' </summary>
    Private Function SearchByTrackableNumber(ByVal sTrackableNumber As String) As String

        Try
            Dim ProductCode As String
            mdsSaleBarcodeSearch = New DataSet
            mdsSaleBarcodeSearch.Merge(Common.oWS.SaleReturnProductCodeSearch(sTrackableNumber, cSession.DealerCode))

            If mdsSaleBarcodeSearch.Tables("tblProductCode").Rows.Count > 0 Then

                ProductCode = mdsSaleBarcodeSearch.Tables("tblProductCode").Rows(0)("ProductCode")
            End If
            Return ProductCode
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Class
