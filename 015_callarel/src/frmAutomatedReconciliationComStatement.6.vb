' Reconciles an imported commission statement on this form. It sums what a connection has already
' been paid, checks the statement file, and saves the statement through the web service, then
' locks the inputs and shows the summary the service returns. Several functions read the shared
' datasets, mainly mdsConnectionCommissionPayment and every table of
' mdsConnectionElementPaymentDetail, so those sets must be filled before the functions run.
' ClearDatasets replaces them with empty sets during a save. The three matchers pick a
' ProductCategoryCommissionElementID for a statement value by element name, outstanding amount and
' due date measured against today, limited to the components listed in
' sCurrentConnectionComponentIDs. Under Option Compare Text, string equality here, such as the
' form-name tests, ignores case.
Option Compare Text

Imports Calritro.View.Common

Imports System.Linq

Partial Public Class frmAutomatedReconciliationComStatement
    Inherits frmBase

#Region "Declarations"

#End Region

#Region "Methods"

    ''' <summary>
    ''' This function takes ConnectionID as aparameter and retunrs the Amount paid against that connection during the period
    ''' (Periods are determined by the user by selecting period start and end from the calendar)
    ''' </summary>
    ''' <param name="iConnectionID"></param>
    ''' <returns>Paid amount for the connection for the period</returns>
    ''' <remarks>Amount is calculated on elementwise to determine the exact due date of the payment</remarks>

    Private Function GetPaidAmountByCurrentStatement(ByVal iConnectionID As Integer) As Decimal
        ' Works in three filter steps over the shared datasets. The connection gives its component
        ' IDs, the components give their commission IDs across every element-detail table, and
        ' those commission IDs give the payment rows whose Amount is summed. If any step finds
        ' nothing, the total stays 0.
        Try

            Dim dPaidAmountByCurrentStatement As Decimal = 0
            ' These are built as comma-separated ID lists for DataTable.Select IN clauses. Each ID
            ' is appended with a leading comma, so components 5 and 7 give ",5,7", which is later
            ' trimmed to "5,7".
            Dim sCurrentCompIDs As String = ""
            Dim sCurrentCompComIDs As String = ""
            Dim drConnectionComponent() As DataRow
            Dim drElement() As DataRow
            Dim drCompElementComm() As DataRow

            Dim iConnComCount As Integer
            Dim iCounter As Integer

            If mdsConnectionCommissionPayment.Tables("tblConnectionComponent").Rows.Count > 0 Then
                ' Only the component rows of the requested connection take part in the sum.
                drConnectionComponent = mdsConnectionCommissionPayment.Tables("tblConnectionComponent").Select("ConnectionID=" & iConnectionID)

                If drConnectionComponent.Length > 0 Then

                    '   Getting current connection components
                    For iCounter = 0 To drConnectionComponent.Length - 1
                        sCurrentCompIDs &= "," & drConnectionComponent(iCounter)("ConnectionComponentID")
                    Next

                    '   Removing first comma
                    If sCurrentCompIDs.Length > 1 Then
                        ' Remove(0, 1) drops the leading comma. The Length > 1 test guarantees
                        ' that at least one ID follows it, so the IN list is never empty.
                        sCurrentCompIDs = sCurrentCompIDs.Remove(0, 1)

                        '   Getting current connectioncomponents element ids
                        iConnComCount = mdsConnectionElementPaymentDetail.Tables.Count
                        If iConnComCount > 0 Then
                            ' Every table in the element-detail set is searched, and the IDs from
                            ' all of them are joined into one list. An ID found in two tables
                            ' appears twice, which does not change the IN match.
                            For iConnectionCounter As Integer = 0 To iConnComCount - 1
                                If mdsConnectionElementPaymentDetail.Tables(iConnectionCounter).Rows.Count > 0 Then
                                    drElement = mdsConnectionElementPaymentDetail.Tables(iConnectionCounter).Select("ConnectionComponentID IN (" & sCurrentCompIDs & ")")
                                    If drElement.Length > 0 Then
                                        For iCounter = 0 To drElement.Length - 1
                                            sCurrentCompComIDs &= "," & drElement(iCounter)("ConnectionComponentCommissionID")
                                        Next
                                    End If
                                End If
                            Next

                            '   Removing first comma
                            If sCurrentCompComIDs.Length > 1 Then

                                sCurrentCompComIDs = sCurrentCompComIDs.Remove(0, 1)

                                '   Calculating amoutn paid 
                                If mdsConnectionCommissionPayment.Tables("tblCommissionPaymentConnectionComponent").Rows.Count > 0 Then
                                    ' Select returns each payment row once even when its
                                    ' commission ID is listed more than once, so duplicate IDs do
                                    ' not double the sum.
                                    drCompElementComm = mdsConnectionCommissionPayment.Tables("tblCommissionPaymentConnectionComponent").Select("ConnectionComponentCommissionID IN (" & sCurrentCompComIDs & ")")

                                    If drCompElementComm.Length > 0 Then
                                        For iCounter = 0 To drCompElementComm.Length - 1
                                            ' Amounts are added as Decimal, so payment rows of
                                            ' 12.50 and 7.50 give 20.00. A null Amount fails the
                                            ' conversion and falls to the handler.
                                            dPaidAmountByCurrentStatement += drCompElementComm(iCounter)("Amount")
                                        Next
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If

            End If

            Return dPaidAmountByCurrentStatement

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ' Nothing converts to 0 for a Decimal result, so a failure returns the same value as a
            ' connection with no payments. The message box is the only sign of the error.
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' This function check the commission statement file validity and returns boolean value
    ''' </summary>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Private Function CheckFileValidity() As Boolean
        Try
            ' Only the date parts of the two pickers are sent, so the time of day set on them does
            ' not affect the check.
            Dim sPeriodStart As Date = dtpMainPeriodStart.Value.Date
            Dim sPeriodEnd As Date = dtpMainPeriodEnd.Value.Date

            ' The result comes entirely from the web service. On any exception the user sees the
            ' message and False is returned, so a failed call reads as an invalid file.
            Return oWS.CommissionStatementCheckFileValidity(mdsConnectionCommissionPayment, _
                                                                  miServiceProviderID, _
                                                                  sPeriodStart, _
                                                                  sPeriodEnd, _
                                                                  cSession.DealerCode)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' This Procedure clears all the data sets
    ''' </summary>
    ''' <remarks></remarks>

    Private Sub ClearDatasets()
        Try
            ' Each set is replaced by a new empty DataSet rather than cleared in place. Lookups of
            ' named tables on these fields find no tables until the sets are filled again.
            mdsReconciliationSearch = New DataSet
            mdsConnectionDetail = New DataSet
            mdsConnectionElementPaymentDetail = New DataSet
            mdsConnectionCommissionPayment = New DataSet
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveACR_LogicInDAL()
        Try
            Dim byAutoCommissionReconciliationSaveCompressed_DAL_LogicIN() As Byte
            Dim bIsSaved As Boolean
            Dim byImportedCSVLines() As Byte
            Dim mdsFileImportedCSVLines As DataSet
            Dim iCounter As Integer

            ' The wait cursor is reset on the normal path and in the handler.
            Me.Cursor = Cursors.WaitCursor
            ' Nothing is saved when PageValidate fails; only the cursor is restored.
            If PageValidate() = True Then
                SetValues()
                ' SetValues runs before the working sets are emptied. The save below is built from
                ' mdsMain and the configuration and statement changes, not from the cleared sets.
                ClearDatasets()

                Dim mdsConfigurationPass As DataSet
                Dim mdsCommissionStatementPass As DataSet

                ' GetChanges keeps only added, modified or deleted rows, so just the pending edits
                ' go to the service. It yields Nothing when there are no changes.
                mdsConfigurationPass = mdsConfiguration.GetChanges
                mdsCommissionStatementPass = mdsCommissionStatement.GetChanges

                ' mdsMain travels as compressed bytes, and the reply is compressed too;
                ' DecompressDataSet reads it below.
                byAutoCommissionReconciliationSaveCompressed_DAL_LogicIN = CompressDataset(mdsMain)
                iCounter = 0
                ' The mapping-field IDs, selected networks, dealer code, commission due, clawback
                ' flag and phone-number length and leading-zero rule are passed as they stand.
                ' bIsSaved is read right after this call to decide which message to show.
                byImportedCSVLines = oWS.AutoCommissionReconciliationSave_LogicInDAL_Commpressed(mdsConfigurationPass, byAutoCommissionReconciliationSaveCompressed_DAL_LogicIN, mdsLookup, _
                                                                      mdsCommissionStatementPass, miMapFieldCommissionID, miMapFieldIMEIID, miMapFieldPhoneNumberID, miMapFieldCommissionTypeID, miMapFieldAgreementNumberID, miMapFieldDateID, miMapFieldTariffID, miMapFieldPaymentReasonID, miMapFieldCommentID, miMapFieldUserNameID, _
                                                                      sSelectedNetworks, cSession.DealerCode, dCommissionDueForPeriod, bClawback, bIsSaved, miPhoneNoLength, bPhoneNoStartwithZero)

                If bIsSaved = True Then

                    MessageBox.Show("Successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)


                    ' The returned bytes are unpacked into the imported-lines dataset that feeds
                    ' the summary. iCounter was set to 0 before the service call.
                    mdsFileImportedCSVLines = DecompressDataSet(byImportedCSVLines, iCounter)

                    SetConnectionReconciliationSummary(mdsFileImportedCSVLines)
                    pnlSummary.Visible = True
                    Me.Height = 670
                    Me.StartPosition = FormStartPosition.CenterScreen
                    ' After a successful save the header and body inputs are locked so the saved
                    ' statement cannot be edited, while the dispute button is enabled.
                    EnableDisableTextBoxes(pnlHeader, False)
                    EnableDisableTextBoxes(pnlBody, False)
                    btnDispute.Enabled = True

                    ' The saved statement's ID is read from the first row of the changes that were
                    ' sent. This path needs tblCommissionStatement in that change set with at
                    ' least one row.
                    miCommissionStatementID = mdsCommissionStatementPass.Tables("tblCommissionStatement").Rows(0)("CommissionStatementID")
                Else
                    ' A False bIsSaved is reported as an already imported file. No summary is
                    ' shown and the inputs stay editable.
                    MessageBox.Show("File is already imported.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If

            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' This fucntion takes a panel as reference and enable/disable it
    ''' </summary>
    ''' <param name="pnl">Panel to enable/disable</param>
    ''' <param name="bEnable">Boolean varibale for enable or not</param>
    ''' <remarks></remarks>

    Private Sub EnableDisableTextBoxes(ByRef pnl As Panel, ByVal bEnable As Boolean)
        Try
            '   To Disable the DateTimePicker
            For Each _ctrTextBox As Control In pnl.Controls
                ' GetType Is compares exact types, so controls derived from the listed types are
                ' not matched. Only direct children of the panel are visited, not controls inside
                ' nested containers.
                If _ctrTextBox.GetType Is GetType(TextBox) Then
                    _ctrTextBox.Enabled = bEnable
                End If
                If _ctrTextBox.GetType Is GetType(DateTimePicker) Then
                    CType(_ctrTextBox, DateTimePicker).Enabled = bEnable
                End If

                If _ctrTextBox.GetType Is GetType(CheckedListBox) Then
                    CType(_ctrTextBox, CheckedListBox).Enabled = bEnable
                End If

                If _ctrTextBox.GetType Is GetType(CheckedListBox) Then
                    CType(_ctrTextBox, CheckedListBox).Enabled = bEnable
                End If

                If _ctrTextBox.GetType Is GetType(Button) Then
                    CType(_ctrTextBox, Button).Enabled = bEnable
                End If

                If _ctrTextBox.GetType Is GetType(CheckBox) Then
                    CType(_ctrTextBox, CheckBox).Enabled = bEnable
                End If

                ' These four controls are set on every pass of the loop. They follow bEnable
                ' whenever the panel has at least one child and stay unchanged when it has none.
                chkAll.Enabled = bEnable
                chkbusiness.Enabled = bEnable
                chkConsumer.Enabled = bEnable
                cmbElementType.Enabled = bEnable
            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Looks for an open form by Name, first among forms owned by this form and then up to three
    ''' levels of CalritroOwner. A hit is restored to Normal, brought to front and True is returned.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        Dim _Form As Form
        For Each _Form In OwnedForms
            ' Under Option Compare Text this name test ignores case.
            If FormName = _Form.Name Then
                _Form.WindowState = FormWindowState.Normal
                _Form.BringToFront()
                Return True
            End If
        Next

        If CalritroOwner Is Nothing = True Then
            Return False
        End If

        For Each _Form In CalritroOwner.OwnedForms
            If FormName = _Form.Name Then
                _Form.WindowState = FormWindowState.Normal
                _Form.BringToFront()
                Return True
            End If
        Next

        ' Each climb casts the owner to frmBase. An owner of another type raises
        ' InvalidCastException, which is not caught in this function.
        If CType(CalritroOwner, frmBase).CalritroOwner Is Nothing = True Then
            Return False
        End If

        For Each _Form In CType(CalritroOwner, frmBase).CalritroOwner.OwnedForms
            If FormName = _Form.Name Then
                _Form.WindowState = FormWindowState.Normal
                _Form.BringToFront()
                Return True
            End If
        Next

        If CType(CType(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing = True Then
            Return False
        End If

        For Each _Form In CType(CType(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
            If FormName = _Form.Name Then
                _Form.WindowState = FormWindowState.Normal
                _Form.BringToFront()
                Return True
            End If
        Next

        Return False
    End Function

    ''' <summary>
    ''' This function determines if a form is already loaded in tab page.
    ''' </summary>
    ''' <param name="FormName"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>

    Function FormLoadedInTabbed(ByVal FormName As String) As Boolean
        ' ParentForm is cast to frmMainTabbed, and a parent of another type raises
        ' InvalidCastException.
        Dim _tabbedForm As frmMainTabbed = CType(ParentForm, frmMainTabbed)
        ' Tab pages are looked up by key, which is the page Name, so the form is found only if its
        ' tab was added under FormName. The found tab is selected before True is returned.
        If frmMainTabbed.tcMain.TabPages.ContainsKey(FormName) = True Then
            frmMainTabbed.tcMain.SelectedIndex = CInt(frmMainTabbed.tcMain.TabPages.IndexOfKey(FormName))

            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' This function takes
    ''' 1. Element Name (eg: Unlimited Text)
    ''' 2. File Value
    ''' Returns
    ''' 1. Product Category Commission Element ID
    ''' </summary>
    ''' <param name="sElementName">Element Name</param>
    ''' <param name="dFileValue">File Value</param>
    ''' <returns>Product Category Commission Element ID</returns>
    ''' <remarks></remarks>
    Private Function FindExactProductCategoryCommissionElementMatchForDueDate(ByRef sElementName As String, _
                                                                              ByVal dFileValue As Decimal) As Integer
        Try

            'Var Declaration
            Dim dr As DataRow
            Dim iCounter As Integer
            Dim dsElementTypeElementNameCommissioniDTable As New DataSet
            ' Date.MaxValue is the starting point, so the first matching row from any table is
            ' always earlier and is taken.
            Dim dCommDueDate As Date = Date.MaxValue
            Dim dCommDueDateTemp As Date
            ' -1 is returned when no table yields a matching row, and also after an error.
            Dim iProductCategoryCommissionElementID As Integer = -1

            iCounter = mdsConnectionElementPaymentDetail.Tables.Count
            If iCounter > 0 Then
                For iCounter = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1

                    'Find Elements Name
                    dsElementTypeElementNameCommissioniDTable = New DataSet
                    ' A table with the same name is added first so that Tables(0) exists even when
                    ' Select returns no rows. Merge then fills that table and adds the source
                    ' columns, since the new table has none.
                    dsElementTypeElementNameCommissioniDTable.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iCounter).TableName)

                    ' A row must match the element name, with single quotes doubled for the
                    ' filter, and be due on or before today. Its outstanding amount, CommissionDue
                    ' less CommissionPaid with a null paid amount counted as 0, must equal the
                    ' file value exactly; for example, due 30 and paid 10 matches a file value of
                    ' 20. The row must also belong to the listed components. Today and the value
                    ' use the invariant culture so the filter parses the same on any locale, and
                    ' rows come back earliest due date first.
                    dsElementTypeElementNameCommissioniDTable.Merge(mdsConnectionElementPaymentDetail.Tables(iCounter).Select("ElementName='" & sElementName.Replace("'", "''") & "' AND CommissionDueDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#AND (CommissionDue - ISNULL(CommissionPaid,0))= " & dFileValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & "AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))


                    If dsElementTypeElementNameCommissioniDTable.Tables(0).Rows.Count > 0 Then
                        ' Because of the ascending sort, row 0 is the earliest due date within
                        ' this table.
                        dr = dsElementTypeElementNameCommissioniDTable.Tables(0).Rows(0)
                        dCommDueDateTemp = dr("CommissionDueDate")

                        ' Across tables the earliest date wins. On an equal date the strict <
                        ' keeps the row from the earlier table.
                        If dCommDueDateTemp < dCommDueDate Then
                            dCommDueDate = dCommDueDateTemp
                            iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")
                        End If

                    End If
                Next
            End If

            'Returning Success
            Return iProductCategoryCommissionElementID

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

            'Returning Error
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Performs the same exact-amount search as the due-date version, but only rows due strictly
    ''' after today qualify, so it finds the earliest future instalment whose outstanding amount
    ''' equals the file value. The two functions split rows at today with no overlap.
    ''' </summary>
    Private Function FindExactProductCategoryCommissionElementMatchForExpectedDate(ByRef sElementName As String, ByVal dFileValue As Decimal) As Integer
        Try
            Try

                'Var Declaration
                Dim dr As DataRow
                Dim iCounter As Integer
                Dim dsElementTypeElementNameCommissioniDTable As New DataSet
                Dim dCommDueDate As Date = Date.MaxValue
                Dim dCommDueDateTemp As Date
                Dim iProductCategoryCommissionElementID As Integer = -1

                iCounter = mdsConnectionElementPaymentDetail.Tables.Count
                If iCounter > 0 Then
                    For iCounter = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                        'Find Elements Name
                        dsElementTypeElementNameCommissioniDTable = New DataSet
                        dsElementTypeElementNameCommissioniDTable.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iCounter).TableName)

                        ' The only difference from the due-date search is CommissionDueDate >
                        ' today in place of <= today.
                        dsElementTypeElementNameCommissioniDTable.Merge(mdsConnectionElementPaymentDetail.Tables(iCounter).Select("ElementName='" & sElementName.Replace("'", "''") & "' AND  CommissionDueDate>#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#AND (CommissionDue - ISNULL(CommissionPaid,0))= " & dFileValue.ToString(System.Globalization.CultureInfo.InvariantCulture) & "AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))


                        If dsElementTypeElementNameCommissioniDTable.Tables(0).Rows.Count > 0 Then
                            dr = dsElementTypeElementNameCommissioniDTable.Tables(0).Rows(0)
                            dCommDueDateTemp = dr("CommissionDueDate")

                            If dCommDueDateTemp < dCommDueDate Then
                                dCommDueDate = dCommDueDateTemp
                                iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")
                            End If

                        End If

                    Next
                End If

                'Returning Success
                Return iProductCategoryCommissionElementID

            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

                'Returning Error
                Return -1
            End Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Scores every row of the element due on or before today by what would remain after applying
    ''' the file value. It prefers the smallest non-negative remainder and falls back to the
    ''' negative remainder closest to zero only when no non-negative one exists; ties go to the
    ''' earlier due date.
    ''' </summary>
    Private Function FindBestProductCategoryCommissionElementMatchForDueDate(ByRef sElementName As String, ByVal dFileValue As Decimal) As Integer
        Try
            'Var Declaration
            Dim dr As DataRow

            Dim iCounter As Integer
            Dim dsElementTypeElementNameCommissioniDTable As DataSet
            Dim dCommDue As Decimal
            Dim dCommPaid As Decimal
            Dim dCommDueDate As Date
            Dim dTempCommDueDatePeriod As Decimal
            ' 999999999 marks that no non-negative remainder has been seen yet. The negative
            ' branch checks for it to decide whether rows that would overpay may still win.
            Dim dBestMatchToPayInAdvance As Decimal = 999999999
            ' Starts far below any real remainder so that the first negative remainder compared
            ' replaces it.
            Dim dBestMatchToAlreadyPaid As Decimal = -999999999
            Dim iPayInAdvanceValuesCount As Integer = 0
            Dim iProductCategoryCommissionElementID As Integer = -1
            ' The flag is cleared after the first row and never set again. Only the very first row
            ' over all tables takes the first-pass branch, not the first row of each table.
            Dim bIsFirstPaymentInPaymentInAdvance As Boolean = True
            Dim dCommissionDueDateOfTransaction As Date = Date.MaxValue

            iCounter = mdsConnectionElementPaymentDetail.Tables.Count
            ' Returns -1 when no row qualifies or an exception is caught.
            If iCounter > 0 Then
                For iCounter = 0 To mdsConnectionElementPaymentDetail.Tables.Count - 1
                    dsElementTypeElementNameCommissioniDTable = New DataSet
                    dsElementTypeElementNameCommissioniDTable.Tables.Add(mdsConnectionElementPaymentDetail.Tables(iCounter).TableName)
                    ' Unlike the exact searches, this filter has no amount condition, so every row
                    ' of the element due up to today is scored.
                    dsElementTypeElementNameCommissioniDTable.Merge(mdsConnectionElementPaymentDetail.Tables(iCounter).Select("ElementName='" & sElementName.Replace("'", "''") & "' AND  CommissionDueDate<=#" & Now.Date.ToString("dd/MMM/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "# AND ConnectionComponentID IN(" & sCurrentConnectionComponentIDs & ")", "CommissionDueDate ASC"))

                    If dsElementTypeElementNameCommissioniDTable.Tables(0).Rows.Count > 0 Then
                        For Each dr In dsElementTypeElementNameCommissioniDTable.Tables(0).Rows
                            ' A null due or paid amount counts as 0.
                            dCommDue = IIf(IsDBNull(dr("CommissionDue")), 0, dr("CommissionDue"))
                            dCommPaid = IIf(IsDBNull(dr("CommissionPaid")), 0, dr("CommissionPaid"))
                            dCommDueDate = dr("CommissionDueDate")
                            ' Remainder = due − (file value + already paid). Zero or more means
                            ' the payment fits within what is still due, and a negative value
                            ' means it would overpay. For example, due 50, paid 10 and file 20
                            ' gives 20, while due 25, paid 10 and file 20 gives −5.
                            dTempCommDueDatePeriod = dCommDue - (dFileValue + dCommPaid)

                            '   First Pass to Find Best Match
                            If bIsFirstPaymentInPaymentInAdvance = True Then    '    Find Best Match Where Connection Can Be Paid In Advance

                                ' The first row becomes the candidate whatever its sign, and its
                                ' remainder seeds the best value for that sign.
                                If dTempCommDueDatePeriod >= 0 Then '   Filters Payments That Can Be In Advance
                                    dBestMatchToPayInAdvance = dTempCommDueDatePeriod
                                    iPayInAdvanceValuesCount += 1
                                Else
                                    dBestMatchToAlreadyPaid = dTempCommDueDatePeriod
                                End If

                                dCommissionDueDateOfTransaction = dCommDueDate
                                iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")

                            Else

                                If dTempCommDueDatePeriod >= 0 Then  '    Find Best Match Where Connection Can Not Be Paid In Advance
                                    ' A smaller non-negative remainder is a closer fit. With file
                                    ' 20 and rows whose remainders are 30 and then 5, the 5 row is
                                    ' picked, and a later −5 row is ignored because a non-negative
                                    ' fit already exists.
                                    If dTempCommDueDatePeriod < dBestMatchToPayInAdvance Then
                                        dBestMatchToPayInAdvance = dTempCommDueDatePeriod
                                        dCommissionDueDateOfTransaction = dCommDueDate

                                        iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")
                                    ElseIf dTempCommDueDatePeriod = dBestMatchToPayInAdvance Then   '   If Both Has Equal Potential For Best Match Then Select The One With Least Commission Due Date
                                        If dCommDueDate < dCommissionDueDateOfTransaction Then
                                            dCommissionDueDateOfTransaction = dCommDueDate

                                            iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")
                                        End If
                                    End If

                                    '   If No Match is found Then Work In The Already PAid Logic
                                Else
                                    ' Overpaying rows are considered only while no non-negative
                                    ' remainder has been recorded, and the one closest to zero
                                    ' wins, so −2 beats −10.
                                    If dBestMatchToPayInAdvance = 999999999 Then
                                        If dTempCommDueDatePeriod > dBestMatchToAlreadyPaid Then    '    Find Best Match Where Connection Can Be Paid Already (Negative Number)
                                            dBestMatchToAlreadyPaid = dTempCommDueDatePeriod
                                            ' A positive count means the first row was a
                                            ' non-negative fit, and this test keeps negative rows
                                            ' from replacing it.
                                            If iPayInAdvanceValuesCount <= 0 Then
                                                iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")
                                                dCommissionDueDateOfTransaction = dCommDueDate

                                            End If

                                        ElseIf dTempCommDueDatePeriod = dBestMatchToAlreadyPaid Then  '    Find Best Match Where Connection Can Be Paid Already (Negative Number)
                                            If iPayInAdvanceValuesCount <= 0 Then
                                                If dCommDueDate < dCommissionDueDateOfTransaction Then
                                                    iProductCategoryCommissionElementID = dr("ProductCategoryCommissionElementID")
                                                    dCommissionDueDateOfTransaction = dCommDueDate
                                                End If
                                            End If

                                        End If
                                    End If
                                End If


                            End If

                            bIsFirstPaymentInPaymentInAdvance = False

                        Next
                    End If
                Next

                'Returning Best Match
                Return iProductCategoryCommissionElementID
            End If

            'Returning Error
            Return -1

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return -1
        End Try
    End Function

#End Region

End Class
