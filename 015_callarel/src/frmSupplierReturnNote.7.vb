Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.Reports
Partial Public Class frmSupplierReturnNote
    Inherits frmBase


    ''' <summary>   Assigns cost and value to tblSupplierReturnDetail and tblSupplierReturnItem </summary>
    ''' <returns>   Nothing </returns>
    ''' <remarks>   when 
    ''' <para>      created: 14/07/2011 </para> </remarks>
    Private Sub AssignCalculatedTotals(ByRef ds As Data.DataSet)

        Dim dtReturnDetail, dtReturnItem As Data.DataTable
        Dim drMain, drCurrent As DataRow
        Dim mdTotal, mdValue, mdProductPrice, mdTaxRate As Decimal
        Dim mbIsItemSelected, mbIsSelected As Boolean
        Dim miQty, miQtySoFar As Integer
        Dim mdTotalTax As Decimal

        dtReturnDetail = ds.Tables("tblSupplierReturnDetail")
        dtReturnItem = ds.Tables("tblSupplierReturnItem")

        '-- Initialise totals
        mdTotal = 0
        mdTotalTax = 0

        Try
            '-- Cycle through supplier return note table and assign totals
            For Each drMain In dtReturnDetail.Rows

                mdValue = 0
                miQtySoFar = 0

                '-- Only process items if not a credit note already   
                mbIsSelected = IIf((Not IsDBNull(drMain.Item("bReturned"))) AndAlso drMain.Item("bReturned"), True, False)

                '-- Get tblSupplierReturnItemlineitems relating to this tblSupplierReturnDetail item
                For Each drCurrent In dtReturnItem.Select("ProductID=" & CInt(drMain.Item("ProductID")))

                    ' For a selected non-trackable product, every item row of that product gets
                    ' the whole QtyInReturnPool. This overwrites any entered quantity and happens
                    ' before the item's own bReturned flag is read.
                    If mbIsSelected AndAlso Not CBool(drMain.Item("bTrackable")) Then
                        ' the rules for quantity default to 0, if not selected, and to QtyInReturnPool quantity if selected and not trackable
                        drCurrent.Item("Quantity") = drMain.Item("QtyInReturnPool")
                    End If

                    If Not IsDBNull(drCurrent.Item("bReturned")) AndAlso CBool(drCurrent.Item("bReturned")) Then
                        mbIsItemSelected = True
                    Else
                        mbIsItemSelected = False
                    End If

                    '-- get quantity. for row selected but no quantity  record, default to 0
                    If mbIsItemSelected AndAlso Not IsDBNull(drCurrent.Item("Quantity")) Then
                        miQty = CInt(drCurrent.Item("Quantity"))
                    Else
                        miQty = 0
                    End If

                    '-- Only process item if a quantity entered
                    If miQty > 0 Then

                        '-- Save new lines only when item selected
                        If IIf(IsDBNull(drCurrent.Item("SupplierReturnItemID")), 0, drCurrent.Item("SupplierReturnItemID")) <= 0 Then
                            drCurrent.Item("SupplierReturnID") = miSupplierReturnID
                            drCurrent.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                        Else
                            '-- Set updated employee id. This is done so that on updating the data set header record when
                            '-- one item is updated, the update employeeid is still set.
                            drMain.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        End If


                        If CBool(drMain.Item("bTrackable")) Then
                            '-- Get Product Price for trackable items
                            If IsDBNull(drCurrent.Item("ProductPrice")) Then
                                mdProductPrice = 0
                            Else
                                mdProductPrice = CDec(drCurrent.Item("ProductPrice"))
                            End If

                            '-- Calculate total for selected line
                            mdValue += Decimal.Round(miQty * mdProductPrice, 2)
                        End If

                        '-- if the item or the detail row is selected, add the quantity
                        If mbIsItemSelected Or mbIsSelected Then miQtySoFar += miQty

                    End If  'end  we have a quantity
                Next drCurrent

                '-- Output quantity to detail record and Save new lines only when item selected
                drMain.Item("Quantity") = miQtySoFar
                miQty = miQtySoFar
                If miQty > 0 Then

                    If IIf(IsDBNull(drMain.Item("SupplierReturnDetailID")), 0, drMain.Item("SupplierReturnDetailID")) <= 0 Then
                        drMain.Item("SupplierReturnID") = miSupplierReturnID
                        drMain.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    Else
                        ' update the employee
                        drMain.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                    End If

                    If IsDBNull(drMain.Item("TaxRate")) Then
                        mdTaxRate = 0
                    Else
                        mdTaxRate = CDec(drMain.Item("TaxRate"))
                    End If

                    If Not CBool(drMain.Item("bTrackable")) Then 'item not trackable
                        '-- Get price for not trackable products
                        If IsDBNull(drMain.Item("ProductPrice")) Then
                            mdProductPrice = 0
                        Else
                            mdProductPrice = CDec(drMain.Item("ProductPrice"))
                        End If

                        '-- Calculate total value for detail record
                        mdValue = Decimal.Round(miQty * mdProductPrice, 2)
                    End If

                    '-- Output totals to detail table
                    drMain.Item("Value") = mdValue

                    '-- Increment totals for tblSupplierReturn table
                    mdTotal += mdValue
                    ' The rate is turned into a fraction kept to four places before use: 17.5
                    ' becomes 0.175, so 2 × 10.00 × 0.175 = 3.50.
                    If CBool(drMain.Item("bTrackable")) Then
                        mdTotalTax += Decimal.Round(mdValue * Decimal.Round(mdTaxRate / 100, 4), 2)
                    Else
                        mdTotalTax += Decimal.Round((miQty * (mdProductPrice * Decimal.Round(mdTaxRate / 100, 4))), 2)
                    End If
                End If

            Next drMain

            '-- Update Supplier Return table with totals
            drMain = ds.Tables("tblSupplierReturn").Rows(0)
            drMain.Item("TotalValue") = mdTotal

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary> Saves the Supplier Return Note</summary>
    ''' <returns>   true or false </returns>
    ''' <remarks>   when 
    ''' <para>      created: 20/08/2010</para> 
    '''             modified  </remarks>
    Private Function UpdateData(ByRef DS As DataSet, ByVal bCheckStatus As Boolean) As Boolean
        Dim dsChanges As DataSet
        Dim dsReload As DataSet
        Dim oTs() As Byte
        Dim compressBytes() As Byte
        Dim iLength, i As Integer
        Dim iRecordID As Integer

        dsChanges = DS.GetChanges
        Try

            '-- Do concurrency check to se if someone else updated the record
            '-- Due to removal of text timestamp, first usage need conditional catch
            If Not tsOriginalTimeStamp Is Nothing AndAlso tsOriginalTimeStamp.Length > 0 Then
                oTs = oWS.ConcurrencyCheckGetLastUpdate(enumSalestarTables.tblSupplierReturn, miSupplierReturnID, cSession.DealerCode)

                ' Compares byte by byte over the server stamp's length. The first differing byte
                ' reloads the note and ends the save with False.
                For i = 0 To oTs.Length - 1
                    If oTs(i) <> tsOriginalTimeStamp(i) Then
                        mCommon.MsgBox(GetResourceString("ConcurrencyErr_Msg"), MsgBoxStyle.Information, "salestar connect")
                        ' The ID is held across ChangeMode(TMode.Start) and put back afterwards so
                        ' the reload fetches the same note, which then reopens in edit mode.
                        iRecordID = miSupplierReturnID
                        ChangeMode(TMode.Start)
                        miSupplierReturnID = iRecordID
                        MergeData(mdsMain, LoadData(miSupplierReturnID))
                        ChangeMode(TMode.Edit)
                        Return False
                    End If
                Next

            End If


            dsReload = New DataSet
            compressBytes = oWS.SupplierReturnUpdateWithTransactionByte(CompressDataset(dsChanges), cSession.DealerCode, bCheckStatus)
            ' The last-update mark is moved only after the save call above has succeeded.
            If Not tsOriginalTimeStamp Is Nothing AndAlso tsOriginalTimeStamp.Length > 0 Then
                oWS.ConcurrencyCheckUpdateLastUpdate(enumSalestarTables.tblSupplierReturn, miSupplierReturnID, "Reference", cSession.DealerCode)
            End If
            dsReload = DecompressDataSet(compressBytes, iLength)

            ' With status checking, the reloaded data is validated, totalled and saved once more
            ' through a nested call. A failure at any of those steps returns False.
            If bCheckStatus Then
                MergeData(DS, dsReload)
                ' only check item status if we were checking status earlier
                If bCheckStatus Then
                    If Me.CheckItemStatus Then
                        If Me.ValidateInputs Then
                            Me.AssignMasterData(mdsMain)
                            AssignCalculatedTotals(mdsMain)
                            If miSupplierReturnID > 0 Then
                                tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(enumSalestarTables.tblSupplierReturn, miSupplierReturnID, cSession.DealerCode)
                            End If
                            If UpdateData(mdsMain, False) Then
                                bIsSaved = True
                                ' some reason for the failure was in the checks that taking place in the inner
                                ' transaction. So we still need to go through there again to get all the errors
                                Return True
                            End If
                        Else
                            ' validate inputs did not pass. This could mean that on status check inside the inner
                            ' transaction this note was moved from authorised to any other sub status. So the data
                            ' may have audit and returned items. But those will again get processed. So, no problem. Just 
                            ' clear the dataset so that when we get the changes they are clean for the next save
                            
                            With mdsMain
                                .Tables("tblEventAudit").Clear()
                                .Tables("tblSupplierReturnItem").Clear()
                                .Tables("tblSupplierReturnDetail").Clear()
                                .Tables("tblEventAudit").AcceptChanges()
                                .Tables("tblSupplierReturnItem").AcceptChanges()
                                .Tables("tblSupplierReturnDetail").AcceptChanges()
                            End With
                            Return False
                        End If
                    End If
                    Return False
                End If
            Else
                ' we have the updated dataset. 
                MergeData(DS, dsReload)
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    
    ''' <summary>
    ''' Replaces the four note tables in dsComposite with those from dsReload. Other tables keep
    ''' their rows.
    ''' </summary>
    Private Sub MergeData(ByRef dsComposite As DataSet, ByVal dsReload As DataSet)
        Try
            '-- Clear out data sets
            dsComposite.Tables("tblEventAudit").Clear()
            dsComposite.Tables("tblSupplierReturnItem").Clear()
            dsComposite.Tables("tblSupplierReturnDetail").Clear()
            dsComposite.Tables("tblSupplierReturn").Clear()
            ' With preserveChanges False the reloaded rows replace local ones. Tables or columns
            ' missing from this dataset are dropped rather than added. The four tables are cleared
            ' first so rows absent from the reload do not linger.
            dsComposite.Merge(dsReload, False, MissingSchemaAction.Ignore)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    
    ''' <summary>
    ''' Returns False when validation or the update fails, and also after an exception is shown,
    ''' since leaving through the catch returns the Boolean default.
    ''' </summary>
    Private Function Save(ByVal bCheckStatus As Boolean) As Boolean
        Try

            If Me.ValidateInputs Then

                AssignMasterData(mdsMain)

                ' call the function to calculate the total
                AssignCalculatedTotals(mdsMain)

                ' call update data with the form's dataset and whether to check status
                If UpdateData(mdsMain, bCheckStatus) Then
                    MessageBox.Show("Supplier return note successfully updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ChangeMode(TMode.Edit)
                    ' The stamp is refreshed after a successful save so the next save's
                    ' concurrency check compares against this write.
                    tsOriginalTimeStamp = oWS.ConcurrencyCheckGetLastUpdate(enumSalestarTables.tblSupplierReturn, miSupplierReturnID, cSession.DealerCode)
                    bIsSaved = True
                    Return True
                Else
                    Return False
                End If

            Else

                Return False

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function
    

    ''' <summary> Sets checkbox states to display current status of Supplier Returns Note</summary>
    ''' <returns>   Nothing</returns>
    ''' <remarks>
    ''' <para>      created: &nbsp; 12/02/2011  Ref. no.       
    ''' </para></remarks>
    Private Sub SetStatusDisplay()
        Dim drHistory As DataRow
        Dim eStatus As Object

        Try

            ' Rows are applied in table order, but a partial status never replaces a box already
            ' fully checked. The result therefore does not depend on whether the full status row
            ' came first. Boxes are only ever set here, never cleared.
            For Each drHistory In mdsMain.Tables("tblEventAudit").Rows

                eStatus = drHistory.Item("OrderStatusTypeID")

                If eStatus = ReturningStaus.SentToAuthorise Then
                    '-- The current status in Main table
                    '-- This is overwritten if more current statuses exist in History table
                    chkSendToSupplier.CheckState = CheckState.Checked
                    chkSendToSupplier.Tag = chkSendToSupplier.CheckState

                ElseIf eStatus = ReturningStaus.Authorised Then
                    chkSupplierApproval.CheckState = CheckState.Checked
                    chkSupplierApproval.Tag = chkSupplierApproval.CheckState

                ElseIf eStatus = ReturningStaus.PartiallyDispatched Then
                    If chkDespatch.CheckState <> CheckState.Checked Then
                        chkDespatch.CheckState = CheckState.Indeterminate
                        chkDespatch.Tag = chkDespatch.CheckState
                    End If

                ElseIf eStatus = ReturningStaus.FullyDispatched Then
                    chkDespatch.CheckState = CheckState.Checked
                    chkDespatch.Tag = chkDespatch.CheckState

                ElseIf eStatus = ReturningStaus.PartiallyCredited Then
                    If chkReceivedCreditNote.CheckState <> CheckState.Checked Then
                        chkReceivedCreditNote.CheckState = CheckState.Indeterminate
                        chkReceivedCreditNote.Tag = chkReceivedCreditNote.CheckState
                    End If

                ElseIf eStatus = ReturningStaus.FullyCredited Then
                    chkReceivedCreditNote.CheckState = CheckState.Checked
                    chkReceivedCreditNote.Tag = chkReceivedCreditNote.CheckState
                End If

            Next

            SetSubStatusCheckBoxColour(pnlStatusDisplay)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>   Calls report form. </summary>
    ''' <returns>   Nothing </returns>
    ''' <remarks>   when 
    ''' <para>      created: 13/07/2011 </para> </remarks>
    Private Sub LoadReport(ByVal bGetUserConfirmation As Boolean)
        Dim oRpt As Calritro.Reports.rptSupplierReturnNote
        Dim enParams() As ParameterDiscreteValue
        Dim fsParams() As ParameterField
        Dim fsCurrents As ParameterFields
        Dim CompanyName, CompanyAddress, Registration As String
        Dim dsRpt As DataSet

        Try
            ' Any earlier viewer still open is closed first, so this form keeps only one report
            ' window.
            If Not IsNothing(oReportViwer) Then
                If (Not oReportViwer.IsDisposed) AndAlso (Not oReportViwer.Disposing) Then
                    oReportViwer.Close()
                End If
            End If

            oReportViwer = New frmReportViewer

            ' The viewer already exists at this point, so it is closed again when the user answers
            ' No.
            If bGetUserConfirmation Then
                If mCommon.MsgBox("Do you want to view the supplier return order ?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = DialogResult.No Then
                    oReportViwer.Close()
                    Exit Sub
                End If
            End If

            oRpt = New Calritro.Reports.rptSupplierReturnNote

            '-- Get company details
            GetComapnyDetails(CompanyName, CompanyAddress, Registration)

            '-- Set ParameterField Info
            'The number of parameter fields were increased to 7 so that a new parameter field for 
            'currency symbol can be added and the currency symbol will be passed to the report
            ReDim fsParams(6)
            ReDim enParams(6)
            fsCurrents = New ParameterFields

            fsParams(0) = New ParameterField
            enParams(0) = New ParameterDiscreteValue
            fsParams(1) = New ParameterField
            enParams(1) = New ParameterDiscreteValue
            fsParams(2) = New ParameterField
            enParams(2) = New ParameterDiscreteValue
            fsParams(3) = New ParameterField
            enParams(3) = New ParameterDiscreteValue
            fsParams(4) = New ParameterField
            enParams(4) = New ParameterDiscreteValue

            '-- Add Company Name as a parameter if available
            fsParams(0).ParameterFieldName = "CompanyName"
            enParams(0).Value = CompanyName
            fsParams(0).CurrentValues.Add(enParams(0))

            '-- Add Company address as a parameter if available
            fsParams(1).ParameterFieldName = "CompanyAddress"
            enParams(1).Value = CompanyAddress
            fsParams(1).CurrentValues.Add(enParams(1))

            '-- Add Registration details as a parameter if available
            fsParams(2).ParameterFieldName = "CompanyRegistration"
            enParams(2).Value = Registration
            fsParams(2).CurrentValues.Add(enParams(2))

            '-- Add version number
            fsParams(3).ParameterFieldName = "Version"
            enParams(3).Value = "salestar connect " & Application.ProductVersion.ToString
            fsParams(3).CurrentValues.Add(enParams(3))

            '-- Add Currency Symbol, iF available
            fsParams(4).ParameterFieldName = "Currency"
            enParams(4).Value = cSession.CurrencySymbol
            fsParams(4).CurrentValues.Add(enParams(4))

            fsCurrents.Add(fsParams(0))
            fsCurrents.Add(fsParams(1))
            fsCurrents.Add(fsParams(2))
            fsCurrents.Add(fsParams(3))
            fsCurrents.Add(fsParams(4))

            'Added Show Cost as a parameter
            fsParams(5) = New ParameterField
            enParams(5) = New ParameterDiscreteValue
            fsParams(5).ParameterFieldName = "bShowCost"
            ' The report receives show-cost as 1 or 0, not as a Boolean.
            enParams(5).Value = IIf(IsCostShow() = True, 1, 0)
            fsParams(5).CurrentValues.Add(enParams(5))
            fsCurrents.Add(fsParams(5))

            oReportViwer.crvReport.ParameterFieldInfo = fsCurrents

            dsRpt = GetRptDS()

            ' Only the first table of the print dataset is bound to the report.
            oRpt.SetDataSource(dsRpt.Tables(0))

            oReportViwer.crvReport.ReportSource = oRpt
            ' Shown modally, so Dispose runs only after the user closes the viewer.
            oReportViwer.ShowDialog()

            oReportViwer.Dispose()
            oRpt.Close()
            oRpt.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>   Get Company Details </summary>
    ''' <returns>   nothing</returns>
    ''' <remarks>   when 
    ''' <para>      created: 08/07/2011 </para> 
    '''             modified 30/11/2011</remarks>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        ' Only the first company row is used, and null fields become empty strings. If the service
        ' call throws, the ByRef arguments are left as the caller passed them.
        Try
            Dim dsCompanies As DataSet
            Dim drCompanyData As DataRow
            dsCompanies = oWS.CompanyList(cSession.DealerCode)

            If dsCompanies.Tables(0).Rows.Count > 0 Then
                drCompanyData = dsCompanies.Tables(0).Rows.Item(0)
                CompanyName = IIf(IsDBNull(drCompanyData.Item("TradingName")), "", drCompanyData.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(drCompanyData.Item("FullAddress")), "", drCompanyData.Item("FullAddress"))
                Registration = IIf(IsDBNull(drCompanyData.Item("RegisteredName")), "", drCompanyData.Item("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>   Gets Report DataSet. </summary>
    ''' <returns>   Report dataset </returns>
    ''' <remarks>   when 
    ''' <para>      created: 13/07/2011 </para> </remarks>
    Private Function GetRptDS() As DataSet

        Try
            Return oWS.SupplierReturnPrintSelect(miSupplierReturnID, cSession.DealerCode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary> Validates that at least one selected row is present. </summary>
    ''' <returns>   true or false </returns>
    ''' <remarks>   when 
    ''' <para>      created: 14/07/2011 ref. no.</para> 
    ''' </remarks>
    Private Function ValidateSelectedProducts() As Boolean


        Try
            ' at least one row should be selected for save
            If mdsMain.Tables("tblSupplierReturnItem").Select("bReturned=1").Length <= 0 Then
                MessageBox.Show("Please select at least one item.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return False
            End If

            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Function
    ''' <summary>Calculate the total and display.</summary>
    ''' <remarks>
    ''' <para>created:  15/07/2011 Ref. No.</para>
    ''' </remarks>
    Private Sub CalculateTotal()
        Dim drRow As DataRow
        Dim decTotal As Decimal

        Try
            ' With no item rows, the label keeps whatever it showed before.
            If mdsMain.Tables("tblSupplierReturnItem").Rows.Count <= 0 Then
                Exit Sub
            End If

            decTotal = 0
            For Each drRow In mdsMain.Tables("tblSupplierReturnItem").Rows
                If Not IsDBNull(drRow.Item("bReturned")) AndAlso Convert.ToBoolean(drRow.Item("bReturned")) Then
                    If Not IsDBNull(drRow.Item("Total")) Then
                        decTotal += CType(drRow.Item("Total"), Decimal)
                    End If
                End If
            Next drRow

            ' Only rows marked returned are summed. For example, totals of 10.005 and 2.10 give
            ' 12.105, shown as 12.10 after the currency symbol with no thousands separator.
            lblTotalValue.Text = Format(Decimal.Round(decTotal, 2), cSession.CurrencySymbol & "#0.00")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    ''' <summary>
    ''' Searches forms owned by this form and by up to three levels of SalestarOwner. Names are
    ''' compared ignoring case because of Option Compare Text. An owner that is not a frmBase makes
    ''' a cast below throw, and the exception is not caught here.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each frm As System.Windows.Forms.Form In Me.OwnedForms
            If FormName = frm.Name Then Return True
        Next

        If SalestarOwner Is Nothing Then Return False
        For Each frm As System.Windows.Forms.Form In SalestarOwner.OwnedForms
            If FormName = frm.Name Then Return True
        Next

        If DirectCast(SalestarOwner, frmBase).SalestarOwner Is Nothing Then Return False
        For Each frm As System.Windows.Forms.Form In DirectCast(SalestarOwner, frmBase).SalestarOwner.OwnedForms
            If FormName = frm.Name Then Return True
        Next


        If DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner Is Nothing Then Return False
        For Each frm As System.Windows.Forms.Form In DirectCast(DirectCast(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
            If FormName = frm.Name Then Return True
        Next
        Return False
    End Function


End Class
