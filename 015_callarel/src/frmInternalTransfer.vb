Imports System.Data.SqlClient
Imports Calritro.SqlServer
Imports Calritro.Interface
Imports Calritro.Domain
Imports System.Math
Imports Calritro.Document

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmInternalTransfer
    Inherits callarel.frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lblCountry As System.Windows.Forms.Label
    Friend WithEvents lblBatchNo As System.Windows.Forms.Label
    Friend WithEvents pnlAction As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlSearchAdvance As System.Windows.Forms.Panel
    Friend WithEvents pnlDispaly As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtSite As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtTrackableDetails As System.Windows.Forms.TextBox
    Friend WithEvents txtProduct As System.Windows.Forms.TextBox
    Friend WithEvents txtGRNRef As System.Windows.Forms.TextBox
    Friend WithEvents cmbBatchNo As System.Windows.Forms.ComboBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnGRNSerch As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cmbFilterStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents pnlSearchScannedItem As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSerialNumber As System.Windows.Forms.TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label

#Region " DECLARATIONS "

    Private mdsProducts As DataSet                    'Holds the search result after the user clicks on Select button
    Private mdsLookdUp As DataSet
    Private mdsInventory As DataSet                   'Holds the selected product information
    Private mdsInventoryAudit As DataSet              'Holds the selected product information
    Private mdsTrackableItemClone As DataSet          'Clone for the trackable items
    Private mintGRNID As Integer                      'Holds GRN ID
    Private mdvFilterStatus As DataView           'Represents a customized view of data in table -Filter Status
    Private mdvProductsView As DataView           'Represents a customized view of data in table -Products
    Private mbBinBulkActive As Boolean                'Holds whether product active in different location
    Private mdsTrackableItems As DataSet               'Holds trackable item information
    Private mdsInventoryContainer As DataSet       'Holds the primary dataset for the advance search (No binding)
    Private mdsSelectedProduct As DataSet  'Holds the selected product information
    Private mdsSelectedTrackableItems As DataSet      'Holds trackable item information
    'Class variables needed for the search
    Private mintGRNReceiveLocationID As Integer                              'Holds the GRN receiving loc id 
    ''' <summary>
    ''' This is the only DataSet field created up front, so code can add tables to it without a
    ''' Nothing check. The other DataSet and DataView fields stay Nothing until a search or load
    ''' assigns them.
    ''' </summary>
    Private mdsAllocateSale As New DataSet                                       'Holds allocating Sales


    Private mintSearchBy As Integer = 0
    Private mbLoadBatchNo As Boolean = False
    Private iReturnLocation As Integer = -1
#End Region

    ''' <summary>
    ''' InitializeComponent must run before any control field is used, because the WithEvents fields
    ''' are Nothing until it assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure MyBase.Dispose still runs if disposing the component container
        ' throws, so the form's controls and handle are still released.
        Try
            ' The container is only disposed when called through Dispose(), not from the
            ' finalizer, and it may be Nothing when the designer added no components.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
