' Lays out the price book commission grid and turns the form's commission-structure rows into
' objects ready to save. GridInitialize rebuilds dgvDetails from nothing, so it can be called
' again to reset the grid. Besides the editable commission columns it adds bookkeeping columns
' (bHeader, bSaved, bDeleted, ObjectID). PriceBookCommissionStructureList reads those same names
' back from the "ProductCategoryCommissionStructure" table in mDS. From them it decides whether
' each row is inserted, updated, deleted or skipped.
Imports Calritro.View.Common
Imports Calritro.View.PriceBook
Imports Calritro.View.Common.wsPriceBookAPI

Partial Public Class frmPriceBookSetUp
    Inherits frmBase

#Region "Grid Method"

    ''' <summary>
    ''' Declare and Initialize GRID Column
    ''' use for resetting the GRID 
    ''' </summary>
    Private Sub GridInitialize()
        ' Both collections are emptied first, so a second call rebuilds the column set instead of
        ' appending a duplicate one.
        Try
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()

            ' GridStyling runs once here on the empty grid and again after the columns are added,
            ' so the second call sees the full column set.
            GridStyling(dgvDetails)

            'Base
            dgvDetails.AllowUserToAddRows = False
            ' The grid itself cannot add or delete rows; btnAdd and btnRemove are the in-grid
            ' columns provided for that.
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = True
            dgvDetails.AllowUserToResizeRows = False
            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = DataGridViewColumnHeadersHeightSizeMode.AutoSize
            ' Only one cell can be selected at a time.
            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgvDetails.RowHeadersVisible = False
            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvDetails.Columns

                ' The first column has an empty header text and holds the collapse/expand control.
                .Add(AddDataGridViewColumn(TranslateText(""), "Collaps", 25, _
                        DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.ColumnCollapseExpand))

                ' ObjectID is the stored key; PriceBookCommissionStructureList treats 0 as a row
                ' not yet saved and a positive value as an existing one.
                .Add(AddDataGridViewColumn(TranslateText("Price Book Commission Structure ID"), "ObjectID", 0, _
                    DataGridViewContentAlignment.NotSet, True, GridColumnType.Text))

                .Add(AddDataGridViewColumn(TranslateText("Product Category ID"), "ProductCategoryID", 0, _
                    DataGridViewContentAlignment.NotSet, True, GridColumnType.Text))

                .Add(AddDataGridViewColumn(TranslateText("Product Category / Name"), "ProductCategoryName", 300, _
                    DataGridViewContentAlignment.NotSet, False, GridColumnType.Text))

                ' The drop-down columns hold IDs; the matching name for the network element is
                ' kept separately in NetworkProductCategoryCommissionElementName.
                .Add(AddDataGridViewColumn(TranslateText("Network Product Category Commission Element"), "NetworkProductCategoryCommissionElementID", 150, _
                    DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.DropDownList))

                .Add(AddDataGridViewColumn(TranslateText("Network Product Category Name"), "NetworkProductCategoryCommissionElementName", 0, _
                    DataGridViewContentAlignment.NotSet, True, GridColumnType.Text))

                .Add(AddDataGridViewColumn(TranslateText("Element Type"), "CommissionElementTypeID", 150, _
                   DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.DropDownList))

                ' Values in CommissionRetentionRuleID are copied into CommissionMarginTypeID when
                ' the row is converted for saving.
                .Add(AddDataGridViewColumn(TranslateText("Comm. Retention Rule"), "CommissionRetentionRuleID", 120, _
                   DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.DropDownList))

                .Add(AddDataGridViewColumn(TranslateText("Comm. Margin/Value"), "CommissionMargin", 90, _
                  DataGridViewContentAlignment.MiddleRight, False, GridColumnType.Text))

                .Add(AddDataGridViewColumn(TranslateText("Advance Duration"), "AdvanceDuration", 65, _
                  DataGridViewContentAlignment.MiddleRight, False, GridColumnType.Text))

                .Add(AddDataGridViewColumn(TranslateText("Payment Day"), "PaymentDueAfter", 60, _
                 DataGridViewContentAlignment.MiddleRight, False, GridColumnType.Text))

                .Add(AddDataGridViewColumn(TranslateText("Pay Before Network Comm. Received"), "IsPayBeforeNetworkCommissionReceived", 80, _
                 DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("Pay Regardless of Comm. Received"), "IsPayRegardlessOfCommissionReceived", 80, _
                  DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("Clawback When Disconnected"), "IsClawbackWhenDisconnected", 80, _
                  DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("Included to GP"), "IsIncludedToGP", 80, _
                  DataGridViewContentAlignment.MiddleCenter, False, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("Serial Number"), "SerialNumber", 0, _
                DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.Text))

                ' The flag columns from here to bSearchHidden carry row state; the conversion
                ' below reads bHeader, bSaved and bDeleted by these exact names, so renaming them
                ' breaks saving.
                .Add(AddDataGridViewColumn(TranslateText("Header"), "bHeader", 0, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("IsSaved"), "bSaved", 0, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("Visible"), "bVisible", 0, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("Deleted"), "bDeleted", 0, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBox))

                .Add(AddDataGridViewColumn(TranslateText("SearchHidden"), "bSearchHidden", 0, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.CheckBox))
                '-- for categor filter
                .Add(AddDataGridViewColumn(TranslateText("Product Department"), "ProductDepartmentID", 0, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.Text))


                .Add(AddDataGridViewColumn(TranslateText("Add"), "btnAdd", 30, _
                    DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.TextAndButton))

                .Add(AddDataGridViewColumn(TranslateText("Del."), "btnRemove", 30, _
                   DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.TextAndButton))


            End With

            ' The second styling pass runs after all columns exist, and GridColor is applied last.
            GridStyling(dgvDetails)


            GridColor()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Property"

    ''' <summary>
    ''' Builds the save list. When bOnlyChanges is True, only rows changed since the dataset's last
    ''' accepted state are used. Otherwise every row in mDS is used. An absent dataset, an absent
    ''' table or no changes yields an empty list, never Nothing.
    ''' </summary>
    Private Function PriceBookCommissionStructureList(ByVal bOnlyChanges As Boolean) As List(Of PriceBookCommissionStructure)
        Try

            Dim oList As New List(Of PriceBookCommissionStructure)
            Dim param As PriceBookCommissionStructure = Nothing
            Dim curDS As DataSet = Nothing
            Dim curDT As DataTable = Nothing
            Dim curDR As DataRow

            If bOnlyChanges = True Then
                If (mDS IsNot Nothing) Then
                    ' GetChanges returns Nothing when nothing has changed; the check below then
                    ' skips the loop.
                    curDS = mDS.GetChanges
                Else
                    ' mDS is Nothing in this branch, so curDS stays Nothing and the list comes
                    ' back empty.
                    curDS = mDS
                End If
            Else
                curDS = mDS
            End If

            If (Not curDS Is Nothing) AndAlso (Not curDS.Tables("ProductCategoryCommissionStructure") Is Nothing) Then

                curDT = curDS.Tables("ProductCategoryCommissionStructure")

                ' Only rows whose bHeader is False are converted; header rows are grid grouping
                ' rows and are never sent.
                For Each curDR In curDT.Select("bHeader=false")
                    param = New PriceBookCommissionStructure()

                    ' Each DBNull field falls back to a default: 0 for IDs and numbers,
                    ' String.Empty for names and False for the checkbox flags.
                    param.ObjectID = IIf(IsDBNull(curDR("ObjectID")), 0, curDR("ObjectID"))
                    param.ProductCategoryID = IIf(IsDBNull(curDR("ProductCategoryID")), 0, curDR("ProductCategoryID"))
                    param.ProductDepartmentID = IIf(IsDBNull(curDR("ProductDepartmentID")), 0, curDR("ProductDepartmentID"))
                    param.NetworkProductCategoryCommissionElementID = IIf(IsDBNull(curDR("NetworkProductCategoryCommissionElementID")), _
                                                                     0, curDR("NetworkProductCategoryCommissionElementID"))
                    param.NetworkProductCategoryCommissionElementName = IIf(IsDBNull(curDR("NetworkProductCategoryCommissionElementName")), _
                                                                     String.Empty, curDR("NetworkProductCategoryCommissionElementName"))
                    ' The category name column supplies CommissionElementName.
                    param.CommissionElementName = IIf(IsDBNull(curDR("ProductCategoryName")), _
                                                                     String.Empty, curDR("ProductCategoryName"))

                    param.CommissionElementTypeID = IIf(IsDBNull(curDR("CommissionElementTypeID")), _
                                                      0, curDR("CommissionElementTypeID"))
                    ' The retention rule column feeds CommissionMarginTypeID, matching the grid
                    ' column noted above.
                    param.CommissionMarginTypeID = IIf(IsDBNull(curDR("CommissionRetentionRuleID")), _
                                                      0, curDR("CommissionRetentionRuleID"))
                    param.CommissionMargin = IIf(IsDBNull(curDR("CommissionMargin")), 0D, curDR("CommissionMargin"))


                    param.AdvanceDuration = IIf(IsDBNull(curDR("AdvanceDuration")), _
                                                    0, curDR("AdvanceDuration"))
                    param.PaymentDueAfter = IIf(IsDBNull(curDR("PaymentDueAfter")), _
                                                    0, curDR("PaymentDueAfter"))
                    param.IsPayBeforeNetworkCommissionReceived = IIf(IsDBNull(curDR("IsPayBeforeNetworkCommissionReceived")), _
                                                        False, curDR("IsPayBeforeNetworkCommissionReceived"))
                    param.IsPayRegardlessOfCommissionReceived = IIf(IsDBNull(curDR("IsPayRegardlessOfCommissionReceived")), _
                                                        False, curDR("IsPayRegardlessOfCommissionReceived"))
                    param.IsClawbackWhenDisconnected = IIf(IsDBNull(curDR("IsClawbackWhenDisconnected")), _
                                                        False, curDR("IsClawbackWhenDisconnected"))
                    param.IsIncludedToGP = IIf(IsDBNull(curDR("IsIncludedToGP")), _
                                                        False, curDR("IsIncludedToGP"))
                    param.SerialNumber = IIf(IsDBNull(curDR("SerialNumber")), 0D, curDR("SerialNumber"))


                    ' A DBNull bSaved counts as saved. Only an explicit False marks the row with
                    ' OwnerTypeID -1; otherwise OwnerTypeID keeps the new object's default.
                    If IIf(IsDBNull(curDR("bSaved")), True, curDR("bSaved")) = False Then param.OwnerTypeID = -1

                    ' State comes from ObjectID and bDeleted. For example, ObjectID 0 and not
                    ' deleted gives Insert; ObjectID 15 and deleted gives Delete; ObjectID 0 and
                    ' deleted gives NoAction.
                    If (param.ObjectID = 0) AndAlso (Not curDR("bDeleted")) Then param.ObjectState = ObjectState.Insert
                    If (param.ObjectID = 0) AndAlso (curDR("bDeleted")) Then param.ObjectState = ObjectState.NoAction
                    If (param.ObjectID > 0) AndAlso (Not curDR("bDeleted")) Then param.ObjectState = ObjectState.Update
                    If (param.ObjectID > 0) AndAlso (curDR("bDeleted")) Then param.ObjectState = ObjectState.Delete

                    ' The logged-in employee is stamped as creator on inserts and as last updater
                    ' on updates; deletes carry neither ID.
                    If param.ObjectState = ObjectState.Insert Then param.CreatedUserID = cSession.LogedInEmployeeID
                    If param.ObjectState = ObjectState.Update Then param.LastUpdatedUserID = cSession.LogedInEmployeeID

                    ' NoAction rows are dropped, so a row added and then deleted before saving is
                    ' never sent.
                    If (param.ObjectState <> ObjectState.NoAction) Then oList.Add(param)

                Next


            End If

            Return oList

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

End Class
