' Resolves a scanned prepay value to an in-stock trackable item and turns it into a Product with a
' supplier chosen for the current prepay connection definition. GetPrePayTrackableItem finds the
' item through the columns that GetTrackableColmunNames reports for the format type, and may check
' stock age against a user right. It then resolves the supplier through
' GetPrePayRestrictedSupplier, which asks ShowProductSupplierScreen for commission rows from the
' web service and may open a supplier dialog. Shared form state includes bVerifiedUserRights,
' iPrepayConnectionDefinitionID and the class-level iPrePayServiceProviderID. Option Compare Text
' makes the string comparisons here case-insensitive.
Option Compare Text
Imports Calritro.View.Common.Common
Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Calritro.Reports.recDataSet
Imports Calritro.View.Utility.frmPrintSerialLabels
Imports Calritro.View.Common.CommissionsMgr
Imports calritro.cardtransaction
Imports Calritro.View.Common.PrePaymentMgr
Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Prepay Related Method"
    ''' <summary>
    ''' Returns Nothing when no supplier can be settled, when the supplier check fails, or on an
    ''' exception. Returns a Product with pProductID = -1 when stock-age rights are refused.
    ''' Otherwise returns the result of AddPrePayTrackableItem.
    ''' </summary>
    Private Function GetPrePayTrackableItem(ByVal sValue As String, ByVal iTrackableFormatTypeID As Integer, ByVal iProductTypeID As Integer, Optional ByVal bEnableUserRightValidation As Boolean = True) As Product
        Try
            Dim rPrepayTrackableItem(), rProduct As DataRow
            Dim oProduct As New Product()
            Dim dsProduct As New DataSet()
            Dim iPrePayServiceProviderID As Integer
            Dim sColumnName As String
            Dim arrColumnName() As String = Me.GetTrackableColmunNames(iTrackableFormatTypeID)
            Dim iStockAge, iStockAgeDayValue As Integer
            Dim pDColumn As DataColumn = dtProduct.Columns("ProductID")
            Dim cDColumn As DataColumn = dtTrackableItem.Columns("ProductID")
            Dim relation As New DataRelation("Product_TrackableItem", pDColumn, cDColumn)
            ' Adding the relation creates constraints on the cached tables. Turning enforcement
            ' off first stops cached rows that break those constraints from making Add throw.
            cSession.dsCache.EnforceConstraints = False
            ' The relation is added for this call only, so GetParentRow below can reach the
            ' product row. The Finally block removes it so the next call can add the same name
            ' again.
            cSession.dsCache.Relations.Add(relation)
            For Each sColumnName In arrColumnName
                ' Single quotes in the value are doubled so the filter literal stays valid. Only
                ' rows with ItemStatusID=1 are matched.
                rPrepayTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Select(sColumnName & "='" & Replace(sValue, "'", "''") & "'" & " and ItemStatusID=1")
                If rPrepayTrackableItem.Length > 0 Then
                    If bEnableUserRightValidation Then
                        ' Once a user has passed the stock-age right check, bVerifiedUserRights
                        ' skips the check for later calls on this form.
                        If Not bVerifiedUserRights AndAlso cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98").Length > 0 Then
                            'please make sure to set the stock agea value in system setting
                            'System setting value should have id 98
                            'value should be maximum number of days
                            iStockAgeDayValue = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=98")(0)("Value")
                            ' A setting of zero or less turns the stock-age check off.
                            If iStockAgeDayValue > 0 Then
                                iStockAge = 0
                                For Each rItem As DataRow In rPrepayTrackableItem
                                    If rItem(sColumnName).ToString = sValue Then
                                        iStockAge = rItem("StockAgeValue")
                                        Exit For
                                    End If
                                Next
                                ' Example: with a setting of 30 and a StockAgeValue of 45, 45 >
                                ' 30, so the user must hold the IgnoreStockAgeErrorMessage create
                                ' right to continue.
                                If iStockAge > iStockAgeDayValue Then
                                    If Not frmUserRightsValidate.VerifyUserRight(eScreen.IgnoreStockAgeErrorMessage, int32_UserTypeTaskRights.Create, cSession.LogedInEmployeeID, True) Then
                                        oProduct.pProductID = -1
                                        Return oProduct
                                    End If
                                    bVerifiedUserRights = True
                                End If
                            End If
                        End If
                    End If
                    ' The search stops at the first column that yields a match, so earlier format
                    ' columns win.
                    Exit For
                End If
            Next
            If rPrepayTrackableItem.Length > 0 Then
                Dim dtConnectionDefinitionComponentProductClass As DataTable = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
                Dim dtConnectionDefinitionComponent As DataTable = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
                If iPrepayConnectionDefinitionID > 0 Then
                    ' The parent product row is reached through the temporary relation added
                    ' above.
                    Dim rPropack As DataRow = rPrepayTrackableItem(0).GetParentRow("Product_TrackableItem")
                    Dim rConnectionDefinitionComponentProductClass() As DataRow = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iPrepayConnectionDefinitionID & " and ProductClassID=" & rPropack("ProductClassID"))
                    ' A literal 0 is passed for the ByRef commission, so this caller keeps none of
                    ' the commission it computes.
                    iPrePayServiceProviderID = GetPrePayRestrictedSupplier(rPrepayTrackableItem(0)("ProductID"), 0, rPrepayTrackableItem(0)("TrackableItemID"))
                    'Check whether the Sim Card product Supplier is part of the product list
                    If dtConnectionDefinitionComponent IsNot Nothing AndAlso dtConnectionDefinitionComponent.Rows.Count > 0 Then
                        Dim rConnectionDefinitionComponent() As DataRow = dtConnectionDefinitionComponent.Select(String.Format("ConnectionDefinitionID={0} AND ProductTypeID={1}", iPrepayConnectionDefinitionID, iProductTypeID))
                        If rConnectionDefinitionComponent IsNot Nothing AndAlso rConnectionDefinitionComponent.Length > 0 AndAlso rConnectionDefinitionComponent(0) IsNot Nothing Then
                            Dim iComponentproductId As Integer = If(IsNullOrEmpty(rConnectionDefinitionComponent(0)("SupplierID")), 0, rConnectionDefinitionComponent(0)("SupplierID"))
                            ' The check applies only when the component names a supplier. A
                            ' component SupplierID of 0 or DBNull accepts any resolved supplier.
                            If iComponentproductId <> 0 And iPrePayServiceProviderID <> iComponentproductId Then
                                MsgBox("Item is not supplied by restricted supplier.", MsgBoxStyle.Information, "calritro connect")
                                Return Nothing
                            End If
                        Else
                            ' Reached when the component table has rows but none for this
                            ' connection definition and product type. An empty table skips the
                            ' check entirely.
                            MsgBox("Sim card is not belong to the connection definition.", MsgBoxStyle.Information, "calritro connect")
                            Return Nothing
                        End If
                    End If

                    If iPrePayServiceProviderID = 0 Then
                        Return Nothing
                    End If
                    Return AddPrePayTrackableItem(rPrepayTrackableItem(0)("TrackableItemID"), iPrePayServiceProviderID, -1, -1, -1, -1, -1, -1, -1, -1)
                Else
                    ' With no prepay connection definition active, the item's own SupplierID is
                    ' used and no commission lookup takes place.
                    Return AddPrePayTrackableItem(rPrepayTrackableItem(0)("TrackableItemID"), rPrepayTrackableItem(0)("SupplierID"), -1, -1, -1, -1, -1, -1, -1, -1)
                End If
            End If
        Catch ex As Exception
            ' After the message, the function returns Nothing, the default value.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            If cSession.dsCache.Relations.Contains("Product_TrackableItem") Then
                cSession.dsCache.Relations.Remove("Product_TrackableItem")
            End If
        End Try
    End Function

    ''' <summary>
    ''' This Method will return the collection on the trackable item row contains the trackable format type id
    ''' </summary>
    ''' <param name="iTrackableFormatTypeID">TRackable Formel Type to find the column</param>
    ''' <returns>Column Name</returns>
    ''' <remarks></remarks>
    Private Function GetTrackableColmunNames(ByVal iTrackableFormatTypeID As Integer) As String()
        Dim arrReturnType() As String
        Dim iLastCount As Integer
        Try
            '---------Search columns in trackable item which have extendedpropertie Trackable formel type id
            For Each pColumn As DataColumn In dtTrackableItem.Columns
                ' Only columns tagged with a TrackableFormatTypeID extended property equal to the
                ' requested type are collected.
                If pColumn.ExtendedProperties.Contains("TrackableFormatTypeID") AndAlso pColumn.ExtendedProperties("TrackableFormatTypeID") = iTrackableFormatTypeID Then
                    If arrReturnType IsNot Nothing Then iLastCount = arrReturnType.Length
                    ' The array grows by one per match. The first match keeps iLastCount at 0 and
                    ' gives one slot; the second reads a length of 1 and gives two slots. With no
                    ' match, the result is Nothing.
                    ReDim Preserve arrReturnType(iLastCount)
                    arrReturnType(iLastCount) = pColumn.ColumnName
                End If
            Next

            Return arrReturnType
        Catch ex As Exception
            ' On an error, the names gathered so far are returned.
            Return arrReturnType
        End Try
    End Function

    ''' <summary>
    ''' This Method retrieve 1. Supplier from the connection Definition Prepay Products
    ''' 2. The sim card associated with the SUpplier
    ''' 3.  TRacking changes on the Commisssion Staff Screen
    ''' </summary>
    ''' <param name="iProductID">Product for which commission has to be retrieved</param>
    ''' <param name="dCommission">total commission amount for the item</param>
    ''' <param name="iTrackableItemID"> </param>
    ''' <param name="dNonSaleStaffCommission"></param>
    ''' <returns>Supplier ID</returns>
    ''' <remarks></remarks>
    Private Function GetPrePayRestrictedSupplier(ByVal iProductID As Integer, Optional ByRef dCommission As Decimal = Nothing, Optional ByVal iTrackableItemID As Integer = 0, Optional ByVal dNonSaleStaffCommission As Decimal = 0) As Integer
        Try
            ' The product type is derived in two steps, product to class and class to type, so
            ' that the connection definition component for that type can be found.
            Dim iProductClassID As Integer = dtProduct.Select("ProductID=" & iProductID)(0)("ProductClassID")
            Dim iProductTypeID As Integer = cSession.dsCache.Tables("tblProductClass").Select("ProductClassID=" & iProductClassID)(0)("ProductTypeID")
            Dim dtConnectionDefinitionComponent As DataTable = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
            Dim rPrePayRestrictedComponent() As DataRow = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iPrepayConnectionDefinitionID & " and ProductTypeID=" & iProductTypeID)
            Dim iSupplierID As Integer
            Dim rTrackableItem As DataRow()
            If rPrePayRestrictedComponent IsNot Nothing AndAlso rPrePayRestrictedComponent.Length > 0 Then
                ' When the component has no fixed supplier, the supplier comes from the user's
                ' choice (when there is no trackable item) or from the trackable item's own row.
                If IsDBNull(rPrePayRestrictedComponent(0)("SupplierID")) Then
                    If iTrackableItemID = 0 Then
                        iSupplierID = ShowProductSupplierScreen(iProductID, , dCommission, dNonSaleStaffCommission)
                    Else
                        rTrackableItem = dtTrackableItem.Select("TrackableItemID=" & iTrackableItemID)
                        If rTrackableItem.Length > 0 Then
                            iSupplierID = rTrackableItem(0)("SupplierID")
                        End If
                    End If
                    ' This call fills the ByRef commissions. Its return value is ignored, so
                    ' iSupplierID is returned even when no commission rows exist.
                    ShowProductSupplierScreen(iProductID, IIf(rPrePayRestrictedComponent(0)("bCommissionPaidByServiceProvider"), iPrePayServiceProviderID, iSupplierID), dCommission, dNonSaleStaffCommission)
                    Return iSupplierID
                End If
                ' When the commission is paid by the service provider, the class-level provider ID
                ' is used instead of the component supplier.
                If rPrePayRestrictedComponent(0)("bCommissionPaidByServiceProvider") Then
                    iSupplierID = iPrePayServiceProviderID
                Else
                    iSupplierID = rPrePayRestrictedComponent(0)("SupplierID")
                End If
                ' A fixed supplier with no single commission row for this product is rejected by
                ' returning 0. If no component row matches, the function also returns 0, the
                ' default.
                If ShowProductSupplierScreen(iProductID, iSupplierID, dCommission, dNonSaleStaffCommission) = 0 Then
                    Return 0
                Else
                    Return iSupplierID
                End If
            End If
        Catch ex As Exception
            Return 0
        End Try
    End Function

    Private Function ShowProductSupplierScreen(ByVal iProductID As Integer, Optional ByVal iSupplierID As Integer = 0, Optional ByRef dCommission As Decimal = Nothing, Optional ByRef dNonSaleStaffCommission As Decimal = Nothing) As Integer
        ' The web service call sits outside the Try, so its exceptions reach the caller.
        ' GetPrePayRestrictedSupplier turns them into 0.
        Dim dsCommission As DataSet = oWS.ProductCommissionBySupplierList(iSupplierID, iProductID, cSession.DealerCode)
        Dim dtCommission As DataTable = dsCommission.Tables("tblProductCommission")
        Dim frm As frmSaleHandsetTariffServiceProviders
        Dim rProd As DataRow
        Try
            If dtCommission Is Nothing OrElse dtCommission.Rows.Count = 0 Then
                Return 0

            ElseIf dtCommission.Rows.Count = 1 Then
                rProd = dtCommission.Rows(0)
                ' The country commission wins when present, then the category commission, then 0.
                ' Example: Country DBNull and Category 5 give 5.
                dCommission = IIf(IsDBNull(rProd("CountryCommission")),
                                     IIf(IsDBNull(rProd("CategoryCommission")), 0, rProd("CategoryCommission")),
                                     rProd("CountryCommission"))
                ' The branch depends on which commission is present, not on the non-sale columns.
                ' Val of the value joined to an empty string turns DBNull into 0.
                dNonSaleStaffCommission = IIf(IsDBNull(rProd("CountryCommission")),
                                              IIf(IsDBNull(rProd("CategoryCommission")), 0, Val(rProd("CategoryNonSaleStaffCommission") & "")),
                                              Val(rProd("CountryNonSaleStaffCommission") & ""))
                Return dtCommission.Rows(0)("SupplierID")

            Else
                ' Several rows reach this branch. A given supplier without exactly one row is
                ' rejected.
                If iSupplierID <> 0 Then
                    'this supplier is not avaliable
                    Return 0
                ElseIf iSupplierID = 0 Then
                    'Set the supplier from the know list of rows
                    frm = New frmSaleHandsetTariffServiceProviders(dtCommission)
                    frm.CalritroOwner = Me
                    frm.StartPosition = FormStartPosition.CenterParent
                    ' Only when the dialog returns OK is the chosen supplier's row looked up and
                    ' its commissions copied out. Cancel returns 0.
                    If frm.ShowDialog = Windows.Forms.DialogResult.OK Then
                        rProd = dtCommission.Select("SupplierID=" & frm.SupplierID)(0)
                        dCommission = IIf(IsDBNull(rProd("CountryCommission")),
                                             IIf(IsDBNull(rProd("CategoryCommission")), 0, rProd("CategoryCommission")),
                                             rProd("CountryCommission"))
                        dNonSaleStaffCommission = IIf(IsDBNull(rProd("CountryCommission")),
                                              IIf(IsDBNull(rProd("CategoryCommission")), 0, Val(rProd("CategoryNonSaleStaffCommission") & "")),
                                              Val(rProd("CountryNonSaleStaffCommission") & ""))
                        Return frm.SupplierID
                    Else
                        Return 0
                    End If
                End If
                'Show the grid and get the supplierSupplier form
            End If
        Catch ex As Exception
            ' After the message, the function falls through and returns 0, the Integer default.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

#End Region

End Class
