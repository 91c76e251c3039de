' Drives the stock transfer form: shared message-box helpers, read-only session values, a Mode
' property that switches the form between View, Add, Edit and Confirm, status handling, saving and
' report printing. A save runs ValidateInputs, AssignSTData, AssignCalcTotals and then UpdateData,
' which sends only the changed rows of the dataset to oWS.StockTransferUpdate and merges the reply
' back. The mode setter and SetOrderStatusType share dsMain and the button states, and each can
' override what the other set. Option Compare Text makes the string comparisons here
' case-insensitive, including Select Case on control names and the site value check.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmStockTransfer
    Inherits callarel.frmBase

    ''' <summary>
    ''' Every dialog helper uses the same caption and returns the DialogResult so the caller can
    ''' branch on which button was pressed.
    ''' </summary>
    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", _
                MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' Returns Yes or No; callers compare the result against DialogResult.Yes.
    ''' </summary>
    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", _
                MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", _
                MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    ''' <summary>
    ''' Unlike ShowExclamation, this offers OK and Cancel, with OK as the default button.
    ''' </summary>
    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "calritro connect", _
            MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowError(ByVal Msg As String, Optional ByVal Exception As String = "") As DialogResult
        ' Only when gblnDebug is True is the exception text shown, after a colon and a carriage
        ' return; with the default empty Exception, the message simply ends in ":" and a line
        ' break.
        If gblnDebug = True Then
            Return MessageBox.Show(Msg & ":" & Chr(13) & Exception, "calritro connect", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Return MessageBox.Show(Msg, "calritro connect", _
                MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)

        End If

    End Function
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        ' Find looks up tblEmployee by its primary key; if no row matches, it returns Nothing and
        ' the member access throws, so callers must pass an existing ID.
        With dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
            ' A null part becomes empty. FirstName "X" with a null LastName gives "X " with a
            ' trailing space; a null FirstName with LastName "Y" gives "Y".
            Return IIf(IsDBNull(.Item("FirstName")), "", .Item("FirstName") & " ") & _
                IIf(IsDBNull(.Item("LastName")), "", .Item("LastName"))
        End With
    End Function

    ''' <summary>
    ''' CountryID, SiteID and WorkstationID read the logged-in session each time and are never
    ''' cached on the form.
    ''' </summary>
    Public ReadOnly Property CountryID() As Integer
        Get
            Return cSession.LogedInCountryID
        End Get
    End Property
    Public ReadOnly Property SiteID() As Integer
        Get
            Return cSession.LogedInSiteID
        End Get
    End Property

    Public ReadOnly Property WorkstationID() As Integer
        Get
            Return cSession.LogedInWorkstationID
        End Get
    End Property

    ''' <summary>
    ''' Exposes fbCanClose, which this property never changes.
    ''' </summary>
    Public ReadOnly Property CanClose() As Boolean
        Get
            Return fbCanClose
        End Get
    End Property
    Public Property OrderStatusTypeID() As Integer
        Get
            Return fOrderStatusTypeID
        End Get
        Set(ByVal value As Integer)
            ' The value is stored only when SetOrderStatusType accepts it; an unknown status ID
            ' leaves the previous status and its text unchanged.
            If SetOrderStatusType(value) = True Then
                fOrderStatusTypeID = value
                ' IndexOfValue finds the position of the status ID in StatusTypeList and GetKey
                ' returns the name stored there, so the text box shows the status name, not the
                ' number.
                Me.txtTransferStatus.Text = StatusTypeList.GetKey(StatusTypeList.IndexOfValue(value))
            End If
        End Set
    End Property
    ''' <summary>
    ''' mCurrentMode is set before any work and fMode only after every step has finished, so if a
    ''' step throws, the getter still reports the old mode while mCurrentMode already holds the new
    ''' one.
    ''' </summary>
    Public Property Mode() As TMode
        Get
            Return fMode
        End Get
        Set(ByVal value As TMode)
            Try
                mCurrentMode = value
                Select Case value
                    Case TMode.View
                        With dsMain
                            ' Audit and detail rows are emptied before the StockTransfer header
                            ' rows they go with, leaving the dataset holding no transfer at all.
                            .Tables("tblEventAudit").Clear()
                            .Tables("StockTransferDetail").Clear()
                            .Tables("StockTransfer").Clear()
                        End With
                        ' Rebinding after the clear shows an empty detail grid instead of the rows
                        ' of the transfer just closed.
                        BindDetailData(dsMain)
                        Me.pnlStatusType.Enabled = False
                        ClearEditControlValues()
                        EnableEditControls(False)
                        btnNew.Enabled = True
                        btnOpen.Enabled = True
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = False
                        btnPreview.Enabled = False
                        btnDespatch.Enabled = False
                        cmbSendingSite.Enabled = False
                        cmbReceingAddress.Enabled = False
                        cmbSendingAddress.Enabled = False
                    Case TMode.Add
                        ' -1 marks an unsaved transfer. GetRptDS reads StockTransferID, which is
                        ' why Preview stays disabled in Add mode.
                        StockTransferID = -1
                        ReceivingSiteID = 0
                        ClearEditControlValues()

                        ' Binding happens after the edit controls are cleared, so the new empty
                        ' record fills the freshly cleared fields.
                        BindData(dsMain)
                        BindDetailData(dsMain)

                        EnableEditControls(True)
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnPreview.Enabled = False
                        btnDespatch.Enabled = False

                    ' Edit does not rebind. It keeps the data already loaded and only unlocks the
                    ' controls.
                    Case TMode.Edit

                        EnableEditControls(True)
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnEdit.Enabled = False
                        btnSelectItems.Enabled = True
                        btnSave.Enabled = True
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True
                        btnDespatch.Enabled = False
                        cmbSendingSite.Enabled = False


                        ' For the sending site, once the header row has a
                        ' FulfillmentSupplierSaleOrderNo the transfer can no longer be saved. Row
                        ' 0 is read as the header.
                        If bSendingSite Then
                            If dsMain.Tables("StockTransfer").Rows.Count > 0 Then
                                If Not IsDBNull(dsMain.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierSaleOrderNo")) Then
                                    btnSave.Enabled = False
                                End If
                            End If
                        End If

                    ' Confirm rebinds the data read-only. Despatch depends on the current
                    ' OrderStatusTypeID, so that status must be set before switching to this mode.
                    Case TMode.Confirm
                        EnableEditControls(False)
                        BindData(dsMain)

                        BindDetailData(dsMain)

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSave.Enabled = False
                        btnCancel.Enabled = True
                        btnPreview.Enabled = True
                        cmbReceingAddress.Enabled = False
                        cmbSendingAddress.Enabled = False

                        'check for stock transfer status type
                        Select Case OrderStatusTypeID
                            ' Despatch is enabled only when the status is Finalised or Partially
                            ' Despatched, this is not the sending site, and the session's employee
                            ' function table holds a row with FunctionID 71.
                            Case StatusTypeList("Finalised"), StatusTypeList("Partially Despatched")

                                If bSendingSite Then
                                    btnDespatch.Enabled = False
                                Else
                                    If bSendingSite Then
                                        btnDespatch.Enabled = False
                                    Else
                                        ' The filter string becomes "FunctionID=71", and any
                                        ' matching row counts as permission.
                                        btnDespatch.Enabled = cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & 71).Length > 0
                                    End If

                                End If

                            Case Else
                                btnDespatch.Enabled = False
                        End Select
                End Select
                fMode = value
            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property

    Private Function GetRptDS() As DataSet
        Try
            ' Fetches report rows for the current StockTransferID and dealer code; with an unsaved
            ' ID of -1 the result depends on the service.
            Return oWS.RptStockTransferList(StockTransferID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' "A To B" matches every integer between the two looked-up IDs, inclusive, so the groupings
    ''' rely on how the status IDs are numbered. For example, if Created were 1 and Modified 3,
    ''' status 2 would also count as editable.
    ''' </summary>
    Private Function SetOrderStatusType(ByVal STStatusType As Integer) As Boolean
        Select Case STStatusType
            Case StatusTypeList("Created") To StatusTypeList("Modified")
                btnEdit.Enabled = True
                btnSelectItems.Enabled = True
            Case StatusTypeList("Finalised"), StatusTypeList("Finalised & Complete")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False
            Case StatusTypeList("Partially Received") To StatusTypeList("Fully Despatched")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False


            Case StatusTypeList("Closed")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False
            Case StatusTypeList("Cancelled")
                EnableEditControls(False)
                btnEdit.Enabled = False
                btnSelectItems.Enabled = False
            ' Any ID outside every listed case returns False before EnableStatusTypeButtons runs,
            ' so neither the buttons nor the stored status change.
            Case Else
                Return False
        End Select
        EnableStatusTypeButtons(STStatusType)
        Return True
    End Function

    ''' <summary>
    ''' GetChanges returns Nothing when nothing was edited; then no service call is made and the
    ''' result is False.
    ''' </summary>
    Protected Function UpdateData(ByRef ds As DataSet) As Boolean
        Dim bSuccess As Boolean

        ' Get changes in the current DS
        Dim dsChanges As DataSet = ds.GetChanges
        ' Tpoint integration
        If Me.bSendingSite = True AndAlso dsChanges IsNot Nothing Then
            ' These integration fields are written only for the sending site, on the first
            ' StockTransfer row of the changes, so that table must contain the header row whenever
            ' the sending site saves.
            dsChanges.Tables("StockTransfer").Rows(0).Item("bIntegrated") = 1
            dsChanges.Tables("StockTransfer").Rows(0).Item("FulfillmentSupplierID") = Me.TPointSupplierID
            If IsNothing(Me.cmbDeliveryMethod.SelectedValue) = False Then
                dsChanges.Tables("StockTransfer").Rows(0).Item("DeliveryMethodID") = Me.cmbDeliveryMethod.SelectedValue
                'ProductID,ProductCode
                Dim dsDeliveryInfo As DataSet = oWS.DeliveryMethodWithLabelPrinterList(Me.cmbDeliveryMethod.SelectedValue, cSession.LogedInWorkstationID, cSession.DealerCode)

                'ProductID, SupplierProductCode

                Dim dr() As DataRow = oWS.ProductSupplierList(dsDeliveryInfo.Tables(0).Rows(0).Item("ProductID"), cSession.DealerCode).Tables(0).Select("SupplierID = " & Me.TPointSupplierID)
                If dr.Length > 0 Then
                    dsChanges.Tables("StockTransfer").Rows(0).Item("DeliveryProductCode") = dr(0).Item("SupplierProductCode").ToString
                Else
                    dsChanges.Tables("StockTransfer").Rows(0).Item("DeliveryProductCode") = ""
                End If
            End If

        End If
        If dsChanges IsNot Nothing Then
            Try
                ' The service result is merged back into ds so the form's dataset reflects what
                ' the server returned. On an exception the error is shown and bSuccess stays
                ' False.
                MergeData(ds, oWS.StockTransferUpdate(dsChanges, cSession.DealerCode))
                bSuccess = True
            Catch ex As Exception
                ShowError("Error Saving: ", ex.Message)
            End Try
        End If

        Return bSuccess
    End Function

    ''' <summary>
    ''' Steps run in order: validation, copying form values and totals into ds, then UpdateData. Any
    ''' failure leaves Save at its default of False.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, Optional ByVal bViewMode As Boolean = False) As Boolean
        If ValidateInputs() = True Then
            AssignSTData(ds)
            AssignCalcTotals(ds)
            If UpdateData(ds) = True Then
                Save = True
                ' In view mode, switching to View clears every transfer table before the
                ' confirmation shows. Otherwise the saved data is rebound so the form stays open
                ' on it.
                If bViewMode = True Then

                    Mode = TMode.View
                    ShowInfo("Stock Transfer Order successfully updated")
                Else
                    BindData(ds)

                    BindDetailData(dsMain)
                End If
            End If
        End If
    End Function

    Protected Function ValidateInputs() As Boolean
        ' Each branch shows its message and falls through, so every failed check returns the
        ' default False and only the first failing check is reported.
        If cmbSendingSite.SelectedIndex = -1 Or cmbReceivingSite.SelectedIndex = -1 Then
            ShowExclamation("Both sending & receiving site should be selected")
        ElseIf cmbSendingSite.SelectedValue = cmbReceivingSite.SelectedValue Then
            ShowExclamation("Sending site & receiving site cannot be the same")
        ElseIf DateTime.Compare(dtpOrderDate.Value, dtpExpiryDate.Value) > 0 Then
            ShowExclamation("Expiry date cannot be prior to Order date")
        Else
            Return True
        End If
    End Function

#Region " Cancel Stock Transfer "

    ''' <summary>
    ''' True when any detail row has QuantityOrdered above 0. Quantities 0 and 0 give False and the
    ''' warning; 0 and 2 give True. A missing detail table returns False without a message.
    ''' </summary>
    Private Function CheckItemsSelected(ByVal ds As DataSet) As Boolean
        If ds.Tables("StockTransferDetail") IsNot Nothing Then
            CheckItemsSelected = ds.Tables("StockTransferDetail").Select("QuantityOrdered > 0").Length > 0
            If CheckItemsSelected = False Then
                ShowExclamation("Products should be selected before finalising")
            End If
        End If
    End Function

#End Region

#Region " Print Stock Transfer Documents "
    ''' <summary>
    ''' Uses only the first company row and turns null columns into empty strings. If the call
    ''' throws, the ByRef arguments keep their incoming values and an error is shown.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim ds As DataSet = oWS.CompanyList(cSession.DealerCode)
            Dim dr As DataRow
            If ds.Tables(0).Rows.Count > 0 Then
                dr = ds.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr.Item("TradingName")), "", dr.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr.Item("FullAddress")), "", dr.Item("FullAddress"))
                Registration = IIf(IsDBNull(dr.Item("RegisteredName")), "", dr.Item("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""

            End If
        Catch ex As Exception
            ShowError("Error loading company details", ex.Message)
        End Try

    End Sub
    ''' <summary>
    ''' Builds six Crystal parameters, sets them on the viewer and then binds the data. The
    ''' parameter names must match those defined in rptStockTransferPrint.
    ''' </summary>
    Private Sub LoadReport()
        Dim frmReportViewer As frmReportViewer = Nothing
        Dim rpt As Calritro.Reports.rptStockTransferPrint = Nothing
        Try


            frmReportViewer = New frmReportViewer

            rpt = New Calritro.Reports.rptStockTransferPrint
            Dim dsReport As DataSet
            Dim CompanyName, CompanyAddress, Registration As String
            GetComapnyDetails(CompanyName, CompanyAddress, Registration)
            ' Bound 6 gives seven slots, 0 to 6; only slots 0 to 5 are filled and added.
            Dim arrParamFields(6) As CrystalDecisions.Shared.ParameterField
            Dim arrParamFldValues(6) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim paramFields As New CrystalDecisions.Shared.ParameterFields
            arrParamFields(0) = New CrystalDecisions.Shared.ParameterField
            arrParamFldValues(0) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParamFields(1) = New CrystalDecisions.Shared.ParameterField
            arrParamFldValues(1) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParamFields(2) = New CrystalDecisions.Shared.ParameterField
            arrParamFldValues(2) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParamFields(3) = New CrystalDecisions.Shared.ParameterField
            arrParamFldValues(3) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParamFields(4) = New CrystalDecisions.Shared.ParameterField
            arrParamFldValues(4) = New CrystalDecisions.Shared.ParameterDiscreteValue

            arrParamFields(0).ParameterFieldName = "CompanyName"
            arrParamFldValues(0).Value = CompanyName
            arrParamFields(0).CurrentValues.Add(arrParamFldValues(0))

            arrParamFields(1).ParameterFieldName = "CompanyAddress"
            arrParamFldValues(1).Value = CompanyAddress
            arrParamFields(1).CurrentValues.Add(arrParamFldValues(1))

            arrParamFields(2).ParameterFieldName = "CompanyRegistration"
            arrParamFldValues(2).Value = Registration
            arrParamFields(2).CurrentValues.Add(arrParamFldValues(2))

            arrParamFields(3).ParameterFieldName = "Version"
            ' The version parameter joins the fixed product caption with
            ' Application.ProductVersion.
            arrParamFldValues(3).Value = "calritro connect " & Application.ProductVersion.ToString
            arrParamFields(3).CurrentValues.Add(arrParamFldValues(3))

            arrParamFields(4).ParameterFieldName = "CurrencySymbol"
            arrParamFldValues(4).Value = cSession.CurrencySymbol
            arrParamFields(4).CurrentValues.Add(arrParamFldValues(4))

            paramFields.Add(arrParamFields(0))
            paramFields.Add(arrParamFields(1))
            paramFields.Add(arrParamFields(2))
            paramFields.Add(arrParamFields(3))
            paramFields.Add(arrParamFields(4))

            arrParamFields(5) = New CrystalDecisions.Shared.ParameterField
            arrParamFldValues(5) = New CrystalDecisions.Shared.ParameterDiscreteValue
            arrParamFields(5).ParameterFieldName = "bShowCost"
            ' The report gets 1 or 0 rather than a Boolean, depending on IsCostShow.
            arrParamFldValues(5).Value = IIf(IsCostShow(), 1, 0)
            arrParamFields(5).CurrentValues.Add(arrParamFldValues(5))
            paramFields.Add(arrParamFields(5))
            frmReportViewer.crvReport.ParameterFieldInfo = paramFields

            dsReport = GetRptDS()
            ' Only the first table of the report dataset feeds the report.
            rpt.SetDataSource(dsReport.Tables(0))
            frmReportViewer.crvReport.ReportSource = rpt
            frmReportViewer.ShowDialog()
            frmReportViewer.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ' The Finally block runs on both the success and the error path, closing and disposing
            ' the report and disposing the viewer.
            If rpt IsNot Nothing Then
                rpt.Close()
                rpt.Dispose()
            End If
            If frmReportViewer IsNot Nothing Then frmReportViewer.Dispose()
        End Try
    End Sub

#End Region

    ''' <summary>
    ''' Walks the child controls of OwnerCTRL and recurses into Panels and GroupBoxes. The GetType
    ''' Is checks match exact types only, so subclasses of the listed controls are skipped unless
    ''' listed themselves.
    ''' </summary>
    Private Sub ClearControlValues(ByRef OwnerCTRL As Control)

        Try


            For Each ctrl As Control In OwnerCTRL.Controls
                If ctrl.GetType Is GetType(TextBox) Or ctrl.GetType Is GetType(CurrencyTextBox) Then

                    Select Case ctrl.Name
                        ' Unnamed controls match the empty case and are left untouched; every
                        ' named text box is emptied and its Tag cleared.
                        Case ""

                        Case Else
                            ctrl.Text = ""

                            ctrl.Tag = Nothing

                    End Select

                ElseIf ctrl.GetType Is GetType(ComboBox) Then
                    Select Case ctrl.Name
                        ' The sending site combo keeps its selection across a clear.
                        Case "cmbSendingSite"
                        Case Else
                            ' bISlodaing is raised only while SelectedIndex is reset, so code that
                            ' checks it can tell this reset from a user choice.
                            bISlodaing = True
                            CType(ctrl, ComboBox).SelectedIndex = -1
                            bISlodaing = False
                    End Select
                ElseIf ctrl.GetType Is GetType(DateTimePicker) Then
                    Select Case ctrl.Name
                        Case ""

                        Case Else
                            ' Date pickers reset to the current date and time, not to a blank
                            ' value.
                            CType(ctrl, DateTimePicker).Value = Now
                    End Select
                ElseIf ctrl.GetType Is GetType(Panel) Or ctrl.GetType Is GetType(GroupBox) Then
                    ClearControlValues(ctrl)
                End If
            Next
            ' These calls follow the loop inside each recursive call, so they run once per nested
            ' Panel or GroupBox as well as once at the top level.
            lblSupplierRepondStatus.Text = ""
            DeliveryMethodList()
            setSupplierRespondStatus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears only the controls inside pnlMasterMain, leaving controls outside that panel as they
    ''' are.
    ''' </summary>
    Private Sub ClearEditControlValues()
        ClearControlValues(Me.pnlMasterMain)
    End Sub

End Class
