' Designer-generated partial part of a form that extends frmBase. It declares the WithEvents
' controls: a grid check-box column, panels, action buttons, a link label and a batch-number check
' box with a combo box. It also holds private datasets, data views, a binding source, integer IDs
' and strings for the form's working state. Dispose frees the designer component container before
' handing off to the base class.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmReceiveAdvance
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses in other parts of this partial class bind to this column's
    ''' events; the same holds for the other controls below.
    ''' </summary>
    Friend WithEvents bNotInPO As System.Windows.Forms.DataGridViewCheckBoxColumn
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents btnAddNew As System.Windows.Forms.Button
    Friend WithEvents btnReceive As System.Windows.Forms.Button
    Friend WithEvents btnUndoDisregard As System.Windows.Forms.Button
    Friend WithEvents btnDisregard As System.Windows.Forms.Button
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents lblAdvance As System.Windows.Forms.LinkLabel
    Friend WithEvents chkBatchNumber As System.Windows.Forms.CheckBox
    Friend WithEvents cmbBatchNumber As System.Windows.Forms.ComboBox

#Region "Variable Declaration"

    Private mdsLookUp As DataSet
    Private mdsReceivedProducts As DataSet
    Private mdsCache As DataSet

    Private mdtTrackableFormatAll As DataTable

    ''' <summary>
    ''' One statement declares two String fields, both starting as Nothing.
    ''' </summary>
    Private mstrBarcode, mstrSupplier As String
    Private mbsProducts As BindingSource

    Private miProductID As Integer
    Private miProductClassID As Integer
    Private miPODetailID As Integer
    Private miGRNID As Integer
    Private miPOID As Integer
    Private miSupplierID As Integer
    ''' <summary>
    ''' Public, so code outside the form can read or set it.
    ''' </summary>
    Public iDefaultReturnLocationID As Integer

    Private dvData As DataView
    Private dv As DataView

    ''' <summary>
    ''' Public like iDefaultReturnLocationID, so callers outside the form can set it directly.
    ''' </summary>
    Public bHasRights As Boolean

    Private mdsPurchaseOrder As DataSet

#End Region

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The container is released only on an explicit Dispose (disposing True), not from a
        ' finalizer. The Nothing check avoids an error when no container was ever created.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not the container existed, so frmBase and the base Form still release
        ' their own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
