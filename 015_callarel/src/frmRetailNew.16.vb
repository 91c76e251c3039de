' Retail sale form helpers that find a default stock location, set the print-invoice box, run the
' connection wizard and record its credit-check results, decide whether the sale price can be
' edited, open customer search, and validate connections and customer mandatory fields. They share
' the form's state: dtConnection, dvSOD and dtSaleOrder, the grid's current row, drSaleCustomer
' and the cSession datasets. The grid's current row index is used as a position in dvSOD, so the
' grid and dvSOD must stay in the same order. MandetoryFieldValidation calls MandetoryFieldLevel
' and stores the result in tCustomerFieldValidationLevel before it reads the mandatory-field
' table. Option Compare Text makes every string comparison in the file ignore case.
Option Compare Text

Imports System.Web.HttpContext
Imports BelraTix.commonwebsrv
Imports mCommon
Imports Calritro.Datalayer
Imports Calritro.View.Common

Partial Public Class frmRetailNew
    Inherits frmBase



    ''' <summary>
    ''' Returns True and sets iDefaultLocationID when an active default location is found in the
    ''' session's location list. It returns False when tblLocation is missing, when nothing matches,
    ''' or when anything throws, for example if LocationList is Nothing.
    ''' </summary>
    Private Function IsDefaultLocationExist() As Boolean
        Try

            Dim dsLocations As DataSet = cSession.LocationList
            Dim drDefaultLocation() As DataRow
            If dsLocations.Tables("tblLocation") IsNot Nothing Then

                ' The site is restricted only for a fulfilment site other than the logged-in one.
                ' For example, iFullfilmentSiteID 5 with LogedInSiteID 3 adds "SiteID=5", while 0
                ' or 3 leaves any active default row eligible.
                If iFullfilmentSiteID <> 0 And iFullfilmentSiteID <> cSession.LogedInSiteID Then
                    drDefaultLocation = dsLocations.Tables("tblLocation").Select("IsActive=1 and isDefault=1 and SiteID=" & iFullfilmentSiteID)
                Else
                    drDefaultLocation = dsLocations.Tables("tblLocation").Select("IsActive=1 and isDefault=1")
                End If

                If drDefaultLocation.Length > 0 Then
                    ' When several rows match, only the first one Select returns is used.
                    iDefaultLocationID = CInt(drDefaultLocation(0)("LocationID"))
                    Return True
                End If
            End If
            Return False
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Ticks chkPrintInvoice only when a system setting row with SystemSettingID 6 exists and
    ''' txtNoOfInvoice holds a count above zero.
    ''' </summary>
    Private Sub InvoiceCheckBox()
        Try
            Dim nPrintInvoiceCount As Integer = 1
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=6").Length > 0 Then '(2*)
                ' Non-numeric text makes CInt throw, and the Catch then leaves the box unticked.
                nPrintInvoiceCount = CInt(txtNoOfInvoice.Text)
            Else
                nPrintInvoiceCount = 0
            End If
            If nPrintInvoiceCount > 0 Then
                chkPrintInvoice.Checked = True
            Else : chkPrintInvoice.Checked = False
            End If
        Catch ex As Exception
            chkPrintInvoice.Checked = False
        End Try
    End Sub

    ''' <summary>
    ''' Refreshes the form after a connection is added: it calls ShowNetworkSelection with no
    ''' product IDs and no owner, re-enables the buttons if order lines exist, then refreshes the
    ''' sale order controls and the price button.
    ''' </summary>
    Private Sub AddConnection()
        Try
            ShowNetworkSelection(Nothing, False, Nothing)
            If Not ds Is Nothing Then
                If ds.Tables.Contains("tblConnection") Then
                    If ds.Tables("tblConnection").Rows.Count > 0 Then
                    Else
                    End If
                End If
            End If

            If dvSOD.Count > 0 Then  '(2*)
                ChangeButtonState(True, True, True, True)
            End If
            ' SetSalePriceEditable runs after the display refresh, so btnApplyPrice reflects the
            ' grid row current at that point.
            SetDisplaySaleOrderControls()

            SetSalePriceEditable()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Opens the connection wizard modally over the form's connection, proof, insurance and
    ''' credit-check tables. It then keeps the wizard's credit-check dataset and credit class, and
    ''' files that dataset in lstDictionaryTarrifServiceCon under the relevant connection. The Using
    ''' block disposes the wizard only after its results have been read.
    ''' </summary>
    Private Sub ShowConnectionWizardScreen(Optional ByVal iProductIDs() As Integer = Nothing, Optional ByVal bShowHandsetTariffMatrix As Boolean = False, Optional ByVal frmOwner As Form = Nothing)
        Try
            Using frmConWizard As New frmSaleConectionWizardNEW(dtConnection, dtConnectionComponent, dtInsurance, dtProof, dtProofConnection, dtProofCustomer, iSaleOrderID, iCustomerID, lblSalesPerson.Text, bShowHandsetTariffMatrix, dtCreditCheck, True)
            ' With no owner supplied, this form becomes the wizard's owner.
            frmConWizard.CalritroOwner = IIf(frmOwner Is Nothing, Me, frmOwner)
            frmConWizard.StartPosition = FormStartPosition.CenterParent

            frmConWizard.iFullFillmentSiteID = iFullfilmentSiteID
            frmConWizard.AllowViewProofs = bAllowViewProofs
            If Not iProductIDs Is Nothing Then
                frmConWizard.ProductIDs = iProductIDs
            End If
            ' The sale customer row is passed on only once a customer has been chosen.
            If iCustomerID <> 0 Then
                frmConWizard.SaleCustomer = drSaleCustomer
            End If
            frmConWizard.ShowDialog()
            ' Both values are read after ShowDialog returns, so they hold whatever the wizard had
            ' when it closed.
            dsCreditCheckDetails = frmConWizard.TariffAndOption
            strCreditClass = frmConWizard.CreditClass
            ' Both operands are plain Nothing tests, so the non-short-circuit And evaluates
            ' safely.
            If Not dtConnection Is Nothing And Not dsCreditCheckDetails Is Nothing Then

                ' Selecting on a column the table lacks would throw, so the column is checked
                ' first.
                If dtConnection.Columns.Contains("TariffEbusinessProcessID") Then
                    ' Select with only a filter returns current rows, so deleted connections are
                    ' not counted.
                    Dim iCreditCheckCount As Integer = dtConnection.Select("TariffEbusinessProcessID=" & 13).Length
                    Dim iEECreditCheckCount As Integer = dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID).Length
                    If iCreditCheckCount > 0 Then
                        ' Only the last matching connection gets the dataset. For example, three
                        ' process-13 rows with ConnectionIDs 4, 7 and 9 give count 3 and index 2,
                        ' so the key is 9.
                        If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & 13)(iCreditCheckCount - 1).Item("ConnectionID")) = True Then
                            ' An existing key is removed before Add, because Dictionary.Add throws
                            ' on a duplicate key. The newest wizard result therefore replaces the
                            ' old one.
                            lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & 13)(iCreditCheckCount - 1).Item("ConnectionID"))
                        End If
                        lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & 13)(iCreditCheckCount - 1).Item("ConnectionID"), dsCreditCheckDetails)
                    End If

                    ' The process ID EE_EBUSINESS_PROCESS_ID is handled the same way, and it
                    ' stores the same dsCreditCheckDetails dataset.
                    If iEECreditCheckCount > 0 Then
                        If lstDictionaryTarrifServiceCon.ContainsKey(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iEECreditCheckCount - 1).Item("ConnectionID")) = True Then
                            lstDictionaryTarrifServiceCon.Remove(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iEECreditCheckCount - 1).Item("ConnectionID"))
                        End If
                        lstDictionaryTarrifServiceCon.Add(dtConnection.Select("TariffEbusinessProcessID=" & EE_EBUSINESS_PROCESS_ID)(iEECreditCheckCount - 1).Item("ConnectionID"), dsCreditCheckDetails)
                    End If

                End If
            End If

            If dvSOD.Count > 0 Then  '(2*)
                ChangeButtonState(True, True, True, True)
            End If
            ' This needs a current grid row. Without one, the NullReferenceException is rethrown
            ' to the caller.
            SalesPriceApplyForHandset(dgvProducts.CurrentRow.Index, dtProduct, dvSOD)
            End Using

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Enables btnApplyPrice only when the product on the current grid line has a ProductTypeID
    ''' other than 2 or 3. It disables the button when there are no order lines.
    ''' </summary>
    Private Sub SetSalePriceEditable()
        Try

            If dvSOD.Count > 0 Then
                ' When the current row is missing or outside dvSOD's range, the button keeps its
                ' previous state.
                If dgvProducts.CurrentRow IsNot Nothing AndAlso (dgvProducts.CurrentRow.Index >= 0 And dgvProducts.CurrentRow.Index < dvSOD.Count) Then
                    Dim drHandset As DataRow


                    ' If several product rows share the ProductID, the last one decides the button
                    ' state.
                    For Each drHandset In dtProduct.Select("ProductID =" & dvSOD(dgvProducts.CurrentRow.Index).Item("ProductID").ToString)

                        If drHandset("ProductTypeID") = 2 Or drHandset("ProductTypeID") = 3 Then
                            btnApplyPrice.Enabled = False
                        Else
                            btnApplyPrice.Enabled = True
                        End If

                    Next
                End If
            Else
                btnApplyPrice.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Opens customer search only when no insurance, credit-check or proof-connection rows exist
    ''' yet; otherwise it lists every blocking reason in one message.
    ''' </summary>
    Private Sub SelectCustomer()
        Try
            Dim strErrMsg As String = ""

            ' Select with CurrentRows counts added, modified and unchanged rows but skips deleted
            ' ones, so removed entries do not block a customer change.
            If dtInsurance IsNot Nothing AndAlso dtInsurance.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                strErrMsg = "Insurance applications are available for the current customer." & vbNewLine
            End If

            If dtCreditCheck IsNot Nothing AndAlso dtCreditCheck.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                strErrMsg = strErrMsg & "Credit check validation is done for the current customer." & vbNewLine
            End If

            If dtProofConnection IsNot Nothing AndAlso dtProofConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                strErrMsg = strErrMsg & "Proof has taken for the current customer." & vbNewLine
            End If
            ' Each appended reason is non-empty, so any single reason stops the change.
            If strErrMsg.Trim <> "" Then
                mCommon.MsgBox("Customer cannot be changed." & vbNewLine & strErrMsg, MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim frmCustSearch As New frmCustomerSearch
            frmCustSearch.CalritroOwner = Me
            ' The salesperson comes from iSalePersonID if set. Otherwise it comes from a numeric
            ' EmployeeID on the first sale order row. With neither, adding personal and B2B
            ' customers is not enabled.
            If iSalePersonID > 0 Then
                frmCustSearch.SalesPersonID = iSalePersonID
                frmCustSearch.EnableAddPersonalAndB2BCustomers = True
            Else
                If Not dtSaleOrder Is Nothing Then
                    If dtSaleOrder.Rows.Count > 0 Then
                        If IsNumeric(dtSaleOrder.Rows(0).Item("EmployeeID")) Then
                            frmCustSearch.SalesPersonID = dtSaleOrder.Rows(0).Item("EmployeeID")
                            frmCustSearch.EnableAddPersonalAndB2BCustomers = True
                        End If
                    End If
                End If
            End If

            frmCustSearch.StartPosition = FormStartPosition.CenterParent

            ' Nothing is read back from the dialog here before it is disposed.
            frmCustSearch.ShowDialog()

            frmCustSearch.Dispose()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Picks the level used to choose mandatory customer fields. It returns NonConnection when
    ''' validation is off or there are no current connections. It returns ConnectionPrePay only when
    ''' every current connection has bPrepay true, and ConnectionNewContact otherwise.
    ''' </summary>
    Private Function MandetoryFieldLevel() As CustomerFieldValidationLevel
        If bCustomerMandetoryFieldValidation Then
            ''' If list is checked

            If dtConnection IsNot Nothing AndAlso dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length > 0 Then
                Dim drConnectionList() As DataRow = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                Dim bAllItemsAreNonPrePay As Boolean = True
                For Each drConn As DataRow In drConnectionList
                    ' A DBNull bPrepay counts as False. For example, connections with True and
                    ' DBNull give ConnectionNewContact.
                    If CBool(IIf(IsDBNull(drConn("bPrepay")) = True, False, drConn("bPrepay"))) = False Then
                        bAllItemsAreNonPrePay = False
                        Exit For
                    End If
                Next

                If bAllItemsAreNonPrePay = True Then
                    Return CustomerFieldValidationLevel.ConnectionPrePay
                Else
                    Return CustomerFieldValidationLevel.ConnectionNewContact
                End If
            Else
                Return CustomerFieldValidationLevel.NonConnection
            End If
        Else
            Return (CustomerFieldValidationLevel.NonConnection)
        End If
    End Function

    ''' <summary>
    ''' Adds each deal item from mdsNonConnectableTrackableItem to the sale and updates inventory
    ''' for it. Trackable rows need both TrackableItem and TrackableNo and are added only if
    ''' AddTrackableItem succeeds. Non-trackable rows pass 0 instead of a trackable item.
    ''' </summary>
    Private Sub AddNonConnectableTrackableDealItem()
        Try
            If mdsNonConnectableTrackableItem.Tables("tblDealItem") IsNot Nothing Then
                For Each drow As DataRow In mdsNonConnectableTrackableItem.Tables("tblDealItem").Rows
                    ' A trackable row with a null TrackableItem or TrackableNo fails this test and
                    ' also fails the ElseIf, so it is skipped.
                    If Not (IsDBNull(drow("TrackableItem")) Or IsDBNull(drow("TrackableNo"))) And drow("bTrackable") = True Then
                        Dim strProductID As Integer = CInt(drow("TrackableItem"))
                        Dim dblPrice As Decimal = CDec(IIf((IsDBNull(drow("Price"))) = True, 0, CDec(drow("Price"))))
                        ' The trackable item's ID goes in as the only element of the array, and it
                        ' is also passed to AddItem and UpdateInventory next to the deal row's
                        ' ProductID.
                        If AddTrackableItem(New Integer() {strProductID}, False, False) Then
                            AddItem(New Integer() {CInt(drow("ProductID"))}, False, strProductID, 1, False, 0, 0, dblPrice, 0, 0, Nothing, Nothing, False, 0, False, True, 0, 0, False)
                            UpdateInventory(CInt(drow("ProductID")), strProductID, 3)
                        End If
                    ElseIf drow("bTrackable") = False Then
                        Dim dblPrice As Decimal = CDec(IIf((IsDBNull(drow("Price"))) = True, 0, CDec(drow("Price"))))
                        AddItem(New Integer() {CInt(drow("ProductID"))}, False, 0, 1, False, 0, 0, dblPrice, 0, 0, Nothing, Nothing, False, 0, False, True, 0, 0, False)
                        UpdateInventory(CInt(drow("ProductID")), 0, 3)
                    End If
                Next
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Returns True unless this is a SaleOrderTypeID 1 order, the employee lacks the
    ''' MultipleSalesToSameMobile function, and the web service reports the phone numbers already
    ''' active. In that case the result depends on VerifyUserRight. Any exception returns False.
    ''' </summary>
    Private Function ValidateMultipleSalesToSameMobile() As Boolean
        Try
            Dim dsEmployeeFunctions As DataSet = cSession.EmployeeFunction
            If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") = 1 Then
                Dim drEmployeeFunctions() As DataRow = New DataRow() {}
                ' With no employee function data, the array stays empty and the check goes ahead.
                If Not IsNothing(dsEmployeeFunctions) Then
                    drEmployeeFunctions = dsEmployeeFunctions.Tables("tblEmployeeFunction").Select("FunctionID =" & FunctionID.MultipleSalesToSameMobile)
                End If
                    If drEmployeeFunctions.Length = 0 AndAlso Not IsNothing(dtConnection) AndAlso dtConnection.Rows.Count > 0 Then
                        Dim sMSISDN As String
                        Dim drConnectionArr() As DataRow = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                        For Each dr As DataRow In drConnectionArr
                            ' Builds a quoted, comma-separated list. For example, numbers A and B
                            ' give "'A','B',", and the next line drops the trailing comma.
                            sMSISDN &= "'" + dr("PhoneNumber") + "'" + ","
                        Next
                        Dim sNewMsisdnlst As String = sMSISDN.Substring(0, sMSISDN.Length - 1)
                        Dim dsNumberCount As DataSet = Common.oWS.GetSamePhoneNumberInActiveConnections(sNewMsisdnlst, cSession.DealerCode)
                        ' Only the first cell of the first returned table is read as the count of
                        ' matching active numbers.
                        If Not IsNothing(dsNumberCount) AndAlso dsNumberCount.Tables.Count > 0 AndAlso dsNumberCount.Tables(0).Rows(0)(0) > 0 Then
                            If frmUserRightsValidate.VerifyUserRight(FunctionID.MultipleSalesToSameMobile, 2, cSession.LogedInEmployeeID, True) Then
                                Return True
                            Else
                                Return False
                            End If
                        Else
                            Return True
                        End If
                    Else
                        Return True
                    End If
            Else
                Return True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Rejects a SaleOrderTypeID 1 order when two current connections share a phone number; orders
    ''' with fewer than two connection rows pass.
    ''' </summary>
    Private Function ValidateConnectionPhoneNumber() As Boolean
        Try
            If dtSaleOrder IsNot Nothing AndAlso dtSaleOrder.Rows.Count > 0 AndAlso dtSaleOrder.Rows(0)("SaleOrderTypeID") = 1 AndAlso dtConnection IsNot Nothing AndAlso dtConnection.Rows.Count > 1 Then
                Dim drTempConRows() As DataRow
                Dim dRow As DataRow
                Dim strPhoneNumber As String

                drTempConRows = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows)
                For Each dRow In drTempConRows
                    strPhoneNumber = IIf(IsDBNull(dRow("PhoneNumber")) = True, "", dRow("PhoneNumber"))
                    ' Doubling apostrophes keeps a number containing a quote from breaking the
                    ' filter literal. A count above 1 means another current row has the same
                    ' number, so the first duplicate found stops the loop.
                    If Linq.Enumerable.Count(dtConnection.Select("PhoneNumber='" & strPhoneNumber.Replace("'", "''") & "'", Nothing, DataViewRowState.CurrentRows)) > 1 Then
                        mCommon.MsgBox("There are multiple connections with the same phone number.", MsgBoxStyle.Information, "calritro connect")
                        Return False
                    End If
                Next
                Return True
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' This function try to validate the mandetory field based on given validation level. 
    ''' Validation can done by chek of Mandetory field related to DB entry for customer level relatedly 
    ''' it will check the non connection level , if preppay level, new contact level.
    ''' This function will only be run if Mandetory field validation is on (bCustomerMandetoryFieldValidation). 
    Private Function MandetoryFieldValidation() As Boolean

        ' Stays Nothing when the session has no mandatory field data; both branches test for this
        ' before reading the table.
        Dim dsCustomerMandetoryFields As DataSet

        If Not cSession.CustomerMandetoryFields Is Nothing Then
            dsCustomerMandetoryFields = cSession.CustomerMandetoryFields
        End If

        ' This holds only the last field's result; bMandetoryFieldFound records whether any field
        ' failed.
        Dim bValidationResult As Boolean = False

        '' This variable is use to check the validation found or not at field validation list.
        Dim bMandetoryFieldFound As Boolean = False

        Dim strErrorMessage As String = ""
        Dim bToCheckNewContact As Boolean = False

        ''Else if new instant sale
        If bCustomerMandetoryFieldValidation AndAlso iCustomerID > 0 Then   '(2*)


            ''''' First find customer type- if customer type is employee then don't check mandotry fields. which for 2 (employee)

            If Not drSaleCustomer Is Nothing AndAlso _
                Not drSaleCustomer.Table.Columns("CustomerTypeID") Is Nothing Then '(1*)
                ' A DBNull CustomerTypeID is read as 0, so only a value of 2 sets
                ' bToCheckNewContact.
                If IIf(IsDBNull(drSaleCustomer("CustomerTypeID")) = True, 0, drSaleCustomer("CustomerTypeID")) = 2 Then '(1*)
                    bToCheckNewContact = True
                End If
            End If

            ' The level is stored in the form field as well as used here to choose the column
            ' name.
            tCustomerFieldValidationLevel = MandetoryFieldLevel()
            If Not dsCustomerMandetoryFields Is Nothing AndAlso dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField") IsNot Nothing Then
                ' If connection list exist.... scan each field if that fild have item which have no sim line most of 
                ' case both condition get true 
                ' if all line have mandotry field then only it will go for prepay other wise normal. if there is no connection line then non connection then it go for non connection fields

                Dim sValidationType As String = ""
                ' Each level name matches a column of tblCustomerMandatoryField.
                ' MandetoryFieldLevel only returns these three values, so the Select below always
                ' gets a real column.
                If tCustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection Then
                    sValidationType = "NonConnection"

                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionPrePay Then
                    sValidationType = "ConnectionPrePay"
                ElseIf tCustomerFieldValidationLevel = CustomerFieldValidationLevel.ConnectionNewContact Then
                    sValidationType = "ConnectionNewContact"
                End If


                Dim drMandetoryFieldList() As DataRow = dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField").Select(sValidationType & "= 1")
                For Each drMandatoryItem As DataRow In drMandetoryFieldList

                    ' Check the field available and mandotory field for perticular validation level.
                    Dim bValidationLevel As Boolean = False
                    ' The row was already selected for this column equal to 1, so this value is
                    ' normally True.
                    bValidationLevel = CBool(IIf(IsDBNull(drMandatoryItem(sValidationType)) = True, False, drMandatoryItem(sValidationType)))
                    ' A DBNull ID becomes CInt(False), which is 0.
                    Dim iValidationFieldID As Integer = CInt(IIf(IsDBNull(drMandatoryItem("CustomerMandatoryFieldID")) = True, False, drMandatoryItem("CustomerMandatoryFieldID")))
                    ' strErrorMessage is passed to every call, and the message box shows whatever
                    ' it holds after the loop.
                    bValidationResult = ValidateMandetoryField(iValidationFieldID, bValidationLevel, strErrorMessage, bToCheckNewContact)
                    If bValidationResult = False Then
                        bMandetoryFieldFound = True
                    End If

                Next

                If bMandetoryFieldFound = True Then
                    mCommon.MsgBox(strErrorMessage, MsgBoxStyle.Information, "calritro connect")
                    Return False
                Else
                    Return True
                End If
            End If
        Else
            ' Check the field available and mandotory field for perticular validation level is null.

            If dsCustomerMandetoryFields Is Nothing OrElse dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField") Is Nothing Then Return True
            ' Without validation or a chosen customer, only the rows flagged bIsMandatory are
            ' checked, always at level True and without the new-contact flag.
            Dim drMandetoryFieldList() As DataRow = dsCustomerMandetoryFields.Tables("tblCustomerMandatoryField").Select("bIsMandatory= 1")
            For Each drMandatoryItem As DataRow In drMandetoryFieldList

                Dim bValidationLevel As Boolean = False
                bValidationLevel = True
                Dim iValidationFieldID As Integer = CInt(IIf(IsDBNull(drMandatoryItem("CustomerMandatoryFieldID")) = True, False, drMandatoryItem("CustomerMandatoryFieldID")))
                bValidationResult = ValidateMandetoryField(iValidationFieldID, bValidationLevel, strErrorMessage, False)
                If bValidationResult = False Then
                    bMandetoryFieldFound = True
                End If

            Next

            ' Unlike the branch above, a failure with an empty message still returns True.
            If bMandetoryFieldFound = True AndAlso strErrorMessage <> "" Then
                mCommon.MsgBox(strErrorMessage, MsgBoxStyle.Information, "calritro connect")
                Return False
            Else
                Return True
            End If

        End If
        ' Reached when validation is on and a customer is chosen, but the mandatory-field table is
        ' missing.
        Return True
    End Function

End Class
