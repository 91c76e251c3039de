Option Compare Text
Imports Calritro.View.Common
Public Class frmB2bDespatchItems

#Region "DECLARATION"

    Private mdtSaleOrder As DataTable
    Private mdtSaleOrderdtl As DataTable
    Private mdtConnection As DataTable
    Private mdtConnectionComponent As DataTable
    Private mdtTrackableItem As DataTable
    Private mdtProductClassTracking As DataTable
    Private mdtHandSet As DataTable
    Private mdtSimCard As DataTable
    Private mProductId As Integer
    Private mLocationID As Integer
    Private mTrakableDisplay As Boolean = False
    Private mForNonTrackable As Boolean = False
    Private mFromSalees As Boolean = False
    Private miMainConnectionID As Integer
    Private MConnectionDefinitionID As Integer
    Private mSaleOrderDetailID As Integer
    Private dvTrackableItemDespatch As DataView
    Private bVerifiedUserRights As Boolean = False
    Private mdtSaleOrderItem As DataTable

    Private mbActualCost As Boolean = False
    Private mdActualCost As Decimal = 0


#End Region

#Region "CONSTRUCTOR"
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal dtSaleOrder As DataTable, ByVal dtConnection As DataTable, ByRef dtConnectionComponent As DataTable, ByRef dtSaleOrderdtl As DataTable, ByRef dtSaleOrderItem As DataTable, Optional ByRef dtHandSet As DataTable = Nothing, Optional ByVal dtSimCard As DataTable = Nothing, Optional ByVal ProductID As Integer = 0, Optional ByVal LocationID As Integer = 0, Optional ByVal ForNonTrackable As Boolean = False, Optional ByVal FromSalees As Boolean = False, Optional ByVal MainConnectionID As Integer = 0, Optional ByVal ConnectionDefinitionID As Integer = 0, Optional ByVal iSaleOrderDetailID As Integer = 0)
        InitializeComponent()
        mdtSaleOrder = dtSaleOrder
        mdtConnection = dtConnection
        mdtConnectionComponent = dtConnectionComponent
        mdtSaleOrderdtl = dtSaleOrderdtl
        mdtHandSet = dtHandSet
        mdtSimCard = dtSimCard
        mProductId = ProductID
        mdtSaleOrderItem = dtSaleOrderItem
        mForNonTrackable = ForNonTrackable
        mFromSalees = FromSalees
        miMainConnectionID = MainConnectionID
        MConnectionDefinitionID = ConnectionDefinitionID
        mSaleOrderDetailID = iSaleOrderDetailID
        mdtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        mdtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")

    End Sub
#End Region

