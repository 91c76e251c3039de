' Holds the designer half of a receiving form derived from frmBase. It declares the form's
' controls as WithEvents fields, the data sets, tables and binding source kept as form state, and
' the Dispose override that releases designer components. Option Compare Text makes every =, <>,
' Like and Select Case string comparison in this file case-insensitive, and that applies to any
' comparison added here later. The state fields are per instance, so each open form keeps its own
' lookup data, current product, receipt identifiers and flags. Only bHasRights is public, for code
' outside the form to set or read.
Option Compare Text

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReceiveSimple
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Friend WithEvents lets handlers declared with Handles in the other half of the partial class
    ''' attach to these controls. Assigning a new control to one of these fields moves its handlers
    ''' to the new instance.
    ''' </summary>
    Friend WithEvents pnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnReceive As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnAdvanceOption As System.Windows.Forms.Button
    Friend WithEvents pnlMiddle As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackableError As System.Windows.Forms.Panel
    Friend WithEvents lblErrorMsg As System.Windows.Forms.Label
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackableGrid As System.Windows.Forms.Panel
    Friend WithEvents dgvTrackableInfo As System.Windows.Forms.DataGridView
    Friend WithEvents TrackableFormat As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Value As System.Windows.Forms.DataGridViewTextBoxColumn
    ''' <summary>
    ''' Unlike the other controls, CurrencyTextBox is not qualified with System.Windows.Forms.
    ''' </summary>
    Friend WithEvents txtReceivingPrice As CurrencyTextBox
    Friend WithEvents lblReceived As System.Windows.Forms.Label
    Friend WithEvents lblOrdered As System.Windows.Forms.Label
    Friend WithEvents lblProductName As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents txtQuantity As System.Windows.Forms.TextBox
    Friend WithEvents lblQuantity As System.Windows.Forms.Label
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents lblReceivingPrice As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnPrevious As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtScanBarcode As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pnlBinBulk As System.Windows.Forms.Panel
    Friend WithEvents cmbBulk As System.Windows.Forms.ComboBox
    Friend WithEvents lblBatchNumber As System.Windows.Forms.Label
    Friend WithEvents txtBatchNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmbBin As System.Windows.Forms.ComboBox
    Friend WithEvents rdoBulk As System.Windows.Forms.RadioButton
    Friend WithEvents rdoBin As System.Windows.Forms.RadioButton

    ''' <summary>
    ''' These DataSet, DataTable and BindingSource references start as Nothing until they are
    ''' assigned, so code must not use them before then.
    ''' </summary>
    Private mdsLookUp As DataSet
    Private mdsCache As DataSet
    Private mdsReceivedProducts As DataSet               'DS contains received Products
    Private mbsTrackableInfo As BindingSource            'BS for the Trackable
    Private mdtTrackableInfo As DataTable                'DT Trackable Info
    Private mdtTrackableFormatAll As DataTable           'Dt form all TF
    Private mstrBarcode As String                        'Bar code entered by the user
    Private mstrSupplier As String                       'PO supplier
    Private miProductID As Integer                       'Current Product ID
    Private miOutstandingQty As Integer                  'Outstanding Qty
    Private miProductClassID As Integer                  'Current product class ID
    Private miGRNID As Integer                           'Goods receive note ID
    Private miPOID As Integer                            'Purchase order ID
    Private miSupplierID As Integer                      'Supploer ID
    ''' <summary>
    ''' Boolean fields default to False, so validation and the not-in-PO, bulk and no-permission
    ''' flags stay off until they are set.
    ''' </summary>
    Private bPerformValidate As Boolean                  'Indicates if to perform validation
    Private bNotInPO As Boolean                          'Indicates if po has this product
    Private bIsBulkReceive As Boolean
    Private bIsBulkOverReceiveNoPermission As Boolean
    Private dsEmployeeMenu As DataSet
    ''' <summary>
    ''' This is a public field, so callers can set it directly before or after showing the form.
    ''' </summary>
    Public bHasRights As Boolean
    Private mdsPurchaseOrder As DataSet

    ''' <summary>
    ''' DebuggerNonUserCode makes the debugger step over this method by default.
    ''' </summary>
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when the call comes from Dispose() rather than a finalizer.
        ' components is Nothing when the designer created no components, and the check avoids a
        ' NullReferenceException in that case.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call comes last, so frmBase releases its own resources and child controls after
        ' the designer container.
        MyBase.Dispose(disposing)
    End Sub

End Class
