' Works out, for each imported connection row on this form, the connection definition, the event's
' connect or disconnect meaning, the dealer check and the trackable numbers (phone, SIM serial,
' IMEI), then builds new trackable rows. SetTrackingDetails fills dtTrackableFormat. ValidateInput
' checks that table, and WriteTrackingDetails turns it into rows of dtTrackableItem and
' dtTrackableNumber, calling the other two first and in that order. Most results come back through
' form fields such as ISConnect, iServiceProviderID, HandsetProductID and SimProductID, or through
' the import row's Error and bError columns, not through return values. Option Compare Text makes
' = string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConnectionImport : Inherits frmBase

    ''' <summary>
    ''' Returns the ConnectionDefinitionID that links the product's class to the current
    ''' iServiceProviderID, or 0 when iProductID is not positive or the lookup fails. It may also
    ''' replace the form's iServiceProviderID with the network's default provider.
    ''' </summary>
    Private Function ShowServiceProviderScreen(ByVal iProductID As Integer, Optional ByVal iSPID As Integer = 0) As Integer


        Dim drConnectionDefinitionComponentProductClass() As DataRow
        Dim dtConnectionDefinitionComponentProductClassNew As DataTable
        Dim ProductClassID As Integer
        Dim iConnectionDefinitionID As Integer

        ' Clone copies only the schema, so the working table starts empty and gathers at most one
        ' row per service provider.
        dtConnectionDefinitionComponentProductClassNew = dtConnectionDefinitionComponentProductClass.Clone

        If iProductID > 0 Then
            ' The product must already be in dtProduct. This line is outside the Try, so a missing
            ' product throws to the caller instead of showing a message.
            ProductClassID = dtProduct.Select("ProductID=" & iProductID)(0).Item("ProductClassID")

            drConnectionDefinitionComponentProductClass = dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID)

            For Each dr As DataRow In drConnectionDefinitionComponentProductClass
                ' Keeps only the first row for each provider. For example, class rows for
                ' providers 4, 4 and 7 leave two rows, 4 and 7.
                If dtConnectionDefinitionComponentProductClassNew.Select("ServiceProviderID=" & dr("ServiceProviderID")).Length = 0 Then
                    dtConnectionDefinitionComponentProductClassNew.ImportRow(dr)
                End If
            Next

            Try

                ' After deduplication the count is 0 or 1. A count of 1 means the current provider
                ' has a definition for this class.
                If dtConnectionDefinitionComponentProductClassNew.Select("ServiceProviderID=" & iServiceProviderID).Length = 1 Then
                    iConnectionDefinitionID = dtConnectionDefinitionComponentProductClassNew.Select("ServiceProviderID=" & iServiceProviderID)(0).Item("ConnectionDefinitionID")

                Else

                    ' Fallback: reads the provider list from the web service and takes
                    ' DefaultServiceProviderID for the network of the first collected row. If no
                    ' rows were collected, Rows(0) throws and the catch shows the message.
                    Dim dtServiceProvider As DataTable = Common.oWS.NetworkServiceProviderList(0, cSession.DealerCode).Tables(0)
                    iServiceProviderID = dtServiceProvider.Select("NetworkID =" & dtConnectionDefinitionComponentProductClassNew.Rows(0)("NetworkID"))(0)("DefaultServiceProviderID")
                    iConnectionDefinitionID = dtConnectionDefinitionComponentProductClassNew.Select("ServiceProviderID=" & iServiceProviderID)(0).Item("ConnectionDefinitionID")

                End If

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End If

        Return iConnectionDefinitionID

    End Function

    ''' <summary>
    ''' Maps the event type through dsFields and sets ISConnect. "Disconnection" gives False,
    ''' "Connection (upgrade)" gives True and sets iUpgrade to "Y", and any other mapping or no
    ''' match gives True. Nothing here sets iUpgrade back from "Y".
    ''' </summary>
    Private Function Get_Event(EventType As String) As Boolean

        Dim drEvent() As DataRow

        ' The first matching row decides the result; further matches are ignored.
        drEvent = dsFields.Select("EventType = '" & EventType & "'")
        If drEvent.Length > 0 Then
            If drEvent(0)("MapEventType") = "Disconnection" Then
                ISConnect = False
            ElseIf drEvent(0)("MapEventType") = "Connection (upgrade)" Then
                iUpgrade = "Y"
                ISConnect = True
            Else
                ISConnect = True
            End If

        Else
            ISConnect = True
        End If

    End Function

    ''' <summary>
    ''' Checks the dealer on one import row and records any problem in its Error and bError columns.
    ''' Exceptions are written to the row as well, so this never shows a message box.
    ''' </summary>
    Private Function Get_Dealer(ByVal drImport As DataRow) As Integer
        'Return Dealer ID
        Dim drCustomer() As DataRow
        Dim drNetworkSelect() As DataRow
        Dim dtNetwork As DataTable
        Dim dealercode
        Try
            If drImport("bDistributorConnection") = True Then
                Exit Function
            End If
            ' Val turns an empty or non-numeric value into 0, so a blank MapedDealerID fails here.
            If Val(drImport("MapedDealerID").ToString) = 0 Then
                drImport("Error") = "Dealer code not recognised."
                drImport("bError") = True
                Exit Function
            End If

            dealercode = drImport("DealerCode").ToString
            ' The customer must match both the network dealer code and the current iNetworkID.
            drCustomer = dtCustomer.Select("NetworkDealerCode = '" & dealercode & "' and NetworkID = " & iNetworkID)

            ' Marks the error but carries on, so the network-select match below can still clear
            ' it.
            If drCustomer.Length <= 0 Then
                drImport("Error") = "Dealer code not recognised. - " & dealercode.ToString
                drImport("bError") = True
            End If

            dtNetwork = dtNetworkSelect
            drNetworkSelect = dtNetwork.Select("NetworkDealerCode = '" & dealercode & "'")
            ' A dealer code found in dtNetworkSelect turns the row into a distributor connection
            ' and clears any error set above. It also sets dealerName to the session company's
            ' trading name.
            If drNetworkSelect.Length > 0 Then
                dealerName = cSession.CompanyData.Tables(0).Rows(0)("TradingName").ToString
                drImport("Error") = ""
                drImport("bError") = False
                drImport("bDistributorConnection") = True
            End If


        Catch ex As Exception
            drImport("Error") = ex.Message
            drImport("bError") = True
        End Try


    End Function

    ''' <summary>
    ''' Checks that every character fits the data type: 1 allows letters only, 2 digits only, 3
    ''' letters or digits. Any other type ID accepts all text, and an empty string passes every type
    ''' because the loop never runs. For example, "AB12" passes type 3 and fails type 2 at "A".
    ''' </summary>
    Private Function ValidateInputText(ByVal sText As String, ByVal iDataTypeID As Integer) As Boolean

        Try

            Select Case iDataTypeID
                Case 1
                    For Each c As Char In sText.ToCharArray
                        If Char.IsLetter(c) = False Then
                            Return False
                        End If
                    Next
                Case 2
                    For Each c As Char In sText.ToCharArray
                        If Char.IsDigit(c) = False Then
                            Return False
                        End If
                    Next
                Case 3
                    For Each c As Char In sText.ToCharArray
                        If Char.IsLetterOrDigit(c) = False Then
                            Return False
                        End If
                    Next
            End Select
            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Validates every row of dtTrackableFormat. Each value must be non-blank, match its character
    ''' type and fit MinLength and MaxLength, where 0 means no limit. Then no number may already
    ''' exist on the server, and iDealerID must not be -1. The length and existence failures append
    ''' to ErrDescription; the blank and character-type failures return False without a message.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Dim dr() As DataRow
        Dim ErrMessage As String

        Try
            For Each drv As DataRowView In dtTrackableFormat.DefaultView
                ' ToString on DBNull gives "", so the Trim test also covers nulls. Or evaluates
                ' both sides.
                If (IsDBNull(drv("TrackableFormatNumber")) Or drv("TrackableFormatNumber").ToString.Trim = "") Then
                    Return False
                Else
                    'validate input text
                    dr = dtTrackableFormatAll.Select("TrackableFormatID=" & drv("TrackableFormatID"))
                    ' A format ID missing from dtTrackableFormatAll skips every content check for
                    ' that row.
                    If dr.Length > 0 Then
                        Select Case CInt(dr(0)("DataTypeID"))
                            Case 1
                                ErrMessage = "characters"
                            Case 2
                                ErrMessage = "numbers"
                            Case 3
                                ErrMessage = "characters/numbers"
                        End Select

                        If ValidateInputText(drv("TrackableFormatNumber"), CInt(dr(0)("DataTypeID"))) = False Then
                            Select Case dr(0)("DataTypeID")
                                Case 1
                                Case 2
                                Case 3
                            End Select

                            Return False
                        End If

                        ' Example: MinLength 15 and a 14-character value fails, unless iNetworkID
                        ' is 5, when short values are allowed. A MinLength of 0 turns the check
                        ' off.
                        If drv("TrackableFormatNumber").ToString.Length < dr(0)("MinLength") And dr(0)("MinLength") <> 0 Then
                            If iNetworkID <> 5 Then
                                ErrDescription &= " / " & "Invalid trackable item length."
                                Return False
                            End If
                        End If
                        ' The upper bound applies on every network. For example, MaxLength 20
                        ' rejects a 21-character value.
                        If drv("TrackableFormatNumber").ToString.Length > dr(0)("MaxLength") And dr(0)("MaxLength") <> 0 Then
                            ErrDescription &= " / " & "Invalid trackable item length."
                            Return False
                        End If
                    End If
                End If
            Next

            For Each drv As DataRowView In dtTrackableFormat.DefaultView
                ' Format type 3 numbers are not checked for existence; every other type makes one
                ' web service call per row.
                If drv("TrackableFormatTypeID") <> 3 Then
                    If Common.oWS.IsTrackableItemExist(drv("TrackableFormatNumber"), drv("TrackableFormatTypeID"), cSession.DealerCode) Then
                        ErrDescription &= " / " & "Trackable Item Exist."
                        Return False
                    End If
                End If

            Next

            ' Runs only after all numbers pass, so a dealer of -1 fails silently, without adding
            ' to ErrDescription.
            If iDealerID = -1 Then
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Saves the handset trackable data held in mdsHandsetTrackableDetail. Both of its tables must
    ''' exist and have rows. Each table is copied into its own DataSet for the service call, and the
    ''' field is then replaced by the service's response.
    ''' </summary>
    Private Function updateNewHandsetTrackable() As Boolean
        Try
            Dim dsMasterNew As DataSet
            Dim dsChildNew As DataSet
            If mdsHandsetTrackableDetail Is Nothing = True Then
                Return False
            End If

            If mdsHandsetTrackableDetail.Tables("tblTrackableItem") Is Nothing = True Or mdsHandsetTrackableDetail.Tables("tblTrackableNumber") Is Nothing = True Then
                Return False
            End If

            If mdsHandsetTrackableDetail.Tables("tblTrackableItem").Rows.Count = 0 Or mdsHandsetTrackableDetail.Tables("tblTrackableNumber").Rows.Count = 0 Then
                Return False
            End If

            dsMasterNew = New DataSet
            dsChildNew = New DataSet
            dsMasterNew.Merge(mdsHandsetTrackableDetail.Tables("tblTrackableItem"))
            dsChildNew.Merge(mdsHandsetTrackableDetail.Tables("tblTrackableNumber"))
            mdsHandsetTrackableDetail = Common.oWS.SaveTrackableItemsForDiscrepancy(dsMasterNew, dsChildNew, Nothing, cSession.DealerCode)
            ' NewTrackableID comes from the first item row of the response. If that row is
            ' missing, the catch returns False after the field has already been replaced.
            Me.NewTrackableID = CInt(mdsHandsetTrackableDetail.Tables("tblTrackableItem").Rows(0)("TrackableItemID"))
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Before saving, makes sure the first dtTrackableItem row has a supplier, using iDealerID when
    ''' SupplierID is 0. If iDealerID is also 0, Exit Function returns the default False.
    ''' </summary>
    Private Function updateNewSimTrackable() As Boolean

        Try
            Dim dsMasterNew As DataSet
            Dim dsChildNew As DataSet

            If dtTrackableItem.Rows(0)("SupplierID") = 0 Then
                If iDealerID <> 0 Then
                    dtTrackableItem.Rows(0)("SupplierID") = iDealerID
                Else
                    Exit Function
                End If
            End If

            ' Only a negative SimTrackableNo leads to a save; zero or positive values skip
            ' straight to returning True. After a save, SimTrackableNo holds the saved
            ' TrackableItemID.
            If SimTrackableNo < 0 And SimTrackableNo <> 0 Then
                If mdsSimTrackableDetail Is Nothing = True Then
                    Return False
                End If

                If mdsSimTrackableDetail.Tables("tblTrackableItem") Is Nothing = True Or mdsSimTrackableDetail.Tables("tblTrackableNumber") Is Nothing = True Then
                    Return False
                End If

                If mdsSimTrackableDetail.Tables("tblTrackableItem").Rows.Count = 0 Or mdsSimTrackableDetail.Tables("tblTrackableNumber").Rows.Count = 0 Then
                    Return False
                End If

                dsMasterNew = New DataSet
                dsChildNew = New DataSet
                dsMasterNew.Merge(mdsSimTrackableDetail.Tables("tblTrackableItem"))
                dsChildNew.Merge(mdsSimTrackableDetail.Tables("tblTrackableNumber"))
                mdsSimTrackableDetail = Common.oWS.SaveTrackableItemsForDiscrepancy(dsMasterNew, dsChildNew, Nothing, cSession.DealerCode)
                If mdsSimTrackableDetail.Tables("tblTrackableItem") IsNot Nothing AndAlso mdsSimTrackableDetail.Tables("tblTrackableItem").Rows.Count > 0 Then
                    SimTrackableNo = mdsSimTrackableDetail.Tables("tblTrackableItem").Rows(0)("TrackableItemID")
                Else
                    Return False
                End If

            End If
            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Builds the new trackable item row and one number row per format, but only when ValidateInput
    ''' passes. A failure just exits with no message, leaving ErrDescription for the caller.
    ''' </summary>
    Private Sub WriteTrackingDetails(ByVal iProductID As Integer, ByVal drImport As DataRow)
        Try
            Dim drNew As DataRow
            Dim TrackableItemSet As DataSet
            Dim TrackableNumberSet As DataSet
            Dim TrackableItemID As Integer

            SetTrackingDetails(iProductID, drImport)
            If ValidateInput() = False Then
                Exit Sub
            End If

            ' The -1 arguments are passed to both list calls; the returned tables supply the
            ' schemas that the new rows below are added to.
            TrackableItemSet = Common.oWS.TrackableItemList(-1, -1, -1, -1, cSession.DealerCode)
            TrackableNumberSet = Common.oWS.TrackableNumberList(-1, -1, -1, -1, cSession.DealerCode)

            dtTrackableItem = TrackableItemSet.Tables("tblTrackableItem")

            ' Renames TrackableItemDetails to TrackableNumbers when needed, so the summary text
            ' built below has a column to go into.
            If dtTrackableItem.Columns("TrackableNumbers") Is Nothing = True Then
                dtTrackableItem.Columns("TrackableItemDetails").ColumnName = "TrackableNumbers"
            End If

            dtTrackableNumber = TrackableNumberSet.Tables("tblTrackableNumber")

            drNew = dtTrackableItem.NewRow
            dtTrackableItem.Rows.Add(drNew)
            drNew("GRNDetailID") = DBNull.Value
            drNew("SiteID") = DBNull.Value
            drNew("ProductID") = iProductID
            drNew("ItemStatusID") = mCommon.ItemStatus.Available
            drNew("Note") = DBNull.Value
            drNew("LocationID") = DBNull.Value
            drNew("bWithDiscrepancy") = 0
            drNew("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drNew("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drNew("SupplierID") = DBNull.Value
            ' The ID read from the new item row links each number row below to this item.
            TrackableItemID = drNew("TrackableItemID")
            ' Adds a column to carry the format type; the table comes fresh from the service on
            ' each call, so the name is not yet taken.
            dtTrackableNumber.Columns.Add("TrackableFormatTypeID")

            For Each dr As DataRow In dtTrackableFormat.Rows
                Dim drnew2 As DataRow
                drnew2 = dtTrackableNumber.NewRow
                dtTrackableNumber.Rows.Add(drnew2)
                drnew2("TrackableItemID") = TrackableItemID
                drnew2("TrackableFormatID") = dr("TrackableFormatID")
                drnew2("TrackableNo") = dr("TrackableFormatNumber")
                drnew2("TrackableFormatTypeID") = dr("TrackableFormatTypeID")
                drnew2("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drnew2("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                ' Joins the pairs with " , ". For example, formats IMEI "111" and SIM "222" give
                ' "IMEI: 111 , SIM: 222". Appending "" turns a DBNull into an empty string, so the
                ' first pair gets no separator.
                If drNew("TrackableNumbers") & "" <> "" Then
                    drNew("TrackableNumbers") &= " , "
                End If
                drNew("TrackableNumbers") &= dr("TrackableFormatName") & ": " & dr("TrackableFormatNumber")
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the format list and an empty clone of the cached item table. It then finds the
    ''' product's class and rebuilds dtTrackableFormat with one row per tracking format that class
    ''' requires. Each row's number is taken from the import row by format ID: 3 from PhoneNumber, 5
    ''' from SimSerial, and any other ID from IMEI.
    ''' </summary>
    Private Sub SetTrackingDetails(ByVal iProductID As Integer, ByVal drImport As DataRow)

        Try
            dtTrackableFormatAll = Common.oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Clone

            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            Dim drProduct() As DataRow
            Dim ProductClassID As Integer
            Dim drProductClassTracking() As DataRow

            drProduct = dtProduct.Select("ProductID =" & iProductID)
            If drProduct.Length > 0 Then
                ProductClassID = dtProduct.Select(" ProductID =" & iProductID)(0).Item("ProductClassID")
            Else
                ' A product missing from dtProduct is loaded into the session cache and copied
                ' across. dr(0) assumes the refresh found it.
                UpdateProductCache(iProductID)
                Dim dr() As DataRow
                dr = cSession.dsCache.Tables("tblProduct").Select("Productid = " & iProductID)
                dtProduct.ImportRow(dr(0))
                ProductClassID = dtProduct.Select(" ProductID =" & iProductID)(0).Item("ProductClassID")
            End If


            ' Rebuilt on every call, so rows from the previous import row are dropped. All four
            ' columns are untyped and hold strings.
            dtTrackableFormat = New DataTable("tblTrackableFormat")
            dtTrackableFormat.Columns.Add("TrackableFormatName")
            dtTrackableFormat.Columns.Add("TrackableFormatTypeID")
            dtTrackableFormat.Columns.Add("TrackableFormatID")
            dtTrackableFormat.Columns.Add("TrackableFormatNumber")


            Dim iRowCount As Integer

            ' If the class has no tracking formats, the table stays empty and ValidateInput's
            ' per-row checks have nothing to test.
            If dtProductClassTracking Is Nothing = False AndAlso dtProductClassTracking.Select("ProductClassID =" & ProductClassID).Length > 0 Then
                drProductClassTracking = dtProductClassTracking.Select("ProductClassID =" & ProductClassID)

                For Each dr As DataRow In drProductClassTracking

                    Dim drNew As DataRow
                    drNew = dtTrackableFormat.NewRow
                    drNew("TrackableFormatName") = dr("TrackableFormatName")
                    drNew("TrackableFormatTypeID") = dr("TrackableFormatTypeID")
                    drNew("TrackableFormatID") = dr("TrackableFormatID")
                    If dr("TrackableFormatID") = 3 Then
                        ' A 10-character number gets a leading "0". A trimmed 12-character one
                        ' loses its first two characters before the "0" is added, so 123456789012
                        ' becomes 03456789012. Any other length is copied as is.
                        If drImport("PhoneNumber").ToString.Length = 10 Then
                            drNew("TrackableFormatNumber") = "0" & drImport("PhoneNumber").ToString
                        ElseIf drImport("PhoneNumber").ToString.Trim.Length = 12 Then
                            drNew("TrackableFormatNumber") = "0" & Mid(drImport("PhoneNumber").ToString.Trim, 3, 12)
                        Else
                            drNew("TrackableFormatNumber") = drImport("PhoneNumber")
                        End If

                    ElseIf dr("TrackableFormatID") = 5 Then
                        drNew("TrackableFormatNumber") = drImport("SimSerial")
                    Else
                        drNew("TrackableFormatNumber") = drImport("IMEI")
                    End If
                    dtTrackableFormat.Rows.Add(drNew)
                    iRowCount += 1


                Next


            End If


            ' The default view lets existing numbers be edited but allows no rows to be added or
            ' removed.
            Dim view As DataView = dtTrackableFormat.DefaultView
            view.AllowDelete = False
            view.AllowEdit = True
            view.AllowNew = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

    ''' <summary>
    ''' Looks up the product by supplier code or supplier product ID and takes the first candidate
    ''' that is a type 1 product in dtProduct. It sets HandsetProductID, HandsetProductName and also
    ''' SimProductName. Results are left in these fields.
    ''' </summary>
    Private Function Get_HandsetProductID(Optional ByVal Product As String = "") As Integer

        Dim dr() As DataRow
        Dim drProduct() As DataRow

        HandsetProductID = 0
        HandsetSupplierId = 0
        HandsetProductName = ""

        If Product = "" Then
            HandsetProductID = 0
            HandsetSupplierId = 0
            Exit Function
        Else
            dr = dtProductSupplierList.Select("SupplierProductCode ='" & Product & "' or SupplierProductID = '" & Product & "'")
            For Each drs As DataRow In dr
                drProduct = dtProduct.Select(" ProductID =" & drs("ProductID") & " and ProductTypeId = 1 ")

                ' Set for every candidate examined, so it ends as the supplier of the matching
                ' row, or of the last row when none match.
                HandsetSupplierId = drs("SupplierId")

                If drProduct.Length > 0 Then
                    HandsetProductID = drProduct(0)("ProductID")
                    HandsetProductName = drProduct(0)("Name")

                    ' This overwrites SimProductName, so calling Get_SimProductID afterwards
                    ' resets it.
                    SimProductName = drProduct(0)("Name")
                    Exit Function
                End If
            Next

        End If
    End Function

    ''' <summary>
    ''' Works like Get_HandsetProductID but matches type 5 products and fills the Sim fields.
    ''' SimSupplierId keeps the last examined supplier when no product matches.
    ''' </summary>
    Private Function Get_SimProductID(Optional ByVal Product As String = "") As Integer

        Dim dr() As DataRow
        Dim drProduct() As DataRow

        SimProductID = 0
        SimSupplierId = 0
        SimProductName = ""

        ' Thanks to Option Compare Text, only an empty string takes this branch; all Sim fields
        ' are then 0 or empty.
        If Product = "" Then
            SimProductID = 0
            SimSupplierId = 0
            Exit Function
        Else
            dr = dtProductSupplierList.Select("SupplierProductCode ='" & Product & "' or SupplierProductID = '" & Product & "'")
            For Each drs As DataRow In dr
                drProduct = dtProduct.Select(" ProductID =" & drs("ProductID") & " and ProductTypeId = 5 ")

                SimSupplierId = drs("SupplierId")

                If drProduct.Length > 0 Then
                    SimProductID = drProduct(0)("ProductID")
                    SimProductName = drProduct(0)("Name")
                    Exit Function
                End If
            Next

        End If
    End Function


End Class
