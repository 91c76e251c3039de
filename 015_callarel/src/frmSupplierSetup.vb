' Declares the supplier setup form as a subclass of frmBase, with the controls it exposes and the
' private state it keeps. The controls include grids, buttons, text boxes and tab pages. The
' constructor runs InitializeComponent. Dispose releases the designer's component container before
' passing disposal to the base form. The private fields hold the supplier ID, several DataSets,
' lookup and loaded flags, postcode and bank automation settings, and a Mode value, but none of
' them is read or written in this file.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSupplierSetup
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose (disposing is True), and only when
        ' the container was created; otherwise this block is skipped.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' This runs whether or not disposing is True, so frmBase always gets its own disposal call
        ' after this form's components.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers attach with Handles clauses. Friend makes these controls
    ''' reachable from anywhere in the same assembly.
    ''' </summary>
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents btnAddProduct As System.Windows.Forms.Button
    Friend WithEvents dgvProduct As System.Windows.Forms.DataGridView
    Friend WithEvents dgvContacts As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewContact As System.Windows.Forms.Button
    Friend WithEvents btnSelectContact As System.Windows.Forms.Button
    Friend WithEvents dgvAddress As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewAddress As System.Windows.Forms.Button
    Friend WithEvents btnSelectAddress As System.Windows.Forms.Button
    ''' <summary>
    ''' Three numeric entry fields use the IntegerTextBox type rather than a plain TextBox.
    ''' </summary>
    Friend WithEvents txtCreditNoteLeadTime As IntegerTextBox
    Friend WithEvents txtSalestarGlobalID As IntegerTextBox
    Friend WithEvents txtStockCreditPeriod As IntegerTextBox
    Friend WithEvents txtCommissionQueryEmailAddress As System.Windows.Forms.TextBox
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents txtFax As System.Windows.Forms.TextBox
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents tpVolumeBonus As System.Windows.Forms.TabPage
    Friend WithEvents dgvVolumeBonus As System.Windows.Forms.DataGridView
    Friend WithEvents btnNewVolumeBonus As System.Windows.Forms.Button
    Friend WithEvents btnSelectVolumeBonus As System.Windows.Forms.Button
    Friend WithEvents txtGenericsupplierCode As System.Windows.Forms.TextBox
    Friend WithEvents Label33 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtReturnWindow is declared as NumericTextBox, unlike the three IntegerTextBox fields above.
    ''' </summary>
    Friend WithEvents txtReturnWindow As NumericTextBox
    Friend WithEvents txtSearch As System.Windows.Forms.TextBox
    Friend WithEvents chkDisplayOnlyActiveProductSupplier As System.Windows.Forms.CheckBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents txtCourierLink As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtPOEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents grpEmployee As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents chkAllowDirectAccess As System.Windows.Forms.CheckBox
    Friend WithEvents cmbEmployee As System.Windows.Forms.ComboBox
    Friend WithEvents lnkDeliveryAddressLength As System.Windows.Forms.LinkLabel
    Friend WithEvents txtSSDealerCode As System.Windows.Forms.TextBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents tpSite As System.Windows.Forms.TabPage
    Friend WithEvents dgvSite As System.Windows.Forms.DataGridView
    Friend WithEvents txtWarrantyDetailLink As System.Windows.Forms.TextBox
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents chkVATNotApplicable As CheckBox
    Friend WithEvents chkbxAllowAsnImport As CheckBox

    ''' <summary>
    ''' iSupplierID and the DataSets below start as 0 and Nothing, because no initializer is given.
    ''' </summary>
    Private iSupplierID As Integer
    Private dsSupplier As DataSet
    Private dsAddress As DataSet
    Private dsContact As DataSet
    Private dsOtherContacts As DataSet
    Private dsChanges As DataSet
    ''' <summary>
    ''' Starts False explicitly. Being a Boolean, it would default to False anyway.
    ''' </summary>
    Private AdvancedTabLookUpLoaded As Boolean = False
    Private mdrAddress As DataRow
    Private iContactID As Integer
    Private PurchaseOrderAddressID As Integer
    Private sSupplierName As String
    Private dsProductSupplier As DataSet
    Private mbUsePostCodeAutomation As Boolean
    Private mbUseBankInfoAutomation As Boolean
    Private msPostCodeServiceAddress As String
    Private msPostCodeSystemIdentifier As String
    Private msPostCodeAccountCode As String
    Private msPostCodeLicenceNumber As String
    Private mbAddressLoaded As Boolean
    Private mdsVolumeBonusGroup As DataSet
    Private dsSupplier1 As DataSet

    ''' <summary>
    ''' Despite its prefix, this field is a Boolean, set to False here.
    ''' </summary>
    Private iSupplierCorrier As Boolean = False

    ''' <summary>
    ''' tMode holds a Mode value and starts at that type's default.
    ''' </summary>
    Private tMode As Mode

    ''' <summary>
    ''' The constructor only calls InitializeComponent. None of the private fields above are set
    ''' here.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

End Class
