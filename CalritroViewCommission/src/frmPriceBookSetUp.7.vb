' Partial form class that acts as the view for a price book presenter and exposes the form's state
' through the IPriceBookSetUpView properties. Some properties read and write controls directly:
' the name text box, the active check box and the combo boxes. The others only keep values in
' member fields that the presenter sets and reads back. Changing the product department calls the
' presenter with no arguments, so any input it needs must come from state it can reach, such as
' these properties. Setting IsPublished also locks or unlocks the editing controls and the publish
' button.
Imports Calritro.ExceptionHandling.ExceptionPolicy
Imports Calritro.View.DataGrid
Imports Calritro.View.Common
Imports Calritro.View.PriceBook
Imports Calritro.View.Presenter.PriceBook
Imports Calritro.View.Common.DataGridEnumScheme
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.ExceptionHandling.ExceptionPolicy.DialogExceptionHandler
Imports Calritro.View.Common.wsOrderAPI
Imports Calritro.View.Common.wsPriceBookAPI
Imports System.Xml.Serialization
Imports Calritro.Framework
Imports Fireball.Windows.Forms
Imports Calritro.ExceptionHandling


Partial Public Class frmPriceBookSetUp
    Inherits Calritro.View.Common.frmBase
    Implements IPriceBookSetUpView

    ''' <summary>
    ''' Any exception from the presenter is caught here and shown in an error message box, so it
    ''' does not escape the event handler.
    ''' </summary>
    Private Sub cmbDepartment_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProductDepartment.SelectedIndexChanged
        Try
            Presenter.ProductCategoryByDepartment()
        Catch ex As Exception
            System.Windows.Forms.MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "IPriceBookSetUpView"

#If False Then ' The setter of PriceBookCategoryID, built with its getter in frmPriceBookSetup.6.vb.
    Public WriteOnly Property PriceBookCategoryID() As Integer Implements IPriceBookSetUpView.PriceBookCategoryID
        Set(ByVal value As Integer)
            cboPriceBookCategory.SelectedValue = value
        End Set
    End Property
