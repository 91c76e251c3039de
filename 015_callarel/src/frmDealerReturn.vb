' Declares the controls and working state of the dealer return form, as one part of a partial
' class that inherits frmBase. The constructor runs InitializeComponent, the designer routine that
' is expected to create the controls declared below, so those control fields stay Nothing until
' the constructor has returned. Instance fields hold datasets and flags for one form. The
' Protected Shared fields hold a single value for every open instance of this form, so a second
' open form reads and overwrites the same customer, selection, status and note values. Dispose
' releases the designer's component container and then passes control to the base class.
Option Compare Text
Option Explicit On

Imports Salestar.Reports
Imports System.Data.SqlClient


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDealerReturn
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in the class attach through Handles clauses, and assigning a new
    ''' control to one of these fields moves those handlers to the new control.
    ''' </summary>
    Friend WithEvents txtScanItem As System.Windows.Forms.TextBox
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents btnCancelGRA As System.Windows.Forms.Button
    Friend WithEvents btnComplete As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dgvAuthorize As System.Windows.Forms.DataGridView
    Friend WithEvents pnlActions As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnOpen As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents pnlFooterMain As System.Windows.Forms.Panel
    Friend WithEvents ddlAuthorise As System.Windows.Forms.DataGridViewComboBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn10 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn11 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SoldDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DisconnectedDate As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DealerReturnOption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents SupplierReturnOption As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoSupplierProductCode As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoDescription As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoReturnType As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn9 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn4 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoPhoneNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn6 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoConnectionReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoInvoiceReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoSaleReference As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents AuthoQuantity As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlHeaderMain As System.Windows.Forms.Panel
    Friend WithEvents txtCourier As System.Windows.Forms.TextBox
    Friend WithEvents btnDealersearch As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbCourier As System.Windows.Forms.ComboBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmbDespatchMethod As System.Windows.Forms.ComboBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents DataGridViewTextBoxColumn2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn3 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn5 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn7 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn8 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn12 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn13 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn14 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn15 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn16 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn17 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents DataGridViewTextBoxColumn18 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnRemoveItem As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtRequestSubmittedBy As System.Windows.Forms.TextBox
    Friend WithEvents lnklblDealer As System.Windows.Forms.LinkLabel
    Friend WithEvents btnNote As System.Windows.Forms.Button
    Friend WithEvents lblDealerReturnStatus As System.Windows.Forms.Label
    Friend WithEvents dtpRequestSubmitted As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpAuthorizationIssued As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnDecreaseQty As System.Windows.Forms.Button
    Friend WithEvents btnIncreaseQty As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents pnldetails As System.Windows.Forms.Panel
    Friend WithEvents lblGRAnumber As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnSaveNew As System.Windows.Forms.Button
    Friend WithEvents btnReturnDetail As System.Windows.Forms.Button
    Friend WithEvents tsActions As System.Windows.Forms.ToolStrip
    Friend WithEvents tsmiAuthorized As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiReject As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents chkRejected As System.Windows.Forms.CheckBox
    Friend WithEvents chkApproved As System.Windows.Forms.CheckBox

    Friend WithEvents chkGRAIssued As System.Windows.Forms.CheckBox
    Friend WithEvents chkReceived As System.Windows.Forms.CheckBox
    Friend WithEvents chkCreditNoteRaised As System.Windows.Forms.CheckBox
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents btnTrackableRange As System.Windows.Forms.Button
    Friend WithEvents lblSelectedQty As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label

    'the sales objects
    Protected Friend miSaleOrderChannel As mCommon.SaleOrderChannel
    ''' <summary>
    ''' Protected Friend makes this row visible to derived forms and to the rest of the assembly. It
    ''' stays Nothing until something assigns it.
    ''' </summary>
    Protected Friend drSaleCustomer As DataRow
    ''' <summary>
    ''' Shared, so every instance of the form reads and writes this one customer ID, which starts at
    ''' 0 until it is set.
    ''' </summary>
    Protected Shared iCustomerID As Integer
    ''' <summary>
    ''' Created along with the form, like the other New DataSet fields, so it is never Nothing at
    ''' first use.
    ''' </summary>
    Private dsDealertReturn As New DataSet
    Private dsGridData As New DataSet
    Private STATUS As String
    ''' <summary>
    ''' Unlike the DataSet fields created with New, this field and the next stay Nothing until
    ''' assigned, so any access must come after they are filled or be guarded.
    ''' </summary>
    Private dsDealerReturnDelailList As DataSet
    Private dsDealerReturnList As DataSet
    Private mdsDealertReturn As New DataSet
    ''' <summary>
    ''' Both flags start as False, the Boolean default, until a selection sets them.
    ''' </summary>
    Private dispatchMethodSelected As Boolean
    Private CourierSelected As Boolean
    ''' <summary>
    ''' Shared array of rows, common to all instances and Nothing until assigned, so its Length
    ''' cannot be read before then.
    ''' </summary>
    Protected Shared drSelectedItem As DataRow()
    ''' <summary>
    ''' Starts False explicitly, so a newly built form is not in open mode until something sets the
    ''' flag.
    ''' </summary>
    Private OpenMode As Boolean = False
    Private IsTrackableItem As Boolean
    ''' <summary>
    ''' A Const is fixed at compile time and substituted where it is used, so changing it needs a
    ''' rebuild.
    ''' </summary>
    Private Const iObjectTypeID As Integer = 22
    ''' <summary>
    ''' These shared strings start as Nothing. In VB an = comparison treats Nothing as an empty
    ''' string, but calling a String method on them before assignment would throw.
    ''' </summary>
    Protected Shared strSelectedRANumber As String
    Protected Shared strSearchItemIDDealerReturn As String
    Protected Shared strReturnStatusDealerReturn As String
    Protected Shared strTrackableNumberReturn As String
    ''' <summary>
    ''' Shared flag that defaults to False and is common to every open instance.
    ''' </summary>
    Protected Shared ISTackableFordealerReturn As Boolean
    Private CustomerIDForCurrentItem As Integer
    Protected Shared sNote As String
    Private DealerReturnFinalized As Boolean
    ''' <summary>
    ''' These three fields default to CheckState.Unchecked, because that is the enum's zero value,
    ''' until they are assigned.
    ''' </summary>
    Private chkGRAIssuedstate As System.Windows.Forms.CheckState
    Private chkReceivedstate As System.Windows.Forms.CheckState
    Private chkCreditNoteRaisedstate As System.Windows.Forms.CheckState

    ''' <summary>
    ''' Starts False, so completion is not allowed until code in the class sets this flag.
    ''' </summary>
    Private mbAllowToComplete As Boolean = False
    ''' <summary>
    ''' Starts at 1 rather than the Integer default of 0. Any check that compares the status must
    ''' allow for this starting value.
    ''' </summary>
    Private miDealerReturnstatus As Integer = 1
    Private mbOpenDealerReturn As Boolean = False
    Private bIsSaved As Boolean = False
    Private mDealerReturn As New DataSet
    Private dsDealerReturnSaved As New DataSet
    ''' <summary>
    ''' Shared row for the dealer details, so it is the same row for every open instance of the
    ''' form.
    ''' </summary>
    Protected Shared drDealerDetails As DataRow
    ''' <summary>
    ''' Nothing until a view is assigned, so filtering or reading it must come after that.
    ''' </summary>
    Private dvSearchData As DataView

    ''' <summary>
    ''' Calling InitializeComponent first ensures the control fields are set before any later setup
    ''' code in the constructor or in frmBase handlers uses them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' AndAlso short-circuits, so the container is disposed only on an explicit Dispose call
        ' (disposing True) and only when one was created. The finalizer path (disposing False)
        ' skips it.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Always runs, whichever branch above was taken, so the base class cleanup happens on both
        ' the explicit and the finalizer path.
        MyBase.Dispose(disposing)
    End Sub

End Class
