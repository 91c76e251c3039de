' Declares the designer half of a partial form class that derives from frmBase. It holds the
' form's controls, including labels, text boxes, date pickers, panels, a DataGridView with five
' text-box column fields, and a split toolbar button with two menu items. It also holds the
' integer, boolean, string, DataSet, DataTable, view and binding state fields, plus the Dispose
' override. Option Compare Text makes every String comparison written in this file ignore case.
' None of the fields has an initializer, so each starts at its type's default until other code
' assigns it.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGRNInternal
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets members of the class handle these controls' events with Handles clauses.
    ''' Assigning a new instance to one of these fields moves those handlers onto the new object.
    ''' </summary>
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblOrder As System.Windows.Forms.Label
    Friend WithEvents txtGRNNote As System.Windows.Forms.TextBox
    Friend WithEvents Label20 As System.Windows.Forms.Label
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
    ''' This tooltip's type comes from the program's own namespace, not from System.Windows.Forms,
    ''' so its members are not those of the Framework ToolTip.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents FlowLayoutPanel2 As System.Windows.Forms.FlowLayoutPanel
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
    Friend WithEvents txtPaidAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtTotalAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryCharge As System.Windows.Forms.TextBox
    Friend WithEvents dtpInvoiceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceRef As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents txtInvoiceNo As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Despite the lbl prefix, this field is a TextBox and not a Label.
    ''' </summary>
    Friend WithEvents lblCourierTrackingNos As System.Windows.Forms.TextBox
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtDeliveryRef As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents dtpExpectedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents dtpDespatchedDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents pnlProducts As System.Windows.Forms.Panel
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents chkAllProducts As System.Windows.Forms.CheckBox
    Friend WithEvents lblGRNStatus As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    ''' <summary>
    ''' These column objects are kept as fields so code can refer to a column by its object instead
    ''' of by an index or name string.
    ''' </summary>
    Friend WithEvents ProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductName As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ProductCategory As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents QTYReceived As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' A ToolStripSplitButton raises ButtonClick for its main face separately from opening its
    ''' drop-down, so the two menu items can carry different actions.
    ''' </summary>
    Friend WithEvents tssbNew As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiWithPO As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiWithoutPO As System.Windows.Forms.ToolStripMenuItem
    ''' <summary>
    ''' Despite the txt prefix, this field is a Label, so the user can read its text but cannot edit
    ''' it.
    ''' </summary>
    Friend WithEvents txtDespatchStatus As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents pnlShowCost As System.Windows.Forms.Panel
    Friend WithEvents lblProductPriceAverageCost As System.Windows.Forms.Label

    ''' <summary>
    ''' All these Integer fields start at 0, so code reading one before it is assigned sees 0 rather
    ''' than an error.
    ''' </summary>
    Private iCurrentMode As Integer
    Private iPurchaseOrderID As Integer
    ''' <summary>
    ''' Public fields such as this one, iDefaultReturnLocationID, iOverReceivesToReturnPool and
    ''' bCurrentCompleteFlag can be read or set by code outside the class, for example before the
    ''' form is shown.
    ''' </summary>
    Public iGRNID As Integer
    Private iDespatchID As Integer
    Private iProposedReceivingSite As Integer
    Private iPurchaseOrderStatusTypeID As Integer
    Private miLocationID As Integer
    Public iDefaultReturnLocationID As Integer
    Private iNewTempPODetailID As Integer
    Public iOverReceivesToReturnPool As Integer
    Private iNewTempID As Integer
    Private iStockTransferID As Integer
    Private iDispatchSiteID As Integer
    ''' <summary>
    ''' The Boolean fields start as False until assigned.
    ''' </summary>
    Private bForPayments As Boolean
    Private bFromOutstandingExternal As Boolean
    Private bFormOutstandingInternal As Boolean
    Private bIsInternalReceive As Boolean
    Private bIsFinalised As Boolean
    Private bIsSaved As Boolean
    Private bSetFinalise As Boolean
    Public bCurrentCompleteFlag As Boolean
    ''' <summary>
    ''' Both strings start as Nothing, not as empty strings, until assigned.
    ''' </summary>
    Private strCompleteText As String
    Private strIncompleteText As String
    ''' <summary>
    ''' The DataSet and DataTable fields stay Nothing until filled, so any member using them must
    ''' run after they are assigned or it will raise a NullReferenceException.
    ''' </summary>
    Private mdsGRN As DataSet
    Private mdsPurchaseOrder As DataSet
    Private mdsReceivableProduct As DataSet
    Private mdsReceivedGoods As DataSet
    Private mdsHistory As DataSet
    Private mdsDespathList As DataSet
    Private mdtGRNDetail As DataTable
    Private mdtProductList As DataTable
    ''' <summary>
    ''' The DataView and BindingSource also start as Nothing. They only filter or bind data once
    ''' they are created and given a source.
    ''' </summary>
    Private dvData As DataView
    Private mbsProducts As BindingSource
    Private mbIsInvoice As Boolean
    ''' <summary>
    ''' This byte array is Nothing until assigned, so a comparison against it must allow for that
    ''' case.
    ''' </summary>
    Private tsOriginalTimeStamp As Byte()
    Private mbActualCost As Boolean

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The components container is only disposed when disposing is True, meaning Dispose was
        ' called from code rather than from a finalizer. AndAlso stops the check when the first
        ' test fails, so a Nothing container is never touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' MyBase.Dispose runs in every case, so frmBase and Form still release their own resources
        ' even when the container was skipped.
        MyBase.Dispose(disposing)
    End Sub

End Class
