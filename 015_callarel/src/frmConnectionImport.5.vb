' Validates one imported connection row against its connection definition and writes every problem
' into that row's Error text and bError flag. ValidateConnection resolves the dealer and
' definition ID and then checks each definition component against the product rows kept in
' dsImportData.Tables(1) for the same importConnectionID. It uses IsProductInConnection to test
' whether a type is present and GetErrorMessageByProductType to build each message. When a SIM is
' needed it can add a SIM product row to that table, and later presence checks in the same run
' then count it. The class fields bNonMobileConnection and the three product-type fields carry
' state between these methods and across calls.
Option Compare Text

Partial Public Class frmConnectionImport
    Inherits callarel.frmBase

    ''' <summary>
    ''' Runs the checks for one import row in a fixed order: dealer, definition ID, definition
    ''' lookup, component multiplicities, then phone number. Nothing is returned. The results are
    ''' left in the row's Error and bError columns and in any SIM rows added to
    ''' dsImportData.Tables(1).
    ''' </summary>
    Private Sub ValidateConnection(ByVal drImport As DataRow)
        Try

            Dim drConnectionDefinition As DataRow
            Dim ConnectionDefinitionID As Integer

            ' Val of the text reads an empty or DBNull value as 0, so a row with no mapped dealer
            ' also goes to Get_Dealer.
            If Val(drImport("MapedDealerID").ToString) = 0 Then
                Call Get_Dealer(drImport)
            End If

            ' Val reads leading digits, so "12abc" gives 12 and empty text gives 0, and 0 sends
            ' the row to the fallback below.
            ConnectionDefinitionID = CInt(Val(drImport("ConnectionDefinitionID").ToString))

            ' With no usable ID, the definition comes from ShowServiceProviderScreen, called with
            ' iNetworkID and the ProductID of the first product row that qualifies. If no row
            ' qualifies, the ID stays at or below 0 and the definition lookup fails.
            If ConnectionDefinitionID <= 0 Then
                Dim dr() As DataRow
                ' Tables(1) holds the product rows of all imported connections, and they are tied
                ' to this row only through importConnectionID.
                dr = dsImportData.Tables(1).Select("importConnectionID =" & drImport("importConnectionID"))
                Dim k As Integer
                For k = 0 To dr.Length - 1
                    Dim drhandset As DataRow
                    Dim HandsetProductID As Integer
                    drhandset = dr(k)
                    HandsetProductID = Val(drhandset("ProductID").ToString)
                    ' A DBNull ProductTypeID counts as 0 and never matches. For example, rows of
                    ' types 1 and 3 with ProductIDs 10 and 20 pass 20 to the screen.
                    If Val(drhandset("ProductID").ToString) > 0 AndAlso (IIf(IsDBNull(drhandset("ProductTypeID")), 0, drhandset("ProductTypeID")) = 2 Or IIf(IsDBNull(drhandset("ProductTypeID")), 0, drhandset("ProductTypeID")) = 3) Then
                        ConnectionDefinitionID = ShowServiceProviderScreen(HandsetProductID, iNetworkID)
                        Exit For
                    End If
                Next
            End If

            ' An ID with no matching row in dtConnectionDefinition leaves the definition unset, and
            ' the row is then reported as an error below.
            If ConnectionDefinitionID > 0 Then
                ' Only the first matching definition row is used.
                Dim drDefinitions() As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
                If drDefinitions.Length > 0 Then drConnectionDefinition = drDefinitions(0)
            End If

            ' A missing definition is recorded but does not stop the method, so the component and
            ' phone checks still run for this row.
            If drConnectionDefinition Is Nothing Then

                ' Every message in this method is added the same way: the first is stored as it is
                ' and later ones are joined with " / ", so two failures give "A / B".
                If drImport("Error").ToString = "" Then
                    drImport("Error") = GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate")
                Else
                    drImport("Error") = drImport("Error") & " / " & GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate")
                End If

                drImport("bError") = True
            Else
                ' bNonMobileConnection is a class field read by the phone check at the end. When
                ' no definition is found it is not set, so it keeps the value left by an earlier
                ' call.
                bNonMobileConnection = drConnectionDefinition("bNonMobileConnection")
            End If

            Dim drCDCs() As DataRow
            Dim drCDC As DataRow

            ' When no definition was found, the component checks run against whatever
            ' components are stored under that ID.
            drCDCs = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)

            ' Each component is checked on its own and every failure adds its own message, so one
            ' row can collect several.
            For Each drCDC In drCDCs

                ' MultiplicityID selects the test. 1 fails when the type is present, 2 fails when
                ' more than one row of the type exists, and 4 and 5 fail when the type is absent.
                ' 3 checks nothing, and any other value is ignored.
                Select Case drCDC("MultiplicityID")
                    Case 1
                        ' A nonzero result means a product of this component's type is already in
                        ' the connection, and this multiplicity reports that. For example, a type
                        ' 1 component with a handset row present gets the handset text followed by
                        ' the Multiplicity00 text.
                        If IsProductInConnection(CInt(drCDC("ProductTypeID")), drImport, ConnectionDefinitionID) <> 0 Then

                            Dim SimProductID As Integer
                            Dim SimName As String
                            'If sim is there Allocate Sim automatically

                            Dim drCDCPC As DataRow           'Component ConnectionDefinitionComponentProductClassRow
                            Dim drSIMS() As DataRow          'All products those are in same Product Class

                            ' A SIM is only picked automatically when none is present. A present
                            ' SIM is reported as an error.
                            If drCDC("ProductTypeID") = 5 AndAlso IsProductInConnection(5, drImport, ConnectionDefinitionID) = 0 Then

                                ' The product classes linked to this component are tried in order,
                                ' and the first class that has any product in dtProduct supplies
                                ' the SIM.
                                For Each drCDCPC In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID =" & drCDC("ConnectionDefinitionComponentID"))
                                    drSIMS = dtProduct.Select("ProductClassID = " & drCDCPC("ProductClassID"))
                                    If Not drSIMS Is Nothing AndAlso drSIMS.Length > 0 Then
                                        ' Only the first row returned by Select is used, because
                                        ' no sort order is requested.
                                        SimProductID = drSIMS(0)("ProductID")
                                        SimName = drSIMS(0)("Name")
                                        Exit For
                                    End If
                                Next

                                ' A SimProductID of 0 or below is treated as no SIM found and is
                                ' reported with this multiplicity's message.
                                If SimProductID <= 0 Then
                                    If drImport("Error").ToString = "" Then
                                        drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate")
                                    Else
                                        drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate")
                                    End If
                                    drImport("bError") = True
                                Else

                                    drImport("SimName") = SimName
                                    Dim dr As DataRow

                                    ' The new row copies the link columns and the dates from the
                                    ' import row, so later IsProductInConnection calls for this
                                    ' connection count it as its SIM.
                                    dr = dsImportData.Tables(1).NewRow

                                    dr("ProductID") = SimProductID
                                    dr("ProductTypeID") = 5
                                    dr("importConnectionID") = drImport("importConnectionID")
                                    dr("ConnectionID") = drImport("ConnectionID")
                                    dr("ActivatedDate") = drImport("ConnectedDate")
                                    dr("DisconnectedDate") = drImport("DisconnectedDate")
                                    dr("bError") = 0
                                    dsImportData.Tables(1).Rows.Add(dr)
                                End If
                            Else
                                If drImport("Error").ToString = "" Then
                                    drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate")
                                Else
                                    drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity00Validate")
                                End If
                                drImport("bError") = True
                            End If
                        End If

                    Case 2
                        ' Rows of this type are counted directly, because IsProductInConnection
                        ' only reports presence. For example, two type 6 rows give a count of 2
                        ' and fail this test.
                        If dsImportData.Tables(1).Select("ImportConnectionId = " & drImport("ImportConnectionId") & " and ProductTypeId = " & drCDC("ProductTypeID")).Length > 1 Then

                            Dim drCDCPC As DataRow           'Component ConnectionDefinitionComponentProductClassRow
                            Dim drSIMS() As DataRow          'All products those are in same Product Class

                            Dim SimProductID As Integer
                            Dim SimName As String
                            'If sim is there Allocate Sim automatically
                            If drCDC("ProductTypeID") = 5 AndAlso IsProductInConnection(5, drImport, ConnectionDefinitionID) = 0 Then

                                For Each drCDCPC In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID =" & drCDC("ConnectionDefinitionComponentID"))
                                    drSIMS = dtProduct.Select("ProductClassID = " & drCDCPC("ProductClassID"))
                                    If Not drSIMS Is Nothing AndAlso drSIMS.Length > 0 Then
                                        SimProductID = drSIMS(0)("ProductID")
                                        SimName = drSIMS(0)("Name")
                                        Exit For
                                    End If
                                Next

                                If SimProductID <= 0 Then
                                    If drImport("Error").ToString = "" Then
                                        drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate")
                                    Else
                                        drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate")
                                    End If
                                    drImport("bError") = True
                                Else

                                    drImport("SimName") = SimName
                                    Dim dr As DataRow

                                    dr = dsImportData.Tables(1).NewRow

                                    dr("ProductID") = SimProductID
                                    dr("ProductTypeID") = 5
                                    dr("importConnectionID") = drImport("importConnectionID")
                                    dr("ConnectionID") = drImport("ConnectionID")
                                    dr("ActivatedDate") = drImport("ConnectedDate")
                                    dr("DisconnectedDate") = drImport("DisconnectedDate")
                                    dr("bError") = 0
                                End If
                            Else
                                If drImport("Error").ToString = "" Then
                                    drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate")
                                Else
                                    drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity01Validate")
                                End If
                                drImport("bError") = True
                            End If
                        End If
                    ' An empty Case in Visual Basic does not fall through, so multiplicity 3 runs
                    ' no check at all.
                    Case 3
                    Case 4
                        ' Any result other than 1 means the type is absent. Absence is already
                        ' known here, so a SIM component gets a SIM allocated and any other type
                        ' goes straight to the error.
                        If IsProductInConnection(CInt(drCDC("ProductTypeID")), drImport, ConnectionDefinitionID) <> 1 Then

                            Dim drCDCPC As DataRow           'Component ConnectionDefinitionComponentProductClassRow
                            Dim drSIMS() As DataRow          'All products those are in same Product Class

                            Dim SimProductID As Integer
                            Dim SimName As String
                            'If sim is there Allocate Sim automatically
                            If drCDC("ProductTypeID") = 5 Then

                                ' This uses the same class-by-class SIM search as the first
                                ' multiplicity, with the Multiplicity11 message on failure.
                                For Each drCDCPC In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID =" & drCDC("ConnectionDefinitionComponentID"))
                                    drSIMS = dtProduct.Select("ProductClassID = " & drCDCPC("ProductClassID"))
                                    If Not drSIMS Is Nothing AndAlso drSIMS.Length > 0 Then
                                        SimProductID = drSIMS(0)("ProductID")
                                        SimName = drSIMS(0)("Name")
                                        Exit For
                                    End If
                                Next

                                If SimProductID <= 0 Then
                                    If drImport("Error").ToString = "" Then
                                        drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate")
                                    Else
                                        drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate")
                                    End If
                                    drImport("bError") = True
                                Else

                                    drImport("SimName") = SimName
                                    Dim dr As DataRow

                                    dr = dsImportData.Tables(1).NewRow

                                    dr("ProductID") = SimProductID
                                    dr("ProductTypeID") = 5
                                    dr("importConnectionID") = drImport("importConnectionID")
                                    dr("ConnectionID") = drImport("ConnectionID")
                                    dr("ActivatedDate") = drImport("ConnectedDate")
                                    dr("DisconnectedDate") = drImport("DisconnectedDate")
                                    dr("bError") = 0
                                    dsImportData.Tables(1).Rows.Add(dr)
                                End If
                            Else
                                If drImport("Error").ToString = "" Then
                                    drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate")
                                Else
                                    drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity11Validate")
                                End If
                                drImport("bError") = True
                            End If
                        End If

                    Case 5
                        ' IsProductInConnection returns only 0 or 1, so this is the same absence
                        ' test as multiplicity 4, and only the message key differs.
                        If IsProductInConnection(CInt(drCDC("ProductTypeID")), drImport, ConnectionDefinitionID) < 1 Then

                            Dim drCDCPC As DataRow           'Component ConnectionDefinitionComponentProductClassRow
                            Dim drSIMS() As DataRow          'All products those are in same Product Class

                            Dim SimProductID As Integer
                            Dim SimName As String
                            'If sim is there Allocate Sim automatically
                            If drCDC("ProductTypeID") = 5 Then

                                For Each drCDCPC In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID =" & drCDC("ConnectionDefinitionComponentID"))
                                    drSIMS = dtProduct.Select("ProductClassID = " & drCDCPC("ProductClassID"))
                                    If Not drSIMS Is Nothing AndAlso drSIMS.Length > 0 Then
                                        SimProductID = drSIMS(0)("ProductID")
                                        SimName = drSIMS(0)("Name")
                                        Exit For
                                    End If
                                Next

                                If SimProductID <= 0 Then
                                    If drImport("Error").ToString = "" Then
                                        drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate")
                                    Else
                                        drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate")
                                    End If
                                    drImport("bError") = True
                                Else
                                    drImport("SimName") = SimName
                                    Dim dr As DataRow

                                    dr = dsImportData.Tables(1).NewRow

                                    dr("ProductID") = SimProductID
                                    dr("ProductTypeID") = 5
                                    dr("importConnectionID") = drImport("importConnectionID")
                                    dr("ConnectionID") = drImport("ConnectionID")
                                    dr("ActivatedDate") = drImport("ConnectedDate")
                                    dr("DisconnectedDate") = drImport("DisconnectedDate")
                                    dr("bError") = 0
                                    dsImportData.Tables(1).Rows.Add(dr)
                                End If
                            Else
                                If drImport("Error").ToString = "" Then
                                    drImport("Error") = GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate")
                                Else
                                    drImport("Error") = drImport("Error") & " / " & GetErrorMessageByProductType(CInt(drCDC("ProductTypeID"))) & GetResourceString("frmSaleConnectionWizard_Multiplicity1nValidate")
                                End If
                                drImport("bError") = True
                            End If
                        End If
                End Select
            Next

            ' This runs after the components and uses bNonMobileConnection from the definition
            ' lookup, so an empty Phonenumber is an error only when that flag is False.
            If bNonMobileConnection = False Then
                If drImport("Phonenumber").ToString = "" Then
                    If drImport("Error").ToString = "" Then
                        drImport("Error") = GetResourceString("frmSaleConnectionWizard_PhoneNoValidate")
                    Else
                        drImport("Error") = drImport("Error") & " / " & GetResourceString("frmSaleConnectionWizard_PhoneNoValidate")
                    End If
                    drImport("bError") = True
                End If
            End If


        Catch ex As Exception
            ' This message box shows an unexpected failure, and the row is marked as an error.
            drImport("bError") = True
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")

        End Try
    End Sub

    ''' <summary>
    ''' Maps a product type to the prefix placed before the multiplicity text. Type 3 and any type
    ''' not listed leave the result unset, so the function returns Nothing and the caller's
    ''' concatenation gives only the multiplicity text.
    ''' </summary>
    Private Function GetErrorMessageByProductType(ByVal iProductTypeID As Integer) As String
        Select Case iProductTypeID
            Case 1
                GetErrorMessageByProductType = GetResourceString("frmSaleConnectionWizard_HandsetValidate")
            Case 2
                GetErrorMessageByProductType = GetResourceString("frmSaleConnectionWizard_TariffValidate")
            ' This empty Case does not share the type 4 message, so type 3 gets no prefix.
            Case 3
            Case 4
                GetErrorMessageByProductType = GetResourceString("frmSaleConnectionWizard_TariffOptionValidate")
            Case 5
                GetErrorMessageByProductType = GetResourceString("frmSaleConnectionWizard_SimCardValidate")
            Case 6
                GetErrorMessageByProductType = GetResourceString("frmSaleConnectionWizard_ServiceValidate")
            Case 11
                GetErrorMessageByProductType = GetResourceString("frmSaleConnectionWizard_InsuranceValidate")
        End Select
    End Function

    ''' <summary>
    ''' Returns 1 when the connection has a product row of the given type. It returns 0 when there
    ''' is none and also when an exception is caught, because no value is returned on those paths.
    ''' Only types 1 to 6 and 11 can give 1.
    ''' </summary>
    Private Function IsProductInConnection(ByVal iProductTypeID As Integer, ByVal DrImport As DataRow, _
                 ByVal ConnectionDefinition As Integer) As Integer
        Try

            Dim dr() As DataRow

            ' Type 11 counts as present without reading any rows. So it never fails multiplicities
            ' 4 and 5, and it always fails multiplicity 1.
            If iProductTypeID = 11 Then
                Return 1
            End If

            ' These are class fields that are reset on each call, so after a call they describe
            ' the last connection checked.
            HandsetProductTypeID = 0
            TariffProductTypeID = 0
            SimProductTypeID = 0


            ' Only the first type 1 row is read, and the stored value is that row's type, so the
            ' field becomes 1 or stays 0.
            dr = dsImportData.Tables(1).Select("ImportConnectionId = " & DrImport("ImportConnectionId") & " and ProductTypeId = 1")
            If dr.Length > 0 Then
                HandsetProductTypeID = dr(0)("ProducttypeID")
            End If

            ' Every row is scanned and the last row of type 2 or 3 wins. With rows of type 2 then
            ' 3 the field ends as 3, so a query for type 2 misses here, reaches the final select,
            ' which answers only for types 4 and 6, and returns 0.
            dr = dsImportData.Tables(1).Select("ImportConnectionId = " & DrImport("ImportConnectionId"))
            Dim k As Integer
            For k = 0 To dr.Length - 1
                Dim drhandset As DataRow
                drhandset = dr(k)
                ' Val reads a DBNull type as 0, so such rows never set the tariff field.
                If Val(drhandset("ProductTypeId").ToString) = 2 Or Val(drhandset("ProductTypeId").ToString) = 3 Then
                    TariffProductTypeID = drhandset("ProducttypeID")
                End If
            Next

            dr = dsImportData.Tables(1).Select("ImportConnectionId = " & DrImport("ImportConnectionId") & " and ProductTypeId = 5")
            If dr.Length > 0 Then
                SimProductTypeID = dr(0)("ProducttypeID")
            End If

            ' A field matches only when it holds the requested type, so only types 1, 5 and the
            ' last tariff type recorded can return 1 in these three tests.
            If HandsetProductTypeID = iProductTypeID Then
                Return 1
            End If

            If TariffProductTypeID = iProductTypeID Then
                Return 1
            End If

            If SimProductTypeID = iProductTypeID Then
                Return 1
            End If

            ' Types 4 and 6 are found by a direct select. Any other type not matched above reaches
            ' the end of the function without a Return.
            dr = dsImportData.Tables(1).Select("ImportConnectionId = " & DrImport("ImportConnectionId") & " and ProductTypeId = " & iProductTypeID)
            If (iProductTypeID = 4 Or iProductTypeID = 6) AndAlso dr.Length > 0 Then
                Return 1
            End If

        Catch ex As Exception
            ' After the message box the function ends without a Return, so ValidateConnection sees
            ' the type as absent. That can lead to a SIM allocation or a missing-product error.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

End Class
