' Declares the designer-side part of a product search form derived from frmBase. It disposes the
' designer component container along with the form, and holds caption and height constants plus
' private state for sale channel, price type, product, network, dealer, stock site and connection
' definitions, with cached tables and datasets. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text
Imports System.Runtime
Imports System.Web
Imports Calritro.View.Common
Imports System.Data.SqlClient

Imports mCommon = Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmProductSearchForChannels
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Designer components are released only on an explicit Dispose, not during finalization
        ' when disposing is False, and only when the container exists, since components may still
        ' be Nothing.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base class is disposed in both cases and after the form's own components, so frmBase
        ' cleanup always runs last.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Comparing a caption with these constants in this file ignores case because of Option Compare
    ''' Text.
    ''' </summary>
    Private Const SHOWADVANCE As String = "Advanced Search >>"
    Private Const HIDEADVANCE As String = "<< Simple"
    Private Const HANDSETHEIGHT As Integer = 85
    Private Const TARIFFHEIGHT As Integer = 130

#Region "Sales Type"
    Private miSaleChannel As mCommon.SaleOrderChannel
#End Region
#Region "Properties"

    'To Allow Selecting Multiple Products
    Dim mbWithMultipleSelect As Boolean
#End Region
    Private miProductTypeID As Integer
    Private miRelatedProductID As Integer
    Private miStockSiteID As Integer
    Private mdsProductDetails As DataSet
    Private miProductID As Integer
    Private mbIsDealerReturn As Boolean

#Region "Price type Enum"

    Private miPriceTypeID As mCommon.PriceType
#End Region
    Private mdvResult As DataView
    Private miNetworkID As Integer
    Private dtNetwork As DataTable
    Private miConnectionDefinitionID As Integer
    Private mbIsSharerTariff As Boolean
    Private bForConnect As Boolean
    Private miDealerID As Integer
    Private mbForDisplayingOnly As Boolean
    Private miTariffTypeID As Integer
    Private miBusinessTypeID As Integer
    Private msTrackableNumber As String
    Private mbColumnChanging As Boolean
    Private mTPointSupplierID As Integer
    Private mSaleDate As Date
    Private imNetDealerID As Integer
    Private miFulfillmentSiteID As Integer
    Private drSaleCustomer As DataRow
    Private dtTempSearch As DataSet
    Private dtProductCategories As DataTable
    Private btArrayMain() As Calritro.View.Common.wsReference.ReferenceData
    Private dtProduct As DataTable
    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable
    Private dtHandSetRestriction As DataTable

    Private selectedConnectionType As Integer

End Class
