' Builds the text that a label printer or courier integration receives for the despatch shown on
' this form. Delivery method, customer address, customer and channel data come from the datasets
' passed in, or else from web service and session calls. The recipient's name and address come
' either from the customer address book or from the sale order row. The delivery method's
' EBusinessProcessID then picks one of three layouts: fixed-width lines for 5, positional lines
' with blank spacers for 7, and a pipe-delimited record for any other non-null value. Option
' Compare Text makes every string "=" comparison in the file case-insensitive.
Option Compare Text

Imports System.IO
Imports System.Configuration
Imports System.Web.Mail
Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Partial Public Class frmDespatchN
    Inherits frmBase

#Region " Variables Declarations "

#End Region

#Region " Code for Despatch "

    ''' <summary>
    ''' Returns "" when no delivery method row is found, or when it has no SystemIdentifier. On an
    ''' exception it shows a message box and returns Nothing, not "". Path, EBusinessProcessID and
    ''' TimeOut are ByRef outputs, and the last two change only when the delivery method row holds
    ''' non-null values. Passing the optional datasets skips the matching web service calls.
    ''' </summary>
    Friend Function CreateStringtoLableGProgramme(ByVal nooflabels As Integer, ByRef Path As String, Optional ByVal dsDeliveryMethod As DataSet = Nothing, Optional ByVal dsAddressbyObjectType As DataSet = Nothing, Optional ByVal dsCustomerLoad As DataSet = Nothing, Optional ByVal dsChannelLoad As DataSet = Nothing, Optional ByRef EBusinessProcessID As Integer = Nothing, Optional ByRef TimeOut As Integer = 10000) As String

        Try
            Dim mLabelString As String = ""
            Dim dsSales As DataSet = dsSaleLocal
            Dim drDespatch As DataRow
            ' drDespatch stays Nothing when tblDespatch has no rows, so the weight handling for
            ' process 5 and process 7 checks it before use.
            If dsDespatch.Tables("tblDespatch").Rows.Count >= 1 Then drDespatch = dsDespatch.Tables("tblDespatch").Rows(0)
            Dim drDelivery As DataRow
            Dim drCustomer As DataRow
            Dim mSaleOrderRef As String = ""
            Dim mDeliveryDetails As String = ""
            Dim mPostage As String = ""
            Dim mCostCentreCode As String = ""
            Dim mDespatchColour As String = ""
            Dim mdrDeliveryMethod As DataRow
            Dim Message As String = "ADD"
            Dim mServiceType As String = ""
            Dim mReference As String = ""
            Dim mAddLine5 As String = ""
            Dim mTown2 As String = ""
            Dim mPostCode2 As String = ""
            Dim mCountry2 As String = ""
            Dim mWeightIndesc As String = ""
            Dim mServiceEanhancementCode As String = ""
            Dim mClassCode As String = ""
            Dim mRMFromatCode As String = ""
            Dim DespatchRefHeading As String = ""
            Dim mbFulfilmentOrder As Boolean = False
            Dim mProductID As Integer
            Dim ds As DataSet
            Dim dsa As DataSet
            Dim dsb As DataSet
            Dim dsc As DataSet
            If Not dsSales Is Nothing Then
                If dsSales.Tables("tblSaleOrder").Rows.Count > 0 Then
                    mSaleOrderRef = dsSales.Tables("tblSaleOrder").Rows(0).Item("SaleOrderRef")
                    ' Appending "" turns a DBNull column into an empty string instead of raising
                    ' an error.
                    mDeliveryDetails = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryInstruction") & ""
                    ' Val of an empty string is 0, so a null FulfilmentOrderID is treated as a
                    ' non-fulfilment order.
                    If Val(dsSales.Tables("tblSaleOrder").Rows(0).Item("FulfilmentOrderID") & "") > 0 Then
                        mbFulfilmentOrder = True
                    Else
                        mbFulfilmentOrder = False
                    End If
                End If
            End If
            ' A fixed value, later cut to 30 characters and sent as the last-but-one pipe field.
            mDespatchColour = "Glassware"
            ' With CustomerID of 0 or less, no delivery method row is loaded, even if
            ' dsDeliveryMethod was passed, so the function returns "" at the check below.
            If CustomerID > 0 Then
                ' Only the first row of the delivery method list is used; the live lookup is keyed
                ' on the courier picked in cmbCourier and on the logged-in workstation.
                If Not dsDeliveryMethod Is Nothing Then ds = dsDeliveryMethod Else ds = oWS.DeliveryMethodWithLabelPrinterList(cmbCourier.SelectedValue, cSession.LogedInWorkstationID, cSession.DealerCode)
                If Not ds.Tables(0) Is Nothing Then
                    If ds.Tables(0).Rows.Count > 0 Then
                        mdrDeliveryMethod = ds.Tables(0).Rows(0)
                        mProductID = Val(mdrDeliveryMethod("ProductID") & "")
                    End If
                End If
            End If

            ' This guard is the only early exit; every later read of mdrDeliveryMethod relies on
            ' it having passed.
            If mdrDeliveryMethod Is Nothing OrElse mdrDeliveryMethod("SystemIdentifier") & "" = "" Then Return ""
            mPostage = "0.00"
            If CustomerID > 0 Then
                ' Only the first address row is used as the delivery address. If the list is
                ' empty, drDelivery stays Nothing and every address field falls back to "".
                If Not dsAddressbyObjectType Is Nothing Then dsa = dsAddressbyObjectType Else dsa = oWS.CustomerAddressList(CustomerID, cSession.DealerCode)
                If Not dsa.Tables(0) Is Nothing Then
                    If dsa.Tables(0).Rows.Count > 0 Then drDelivery = dsa.Tables(0).Rows(0)
                End If
            End If
            If CustomerID > 0 Then
                If Not dsCustomerLoad Is Nothing Then
                    dsb = dsCustomerLoad
                Else
                    ' Credentials are attached to oWS before CustomerList is called; the
                    ' cached-dataset path skips this.
                    Dim cSales As New cSalestarAuthentication
                    cSales.UserName = cSession.UserName
                    cSales.Password = cSession.Password
                    oWS.cSalestarAuthenticationValue = cSales
                    dsb = oWS.CustomerList(CustomerID, cSession.DealerCode)
                End If
                If Not dsb.Tables(0) Is Nothing Then
                    If dsb.Tables(0).Rows.Count > 0 Then drCustomer = dsb.Tables(0).Rows(0)
                End If
            End If
            ' Path is always assigned once the guard has passed, even when the column is empty.
            Path = mdrDeliveryMethod("AddressToSend") & ""

            If Not IsDBNull(mdrDeliveryMethod("EBusinessProcessID")) Then
                EBusinessProcessID = mdrDeliveryMethod("EBusinessProcessID") & ""
            End If
            If Not IsDBNull(mdrDeliveryMethod("TimeOut")) Then
                TimeOut = mdrDeliveryMethod("TimeOut") & ""
            End If
            If Not IsDBNull(mdrDeliveryMethod("WeightSize")) Then
                mWeightIndesc = mdrDeliveryMethod("WeightSize") & ""
            End If
            If Not IsDBNull(mdrDeliveryMethod("ServiceEnhancementCode")) Then
                mServiceEanhancementCode = mdrDeliveryMethod("ServiceEnhancementCode").ToString & ""
            End If
            If Not IsDBNull(mdrDeliveryMethod("ClassCode")) Then
                mClassCode = mdrDeliveryMethod("ClassCode").ToString & ""
            End If
            If Not IsDBNull(mdrDeliveryMethod("RMFromatCode")) Then
                mRMFromatCode = mdrDeliveryMethod("RMFromatCode").ToString & ""
            End If
            Dim drChannel() As DataRow
            If Not dsChannelLoad Is Nothing Then
                dsc = dsChannelLoad
            Else
                dsc = cSession.ChannelList
            End If
            If Not (dsc Is Nothing) Then
                ' The channel list is filtered on iSaleChannelID, and the first match supplies the
                ' cost centre with a "/" prefix.
                drChannel = dsc.Tables(0).Select("Channelid =" & iSaleChannelID)
                If Not drChannel.Length = 0 Then
                    If Not IsDBNull(drChannel(0)("CostCentreCode")) Then
                        If Not drChannel(0)("CostCentreCode") = "" Then
                            mCostCentreCode = "/" & Trim(drChannel(0)("CostCentreCode"))
                        End If
                    End If
                End If
            End If
            ' Example: SaleOrderRef "SO1", despatch label "D5" and cost centre "CC" give
            ' "SO1/D5/CC" below; with no cost centre, the result is "SO1/D5/".
            If mCostCentreCode.Trim.Length = 0 Then '' If user does not give any cost centre in channel 
                mCostCentreCode = "/" ' We will have same reference for multiple branches.
            End If
            ' The guard above already ensures mdrDeliveryMethod exists, so mPAN always takes
            ' SystemIdentifier.
            Dim mPAN As String = IIf(mdrDeliveryMethod Is Nothing, "", mdrDeliveryMethod("SystemIdentifier"))
            Dim mFullDespatchRef As String = mSaleOrderRef & "/" & Trim(lblDespatchReference.Text) & mCostCentreCode
            Dim mRef As String = lblDespatchReference.Text
            Dim CustomerName As String = ""
            Dim CustomerPhoneNo As String = ""
            Dim mAddLine1 As String = ""
            Dim mAddLine2 As String = ""
            Dim mTown As String = ""
            Dim mCounty As String = ""
            Dim mPostCode As String = ""
            Dim mCountry As String = ""
            Dim mAddLine3 As String = ""

            ' The customer address book is used only for a non-fulfilment order that has a
            ' DeliveryAddressID, or when no sale order row is available. Otherwise the delivery
            ' fields come from the sale order row itself.
            If Not ((mbFulfilmentOrder = True) OrElse (dsSales IsNot Nothing AndAlso dsSales.Tables("tblSaleOrder").Rows.Count > 0 AndAlso dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressID") Is DBNull.Value)) Then
                ' This setting is read only on the address-book branch; the sale-order branches
                ' leave mbPendingDocumentPrintingSystemSetting unchanged.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=100").Length > 0 Then
                    mbPendingDocumentPrintingSystemSetting = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=100")(0).Item("Value") 'Set mbPendingDocumentPrinting if the system setting is to print all pending documents.
                End If
                If Not drDelivery Is Nothing Then
                    ' ConsigneeName takes priority, with Contact as the fallback. The form's
                    ' customer label is used only when there is no address row at all.
                    CustomerName = IIf(drDelivery("ConsigneeName") & "" <> "", drDelivery("ConsigneeName"), drDelivery("Contact") & "")
                Else
                    CustomerName = Trim(lblCustomer.Text)
                End If
                CustomerPhoneNo = IIf(drCustomer Is Nothing, "", drCustomer("Phone") & "")
                mAddLine1 = IIf(drDelivery Is Nothing, "", drDelivery("HouseName") & "") & " " & IIf(drDelivery Is Nothing, "", drDelivery("AddressLine1") & "")
                mAddLine2 = IIf(drDelivery Is Nothing, "", drDelivery("AddressLine2") & "") & " " & IIf(drDelivery Is Nothing, "", drDelivery("AddressLine3") & "")
                mTown = IIf(drDelivery Is Nothing, "", drDelivery("City") & "")
                mCounty = IIf(drDelivery Is Nothing, "", drDelivery("state") & "")
                mPostCode = IIf(drDelivery Is Nothing, "", drDelivery("PostCode") & "")
                mCountry = IIf(drDelivery Is Nothing, "", drDelivery("Country") & "")
                mAddLine5 = IIf(drDelivery Is Nothing, "", drDelivery("AddressLine4") & "")
                ' On this branch the "2" fields repeat country, town and postcode, so the process
                ' 5 and 7 layouts match the pipe layout.
                mCountry2 = IIf(drDelivery Is Nothing, "", drDelivery("Country") & "")
                mTown2 = IIf(drDelivery Is Nothing, "", drDelivery("City") & "")
                mPostCode2 = IIf(drDelivery Is Nothing, "", drDelivery("PostCode") & "")
            Else
                If Not mbFulfilmentOrder Then
                    If dsSales.Tables("tblSaleOrder").Rows.Count > 0 Then
                        ' Blank name or phone on the sale order falls back to the form label and
                        ' the customer record.
                        CustomerName = dsSales.Tables("tblSaleOrder").Rows(0).Item("CustomerName") & ""
                        CustomerPhoneNo = dsSales.Tables("tblSaleOrder").Rows(0).Item("CustomerPhoneNumber") & ""
                        If CustomerName.Trim.Length = 0 Then CustomerName = Trim(lblCustomer.Text)
                        If CustomerPhoneNo.Trim.Length = 0 Then CustomerPhoneNo = IIf(drCustomer Is Nothing, "", drCustomer("Phone") & "")
                        mAddLine1 = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryHouseName") & " " & dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine1") & ""
                        mAddLine2 = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine2") & " " & _
                        dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine3")
                        mAddLine5 = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine4") & " " & _
                        dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine5") & ""
                        mTown = dsSales.Tables("tblSaleOrder").Rows(0).Item("Town") & ""
                        mCounty = dsSales.Tables("tblSaleOrder").Rows(0).Item("County") & ""
                        mPostCode = dsSales.Tables("tblSaleOrder").Rows(0).Item("PostCode") & ""
                        ' A null Country defaults to "UK". Only mCountry2 is set on this branch,
                        ' so mCountry stays "".
                        mCountry2 = IIf(IsDBNull(dsSales.Tables("tblSaleOrder").Rows(0).Item("Country")), "UK", dsSales.Tables("tblSaleOrder").Rows(0).Item("Country") & "")
                        mTown2 = dsSales.Tables("tblSaleOrder").Rows(0).Item("Town") & ""
                        mPostCode2 = dsSales.Tables("tblSaleOrder").Rows(0).Item("PostCode") & ""
                    End If
                Else 'in case of fulfilment order
                    If dsSales.Tables("tblSaleOrder").Rows.Count > 0 Then
                        CustomerName = dsSales.Tables("tblSaleOrder").Rows(0).Item("CustomerName") & ""
                        CustomerPhoneNo = dsSales.Tables("tblSaleOrder").Rows(0).Item("CustomerPhoneNumber") & ""
                        If CustomerName.Trim.Length = 0 Then CustomerName = Trim(lblCustomer.Text)
                        If CustomerPhoneNo.Trim.Length = 0 Then CustomerPhoneNo = IIf(drCustomer Is Nothing, "", drCustomer("Phone") & "")
                        mAddLine1 = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine1") & ""
                        mAddLine2 = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine2") & ""
                        mTown = dsSales.Tables("tblSaleOrder").Rows(0).Item("Town") & ""
                        mCounty = dsSales.Tables("tblSaleOrder").Rows(0).Item("County") & ""
                        mPostCode = dsSales.Tables("tblSaleOrder").Rows(0).Item("PostCode") & ""
                        mAddLine5 = dsSales.Tables("tblSaleOrder").Rows(0).Item("DeliveryAddressLine3") & ""
                        mCountry2 = IIf(IsDBNull(dsSales.Tables("tblSaleOrder").Rows(0).Item("Country")), "UK", dsSales.Tables("tblSaleOrder").Rows(0).Item("Country") & "")
                        mTown2 = dsSales.Tables("tblSaleOrder").Rows(0).Item("Town") & ""
                        mPostCode2 = dsSales.Tables("tblSaleOrder").Rows(0).Item("PostCode") & ""
                    End If
                End If
            End If
            Dim mSupplierProductCode As String = IIf(mdrDeliveryMethod Is Nothing, "", mdrDeliveryMethod("SupplierProductCode") & "")
            ' Only the first 30 characters of the delivery instruction are sent.
            Dim mDeliveryNote As String = Mid(mDeliveryDetails, 1, 30)
            ' Insurance reuses mPostage, which is always "0.00" at this point.
            Dim mInsurance As String = mPostage
            Dim mIsRecorded As String = "N"
            Dim mIsSaturdayRequired As String = "N"
            Dim mDespatchColourText As String = Mid(mDespatchColour, 1, 30)
            Dim mStringLen12 As String = nooflabels.ToString

            ' The bReturns flag of the delivery method is sent as the recorded flag. A null or 0
            ' gives "N", and anything else gives "Y".
            If mdrDeliveryMethod Is Nothing OrElse IsDBNull(mdrDeliveryMethod("bReturns")) OrElse mdrDeliveryMethod("bReturns") = 0 Then
                mIsRecorded = "N"
            Else
                mIsRecorded = "Y"
            End If

            If mdrDeliveryMethod Is Nothing OrElse IsDBNull(mdrDeliveryMethod("bSaturdayDelivery")) OrElse mdrDeliveryMethod("bSaturdayDelivery") = 0 Then
                mIsSaturdayRequired = "N"
            Else
                mIsSaturdayRequired = "Y"
            End If

            Dim mQuantity As String = "1"
            Dim mConsignmentShipmentType As String = "PP"
            Dim mPricingRatingCode As String = "Regular Shipment"
            Dim mComments As String = "0"
            Dim mWeightInkg As String

            Dim mAddressLine2 As String = ""

            ' The county is carried separately because only the process 7 layout sends it in its
            ' own position.
            mAddressLine2 = mCounty
            If Not mWeightIndesc = "" Then
                ' WeightSize is divided by 1000 for the weight field. For example, "2500" becomes
                ' the decimal 2.5, written as "2.5". A non-numeric value leaves mWeightInkg unset.
                If IsNumeric(mWeightIndesc) Then
                    mWeightInkg = CType((CDec(mWeightIndesc)) / 1000, String)
                End If
            End If


            ' When EBusinessProcessID is null, no layout is built and the function returns "".
            If Not IsDBNull(mdrDeliveryMethod("EBusinessProcessID")) Then

                ' For process 5, a non-null despatch weight replaces WeightSize. When
                ' DefaultMeasuringUnit is 2, the weight is multiplied by 1000 first, so 1.234
                ' becomes 1234; otherwise it is only rounded, so 1.6 becomes 2. Convert.ToInt32
                ' rounds halves to the even number.
                If mdrDeliveryMethod("EBusinessProcessID") = 5 Then
                    If Not drDespatch Is Nothing Then
                        If Not IsDBNull(drDespatch("Weight")) Then
                            Dim WeightInDecimal As Decimal = drDespatch("Weight")
                            If IIf(IsDBNull(mdrDeliveryMethod("DefaultMeasuringUnit")), 0, mdrDeliveryMethod("DefaultMeasuringUnit")) = 2 Then
                                mWeightIndesc = System.Convert.ToInt32(WeightInDecimal * 1000)
                            Else
                                mWeightIndesc = System.Convert.ToInt32(WeightInDecimal)
                            End If
                        End If
                    End If

                    ' Each field is on its own line and cut by Strings.Left to a maximum width,
                    ' such as 8 for postcode, 2 for country and 5 for weight. Left("", n) produces
                    ' empty lines that keep later fields in their positions. mServiceType and
                    ' DespatchRefHeading are still "" here, so those lines are empty too.
                    mLabelString = Message & vbNewLine & Strings.Left("", 9) & vbNewLine & _
                    Strings.Left(CustomerName, 30) & vbNewLine & Strings.Left(mServiceType, 3) _
                    & vbNewLine & Strings.Left("", 30) & vbNewLine & Strings.Left(mAddLine1, 30) & vbNewLine & Strings.Left(mAddLine2, 30) _
                    & vbNewLine & Strings.Left(mAddLine5, 30) & vbNewLine & Strings.Left(mTown2, 30) _
                    & vbNewLine & Strings.Left(mPostCode2, 8) & vbNewLine & Strings.Left(mCountry2, 2) _
                    & vbNewLine & Strings.Left(mSupplierProductCode, 5) & vbNewLine & Strings.Left("", 10) _
                    & vbNewLine & Strings.Left(mWeightIndesc, 5) & vbNewLine & Strings.Left(mRef, 30) _
                    & vbNewLine & Strings.Left(mServiceEanhancementCode, 3) & vbNewLine & Strings.Left(mClassCode, 1) _
                    & vbNewLine & Strings.Left(mRMFromatCode, 1) & vbNewLine & Strings.Left("", 1) _
                    & vbNewLine & Strings.Left(DespatchRefHeading, 30)

                ElseIf mdrDeliveryMethod("EBusinessProcessID") = 7 Then
                    ' The quantity becomes the label count only when a despatch row exists;
                    ' otherwise it stays "1".
                    If Not drDespatch Is Nothing Then
                        mQuantity = nooflabels.ToString
                        If Not IsDBNull(drDespatch("Weight")) Then
                            Dim WeightInDecimal As Decimal = drDespatch("Weight")

                            If IIf(IsDBNull(mdrDeliveryMethod("DefaultMeasuringUnit")), 0, mdrDeliveryMethod("DefaultMeasuringUnit")) = 2 Then
                                ' Rounded to two decimals, so with unit 2 a weight of 1.2345
                                ' becomes 1234.5, and otherwise 1.23. This replaces any value
                                ' taken from WeightSize.
                                mWeightInkg = Decimal.Round(WeightInDecimal * 1000, 2)
                            Else
                                mWeightInkg = Decimal.Round(WeightInDecimal, 2)
                            End If
                        End If
                    End If

                    mLabelString = vbNewLine & CustomerName & vbNewLine & vbNewLine & mAddLine1 & vbNewLine _
                    & mAddLine2 & " " & mAddLine5 & vbNewLine & mCountry2 & vbNewLine & mPostCode2 _
                    & vbNewLine & mTown2 _
                    & vbNewLine & mAddressLine2 _
                    & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine _
                    & mComments _
                    & vbNewLine & vbNewLine & mSupplierProductCode _
                    & vbNewLine & mClassCode _
                    & vbNewLine & mQuantity _
                    & vbNewLine & mWeightInkg _
                    & vbNewLine & mPricingRatingCode _
                    & vbNewLine & mRef _
                    & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine _
                    & mConsignmentShipmentType

                Else
                    ' Sixteen fields separated by "|", in this order: system identifier, full
                    ' despatch reference, name, phone, two address lines, town, county, postcode,
                    ' product code, delivery note, insurance, recorded flag, Saturday flag, colour
                    ' text and label count.
                    mLabelString = mPAN & "|" & mFullDespatchRef & "|" & CustomerName & "|" _
                        & CustomerPhoneNo & "|" & mAddLine1 & "|" & mAddLine2 & "|" _
                        & mTown & "|" & mCounty & "|" & mPostCode & "|" & mSupplierProductCode & "|" _
                        & mDeliveryNote & "|" & mInsurance & "|" _
                        & mIsRecorded & "|" & mIsSaturdayRequired & "|" & mDespatchColourText & "|" & mStringLen12

                End If
            End If

            ' Returns "" when no layout branch ran.
            Return mLabelString
        Catch ex As Exception
            ' Exit Function here returns Nothing to the caller, after the message box.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Exit Function
        End Try
    End Function

#End Region

End Class
