' Builds and updates the in-memory rows that a sale connection is saved from: connection
' components, insurance, proof links, proof review status and credit check details. The methods
' all work on form-level state: iConnectionID, the DataTables dtConnectionComponent, dtInsurance,
' dtProofConnection, dtConnection and dtCreditCheck, and the network sale fields. The proof review
' status depends on the links SetConnectionProofData writes, because it counts current rows in
' dtProofConnection for the connection. Most methods rethrow any exception to their caller.
' ChangehandsetType and HasNetworkSale instead catch the exception and return or store False.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports Calritro.PDFGenarator
Imports Calritro.cardtransaction

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase



    ''' <summary>
    ''' When not Nothing, this restricts SetConnectionProofData to selected proofs whose ProofID is
    ''' in the list. Selected proofs outside the list are skipped entirely, so their links are
    ''' neither added nor removed.
    ''' </summary>
    Dim lstProofIDCreditCheck As List(Of Integer)

    ''' <summary>
    ''' Set by HasNetworkSale: True when at least one credit check row has a non-empty
    ''' NetworkSaleID, and False otherwise or on any error.
    ''' </summary>
    Dim mboolHasNetworkSale As Boolean

    ''' <summary>
    ''' Fills a new row from the product but does not add it to dtConnectionComponent, so the caller
    ''' must add the returned row. As a side effect it appends the product to exactly one of
    ''' iTrackableItemIDs or iProductIDs.
    ''' </summary>
    Public Function AddConnectionCommponentRow(ByVal udtProduct As Product) As DataRow
        Try
            Dim drCC As DataRow = dtConnectionComponent.NewRow
            drCC("ConnectionID") = iConnectionID
            drCC("ProductID") = udtProduct.pProductID
            drCC("Quantity") = udtProduct.pQty

            
            ' Each ReDim Preserve grows the array by one and writes the ID into the new last slot;
            ' for example, an array with upper bound 2 becomes four elements with the ID at index
            ' 3. The array must already exist, because GetUpperBound on Nothing throws.
            If udtProduct.pTrackableItemID <> 0 Then
                drCC("TrackableItemID") = udtProduct.pTrackableItemID
                ReDim Preserve iTrackableItemIDs(iTrackableItemIDs.GetUpperBound(0) + 1)
                iTrackableItemIDs(iTrackableItemIDs.Length - 1) = udtProduct.pTrackableItemID
            Else
                ReDim Preserve iProductIDs(iProductIDs.GetUpperBound(0) + 1)
                iProductIDs(iProductIDs.Length - 1) = udtProduct.pProductID
            End If
            drCC("CommissionProviderID") = udtProduct.pCommissionProviderID
            drCC("ActivatedDate") = dtpConnectionDate.Value
            drCC("bActive") = 1
            drCC("Price") = udtProduct.pPrice
            drCC("Cost") = udtProduct.pCost
            drCC("ActualCost") = udtProduct.pActualCost
            drCC("Commission") = udtProduct.pCommission

            ' Appending "" turns Nothing into an empty string, so Val returns 0 rather than
            ' failing. Val also keeps only a leading number, so "12abc" gives 12.
            drCC("TotalNonSaleStaffCommission") = Val(udtProduct.pNonSaleStaffCommission & "")

            drCC("CashBack") = udtProduct.pCashBack

            drCC("PaymentTermID") = udtProduct.PaymentTermID

            drCC("DealItemID") = udtProduct.pDealItemID
            drCC("DealerPrice") = udtProduct.pDealerPrice

            drCC("TotalCommissionDueForGP") = udtProduct.pCommissionForGP
            drCC("TotalNonSaleStaffCommissionForGP") = Val(udtProduct.pNonSaleStaffCommissionForGP & "")

            drCC("ProductTypeID") = udtProduct.pProductTypeID

            ' These optional decimal columns are added to the table on first use, only when the
            ' value is non-zero. Once a column exists it stays for later rows, and rows whose
            ' value is zero leave that column unset.
            If udtProduct.pHandsetSubsidyCommissionForGP <> 0 Then
                If dtConnectionComponent.Columns.Contains("HandsetSubsidyCommissionForGP") = False Then
                    Dim dcSCmm As DataColumn = New DataColumn("HandsetSubsidyCommissionForGP")
                    dcSCmm.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(dcSCmm)
                End If

                drCC("HandsetSubsidyCommissionForGP") = udtProduct.pHandsetSubsidyCommissionForGP
            End If

            If udtProduct.pFOCAmountForSale <> 0 Then
                If dtConnectionComponent.Columns.Contains("FOCAmountForSale") = False Then
                    Dim dcFOCAmountForSale As DataColumn = New DataColumn("FOCAmountForSale")
                    dcFOCAmountForSale.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(dcFOCAmountForSale)
                End If

                drCC("FOCAmountForSale") = udtProduct.pFOCAmountForSale
            End If

            If udtProduct.pUpgradePremiumForSale <> 0 Then
                If dtConnectionComponent.Columns.Contains("UpgradePremiumForSale") = False Then
                    Dim dcUpgradePremiumForSale As DataColumn = New DataColumn("UpgradePremiumForSale")
                    dcUpgradePremiumForSale.DataType = System.Type.GetType("System.Decimal")
                    dtConnectionComponent.Columns.Add(dcUpgradePremiumForSale)
                End If

                drCC("UpgradePremiumForSale") = udtProduct.pUpgradePremiumForSale
            End If

            ' The print flag is handled only when service code statuses were loaded. The product's
            ' supplier code comes from the cached tblProduct. If no code is found, the flag is
            ' left unset. Otherwise it is True only when a status row with that ServiceCode has
            ' Status True; the Boolean concatenates into the filter as "Status = True".
            If Not dsTariffAndOptions Is Nothing AndAlso dsTariffAndOptions.Tables.Contains("tblServiceCodeStatus") AndAlso dsTariffAndOptions.Tables("tblServiceCodeStatus").Rows.Count > 0 Then
                Dim strIntegSupplierProductCode As String = ""
                If Not dtConnectionComponent.Columns.Contains("bPrintInConnectionAgreement") Then
                    dtConnectionComponent.Columns.Add("bPrintInConnectionAgreement", Type.GetType("System.Boolean"))
                End If
                Dim drArr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & udtProduct.pProductID)
                If drArr.Length > 0 Then
                    strIntegSupplierProductCode = drArr(0)("IntegSupplierProductCode").ToString()
                End If
                If Not strIntegSupplierProductCode = "" Then
                    Dim dr() As DataRow = dsTariffAndOptions.Tables("tblServiceCodeStatus").Select("ServiceCode = '" & strIntegSupplierProductCode & "' AND Status = " & True)
                    If dr.Length > 0 Then
                        drCC("bPrintInConnectionAgreement") = True
                    Else
                        drCC("bPrintInConnectionAgreement") = False
                    End If
                End If
            End If
            Return drCC
        Catch ex As Exception
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Keeps dtInsurance in step with the insurance combo. With index 0 selected, every current
    ''' insurance row of an existing connection is deleted and oInsurance is cleared, so the update
    ''' below is skipped. Otherwise the single row for iConnectionComponentID is updated in place,
    ''' or created if absent, from the cWCS details.
    ''' </summary>
    Private Function SetConnectionInsuranceData(ByVal iConnectionComponentID As Integer) As Boolean
        Try
            If cmbInsurance.SelectedIndex = 0 Then
                If iConnectionID > 0 Then
                    ' Selecting with CurrentRows skips rows that are already deleted, so running
                    ' this twice does not touch them again. An unsaved connection (ID 0 or less)
                    ' has no stored rows to remove.
                    Dim dr() As DataRow = dtInsurance.Select("ConnectionID =" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                    For index As Int32 = 0 To dr.Length - 1 Step 1
                        Dim dr1 As DataRow
                        dr1 = dr(index)
                        dr1.Delete()
                    Next
                End If
                oInsurance = Nothing
            End If
            If Not oInsurance Is Nothing Then
                Dim dr() As DataRow = dtInsurance.Select("ConnectionComponentID=" & iConnectionComponentID, Nothing, DataViewRowState.CurrentRows)
                Dim drInsurance As DataRow
                If dr.Length = 0 Then
                    drInsurance = dtInsurance.NewRow
                Else
                    drInsurance = dr(0)
                End If
                Dim objInsurance As cWCS = oInsurance
                With objInsurance
                    drInsurance("pTitle") = .Title
                    drInsurance("pInitials") = .Initials
                    drInsurance("pFirstName") = .FirstName
                    drInsurance("pSurname") = .Surname
                    drInsurance("pAddressLine1") = .Street
                    drInsurance("pAddressLine2") = .AddressLine2
                    drInsurance("pAddressLine3") = .County
                    drInsurance("pAddressLine4") = .Country
                    drInsurance("pPostcode") = .Postcode
                    drInsurance("uTitle") = .UserTitle
                    drInsurance("uInitials") = .UserInitials
                    drInsurance("uFirstName") = .UserFirstName
                    drInsurance("uSurname") = .UserSurname
                    drInsurance("uAddressLine1") = .UserStreet
                    drInsurance("uAddressLine2") = .UserAddressLine2
                    drInsurance("uAddressLine3") = .UserCounty
                    drInsurance("uAddressLine4") = .UserCountry
                    drInsurance("uPostcode") = .UserPostcode
                    drInsurance("AccountName") = .AccountName
                    drInsurance("AccountNumber") = .AccountNumber
                    drInsurance("SortCode") = .SortCode
                    drInsurance("PolicyPurchaseDate") = .PolicyPurchaseDate
                    drInsurance("InsuranceStartDate") = .InsuranceStartDate
                    drInsurance("ProductIDCode") = .ProductIDCode
                    ' The phone combo's Tag must hold a Product here, otherwise CType throws and
                    ' the exception is rethrown.
                    drInsurance("Make") = CType(cmbPhoneSearch.Tag, Product).pMake
                    drInsurance("Model") = CType(cmbPhoneSearch.Tag, Product).pModel
                    drInsurance("HandsetName") = CType(cmbPhoneSearch.Tag, Product).pName
                    drInsurance("MobileNumber") = txtPhoneNo.Text.Trim
                    drInsurance("IMEI") = strIMEI.ToString
                    drInsurance("StoreName") = .StoreName
                    drInsurance("StoreCode") = .StoreCode
                    drInsurance("Salesman") = .Salesman
                    drInsurance("ProcessDate") = .ProcessDate
                    drInsurance("Note") = .Note
                    drInsurance("EBusinessProcessID") = .EBusinessProcessID
                    drInsurance("InsuranceStatusID") = .InsuranceStatusID
                    drInsurance("ConnectionID") = iConnectionID
                    drInsurance("ConnectionComponentID") = iConnectionComponentID
                    drInsurance("BankName") = .BankName
                    drInsurance("Branch") = .Branch
                    drInsurance("PostCode") = .BankPostCode
                    drInsurance("AddressLine1") = .BankAddress1
                    drInsurance("AddressLine2") = .BankAddress2
                    drInsurance("AddressLine3") = .BankAddress3
                    drInsurance("AddressLine4") = .BankAddress4
                    drInsurance("City") = .BankCity
                    drInsurance("County") = .BankCounty
                    drInsurance("Premium") = .Premium
                End With
                ' A new row is added only after all its fields are set; an existing row has simply
                ' been changed in place.
                If dr.Length = 0 Then dtInsurance.Rows.Add(drInsurance)
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Function


    ''' <summary>
    ''' Asks the integration web service to change the handset on the network sale
    ''' mstrNetworkSaleID. The brand is the threeId looked up from the tariff and phone products.
    ''' Its URL is the uppercased server path with WSMAIN replaced by wsIntegration, so the rest of
    ''' the path is uppercase. An empty brand skips the call and returns the default False. An empty
    ''' service reply means success. Any other reply is shown, logged and cancels the sale with
    ''' "NOTRQ".
    ''' </summary>
    Private Function ChangehandsetType(ByVal intNetworkID As Integer) As Boolean
        Try
            Dim wsInt As wsi.wsIntegration = New wsi.wsIntegration
            wsInt.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            Dim dsHandsetGroupID As DataSet = Common.oWS.Get3IDs(CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbTariffSearch.Tag, Product).pProductID, CType(cmbPhoneSearch.Tag, Product).pProductID, Nothing, cSession.DealerCode)
            Dim drHandsetGroupID As DataRow
            ' An empty tblHandsetID table makes Rows(0) throw. A DBNull threeId fails the String
            ' conversion. Both reach the Catch, which clears mstrNetworkSaleID and returns False.
            drHandsetGroupID = dsHandsetGroupID.Tables("tblHandsetID").Rows(0)
            Dim strhandsetbrand As String = drHandsetGroupID("threeId")

            If Not strhandsetbrand = "" Then
                Dim strResult As String = wsInt.ChangeHandsetType(intNetworkID, mstrNetworkSaleID, strhandsetbrand, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
                If strResult = "" Then
                    ' Clearing mboolHandsetChange records that the handset change has been
                    ' applied.
                    mboolHandsetChange = False
                    WriteToLog("Change Handset Sucsess,SaleID " & mstrNetworkSaleID)
                    Return True
                Else
                    mCommon.MsgBox(strResult, MsgBoxStyle.Information, "calritro connect")
                    WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & strResult)
                    ' The cancel call uses the form field iNetworkID, not the intNetworkID
                    ' parameter passed to this method.
                    Cancle3Sale(iNetworkID, "NOTRQ")
                    Return False
                End If
            End If


        Catch ex As Exception
            WriteToLog("Change Handset Fails,SaleID " & mstrNetworkSaleID & " " & ex.Message)
            mstrNetworkSaleID = ""
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Reloads the proofs, then mirrors the grid's Select checkbox into dtProofConnection. A
    ''' checked proof ends with a link to this connection, either by claiming an unowned link whose
    ''' ConnectionID is null or by adding a new row. An unchecked proof loses its links to this
    ''' connection and any unowned links. The grid's DataSource must be a DataView, or the cast
    ''' throws.
    ''' </summary>
    Private Function SetConnectionProofData() As Boolean
        Try

            If Not dgvProof.DataSource Is Nothing Then
                LoadProofData()
                Dim dtPrrof As DataTable = CType(dgvProof.DataSource, DataView).Table
                For Each dr As DataRow In dtPrrof.Rows
                    If dr("Select") Then
                        If Not lstProofIDCreditCheck Is Nothing Then
                            If Not lstProofIDCreditCheck.Contains(dr("ProofID").ToString) Then
                                Continue For
                            End If
                        End If

                        ' Unowned links (ConnectionID null) are claimed rather than duplicated, so
                        ' each selected proof gets a new row only when no matching link exists.
                        Dim drr() As DataRow = dtProofConnection.Select("(ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL) AND ProofID = " & dr("ProofID"))
                        If drr.Length > 0 Then
                            For Each drrr As DataRow In drr
                                If IsDBNull(drrr("ConnectionID")) Then
                                    drrr("ConnectionID") = iConnectionID
                                End If
                            Next
                        Else
                            ' ProofTypeID is added on demand, which makes the check before copying
                            ' it always pass from here on.
                            If Not dtProofConnection.Columns.Contains("ProofTypeID") Then
                                dtProofConnection.Columns.Add("ProofTypeID", Type.GetType("System.Int32"))
                            End If
                            Dim drr_ As DataRow = dtProofConnection.NewRow
                            drr_("ProofID") = dr("ProofID")
                            drr_("ConnectionID") = iConnectionID
                            drr_("CreatedDate") = Date.Now
                            drr_("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            If dtProofConnection.Columns.Contains("ProofTypeID") Then
                                drr_("ProofTypeID") = dr("ProofTypeID")
                            End If
                            dtProofConnection.Rows.Add(drr_)
                        End If
                    Else
                        ' Deleting both owned and unowned links means an unchecked proof leaves no
                        ' current link for this connection.
                        Dim drr() As DataRow = dtProofConnection.Select("(ConnectionID = " & iConnectionID & " OR ConnectionID IS NULL) AND ProofID = " & dr("ProofID"))
                        For Each drrr As DataRow In drr
                            drrr.Delete()
                        Next

                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Sets ProofReviewStatusID on the connection row: 3 with ProofQualityID cleared when any
    ''' current proof link exists for this connection, otherwise 1. Links deleted by
    ''' SetConnectionProofData are not counted, because Select without a row state returns only
    ''' current rows. Unowned links with a null ConnectionID never match. The connection row must
    ''' exist, or indexing (0) throws.
    ''' </summary>
    Private Function SetConnectionDataWithProofReviewStatus() As Boolean
        Try
            Dim drConnection As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID)(0)

            If Not dtProofConnection Is Nothing Then
                Dim drr() As DataRow = dtProofConnection.Select("ConnectionID =" & iConnectionID)
                If drr.Length > 0 Then
                    drConnection("ProofReviewStatusID") = 3
                    drConnection("ProofQualityID") = DBNull.Value
                Else
                    drConnection("ProofReviewStatusID") = 1
                End If
            Else
                drConnection("ProofReviewStatusID") = 1
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Decides whether setCreditCheckTable runs. A new connection with credit status 0 and no
    ''' successful prepay registration calls it only for eBusiness process 11 or 13. An edited
    ''' connection refreshes or removes its existing credit check. A new connection with
    ''' auto-registration checked is skipped while neither the credit check nor the prepay
    ''' registration has succeeded.
    ''' </summary>
    Private Sub SetCreditCheckDetails()
        Try
            Dim iCreditCheckID As Integer = 0
            Dim drConnectionDefinition As DataRow = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            Dim bPrePay As Boolean = drConnectionDefinition("bPrePay")

            ' The customer details are read before any branch, so this happens even on the early
            ' exits.
            UcCustomerPanel2.GetCustomerdetails()

            If bIsEditConnection = False Then
                If cmbCreditStatus.SelectedValue = 0 And mboolPrePayRegisterSucess = False Then
                    If intTariffEbusinessProcessID = 11 Or intTariffEbusinessProcessID = 13 Then
                        setCreditCheckTable()
                        Exit Sub
                    Else
                        Exit Sub
                    End If
                End If
            End If

            If bIsEditConnection Then
                Dim dr() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                Dim drConnection As DataRow
                For index As Int32 = 0 To dr.Length - 1 Step 1
                    drConnection = dr(index)
                    ' AndAlso keeps DBNull from being compared with 0. The first non-zero
                    ' CreditCheckID wins. If none is found, iCreditCheckID stays 0 and the lookup
                    ' below runs with 0.
                    If Not IsDBNull(drConnection("CreditCheckID")) AndAlso drConnection("CreditCheckID") <> 0 Then
                        iCreditCheckID = drConnection("CreditCheckID")
                        Exit For
                    End If
                Next
                Dim drCreditCheck() As DataRow = dtCreditCheck.Select("CreditCheckID=" & iCreditCheckID)
                If drCreditCheck.Length > 0 Then
                    Dim drConnectionCreditCheck As DataRow = drCreditCheck(0)
                    ' The stored credit check is dropped and every connection reference to it is
                    ' nulled only when all three hold: no network sale, auto-registration
                    ' unchecked and credit status 0. Otherwise the table is refreshed.
                    If mstrNetworkSaleID = "" And Not chkRegisterConAuto.Checked And cmbCreditStatus.SelectedValue = 0 Then
                        drConnectionCreditCheck.Delete()
                        Dim dr2() As DataRow = dtConnection.Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                        For Each drConnection In dr2
                            drConnection("CreditCheckID") = DBNull.Value
                        Next
                    Else
                        setCreditCheckTable()
                    End If
                Else
                    ' With no stored credit check, a manual check is skipped at status 0 and
                    ' written only for a non-prepay definition. A non-manual check is always
                    ' written.
                    If mbooIsManualCreditCheck Then
                        If cmbCreditStatus.SelectedValue = 0 Then
                            Exit Sub
                        Else
                            If Not bPrePay Then
                                setCreditCheckTable()
                            End If
                        End If
                    Else
                        setCreditCheckTable()
                    End If
                  
                End If

            Else
                ' A new connection reaches this point only when the early exit above did not
                ' apply.
                If chkRegisterConAuto.Checked And mboolCreditCheckSucsess = False And mboolPrePayRegisterSucess = False Then
                    Exit Sub
                Else
                    setCreditCheckTable()
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Rows whose NetworkSaleID is null do not match the filter, because comparisons with null are
    ''' false in DataTable expressions. Only non-empty IDs count, and any failure, such as a missing
    ''' table or column, leaves the flag False.
    ''' </summary>
    Private Sub HasNetworkSale()

        Try
            Dim drNetwork() As DataRow = dtCreditCheck.Select("NetworkSaleID<>''")
            mboolHasNetworkSale = If(drNetwork.Length > 0, True, False)
        Catch ex As Exception
            mboolHasNetworkSale = False
        End Try


    End Sub

End Class
