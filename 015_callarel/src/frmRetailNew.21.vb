' Validates required customer details on the current sale customer row and adjusts inventory for
' sale order lines that were added or changed. The field check reads drSaleCustomer, the cached
' country table mdtCountry and the flags bMobilePhoneEmailMandetory and bPostcodeNotMandatory. It
' reports each gap by appending a message to a list the caller passes in and keeps across calls.
' The inventory pass walks dtSaleOrderDetail, looks up each line's product in dtProduct and its
' trackable items in dtSaleOrderItem, and hands every adjustment to InventoryAdd. The discrepancy
' lookup only reads a table in the session cache. Option Compare Text makes the string comparisons
' below case-insensitive.
Option Compare Text
Imports System.Data.Common
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.Commission
Imports System.Data.SqlClient


Partial Public Class frmRetailNew
    Inherits frmBase

#Region "Menu/ToolBar Functions"
    

    ''' <summary>
    ''' Checks one required-field id against drSaleCustomer. A case only tests its field when
    ''' bEnable is True, a customer row exists and its table has the column. If any of these fails,
    ''' control falls through to the final Return True, so a disabled field or a missing column
    ''' counts as valid. An empty field appends a newline and a message to MissingInfoList and
    ''' returns False. Because MissingInfoList is ByRef, messages pile up across calls, and the
    ''' first one starts with a line break. b2BFieldOmmit skips the sex, employment, residential and
    ''' marital checks.
    ''' </summary>
    Private Function ValidateMandetoryField(ByVal iFieldID As Integer, ByVal bEnable As Boolean, ByRef MissingInfoList As String, ByVal b2BFieldOmmit As Boolean) As Boolean
        Select Case iFieldID
            Case eSaleOrderRequiredInfo.FirstName
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("FirstName") Is Nothing = False Then
                    ' DBNull is first turned into "" so that null and blank text are treated
                    ' alike. IIf evaluates both branches, which is harmless here because both are
                    ' plain reads. For example, a FirstName of DBNull gives "" = "", so the
                    ' message is added and the function returns False.
                    If (IIf(IsDBNull(drSaleCustomer("FirstName")), "", drSaleCustomer("FirstName")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer first name."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.LastName
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("LastName") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("LastName")), "", drSaleCustomer("LastName")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer last name."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.HomePhone
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("Phone") Is Nothing = False Then
                    ' An empty phone is reported only when bMobilePhoneEmailMandetory is False.
                    ' When that flag is True, a blank phone returns True. The mobile and email
                    ' cases below follow the same rule.
                    If (IIf(IsDBNull(drSaleCustomer("Phone")), "", drSaleCustomer("Phone")) = "" AndAlso bMobilePhoneEmailMandetory = False) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer phone."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.Mobile
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("Mobile") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("Mobile")), "", drSaleCustomer("Mobile")) = "" AndAlso bMobilePhoneEmailMandetory = False) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer mobile."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.Email
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("Email") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("Email")), "", drSaleCustomer("Email")) = "" AndAlso bMobilePhoneEmailMandetory = False) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer email."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.Sex
                ' When b2BFieldOmmit is True the whole guard fails and the case passes without
                ' checking the value. TimeWithEmployer, ResedentialStatusID, MaritalStatusID,
                ' EmploymentTypeID and EmploymentStatusID are skipped the same way.
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("Sex") Is Nothing = False AndAlso b2BFieldOmmit = False Then
                    If (IIf(IsDBNull(drSaleCustomer("Sex")), "", drSaleCustomer("Sex")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer sex."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.Birthday
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("Birthday") Is Nothing = False Then
                    ' Birthday is tested only for DBNull, with no comparison against "", so any
                    ' stored value passes.
                    If (IsDBNull(drSaleCustomer("Birthday"))) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer birthday."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.TimeWithEmployer
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("TimeWithEmployer") Is Nothing = False AndAlso b2BFieldOmmit = False Then
                    ' Numeric columns map DBNull to 0, and a stored 0 fails the same way. For
                    ' example, TimeWithEmployer = 0 and TimeWithEmployer = DBNull both add the
                    ' duration message. The ID-based cases that follow use the same zero test.
                    If (IIf(IsDBNull(drSaleCustomer("TimeWithEmployer")), 0, drSaleCustomer("TimeWithEmployer")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer duration with employer."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.ResedentialStatus
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("ResedentialStatusID") Is Nothing = False AndAlso b2BFieldOmmit = False Then
                    If (IIf(IsDBNull(drSaleCustomer("ResedentialStatusID")), 0, drSaleCustomer("ResedentialStatusID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer resedential status."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.NetworkReference
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("NetworkReferenceNo") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("NetworkReferenceNo")), "", drSaleCustomer("NetworkReferenceNo")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer network reference."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.CustomerCategory
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("CustomerCategoryID") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("CustomerCategoryID")), 0, drSaleCustomer("CustomerCategoryID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer customer category."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.MaritalStatus
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("MaritalStatusID") Is Nothing = False AndAlso b2BFieldOmmit = False Then
                    If (IIf(IsDBNull(drSaleCustomer("MaritalStatusID")), 0, drSaleCustomer("MaritalStatusID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer marital status."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.EmploymentType
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("EmploymentTypeID") Is Nothing = False AndAlso b2BFieldOmmit = False Then
                    If (IIf(IsDBNull(drSaleCustomer("EmploymentTypeID")), 0, drSaleCustomer("EmploymentTypeID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer employment type."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.EmploymentStatus
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("EmploymentStatusID") Is Nothing = False AndAlso b2BFieldOmmit = False Then
                    If (IIf(IsDBNull(drSaleCustomer("EmploymentStatusID")), 0, drSaleCustomer("EmploymentStatusID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer employment status."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.AccountManager
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("AccountManagerID") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("AccountManagerID")), 0, drSaleCustomer("AccountManagerID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer account manager."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.CustomerSource
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("SourceID") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("SourceID")), 0, drSaleCustomer("SourceID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer customer source."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.PostCode
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("PostCode") Is Nothing = False Then
                    ' Before the post code is tested, the customer's country can switch the
                    ' requirement off. This lookup only runs when the row has a CountryID column.
                    If drSaleCustomer.Table.Columns("CountryID") Is Nothing = False Then
                        ' A null CountryID becomes 0, so the lookup filters on "CountryID = 0".
                        Dim iCountryID As Integer = CInt(IIf(IsDBNull(drSaleCustomer("CountryID")), 0, drSaleCustomer("CountryID")))
                        ' bPostcodeNotMandatory is only updated when mdtCountry holds a matching
                        ' row. Otherwise it keeps whatever value it had from earlier, because it
                        ' is a shared field, not a local.
                        If mdtCountry IsNot Nothing AndAlso mdtCountry.Select("CountryID = " & iCountryID).Length > 0 Then
                            ' The country's bPostcodeNotMandatory flag is copied into the
                            ' form-level field, with DBNull read as False. The filter is run again
                            ' here rather than reusing the earlier result.
                            bPostcodeNotMandatory = IIf(IsDBNull(mdtCountry.Select("CountryID = " & iCountryID)(0)("bPostcodeNotMandatory")), False, mdtCountry.Select("CountryID = " & iCountryID)(0)("bPostcodeNotMandatory"))
                        End If
                    End If
                    ' A blank post code fails only when the post code is required. For example, if
                    ' the country row has bPostcodeNotMandatory = True, an empty PostCode still
                    ' returns True.
                    If ((IIf(IsDBNull(drSaleCustomer("PostCode")), "", drSaleCustomer("PostCode")) = "") AndAlso bPostcodeNotMandatory = False) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer post code."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.AddressLine1
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("AddressLine1") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("AddressLine1")), "", drSaleCustomer("AddressLine1")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer address line1."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.AddressLine2
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("AddressLine2") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("AddressLine2")), "", drSaleCustomer("AddressLine2")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer address line2."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.AddresLine3
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("AddressLine3") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("AddressLine3")), "", drSaleCustomer("AddressLine3")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer address line3."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.AdressLine4
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("AddressLine4") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("AddressLine4")), "", drSaleCustomer("AddressLine4")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer address line4."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.AddressLine5
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("AddressLine5") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("AddressLine5")), "", drSaleCustomer("AddressLine5")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer address line5."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.City
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("City") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("City")), "", drSaleCustomer("City")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer city."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.State
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("State") Is Nothing = False Then
                    If (IIf(IsDBNull(drSaleCustomer("State")), "", drSaleCustomer("State")) = "") Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer state."
                        Return False
                    Else
                        Return True
                    End If
                End If
            Case eSaleOrderRequiredInfo.Country
                If bEnable AndAlso drSaleCustomer IsNot Nothing AndAlso drSaleCustomer.Table.Columns("CountryID") Is Nothing = False Then
                    ' CountryID is treated as missing when it is null or 0.
                    If (IIf(IsDBNull(drSaleCustomer("CountryID")), 0, drSaleCustomer("CountryID")) = 0) Then
                        MissingInfoList = MissingInfoList & vbNewLine & "Please enter customer country."
                        Return False
                    Else
                        Return True
                    End If
                End If

            ' Field ids with no case here are treated as satisfied.
            Case Else
                Return True
        End Select
        ' Reached when a case's guard is False, for example when bEnable is False or the column is
        ' absent, so the field passes.
        Return True
    End Function

    ''' <summary>
    ''' Returns True when the cached tblStockDiscrepancyDetails table has at least one row for the
    ''' given trackable item. If the table is not in cSession.dsCache or no row matches, control
    ''' leaves the function without a Return, and the Boolean default of False is returned.
    ''' </summary>
    Private Function HasDiscrepancy(ByVal iTrackableItemID As Integer) As Boolean
        Try
            ' The table name is looked up in the session's cached DataSet. A missing table gives
            ' Nothing, and the next check guards against that.
            Dim dtStockDiscrepancyDetails As DataTable = Calritro.View.Common.cSession.dsCache.Tables("tblStockDiscrepancyDetails")
            If dtStockDiscrepancyDetails Is Nothing = False Then
                If dtStockDiscrepancyDetails.Select("TrackableItemID=" & iTrackableItemID).Length > 0 Then
                    Return True
                End If
            End If
        Catch ex As System.Exception
            ' Any failure, such as a bad filter expression, is passed on to the caller.
            Throw ex

        End Try
    End Function
    ''' <summary>
    ''' Pushes inventory changes for every sale order line that is new or edited. It takes the same
    ''' path for trackable and non-trackable products but passes different arguments to
    ''' InventoryAdd. It should run while row states still show which lines changed, because the
    ''' Select below depends on DataViewRowState.
    ''' </summary>
    Private Sub CreateDiscrepancyDetail()
        Try
            'Adjust inventory  for saleorder detail rows added or modified.
            For Each drSaleOrderDetail As DataRow In dtSaleOrderDetail.Select(Nothing, Nothing, DataViewRowState.Added Or DataViewRowState.ModifiedOriginal)
                ' If no product matches the ProductID, drProduct is empty and the line is skipped
                ' entirely.
                Dim drProduct() As DataRow = dtProduct.Select("ProductID=" & drSaleOrderDetail("ProductID"))
                'If product is non intangible (product and giftVocher) then adjust the inventory for sale otherwise not.
                If drProduct.Length > 0 AndAlso Not drProduct(0)("bIntangible") Then
                    ' Trackable lines are adjusted once per item row in dtSaleOrderItem. Other
                    ' lines are adjusted once with the whole quantity.
                    If CBool(drSaleOrderDetail("IsTrackable")) Then
                        ' A negative quantity passes -1 to InventoryAdd for each linked trackable
                        ' item. The last three arguments are all zeros.
                        If drSaleOrderDetail("Quantity") < 0 Then
                            For Each drSaleOrderItem As DataRow In dtSaleOrderItem.Select("SaleOrderDetailID=" & drSaleOrderDetail("SaleOrderDetailID"))
                                ' TrackableItemID must be present on every item row, because CInt
                                ' on DBNull would throw and stop the whole loop.
                                InventoryAdd(CInt(drSaleOrderDetail("ProductID")), -1, CInt(drSaleOrderItem("TrackableItemID")), 0, 0, 0)
                            Next
                        Else
                            'In case of return sale-mark the products returned in stock are non return-able.
                            Dim iReturnedQty As Integer = 0
                            ' For a zero or positive quantity, each linked item passes 1. Items
                            ' that already existed are handled differently from items added in
                            ' this edit.
                            For Each drSaleOrderItem As DataRow In dtSaleOrderItem.Select("SaleOrderDetailID=" & drSaleOrderDetail("SaleOrderDetailID"))
                                ' Item rows that are not newly added also pass 1, the detail's
                                ' SaleOrderDetailID and the running iReturnedQty. Newly added item
                                ' rows pass zeros for those arguments.
                                If drSaleOrderItem.RowState <> DataRowState.Added Then
                                    InventoryAdd(CInt(drSaleOrderDetail("ProductID")), 1, CInt(drSaleOrderItem("TrackableItemID")), 1, CInt(drSaleOrderDetail("SaleOrderDetailID")), iReturnedQty)
                                    ' iReturnedQty is 0 only for the first existing item, and
                                    ' later ones pass 1. For example, three existing items call
                                    ' InventoryAdd with a last argument of 0, 1 and 1.
                                    iReturnedQty = 1
                                Else
                                    InventoryAdd(CInt(drSaleOrderDetail("ProductID")), 1, CInt(drSaleOrderItem("TrackableItemID")), 0, 0, 0)
                                End If
                            Next
                        End If
                    Else
                        ' A row with an Original version was loaded and then edited, so its
                        ' previous quantity is passed as the fourth argument. For example, a line
                        ' changed from 2 to 5 calls InventoryAdd(ProductID, 5, 0, 2, 0, 0).
                        If drSaleOrderDetail.HasVersion(DataRowVersion.Original) Then
                            Dim iRetQty As Integer = drSaleOrderDetail("Quantity", DataRowVersion.Original)
                            InventoryAdd(CInt(drSaleOrderDetail("ProductID")), CInt(drSaleOrderDetail("Quantity")), 0, iRetQty, 0, 0)
                        Else
                            ' A newly added non-trackable line has no original version, so it
                            ' passes only its current quantity with zeros elsewhere.
                            InventoryAdd(CInt(drSaleOrderDetail("ProductID")), CInt(drSaleOrderDetail("Quantity")), 0, 0, 0, 0)
                        End If
                    End If
                End If
            Next
        Catch ex As System.Exception
            ' Any failure, including a CInt error on a null column, stops the loop and is passed
            ' to the caller. Adjustments already made for earlier lines are kept.
            Throw ex
        End Try
    End Sub


#End Region

End Class
