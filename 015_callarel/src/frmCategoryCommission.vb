' Edits the commission structure of one product category for one supplier at one effective date: a
' header with total, rule choices, reconciliation type and advance durations, plus a grid of
' commission elements. Load fetches element types, builds the grid columns, fills the combos, then
' loads the schedule from the web service and binds the element table's default view to the grid.
' The columns depend on whether the company is a distributor and on whether the effective date has
' reached the date held in system setting 1011, so several handlers rebuild them. Cell events
' enforce per-row rules while editing. The select button runs validateGrid and then Save, which
' writes the grid back into the shared tables, submits only the changed rows and asks for a
' commission recalculation.
Option Compare Text
Imports Calritro.View.Common
''' <summary>
''' Callers set ProductCategoryID, SupplierID, IsAllowEdit and ProductCategoryName before showing
''' the form, because the Load handler reads them to fetch and lay out the schedule. mdt, mdtElement
''' and mds hold the loaded data and are shared by loading, editing and saving.
''' </summary>
Public Class frmCategoryCommission

#Region "Constructor"


    ''' <summary>
    ''' Panel2's height is assigned after InitializeComponent, so the value 130 replaces the height
    ''' set by the designer.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.Panel2.Height = 130
    End Sub
#End Region

#Region "Declarations"

    ''' <summary>
    ''' Category key passed to the list, search, save and recalculation calls. It is set through
    ''' ProductCategoryID together with the handset flag.
    ''' </summary>
    Private mProductCategoryID As Integer
    ''' <summary>
    ''' Supplier key used in the same service calls as mProductCategoryID.
    ''' </summary>
    Private mSupplierID As Integer
    ''' <summary>
    ''' Header table "tblProductCategoryCommission" from the last ListSchedule. Save updates its
    ''' first row, or adds a new row when the table is empty.
    ''' </summary>
    Private mdt As DataTable
    ''' <summary>
    ''' Element table "tblProductCategoryCommissionElement", bound to the grid through its
    ''' DefaultView. Save and DeleteRow treat grid row i and table row i as the same element, so the
    ''' view must stay in table order.
    ''' </summary>
    Private mdtElement As DataTable
    ''' <summary>
    ''' Dataset that holds both tables. Save replaces it with a freshly listed dataset when no
    ''' stored commission exists for the date, then submits GetChanges of whichever dataset it
    ''' holds.
    ''' </summary>
    Private mds As DataSet
    ''' <summary>
    ''' Set only inside CreateGridColumnStyle, from the company list, and False until that runs. It
    ''' decides whether the dealer columns, the rule combo and most dealer-side checks apply.
    ''' </summary>
    Private bDistributor As Boolean
    ''' <summary>
    ''' When False, the columns are built with ro set and ValidateEdit disables the date,
    ''' reconciliation type and advance duration controls.
    ''' </summary>
    Private mIsAllowEdit As Boolean
    ''' <summary>
    ''' True only while the EffictiveDate setter reloads for history. Both rule combo handlers then
    ''' skip their prompts and grid rebuilds while ListSchedule assigns their SelectedValue.
    ''' </summary>
    Private mbHistory As Boolean
    ''' <summary>
    ''' Stored together with the category ID by the ProductCategoryID setter, and passed to the
    ''' column helper for the contract and service-provider columns.
    ''' </summary>
    Private mIsHandSetCategory As Boolean
    ''' <summary>
    ''' Starts as an empty DataSet so it is never Nothing before LoadElementType replaces it. Its
    ''' first table feeds the Element Type combo column.
    ''' </summary>
    Private dsElementType As DataSet = New DataSet
    ''' <summary>
    ''' Holds the mode last applied by dtpEffDate_ValueChanged. The columns are rebuilt only when
    ''' bNewModeChanged differs from it.
    ''' </summary>
    Private bExitstingMode As Boolean
    ''' <summary>
    ''' True when the effective date is on or after the date in setting 1011, recomputed on every
    ''' date change for distributors.
    ''' </summary>
    Private bNewModeChanged As Boolean
    ''' <summary>
    ''' Set by Load so that the first date change after loading forces one column rebuild, then
    ''' cleared.
    ''' </summary>
    Private bFromLoadingForm As Boolean
    ''' <summary>
    ''' Last selected rule value. If the user declines to clear margins, the handler restores this
    ''' value.
    ''' </summary>
    Private mPreviousRuleID As Object
    ''' <summary>
    ''' Last selected handset subsidy rule value, used the same way as mPreviousRuleID.
    ''' </summary>
    Private mPreviousSubsidyRuleID As Object
    ''' <summary>
    ''' Delete icon for removable rows. When the resource is missing, a blank 16x16 bitmap is used,
    ''' so SetGridDetails always has an image to assign.
    ''' </summary>
    Private mDELETE As System.Drawing.Bitmap = If(CType(My.Resources.ResourceManager.GetObject("delete2"), System.Drawing.Image) Is Nothing, New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(CType(My.Resources.ResourceManager.GetObject("delete2"), System.Drawing.Image)))
    ''' <summary>
    ''' Image placed in the remove column of rows that cannot be deleted, with the same blank-bitmap
    ''' fallback.
    ''' </summary>
    Private mBLANK As System.Drawing.Bitmap = If(CType(My.Resources.ResourceManager.GetObject("blank"), System.Drawing.Image) Is Nothing, New System.Drawing.Bitmap(16, 16), New System.Drawing.Bitmap(CType(My.Resources.ResourceManager.GetObject("blank"), System.Drawing.Image)))
    ''' <summary>
    ''' Values compared with cboReconciliationType.SelectedValue: NotSet 0, Reconciliation 1,
    ''' Clawback 2, Setoff 3. The string literals "2" and "3" in the reconciliation handlers
    ''' therefore mean Clawback and Setoff.
    ''' </summary>
    Private Enum ReconciliationType
        NotSet = 0
        Reconciliation
        Clawback
        Setoff
    End Enum
    ''' <summary>
    ''' Element type IDs as stored in ElementTypeID: General 1 up to AdvanceClawback 9. Accelerator
    ''' is 5, which is why the bare literal 5 throughout the form marks accelerator rows.
    ''' </summary>
    Private Enum ElemenetType
        General = 1
        MonthlyPayment
        AdvancedPayment
        ReconciliationPayment
        Accelerator
        Overflow
        HandsetSubsidy
        UpgradePremium
        AdvanceClawback
    End Enum
#End Region


#Region "Properties"


    ''' <summary>
    ''' Parameterized property. The setter stores the ID and the handset flag together, so
    ''' ProductCategoryID(True) = 12 marks category 12 as a handset category, while
    ''' ProductCategoryID = 12 clears the flag. The getter ignores the argument.
    ''' </summary>
    Public Property ProductCategoryID(Optional ByVal IsHandSetCategory As Boolean = False) As Integer
        Get
            Return mProductCategoryID
        End Get
        Set(ByVal Value As Integer)
            mProductCategoryID = Value
            mIsHandSetCategory = IsHandSetCategory
        End Set
    End Property

    ''' <summary>
    ''' Writes only to the label. btnHistory_Click later reads the label text back to title the
    ''' history form.
    ''' </summary>
    Public WriteOnly Property ProductCategoryName() As String
        Set(ByVal Value As String)
            Me.lblProductCat.Text = Value
        End Set
    End Property

    ''' <summary>
    ''' Read when the columns are built and by ValidateEdit during Load, so it has to be assigned
    ''' before the form is shown.
    ''' </summary>
    Public WriteOnly Property IsAllowEdit() As Boolean
        Set(ByVal Value As Boolean)
            mIsAllowEdit = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning the picker raises dtpEffDate_ValueChanged. With FromHistory the schedule is
    ''' reloaded for that date, and mbHistory stays raised until ListSchedule has finished setting
    ''' the combo values.
    ''' </summary>
    Public WriteOnly Property EffictiveDate(Optional ByVal FromHistory As Boolean = False) As Date
        Set(ByVal Value As Date)
            dtpEffDate.Value = Value
            If FromHistory Then
                mbHistory = True
                ' Empties the rows that are currently bound before the columns are rebuilt.
                ' ListSchedule then replaces mdtElement with a freshly fetched table.
                mdtElement.Rows.Clear()
                CreateGridColumnStyle()
                ListSchedule()
                mbHistory = False
            End If

        End Set
    End Property
    ''' <summary>
    ''' Supplier key read by every service call in this form. Set it before Load.
    ''' </summary>
    Public Property SupplierID() As Integer
        Get
            Return mSupplierID
        End Get
        Set(ByVal Value As Integer)

            mSupplierID = Value
        End Set
    End Property
#End Region

