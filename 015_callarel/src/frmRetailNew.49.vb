' Supports a retail sale form by running the sale connection wizard and by testing products
' against prepay connection definitions. ShowConnectionWizardScreen hides the form and opens the
' wizard as a modal dialog, passing in the form's connection, insurance, proof and credit-check
' tables and its sale and customer IDs. On OK it files the wizard's credit-check data under
' connection IDs taken from dtConnection; on any other result the form closes with Abort.
' IsPrepayConnection joins a product's class through cached connection definition tables and, on a
' match, writes the prepay definition, network, service provider and product IDs into form fields.
' Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.Common


Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' E-business process ID matched against the TariffEbusinessProcessID column of dtConnection,
    ''' alongside EbusinessProcessTypes.KoreanMobileTariff, when storing credit-check results.
    ''' </summary>
    Private Const EE_EBUSINESS_PROCESS_ID As Int32 = 14


    ''' <summary>
    ''' Shows the connection wizard for the current sale and then updates credit-check state and
    ''' button state from its result. The tariff and handset values are passed straight to the
    ''' wizard's constructor; frmOwner, when given, replaces this form as the wizard's owner.
    ''' </summary>
    Private Sub ShowConnectionWizardScreen(ByVal isFromGrid As Boolean, _
                                           ByVal iConnectionDefinitionID As Int32, _
                                           ByVal dTariffCommission As Decimal, _
                                           ByVal dTariffPrice As Decimal, _
                                           ByVal dTariffCashBack As Decimal, _
                                           ByVal dTariffNonStaffCommission As Decimal, _
                                           ByVal iSelectedProductIDs As Integer(), ByVal dHandsetCommission As Decimal, _
                                           ByVal dHandsetPrice As Decimal, _
                                           ByVal iTrackableItemIDs As Integer(), _
                                           Optional ByVal iProductIDs() As Integer = Nothing, _
                                           Optional ByVal bShowHandsetTariffMatrix As Boolean = False, _
                                           Optional ByVal frmOwner As Form = Nothing _
                                           )


        Dim i As Int32
        Dim j As Int32
        Dim frmConnectionWizard As frmSaleConectionWizardNEW

        Try
            frmConnectionWizard = New frmSaleConectionWizardNEW(Me.dtConnection, Me.dtConnectionComponent, Me.dtInsurance, Me.dtProof, Me.dtProofConnection, _
                                                              Me.dtProofCustomer, Me.iSaleOrderID, Me.iCustomerID, Me.lblSalesPerson.Text, _
                                                              iConnectionDefinitionID, dTariffCommission, dTariffPrice, dTariffCashBack, _
                                                              dTariffNonStaffCommission, iSelectedProductIDs, dHandsetCommission, dHandsetPrice, iTrackableItemIDs, bShowHandsetTariffMatrix, dtCreditCheck, True)


            ' IIf evaluates both branches and returns Object; with no frmOwner the wizard is owned
            ' by this form.
            frmConnectionWizard.CalritroOwner = IIf(frmOwner Is Nothing, Me, frmOwner)

            frmConnectionWizard.IsManualSale = False
            frmConnectionWizard.StartPosition = FormStartPosition.CenterParent
            frmConnectionWizard.AllowViewProofs = Me.bAllowViewProofs

            frmConnectionWizard.iFullFillmentSiteID = iFullfilmentSiteID

            ' ProductIDs is only assigned when the caller passes an array, so otherwise the wizard
            ' keeps its own value.
            If Not iProductIDs Is Nothing Then

                frmConnectionWizard.ProductIDs = iProductIDs

            End If

            ' A customer ID of 0 means no customer is attached, so drSaleCustomer is only handed
            ' over when the ID is non-zero.
            If Me.iCustomerID <> 0 Then

                frmConnectionWizard.SaleCustomer = Me.drSaleCustomer

            End If

            ' The form is hidden while the dialog runs and shown again only on OK; any other
            ' result closes it instead.
            Me.Hide()
            If frmConnectionWizard.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Me.Visible = True

                dsCreditCheckDetails = frmConnectionWizard.TariffAndOption
                strCreditClass = frmConnectionWizard.CreditClass
                ' Credit-check details are stored only when both the connection table and the
                ' wizard's TariffAndOption result exist.
                If Not (dtConnection Is Nothing) And Not (dsCreditCheckDetails Is Nothing) Then
                    ' Select throws on an unknown column, so the filters run only when
                    ' TariffEbusinessProcessID is present.
                    If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                        ' i and j count the connections for each process ID, and only the last
                        ' match (index i - 1 or j - 1) is keyed. For example, if three rows have
                        ' the KoreanMobileTariff ID, only the third row's ConnectionID receives
                        ' the details.
                        i = dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcessTypes.KoreanMobileTariff).Length
                        j = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length

                        If i > 0 Then
                            ' Dictionary Add throws on an existing key, so any earlier entry for
                            ' this ConnectionID is removed first, making a repeat run replace the
                            ' stored details.
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcessTypes.KoreanMobileTariff)(i - 1).Item("ConnectionID")) = True Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcessTypes.KoreanMobileTariff)(i - 1).Item("ConnectionID"))
                            End If
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EbusinessProcessTypes.KoreanMobileTariff)(i - 1).Item("ConnectionID"), dsCreditCheckDetails)
                        End If
                        If j > 0 Then
                            If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(j - 1).Item("ConnectionID")) = True Then
                                lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(j - 1).Item("ConnectionID"))
                            End If
                            ' Both process IDs can match in one run; each ConnectionID then maps
                            ' to the same dsCreditCheckDetails object.
                            lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(j - 1).Item("ConnectionID"), dsCreditCheckDetails)
                        End If
                    End If

                End If
                ' Buttons are re-enabled only when the sale order detail view exists and has at
                ' least one row.
                If Not (dvSOD Is Nothing) Then
                    If dvSOD.Count > 0 Then
                        ChangeButtonState(True, True, True, True)
                    End If
                End If
            Else
                ' Abort tells this form's caller that the wizard was not completed.
                Me.DialogResult = Windows.Forms.DialogResult.Abort
                Me.Close()
            End If

            ' The wizard is disposed only after its TariffAndOption and CreditClass results have
            ' been read.
            frmConnectionWizard.Dispose()

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Returns True when the product's class links to a prepay connection definition for the given
    ''' product type, and records that match in form fields. Fields are written only on a match, so
    ''' on False they keep values from earlier calls.
    ''' </summary>
    Public Function IsPrepayConnection(ByVal drProduct As DataRow, ByVal iProductTypeID As Integer, Optional ByVal ipConnectionDefinitionID As Int32 = 0) As Boolean
        Dim dtProductClass As DataTable
        Dim dtConnectionDefinitionComponentProductClass As DataTable
        Dim dtConnectionDefinitionComponent As DataTable
        Dim dtConnectionDefinition As DataTable
        Dim bIsInSelectedProductType As Boolean = False
        Dim drPrepayConnectionDefinition As Object
        Dim PrepayConnectionProductClass As Integer
        Try
            If Not drProduct Is Nothing AndAlso Not drProduct("ProductID") Is Nothing Then

                ' Null or empty ProductID and ProductClassID become 0, and the search below runs
                ' only when both are positive.
                Dim PrepayConnectionProduct = CInt(If(IsNullOrEmpty(drProduct("ProductID")), 0, drProduct("ProductID")))
                PrepayConnectionProductClass = CInt(If(IsNullOrEmpty(drProduct("ProductClassID")), 0, drProduct("ProductClassID")))


                If PrepayConnectionProduct > 0 AndAlso PrepayConnectionProductClass > 0 Then


                    'in EE Case connectiondefinitionid also filtering is done
                    dtProductClass = cSession.dsCache.Tables("tblProductClass")
                    dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
                    dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")
                    dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
                    Dim lstProductClassConneDefPrep As Object
                    ' ipConnectionDefinitionID only chooses the component filter: above 0,
                    ' IsPrepayHandset() is compared with iProductTypeID; otherwise IsPrepaySIM()
                    ' is. Its value is not used inside either query.
                    If ipConnectionDefinitionID > 0 Then

                        ' Chain of joins: product class, its component product class rows, the
                        ' prepay connection definition components among them, then their
                        ' connection definitions. The result is definition rows, possibly the same
                        ' one several times.
                        lstProductClassConneDefPrep = From drProductClass In dtProductClass.AsEnumerable().Where(Function(pc) pc.Field(Of Int32)("ProductClassID") = PrepayConnectionProductClass) _
                                             Join drConnectionDefinitionComponentProductClass In dtConnectionDefinitionComponentProductClass.AsEnumerable().Where(Function(p) p.IsPrepayHandset() = iProductTypeID) _
                                             On drProductClass.Field(Of Int32)("ProductClassID") Equals (drConnectionDefinitionComponentProductClass.Field(Of Int32)("ProductClassID")) _
                                            Join drConnectionDefinitionComponent In dtConnectionDefinitionComponent.AsEnumerable().Where(Function(pb) pb.IsPrepayConnectionDefinitionComponent() = True) On (drConnectionDefinitionComponentProductClass.Field(Of Int32)("ConnectionDefinitionComponentID")) Equals drConnectionDefinitionComponent.Field(Of Int32)("ConnectionDefinitionComponentID") _
                                             Join drConnectionDefinition In dtConnectionDefinition.AsEnumerable() _
                                              On drConnectionDefinitionComponent.Field(Of Int32)("ConnectionDefinitionID") Equals drConnectionDefinition.Field(Of Int32)("ConnectionDefinitionID") _
                                             Select drConnectionDefinition

                    Else
                        lstProductClassConneDefPrep = From drProductClass In dtProductClass.AsEnumerable().Where(Function(pc) pc.Field(Of Int32)("ProductClassID") = PrepayConnectionProductClass) _
                                             Join drConnectionDefinitionComponentProductClass In dtConnectionDefinitionComponentProductClass.AsEnumerable().Where(Function(p) p.IsPrepaySIM() = iProductTypeID) _
                                             On drProductClass.Field(Of Int32)("ProductClassID") Equals (drConnectionDefinitionComponentProductClass.Field(Of Int32)("ProductClassID")) _
                                            Join drConnectionDefinitionComponent In dtConnectionDefinitionComponent.AsEnumerable().Where(Function(pb) pb.IsPrepayConnectionDefinitionComponent() = True) On (drConnectionDefinitionComponentProductClass.Field(Of Int32)("ConnectionDefinitionComponentID")) Equals drConnectionDefinitionComponent.Field(Of Int32)("ConnectionDefinitionComponentID") _
                                             Join drConnectionDefinition In dtConnectionDefinition.AsEnumerable() _
                                             On drConnectionDefinitionComponent.Field(Of Int32)("ConnectionDefinitionID") Equals drConnectionDefinition.Field(Of Int32)("ConnectionDefinitionID") _
                                             Select drConnectionDefinition


                    End If


                    ' The first definition with a positive ID and IsPrePay = 1 wins and the loop
                    ' exits; a non-positive NetworkID is stored as 0.
                    For Each drConDefPrep In lstProductClassConneDefPrep
                        If drConDefPrep.ConnectionDefinitionID > 0 AndAlso drConDefPrep.IsPrePay = 1 Then
                            drPrepayConnectionDefinition = drConDefPrep
                            iPrepayConnectionDefinitionID = drConDefPrep.ConnectionDefinitionID
                            iPrePayNetworkID = If(drConDefPrep.NetworkID > 0, drConDefPrep.NetworkID, 0)
                            iPrePayServiceProviderID = drConDefPrep.ServiceProviderID


                            ' The product ID goes to the SIM or handset field by type; any other
                            ' type sets neither field but still returns True.
                            If iProductTypeID = ProductTypes.SIM Then
                                iPrepaySIMProductID = PrepayConnectionProduct

                            ElseIf iProductTypeID = ProductTypes.Handset Then
                                iPrepayHandSetProductID = PrepayConnectionProduct

                            End If

                            bIsInSelectedProductType = True

                            Exit For
                        End If
                    Next
                    ' Only for a SIM match is a tariff product searched for; a handset match
                    ' leaves iPrepayTariffID untouched.
                    If Not drPrepayConnectionDefinition Is Nothing AndAlso drPrepayConnectionDefinition.ConnectionDefinitionID > 0 AndAlso iProductTypeID = ProductTypes.SIM Then
                        dtProduct = cSession.dsCache.Tables("tblProduct")



                        ' Candidates are products whose Prefix equals the Name of a product class
                        ' linked to any prepay connection definition component in the cache. The
                        ' first with a positive ProductID becomes iPrepayTariffID.
                        For Each drProductPrepayTariff In (From drProductRow In dtProduct _
                                             Join drPropductClass In dtProductClass On drPropductClass.Field(Of String)("Name") Equals (drProductRow.Field(Of String)("Prefix")) _
                                               Join drConnectionDefinitionComponentProductClass In dtConnectionDefinitionComponentProductClass.AsEnumerable() On drConnectionDefinitionComponentProductClass.Field(Of Int32)("ProductClassID") Equals drPropductClass.Field(Of Int32)("ProductClassID") _
                                           Join drConnectionDefinitionComponent In dtConnectionDefinitionComponent.AsEnumerable().Where(Function(pb) pb.IsPrepayConnectionDefinitionComponent() = True) On (drConnectionDefinitionComponentProductClass.Field(Of Int32)("ConnectionDefinitionComponentID")) Equals drConnectionDefinitionComponent.Field(Of Int32)("ConnectionDefinitionComponentID") _
                                            Select drProductRow)

                            If drProductPrepayTariff("ProductID") > 0 Then
                                iPrepayTariffID = drProductPrepayTariff("ProductID")
                                Exit For

                            End If
                        Next
                    End If

                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
        ' False when the product row, its IDs or a matching prepay definition is missing.
        Return bIsInSelectedProductType
    End Function

End Class
