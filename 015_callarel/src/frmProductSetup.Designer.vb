<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProductSetup
#Region "Windows Form Designer generated code"

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing Then
                If Not (components Is Nothing) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

	Friend WithEvents pnlMain As System.Windows.Forms.Panel
	Friend WithEvents pnlBottom As System.Windows.Forms.Panel
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents btnNewCopy As System.Windows.Forms.Button
	Friend WithEvents btnNewBlank As System.Windows.Forms.Button
	Friend WithEvents btnCancel As System.Windows.Forms.Button
	Friend WithEvents btnSave As System.Windows.Forms.Button
	Friend WithEvents tcProduct As System.Windows.Forms.TabControl
	Friend WithEvents tpAdvance As System.Windows.Forms.TabPage
	Friend WithEvents tpSupplier As System.Windows.Forms.TabPage
	Friend WithEvents Label16 As System.Windows.Forms.Label
	Friend WithEvents cmbManufacturer As System.Windows.Forms.ComboBox
	Friend WithEvents Label15 As System.Windows.Forms.Label
	Friend WithEvents txtModel As System.Windows.Forms.TextBox
	Friend WithEvents Label17 As System.Windows.Forms.Label
	Friend WithEvents cmbReplenshingFormula As System.Windows.Forms.ComboBox
	Friend WithEvents Label18 As System.Windows.Forms.Label
	Friend WithEvents txtMinimumQuantity As callarel.IntegerTextBox
	Friend WithEvents Label20 As System.Windows.Forms.Label
	Friend WithEvents txtReorderQuantity As callarel.IntegerTextBox
	Friend WithEvents Label19 As System.Windows.Forms.Label
	Friend WithEvents txtSalestarGlobalID As callarel.IntegerTextBox
	Friend WithEvents Label22 As System.Windows.Forms.Label
	Friend WithEvents txtMaximumQuantity As callarel.IntegerTextBox
	Friend WithEvents Label21 As System.Windows.Forms.Label
	Friend WithEvents cmbBulkLocation As System.Windows.Forms.ComboBox
	Friend WithEvents cmbBinLocation As System.Windows.Forms.ComboBox
	Friend WithEvents rbtnBulk As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnBin As System.Windows.Forms.RadioButton
	Friend WithEvents txtAssessmentRating As System.Windows.Forms.TextBox
	Friend WithEvents Label25 As System.Windows.Forms.Label
	Friend WithEvents txtAssessmentcode As System.Windows.Forms.TextBox
	Friend WithEvents Label24 As System.Windows.Forms.Label
	Friend WithEvents chkAutoRefreshProductDetail As System.Windows.Forms.CheckBox
	Friend WithEvents chkExcludeFromForecastReport As System.Windows.Forms.CheckBox
	Friend WithEvents chkAutoRefreshFinancialDetail As System.Windows.Forms.CheckBox
	Friend WithEvents Label26 As System.Windows.Forms.Label
	Friend WithEvents chkDisplayOnlyActiveSupplier As System.Windows.Forms.CheckBox
	Friend WithEvents dgvProductSupplier As System.Windows.Forms.DataGridView
	Friend WithEvents txtMake As System.Windows.Forms.TextBox
	Friend WithEvents chkAddSupplier As System.Windows.Forms.CheckBox
	Friend WithEvents cmbSupplier As System.Windows.Forms.ComboBox
	Friend WithEvents tpGeneral As System.Windows.Forms.TabPage
	Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents chkAvarageCost As System.Windows.Forms.CheckBox
	Friend WithEvents Label27 As System.Windows.Forms.Label
	Friend WithEvents dtpConsumerPriceEffectiveDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
	Friend WithEvents chkProductPrice As System.Windows.Forms.CheckBox
	Friend WithEvents Label14 As System.Windows.Forms.Label
	Friend WithEvents Label13 As System.Windows.Forms.Label
	Friend WithEvents lnkMoreBarCode As System.Windows.Forms.LinkLabel
	Friend WithEvents txtDealerSpecialPrice As callarel.CurrencyTextBox
	Friend WithEvents txtDealerPrice As callarel.CurrencyTextBox
	Friend WithEvents txtAvarageCost As callarel.CurrencyTextBox
	Friend WithEvents txtConsumerPrice As callarel.CurrencyTextBox
	Friend WithEvents chkActive As System.Windows.Forms.CheckBox
	Friend WithEvents cmbProductClass As System.Windows.Forms.ComboBox
	Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
	Friend WithEvents cmbAccountCode As System.Windows.Forms.ComboBox
	Friend WithEvents txtProductBarcode As System.Windows.Forms.TextBox
	Friend WithEvents txtProductCode As System.Windows.Forms.TextBox
	Friend WithEvents txtDescription As System.Windows.Forms.TextBox
	Friend WithEvents txtProductName As System.Windows.Forms.TextBox
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents btnRemove As System.Windows.Forms.Button
	Friend WithEvents btnFileSearch As System.Windows.Forms.Button
	Friend WithEvents imgProductImageBasic As System.Windows.Forms.PictureBox
	Friend WithEvents imgProductImageWeb As System.Windows.Forms.PictureBox
	Friend WithEvents rbtnWebPicture As System.Windows.Forms.RadioButton
	Friend WithEvents rbtnBasicPicture As System.Windows.Forms.RadioButton
	Friend WithEvents Label12 As System.Windows.Forms.Label
	Friend WithEvents Label11 As System.Windows.Forms.Label
	Friend WithEvents Label10 As System.Windows.Forms.Label
	Friend WithEvents Label9 As System.Windows.Forms.Label
	Friend WithEvents Label8 As System.Windows.Forms.Label
	Friend WithEvents Label7 As System.Windows.Forms.Label
	Friend WithEvents Label6 As System.Windows.Forms.Label
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents Label28 As System.Windows.Forms.Label
	Friend WithEvents dtpCashBackEffectiveDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents txtCashBack As callarel.CurrencyTextBox
	Friend WithEvents Label23 As System.Windows.Forms.Label
	Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
	Friend WithEvents chkCashBack As System.Windows.Forms.CheckBox
	Friend WithEvents Label29 As System.Windows.Forms.Label
	Friend WithEvents lblAvarageCost As System.Windows.Forms.Label
	Friend WithEvents lblDealerSpecialPrice As System.Windows.Forms.Label
	Friend WithEvents lblDealerPrice As System.Windows.Forms.Label
	Friend WithEvents lblCunsumerPrice As System.Windows.Forms.Label
	Friend WithEvents Label30 As System.Windows.Forms.Label
	Friend WithEvents Label31 As System.Windows.Forms.Label
	Friend WithEvents lblCashBack As System.Windows.Forms.Label
	Friend WithEvents lblEffectiveDate As System.Windows.Forms.Label
	Friend WithEvents lnkProductPrice As System.Windows.Forms.LinkLabel
	Friend WithEvents Label32 As System.Windows.Forms.Label
	Friend WithEvents txtmonthlyCharge As System.Windows.Forms.TextBox
	Friend WithEvents Label33 As System.Windows.Forms.Label
	Friend WithEvents Label34 As System.Windows.Forms.Label
	Friend WithEvents dgvBinBulk As System.Windows.Forms.DataGridView
	Friend WithEvents Label35 As System.Windows.Forms.Label
	Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
	Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
	Friend WithEvents chkSharerTariff As System.Windows.Forms.CheckBox
	Friend WithEvents lblSharerTariff As System.Windows.Forms.Label
	Friend WithEvents cmbBonusBand As System.Windows.Forms.ComboBox
	Friend WithEvents lblBonusBand As System.Windows.Forms.Label
	Friend WithEvents cmbTariffProfitability As System.Windows.Forms.ComboBox
	Friend WithEvents lblTariffProfitability As System.Windows.Forms.Label
	Friend WithEvents txtAssesmentRating As System.Windows.Forms.TextBox
	Friend WithEvents txtAssesmentCode As System.Windows.Forms.TextBox
	Friend WithEvents chkExcludeFromKeyIndicator As System.Windows.Forms.CheckBox
	Friend WithEvents chkOwnProduct As System.Windows.Forms.CheckBox
	Friend WithEvents txtPeriodValid As System.Windows.Forms.TextBox
	Friend WithEvents lblPeriodValid As System.Windows.Forms.Label
	Friend WithEvents cmbCostAccountCode As System.Windows.Forms.ComboBox
	Friend WithEvents lblCostAccountCode As System.Windows.Forms.Label
    Friend WithEvents cmbHandsetOption As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents pnlHandsetOption As System.Windows.Forms.Panel
    Friend WithEvents lnkDealerSellingPriceBook As System.Windows.Forms.LinkLabel
#End Region


End Class
