' Assigns a placeholder "unknown" tariff to imported connection rows, checks whether a connection
' component is mandatory for that tariff, and validates and records trackable numbers for a
' product. AddTariff and HandsetSimmandatory use the same sharer, then upgrade, then contract-main
' order to pick the placeholder tariff. WriteTrackingDetails calls SetTrackingDetails and then
' ValidateInput, which checks each number with ValidateInputText, before it builds new item and
' number rows. The methods share form-level tables and fields such as dsImportData,
' dtTrackableFormat, dtTrackableItem, dtTrackableNumber and ErrDescription. Option Compare Text
' makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmConnectionImportNew
    Inherits callarel.frmBase

#Region "Get Unknown Tariff"

#End Region


    ''' <summary>
    ''' Writes the chosen placeholder TariffCode back onto the import row dr and adds a product row
    ''' to Tables(1), linked through importConnectionID. A DBNull flag counts as False, and sharer
    ''' wins over upgrade, so bSharer=True with bUpgrade=True gives the sharer tariff with
    ''' ProductTypeID 2.
    ''' </summary>
    Private Sub AddTariff(ByVal bConnect As Boolean, ByVal dr As DataRow)

        Dim drNewRow As DataRow = dsImportData.Tables(1).NewRow


        If IIf(IsDBNull(dr("bSharer")), False, dr("bSharer")) = True Then
            ' When the placeholder code is Nothing, both TariffCode and ProductCode become DBNull,
            ' but ProductID is still set from the matching ID field.
            dr("TariffCode") = IIf(IsNothing(UnknownContractSharerTariff), DBNull.Value, UnknownContractSharerTariff)
            drNewRow("ProductCode") = dr("TariffCode")
            drNewRow("ProductID") = UnknownContractSharerTariffID
            drNewRow("ProductTypeID") = 2 'Sharer contrac main tariffs
        ElseIf (IIf(IsDBNull(dr("bUpgrade")), False, dr("bUpgrade")) = True) Then
            dr("TariffCode") = IIf(IsNothing(UnknownUpgradeTariff), DBNull.Value, UnknownUpgradeTariff)
            drNewRow("ProductCode") = dr("TariffCode")
            drNewRow("ProductID") = UnknownUpgradeTariffID
            drNewRow("ProductTypeID") = 3 'Upgrade
        Else
            dr("TariffCode") = IIf(IsNothing(UnknownContracMainTariff), DBNull.Value, UnknownContracMainTariff)
            drNewRow("ProductCode") = dr("TariffCode")
            drNewRow("ProductID") = UnknownContracMainTariffID
            drNewRow("ProductTypeID") = 2 'Contract main tariffs
        End If

        drNewRow("importConnectionID") = dr("importConnectionID")
        drNewRow("bError") = False
        drNewRow("ActivatedDate") = dr("ConnectedDate")

        ' DisconnectedDate is copied only for a disconnection (bConnect False). For a connection
        ' the new row keeps the column's default.
        If Not bConnect Then
            drNewRow("DisconnectedDate") = dr("DisconnectedDate")
        End If

        dsImportData.Tables(1).Rows.Add(drNewRow)

    End Sub
    ''' <summary>
    ''' Chooses the placeholder plan with the same precedence as AddTariff, finds its connection
    ''' definition for iNetworkID, then looks up the component row of the given product type. The
    ''' result is True only when such a row exists and the first one's MultiplicityID is 4 or 5. No
    ''' matching row gives False.
    ''' </summary>
    Private Function HandsetSimmandatory(ByVal Dr As DataRow, ByVal ProductTypeID As Integer) As Boolean
        Dim drMainTariff As DataRow()
        Dim iLocPlanID As Integer
        Dim iConnectionDefinitionID As Integer
        If (IIf(IsDBNull(Dr("bSharer")), False, Dr("bSharer"))) = True Then
            iLocPlanID = UnknownContractSharerTariffID
        ElseIf (IIf(IsDBNull(Dr("bUpgrade")), False, Dr("bUpgrade")) = True) Then
            iLocPlanID = UnknownUpgradeTariffID
        Else
            iLocPlanID = UnknownContracMainTariffID
        End If

        iConnectionDefinitionID = Get_ConectionDefinition(iLocPlanID, iNetworkID)

        drMainTariff = dtConnectionDefinitionComponent.Select("ConnectionDefinitionID=" & iConnectionDefinitionID & " and ProductTypeId = " & ProductTypeID)

        Dim BExist = If(drMainTariff IsNot Nothing AndAlso drMainTariff.Length > 0, 1, 0) <> 0
        If BExist Then
            Dim iMultiplicityID As Object = drMainTariff(0)("MultiplicityID")
            ' The double negation works out to MultiplicityID = 4 Or MultiplicityID = 5. For
            ' example, 5 returns True and 3 returns False.
            Return If(Not (Not (iMultiplicityID = 4) AndAlso Not (iMultiplicityID = 5)), True, False)
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Type 1 allows only letters, 2 only digits and 3 letters or digits. Any other type, and an
    ''' empty string, pass because no loop rejects them. For example, "AB12" passes type 3 and fails
    ''' type 2 at 'A'.
    ''' </summary>
    Private Function ValidateInputText(ByVal sText As String, ByVal iDataTypeID As Integer) As Boolean

        Try

            If iDataTypeID = 1 Then
                For Each ch As Char In sText.ToCharArray
                    If Not Char.IsLetter(ch) Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 2 Then
                For Each ch As Char In sText.ToCharArray
                    If Not Char.IsDigit(ch) Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 3 Then
                For Each ch As Char In sText.ToCharArray
                    If Not Char.IsLetterOrDigit(ch) Then
                        Return False
                    End If
                Next
            End If

            Return True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try


    End Function
    ''' <summary>
    ''' Runs two passes and stops at the first failure, leaving the reason in ErrDescription. The
    ''' first pass checks the format of every number in the view. The second asks the web service
    ''' whether each number is already recorded for the dealer.
    ''' </summary>
    Private Function ValidateInput(ByVal iProdtctType As Integer) As Boolean

        Try

            Dim drow As DataRowView
            Dim drNewRow As DataRow
            ' Iterating DefaultView means any current filter or sort on dtTrackableFormat applies
            ' to this pass.
            For Each drow In dtTrackableFormat.DefaultView
                If IsDBNull(drow("TrackableFormatNumber")) Or drow("TrackableFormatNumber").ToString.Trim = "" Then
                    ErrDescription = "Invalid trackable number."
                    Return False
                Else
                    ' The data type comes from the full format table by ID. If no row matches, the
                    ' number only has to be non-blank.
                    Dim DrCatches As DataRow() = dtTrackableFormatAll.Select("TrackableFormatID=" & drow("TrackableFormatID"))
                    Dim Type As String
                    If DrCatches.Length > 0 Then
                        Select Case CInt(DrCatches(0)("DataTypeID"))
                            Case 1
                                Type = "characters"
                            Case 2
                                Type = "numbers"
                            Case 3
                                Type = "characters/numbers"
                        End Select
                        If Not ValidateInputText(drow("TrackableFormatNumber").ToString, CInt(DrCatches(0)("DataTypeID"))) Then
                            ErrDescription = "Invalid trackable number. Only " & Type & " allowed."
                            Return False
                        End If
                    End If

                End If
            Next
            ' Product type 1 checks existence only for format IDs 1 and 2. Other product types
            ' check every format row.
            If iProdtctType = 1 Then
                For Each drNewRow In dtTrackableFormat.Select("TrackableFormatId in (1,2)")
                    If drNewRow("TrackableFormatTypeID") <> 3 Then
                        ' The empty Then branch means a number not yet found is accepted. Finding
                        ' it is the error.
                        If Not Common.oWS.IsTrackableItemExist(drNewRow("TrackableFormatNumber"), drNewRow("TrackableFormatTypeID"), cSession.DealerCode) Then
                        Else
                            ErrDescription = "Trackable Item Exist."
                            Return False
                        End If
                    End If

                Next
            Else
                Dim eDrnewRow As DataRow
                For Each eDrnewRow In dtTrackableFormat.Rows
                    If eDrnewRow("TrackableFormatTypeID") <> 3 Then
                        If Not Common.oWS.IsTrackableItemExist(eDrnewRow("TrackableFormatNumber"), eDrnewRow("TrackableFormatTypeID"), cSession.DealerCode) Then
                        Else
                            ErrDescription = "Trackable Item Exist."
                            Return False
                        End If
                    End If

                Next

            End If


            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False

        End Try

    End Function
    ''' <summary>
    ''' Validation failure returns silently, so callers must read ErrDescription. Only after
    ''' validation passes are the full item and number lists fetched and a new item row appended to
    ''' them.
    ''' </summary>
    Private Sub WriteTrackingDetails(ByVal iProductID As Integer, ByVal drImport As DataRow, ByVal iProdtctType As Integer)

        Try

            SetTrackingDetails(iProductID, drImport)

            ' Check for device already existence 
            'Return if true
            If Not (ValidateInput(iProdtctType)) Then Return

            Dim dsTrackableItem As DataSet = Common.oWS.TrackableItemListWithTrackables(-1, -1, -1, -1, True, cSession.DealerCode)
            ' Notice : Some times Method TrackableItemList return Value as column name Tracables 
            '        : so column name in dsTrackableItem is tblTrackableItem
            Dim dsTrackableNumber As DataSet = Common.oWS.TrackableNumberList(-1, -1, -1, -1, cSession.DealerCode)

            dtTrackableItem = dsTrackableItem.Tables("tblTrackableItem")

            If dtTrackableItem.Columns("TrackableNumbers") Is Nothing Then
                dtTrackableItem.Columns("TrackableItemDetails").ColumnName = "TrackableNumbers"
            End If

            dtTrackableNumber = dsTrackableNumber.Tables("tblTrackableNumber")


            ' The row is added before its fields are filled. TrackableItemID is never assigned
            ' here, so the value read later is whatever the table supplies for a new row.
            Dim drNewRow As DataRow = dtTrackableItem.NewRow()
            dtTrackableItem.Rows.Add(drNewRow)


            drNewRow("GRNDetailID") = DBNull.Value
            drNewRow("SiteID") = DBNull.Value
            drNewRow("ProductID") = iProductID
            drNewRow("ItemStatusID") = 13 'In stocka
            drNewRow("Note") = DBNull.Value
            drNewRow("LocationID") = DBNull.Value
            drNewRow("bWithDiscrepancy") = 0
            drNewRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drNewRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drNewRow("SupplierID") = DBNull.Value

            '*********  Add tracables Here ***************
            Dim iTrackableItemID As Integer = drNewRow("TrackableItemID")

            ' The extra column lets each new number row carry its format type alongside the
            ' fetched columns.
            dtTrackableNumber.Columns.Add("TrackableFormatTypeID")
            ' Adds one number row per format row, all pointing to the same new TrackableItemID.
            For Each eDrnewRow As DataRow In dtTrackableFormat.Rows
                Dim edrNewNumberRow As DataRow = dtTrackableNumber.NewRow()
                dtTrackableNumber.Rows.Add(edrNewNumberRow)

                edrNewNumberRow("TrackableItemID") = iTrackableItemID
                edrNewNumberRow("TrackableFormatID") = eDrnewRow("TrackableFormatID")
                edrNewNumberRow("TrackableNo") = eDrnewRow("TrackableFormatNumber")
                edrNewNumberRow("TrackableFormatTypeID") = eDrnewRow("TrackableFormatTypeID")
                edrNewNumberRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                edrNewNumberRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ' Appending "" turns DBNull into an empty string, so the first entry gets no
                ' separator. Two formats give "Name1: 111 , Name2: 222".
                If drNewRow("TrackableNumbers") & "" <> "" Then drNewRow("TrackableNumbers") = drNewRow("TrackableNumbers") & " , "
                drNewRow("TrackableNumbers") = drNewRow("TrackableNumbers") & eDrnewRow("TrackableFormatName") & ": " & eDrnewRow("TrackableFormatNumber")
            Next


        Catch ex As Exception
            ' Errors are only shown, not rethrown, so the caller cannot tell a failure from a
            ' successful write.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try


    End Sub

End Class
