' Declares the controls and the per-form state of a goods-received form derived from frmBase, and
' releases the designer's component container when the form is disposed. Option Compare Text makes
' string comparisons with =, <>, Like and StrComp in this file case-insensitive, so "abc" = "ABC"
' is True. The WithEvents control fields let handlers bound with Handles clauses follow whichever
' control instance the field holds. The scalar, date, array and DataSet fields are class-wide
' state that every member of the partial class can reach, and each starts at its type's default
' until assigned.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGRN
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Each WithEvents field is backed by a property, so assigning a different control detaches
    ''' Handles-bound handlers from the old instance and attaches them to the new one. Friend access
    ''' lets any code in the same assembly reach these controls directly.
    ''' </summary>
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents txtGRNNote As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBox25 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents Label38 As System.Windows.Forms.Label
    Friend WithEvents TextBox31 As System.Windows.Forms.TextBox
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker3 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label40 As System.Windows.Forms.Label
    Friend WithEvents DateTimePicker4 As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label42 As System.Windows.Forms.Label
    Friend WithEvents Label43 As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' ToolTip1 is typed as Calritro.View.Common.ToolTip rather than the Windows Forms ToolTip, so
    ''' the members available on it are those of that type.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnStatusFinalise As System.Windows.Forms.Button
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents pnlTop As System.Windows.Forms.Panel
    Friend WithEvents pnlMain As System.Windows.Forms.Panel
    Friend WithEvents dtpReceived As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label44 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlPONotes As System.Windows.Forms.Panel
    Friend WithEvents pnlInvoice As System.Windows.Forms.Panel
    Friend WithEvents txtInvoiceNote As System.Windows.Forms.TextBox
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents btnEditCost As System.Windows.Forms.Button
    Friend WithEvents btnPay As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents dtpInvoiceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceRef As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnNavNext As System.Windows.Forms.Button
    Friend WithEvents btnNavPrevious As System.Windows.Forms.Button
    Friend WithEvents Label48 As System.Windows.Forms.Label
    Friend WithEvents btnHistory As System.Windows.Forms.Button
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    Friend WithEvents lblCourierTrackingNos As System.Windows.Forms.TextBox
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpExpectedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDespatchedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents txtReservedComment As System.Windows.Forms.TextBox
    Friend WithEvents lblReservedBy As System.Windows.Forms.Label
    Friend WithEvents lbllblReservedBy As System.Windows.Forms.Label
    Friend WithEvents lblReservedComments As System.Windows.Forms.Label
    Friend WithEvents btnReceiveFromFile As System.Windows.Forms.Button
    Friend WithEvents lblReversCharge As System.Windows.Forms.Label
    Friend WithEvents btnLabels As System.Windows.Forms.Button
    Friend WithEvents pnlShowCost As System.Windows.Forms.Panel
    ''' <summary>
    ''' These column fields hold DataGridViewColumn objects, not cell data. Reading a value needs a
    ''' row's Cells collection indexed by the column or its Name. On-screen order follows each
    ''' column's DisplayIndex, not the order of these declarations.
    ''' </summary>
    Friend WithEvents bNotInPO As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents ProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductCategory As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents OrderQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QTYReceived As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyOutstanding As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyRejected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QtyDisregarded As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductPrice As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Total As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalReceived As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalRejected As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierInvoiceReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents InvoicedQty As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TotalDisregarded As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents chkNoVAT As System.Windows.Forms.CheckBox
    Friend WithEvents btnReceiveAll As System.Windows.Forms.Button
    ''' <summary>
    ''' The unqualified CurrencyTextBox resolves inside Namespace callarel, so it is the same type
    ''' as callarel.CurrencyTextBox above.
    ''' </summary>
    Friend WithEvents TxtDeliveryVat As CurrencyTextBox
    Friend WithEvents lblDeliveryVat As System.Windows.Forms.Label
    Friend WithEvents TxtTotalDelivery As CurrencyTextBox
    Friend WithEvents lblTotalDelivery As System.Windows.Forms.Label
    Friend WithEvents TxtTotalTax As callarel.CurrencyTextBox

    'Form specific
    ''' <summary>
    ''' Like every Integer field here, an ID read before assignment is 0, not Nothing.
    ''' </summary>
    Private iPurchaseOrderID As Integer

    ''' <summary>
    ''' The remaining Integer IDs and counters also read 0 until set, so a 0 cannot be told apart
    ''' from an unassigned ID without a separate flag.
    ''' </summary>
    Private iDespatchID As Integer
    Private iProposedReceivingSite As Integer
    Private iPurchaseOrderStatusTypeID As Integer
    Private iNewTempPODetailID As Integer

    ''' <summary>
    ''' Decimal keeps currency sums exact in base ten: 0.1D + 0.2D gives exactly 0.3D, where Double
    ''' would give 0.30000000000000004. All three fields start at 0D.
    ''' </summary>
    Private mdReceivedValue As Decimal
    Private mdTax As Decimal
    Private mdRejectedValue As Decimal

    ''' <summary>
    ''' Every Boolean flag here starts False, so each one describes an opt-in condition that stays
    ''' off until code sets it.
    ''' </summary>
    Private bForPayments As Boolean
    Private bFromOutstandingExternal As Boolean 'Marks if the form is opened from outstanding externally
    Private bFormOutstandingInternal As Boolean 'Marks if opened from grnview
    Private bIsInternalReceive As Boolean
    Private bIsFinalised As Boolean 'Have to know whether grn has been finalised before back button is pressed/screen closed
    Private bIsSaved As Boolean 'Is using for the new GRN. When Order quantity changed, form should be saved.
    Private bSetFinalise As Boolean
    Private bFromGRNForm As Boolean
    ''' <summary>
    ''' These Public fields can be read and written by any code holding a reference to the form, not
    ''' only by the form itself.
    ''' </summary>
    Public bCurrentCompleteFlag As Boolean
    Public bNTFullyReceived As Boolean 'used to catch when the last of an internal transfer has been received
    Private bCancelled As Boolean
    ''' <summary>
    ''' The message string starts as Nothing. VB's = treats Nothing as equal to "", but calling a
    ''' member such as Length on it throws, so String.IsNullOrEmpty is the safe test.
    ''' </summary>
    Public sNTFullyReceivedMsg As String 'will hold a message to tell the user(catches when error occours on last part of internal transfer receving)

    'Dataset
    Private mdsGRN As DataSet
    Private mdsPurchaseOrder As DataSet
    Private mdsReceivableProduct As DataSet
    Private mdsReceivedGoods As DataSet
    Private mdsHistory As DataSet
    Private mdsLocation As DataSet
    Private mdsProductSiteContainer As DataSet

    ''' <summary>
    ''' The DataTable, DataView and BindingSource fields likewise start as Nothing and need
    ''' assigning before any grid or control is bound to them.
    ''' </summary>
    Private mdtGRNDetail As DataTable
    Private mdtProductList As DataTable
    Private dvData As DataView
    Private mbsProducts As BindingSource

    Private mbIsInvoice As Boolean

    ''' <summary>
    ''' An unassigned Date holds Date.MinValue (midnight of the first day of year 1), not Nothing,
    ''' so testing for "no date" means comparing against that value.
    ''' </summary>
    Private dReceivedDate As Date
    Private dDespatchedDate As Date
    Private dPOLastUpdatedDate As Date

    ''' <summary>
    ''' The Byte array starts as Nothing. Arrays have no value equality in VB: Is compares
    ''' references, and checking contents needs an element-by-element comparison such as
    ''' SequenceEqual.
    ''' </summary>
    Private tsOriginalTimeStamp As Byte()

    Public bHasRights As Boolean 'Refers to UserVat rules on Purchasing (Created to enable vat changes. see Function pUserVatChanges() 

    Private bPOwithoutVATAllowed As Boolean 'Refers to SysSetting EnableAllowPOCreationgWithoutVAT,(Created to enable vat changes. see Function pUserVatChanges() 
    Private SysSettingPOCreationgWithoutVAT As Boolean 'Refers to SysSetting EnableAllowPOCreationgWithoutVAT,(Created to enable vat changes. see Function pUserVatChanges()
    ''' <summary>
    ''' The lookups DataSet is also Nothing until loaded.
    ''' </summary>
    Private mdsLookups As DataSet

    Private bAlloowUsersToEditVat As Boolean
    ''' <summary>
    ''' The default delivery rate reads 0D until set, which looks the same as a genuine zero rate.
    ''' </summary>
    Private dDefaultDeliveryVatRate As Decimal

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method and hides it from Just My Code
    ''' call stacks.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The disposing argument is True for an explicit Dispose call and False on the finalizer
        ' path, where managed objects must not be touched. AndAlso short-circuits, so
        ' components.Dispose is never called on Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base Dispose runs last and always, whatever the value of disposing, so frmBase's own
        ' cleanup happens after this form's components are released.
        MyBase.Dispose(disposing)
    End Sub

End Class
