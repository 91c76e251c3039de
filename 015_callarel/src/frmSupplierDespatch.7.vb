' Part of the supplier despatch form that copies picked supplier-return lines into the despatch
' detail table, decides whether the form holds unsaved edits, shows collected and delivered status
' from the event audit rows, prints a despatch note, and moves through or colours the details
' grid. New detail rows get temporary IDs taken from miTempDespatchDetailID, which is decremented
' for each row, and SetSelectedProduct can later find a row by that DespatchDetailID. LoadReport
' calls GetComapnyDetails for the header parameters and GetRptDS for the report data. Most methods
' catch their own exceptions, show a message box and then return a default value: Nothing, 0, or
' True in the case of HasChanged.
Option Compare Text
Option Strict Off
Option Explicit On

Imports Calritro.View.Common

Partial Public Class frmSupplierDespatch
    Inherits frmBase

    Private Enum enumInitiationType As Short
        Standalone = 0
        ExternalNew = 1
        ExternalOpen = 2
        ExternalPending = 3
    End Enum

    ''' <summary>
    ''' The mode stored in meMode sets how HasChanged answers: Add always counts as changed, Start
    ''' and View never do, and any other mode compares the header controls and detail rows.
    ''' </summary>
    Private Enum enumMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 3
    End Enum

    'Form Elements

    'form variables 

    Private Sub MergeNewlyPicked()
        Try

            Dim newDesptachRow As DataRow

            If dsSupplierReturnLocal.Tables("tblSupplierReturnDetail").Rows.Count > 0 Then

                ' Adds one despatch detail row for each picked supplier-return row, keeping that
                ' row's SupplierReturnDetailID so the despatch line can be traced back to the
                ' return line.
                For Each dr As DataRow In dsSupplierReturnLocal.Tables("tblSupplierReturnDetail").Rows

                    newDesptachRow = dsDespatch.Tables("tblDespatchDetail").NewRow

                    ' DespatchID is filled only when the despatch already has a positive ID;
                    ' otherwise the column keeps its default value.
                    If iDespatchID > 0 Then
                        newDesptachRow("DespatchID") = iDespatchID
                    End If

                    ' The same temporary value goes into both ID columns, and decrementing
                    ' afterwards keeps the values distinct. For example, if the counter stands at
                    ' -1, three picked rows get -1, -2 and -3 and the counter ends at -4.
                    newDesptachRow("TempDespatchDetailID") = miTempDespatchDetailID
                    newDesptachRow("DespatchDetailID") = miTempDespatchDetailID
                    miTempDespatchDetailID -= 1
                    newDesptachRow("SupplierReturnDetailID") = dr("SupplierReturnDetailID")
                    newDesptachRow("ProductID") = dr("ProductID")
                    ' A new line starts with nothing despatched or disregarded, so the whole
                    ' outstanding quantity is still open.
                    newDesptachRow("QtyDespatched") = 0
                    newDesptachRow("QtyDesregarded") = 0
                    newDesptachRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    newDesptachRow("IsError") = 0

                    newDesptachRow("ProductCode") = dr("ProductCode")
                    newDesptachRow("ProductName") = dr("Description")

                    newDesptachRow("QtyReturned") = dr("Quantity")
                    ' The outstanding quantity is worked out with late binding under Option Strict
                    ' Off. For example, 10 returned and 4 already despatched gives 6. A DBNull in
                    ' either column makes this throw, so the loop stops and the rows added before
                    ' that point stay in the table.
                    newDesptachRow("QtyOutstandingForReturn") = dr("Quantity") - dr("TotalDespatched")
                    newDesptachRow("TotQtyDespatchedForReturn") = dr("TotalDespatched")

                    dsDespatch.Tables("tblDespatchDetail").Rows.Add(newDesptachRow)

                Next

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try

    End Sub

    Private Function HasChanged() As Boolean

        Dim ta() As DataRow
        ' The added and modified detail rows are selected before the Try block, so an error here
        ' is not caught by this method's handler. Rows that are only deleted appear in neither
        ' set.
        ta = dtDespatchDetail.Select("", "", DataViewRowState.Added)

        Dim td() As DataRow
        td = dtDespatchDetail.Select("", "", DataViewRowState.ModifiedCurrent)

        Try

            If meMode = enumMode.Add Then
                Return True

            ElseIf meMode = enumMode.Start Or meMode = enumMode.View Then
                Return False
            Else

                Dim drTemp As DataRow

                ' In edit mode, the first header row holds the values as they were loaded, and
                ' each check below compares one of them with its control.
                drTemp = dtDespatch.Rows(0)

                ' Object.Equals needs both values to have the same type and the same value, so a
                ' date that differs only in its time part still counts as a change.
                If Not Object.Equals(drTemp("DespatchDate"), dtpDespatchDate.Value) Then
                    Return True
                End If

                If Not Object.Equals(drTemp("Courier"), cmbCourier.SelectedValue) Then
                    Return True
                End If

                ' ToString turns DBNull into an empty string. String.Equals compares ordinally and
                ' case-sensitively, because Option Compare Text does not apply to it, so a change
                ' in case alone counts as a change.
                If Not String.Equals(drTemp("CourierTrackingNumber").ToString, txtTrackingNos.Text.Trim) Then
                    Return True
                End If

                If Not String.Equals(drTemp("PostalDeliveryReference").ToString, txtPostalDeliveryRef.Text.Trim) Then
                    Return True
                End If

                ' The collection time is compared only while its picker is checked, so unchecking
                ' the picker is not seen as a change.
                If dtpCollectionDateTime.Checked Then
                    If Not Object.Equals(drTemp("CollectionDateTime"), dtpCollectionDateTime.Value) Then
                        Return True
                    End If
                End If

                ' Tax text that is not numeric is skipped rather than treated as a change.
                If IsNumeric(txtTotalTax.Text) Then
                    If Not Object.Equals(drTemp("TotalTax"), CDec(txtTotalTax.Text)) Then
                        Return True
                    End If
                End If

                If Not Object.Equals(drTemp("TotalValue"), DespatchTotal) Then
                    Return True
                End If

                ' Any detail line that was added or edited since the table last accepted changes
                ' marks the form as changed, even when every header field matches.
                If ta.Length > 0 Then
                    Return True
                End If

                If td.Length > 0 Then
                    Return True
                End If

                Return False

            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            ' On error the method reports a change, so callers act as if there is unsaved work
            ' rather than losing edits.
            Return True
        End Try


    End Function

    ''' <summary>
    ''' Finds the CurrencyManager that the binding context holds for the grid's data source and
    ''' returns the DataRow behind its current item. It returns Nothing when the list is empty or
    ''' has no current item, and also after an error has been shown. The cast on the current item
    ''' needs each list item to be a DataRowView.
    ''' </summary>
    Public Shared Function GetSelectedProduct(ByRef bc As BindingContext, ByRef dgvDGV As DataGridView) As DataRow

        Try
            Dim cm As CurrencyManager

            cm = DirectCast(bc(dgvDGV.DataSource), CurrencyManager)

            If cm.Count > 0 Then

                If (IsNothing(cm.Current)) Then
                    Return Nothing
                Else
                    Return CType(cm.Current, DataRowView).Row

                End If

            Else

                Return Nothing

            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Scans the bound list in order and moves the current position to the first row whose
    ''' DespatchDetailID matches, which also works for the negative temporary IDs. If no row
    ''' matches, the position stays where it was. The method returns Nothing on every path.
    ''' </summary>
    Public Shared Function SetSelectedProduct(ByVal DespatchDetailID As Integer, ByRef bc As BindingContext, ByRef dgvDGV As DataGridView) As DataRow

        Try
            Dim drv As DataRowView
            Dim cm As CurrencyManager
            Dim iIndex As Integer

            cm = DirectCast(bc(dgvDGV.DataSource), CurrencyManager)

            If cm.Count > 0 Then


                For iIndex = 0 To cm.Count - 1
                    drv = DirectCast(cm.List.Item(iIndex), DataRowView)
                    If drv.Row("DespatchDetailID") = DespatchDetailID Then
                        cm.Position = iIndex
                        Exit For
                    End If

                Next

            End If

            Return Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' The collected box is ticked when any audit row has status type 6, and the delivered box when
    ''' any has status type 7. Each box's Tag keeps the state as loaded.
    ''' </summary>
    Private Sub PopulateStatusDisplay()
        Try
            Dim drTemp() As DataRow

            drTemp = dsDespatch.Tables("tblEventAudit").Select("OrderStatusTypeID=6")
            If drTemp.Length > 0 Then
                chkStatusCollected.CheckState = CheckState.Checked

            Else
                chkStatusCollected.CheckState = CheckState.Unchecked

            End If
            chkStatusCollected.Tag = chkStatusCollected.CheckState

            drTemp = dsDespatch.Tables("tblEventAudit").Select("OrderStatusTypeID=7")
            If drTemp.Length > 0 Then
                chkStatusDelivered.CheckState = CheckState.Checked
            Else
                chkStatusDelivered.CheckState = CheckState.Unchecked
            End If
            chkStatusDelivered.Tag = chkStatusDelivered.CheckState

            SetSubStatusCheckBoxColour(pnlStatusDisplay)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Report"


    ''' <summary>
    ''' Builds six Crystal parameters, binds the main report and the detail subreport to the data
    ''' from GetRptDS, and shows them modally. The Finally block closes and disposes the report
    ''' whether or not this succeeds.
    ''' </summary>
    Private Sub LoadReport()
        Dim oReport As Calritro.Reports.rptSupplierDespatchNote = Nothing
        Try

            Dim oForm As New frmReportViewer
            oReport = New Calritro.Reports.rptSupplierDespatchNote
            Dim ds As DataSet

            Dim blnShowTrackableItemDetails As Boolean = False
            ' The trackable-item flag stays False unless system setting 68 exists. When it does,
            ' its Value is converted with CBool and passed as the ShowTrackableItemDetails
            ' parameter.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=68").Length > 0 Then
                blnShowTrackableItemDetails = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=68")(0)("Value"))
            End If

            Dim strCompanyName As String
            Dim strCompanyAddress As String
            Dim strCompanyRegistration As String

            ' The three strings are filled through ByRef. If the company lookup fails they stay
            ' Nothing and are passed to the report that way.
            GetComapnyDetails(strCompanyName, strCompanyAddress, strCompanyRegistration)

            ' With a bound of 5, each array holds six elements, indexed 0 to 5, one for each
            ' parameter set below.
            Dim parameterFields(5) As CrystalDecisions.Shared.ParameterField
            Dim paramDiscreetValue(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            'create a new parameterfields object
            Dim parameterFieldsCol As New CrystalDecisions.Shared.ParameterFields

            parameterFields(0) = New CrystalDecisions.Shared.ParameterField
            paramDiscreetValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue

            parameterFields(1) = New CrystalDecisions.Shared.ParameterField
            paramDiscreetValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue

            parameterFields(2) = New CrystalDecisions.Shared.ParameterField
            paramDiscreetValue(2) = New CrystalDecisions.Shared.ParameterDiscreteValue

            parameterFields(3) = New CrystalDecisions.Shared.ParameterField
            paramDiscreetValue(3) = New CrystalDecisions.Shared.ParameterDiscreteValue

            parameterFields(4) = New CrystalDecisions.Shared.ParameterField
            paramDiscreetValue(4) = New CrystalDecisions.Shared.ParameterDiscreteValue

            parameterFields(5) = New CrystalDecisions.Shared.ParameterField
            paramDiscreetValue(5) = New CrystalDecisions.Shared.ParameterDiscreteValue

            'CompanyName
            parameterFields(0).ParameterFieldName = "CompanyName"
            'pass the value type in the object variable in string format
            paramDiscreetValue(0).Value = strCompanyName
            'Add the current value to the ParameterField
            parameterFields(0).CurrentValues.Add(paramDiscreetValue(0))

            'CompanyAddress
            parameterFields(1).ParameterFieldName = "CompanyAddress"
            'pass the value type in the object variable in string format
            paramDiscreetValue(1).Value = strCompanyAddress
            'Add the current value to the ParameterField
            parameterFields(1).CurrentValues.Add(paramDiscreetValue(1))

            'CompanyRegistration
            parameterFields(2).ParameterFieldName = "CompanyRegistration"
            'pass the value type in the object variable in string format
            paramDiscreetValue(2).Value = strCompanyRegistration
            'Add the current value to the ParameterField
            parameterFields(2).CurrentValues.Add(paramDiscreetValue(2))

            'Version
            parameterFields(3).ParameterFieldName = "Version"
            'pass the value type in the object variable in string format
            paramDiscreetValue(3).Value = "calritro connect " & Application.ProductVersion.ToString
            'Add the current value to the ParameterField
            parameterFields(3).CurrentValues.Add(paramDiscreetValue(3))

            'Currency
            parameterFields(4).ParameterFieldName = "Currency"
            'pass the value type in the object variable in string format
            paramDiscreetValue(4).Value = cSession.CurrencySymbol
            'Add the current value to the ParameterField
            parameterFields(4).CurrentValues.Add(paramDiscreetValue(4))

            'Show Tracking NumDetails
            parameterFields(5).ParameterFieldName = "ShowTrackableItemDetails"
            'pass the value type in the object variable in string format
            paramDiscreetValue(5).Value = blnShowTrackableItemDetails
            'Add the current value to the ParameterField
            parameterFields(5).CurrentValues.Add(paramDiscreetValue(5))

            'add the parameterFields to the Object
            parameterFieldsCol.Add(parameterFields(0))
            parameterFieldsCol.Add(parameterFields(1))
            parameterFieldsCol.Add(parameterFields(2))
            parameterFieldsCol.Add(parameterFields(3))
            parameterFieldsCol.Add(parameterFields(4))
            parameterFieldsCol.Add(parameterFields(5))

            'set the ParameterFieldInfo property of the CrystalReportViewer
            oForm.crvReport.ParameterFieldInfo = parameterFieldsCol

            ' If GetRptDS failed and returned Nothing, the next line throws, and the catch block
            ' below shows that error.
            ds = GetRptDS()

            oReport.SetDataSource(ds.Tables(0))
            ' The main report takes the first table, while the detail subreport, named by its file
            ' name, takes the trackable-number table from the same DataSet.
            oReport.OpenSubreport("rptSupplierDespatchNoteDetail.rpt").SetDataSource(ds.Tables("tblDespatchTrackableNumber"))

            oForm.crvReport.ReportSource = oReport
            oForm.ShowDialog()
            oForm.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            If oReport IsNot Nothing Then
                oReport.Close()
                oReport.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Takes the first row of the company list for the session's dealer code and turns DBNull
    ''' columns into empty strings. An empty list gives three empty strings. On error, the ByRef
    ''' arguments keep whatever they held before the call.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)

        Try
            Dim drTemp As DataRow
            Dim ds As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            If ds.Tables(0).Rows.Count > 0 Then
                drTemp = ds.Tables(0).Rows(0)
                CompanyName = CStr(IIf(IsDBNull(drTemp("TradingName")), "", drTemp("TradingName")))
                CompanyAddress = CStr(IIf(IsDBNull(drTemp("FullAddress")), "", drTemp("FullAddress")))
                Registration = CStr(IIf(IsDBNull(drTemp("RegisteredName")), "", drTemp("RegisteredName")))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
            

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    Private Function GetRptDS() As DataSet

        Try
            ' The despatch ID, the literal 3 and the dealer code are passed to the web service
            ' unchanged. If the call fails, the error is shown and the function returns Nothing.
            Return Common.oWS.DespatchPrintSelect(iDespatchID, 3, cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function


#End Region


    ''' <summary>
    ''' Moves the details grid's position forward by one and returns the ProductID of the newly
    ''' current row. At the last row it returns -1 without moving. An empty grid also gives -1,
    ''' because its Position of -1 equals its Count minus 1, which is 0 - 1. After an error it
    ''' returns 0.
    ''' </summary>
    Public Function SelectNextRowOfProductGrid() As Integer
        Try
            Dim oDataView As New DataView
            oDataView = DirectCast(dgvDetails.DataSource, DataView)
            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(oDataView), CurrencyManager)

            'If i am at the end of the grid 
            If oCurrencyManager.Position = oCurrencyManager.Count - 1 Then
                Return -1
            End If

            oCurrencyManager.Position += 1
            Dim oDataRowView As DataRowView = CType(oCurrencyManager.Current, DataRowView)
            Return CInt(oDataRowView("ProductID"))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' The mirror of SelectNextRowOfProductGrid: it moves back by one and returns -1 when the
    ''' position is already 0. After an error it returns 0.
    ''' </summary>
    Public Function SelectPreviousRowOfProductGrid() As Integer
        Try
            Dim oDataView As New DataView
            oDataView = DirectCast(dgvDetails.DataSource, DataView)
            Dim oCurrencyManager As CurrencyManager = CType(Me.BindingContext(oDataView), CurrencyManager)

            'If i am at the top of the grid 
            If oCurrencyManager.Position = 0 Then
                Return -1
            End If

            oCurrencyManager.Position -= 1
            Dim oDataRowView As DataRowView = CType(oCurrencyManager.Current, DataRowView)
            Return CInt(oDataRowView("ProductID"))


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Colours each grid row by its outstanding quantity. For example, 0 or -1 gives the complete
    ''' colour, while 3, a blank cell or text gives the incomplete colour.
    ''' </summary>
    Public Sub SetGridRowColour(ByRef dgv As DataGridView)
        Try

            If dgv.Rows.Count <= 0 Then
                Exit Sub
            End If

            Dim row As DataGridViewRow

            For Each row In dgv.Rows

                'Set Row Colour If Completed
                If IsNumeric(dgv("QtyOutstandingForReturn", row.Index).Value) AndAlso dgv("QtyOutstandingForReturn", row.Index).Value <= 0 Then
                    row.DefaultCellStyle.BackColor = RowColorComplete
                Else
                    row.DefaultCellStyle.BackColor = RowColorInComplete
                End If
            Next


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
