Option Compare Text

Imports System.Data.SqlClient
Imports salestar.magento
Imports Salestar.Reports.ReportJobs

Partial Public Class frmProductSetup
    Inherits frmBase

    Private iProductID As Integer
    Private dsSupplier As New DataSet
    ''' <summary>
    ''' Unlike the New datasets around them, these start as Nothing until assigned.
    ''' </summary>
    Private dsProduct As DataSet
    Private dsProductChanges As DataSet
    Private dsProductCopy As DataSet

    Private dsAccountCodeLookup As New DataSet
    Private dsProductCategoy As New DataSet

    Private tMode As Mode
    Private dvProductSupplier As DataView
    Private dvBinBulk As DataView

    Private WebImageFileName As String = ""
    Private BasicImageFileName As String = ""
    Private mdtBinBulk As DataSet  'holds records for Bin/Bulk
    Private mProductTypeId As Integer 'holds id of product's type i.e. Tangible, intangible, service etc
    Private mIsIntangible As Boolean 'is true if type id is service or intangible etc

    Private iManufacturerid As Integer
    Private bSuppliersLoading As Boolean = False
    Private bSingleSupplier As Boolean = False
    Private dtCostAccountCodeLookup As New DataTable 'holds record of costing account codes

    'adding original product category change for logging
    Private OriginalProductCategory As String
    Private ChangedProductCategory As String

    ''' <summary>
    ''' Typed as Object, so its members are late-bound; a search form is built whenever this form is
    ''' constructed.
    ''' </summary>
    Private productSearchObjId As Object = New frmProductSearchNew

    ''' <summary>
    ''' Designer controls exist only after InitializeComponent, so setup touching them belongs below
    ''' that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

End Class