#Region "FUNCTIONS"

    Public Function IsValidScanText(ByVal strScanText As String) As Boolean
        Try
            Dim objCharacter As Char
            Dim objUnicodeCategory As Globalization.UnicodeCategory
            For Each objCharacter In strScanText
                objUnicodeCategory = Char.GetUnicodeCategory(objCharacter)
                If objUnicodeCategory = Globalization.UnicodeCategory.ConnectorPunctuation Or objUnicodeCategory = Globalization.UnicodeCategory.DashPunctuation Or objUnicodeCategory = Globalization.UnicodeCategory.DecimalDigitNumber Or objUnicodeCategory = Globalization.UnicodeCategory.LowercaseLetter Or objUnicodeCategory = Globalization.UnicodeCategory.UppercaseLetter Then
                Else
                    mCommon.MsgBox("Unrecognised input", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Next

            Return True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Sub FillHeaderDetails()
        Try
            Dim drList As DataRow

            If mFromSalees Then
                drList = mdtSaleOrderdtl.Select("ProductID = " & mProductId & " and SaleOrderDetailID = " & mSaleOrderDetailID)(0)
            Else
                drList = mdtSaleOrderdtl.Select("ProductID = " & mProductId)(0)
            End If
            If Not IsNothing(drList) Then
                lblProductName.Text = drList("ProductName")
                lblPicked.Text = drList("Quantity")
                lblOutstanding.Text = drList("Quantity")
                lblDespatched.Text = "0"
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub GridInitialize()
        Try

            dgvDespatchedItems.Columns.Clear()
            mCommon.GridStyling(dgvDespatchedItems)
            dgvDespatchedItems.AllowUserToAddRows = True
            dgvDespatchedItems.AllowUserToDeleteRows = True
            dgvDespatchedItems.AutoGenerateColumns = False
            dgvDespatchedItems.MultiSelect = False
            dgvDespatchedItems.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDespatchedItems.AllowUserToResizeColumns = True
            dgvDespatchedItems.RowHeadersWidth = 22
            dgvDespatchedItems.DefaultCellStyle.WrapMode = DataGridViewTriState.True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub GetToBeDespatchedTrackableItems(ByRef dgv As DataGridView, ByRef dtTrackableItemDespatch As DataTable, ByVal ProductID As Integer, ByVal Location As Integer, ByVal IsSelect As Boolean)
        Try


            dgv.DataSource = Nothing
            dgv.Rows.Clear()
            dgv.Columns.Clear()

            Dim strCriteriaConnComp As String = "", drListComponent() As DataRow, drList As DataRow
            Dim InvoiceNo As String = ""
            Dim isTrueValue As Boolean = False

            If Location = 0 Then
                strCriteriaConnComp = "ItemStatusID=1" & " AND ProductID=" & ProductID.ToString & " AND isAvailableForSale=True"
            Else
                strCriteriaConnComp = "ItemStatusID=1" & " AND ProductID=" & ProductID.ToString & " AND LocationID=" & Location.ToString & " AND isAvailableForSale=True"
            End If

            If mFromSalees Then
                InvoiceNo = ""
                drListComponent = mdtConnectionComponent.Select("isnull(TrackableItemID, 0) <> 0 AND ProductID=" & ProductID.ToString)
                For Each drList In drListComponent
                    If InvoiceNo = "" Then
                        InvoiceNo = drList("TrackableItemID")
                    Else
                        InvoiceNo = InvoiceNo & "," & drList("TrackableItemID")
                    End If
                Next
                If InvoiceNo.Length > 0 Then
                    InvoiceNo = " and TrackableItemID not in (" & InvoiceNo & ")"
                End If
            Else
                If Not mdtSaleOrderItem Is Nothing AndAlso mdtSaleOrderItem.Rows.Count > 0 Then
                    For Each drList In mdtSaleOrderItem.Select()
                        drListComponent = mdtConnectionComponent.Select("SaleOrderDetailID = " & Val(drList("SaleOrderDetailID")) & " ")

                        If drListComponent.Length > 0 Then
                            GoTo Nextrecord
                        End If
                        If InvoiceNo = "" Then
                            InvoiceNo = drList("TrackableItemID")
                        Else
                            InvoiceNo = InvoiceNo & "," & drList("TrackableItemID")
                        End If
Nextrecord:
                    Next

                    If InvoiceNo.Length > 0 Then
                        InvoiceNo = " and TrackableItemID not in (" & InvoiceNo & ")"
                    End If
                End If
            End If

            If strCriteriaConnComp.Length > 0 Then
                dvTrackableItemDespatch = New DataView(dtTrackableItemDespatch, strCriteriaConnComp & InvoiceNo, "", DataViewRowState.CurrentRows)
                If dvTrackableItemDespatch.Count > 0 Then
                    With dgv.Columns
                        .Clear()
                        .Add(mCommon.AddDataGridViewColumn("TrackableItemID", "TrackableItemID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("ProductID", "ProductID", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("SiteID", "SiteID", 150, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("LocationID", "LocationID", 260, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                        .Add(mCommon.AddDataGridViewColumn("ItemStatusID", "ItemStatusID", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                        .Add(mCommon.AddDataGridViewColumn("ActualCost", "ActualCost", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))

                        Dim dtTrackableItemDespatch1 As DataTable = dvTrackableItemDespatch.ToTable

                        Dim dc As DataColumn
                        For Each dc In dtTrackableItemDespatch1.Columns
                            If dc.ColumnName.StartsWith("Format") Then
                                .Add(mCommon.AddDataGridViewColumn(dc.Caption, dc.ColumnName, 150, DataGridViewContentAlignment.TopLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                                Dim strColumnCriteria As String = "LEN(" & dc.ColumnName & ") > 0"

                                Dim drTrackableItem() As DataRow = dtTrackableItemDespatch1.Select(strColumnCriteria)
                                If drTrackableItem.Length = 0 Then
                                    dgv.Columns(dc.ColumnName).Visible = False
                                Else
                                    isTrueValue = True
                                End If
                            End If
                        Next
                    End With


                    With dvTrackableItemDespatch
                        .AllowDelete = False
                        .AllowEdit = False
                        .AllowNew = False
                    End With

                    dgv.DataSource = dvTrackableItemDespatch
                    If IsSelect Then
                        Dim oBSCol As New DataGridViewCheckBoxColumn(False)
                        oBSCol.Name = "bActionSelect"
                        oBSCol.Width = 50
                        oBSCol.HeaderText = "Select"
                        oBSCol.ReadOnly = False
                        dgv.Columns.Insert(0, oBSCol)
                    End If
                    Dim iCnt As Integer = 0
                    If mFromSalees = False Then
                        drListComponent = mdtConnectionComponent.Select("isnull(TrackableItemID, 0) <> 0 AND ProductID=" & ProductID.ToString & " and  MainConnectionID = " & miMainConnectionID & " and ConnectionDefinitionID = " & MConnectionDefinitionID)
                        If Not drListComponent Is Nothing AndAlso drListComponent.Length > 0 Then
                            For Each drList In drListComponent
                                For iCnt = 0 To dgvDespatchedItems.RowCount - 1
                                    If Val(dgvDespatchedItems.Rows(iCnt).Cells("TrackableItemID").Value & "") = Val(drList("TrackableItemID") & "") Then
                                        mTrakableDisplay = True
                                        dgvDespatchedItems.Rows(iCnt).Cells("bActionSelect").Value = True
                                        lblOutstanding.Text = CInt(Val(lblOutstanding.Text)) - 1
                                        lblDespatched.Text = CInt(Val(lblDespatched.Text)) + 1
                                    End If
                                Next
                            Next
                        End If
                    Else
                        If Not mdtSaleOrderItem Is Nothing AndAlso mdtSaleOrderItem.Rows.Count > 0 Then
                            For Each drList In mdtSaleOrderItem.Select()
                                drListComponent = mdtConnectionComponent.Select("SaleOrderDetailID = " & Val(drList("SaleOrderDetailID")) & " ")

                                If drListComponent.Length > 0 Then
                                    GoTo Nextrecord1
                                End If
                                For iCnt = 0 To dgvDespatchedItems.RowCount - 1
                                    If Val(dgvDespatchedItems.Rows(iCnt).Cells("TrackableItemID").Value & "") = Val(drList("TrackableItemID") & "") Then
                                        mTrakableDisplay = True
                                        dgvDespatchedItems.Rows(iCnt).Cells("bActionSelect").Value = True
                                        lblOutstanding.Text = CInt(Val(lblOutstanding.Text)) - 1
                                        lblDespatched.Text = CInt(Val(lblDespatched.Text)) + 1
                                    End If
                                Next
Nextrecord1:
                            Next
                        End If
                    End If

                End If

            End If
            mTrakableDisplay = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub PopulateItemDetails()
        Try
            lblDespatched.Text = ""
            btnOK.Visible = False
            GridInitialize()
            Me.GetToBeDespatchedTrackableItems(dgvDespatchedItems, mdtTrackableItem, mProductId, mLocationID, True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub addSaleOrderItem(ByVal TrackableItemID As Integer, ByVal IsSelect As Boolean)
        Try
            Dim dr() As DataRow
            Dim drList() As DataRow
            Dim drNew As DataRow
            Dim iRow As Integer = 0
            Dim drList1() As DataRow
            Dim drList2() As DataRow
            Dim PNo As String

            If IsSelect Then



                drList = mdtConnectionComponent.Select("isnull(trackableItemID,0) = 0 and ProductID = " & mProductId, "ConnectionID desc")
                If Not drList Is Nothing AndAlso drList.Length > 0 Then

                    drList1 = mdtConnection.Select("ConnectionID = " & drList(0)("ConnectionID"))

                    If drList(0)("ProductTypeID") = 1 Then
                        drList1(0)("HandsetBindID") = (TrackableItemID * -1)
                        If Not mdtHandSet Is Nothing AndAlso mdtHandSet.Rows.Count > 0 Then
                            dr = mdtHandSet.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                            dr(0)("tmpDespatchQty") = dr(0)("tmpDespatchQty") + 1
                        End If
                    End If
                    If drList(0)("ProductTypeID") = 5 Then
                        drList1(0)("SimBindID") = (TrackableItemID * -1)
                        If Not mdtSimCard Is Nothing AndAlso mdtSimCard.Rows.Count > 0 Then
                            dr = mdtSimCard.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                            dr(0)("tmpDespatchQty") = dr(0)("tmpDespatchQty") + 1
                        End If
                    End If

                    PNo = PhoneNo(TrackableItemID)

                    If Not PNo = "" Then
                        drList1(0)("PhoneNumber") = PNo
                    End If

                    drNew = mdtSaleOrderItem.NewRow
                    mdtSaleOrderItem.Rows.Add(drNew)
                    drList(0)("trackableItemID") = TrackableItemID

                    drList2 = mdtSaleOrderdtl.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                    drNew("SaleOrderDetailID") = drList(0)("SaleOrderDetailID")
                    drNew("DespatchDetailID") = -1
                    drNew("TrackableItemID") = TrackableItemID
                    drNew("ItemStatusID") = 3
                    drNew("CostPrice") = drList2(0)("CostPrice")
                    drNew("SellingPrice") = drList2(0)("SellingPrice")
                    drNew("Tax") = drList2(0)("TotalTax")
                    drNew("Discount") = drList2(0)("DiscountAmount")
                    drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID

                    drNew("ActualCost") = mdActualCost

                    drList2(0)("tmpDespatchQty") = drList2(0)("tmpDespatchQty") + 1
                    drList(0)("ActualCost") = mdActualCost

                    If drList2.Length > 0 Then
                        drList2(0)("TotalActualCost") = CDec(IIf(IsDBNull(drList2(0)("TotalActualCost")), 0, drList2(0)("TotalActualCost"))) + mdActualCost
                        drList2(0)("ActualCost") = CDec(IIf(IsDBNull(drList2(0)("TotalActualCost")), 0, drList2(0)("TotalActualCost"))) / CDec(IIf(IsDBNull(drList2(0)("tmpDespatchQty")), 0, drList2(0)("tmpDespatchQty")))
                    End If

                    lblOutstanding.Text = CInt(Val(lblOutstanding.Text)) - 1
                    lblDespatched.Text = CInt(Val(lblDespatched.Text)) + 1


                    Dim TmpProductID As Integer = mProductId
                    If CInt(lblOutstanding.Text) = 0 Then
                        mProductId = CType(SalestarOwner, frmB2BConnectionWizard).MoveNextProductID(1)
                        If Not TmpProductID = mProductId Then
                            FillHeaderDetails()
                            PopulateItemDetails()
                        Else
                            Me.Close()
                        End If
                    End If
                Else
                    If mFromSalees Then
                        If CInt(lblOutstanding.Text) <> 0 Then
                            drNew = mdtSaleOrderItem.NewRow
                            mdtSaleOrderItem.Rows.Add(drNew)

                            drList2 = mdtSaleOrderdtl.Select("SaleOrderDetailID = " & mSaleOrderDetailID)
                            drNew("SaleOrderDetailID") = mSaleOrderDetailID
                            drNew("DespatchDetailID") = -1
                            drNew("TrackableItemID") = TrackableItemID
                            drNew("ItemStatusID") = 3
                            drNew("CostPrice") = drList2(0)("CostPrice")
                            drNew("SellingPrice") = drList2(0)("SellingPrice")
                            drNew("Tax") = drList2(0)("TotalTax")
                            drNew("Discount") = drList2(0)("DiscountAmount")
                            drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID

                            drNew("ActualCost") = mdActualCost

                            drList2(0)("tmpDespatchQty") = drList2(0)("tmpDespatchQty") + 1


                            If drList2.Length > 0 Then
                                drList2(0)("TotalActualCost") = CDec(IIf(IsDBNull(drList2(0)("TotalActualCost")), 0, drList2(0)("TotalActualCost"))) + mdActualCost
                                drList2(0)("ActualCost") = CDec(IIf(IsDBNull(drList2(0)("TotalActualCost")), 0, drList2(0)("TotalActualCost"))) / CDec(IIf(IsDBNull(drList2(0)("tmpDespatchQty")), 0, drList2(0)("tmpDespatchQty")))
                            End If

                            lblOutstanding.Text = CInt(Val(lblOutstanding.Text)) - 1
                            lblDespatched.Text = CInt(Val(lblDespatched.Text)) + 1


                        End If

                        If CInt(lblOutstanding.Text) = 0 Then
                            Me.Close()
                        End If
                    End If
                End If
            Else
                If Not mFromSalees Then
                    drList = mdtConnectionComponent.Select("isnull(trackableItemID,0) = " & TrackableItemID & " and ProductID = " & mProductId, "ConnectionID desc")
                    If Not drList Is Nothing AndAlso drList.Length > 0 Then
                        drList(0)("trackableItemID") = System.DBNull.Value

                        drList1 = mdtConnection.Select("ConnectionID = " & drList(0)("ConnectionID"))

                        If drList(0)("ProductTypeID") = 1 Then
                            drList1(0)("HandsetBindID") = mProductId
                            If Not mdtHandSet Is Nothing AndAlso mdtHandSet.Rows.Count > 0 Then
                                dr = mdtHandSet.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                                dr(0)("tmpDespatchQty") = dr(0)("tmpDespatchQty") - 1
                            End If
                        End If
                        If drList(0)("ProductTypeID") = 5 Then
                            drList1(0)("SimBindID") = mProductId
                            If Not mdtSimCard Is Nothing AndAlso mdtSimCard.Rows.Count > 0 Then
                                dr = mdtSimCard.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                                dr(0)("tmpDespatchQty") = dr(0)("tmpDespatchQty") - 1
                            End If
                        End If



                        drList1(0)("PhoneNumber") = ""


                        dr = mdtSaleOrderItem.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                        dr(0).Delete()

                        mdActualCost = IIf(IsDBNull(drList(0)("ActualCost")), 0, drList(0)("ActualCost"))
                        drList(0)("ActualCost") = 0

                        dr = mdtSaleOrderdtl.Select("SaleOrderDetailID = " & drList(0)("SaleOrderDetailID"))
                        dr(0)("tmpDespatchQty") = dr(0)("tmpDespatchQty") - 1

                        If dr.Length > 0 Then
                            dr(0)("TotalActualCost") = CDec(IIf(IsDBNull(dr(0)("TotalActualCost")), 0, dr(0)("TotalActualCost"))) - mdActualCost
                            If CDec(IIf(IsDBNull(dr(0)("tmpDespatchQty")), 0, dr(0)("tmpDespatchQty"))) = 0 Then
                                dr(0)("ActualCost") = CDec(IIf(IsDBNull(dr(0)("TotalActualCost")), 0, dr(0)("TotalActualCost")))
                            Else
                                dr(0)("ActualCost") = CDec(IIf(IsDBNull(dr(0)("TotalActualCost")), 0, dr(0)("TotalActualCost"))) / CDec(IIf(IsDBNull(dr(0)("tmpDespatchQty")), 0, dr(0)("tmpDespatchQty")))
                            End If
                        End If

                        lblOutstanding.Text = CInt(Val(lblOutstanding.Text)) + 1
                        lblDespatched.Text = CInt(Val(lblDespatched.Text)) - 1
                    End If
                Else
                    dr = mdtSaleOrderItem.Select("SaleOrderDetailID = " & mSaleOrderDetailID & "and TrackableItemID = " & TrackableItemID)
                    mdActualCost = dr(0)("ActualCost")
                    dr(0).Delete()

                    dr = mdtSaleOrderdtl.Select("SaleOrderDetailID = " & mSaleOrderDetailID)
                    dr(0)("tmpDespatchQty") = dr(0)("tmpDespatchQty") - 1

                    If dr.Length > 0 Then
                        dr(0)("TotalActualCost") = CDec(IIf(IsDBNull(dr(0)("TotalActualCost")), 0, dr(0)("TotalActualCost"))) - mdActualCost
                        If CDec(IIf(IsDBNull(dr(0)("tmpDespatchQty")), 0, dr(0)("tmpDespatchQty"))) = 0 Then
                            dr(0)("ActualCost") = CDec(IIf(IsDBNull(dr(0)("TotalActualCost")), 0, dr(0)("TotalActualCost")))
                        Else
                            dr(0)("ActualCost") = CDec(IIf(IsDBNull(dr(0)("TotalActualCost")), 0, dr(0)("TotalActualCost"))) / CDec(IIf(IsDBNull(dr(0)("tmpDespatchQty")), 0, dr(0)("tmpDespatchQty")))
                        End If
                    End If

                    lblOutstanding.Text = CInt(Val(lblOutstanding.Text)) + 1
                    lblDespatched.Text = CInt(Val(lblDespatched.Text)) - 1
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    Private Function PhoneNo(ByVal TrackableItemID As Integer) As String

        Try
            If mdtTrackableItem Is Nothing = False AndAlso mdtTrackableItem.Rows.Count > 0 Then
                Dim drTI As DataRow() = mdtTrackableItem.Select("TrackableItemID = " & TrackableItemID)
                If drTI.Length > 0 Then
                    PhoneNo = drTI(0)("Format3") & ""
                    Exit Function
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Public Function FindProduct(ByVal strProductCodeORBarcode As String, ByRef dtProductBarcode As DataTable, ByRef dtProduct As DataTable) As DataRow()
        Try
            Dim dataFindRows1() As DataRow
            Dim dataFindRows2() As DataRow
            Dim strCriteria As String = ""
            Dim iRow As DataRow

            dataFindRows1 = dtProductBarcode.Select("Barcode='" & Replace(strProductCodeORBarcode, "'", "''") & "'")
            If dataFindRows1.Length > 0 Then
                For Each iRow In dataFindRows1
                    If strCriteria.Length = 0 Then
                        strCriteria = "ProductID=" & iRow("ProductID").ToString
                    Else
                        strCriteria &= " OR ProductID=" & iRow("ProductID").ToString
                    End If
                Next
            End If

            If strCriteria.Length = 0 Then
                strCriteria = "ProductCode='" & Replace(strProductCodeORBarcode, "'", "''") & "'"
            Else
                strCriteria &= " OR ProductCode='" & Replace(strProductCodeORBarcode, "'", "''") & "'"
            End If

            dataFindRows2 = dtProduct.Select(strCriteria)

            Return dataFindRows2
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    Public Function FindTrackableItemDespatch(ByVal strTrackableNo As String, ByRef dtTrackableItemDespatch As DataTable) As DataRow()
        Try
            Dim strCriteria As String = ""
            Dim strColName As String

            For Each dc As DataColumn In dtTrackableItemDespatch.Columns
                strColName = dc.ColumnName
                If strColName.StartsWith("Format") Then
                    If strCriteria.Length = 0 Then
                        strCriteria = strColName & "='" & Replace(strTrackableNo, "'", "''") & "'"
                    Else
                        strCriteria &= " OR " & strColName & "='" & Replace(strTrackableNo, "'", "''") & "'"
                    End If
                End If
            Next

            Return dtTrackableItemDespatch.Select(strCriteria)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function
    Private Sub Scan(ByVal sScanText As String)
        Try

            Dim dt As DataTable = dvTrackableItemDespatch.ToTable
            Dim dataFindRows As DataRow() = FindTrackableItemDespatch(sScanText, dt)
            Dim iCount As Integer = dataFindRows.Length
            If iCount = 0 Then
                mCommon.MsgBox(" No product found.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            If Not IsDBNull(dataFindRows(0)("isAvailableForSale")) AndAlso dataFindRows(0)("isAvailableForSale") = False Then
                mCommon.MsgBox("Item you selected not available for sell.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            Dim iRow As Integer = 0, TmpProductID As Integer = 0
            For iRow = 0 To dgvDespatchedItems.RowCount - 1
                If Val(dgvDespatchedItems.Rows(iRow).Cells("TrackableItemID").Value & "") = Val(dataFindRows(0)("TrackableItemID") & "") Then
                    If dgvDespatchedItems.Rows(iRow).Cells("bActionSelect").Value = False Then
                        TmpProductID = mProductId
                        dgvDespatchedItems.Rows(iRow).Cells("bActionSelect").Value = True
                        If TmpProductID = mProductId Then
                            dgvDespatchedItems.Rows(iRow).Cells("bActionSelect").Selected = True
                        End If
                        Exit Sub
                    End If
                    Exit Sub
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub SortAndUpdate()
        Try
            Dim dr() As DataRow
            Dim drListComponent() As DataRow
            Dim drList As DataRow
            Dim drList1 As DataRow
            Dim iCnt As Integer = 0
            If mFromSalees = False Then
                drListComponent = mdtConnectionComponent.Select("isnull(TrackableItemID, 0) <> 0 AND ProductID=" & mProductId.ToString & " and  MainConnectionID = " & miMainConnectionID & " and ConnectionDefinitionID = " & MConnectionDefinitionID)
                If Not drListComponent Is Nothing AndAlso drListComponent.Length > 0 Then
                    For Each drList In drListComponent
                        For iCnt = 0 To dgvDespatchedItems.RowCount - 1
                            If Val(dgvDespatchedItems.Rows(iCnt).Cells("TrackableItemID").Value & "") = Val(drList("TrackableItemID") & "") Then
                                mTrakableDisplay = True
                                dgvDespatchedItems.Rows(iCnt).Cells("bActionSelect").Value = True

                            End If
                        Next
                    Next
                End If
            Else
                If Not mdtSaleOrderItem Is Nothing AndAlso mdtSaleOrderItem.Rows.Count > 0 Then
                    For Each drList1 In mdtSaleOrderItem.Select()
                        dr = mdtConnectionComponent.Select("SaleOrderDetailID = " & Val(drList1("SaleOrderDetailID")) & " ")

                        If dr.Length > 0 Then
                            GoTo Nextrecord1
                        End If
                        For iCnt = 0 To dgvDespatchedItems.RowCount - 1
                            If Val(dgvDespatchedItems.Rows(iCnt).Cells("TrackableItemID").Value & "") = Val(drList1("TrackableItemID") & "") Then
                                mTrakableDisplay = True
                                dgvDespatchedItems.Rows(iCnt).Cells("bActionSelect").Value = True

                            End If
                        Next
Nextrecord1:
                    Next
                End If
            End If
            mTrakableDisplay = False
        Catch ex As Exception
            mTrakableDisplay = False


        End Try
    End Sub
#End Region

#Region "PROCEDURES"
    Private Sub frmB2bDespatchItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124").Length > 0 Then

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=124")(0)("Value") = "2" Then
                    mbActualCost = True
                Else
                    mbActualCost = False
                End If
            Else
                mbActualCost = False
            End If

            If Not mdtSaleOrderdtl Is Nothing Then
                If Not mdtSaleOrderdtl.Columns.Contains("TotalActualCost") Then
                    Dim dc As DataColumn = New DataColumn("TotalActualCost")
                    dc.DataType = System.Type.GetType("System.Decimal")
                    mdtSaleOrderdtl.Columns.Add(dc)

                End If
            End If

            FillHeaderDetails()
            PopulateItemDetails()

            If mFromSalees Then
                btnNext.Visible = False
                btnPrevious.Visible = False
            Else
                btnNext.Visible = True
                btnPrevious.Visible = True
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNext.Click
        Try
            mProductId = CType(SalestarOwner, frmB2BConnectionWizard).MoveNextProductID(1)
            FillHeaderDetails()
            PopulateItemDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrevious.Click
        Try
            mProductId = CType(SalestarOwner, frmB2BConnectionWizard).MoveNextProductID(-1)
            FillHeaderDetails()
            PopulateItemDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDespatchedItems_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDespatchedItems.CellValueChanged
        Try
            Dim bIsSelected As Boolean
            Dim iLocationID As Integer
            Dim iTrackableItemID As Integer
            If e.RowIndex >= 0 And e.ColumnIndex >= 0 Then
                If dgvDespatchedItems.Columns.Item(e.ColumnIndex).Name = "bActionSelect" Then
                    If mTrakableDisplay Then Exit Sub
                    iTrackableItemID = dgvDespatchedItems.Rows(e.RowIndex).Cells("TrackableItemID").Value
                    iLocationID = dgvDespatchedItems.Rows(e.RowIndex).Cells("LocationID").Value
                    bIsSelected = dgvDespatchedItems.Rows(e.RowIndex).Cells("bActionSelect").Value
                    mdActualCost = dgvDespatchedItems.Rows(e.RowIndex).Cells("ActualCost").Value
                    If bVerifiedUserRights = False AndAlso Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then
                        Dim iStockAgeBackDays As Integer
                        Dim dtTrackableItemDespatch As DataTable
                        iStockAgeBackDays = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value")
                        dtTrackableItemDespatch = dvTrackableItemDespatch.ToTable
                        If iStockAgeBackDays > 0 Then
                            If dtTrackableItemDespatch.Select("TrackableItemID=" & iTrackableItemID.ToString).Length > 0 Then
                                Dim iAge As Integer

                                iAge = dtTrackableItemDespatch.Select("TrackableItemID=" & iTrackableItemID.ToString)(0)("StockAgeValue")
                                If iAge > iStockAgeBackDays Then
                                    If Not frmUserRightsValidate.VerifyUserRight(1101, cEnumRightsAccessType.emProceedOnAuth, cSession.LogedInEmployeeID, True) Then
                                        PopulateItemDetails()
                                        Exit Sub
                                    Else
                                        bVerifiedUserRights = True
                                    End If
                                End If
                            End If
                        End If
                    End If
                    If CInt(lblOutstanding.Text) = 0 AndAlso bIsSelected Then
                        Dim TmpProductID As Integer = mProductId
                        If Not mFromSalees Then
                            mProductId = CType(SalestarOwner, frmB2BConnectionWizard).MoveNextProductID(1)
                        End If
                        If Not TmpProductID = mProductId Then
                            FillHeaderDetails()
                            PopulateItemDetails()
                        Else
                            Me.Close()
                        End If
                    Else
                        addSaleOrderItem(iTrackableItemID, bIsSelected)
                    End If
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub dgvDespatchedItems_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDespatchedItems.CurrentCellDirtyStateChanged
        Try
            If dgvDespatchedItems.CurrentCell.ValueType Is System.Type.GetType("System.Boolean") Then
                dgvDespatchedItems.CommitEdit(DataGridViewDataErrorContexts.Commit)
            Else
                Exit Sub
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub txtScan_KeyUp(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtScan.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                txtScan.Text = txtScan.Text.Trim
                If txtScan.Text.Length > 0 Then
                    If IsValidScanText(txtScan.Text) Then
                        Scan(txtScan.Text)
                        txtScan.Text = ""
                        Exit Sub
                    End If
                End If

            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub dgvDespatchedItems_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDespatchedItems.Sorted
        Try
            SortAndUpdate()
        Catch ex As Exception

        End Try
    End Sub

#End Region

End Class
