' Builds the text that is sent to a label service for a despatch, and also holds two digits-only
' key filters and a link that opens the despatch form. The label builder reads the first despatch
' and sale order rows from the dataset it is given. It takes the delivery method, customer address
' and customer rows either from the optional datasets passed in or from oWS, then picks one of
' three layouts by the delivery method's EBusinessProcessID. The target Path, the process id and
' the timeout go back through ByRef parameters. Option Compare Text makes every = and <> string
' comparison in this file case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Returns "" when no delivery method row with a SystemIdentifier is found, or when
    ''' EBusinessProcessID is DBNull. Path, EBusinessProcessID and TimeOut are only overwritten once
    ''' a usable delivery method row exists. Passing any of the optional datasets skips the matching
    ''' web service call. If an exception is raised, a message box is shown and the function returns
    ''' Nothing rather than a string.
    ''' </summary>
    Friend Function CreateStringtoLableGProgramme(ByVal dsData As DataSet, ByVal nooflabels As Integer, ByRef Path As String, Optional ByVal dsDeliveryMethod As DataSet = Nothing, Optional ByVal dsAddressbyObjectType As DataSet = Nothing, Optional ByVal dsCustomerLoad As DataSet = Nothing, Optional ByVal dsChannelLoad As DataSet = Nothing, Optional ByRef EBusinessProcessID As Integer = 0 _
                                  , Optional ByRef TimeOut As Integer = 10000) As String
        Try
            Dim sRet As String = ""

            Dim drDLDeliveryMethod As DataRow
            Dim drAddress As DataRow
            Dim drCustomer As DataRow

            Dim dsDespatch As DataSet
            Dim nPackageID As Integer

            dsDespatch = dsData
            ' Rows(0) needs at least one tblDespatch row, otherwise the exception goes to the
            ' Catch block. This row later supplies the despatch Weight for processes 5 and 7.
            Dim drDespatch As DataRow = dsData.Tables("tblDespatch").Rows(0)

            Dim sSaleOrderReference As String = ""
            Dim sDeliveryInstructions As String = ""
            Dim bIsEmergencyDeliveryOrder As Boolean

            Dim sFormateAdd4 As String = ""
            Dim sFormateAdd5 As String = ""
            Dim sFormateAdd6 As String = ""
            Dim sShipmentType As String = ""
            Dim sADDCode As String = ""
            Dim sCostCenter As String = ""
            Dim OrderType As String = "ADD"
            Dim sServiceEnhancementCode As String = ""
            Dim sPackageCode As String = ""
            Dim sRegion As String = ""

            If Not (dsDespatch Is Nothing) Then


                If (dsDespatch.Tables("tblSaleOrder").Rows.Count > 0) Then
                    sSaleOrderReference = dsDespatch.Tables("tblSaleOrder").Rows(0)("SaleOrderRef")
                    sDeliveryInstructions = dsDespatch.Tables("tblSaleOrder").Rows(0)("DeliveryInstruction") & ""


                    ' A DBNull or empty FulfilmentOrderID becomes "" and Val("") is 0, so the
                    ' order counts as emergency only when the id is a positive number. The flag
                    ' decides which address source is used further down.
                    If (Val(dsDespatch.Tables("tblSaleOrder").Rows(0)("FulfilmentOrderID") & "") > 0) Then
                        bIsEmergencyDeliveryOrder = True
                    Else
                        bIsEmergencyDeliveryOrder = False
                    End If

                End If
            End If


            ' The fixed cost centre text becomes the description field of the pipe layout, cut to
            ' 30 characters.
            sCostCenter = "Glassware"


            ' The delivery method is loaded only for a positive iCustomerID. Otherwise
            ' drDLDeliveryMethod stays Nothing and the check below returns "".
            If iCustomerID > 0 Then
                Dim dsDliveryMethods As DataSet
                If Not (dsDeliveryMethod Is Nothing) Then
                    dsDliveryMethods = dsDeliveryMethod
                Else
                    ' With no preloaded dataset, the delivery method list is fetched for the
                    ' method selected in cmbDeliveryMethod, the logged-in workstation and the
                    ' dealer code. Only its first row is used.
                    dsDliveryMethods = oWS.DeliveryMethodWithLabelPrinterList(cmbDeliveryMethod.SelectedValue, cSession.LogedInWorkstationID, cSession.DealerCode)
                End If
                If Not (dsDliveryMethods.Tables(0) Is Nothing) Then
                    If dsDliveryMethods.Tables(0).Rows.Count > 0 Then
                        drDLDeliveryMethod = dsDliveryMethods.Tables(0).Rows(0)
                        nPackageID = Val(drDLDeliveryMethod("ProductID") & "")
                    End If
                End If

            End If

            ' Because of the Option Compare Text setting, this also treats a DBNull
            ' SystemIdentifier as empty, since DBNull & "" gives "". Every later use of
            ' drDLDeliveryMethod relies on this guard.
            If drDLDeliveryMethod Is Nothing OrElse drDLDeliveryMethod("SystemIdentifier") & "" = "" Then
                CreateStringtoLableGProgramme = ""
                Exit Function
            End If
            Dim PackageNoOfDifferentItems As String = "0.00"

            If iCustomerID > 0 Then

                Dim dsAddressbyObjectTypes As DataSet
                If Not (dsAddressbyObjectType Is Nothing) Then
                    dsAddressbyObjectTypes = dsAddressbyObjectType
                Else
                    ' Only the first address row the service returns is used for the label.
                    dsAddressbyObjectTypes = oWS.CustomerAddressList(iCustomerID, cSession.DealerCode)
                End If
                If Not (dsAddressbyObjectTypes.Tables(0) Is Nothing) Then
                    If dsAddressbyObjectTypes.Tables(0).Rows.Count > 0 Then
                        drAddress = dsAddressbyObjectTypes.Tables(0).Rows(0)
                    End If
                End If
            End If

            If iCustomerID > 0 Then
                Dim dsCustomerLoads As DataSet
                If Not (dsCustomerLoad Is Nothing) Then
                    dsCustomerLoads = dsCustomerLoad
                Else

                    ' The username and password are placed on oWS before CustomerList is called.
                    ' This happens only on this fallback path.
                    Dim oSalestar As ws.cSalestarAuthentication = New ws.cSalestarAuthentication
                    oSalestar.UserName = cSession.UserName
                    oSalestar.Password = cSession.Password
                    oWS.cSalestarAuthenticationValue = oSalestar

                    dsCustomerLoads = oWS.CustomerList(iCustomerID, cSession.DealerCode)
                End If
                If Not (dsCustomerLoads.Tables(0) Is Nothing) Then
                    If dsCustomerLoads.Tables(0).Rows.Count > 0 Then
                        drCustomer = dsCustomerLoads.Tables(0).Rows(0)
                    End If
                End If
            End If

            ' A DBNull AddressToSend becomes "" through the & "" concatenation.
            Path = drDLDeliveryMethod("AddressToSend") & ""


            If Not IsDBNull(drDLDeliveryMethod("EBusinessProcessID")) Then
                ' The text is converted implicitly to Integer, so "7" becomes 7. A non-numeric
                ' value throws and ends up in the Catch block.
                EBusinessProcessID = drDLDeliveryMethod("EBusinessProcessID") & ""
            End If
            If Not IsDBNull(drDLDeliveryMethod("TimeOut")) Then
                TimeOut = drDLDeliveryMethod("TimeOut") & ""
            End If

            Dim WeightSize As String = ""
            If Not IsDBNull(drDLDeliveryMethod("WeightSize")) Then
                WeightSize = drDLDeliveryMethod("WeightSize") & ""
            End If

            If Not IsDBNull(drDLDeliveryMethod("ServiceEnhancementCode")) Then
                sServiceEnhancementCode = drDLDeliveryMethod("ServiceEnhancementCode").ToString + ""
            End If

            If Not IsDBNull(drDLDeliveryMethod("ClassCode")) Then
                sPackageCode = drDLDeliveryMethod("ClassCode").ToString + ""
            End If

            Dim sFormatCode As String = ""

            If Not IsDBNull(drDLDeliveryMethod("RMFromatCode")) Then
                sFormatCode = drDLDeliveryMethod("RMFromatCode").ToString + ""
            End If


            Dim dsChannelList As DataSet
            If Not (dsChannelLoad Is Nothing) Then
                dsChannelList = dsChannelLoad
            Else
                dsChannelList = cSession.ChannelList


            End If

            If Not dsChannelList Is Nothing Then
                Dim dr As DataRow()
                ' Only the channel whose Channelid is 1 is looked up. Its non-empty CostCentreCode
                ' is trimmed and prefixed with "/".
                dr = dsChannelList.Tables(0).Select("Channelid =" & 1)
                If dr.Length Then
                    If Not IsDBNull(dr(0)("CostCentreCode")) Then

                        If Not dr(0)("CostCentreCode") = "" Then
                            sADDCode = "/" & Trim(dr(0)("CostCentreCode"))
                        End If
                    End If
                End If
            End If

            ' When no cost centre code is found the suffix is a lone "/". For example, sale order
            ' "SO1" with despatch ref "D9" gives "SO1/D9/" without a code, or "SO1/D9/C7" with
            ' code "C7".
            If sADDCode.Trim().Length = 0 Then sADDCode = "/"

            Dim sSystemIdentifier As String = IIf(drDLDeliveryMethod Is Nothing, "", drDLDeliveryMethod("SystemIdentifier"))
            Dim sSetoption As String = ""
            ' The despatch reference text box is trimmed here, while sDespatchReference on the
            ' next line keeps it untrimmed.
            Dim sCustomerReference As String = sSaleOrderReference + "/" + Trim(txtDespatchRef.Text) + sADDCode
            Dim sDespatchReference As String = txtDespatchRef.Text
            Dim sCname As String = ""
            Dim sCustomerNumber As String = ""
            Dim sbuildingNumber As String = ""
            Dim sAdd1 As String = ""
            Dim sAdd2 As String = ""
            Dim sCounty As String = ""
            Dim sPostcode As String = ""
            Dim sCountry As String = ""
            Dim sMfr As String = ""

            Dim deliveylocation As String = ""

            ' The customer's own address row is used only for a non-emergency order whose sale
            ' order has a DeliveryAddressID. Otherwise the address comes from the delivery columns
            ' on the sale order. If there is no sale order row, the Else branch finds no row and
            ' every address field stays "".
            If bIsEmergencyDeliveryOrder = False AndAlso dsDespatch.Tables("tblSaleOrder").Rows.Count > 0 AndAlso Not dsDespatch.Tables("tblSaleOrder").Rows(0)("DeliveryAddressID") Is DBNull.Value Then

                Dim ipmbAdrss As Boolean = False
                If Not (cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=100").Length = 0) Then
                    ipmbAdrss = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=100")(0)("Value")
                End If

                If Not (drAddress Is Nothing) Then
                    ' The consignee name is preferred and the contact name is the fallback. With
                    ' no address row, the name shown on the customer link label is used.
                    sCname = IIf((drAddress("ConsigneeName") & "") <> "", drAddress("ConsigneeName"), drAddress("Contact") & "")
                Else
                    sCname = Trim(lnklblCustomer.Text)
                End If

                sCustomerNumber = IIf(drCustomer Is Nothing, "", drCustomer("Phone") & "")

                ' The house name and first address line are always joined by a single space, so
                ' two empty parts give " ".
                sbuildingNumber = IIf(drAddress Is Nothing, "", drAddress("HouseName") & "") & " " & IIf(drAddress Is Nothing, "", drAddress("AddressLine1") & "")

                sAdd1 = IIf(drAddress Is Nothing, "", drAddress("AddressLine2") & "") & " " & IIf(drAddress Is Nothing, "", drAddress("AddressLine3") & "")

                sAdd2 = IIf(drAddress Is Nothing, "", drAddress("City") & "")
                sCounty = IIf(drAddress Is Nothing, "", drAddress("state") & "")

                sPostcode = IIf(drAddress Is Nothing, "", drAddress("PostCode") & "")
                sCountry = IIf(drAddress Is Nothing, "", drAddress("Country") & "")

                sFormateAdd4 = IIf(drAddress Is Nothing, "", drAddress("AddressLine4") & "")

                deliveylocation = IIf(drAddress Is Nothing, "", drAddress("Country") & "")

                sFormateAdd5 = IIf(drAddress Is Nothing, "", drAddress("City") & "")
                sFormateAdd6 = IIf(drAddress Is Nothing, "", drAddress("PostCode") & "")

            Else
                If dsData.Tables("tblSaleOrder").Rows.Count > 0 Then
                    sCname = dsData.Tables("tblSaleOrder").Rows(0)("CustomerName") & ""
                    sCustomerNumber = dsData.Tables("tblSaleOrder").Rows(0)("CustomerPhoneNumber") & ""
                    If sCname.Trim().Length = 0 Then sCname = Trim(lnklblCustomer.Text)
                    If sCustomerNumber.Trim().Length = 0 Then sCustomerNumber = IIf(drCustomer Is Nothing, "", drCustomer("Phone") & "")
                    sbuildingNumber = dsData.Tables("tblSaleOrder").Rows(0)("DeliveryAddressLine1") & ""
                    sAdd1 = dsData.Tables("tblSaleOrder").Rows(0)("DeliveryAddressLine2") & ""
                    sAdd2 = dsData.Tables("tblSaleOrder").Rows(0)("Town") & ""
                    sCounty = dsData.Tables("tblSaleOrder").Rows(0)("County") & ""
                    sPostcode = dsData.Tables("tblSaleOrder").Rows(0)("PostCode") & ""
                    sFormateAdd4 = dsData.Tables("tblSaleOrder").Rows(0)("DeliveryAddressLine3") & ""
                    ' A DBNull country defaults to "UK". Process 5 keeps only the first two
                    ' characters of this location.
                    deliveylocation = IIf(IsDBNull(dsData.Tables("tblSaleOrder").Rows(0)("Country")), "UK", dsData.Tables("tblSaleOrder").Rows(0)("Country") & "")
                    sFormateAdd5 = dsData.Tables("tblSaleOrder").Rows(0)("Town") & ""
                    sFormateAdd6 = dsData.Tables("tblSaleOrder").Rows(0)("PostCode") & ""
                End If
            End If
            Dim sItemCode As String = IIf(drDLDeliveryMethod Is Nothing, "", drDLDeliveryMethod("SupplierProductCode") & "")
            Dim sDeliveyInstruction As String
            Dim sReturns As String = "N"
            Dim sSaturdayDlvryreq As String = "N"
            ' Mid keeps at most the first 30 characters of the delivery instruction, and a shorter
            ' text is left as it is.
            sDeliveyInstruction = Mid(sDeliveryInstructions, 1, 30)
            Dim sNoOfDifferentItems As String = PackageNoOfDifferentItems
            Dim sDescription As String
            Dim naofItems As String
            sDescription = Mid(sCostCenter, 1, 30)
            naofItems = nooflabels.ToString()

            ' OrElse stops before the = 0 comparison when the row value is DBNull. So a null or
            ' zero bReturns gives "N" and any other value gives "Y". The Saturday flag below
            ' follows the same rule.
            If (drDLDeliveryMethod Is Nothing OrElse IsDBNull(drDLDeliveryMethod("bReturns"))) OrElse drDLDeliveryMethod("bReturns") = 0 Then
                sReturns = "N"
            Else
                sReturns = "Y"
            End If
            If (drDLDeliveryMethod Is Nothing OrElse IsDBNull(drDLDeliveryMethod("bSaturdayDelivery"))) OrElse drDLDeliveryMethod("bSaturdayDelivery") = 0 Then
                sSaturdayDlvryreq = "N"
            Else
                sSaturdayDlvryreq = "Y"
            End If
            Dim strShipmentMode As String
            Dim strUOM As String
            Dim strMeasurementUnit As String
            Dim strNoOfItems As String
            Dim strSpecialInstructions As String
            Dim strWeight As String

            ' These defaults are used only by the process 7 layout. There strNoOfItems is replaced
            ' by the label count and the county is sent as the special instructions line.
            strNoOfItems = "1"
            strShipmentMode = "PP"
            strMeasurementUnit = "Regular Shipment"
            strUOM = "0"
            strSpecialInstructions = ""
            strSpecialInstructions = sCounty

            ' strWeight stays Nothing when WeightSize is empty or not numeric, unless process 7
            ' sets it from the despatch weight below.
            If Not (WeightSize) Is Nothing AndAlso WeightSize <> "" Then
                If (IsNumeric(WeightSize)) Then
                    ' Divides WeightSize by 1000, so "2500" gives "2.5". The
                    ' result is only sent by the process 7 layout.
                    strWeight = CDec(WeightSize) / 1000
                End If
            End If
            ' When the process id is DBNull, no layout is built and sRet stays "".
            If Not (IsDBNull(drDLDeliveryMethod("EBusinessProcessID"))) Then

                If drDLDeliveryMethod("EBusinessProcessID") = 5 Then
                    Dim strWeightValue As Decimal

                    If Not (drDespatch Is Nothing) Then
                        If Not (IsDBNull(drDespatch("Weight"))) Then
                            strWeightValue = drDespatch("Weight")

                            ' A DefaultMeasuringUnit of 2 multiplies the weight by 1000 before the
                            ' value is made an integer. Convert.ToInt32 rounds halves to even, so
                            ' 1.2345 with unit 2 gives 1234.5 and then 1234, and 3.6 with any
                            ' other unit gives 4. With a null despatch weight, the WeightSize from
                            ' the delivery method is kept.
                            If (IIf(IsDBNull(drDLDeliveryMethod("DefaultMeasuringUnit")), 0, drDLDeliveryMethod("DefaultMeasuringUnit")) = 2) Then
                                WeightSize = Convert.ToInt32(strWeightValue * 1000)
                            Else
                                WeightSize = Convert.ToInt32(strWeightValue)
                            End If

                        End If
                    End If

                    ' This is a fixed list of 20 lines with no trailing newline. Strings.Left only
                    ' cuts values to the widths shown and never pads them, and Left("", n)
                    ' produces an empty placeholder line. Lines are matched by position, so adding
                    ' or removing a line moves every field after it.
                    sRet = OrderType + vbNewLine _
                        + Strings.Left("", 9) + vbNewLine _
                        + Strings.Left(sCname, 30) + vbNewLine _
                        + Strings.Left(sSetoption, 3) + vbNewLine _
                        + Strings.Left("", 30) + vbNewLine _
                        + Strings.Left(sbuildingNumber, 30) + vbNewLine _
                        + Strings.Left(sAdd1, 30) + vbNewLine _
                        + Strings.Left(sFormateAdd4, 30) + vbNewLine _
                        + Strings.Left(sFormateAdd5, 30) + vbNewLine _
                        + Strings.Left(sFormateAdd6, 8) + vbNewLine _
                        + Strings.Left(deliveylocation, 2) + vbNewLine _
                        + Strings.Left(sItemCode, 5) + vbNewLine _
                        + Strings.Left("", 10) + vbNewLine _
                        + Strings.Left(WeightSize, 5) + vbNewLine _
                        + Strings.Left(sDespatchReference, 30) + vbNewLine _
                        + Strings.Left(sServiceEnhancementCode, 3) + vbNewLine _
                        + Strings.Left(sPackageCode, 1) + vbNewLine _
                        + Strings.Left(sFormatCode, 1) + vbNewLine _
                        + Strings.Left("", 1) + vbNewLine _
                        + Strings.Left(sRegion, 30)

                ElseIf drDLDeliveryMethod("EBusinessProcessID") = 7 Then
                    Dim decWeightValue As Decimal

                    If Not (drDespatch Is Nothing) Then
                        ' The item count sent in this layout is the number of labels requested.
                        strNoOfItems = nooflabels.ToString()
                        If Not (IsDBNull(drDespatch("Weight"))) Then
                            decWeightValue = drDespatch("Weight")

                            If (IIf(IsDBNull(drDLDeliveryMethod("DefaultMeasuringUnit")), 0, drDLDeliveryMethod("DefaultMeasuringUnit")) = 2) Then
                                ' With unit 2 the weight is scaled by 1000, then rounded to two
                                ' decimals. For example, 0.12345 becomes 123.45.
                                strWeight = Decimal.Round(decWeightValue * 1000, 2)
                            Else
                                strWeight = Decimal.Round(decWeightValue, 2)
                            End If

                        End If
                    End If

                    sRet = vbNewLine _
                          &
                            sCname & vbNewLine & vbNewLine & sbuildingNumber _
                               & vbNewLine & sAdd1 _
                             & " " & sFormateAdd4 _
                              & vbNewLine & deliveylocation _
                               & vbNewLine & sFormateAdd6 _
                              & vbNewLine & sFormateAdd5 _
                               & vbNewLine & strSpecialInstructions _
                               & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine _
                               & strUOM & vbNewLine & vbNewLine _
                               & sItemCode & vbNewLine _
                               & sPackageCode & vbNewLine _
                               & strNoOfItems & vbNewLine _
                               & strWeight & vbNewLine _
                               & strMeasurementUnit & vbNewLine _
                               & sDespatchReference _
                               & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine & vbNewLine _
                               & strShipmentMode

                Else

                    ' This is a pipe-separated record of 16 fields in a fixed order, ending with
                    ' the label count. The Saturday flag sits in field 14.
                    sRet = sSystemIdentifier + "|" _
     + sCustomerReference + "|" _
     + sCname + "|" _
     + sCustomerNumber + "|" _
     + sbuildingNumber + "|" _
     + sAdd1 + "|" _
     + sAdd2 + "|" _
     + sCounty + "|" _
     + sPostcode + "|" _
     + sItemCode + "|" _
     + sDeliveyInstruction + "|" _
     + sNoOfDifferentItems + "|" _
     + sReturns + "|" _
     + sSaturdayDlvryreq + "|" _
     + sDescription + "|" _
     + naofItems
                End If

            End If

            Return sRet
        Catch ex As Exception
            ' Any failure above lands here. The error text is shown under the "salestar connect"
            ' title and no label string is returned.
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Function

    Private Sub txtNoOfLabels_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfLabels.KeyPress
        Try
            ' Only digits and control characters such as Backspace are let through. Any other key
            ' is marked handled, so it never reaches the box.
            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub
    Private Sub txtDespatchRef_LinkClicked(sender As Object, e As LinkLabelLinkClickedEventArgs) Handles txtDespatchRef.LinkClicked
        Try

            Dim frmDespNew As frmDespatchN
            ' The dialog opens for the first tblDespatch row of dsReturn, using its DespatchID and
            ' SaleOrderID. If there is no such row, the error goes to the Catch block.
            frmDespNew = New frmDespatchN(dsReturn.Tables("tblDespatch").Rows(0).Item("DespatchID"), dsReturn.Tables("tblDespatch").Rows(0).Item("SaleOrderID"))
            frmDespNew.SalestarOwner = Me
            ' The form is shown modally, so Dispose runs only after the user closes it.
            frmDespNew.ShowDialog()
            frmDespNew.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")

        Finally

            ' The cursor is reset in Finally, so it returns to normal whether the dialog opened or
            ' failed.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub txtNoOfETopupVoucher_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNoOfETopupVoucher.KeyPress
        Try
            ' This uses the same filter as the label count box, so the voucher count box accepts
            ' only digits and control keys.
            If Not Char.IsDigit(e.KeyChar) And Not Char.IsControl(e.KeyChar) Then
                e.Handled = True
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub


End Class
