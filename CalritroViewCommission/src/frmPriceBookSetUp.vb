' Holds the state of a price book setup form that inherits frmBase and implements
' IPriceBookSetUpView, together with its constructor and disposal. The fields keep the selected
' price book IDs, copy targets, reference data lookups, the current and searched price book, and
' row icon bitmaps. Construction builds the form's controls, and Dispose releases its component
' container before the base form.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmPriceBookSetUp
    Inherits Calritro.View.Common.frmBase
    Implements IPriceBookSetUpView

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtCommMarginApply As System.Windows.Forms.TextBox
    Friend WithEvents cboProductCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblProductCategory As System.Windows.Forms.Label

#Region "VARIABLES"

    Private objPresenter As PriceBookSetUpPresenter = Nothing

    Private mSelectedPriceBookIDList As List(Of Integer)

    ''' <summary>
    ''' The effective date, category ID and name kept as a set of values for a price book copy.
    ''' </summary>
    Private mCopyPriceBookEffectiveDate As Date
    Private mCopyPriceBookCategoryID As Integer
    Private mCopyPriceBookName As String

    ''' <summary>
    ''' Starts at 0 until a product category is set.
    ''' </summary>
    Private mProductCategoryID As Integer = 0

    Private mProductCategoryList As List(Of ReferenceData)
    Private mProductCategoryLookUpList As List(Of ReferenceData)
    Private mProductDepartmentLookUpList As List(Of ReferenceData)
    Private mConnectionTypeLookUpList As List(Of ReferenceData)

    Private mElementTypeList As List(Of ReferenceData)
    Private mCommissionRuleList As List(Of ReferenceData)

    Private mMappingNetworkCommissionElementList As List(Of ReferenceData)
    Private mNetworkCommissionElementList As List(Of PriceBookCommissionStructure)

    Private mLastSavedConnectionTypes As List(Of PriceBookConnectionType)

    ''' <summary>
    ''' Fully qualified because inside this namespace a bare PriceBook would resolve to the
    ''' imported Calritro.View.PriceBook namespace rather than the web service type.
    ''' </summary>
    Private mPriceBook As Calritro.View.Common.wsPriceBookAPI.PriceBook
    Private mPriceBookSearched As Calritro.View.Common.wsPriceBookAPI.PriceBook

    Private mDS As DataSet

    ''' <summary>
    ''' These field initializers run before the constructor body, so the five icons are created from
    ''' resources before InitializeComponent builds the controls.
    ''' </summary>
    Private mPLUS As New Bitmap(CType(My.Resources.ResourceManager.GetObject("ss_sub_plus_16"), Image))
    Private mMINUS As New Bitmap(CType(My.Resources.ResourceManager.GetObject("ss_sub_minus_16"), Image))
    Private mBLANK As New Bitmap(CType(My.Resources.ResourceManager.GetObject("blank"), Image))
    Private mDELETE As New Bitmap(CType(My.Resources.ResourceManager.GetObject("delete2"), Image))
    Private mADD As New Bitmap(CType(My.Resources.ResourceManager.GetObject("add"), Image))

    Private mIsAdvanced As Boolean = False
    Private mPublished As Boolean = False
    Private mCurrentPriceBookIndex As Integer = 0
    ''' <summary>
    ''' Starts True, so save confirmations are ignored by default.
    ''' </summary>
    Private mIsIgnoreSaveConfirmations As Boolean = True

    Private mCopyPriceBookID As Integer = 0


    ''' <summary>
    ''' Search Within
    ''' </summary>
    Private bSearchWithin As Boolean = False

    Private strCurrency As String = String.Empty

    Private acceptableKey As Boolean = False

    ''' <summary>
    ''' Sign dollar or percent
    ''' </summary>
    Private sign As String = String.Empty

    Dim mSlectedPricesBookIDs As List(Of Integer)

#End Region


#Region "CONSTUCTOR AND DESTRUCTORS"

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent creates them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block runs MyBase.Dispose even if disposing the component container throws.
        Try
            ' The container is released only on an explicit dispose, when disposing is True, and
            ' only if one was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#End Region

End Class