#Region "Methods"


    ''' <summary>
    ''' Binds the three lookups. This must run after CreateGridColumnStyle, because bDistributor is
    ''' only known from that point and decides whether cmbRule is filled at all.
    ''' </summary>
    Private Sub FillLookUps()
        Try
            Dim ds2 As New DataSet("HandSetCommissionRulesDataSet")
            Dim dt2 As New DataTable("HandSetCommissionRulesDataTable")
            ds2.Tables.Add(dt2)


            ' Typed Int32 so that SelectedValue comes back as an Integer for the comparisons with
            ' 1 and 3 made elsewhere.
            ds2.Tables(0).Columns.Add("CustomerHandsetSubsidyRuleID", Type.GetType("System.Int32"))
            ds2.Tables(0).Columns.Add("Name", Type.GetType("System.String"))

            ' ID 1, "None", makes the SubsidyMargin column read-only, and ID 3 switches it to a
            ' percentage heading without a currency format. Any other ID keeps the currency
            ' format.
            ds2.Tables(0).Rows.Add(1, "None")
            ds2.Tables(0).Rows.Add(2, "Handset FOC  – FOC margin = Customer Subsidy")
            ds2.Tables(0).Rows.Add(3, "Handset FOC  – FOC percentage = Customer Subsidy")


            ' Setting DataSource raises cmbHansetSubsidyRule_SelectedIndexChanged. During Load the
            ' grid has no rows yet, so that handler only records the value as the previous one and
            ' exits.
            cmbHansetSubsidyRule.DataSource = ds2.Tables(0)
            cmbHansetSubsidyRule.DisplayMember = "Name"
            cmbHansetSubsidyRule.ValueMember = "CustomerHandsetSubsidyRuleID"
            ' Reconciliation types come from the service. Selecting index 0 needs at least one
            ' row, otherwise the exception is caught and shown below.
            Dim ds1 As DataSet = Common.oWS.ReconciliationTypeList(cSession.DealerCode)
            With cboReconciliationType
                .DisplayMember = "Name"
                .ValueMember = "ReconciliationTypeID"
                .DataSource = ds1.Tables(0)

                .SelectedIndex = 0
            End With
            ' For non-distributors cmbRule is left unbound and stays hidden.
            If Not bDistributor Then Exit Sub


            Dim ds As DataSet = Common.oWS.ListProductCategoryCommissionRule(cSession.DealerCode)
            If Not ds Is Nothing AndAlso Not ds.Tables(0) Is Nothing Then
                ' The row with rule ID 4 is marked Deleted, not removed. The default view that the
                ' combo binds to hides Deleted rows, so that rule is never offered.
                Dim drs() As DataRow = ds.Tables(0).Select("ProductCategoryCommissionRuleID = 4")
                If Not drs Is Nothing AndAlso drs.Count > 0 Then
                    drs(0).Delete()
                End If
            End If


            With Me.cmbRule
                .DisplayMember = "Name"
                .ValueMember = "ProductCategoryCommissionRuleID"
                .DataSource = ds.Tables(0)
                .SelectedIndex = 0
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' If the call fails, the message is shown and dsElementType keeps its previous content, which
    ''' is empty on first load.
    ''' </summary>
    Private Sub LoadElementType()
        Try
            dsElementType = Common.oWS.ElementTypeList(cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clears and rebuilds every grid column from the current state: the company's distributor
    ''' flag, the handset flag, the edit permission, both rule combos and the effective date against
    ''' setting 1011. Because all columns are replaced, callers that rebind data afterwards must
    ''' reapply column read-only flags and call SetGridDetails.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            Dim dt As DataTable
            Dim ro As Boolean = False

            Dim bShow As Boolean
            ' ro is True when editing is not allowed and is passed for every data column.
            ' "Included to GP" always receives False, and the remove and bDeleteAllowed columns
            ' always receive True.
            If Not mIsAllowEdit Then ro = True
            If Not dsElementType Is Nothing AndAlso dsElementType.Tables.Count > 0 Then
                dt = dsElementType.Tables(0)
            End If

            ' Takes bDistributor from the first company row and treats DBNull as False. With no
            ' rows, bDistributor keeps whatever value it had before.
            Dim ds As DataSet = Common.oWS.CompanyList(cSession.DealerCode)
            If ds.Tables(0).Rows.Count <> 0 Then
                bDistributor = IIf(ds.Tables(0).Rows(0).Item("bDistributor") Is DBNull.Value, False, ds.Tables(0).Rows(0).Item("bDistributor"))
            End If

            ' Both branches use width 990. The non-distributor layout moves the subsidy rule and
            ' advance duration controls to the top rows and right-aligns the duration box 30
            ' pixels from the form edge. With a 100-wide box its Left is 990 - 30 - 100 = 860, and
            ' the label ends 10 pixels before that.
            If Not bDistributor Then
                If Not Me.mIsHandSetCategory Then
                    Me.Width = 990
                Else
                    Me.Width = 990
                End If

                cmbHansetSubsidyRule.Top = 4
                lblHandsetSubsidyRule.Top = 6

                txtAdvancedDuration.Top = 31
                lblAdvanceDuration.Top = 33

                txtAdvancedDuration.Left = Me.Width - 30 - txtAdvancedDuration.Width
                lblAdvanceDuration.Left = txtAdvancedDuration.Left - lblAdvanceDuration.Width - 10

            Else
                If Not Me.mIsHandSetCategory Then
                    Me.Width = 990
                Else
                    Me.Width = 990
                End If
            End If

            ' These follow bDistributor for now. For distributors the bShow block below overrides
            ' them.
            lblRule.Visible = bDistributor
            cmbRule.Visible = bDistributor
            lblDealerADDuration.Visible = bDistributor
            txtDealerAdvanceDuration.Visible = bDistributor

            mCommon.GridStyling(dgvResults)
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' Because AutoGenerateColumns is False, only the columns added below appear when
            ' mdtElement is bound.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True


            With dgvResults.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn((" "), "bUsed", 40, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                ' The Name column is narrower for distributors, 150 against 400, to leave room for
                ' the dealer columns.
                If bDistributor Then
                    .Add(mCommon.AddDataGridViewColumn(("Name"), "Name", 150, DataGridViewContentAlignment.MiddleLeft, ro, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                Else

                    .Add(mCommon.AddDataGridViewColumn(("Name"), "Name", 400, DataGridViewContentAlignment.MiddleLeft, ro, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                End If

                ' This format string is matched exactly in dgvResults_EditingControlShowing to
                ' attach the decimal key filter, so the two must stay identical.
                .Add(mCommon.AddDataGridViewColumn(("Commission"), "Commission", 80, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 15, Nothing))
                .Add(mCommon.AddDataGridViewColumn(("Payment Day"), "PaymentDay", 65, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 15, Nothing))
                .Add(mCommon.AddDataGridViewColumn(("Applicable only for new contract connections"), "bApplicableOnlyForContracts", 100, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, mIsHandSetCategory, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn(("Payable only when supplied by service provider"), "bPayableOnlySuppliedByServiceProvider", 100, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, mIsHandSetCategory, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn(("Non Sale Staff Commission"), "bNonSaleStaffCommission", 80, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn(("Non Sale Staff Commission Margin"), "NonSaleStaffCommissionMargin", 80, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 10, Nothing))
                ' DoEvents lets the form repaint while columns are added. It also processes any
                ' other queued events in the middle of the rebuild.
                Application.DoEvents()

                ' bShow stays True unless setting 1011 holds a date on or before the effective
                ' date. For example, with the setting at 1 March and an effective date of 1 April,
                ' bShow is False: the rule and subsidy combos and the dealer duration are hidden,
                ' and the dealer columns get False.
                bShow = True
                If bDistributor Then


                    If Not System.DBNull.Value.Equals(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) Then
                        If CDate(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) <= dtpEffDate.Value Then bShow = False

                    End If

                    lblRule.Visible = bShow
                    lblHandsetSubsidyRule.Visible = bShow
                    cmbRule.Visible = bShow
                    cmbHansetSubsidyRule.Visible = bShow

                    lblDealerADDuration.Visible = bShow
                    txtDealerAdvanceDuration.Visible = bShow

                    ' From here the distributor layout puts ElementTypeID at index 15 and
                    ' bPayDealerRegardlessofReceived at index 17. dgvResults_CellMouseClick and
                    ' dgvResults_CellValidating address those cells by number, so adding or
                    ' reordering columns before them shifts what they touch.
                    .Add(mCommon.AddDataGridViewColumn(("Used Dealer"), "bUsedDealer", 50, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn(("Dealer Commission Name"), "DealerCommissionName", 150, DataGridViewContentAlignment.MiddleLeft, ro, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn(("Dealer Commission"), "DealerCommission", 80, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 15, Nothing))
                    ' Rule 3 gives "Margin(%)" with a plain number format, and any other rule
                    ' gives a currency margin. Both formats get the decimal key filter while
                    ' editing.
                    If cmbRule.SelectedValue = 3 Then
                        .Add(mCommon.AddDataGridViewColumn(("Margin(%)"), "Margin", 60, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 10, Nothing))
                    Else
                        .Add(mCommon.AddDataGridViewColumn(("Margin"), "Margin", 60, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 10, Nothing))
                    End If
                    Application.DoEvents()
                    .Add(mCommon.AddDataGridViewColumn(("Dealer Payment Day"), "DealerPaymentDay", 65, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, "#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 8, Nothing, False, -1, bShow, 0, Nothing))
                    ' Accelerator flag column. CellEndEdit and Save keep its value in step with
                    ' element type 5.
                    .Add(mCommon.AddDataGridViewColumn(("Is Accelerator"), "bAccelerator", 70, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))

                End If
                ' Subsidy rule 3 is the percentage rule from FillLookUps. Any other value,
                ' including "None", gets the currency format.
                If cmbHansetSubsidyRule.SelectedValue = 3 Then
                    .Add(mCommon.AddDataGridViewColumn("Subsidy Margin(%)", "SubsidyMargin", 80, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 10, Nothing))
                Else
                    .Add(mCommon.AddDataGridViewColumn("Subsidy Margin", "SubsidyMargin", 80, DataGridViewContentAlignment.MiddleRight, ro, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 10, Nothing))

                End If
                Application.DoEvents()
                ' Combo column of element types. It shows Name, stores ElementTypeID, and takes
                ' its list from the first table of dsElementType.
                .Add(mCommon.AddDataGridViewColumn(("Element Type"), "ElementTypeID", 140, DataGridViewContentAlignment.MiddleLeft, ro, mCommon.GridColumnType.ComboColumn, "", Nothing, dt.DefaultView, "Name", "ElementTypeID", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Included to GP", "bIncludedToGP", 55, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                If bDistributor Then
                    .Add(mCommon.AddDataGridViewColumn(("Pay Regardless of Comm. Received"), "bPayDealerRegardlessofReceived", 80, DataGridViewContentAlignment.MiddleCenter, ro, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, bShow, 0, Nothing))
                End If

                ' The remove column's image is set per row by SetGridDetails, and
                ' dgvResults_CellClick reacts to it. bDeleteAllowed is a zero-width helper column
                ' that both of them read.
                .Add(mCommon.AddDataGridViewColumn((Calritro.View.Common.mCommon.TranslateText("Del.", "")), "btnRemove", 30, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn((Calritro.View.Common.mCommon.TranslateText("bDeleteAllowed", "")), "bDeleteAllowed", 0, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.NotSortable, 0, Nothing, False, -1, False, 0, Nothing))


            End With

            ' Reapplies the editable-cell colours, because the columns were just replaced.
            mCommon.GridStylingSetEditableColor(dgvResults)

            ' The same setting 1011 check shrinks the form by 180 pixels once the date is reached.
            ' Width was reset to 990 above, so repeated rebuilds settle at 810 and do not keep
            ' shrinking.
            If Not System.DBNull.Value.Equals(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) Then
                If CDate(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) <= dtpEffDate.Value Then
                    Me.Size = New Drawing.Size((Me.Width - 180), Me.Height)
                Else

                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fetches the header and element tables for the session country, supplier, category and picker
    ''' date, binds the elements, and copies the header values into the controls. With no try block,
    ''' service errors propagate to the caller. It needs the grid columns built first, because it
    ''' sets read-only flags on the Margin and SubsidyMargin columns by name.
    ''' </summary>
    Private Sub ListSchedule()

        Dim ds As DataSet = Common.oWS.ProductCategoryCommissionList(cSession.CountryID, mSupplierID, mProductCategoryID, Me.dtpEffDate.Value, cSession.DealerCode)
        mds = ds
        mdt = ds.Tables("tblProductCategoryCommission")
        mdtElement = ds.Tables("tblProductCategoryCommissionElement")
        Dim dt As DataTable = Me.mdtElement
        ' bLastElement exists only on the client. Save sets it on the final row when there are
        ' fewer rows than stored elements.
        dt.Columns.Add("bLastElement", System.Type.GetType("System.Boolean"))
        Dim dv As DataView = dt.DefaultView
        ' The view allows edits only. Rows are added and removed on the table itself, by
        ' btnAddNewElement_Click and DeleteRow.
        With dv
            .AllowNew = False
            .AllowDelete = False
            .AllowEdit = True
        End With

        Me.dgvResults.DataSource = dv
        Dim dr, dr2 As DataRow
        If (Me.mdt.Rows.Count > 0) Then
            dr = Me.mdt.Rows(0)
            ' Shows the stored total rounded to 2 places, or empty for DBNull. Load then
            ' overwrites it with a total computed from the grid.
            Me.txtTotalCommission.Text = IIf(IsDBNull(dr("TotalCommission")), "", Decimal.Round(dr("TotalCommission"), 2))
            If bDistributor Then
                ' Assigning SelectedValue raises cmbRule_SelectedIndexChanged. Because the grid
                ' now has rows, that handler can rebuild and rebind the columns before the next
                ' line sets Margin's read-only flag on the resulting column.
                Me.cmbRule.SelectedValue = IIf(IsDBNull(dr("ProductCategoryCommissionRuleID")), 1, dr("ProductCategoryCommissionRuleID"))
                Me.dgvResults.Columns("Margin").ReadOnly = IIf((Me.cmbRule.SelectedValue = 1), True, False)
            End If
            ' DBNull is shown as rule 1, "None", which leaves SubsidyMargin read-only. The
            ' assignment raises the subsidy handler in the same way as cmbRule.
            Me.cmbHansetSubsidyRule.SelectedValue = IIf(IsDBNull(dr("CustomerHandsetSubsidyRuleID")), 1, dr("CustomerHandsetSubsidyRuleID"))
            Me.dgvResults.Columns("SubsidyMargin").ReadOnly = IIf((Me.cmbHansetSubsidyRule.SelectedValue = 1), True, False)

            ' Assigning the stored date raises dtpEffDate_ValueChanged, which for distributors may
            ' rebuild the columns.
            Me.dtpEffDate.Value = dr("EffectiveDate")
            Me.txtAdvancedDuration.Text = IIf(IsDBNull(dr("AdvancedDuration")), 0, dr("AdvancedDuration"))
            Me.txtDealerAdvanceDuration.Text = IIf(IsDBNull(dr("DealerAdvancedDuration")), 0, dr("DealerAdvancedDuration"))
            ' Val of an empty or zero dealer duration is 0, so the advance duration is copied into
            ' it. For example, advance 3 with a DBNull dealer value ends as "3".
            If Val(Me.txtDealerAdvanceDuration.Text & "") = 0 Then Me.txtDealerAdvanceDuration.Text = Me.txtAdvancedDuration.Text
            ' Only a stored value equal to "1" checks the box. DBNull or any other value leaves it
            ' unchecked.
            Me.chkDifferentDealerAdvance.Checked = IIf(IsDBNull(dr("bAllowToSetDifferentDealerAdvance")), False, IIf(dr("bAllowToSetDifferentDealerAdvance") = "1", True, False))
            ' DBNull maps to 0, the NotSet reconciliation type.
            Me.cboReconciliationType.SelectedValue = IIf(IsDBNull(dr("ReconciliationTypeID")), 0, dr("ReconciliationTypeID"))
        End If
        ' An empty stored structure is seeded with five rows: four General rows and, as the fifth,
        ' an Accelerator row (type 5), all included in GP. These first five rows are fixed:
        ' SetGridDetails gives them no delete icon and CellClick ignores rows below index 5.
        If mdtElement.Rows.Count = 0 Then
            For i As Integer = 1 To 5
                dr2 = dt.NewRow()
                dr2("Name") = ""
                dr2("Commission") = 0
                dr2("PaymentDay") = 0
                dr2("bUsed") = 0
                dr2("bApplicableOnlyForContracts") = 0
                dr2("bPayableOnlySuppliedByServiceProvider") = 0
                dr2("bNonSaleStaffCommission") = 0
                dr2("NonSaleStaffCommissionMargin") = DBNull.Value

                dr2("DealerCommissionName") = ""
                dr2("DealerCommission") = 0
                dr2("DealerPaymentDay") = 0
                dr2("bUsedDealer") = 0

                dr2("Margin") = 0
                dr2("SubsidyMargin") = 0

                dr2("bAccelerator") = 0
                If i = 5 Then
                    dr2("ElementTypeID") = 5
                Else
                    dr2("ElementTypeID") = 1
                End If
                dr2("bIncludedToGP") = 1

                dt.Rows.Add(dr2)
            Next
        End If
        SetGridDetails()

    End Sub

    ''' <summary>
    ''' Copies the header controls and every grid row into mdt and mdtElement. It then either
    ''' attaches the IDs of the commission already stored for this date, or rebuilds everything as
    ''' new rows in a freshly listed dataset. Only the changed rows are submitted, followed by a
    ''' recalculation request, and any exception is rethrown to btnSelect_Click.
    ''' </summary>
    Private Sub Save()

        Try
            Dim i, cnt As Integer
            Dim dr As DataRow
            Dim dr2 As DataRow
            Dim ds, dsData As DataSet
            ' Row count taken before the loop. A non-zero count means each grid row updates the
            ' table row at the same index.
            cnt = Me.mdtElement.Rows.Count
            ' Uses the loaded header row when there is one. Otherwise a detached new row is filled
            ' and added after all fields are set.
            If Me.mdt.Rows.Count > 0 Then
                dr = Me.mdt.Rows(0)
            Else
                dr = Me.mdt.NewRow()

            End If

            dr("CountryID") = cSession.CountryID
            dr("SupplierID") = mSupplierID
            dr("ProductCategoryID") = mProductCategoryID
            ' Formatting and parsing the date back stores the effective date without its time
            ' part.
            dr("EffectiveDate") = CDate(Format(dtpEffDate.Value.Date, "dd/MMM/yyyy"))
            ' The total is the sum of Commission over grid rows 0 to 4 only, as computed by
            ' CalculateTotalCommssion.
            dr("TotalCommission") = CalculateTotalCommssion()
            dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
            dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            ' Written for distributors only. An unselected rule is stored as rule 1.
            If bDistributor Then dr("ProductCategoryCommissionRuleID") = IIf(Me.cmbRule.SelectedValue = Nothing, 1, Me.cmbRule.SelectedValue)
            dr("CustomerHandsetSubsidyRuleID") = Me.cmbHansetSubsidyRule.SelectedValue
            dr("bAllowToSetDifferentDealerAdvance") = IIf(Me.chkDifferentDealerAdvance.Checked, 1, 0)
            ' NotSet (0) is stored as DBNull rather than as 0.
            dr("ReconciliationTypeID") = IIf(Me.cboReconciliationType.SelectedValue = 0, DBNull.Value, Me.cboReconciliationType.SelectedValue)

            ' validateGrid has already rejected non-numeric text, so CInt here only sees numbers
            ' or an empty string, which is stored as DBNull.
            If ("" <> Me.txtAdvancedDuration.Text) Then
                dr("AdvancedDuration") = CInt(Me.txtAdvancedDuration.Text)
            Else
                dr("AdvancedDuration") = DBNull.Value
            End If

            If ("" <> Me.txtDealerAdvanceDuration.Text) Then
                dr("DealerAdvancedDuration") = CInt(Me.txtDealerAdvanceDuration.Text)
            Else
                dr("DealerAdvancedDuration") = DBNull.Value
            End If

            If dr.RowState = DataRowState.Detached Then Me.mdt.Rows.Add(dr)
            ' Grid row i is written into table row i, which relies on the view being unsorted.
            ' Every column is created NotSortable.
            For i = 0 To Me.mdtElement.Rows.Count - 1

                If cnt > 0 Then dr2 = Me.mdtElement.Rows(i) Else dr2 = Me.mdtElement.NewRow()
                dr2("Name") = Me.dgvResults("Name", i).Value
                ' Val of the value concatenated with "" turns an empty cell into 0 instead of
                ' raising an error.
                dr2("Commission") = Val(Me.dgvResults("Commission", i).Value & "")
                dr2("PaymentDay") = Val(Me.dgvResults("PaymentDay", i).Value & "")
                dr2("bUsed") = Me.dgvResults("bUsed", i).Value()
                dr2("bApplicableOnlyForContracts") = IIf(Me.dgvResults("bApplicableOnlyForContracts", i).Value Is DBNull.Value, 0, Me.dgvResults("bApplicableOnlyForContracts", i).Value)
                dr2("bPayableOnlySuppliedByServiceProvider") = IIf(Me.dgvResults("bPayableOnlySuppliedByServiceProvider", i).Value Is DBNull.Value, 0, Me.dgvResults("bPayableOnlySuppliedByServiceProvider", i).Value)

                dr2("bNonSaleStaffCommission") = IIf(Me.dgvResults("bNonSaleStaffCommission", i).Value Is DBNull.Value, 0, Me.dgvResults("bNonSaleStaffCommission", i).Value)
                dr2("NonSaleStaffCommissionMargin") = Me.dgvResults("NonSaleStaffCommissionMargin", i).Value
                ' A row without an element type is saved as General (1).
                dr2("ElementTypeID") = IIf(Me.dgvResults("ElementTypeID", i).Value Is DBNull.Value, 1, Me.dgvResults("ElementTypeID", i).Value)
                If bDistributor Then
                    dr2("DealerCommissionName") = Me.dgvResults("DealerCommissionName", i).Value
                    dr2("DealerCommission") = IIf(Me.dgvResults("DealerCommission", i).Value Is DBNull.Value, 0, Me.dgvResults("DealerCommission", i).Value)
                    dr2("DealerPaymentDay") = IIf(Me.dgvResults("DealerPaymentDay", i).Value Is DBNull.Value, 0, Me.dgvResults("DealerPaymentDay", i).Value)
                    dr2("bUsedDealer") = IIf(Me.dgvResults("bUsedDealer", i).Value Is DBNull.Value, 0, Me.dgvResults("bUsedDealer", i).Value)
                    dr2("Margin") = IIf(Me.dgvResults("Margin", i).Value Is DBNull.Value, 0, Me.dgvResults("Margin", i).Value)

                    ' For distributors the accelerator flag is derived from the element type: 1
                    ' for type 5 and 0 otherwise.
                    If dr2("ElementTypeID") = 5 Then
                        dr2("bAccelerator") = 1
                    Else
                        dr2("bAccelerator") = 0
                    End If
                End If
                dr2("SubsidyMargin") = IIf(Me.dgvResults("SubsidyMargin", i).Value Is DBNull.Value, 0, Me.dgvResults("SubsidyMargin", i).Value)
                dr2("bIncludedToGp") = Me.dgvResults("bIncludedToGp", i).Value
                If dr2.RowState = DataRowState.Detached Then Me.mdtElement.Rows.Add(dr2)
            Next

            ' Looks for a commission already stored for the same country, supplier, category and
            ' date. This decides between updating that record and inserting a new one.
            dsData = Common.oWS.ProductCategoryCommissionSearch(cSession.LogedInCountryID, mSupplierID, mProductCategoryID, dtpEffDate.Value.Date, cSession.DealerCode)

            ' Found: the header takes the stored ID, and the stored elements are fetched so their
            ' IDs can be handed out to the grid rows in order.
            If dsData.Tables("ProductCategoryCommissionSearch").Rows.Count > 0 Then
                dr("ProductCategoryCommissionID") = dsData.Tables("ProductCategoryCommissionSearch").Rows(0).Item("ProductCategoryCommissionID")
                Dim dsElementRmv As DataSet = Common.oWS.ProductCategoryCommissionElementList(dr("ProductCategoryCommissionID"), cSession.DealerCode)

                If dsElementRmv.Tables("tblProductCategoryCommissionElement").Rows.Count > 0 Then

                    Dim j As Integer = 0
                    Dim iExistingCount As Integer = dsElementRmv.Tables("tblProductCategoryCommissionElement").Rows.Count
                    Dim iElementCount As Integer = Me.mdtElement.Rows.Count
                    ' ToList takes a snapshot of the rows, and j counts them inside the lambda.
                    ' Rows beyond the stored count get a DBNull element ID and are therefore
                    ' treated as new elements.
                    Me.mdtElement.AsEnumerable().ToList().ForEach(Sub(x)
                                                                      x("ProductCategoryCommissionID") = dr("ProductCategoryCommissionID")
                                                                      If j < iExistingCount Then
                                                                          x("ProductCategoryCommissionElementID") = dsElementRmv.Tables("tblProductCategoryCommissionElement").Rows(j).Item("ProductCategoryCommissionElementID")
                                                                      Else
                                                                          x("ProductCategoryCommissionElementID") = DBNull.Value

                                                                      End If
                                                                      j = j + 1
                                                                      ' Flags the shrink case. With 7 stored elements and
                                                                      ' 5 rows, the fifth row, where j reaches 5, gets
                                                                      ' bLastElement True. With 5 stored and 7 rows
                                                                      ' nothing is flagged, and rows 6 and 7 get DBNull
                                                                      ' IDs.
                                                                      If iExistingCount > iElementCount AndAlso j = iElementCount Then
                                                                          x("bLastElement") = True
                                                                      End If
                                                                  End Sub)
                End If

            Else
                ' Not found: a list for 1/1/1800 provides empty tables with the right schema. The
                ' header and elements are copied into them as Added rows, so the submitted changes
                ' are all inserts.
                Dim ds1 As DataSet = Common.oWS.ProductCategoryCommissionList(cSession.LogedInCountryID, mSupplierID, mProductCategoryID, #1/1/1800#, cSession.DealerCode)
                Dim dtcom As DataTable
                Dim drNegative As DataRow

                dtcom = ds1.Tables("tblProductCategoryCommission")
                drNegative = dtcom.NewRow()
                drNegative("CountryID") = dr("CountryID")
                drNegative("SupplierID") = dr("SupplierID")
                drNegative("ProductCategoryID") = dr("ProductCategoryID")
                drNegative("EffectiveDate") = dr("EffectiveDate")
                ' DBNull fields are replaced with 0 or False here, so the inserted rows carry no
                ' nulls in these columns.
                drNegative("TotalCommission") = IIf(dr("TotalCommission") Is DBNull.Value, 0, dr("TotalCommission"))
                drNegative("CreatedEmployeeID") = dr("CreatedEmployeeID")
                drNegative("ReconciliationTypeID") = IIf(Me.cboReconciliationType.SelectedValue = 0, DBNull.Value, Me.cboReconciliationType.SelectedValue)
                If bDistributor Then drNegative("ProductCategoryCommissionRuleID") = dr("ProductCategoryCommissionRuleID")
                drNegative("CustomerHandsetSubsidyRuleID") = dr("CustomerHandsetSubsidyRuleID")
                drNegative("bAllowToSetDifferentDealerAdvance") = IIf(Me.chkDifferentDealerAdvance.Checked, 1, 0)
                drNegative("AdvancedDuration") = dr("AdvancedDuration")
                drNegative("DealerAdvancedDuration") = dr("DealerAdvancedDuration")

                dtcom.Rows.Add(drNegative)
                Dim dtElement As DataTable = ds1.Tables("tblProductCategoryCommissionElement")
                Dim drElement As DataRow
                Dim a As Integer = 0
                For Each drx As DataRow In Me.mdtElement.Rows
                    drElement = dtElement.NewRow()
                    drElement("Name") = drx("Name")
                    drElement("Commission") = IIf(drx("Commission") Is DBNull.Value, 0, drx("Commission"))
                    drElement("PaymentDay") = IIf(drx("PaymentDay") Is DBNull.Value, 0, drx("PaymentDay"))
                    drElement("bUsed") = IIf(drx("bUsed") Is DBNull.Value, False, drx("bUsed"))
                    drElement("bApplicableOnlyForContracts") = IIf(drx("bApplicableOnlyForContracts") Is DBNull.Value, False, drx("bApplicableOnlyForContracts"))
                    drElement("bPayableOnlySuppliedByServiceProvider") = IIf(drx("bPayableOnlySuppliedByServiceProvider") Is DBNull.Value, False, drx("bPayableOnlySuppliedByServiceProvider"))
                    drElement("bNonSaleStaffCommission") = IIf(drx("bNonSaleStaffCommission") Is DBNull.Value, False, drx("bNonSaleStaffCommission"))
                    drElement("NonSaleStaffCommissionMargin") = drx("NonSaleStaffCommissionMargin")
                    drElement("ElementTypeID") = IIf(drx("ElementTypeID") Is DBNull.Value, 1, drx("ElementTypeID"))
                    If bDistributor Then
                        drElement("DealerCommissionName") = drx("DealerCommissionName")
                        drElement("DealerCommission") = IIf(drx("DealerCommission") Is DBNull.Value, 0, drx("DealerCommission"))
                        drElement("DealerPaymentDay") = IIf(drx("DealerPaymentDay") Is DBNull.Value, 0, drx("DealerPaymentDay"))
                        drElement("bUsedDealer") = IIf(drx("bUsedDealer") Is DBNull.Value, 0, drx("bUsedDealer"))
                        drElement("Margin") = IIf(drx("Margin") Is DBNull.Value, 0, drx("Margin"))
                        ' The accelerator flag is set only for distributor rows of type 5. Other
                        ' rows keep the column default of the new row.
                        If drElement("ElementTypeID") = 5 Then drElement("bAccelerator") = 1
                    End If

                    drElement("SubsidyMargin") = IIf(drx("SubsidyMargin") Is DBNull.Value, 0, drx("SubsidyMargin"))
                    drElement("bIncludedToGp") = IIf(drx("bIncludedToGp") Is DBNull.Value, False, drx("bIncludedToGp"))
                    dtElement.Rows.Add(drElement)
                Next
                ' From here mds refers to the new dataset, so GetChanges below collects only its
                ' Added rows.
                mds = ds1
            End If
            ' GetChanges returns only added, modified or deleted rows, and returns Nothing when
            ' there are none.
            ds = Me.mds.GetChanges()
            Common.oWS.ProductCategoryCommissionSave(ds, cSession.DealerCode)
            ' After the save, the commission calculation is requested for this supplier, country,
            ' category and effective date.
            Common.oWS.CallConnectionCommissionCalculation(ProvisionLogicEnum.CommissionCalculator, mSupplierID, cSession.LogedInCountryID, mProductCategoryID, 0, 0, 0, dtpEffDate.Value, cSession.DealerCode)
        Catch ex As Exception
            ' Rethrows with the original stack, so btnSelect_Click reports the failure and does
            ' not show the success message.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Sums Commission over the first five grid rows only, so rows added with
    ''' btnAddNewElement_Click never count. For example, values 10, 5, empty, 2.5 and 0, plus an
    ''' added row of 100, give 17.5.
    ''' </summary>
    Private Function CalculateTotalCommssion() As Double
        Dim TotalComm As Double
        For i As Integer = 0 To 4
            If Me.dgvResults.RowCount > i Then
                TotalComm += Val(Me.dgvResults("Commission", i).Value & "")
            End If

        Next

        Return TotalComm

    End Function

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure with a message. Along the way it can
    ''' change data: it clears an invalid duration, copies the advance duration into an empty dealer
    ''' duration, and rewrites payment days when the user accepts a correction. Any exception is
    ''' shown and the result is False.
    ''' </summary>
    Private Function validateGrid() As Boolean
        Try
            Dim iReconciliationType As Integer
            Dim i, j As Integer
            For i = 0 To Me.dgvResults.RowCount - 1
                ' A used row must have a name. Unused rows may stay blank.
                If Me.dgvResults("bUsed", i).Value = True And Me.dgvResults("Name", i).Value & "" = "" Then
                    MessageBox.Show("Please add element names for selected elements.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            Next


            ' Duplicate names are checked across all rows, used or not, comparing trimmed
            ' upper-case text. For example, "Bonus " and "bonus" clash, while blank names are
            ' skipped.
            For i = 0 To Me.dgvResults.RowCount - 1
                If Me.dgvResults("Name", i).Value.ToString.Trim <> "" Then
                    For j = 0 To Me.dgvResults.RowCount - 1
                        If j <> i Then
                            If (Me.dgvResults("Name", i).Value.ToString.ToUpper.Trim & "") = Me.dgvResults("Name", j).Value.ToString.ToUpper.Trim & "" Then
                                MessageBox.Show("'" & Me.dgvResults("Name", j).Value & "'" & " duplicate in names.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If

                        End If

                    Next
                End If
            Next
            ' Non-numeric, non-empty text is rejected and cleared, so the user re-enters it. Empty
            ' text passes and is saved as DBNull.
            If Not IsNumeric(txtAdvancedDuration.Text) And txtAdvancedDuration.Text <> "" Then
                MessageBox.Show("Please enter a numeric value for 'Advanced Duration'.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtAdvancedDuration.Text = ""
                Return False

            End If
            If Not IsNumeric(txtDealerAdvanceDuration.Text) And txtDealerAdvanceDuration.Text <> "" Then
                MessageBox.Show("Please enter a numeric value for 'Dealer Advanced Duration'.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                txtDealerAdvanceDuration.Text = ""
                Return False

            End If

            ' The reconciliation type is read once and used by every check below, including the
            ' per-row checks.
            iReconciliationType = CInt(Me.cboReconciliationType.SelectedValue)
            ' This applies only while the rule combo is visible for a distributor under
            ' Reconciliation. The advance duration may not exceed the dealer duration, so 6
            ' against 3 is rejected.
            If Me.cmbRule.Visible And iReconciliationType = ReconciliationType.Reconciliation And Me.bDistributor And txtDealerAdvanceDuration.Text <> "" Then
                If Val(Me.txtAdvancedDuration.Text & "") > Val(Me.txtDealerAdvanceDuration.Text & "") Then
                    MessageBox.Show("'Advanced Duration' exceed the 'Dealer Advanced Duration'.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If


            End If

            ' For distributors with the rule combo visible, any reconciliation type other than
            ' NotSet requires rule "3", the rule that makes the margin a percentage.
            If iReconciliationType <> ReconciliationType.NotSet And bDistributor Then

                If Me.cmbRule.Visible And Me.cmbRule.SelectedValue <> "3" Then
                    MessageBox.Show("Only percentage margin can be used with the selected reconciliation type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Return False
                End If
            End If

            ' An empty dealer duration inherits the advance duration before the per-row checks use
            ' it.
            If txtAdvancedDuration.Text <> "" And txtDealerAdvanceDuration.Text = "" Then
                Me.txtDealerAdvanceDuration.Text = txtAdvancedDuration.Text
            End If

            ' Set when a used reconciliation payment row passes its checks. Clawback with a
            ' different dealer advance requires at least one such row.
            Dim bIsReconciliationExist As Boolean = False
            For i = 0 To Me.dgvResults.RowCount - 1

                ' A DBNull bUsed counts as unused, and unused rows skip every type-specific check.
                If IIf(Me.dgvResults("bUsed", i).Value Is DBNull.Value, False, Me.dgvResults("bUsed", i).Value) = True Then


                    Dim iTemp As Integer = IIf(Me.dgvResults("ElementTypeID", i).Value Is DBNull.Value, 1, Me.dgvResults("ElementTypeID", i).Value)
                    Select Case iTemp

                        ' Under Reconciliation or Setoff a distributor's monthly payment day must
                        ' equal the advance duration times 30. With duration 3 the day must be 90:
                        ' answering Yes writes 90 and continues, No fails the validation.
                        Case ElemenetType.MonthlyPayment
                            If iReconciliationType = ReconciliationType.Reconciliation Or iReconciliationType = ReconciliationType.Setoff Then

                                If bDistributor AndAlso Val(Me.txtAdvancedDuration.Text & "") <> 0 AndAlso Val(Me.dgvResults("PaymentDay", i).Value & "") <> (Val(Me.txtAdvancedDuration.Text & "") * 30) Then
                                    Dim mbloption As Boolean
                                    mbloption = (MessageBox.Show("Invalid payment days entered for 'monthly payment'." & "Do you want to correct it ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes)
                                    If mbloption Then
                                        Me.dgvResults("PaymentDay", i).Value = (Val(Me.txtAdvancedDuration.Text & "") * 30)
                                    Else
                                        Return False
                                    End If

                                End If
                                ' Same rule for the dealer payment day against the dealer
                                ' duration, applied only while the rule combo is visible.
                                If Me.cmbRule.Visible And bDistributor AndAlso Val(Me.txtDealerAdvanceDuration.Text & "") <> 0 AndAlso Val(Me.dgvResults("DealerPaymentDay", i).Value & "") <> (Val(Me.txtDealerAdvanceDuration.Text & "") * 30) Then
                                    Dim mbloption As Boolean
                                    mbloption = (MessageBox.Show("Invalid dealer payment days entered for 'monthly payment'." & "Do you want to correct it ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes)
                                    If mbloption Then
                                        Me.dgvResults("DealerPaymentDay", i).Value = (Val(Me.txtDealerAdvanceDuration.Text & "") * 30)
                                    Else
                                        Return False
                                    End If

                                End If
                            End If
                        ' An advanced payment needs a reconciliation type. A zero advance duration
                        ' is accepted only with Reconciliation.
                        Case ElemenetType.AdvancedPayment
                            If iReconciliationType = ReconciliationType.NotSet Then
                                MessageBox.Show("Please select advance adjustment type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                            If Val(Me.txtAdvancedDuration.Text & "") = 0 And iReconciliationType <> ReconciliationType.Reconciliation Then
                                MessageBox.Show("'Advanced Duration' cannot be zero with 'Advanced payment", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                        ' A reconciliation payment is allowed only with Reconciliation, or with
                        ' Clawback when the different dealer advance box is checked.
                        Case ElemenetType.ReconciliationPayment
                            If iReconciliationType = ReconciliationType.NotSet Then
                                MessageBox.Show("Please select advance adjustment type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                            If Not (iReconciliationType = ReconciliationType.Reconciliation Or (iReconciliationType = ReconciliationType.Clawback And Me.chkDifferentDealerAdvance.Checked)) Then
                                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Invalid options selected for reconciliation payment type", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                            ' Under Clawback with a different dealer advance, the dealer day must
                            ' be 0 or the dealer duration times 30. With duration 4, a day of 120
                            ' or 0 passes and 90 fails.
                            If iReconciliationType = ReconciliationType.Clawback And Me.chkDifferentDealerAdvance.Checked AndAlso (IIf(Not IsNumeric(Me.txtDealerAdvanceDuration.Text), 0, Integer.Parse(Me.txtDealerAdvanceDuration.Text)) * 30) <> IIf(Not IsNumeric(Me.dgvResults("DealerPaymentDay", i).Value), 0, Integer.Parse(Me.dgvResults("DealerPaymentDay", i).Value)) AndAlso IIf(Not IsNumeric(Me.dgvResults("DealerPaymentDay", i).Value), 0, Integer.Parse(Me.dgvResults("DealerPaymentDay", i).Value)) <> 0 Then
                                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Invalid dealer payment day specified for reconciliation payment type", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If

                            ' In the same configuration the network payment day of a
                            ' reconciliation payment must be 0. SetGridValues writes exactly these
                            ' values.
                            If (iReconciliationType = ReconciliationType.Clawback And Me.chkDifferentDealerAdvance.Checked AndAlso IIf(Not IsNumeric(Me.dgvResults("PaymentDay", i).Value), 0, Integer.Parse(Me.dgvResults("PaymentDay", i).Value)) <> 0) Then
                                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Network payment day for reconciliation payments must be zero for given selection", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                            bIsReconciliationExist = True

                        ' An advance clawback needs the Clawback type. With a different dealer
                        ' advance, its used-dealer box must also be unchecked.
                        Case ElemenetType.AdvanceClawback
                            If iReconciliationType = ReconciliationType.NotSet Then
                                MessageBox.Show("Please select advance adjustment type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                            If iReconciliationType <> ReconciliationType.Clawback Then
                                MessageBox.Show("Advanced Clawback element can be used only with clawback.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If
                            If iReconciliationType = ReconciliationType.Clawback AndAlso chkDifferentDealerAdvance.Checked = True AndAlso Me.dgvResults("bUsedDealer", i).Value = True Then
                                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Invalid checking of used dealer for advance clawback", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                                Return False
                            End If

                    End Select
                End If

            Next
            ' Checked after all rows: Clawback with a different dealer advance fails unless at
            ' least one used reconciliation payment row exists.
            If iReconciliationType = ReconciliationType.Clawback AndAlso chkDifferentDealerAdvance.Checked = True AndAlso bIsReconciliationExist = False Then
                MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Reconciliation payment type is mandatory for current configuration", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return False
            End If
            Return True


        Catch ex As Exception
            validateGrid = False
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

#End Region

#Region "Events"


    ''' <summary>
    ''' The order of these calls matters. Element types must exist before the combo column is built,
    ''' the columns must exist before FillLookUps (which needs bDistributor), and the combos must be
    ''' bound before ListSchedule assigns their values. The stored total is then replaced with one
    ''' computed from the grid.
    ''' </summary>
    Private Sub frmCategoryCommission_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Lets the first dtpEffDate_ValueChanged after loading force one column rebuild.
        bFromLoadingForm = True
        LoadElementType()
        CreateGridColumnStyle()
        FillLookUps()
        ListSchedule()
        ' The "#.00" format has no integer digit, so a zero total shows as ".00" and 12.5 shows as
        ' "12.50".
        txtTotalCommission.Text = Format(CalculateTotalCommssion(), "#.00")
        ValidateEdit()
        mCommon.GridStylingSetEditableColor(dgvResults)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Checks the header first, then validateGrid, and only then saves, confirms, closes and marks
    ''' the owner's commission as changed. Any exception, including a failed save, is shown in full
    ''' with its stack trace.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try

            ' A visible rule combo must have a selection for distributors, and the subsidy rule
            ' must have one while both combos are visible.
            If Me.cmbRule.Visible And Me.bDistributor And Me.cmbRule.Text = "" Then
                MessageBox.Show("Please Select Rule", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If Me.cmbRule.Visible And Me.cmbHansetSubsidyRule.Visible And Me.cmbHansetSubsidyRule.Text = "" Then
                MessageBox.Show("Please Select Handset Subsidy Rule", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' Writing "0" here means the empty-field copy from the advance duration in
            ' validateGrid no longer applies.
            If Me.txtDealerAdvanceDuration.Text = "" Then
                Me.txtDealerAdvanceDuration.Text = 0
            End If

            If Me.cmbRule.Visible And Me.bDistributor Then
                If Me.cboReconciliationType.SelectedValue = ReconciliationType.Clawback Then
                    ' Under Clawback with a different dealer advance, the dealer duration may not
                    ' be less than the advance duration. For example, advance 6 with dealer 3
                    ' stops the save, and non-numeric text counts as 0.
                    If Me.chkDifferentDealerAdvance.Checked AndAlso (If(IsNumeric(Me.txtAdvancedDuration.Text), Integer.Parse(Me.txtAdvancedDuration.Text), 0) > If(IsNumeric(Me.txtDealerAdvanceDuration.Text), Integer.Parse(Me.txtDealerAdvanceDuration.Text), 0)) Then
                        MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Dealer advance duration should be greater than or equal to advance duration", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit Sub
                    End If
                End If
            End If

            If validateGrid() = True Then
                Save()
                mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
                Me.Close()

                ' The cast requires CalritroOwner to be a frmProductPrice. Otherwise the exception
                ' is shown after the save has already completed.
                CType(CalritroOwner, frmProductPrice).CommissionChange = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Cancels the start of an edit for cells whose row state does not allow one. Dealer-used and
    ''' non-sale-staff fields need bUsed checked, Accelerator rows keep both margins locked, and the
    ''' non-sale-staff margin is locked while its flag is checked.
    ''' </summary>
    Private Sub dgvResults_CellBeginEdit(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellCancelEventArgs) Handles dgvResults.CellBeginEdit
        Dim sColumnName As String = dgvResults.Columns(e.ColumnIndex).Name
        If sColumnName = "bUsedDealer" Then
            ' A DBNull bUsed gives an empty string from ToString, so it is treated as unchecked.
            If IIf(Me.dgvResults("bUsed", e.RowIndex).Value.ToString = "", False, Me.dgvResults("bUsed", e.RowIndex).Value) = False Then
                e.Cancel = True
            End If
        ElseIf sColumnName = "Margin" Then
            ' The element type is read from the current row rather than from e.RowIndex. Type 5
            ' rows cannot edit Margin.
            If Me.dgvResults("ElementTypeID", dgvResults.CurrentRow.Index).Value = 5 Then
                e.Cancel = True
            End If
        ElseIf sColumnName = "SubsidyMargin" Then
            If Me.dgvResults("ElementTypeID", dgvResults.CurrentRow.Index).Value = 5 Then
                e.Cancel = True
            End If

        ElseIf sColumnName = "bNonSaleStaffCommission" Then
            If IIf(Me.dgvResults("bUsed", e.RowIndex).Value.ToString = "", False, Me.dgvResults("bUsed", e.RowIndex).Value) = False Then
                e.Cancel = True

            End If
        ElseIf sColumnName = "NonSaleStaffCommissionMargin" Then
            If IIf(Me.dgvResults("bUsed", e.RowIndex).Value.ToString = "", False, Me.dgvResults("bUsed", e.RowIndex).Value) = False Then
                e.Cancel = True
                Exit Sub
            End If

            ' The margin stays locked while bNonSaleStaffCommission is checked. CellEndEdit clears
            ' the margin when the flag is set.
            If IIf(Me.dgvResults("bNonSaleStaffCommission", e.RowIndex).Value Is DBNull.Value, False, Me.dgvResults("bNonSaleStaffCommission", e.RowIndex).Value) = True Then
                e.Cancel = True
            End If

        End If
    End Sub

    ''' <summary>
    ''' Runs after an edit commits. It keeps the total current, mirrors payment days under Setoff,
    ''' clears dealer use when a row is unchecked, locks the non-sale-staff margin when its flag is
    ''' set, and zeroes margins for Accelerator rows.
    ''' </summary>
    Private Sub dgvResults_CellEndEdit(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResults.CellEndEdit
        Try
            Dim sColumnName As String = dgvResults.Columns(e.ColumnIndex).Name
            If sColumnName = "Commission" OrElse sColumnName = "PaymentDay" OrElse sColumnName = "DealerPaymentDay" Then
                If dgvResults.Columns(e.ColumnIndex).Name = "Commission" Then
                    Me.txtTotalCommission.Text = Format(CalculateTotalCommssion(), "#.00")
                End If
                ' Under Setoff the network and dealer payment days of the current row are kept
                ' equal. A network edit is copied to the dealer day only for distributors, while a
                ' dealer edit is always copied back.
                Dim iTemp As Integer = CInt(cboReconciliationType.SelectedValue)
                If iTemp = ReconciliationType.Setoff Then
                    If dgvResults.Columns(e.ColumnIndex).Name = "PaymentDay" AndAlso bDistributor Then
                        dgvResults.CurrentRow.Cells("DealerPaymentDay").Value = dgvResults.CurrentRow.Cells(e.ColumnIndex).Value
                    ElseIf dgvResults.Columns(e.ColumnIndex).Name = "DealerPaymentDay" Then
                        dgvResults.CurrentRow.Cells("PaymentDay").Value = dgvResults.CurrentRow.Cells(e.ColumnIndex).Value
                    End If
                End If

            ElseIf sColumnName = "bUsed" Then
                ' Unchecking bUsed recomputes the total and, for distributors, also clears the
                ' row's used-dealer flag.
                If Me.dgvResults("bUsed", e.RowIndex).Value = 0 Then
                    Me.txtTotalCommission.Text = Format(CalculateTotalCommssion(), "#.00")
                    If bDistributor Then dgvResults("bUsedDealer", e.RowIndex).Value = 0

                End If
            ElseIf sColumnName = "bNonSaleStaffCommission" Then

                ' Checking the flag empties the margin and makes that cell read-only. Unchecking
                ' makes the cell editable again but leaves it empty.
                If IIf(Me.dgvResults("bNonSaleStaffCommission", e.RowIndex).Value Is DBNull.Value, False, Me.dgvResults("bNonSaleStaffCommission", e.RowIndex).Value) = True Then
                    Me.dgvResults("NonSaleStaffCommissionMargin", e.RowIndex).Value = DBNull.Value
                    Me.dgvResults("NonSaleStaffCommissionMargin", e.RowIndex).ReadOnly = True
                Else
                    Me.dgvResults("NonSaleStaffCommissionMargin", e.RowIndex).ReadOnly = False

                End If
            ElseIf sColumnName = "ElementTypeID" Then
                ' Switching a row to Accelerator (5) writes ".00" into both margins and sets
                ' bAccelerator for distributors. Any other type clears bAccelerator.
                If IIf(Me.dgvResults("ElementTypeID", e.RowIndex).Value Is DBNull.Value, 1, Me.dgvResults("ElementTypeID", e.RowIndex).Value) = 5 Then
                    Me.dgvResults("Margin", e.RowIndex).Value = Format(0, "#.00")
                    Me.dgvResults("SubsidyMargin", e.RowIndex).Value = Format(0, "#.00")
                    If bDistributor Then dgvResults("bAccelerator", e.RowIndex).Value = 1

                Else
                    If bDistributor Then dgvResults("bAccelerator", e.RowIndex).Value = 0
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clicks on headers (index -1) are ignored.
    ''' </summary>
    Private Sub dgvResults_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) Handles dgvResults.CellMouseClick
        If e.ColumnIndex = -1 Then Exit Sub
        If e.RowIndex = -1 Then Exit Sub
        Dim sColumnName As String = dgvResults.Columns(e.ColumnIndex).Name
        ' Clicking any bAccelerator cell first clears the flag on rows 0 to 4, which assumes the
        ' five fixed rows are present.
        If sColumnName = "bAccelerator" Then
            For i As Integer = 0 To 4
                dgvResults("bAccelerator", i).Value = 0
            Next
        End If
        ' In the distributor layout, cell 15 is ElementTypeID and cell 17 is
        ' bPayDealerRegardlessofReceived. For an AdvancedPayment row (3), the pay-regardless cell
        ' is read-only under Clawback with a different dealer advance, and editable in every other
        ' case.
        If bDistributor And dgvResults.ColumnCount > 1 Then

            Dim ms As Boolean = IIf((Me.chkDifferentDealerAdvance.Checked And Me.cboReconciliationType.SelectedValue = ReconciliationType.Clawback), True, False)
            If Me.dgvResults.Rows(e.RowIndex).Cells(15).Value = 3 AndAlso ms Then
                Me.dgvResults.Rows(e.RowIndex).Cells(17).ReadOnly = True
            ElseIf Me.dgvResults.Rows(e.RowIndex).Cells(15).Value = 3 AndAlso Not ms Then
                Me.dgvResults.Rows(e.RowIndex).Cells(17).ReadOnly = False
            End If
        End If

    End Sub

    ''' <summary>
    ''' Validates a cell's typed text before it is committed, and setting e.Cancel keeps the user in
    ''' the cell. Besides the per-column checks, it ends with a distributor pass that resets which
    ''' pay-regardless cells are editable, after any validated cell.
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Try
            Dim sColumnName As String = dgvResults.Columns(e.ColumnIndex).Name
            Dim newDate As Decimal
            ' Amounts and days must be non-negative. Text that does not parse is still accepted
            ' when replacing the currency symbol with "0" leaves a number, so "$12" becomes "012"
            ' and passes.
            If sColumnName = "Commission" OrElse sColumnName = "PaymentDay" OrElse sColumnName = "DealerCommission" OrElse sColumnName = "DealerPaymentDay" Then
                If e.FormattedValue.ToString() <> "" Then
                    If Decimal.TryParse(e.FormattedValue.ToString(), newDate) Then
                        If newDate < 0 Then
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = " Invalid Format "
                            MessageBox.Show("Invalid Value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                        Else
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = ""
                        End If
                    Else
                        If Not IsNumeric(Replace(e.FormattedValue.ToString(), cSession.CurrencySymbol, "0")) Then
                            e.Cancel = True
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = "Invalid Format "
                            MessageBox.Show("Invalid Value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = ""
                        End If
                    End If
                End If

            ElseIf sColumnName = "Margin" Then
                Dim strValue As String = ""
                Dim tMargin As Double = 0

                ' The currency symbol is stripped before parsing. Only a non-zero entry triggers
                ' the sum of the other margins among rows 0 to 4.
                strValue = e.FormattedValue.ToString().Replace(cSession.CurrencySymbol, "")
                If Decimal.TryParse(strValue, newDate) Then
                    If newDate <> 0 Then
                        For i As Integer = 0 To 4
                            If e.RowIndex <> i Then
                                tMargin = tMargin + Val(Me.dgvResults("Margin", i).Value & "")
                            End If
                        Next

                    End If
                End If

                ' When other rows already carry margins, the user is asked to clear them unless
                ' setting 40 holds True. For example, with row 1 at 5 and 3 typed into row 2, Yes
                ' zeroes row 1, while No zeroes row 2 and cancels.
                If Not (tMargin = 0) Then
                    Dim dr1 As DataRow() = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 40")
                    If IIf(IsDBNull(dr1(0)("Value")), False, dr1(0)("Value")) = False Then
                        Dim objResp As DialogResult = MessageBox.Show("Margins have already been defined. Do you wish to clear those ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If objResp = Windows.Forms.DialogResult.Yes Then
                            For i As Integer = 0 To 4
                                If e.RowIndex <> i Then
                                    Me.dgvResults("Margin", i).Value = 0
                                End If
                            Next

                        Else
                            Me.dgvResults("Margin", e.RowIndex).Value = 0
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If

                ' An accelerator row may hold only a zero margin. Negative values and positive
                ' values are both rejected with their own message.
                If IIf(Me.dgvResults("bAccelerator", e.RowIndex).Value Is DBNull.Value, False, Me.dgvResults("bAccelerator", e.RowIndex).Value) = True Then
                    If Decimal.TryParse(e.FormattedValue.ToString(), newDate) Then
                        If newDate < 0 Then
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = " Invalid Format "
                            MessageBox.Show("Invalid Value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                            e.Cancel = True
                        Else
                            If newDate > 0 Then
                                Me.dgvResults.Rows(e.RowIndex).ErrorText = " Unable To set Margin For Accelerator Item "
                                MessageBox.Show("Unable To set Margin For Accelerator Item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                e.Cancel = True
                            Else
                                Me.dgvResults.Rows(e.RowIndex).ErrorText = ""
                            End If

                        End If
                    Else
                        If Not IsNumeric(Replace(e.FormattedValue.ToString(), cSession.CurrencySymbol, "0")) Then
                            e.Cancel = True
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = "Invalid Format "
                            MessageBox.Show("Invalid Value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = ""
                        End If
                    End If
                End If

            ElseIf sColumnName = "SubsidyMargin" Then
                ' Same single-row rule and setting 40 prompt as Margin, applied to the handset
                ' subsidy margin.
                Dim strValue As String = ""
                Dim tSubsidyMargin As Double = 0

                strValue = e.FormattedValue.ToString().Replace(cSession.CurrencySymbol, "")
                If Decimal.TryParse(strValue, newDate) Then
                    If newDate <> 0 Then
                        For i As Integer = 0 To 4
                            If e.RowIndex <> i Then
                                tSubsidyMargin = tSubsidyMargin + Val(Me.dgvResults("SubsidyMargin", i).Value & "")
                            End If
                        Next

                    End If
                End If

                If Not (tSubsidyMargin = 0) Then
                    Dim dr1 As DataRow() = cSession.SystemSettings.Tables(0).Select("SystemSettingID = 40")
                    If IIf(IsDBNull(dr1(0)("Value")), False, dr1(0)("Value")) = False Then
                        Dim objResp As DialogResult = MessageBox.Show("Handset subsidy margins have already been defined. Do you wish to clear those ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If objResp = Windows.Forms.DialogResult.Yes Then
                            For i As Integer = 0 To 4
                                If e.RowIndex <> i Then
                                    Me.dgvResults("SubsidyMargin", i).Value = 0

                                End If
                            Next

                        Else
                            Me.dgvResults("SubsidyMargin", e.RowIndex).Value = 0
                            e.Cancel = True
                            Exit Sub
                        End If
                    End If
                End If
                ' The accelerator zero-margin check for SubsidyMargin applies only for
                ' distributors, because only their layout has bAccelerator.
                If bDistributor Then
                    If IIf(Me.dgvResults("bAccelerator", e.RowIndex).Value Is DBNull.Value, False, Me.dgvResults("bAccelerator", e.RowIndex).Value) = True Then
                        If Decimal.TryParse(e.FormattedValue.ToString(), newDate) Then
                            If newDate < 0 Then
                                Me.dgvResults.Rows(e.RowIndex).ErrorText = " Invalid Format "
                                MessageBox.Show("Invalid Value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                e.Cancel = True
                            Else
                                If newDate > 0 Then
                                    Me.dgvResults.Rows(e.RowIndex).ErrorText = " Unable To set Margin For Accelerator Item "
                                    MessageBox.Show("Unable To set Margin For Accelerator Item", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                                    e.Cancel = True
                                Else
                                    Me.dgvResults.Rows(e.RowIndex).ErrorText = ""
                                End If

                            End If
                        Else
                            If Not IsNumeric(Replace(e.FormattedValue.ToString(), cSession.CurrencySymbol, "0")) Then
                                e.Cancel = True
                                Me.dgvResults.Rows(e.RowIndex).ErrorText = "Invalid Format "
                                MessageBox.Show("Invalid Value", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Else
                                Me.dgvResults.Rows(e.RowIndex).ErrorText = ""
                            End If

                        End If

                    End If
                End If

            ElseIf sColumnName = "bAccelerator" Then
                ' Checking an accelerator row clears the flag on the other rows among 0 to 4, so
                ' only one of those rows is flagged.
                If IIf(e.FormattedValue.ToString() = "", False, e.FormattedValue) = True Then
                    For i As Integer = 0 To 4
                        If e.RowIndex <> i Then
                            Me.dgvResults("bAccelerator", i).Value = 0

                        End If
                    Next

                End If
                ' If the row's Margin is non-zero, the user must clear it or stay in the cell. A
                ' zero Margin exits here, so the SubsidyMargin check and the read-only pass below
                ' run only when Margin is non-zero or unparsable.
                If Decimal.TryParse(Me.dgvResults("Margin", e.RowIndex).Value, newDate) Then
                    If Not newDate = 0 Then
                        Dim strval As DialogResult = MessageBox.Show("Selected Accelerator with Margin. Do you want to Clear ", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If strval = Windows.Forms.DialogResult.Yes Then
                            Me.dgvResults("Margin", e.RowIndex).Value = 0
                        Else
                            e.Cancel = True
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = "Accelerator with Margin "
                            MessageBox.Show("Accelerator with Margin", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End If

                    Else
                        Exit Sub

                    End If

                End If

                If Decimal.TryParse(Me.dgvResults("SubsidyMargin", e.RowIndex).Value, newDate) Then
                    If Not newDate = 0 Then
                        Dim strval As DialogResult = MessageBox.Show("Selected Accelerator with Handset Subsidy Margin. Do you want to Clear ", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                        If strval = Windows.Forms.DialogResult.Yes Then
                            Me.dgvResults("SubsidyMargin", e.RowIndex).Value = 0
                        Else
                            e.Cancel = True
                            Me.dgvResults.Rows(e.RowIndex).ErrorText = "Accelerator with Handset Subsidy Margin "
                            MessageBox.Show("Accelerator with Handset Subsidy Margin", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        End If

                    Else
                        Exit Sub
                    End If

                End If


            End If

            ' Cell 15 is ElementTypeID and cell 17 is bPayDealerRegardlessofReceived in the
            ' distributor layout. Pay-regardless stays editable only on General (1) and
            ' AdvancedPayment (3) rows, so a type 4 row becomes read-only.
            If bDistributor And dgvResults.ColumnCount > 1 Then

                For Each row As DataGridViewRow In Me.dgvResults.Rows
                    If row.Cells(15).Value = 1 Then
                        row.Cells(17).ReadOnly = False
                    ElseIf row.Cells(15).Value = 3 Then
                        row.Cells(17).ReadOnly = False
                    Else
                        row.Cells(17).ReadOnly = True
                    End If
                Next
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Records the new rule as the previous one before anything else, so a revert can fall back to
    ''' it. The handler leaves early for non-distributors, while the grid has no columns or rows,
    ''' and during a history reload. Otherwise it settles margins and rebuilds the columns, since
    ''' the Margin heading and format depend on the rule.
    ''' </summary>
    Private Sub cmbRule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbRule.SelectedIndexChanged
        Try
            Dim prevRule As Object = mPreviousRuleID
            mPreviousRuleID = Me.cmbRule.SelectedValue
            ' With nothing recorded yet, a declined prompt reverts to rule 2.
            If prevRule Is Nothing Then prevRule = 2
            If Not bDistributor Then Exit Sub
            If dgvResults.Columns.Count = 0 Then Exit Sub
            If dgvResults.Rows.Count = 0 Then Exit Sub
            If mbHistory Then Exit Sub
            If Me.cmbRule.SelectedValue <> 1 Then
                Me.dgvResults.Columns("Margin").ReadOnly = False

            Else
                ' Switching to rule 1 with margins set among rows 0 to 4 asks to zero them. For
                ' example, margins 0, 4, 0, 0, 0 sum to 4 and trigger the prompt.
                Dim retMargin As Double = 0
                For i As Integer = 0 To 4
                    retMargin = retMargin + Val(Me.dgvResults("Margin", i).Value & "")
                Next

                If Not retMargin = 0 Then
                    If MessageBox.Show("Margins have already been defined. Do you wish to clear those ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        For i As Integer = 0 To 4
                            Me.dgvResults("Margin", i).Value = 0
                        Next
                        Me.dgvResults.Columns("Margin").ReadOnly = True
                    Else
                        ' Reverting to the previous rule raises this handler again.
                        Me.cmbRule.SelectedValue = prevRule
                        Exit Sub
                    End If
                Else
                    Me.dgvResults.Columns("Margin").ReadOnly = True
                End If
            End If

            ' Unbinds before rebuilding the columns, then rebinds the same mdtElement view, so
            ' pending edits in the table are kept.
            Me.dgvResults.DataSource = Nothing
            CreateGridColumnStyle()

            ' The columns are new objects after the rebuild, so SubsidyMargin's read-only flag is
            ' reapplied from the subsidy rule, and SetGridDetails restores the remove icons.
            Me.dgvResults.Columns("SubsidyMargin").ReadOnly = IIf((Me.cmbHansetSubsidyRule.SelectedValue = 1), True, False)
            Dim dt As DataTable = Me.mdtElement
            Dim dv As DataView = dt.DefaultView
            Me.dgvResults.DataSource = dv
            SetGridDetails()

            mCommon.GridStylingSetEditableColor(dgvResults)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the history list modally with this form as its owner, passing the supplier, category
    ''' and category label, and disposes it once closed.
    ''' </summary>
    Private Sub btnHistory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnHistory.Click
        Try
            Dim frmCH As New frmCommissionHistory
            With frmCH
                .CalritroOwner = Me
                .SuppilerID = mSupplierID
                .CategoryID = mProductCategoryID
                .TypeID = ProductPriceCategoryType.Commission
                .ProductCategoryName = Me.lblProductCat.Text
                .StartPosition = FormStartPosition.CenterScreen
                .ShowDialog()
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Applies the edit permission to the header controls. The grid columns already received
    ''' read-only state when they were built.
    ''' </summary>
    Private Sub ValidateEdit()
        Try

            If Not mIsAllowEdit Then
                Me.dtpEffDate.Enabled = False
                Me.cboReconciliationType.Enabled = False
                Me.txtAdvancedDuration.Enabled = False
            Else
                Me.dgvResults.Enabled = True
                Me.dtpEffDate.Enabled = True
                Me.btnSelect.Enabled = True
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The grid reuses one editing TextBox across cells, so both key filters are removed before the
    ''' filter matching this cell's format is attached. Empty format allows 50 free characters.
    ''' Currency and percentage formats allow 8 characters with the decimal filter, and "#0" allows
    ''' 8 with the integer filter.
    ''' </summary>
    Private Sub dgvResults_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvResults.EditingControlShowing
        Try
            If TypeOf e.Control Is TextBox Then
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                If e.CellStyle.Format.Length = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 50


                ElseIf (String.Compare(e.CellStyle.Format, cSession.CurrencySymbol & "##0.#0") = 0) Then
                    DirectCast(e.Control, TextBox).MaxLength = 8
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency

                ElseIf (String.Compare(e.CellStyle.Format, "##0.#0") = 0) Then
                    DirectCast(e.Control, TextBox).MaxLength = 8

                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Currency

                ElseIf (String.Compare(e.CellStyle.Format, "#0") = 0) Then
                    DirectCast(e.Control, TextBox).MaxLength = 8

                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Accepts digits, backspace (code 8), and a dot only while the text has no dot yet. In "12.5"
    ''' splitting on "." gives two parts, so a second dot is refused.
    ''' </summary>
    Private Sub textBox_KeyPress_Currency(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or (e.KeyChar = "."c And DirectCast(sender, TextBox).Text.Split(".".ToCharArray).Length < 2) Or Asc(e.KeyChar) = 8)
    End Sub

    ''' <summary>
    ''' Accepts digits and backspace only, so day columns cannot receive signs or decimals.
    ''' </summary>
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub

    ''' <summary>
    ''' Element types 2 to 9 may appear on only one row of the structure. When mdtElement holds more
    ''' than one row with the chosen type, for example two MonthlyPayment rows, the cell is reset to
    ''' General.
    ''' </summary>
    Private Sub dgvResults_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellValueChanged
        Try
            If e.RowIndex >= 0 Then
                If dgvResults.Columns(e.ColumnIndex).Name = "ElementTypeID" Then
                    Dim cmbCell As DataGridViewComboBoxCell = dgvResults.Item(e.ColumnIndex, e.RowIndex)

                    If cmbCell.Value = 2 Or cmbCell.Value = 3 Or cmbCell.Value = 4 Or cmbCell.Value = 5 Or cmbCell.Value = 6 Or cmbCell.Value = 7 Or cmbCell.Value = 8 Or cmbCell.Value = 9 Then
                        Dim i As Integer = 0

                        For Each dr As DataRow In mdtElement.Rows
                            If dr("ElementTypeID") = cmbCell.Value Then
                                i = i + 1
                            End If
                        Next
                        If i > 1 Then
                            mCommon.MsgBox("Cannot set element type '" & cmbCell.FormattedValue & "' for multiple elements in same commission structure.", MsgBoxStyle.Information, "calritro connect")
                            ' Resetting to 1 raises this handler again, and General is outside the
                            ' restricted types, so it passes.
                            cmbCell.Value = 1
                            Exit Sub
                        End If
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Works like the rule handler but also runs for non-distributors. Rebuilding the columns
    ''' switches the SubsidyMargin heading between currency and percentage.
    ''' </summary>
    Private Sub cmbHansetSubsidyRule_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbHansetSubsidyRule.SelectedIndexChanged
        Try
            Dim prevSubsidyRule As Object = mPreviousSubsidyRuleID
            mPreviousSubsidyRuleID = Me.cmbHansetSubsidyRule.SelectedValue
            ' With nothing recorded yet, a declined prompt reverts to subsidy rule 2.
            If prevSubsidyRule Is Nothing Then prevSubsidyRule = 2

            If dgvResults.Columns.Count = 0 Then Exit Sub
            If dgvResults.Rows.Count = 0 Then Exit Sub
            If mbHistory Then Exit Sub

            If Me.cmbHansetSubsidyRule.SelectedValue <> 1 Then
                Me.dgvResults.Columns("SubsidyMargin").ReadOnly = False

            Else
                Dim retMargin As Double = 0
                For i As Integer = 0 To 4
                    retMargin = retMargin + Val(Me.dgvResults("SubsidyMargin", i).Value & "")
                Next

                If Not retMargin = 0 Then
                    If MessageBox.Show("Subsidy Margins have already been defined. Do you wish to clear those ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        For i As Integer = 0 To 4
                            Me.dgvResults("SubsidyMargin", i).Value = 0
                        Next
                        Me.dgvResults.Columns("SubsidyMargin").ReadOnly = True
                    Else
                        ' Reverting raises this handler again with the previous value, which then
                        ' proceeds as a normal change.
                        Me.cmbHansetSubsidyRule.SelectedValue = prevSubsidyRule
                        Exit Sub
                    End If
                Else
                    Me.dgvResults.Columns("SubsidyMargin").ReadOnly = True
                End If
            End If

            Me.dgvResults.DataSource = Nothing
            CreateGridColumnStyle()
            Me.dgvResults.Columns("SubsidyMargin").ReadOnly = IIf((Me.cmbHansetSubsidyRule.SelectedValue = 1), True, False)
            Dim dt As DataTable = Me.mdtElement
            Dim dv As DataView = dt.DefaultView
            Me.dgvResults.DataSource = dv
            SetGridDetails()

            mCommon.GridStylingSetEditableColor(dgvResults)

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Clawback ("2") for a distributor shows the different-dealer-advance box, and the dealer
    ''' duration is editable only while the box is checked, otherwise it copies the advance
    ''' duration. Every other case unchecks and hides the box. Setoff ("3"), and Clawback for a
    ''' non-distributor, then lock the dealer duration to the advance duration.
    ''' </summary>
    Private Sub cboReconciliationType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboReconciliationType.SelectedIndexChanged
        Try
            If Me.cboReconciliationType.SelectedValue = "2" AndAlso Me.bDistributor Then
                Me.chkDifferentDealerAdvance.Visible = True
                If Me.chkDifferentDealerAdvance.Checked Then
                    Me.txtDealerAdvanceDuration.Enabled = True
                Else
                    Me.txtDealerAdvanceDuration.Enabled = False
                    Me.txtDealerAdvanceDuration.Text = Me.txtAdvancedDuration.Text
                End If
            Else
                Me.chkDifferentDealerAdvance.Checked = False
                Me.chkDifferentDealerAdvance.Visible = False

                If Me.cboReconciliationType.SelectedValue = "3" OrElse Me.cboReconciliationType.SelectedValue = "2" Then
                    Me.txtDealerAdvanceDuration.Enabled = False
                    Me.txtDealerAdvanceDuration.Text = Me.txtAdvancedDuration.Text
                Else
                    Me.txtDealerAdvanceDuration.Enabled = True
                End If
            End If
            ' Selecting Setoff as a distributor copies every row's network payment day into its
            ' dealer payment day, matching the mirroring done in CellEndEdit.
            Dim iTepm As Integer = CInt(Me.cboReconciliationType.SelectedValue)
            If iTepm = ReconciliationType.Setoff AndAlso Me.bDistributor Then
                Dim row As DataGridViewRow
                For Each row In Me.dgvResults.Rows
                    row.Cells("DealerPaymentDay").Value = row.Cells("PaymentDay").Value
                Next
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Under Clawback with a different dealer advance, reconciliation payment rows get a dealer day
    ''' of dealer duration times 30 and a network day of 0, and advanced payment rows lose
    ''' pay-regardless. With a dealer duration of 4, the dealer day becomes 120.
    ''' </summary>
    Private Sub SetGridValues()
        Try

            If Me.cboReconciliationType.SelectedValue = ReconciliationType.Clawback AndAlso Me.chkDifferentDealerAdvance.Checked Then
                For rw1 As Integer = 0 To Me.dgvResults.RowCount - 1
                    Dim iTem As Integer = IIf(Me.dgvResults("ElementTypeID", rw1).Value Is DBNull.Value, 1, Me.dgvResults("ElementTypeID", rw1).Value)

                    If iTem = ElemenetType.ReconciliationPayment Then
                        ' An empty dealer duration is written as 0 before it is used, so the
                        ' reconciliation days become 0.
                        If Me.txtDealerAdvanceDuration.Text = "" Then
                            Me.txtDealerAdvanceDuration.Text = 0
                        End If

                        Me.dgvResults("DealerPaymentDay", rw1).Value = (IIf(IsNumeric(Me.txtDealerAdvanceDuration.Text), Integer.Parse(Me.txtDealerAdvanceDuration.Text), 0) * 30)
                        Me.dgvResults("PaymentDay", rw1).Value = 0


                    End If
                    If iTem = ElemenetType.AdvancedPayment Then
                        Me.dgvResults("bPayDealerRegardlessofReceived", rw1).Value = False
                    End If

                Next rw1
            End If
        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Copies the advance duration into the dealer duration whenever the dealer field is locked to
    ''' it: Clawback without a different dealer advance, or Setoff. boo is an Integer used as a
    ''' flag, and any non-zero value counts as True.
    ''' </summary>
    Private Sub txtAdvancedDuration_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtAdvancedDuration.Validated
        Try
            Dim boo As Integer
            If Me.cboReconciliationType.SelectedValue = "2" AndAlso Not Me.chkDifferentDealerAdvance.Checked Then

                boo = 1

            ElseIf Me.cboReconciliationType.SelectedValue = "3" Then
                boo = 1
            Else
                boo = 0
            End If


            If boo Then
                Me.txtDealerAdvanceDuration.Text = Me.txtAdvancedDuration.Text

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    ''' <summary>
    ''' Checking the box unlocks the dealer duration and applies SetGridValues. Unchecking locks it
    ''' again and copies the advance duration into it.
    ''' </summary>
    Private Sub chkDifferentDealerAdvance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkDifferentDealerAdvance.Click

        If Me.chkDifferentDealerAdvance.Checked Then

            Me.txtDealerAdvanceDuration.Enabled = True
            SetGridValues()

        Else
            Me.txtDealerAdvanceDuration.Enabled = False
            Me.txtDealerAdvanceDuration.Text = Me.txtAdvancedDuration.Text
        End If

    End Sub

    ''' <summary>
    ''' Reapplies the reconciliation-payment day rules after each change to the dealer duration.
    ''' </summary>
    Private Sub txtDealerAdvanceDuration_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles txtDealerAdvanceDuration.Validated
        SetGridValues()
    End Sub

    ''' <summary>
    ''' Only for distributors with a date in setting 1011. It decides whether the effective date has
    ''' reached that date and rebuilds the columns only when this mode differs from the one last
    ''' applied, plus once after Load. The remove icons are refreshed every time.
    ''' </summary>
    Private Sub dtpEffDate_ValueChanged(ByVal sender As Object, ByVal e As EventArgs) Handles dtpEffDate.ValueChanged
        Try
            If bDistributor Then
                If Not System.DBNull.Value.Equals(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) Then
                    If CDate(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) <= dtpEffDate.Value Then bNewModeChanged = True
                    If CDate(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID = 1011")(0)("Value")) > dtpEffDate.Value Then bNewModeChanged = False
                    ' In a single-line If, both statements after Then run only when the mode
                    ' differs. The rebuild and the stored mode therefore change together.
                    If Not bNewModeChanged = bExitstingMode Then CreateGridColumnStyle() : bExitstingMode = bNewModeChanged
                    If bFromLoadingForm Then
                        CreateGridColumnStyle()
                        bFromLoadingForm = False
                    End If
                    SetGridDetails()
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.ToString)
        End Try
    End Sub

    ''' <summary>
    ''' Adds an editable element row with the same defaults as the seeded rows, typed General. Only
    ''' these rows get bDeleteAllowed True, which later earns them the delete icon.
    ''' </summary>
    Private Sub btnAddNewElement_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddNewElement.Click
        Try
            Dim dr As Object
            Dim dataT As Object = mdtElement
            If dataT IsNot Nothing AndAlso MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to add a new Commission Element", "") & " ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                dr = dataT.NewRow()
                dr("Name") = ""
                dr("Commission") = 0
                dr("PaymentDay") = 0
                dr("bUsed") = 0
                dr("bApplicableOnlyForContracts") = 0
                dr("bPayableOnlySuppliedByServiceProvider") = 0
                dr("bNonSaleStaffCommission") = 0
                dr("NonSaleStaffCommissionMargin") = DBNull.Value
                dr("DealerCommissionName") = ""
                dr("DealerCommission") = 0
                dr("DealerPaymentDay") = 0
                dr("bUsedDealer") = 0
                dr("Margin") = 0
                dr("SubsidyMargin") = 0
                dr("bAccelerator") = 0
                dr("ElementTypeID") = 1
                dr("bIncludedToGP") = 1
                dr("bDeleteAllowed") = True
                dataT.Rows.Add(dr)
                mCommon.GridStylingSetEditableColor(dgvResults)
                SetGridDetails()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Rows after the first five that have bDeleteAllowed True get the delete icon, and all other
    ''' rows get the blank image. i starts at 0, so the first added row, at index 5, is the first
    ''' that can show the icon.
    ''' </summary>
    Private Sub SetGridDetails()
        Try

            Dim i As Integer
            For Each row1 As DataGridViewRow In dgvResults.Rows
                Dim btn As DataGridViewImageCell = row1.Cells("btnRemove")
                If i > 4 AndAlso row1.Cells("bDeleteAllowed").Value = True Then
                    btn.Value = mDELETE
                Else
                    btn.Value = mBLANK
                End If
                i = i + 1
            Next

        Catch ex As Exception
            ' Rethrows to the caller, whose own handler reports the error.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only rows from index 5 can be removed, and only through the remove cell of a row marked
    ''' deletable.
    ''' </summary>
    Private Sub dgvResults_CellClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvResults.CellClick
        Try
            If e.RowIndex >= 5 AndAlso e.ColumnIndex > 0 Then
                If Me.dgvResults.Columns(e.ColumnIndex).Name = "btnRemove" AndAlso Me.dgvResults.Rows(e.RowIndex).Cells("bDeleteAllowed").Value = True Then

                    DeleteRow(e.RowIndex)
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' After confirmation, the table row at the grid index is removed outright rather than marked
    ''' Deleted. The next Save compares the remaining rows with the stored elements and flags
    ''' bLastElement when the count has shrunk.
    ''' </summary>
    Private Sub DeleteRow(ByVal rowIndex As Integer)
        Try
            Dim dataT As DataTable = mdtElement
            If dataT IsNot Nothing AndAlso MessageBox.Show(Calritro.View.Common.mCommon.TranslateText("Do you want to delete the selected Commission Element", "") & " ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = Windows.Forms.DialogResult.Yes Then
                dataT.Rows.RemoveAt(rowIndex)

            End If

        Catch ex As Exception
            Throw ex

        End Try
    End Sub


End Class
