' Form that inherits the common base form and implements the price book products view interface.
' Dispose releases the designer component container before handing off to the base class. The
' fields hold the panels, select-all and select-none links, product code boxes and combination
' button, along with a presenter reference, lookup lists, search and filter lists of price book
' commissions, three integer-keyed dictionaries, a DataSet and state flags. The constructor builds
' the controls through InitializeComponent; until then every control field is Nothing.
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsCommissionItemAPI
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Utility.CommonFunctions
Imports Calritro.View.Utility.CommonConstants

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmAddRemovePriceBookProducts : Inherits Calritro.View.Common.frmBase
    Implements Calritro.View.PriceBook.IAddRemovePriceBookProductsView

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes the base disposal run even when disposing the component container
        ' throws.
        Try
            ' The container is disposed only on an explicit Dispose(True) call, and only if it was
            ' ever assigned.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            ' This runs on every path, including after an exception, so the base form is always
            ' released.
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses bind to these controls' events, and those bindings move to
    ''' any control later assigned to the field.
    ''' </summary>
    Friend WithEvents pnlSelectOptions As System.Windows.Forms.Panel
    Friend WithEvents lnkProductsNotSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkProductsNotSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents lnkProductsInSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkProductsInSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel10 As System.Windows.Forms.Panel
    Friend WithEvents lnkHandsetsSelectNone As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkHandsetsSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlBottomSeperator As System.Windows.Forms.Panel
    Friend WithEvents lblBottomSeperator As System.Windows.Forms.Label
    Friend WithEvents pnlGenerateAllCombinations As System.Windows.Forms.Panel
    Friend WithEvents btnGenerateAllCombinations As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtProductNotInPriceBookProductCode As System.Windows.Forms.TextBox
    Friend WithEvents lblProductCode As System.Windows.Forms.Label
    Friend WithEvents txtProductInPriceBookProductCode As System.Windows.Forms.TextBox
    Friend WithEvents lblProductCode2 As System.Windows.Forms.Label

#Region "Private variables"
    ''' <summary>
    ''' Lists, dictionaries and the presenter start as Nothing, so code reading them must check for
    ''' Nothing or assign them first.
    ''' </summary>
    Private objPresenter As AddRemovePriceBookProductsPresenter = Nothing
    Private mProductDepartmentLookUpList As List(Of Common.wsUtilityAPI.ReferenceData) = Nothing
    Private mProductCategoryLookUpList As List(Of Common.wsUtilityAPI.ReferenceData) = Nothing
    Private mProductsInPriceBookSearchList As List(Of Common.wsPriceBookAPI.PriceBookCommission) = Nothing
    Private mProductsNotInPriceBookSearchList As List(Of Common.wsPriceBookAPI.PriceBookCommission) = Nothing
    Private mCombinationsInPriceBookSearchList As List(Of Common.wsPriceBookAPI.PriceBookCommission) = Nothing
    Private mCombinationsNotInPriceBookSearchList As List(Of Common.wsPriceBookAPI.PriceBookCommission) = Nothing
    Private mCombinationsInPriceBookFilterList As List(Of Common.wsPriceBookAPI.PriceBookCommission) = Nothing
    Private mCombinationsNotInPriceBookFilterList As List(Of Common.wsPriceBookAPI.PriceBookCommission) = Nothing
    Private mPriceBook As Dictionary(Of Integer, String) = Nothing
    Private mPriceBookCategory As Dictionary(Of Integer, String) = Nothing
    Private mNetwork As Dictionary(Of Integer, String) = Nothing
    ''' <summary>
    ''' Assigning Nothing to a Date yields its default value, midnight on 1 January of year 1, not a
    ''' null.
    ''' </summary>
    Private mEffectiveFrom As Date = Nothing
    ''' <summary>
    ''' Created eagerly, unlike the lists above, so it is never Nothing.
    ''' </summary>
    Private mDS As New DataSet
    ''' <summary>
    ''' Fixed table names, so each name is spelled the same wherever it is used.
    ''' </summary>
    Private Const cProductsInTable As String = "ProductsInPriceBook"
    Private Const cProductsNotInTable As String = "ProductsNotInPriceBook"
    Private Const cHandsetTable As String = "Handsets"
    ''' <summary>
    ''' Values 1, 2 and 3 are distinct, so a single integer can tell the three sources apart.
    ''' </summary>
    Private Const cFromProductNotIn As Integer = 1
    Private Const cFromProductsIn As Integer = 2
    Private Const cFromHandsets As Integer = 3
    Private bLoaded As Boolean = False
    Private bInvalidFocus As Boolean = False
    Private bInvalidCheck As Boolean = False
    ''' <summary>
    ''' With no initializer, this starts at 0 and the flag below starts at False.
    ''' </summary>
    Private mSelectedProductID As Integer
    Private mIsAllCombinationsLoaded As Boolean
#End Region

#Region "Constructor"
    Public Sub New()
        InitializeComponent()
    End Sub
#End Region

End Class