#End If

    ''' <summary>
    ''' Stores and returns the same list instance it was given, so changes a caller makes to the
    ''' returned list are seen by every later reader.
    ''' </summary>
    Public Property CommissionRuleList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSetUpView.CommissionRuleList
        Get
            Return mCommissionRuleList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mCommissionRuleList = value
        End Set
    End Property

    Public Property MappingNetworkCommissionElementList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSetUpView.MappingNetworkCommissionElementList
        Get
            Return mMappingNetworkCommissionElementList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mMappingNetworkCommissionElementList = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the text box at the moment of the call, so the presenter always gets what is currently
    ''' typed rather than a cached value.
    ''' </summary>
    Public Property PriceBookName() As String Implements IPriceBookSetUpView.PriceBookName
        Get
            Return txtPriceBookName.Text
        End Get
        Set(ByVal value As String)
            txtPriceBookName.Text = value
        End Set
    End Property

    ''' <summary>
    ''' Bound straight to the check box, so this value and the control never disagree.
    ''' </summary>
    Public Property IsActive() As Boolean Implements IPriceBookSetUpView.IsActive
        Get
            Return chkActive.Checked
        End Get
        Set(ByVal value As Boolean)
            chkActive.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The flag is kept in mPublished, but setting it also drives the UI. With True, the status
    ''' label shows the translated "Published" text, and the name, network, category, date, search
    ''' button and all five check boxes are disabled. With False, those controls are enabled and the
    ''' label is hidden.
    ''' </summary>
    Public Property IsPublished() As Boolean Implements IPriceBookSetUpView.IsPublished
        Get
            Return mPublished
        End Get
        Set(ByVal value As Boolean)
            mPublished = value
            ' The label text is only assigned when publishing; when value is False the label is
            ' hidden, so any text left in it is never shown.
            If (value) Then
                lblStatus.Text = mCommon.TranslateText("Published", "")
            End If

            lblStatus.Visible = value
            txtPriceBookName.Enabled = Not value
            cboNetwork.Enabled = Not value
            cboPriceBookCategory.Enabled = Not value
            dtpEffectiveDate.Enabled = Not value
            btnSearch.Enabled = Not value
            chkActive.Enabled = Not value
            chkNew.Enabled = Not value
            chkUpgrade.Enabled = Not value
            chkMigrate.Enabled = Not value
            chkPrepay.Enabled = Not value


            ' OrElse stops before ObjectID is read when PriceBook is Nothing. A price book with
            ' ObjectID 0 keeps the publish button disabled whatever value is, so publishing needs
            ' a stored price book.
            If Me.PriceBook Is Nothing OrElse Me.PriceBook.ObjectID = 0 Then
                btnPublish.Enabled = False
            Else
                ' For a stored price book the button is simply Not value: enabled when
                ' unpublished, disabled once published.
                If value Then
                    btnPublish.Enabled = False
                Else
                    btnPublish.Enabled = True
                End If
            End If
        End Set
    End Property

    Public Property SearchedCredentials() As Global.Calritro.View.Common.wsPriceBookAPI.PriceBook Implements IPriceBookSetUpView.SearchedCredentials
        Get
            Return mPriceBookSearched
        End Get
        Set(ByVal value As Global.Calritro.View.Common.wsPriceBookAPI.PriceBook)
            mPriceBookSearched = value
        End Set
    End Property

    Public Property NetworkCommissionElementList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure) Implements IPriceBookSetUpView.NetworkCommissionElementList
        Get
            Return mNetworkCommissionElementList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure))
            mNetworkCommissionElementList = value
        End Set
    End Property

    ''' <summary>
    ''' Nothing is stored for this property; every read builds its result by calling
    ''' PriceBookCommissionStructureList with True.
    ''' </summary>
    Public Property ChangedCommissionStructureElementList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure) Implements IPriceBookSetUpView.ChangedCommissionStructureElementList
        Get
            Return PriceBookCommissionStructureList(True)
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsPriceBookAPI.PriceBookCommissionStructure))
        End Set
    End Property

    ''' <summary>
    ''' CInt turns a SelectedValue of Nothing, as when no item is selected, into 0. A selected value
    ''' that is not numeric raises a conversion exception.
    ''' </summary>
    Public Property SearchConnectionTypeID() As Integer Implements IPriceBookSetUpView.SearchConnectionTypeID
        Get
            Return CInt(cboConnectionType.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property SearchDepartmentID() As Integer Implements IPriceBookSetUpView.SearchDepartmentID
        Get
            Return CInt(cboProductDepartment.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    ''' <summary>
    ''' Kept only in a field; unlike the combo-backed lists below, assigning it binds nothing.
    ''' </summary>
    Public Property ConnectionTypeLookUpList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSetUpView.ConnectionTypeLookUpList
        Get
            Return mConnectionTypeLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mConnectionTypeLookUpList = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns whatever is bound to the combo, so this list and the combo's items are
    ''' one and the same.
    ''' </summary>
    Public Property CommissionRuleApplyList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSetUpView.CommissionRuleApplyList
        Get
            Return cboCommRetentionRuleApply.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData))
            ' ValueMember "ID" and DisplayMember "Name" must match property names on
            ' ReferenceData; SelectedValue then yields the ID, and the caption shows the Name.
            cboCommRetentionRuleApply.DataSource = value
            cboCommRetentionRuleApply.ValueMember = "ID"
            cboCommRetentionRuleApply.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' The CopyPriceBook values are held in fields only and no control shows them, so they keep
    ''' whatever the presenter last assigned.
    ''' </summary>
    Public Property CopyPriceBookEffectiveDate As Date Implements IPriceBookSetUpView.CopyPriceBookEffectiveDate
        Get
            Return mCopyPriceBookEffectiveDate
        End Get
        Set(ByVal value As Date)
            mCopyPriceBookEffectiveDate = value
        End Set
    End Property

    Public Property CopyPriceBookCategoryID As Integer Implements IPriceBookSetUpView.CopyPriceBookCategoryID
        Get
            Return mCopyPriceBookCategoryID
        End Get
        Set(ByVal value As Integer)
            mCopyPriceBookCategoryID = value
        End Set
    End Property

    Public Property CopyPriceBookName As String Implements IPriceBookSetUpView.CopyPriceBookName
        Get
            Return mCopyPriceBookName
        End Get
        Set(ByVal value As String)
            mCopyPriceBookName = value
        End Set
    End Property

    ''' <summary>
    ''' Plain field-backed flag; this class only stores it.
    ''' </summary>
    Public Property IsIgnoreSaveConfirmations() As Boolean Implements IPriceBookSetUpView.IsIgnoreSaveConfirmations
        Get
            Return mIsIgnoreSaveConfirmations
        End Get
        Set(ByVal value As Boolean)
            mIsIgnoreSaveConfirmations = value
        End Set
    End Property

    Public Property CopyPriceBookID() As Integer Implements IPriceBookSetUpView.CopyPriceBookID
        Get
            Return mCopyPriceBookID
        End Get
        Set(ByVal value As Integer)
            mCopyPriceBookID = value
        End Set
    End Property

    ''' <summary>
    ''' Field-backed and independent of the category combo, so it can differ from
    ''' SearchProductCategoryID, which reads the combo's current selection.
    ''' </summary>
    Public Property ProductCategoryID() As Integer Implements IPriceBookSetUpView.ProductCategoryID
        Get
            Return mProductCategoryID
        End Get
        Set(ByVal Value As Integer)
            mProductCategoryID = Value
        End Set
    End Property

    ''' <summary>
    ''' Assigning binds the list to the category combo; for example, a ReferenceData with ID 7 and
    ''' Name "Phones" is listed as "Phones", and choosing it makes SearchProductCategoryID return 7.
    ''' </summary>
    Public Property ProductCategoryViewList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSetUpView.ProductCategoryViewList
        Get
            Return cboProductCategory.DataSource
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData))
            cboProductCategory.DataSource = value
            cboProductCategory.ValueMember = "ID"
            cboProductCategory.DisplayMember = "Name"
        End Set
    End Property

    ''' <summary>
    ''' Stored without binding to any control, so it can hold a fuller list than the one
    ''' ProductCategoryViewList shows.
    ''' </summary>
    Public Property ProductCategoryLookUpList() As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData) Implements IPriceBookSetUpView.ProductCategoryLookUpList
        Get
            Return mProductCategoryLookUpList
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Global.Calritro.View.Common.wsUtilityAPI.ReferenceData))
            mProductCategoryLookUpList = value
        End Set
    End Property

    ''' <summary>
    ''' Reads the category combo at call time; with nothing selected the CInt conversion gives 0.
    ''' </summary>
    Public Property SearchProductCategoryID() As Integer Implements IPriceBookSetUpView.SearchProductCategoryID
        Get
            Return CInt(cboProductCategory.SelectedValue)
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property IsFillterByOption() As Boolean Implements IPriceBookSetUpView.IsFillterByOption
        Get

        End Get
        Set(ByVal value As Boolean)
        End Set
    End Property

#End Region

End Class
