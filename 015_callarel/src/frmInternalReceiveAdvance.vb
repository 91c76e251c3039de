Imports callarel.BLL.CommonFanctions
Imports System.Drawing.Printing
Imports callarel.BLL
Imports callarel.BLL.StockManagement.Products
Imports callarel.BLL.StockManagement.Warehouse
Imports callarel.DAL.UserManagements
Imports callarel.DAL
Imports Calritro.BLL.UserManagements

Imports calritro.cardtransaction
Imports callarel.BLL.CompanyManagement.Company
Imports callarel.DAL.CompanyManagement

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInternalReceiveAdvance
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents chkOutstandingOnly As System.Windows.Forms.CheckBox
    Friend WithEvents cmbProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cmbDepartment As System.Windows.Forms.ComboBox
    Friend WithEvents lblAdvance As System.Windows.Forms.LinkLabel

    ''' <summary>
    ''' Like the other DataSet, DataTable and DataView fields, this stays Nothing until code assigns
    ''' it. Nothing in its declaration creates it.
    ''' </summary>
    Dim mdsLookUp As DataSet
    'dataset holding data for receiving
    Dim mdsReceivedProducts As DataSet
    'dataset holding data for the records which has been added to the db 
    Dim mdsCache As DataSet
    'datatable holding the product information of trackable products
    Dim mdtTrackableFormatAll As DataTable

    ''' <summary>
    ''' These strings start as Nothing rather than an empty string. Instance calls on them before
    ''' assignment throw a NullReferenceException.
    ''' </summary>
    Dim mstrBarcode As String
    Dim mstrSupplier As String

    'To handle Grid
    Dim mbsProducts As BindingSource
    ''' <summary>
    ''' These IDs are Integers, so they hold 0 until assigned, not Nothing. Code reading them cannot
    ''' tell an unset ID from an assigned zero.
    ''' </summary>
    Dim miProductID, miProductClassID, miDespatchDetailID, miGRNID, miDespatchID, miSupplierID As Integer
    ''' <summary>
    ''' This is the only Public field here, so any class can read or set it directly on a form
    ''' instance. It is 0 until something assigns it.
    ''' </summary>
    Public iDefaultReturnLocationID As Integer
    Private dvData, dv As DataView 'To refresh Data grids
    'dataview holding the DispatchDetailID for the particular DispatchID as  given in the column of Serial Numbers in the form 

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Only the explicit Dispose path releases the designer components. On the finalizer path
        ' (disposing False), other managed objects may already be finalized and must not be
        ' touched.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's Dispose runs on both paths, so frmBase still releases its own resources
        ' even when components is Nothing.
        MyBase.Dispose(disposing)
    End Sub
End Class
