' Reads a dealer's header record from the web service, keeps its tax rate, tax group and a
' tax-available flag in form fields, and passes its currency, sale date and exchange rate to
' setCurrencyDetails. It also fills the header labels and navigation captions.
' UpdateCurrencyDetails recomputes the foreign-currency price and restocking-fee columns on every
' current row of the return-detail table in new mode, or of the sale-order-detail table otherwise.
' It reads the exchange rate from rdoCurrecyCustomer.Tag, so that Tag must hold a CurrencyDetails
' before it runs, and the NewMode, bIsLoading and isChangeCurrrate flags decide which columns are
' sources and which are results.
Imports Calritro.View.Common
Partial Public Class frmDealerReturnReceive
    Inherits frmBase

    ''' <summary>
    ''' The date #1/1/1800# means no sale date was given and becomes today's date; the result is the
    ''' text of column 18 of the first returned row.
    ''' </summary>
    Private Function getDealer(ByVal iDealerID As Integer, Optional ByVal Exchangerate As Decimal = 0, Optional ByVal SaleDate As Date = #1/1/1800#) As String
        Dim oCreds As New Calritro.View.Common.ws.cCalritroAuthentication
        Dim iDealerCurrencyID As Integer
        oCreds.UserName = cSession.UserName
        oCreds.Password = cSession.Password
        Common.oWS.cCalritroAuthenticationValue = oCreds

        ' The tax fields are reset first, so a failed lookup does not leave the previous dealer's
        ' values behind.
        dDealerTaxRate = 0
        bDealerTaxAvaialble = False

        ' Only the first row is used, and an empty table throws here without being caught.
        Dim ds As DataSet = Common.oWS.CustomerListHeaderOnly(iDealerID, cSession.DealerCode)
        ' Appending "" turns DBNull into an empty string, which Val reads as 0.
        iDealerCurrencyID = Val(ds.Tables(0).Rows(0).Item("CurrencyID") & "")
        dDealerTaxRate = Val(ds.Tables(0).Rows(0).Item("DealerTaxRate") & "")
        iDealerTaxGroupID = Val(ds.Tables(0).Rows(0).Item("TaxGroupID") & "")

        ' Tax counts as available only for a positive tax group ID, so a missing group gives
        ' False.
        If Val(ds.Tables(0).Rows(0).Item("TaxGroupID") & "") > 0 Then
            bDealerTaxAvaialble = True
        Else
            bDealerTaxAvaialble = False
        End If

        ' Both branches make the same setCurrencyDetails call; a dealer in the session currency
        ' only adds hiding the currency controls.
        If cSession.CurrencyID.Equals(iDealerCurrencyID) = False Then
            setCurrencyDetails(iDealerCurrencyID, IIf(SaleDate = #1/1/1800#, Now.Date, SaleDate), Exchangerate)
        Else
            setCurrencyDetails(iDealerCurrencyID, IIf(SaleDate = #1/1/1800#, Now.Date, SaleDate), Exchangerate)
            grCurrency.Visible = False
            pnlCurrency.Visible = False
        End If
        Return ds.Tables(0).Rows(0).Item(18).ToString
    End Function
    Private Sub InitializeHeaderInfo()
        lblEmployee.Text = cSession.EmployeeData.Tables(0).Rows(0).Item(1).ToString
        lblDealer.Text = cSession.LogedInSiteName

        btnNavPrevious.Text = "<< " & strHeaderDetailTitle
        btnNavNext.Text = strHeaderDetailTitle & " >>"

    End Sub

    Private Sub UpdateCurrencyDetails()
        Try
            Dim oRow As DataRow
            If NewMode = True Then
                ' An empty filter with CurrentRows returns all rows except deleted ones.
                Dim oDr() As DataRow = dsDealerReturnReceive.Tables("tblDealerReturnDetail").Select("", Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To oDr.Length - 1
                    oRow = oDr(i)
                    ' Delivery-cost rows get only their foreign selling price, taken from the base
                    ' price.
                    If Val(oRow.Item("IsDeliveryCost") & "") = 1 Then
                        oRow.Item("FCSellingPrice") =
                            Val(oRow.Item("BaseSellingPrice") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    Else

                        oRow.Item("SellingPrice") = Val(oRow.Item("BaseSellingPrice") & "") * Val(oRow.Item("SOEXRate") & "") / CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        oRow.Item("FCOrginalPrice") = Val(oRow.Item("OrginalPrice") & "") * Val(oRow.Item("SOEXRate") & "")
                        oRow.Item("FCSellingPrice") = Val(oRow.Item("SellingPrice") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        ' After a rate change the foreign fee follows the base fee. Otherwise,
                        ' with customer currency checked, the base fee is derived back from the
                        ' foreign fee.
                        If isChangeCurrrate = True Then
                            oRow.Item("FCRestockingFee") = Val(oRow.Item("RestockingFee") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        Else
                            If rdoCurrecyCustomer.Checked = True Then
                                oRow.Item("RestockingFee") = Val(oRow.Item("FCRestockingFee") & "") / CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                            Else
                                oRow.Item("FCRestockingFee") = Val(oRow.Item("RestockingFee") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate

                            End If
                        End If
                        ' For example, quantity 2, original price 10 and base original price 8
                        ' give a difference of 4.
                        oRow("ExchangeRateDifference") = Val(oRow("Quantity") & "") * (Val(oRow("OrginalPrice") & "") - Val(oRow("BaseOrginalPrice") & ""))
                        oRow("SoldPrice") = Val(oRow("BaseOrginalPrice") & "")
                    End If
                Next
            Else
                Dim oDr() As DataRow = dsDealerReturnReceive.Tables("tblSaleorderDetail").Select("", Nothing, DataViewRowState.CurrentRows)
                For i As Integer = 0 To oDr.Length - 1
                    oRow = oDr(i)
                    ' A row with no stored rate takes the current rate, so the loading branch
                    ' below has a rate to multiply by.
                    If IsDBNull(oRow.Item("ExchangeRate")) Then
                        oRow.Item("ExchangeRate") = CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                    End If
                    ' While loading, the foreign columns are rebuilt from each row's stored rates,
                    ' and base values are left unchanged.
                    If bIsLoading = True Then
                        oRow.Item("FCOrginalPrice") = Val(oRow.Item("OrginalPrice") & "") * Val(oRow.Item("SOEXRate") & "")
                        oRow.Item("FCSellingPrice") = Val(oRow.Item("SellingPrice") & "") * Val(oRow.Item("ExchangeRate") & "")
                        oRow.Item("FCRestockingFee") = Val(oRow.Item("RestockingFee") & "") * Val(oRow.Item("ExchangeRate") & "")
                    Else
                        If Val(oRow.Item("IsDeliveryCost") & "") = 1 Then
                            oRow.Item("FCSellingPrice") =
                                Val(oRow.Item("SellingPrice") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        Else

                            oRow.Item("FCOrginalPrice") = Val(oRow.Item("OrginalPrice") & "") * Val(oRow.Item("ExchangeRate") & "")
                            oRow.Item("FCSellingPrice") = Val(oRow.Item("SellingPrice") & "") * Val(oRow.Item("ExchangeRate") & "")
                        End If
                        If isChangeCurrrate = True Then
                            oRow.Item("FCRestockingFee") = Val(oRow.Item("RestockingFee") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                        Else
                            If rdoCurrecyCustomer.Checked = True Then
                                oRow.Item("RestockingFee") = Val(oRow.Item("FCRestockingFee") & "") / CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate
                            Else
                                oRow.Item("FCRestockingFee") = Val(oRow.Item("RestockingFee") & "") * CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate

                            End If
                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            ' Any failure, including a Tag that is not CurrencyDetails, is only shown, and rows
            ' already updated keep their new values.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
End Class
