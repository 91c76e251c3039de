' Collects the copy's name, category and effective date, plus a commission rule and a copy flag
' for commission books. It then drives the copy through late-bound calls on the owning form, so
' the owner's members are resolved at run time and a missing one fails only when OK is pressed.
' The presenter is built in the constructor with this form as its view, and its OnFormLoad runs
' before the source values are placed in the controls. The owner must get its name, category and
' date before LoadCopyPriceBook and the save, and the new book's ID is read back only after a save
' reports success.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI

''' <summary>
''' The options of a price book copy, opened by the price book and selling price book set up
''' screens with the source book (PriceBookID) and its name, category and date. OK makes the copy
''' on the owner: its new name, category and effective date are set, the source is loaded as a copy
''' (LoadCopyPriceBook), the chosen commission rule applied to every element (commission books
''' only), the copy saved, and its commissions copied (with their values when asked); the owner's
''' PriceBookIDs then hold the new book. Cancel leaves the owner's list empty.
''' </summary>
Public Class frmPriceBookSetupCopyOptions
    Implements Calritro.View.PriceBook.IPriceBookCopyOptionsView

    Private mPresenter As Calritro.View.Presenter.PriceBookCopyOptionsPresenter

    ''' <summary>
    ''' Set by the opening screen before the form is shown; PriceBookID is the source book handed to
    ''' LoadCopyPriceBook.
    ''' </summary>
    Public Property PriceBookID As Integer
    Public Property PriceBookCategoryID As Integer
    Public Property EffectiveDate As Date
    Public Property PriceBookName As String

    Public Sub New()
        InitializeComponent()
        mPresenter = New Calritro.View.Presenter.PriceBookCopyOptionsPresenter(Me)
    End Sub

    ''' <summary>Only the commission price book set up copies commissions.</summary>
    Private ReadOnly Property IsCommissionBook As Boolean
        Get
            ' A Nothing owner or any other owner type yields False, so the commission controls and
            ' calls are skipped.
            Return TypeOf CalritroOwner Is frmPriceBookSetUp
        End Get
    End Property

    Private Sub frmPriceBookSetupCopyOptions_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mPresenter.OnFormLoad()
            lblSource.Text = mCommon.TranslateText("Copy of", "") & " " & PriceBookName
            txtPriceBookName.Text = PriceBookName
            ' A category ID of zero or less leaves the combo's own selection as bound.
            If PriceBookCategoryID > 0 Then cboPriceBookCategory.SelectedValue = PriceBookCategoryID
            ' An unset Date holds Date.MinValue, which is below the picker's MinDate, so it falls
            ' back to today rather than making the assignment throw.
            dtpEffectiveDate.Value = If(EffectiveDate > dtpEffectiveDate.MinDate, EffectiveDate, Date.Today)
            lblCommissionRule.Visible = IsCommissionBook
            cboCommissionRule.Visible = IsCommissionBook
            chkCopyExistingCommission.Visible = IsCommissionBook
        Catch ex As Exception
            ' A load failure is only reported, and the form stays open with whatever values were
            ' set before it.
            ErrorMessage = ex.Message
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' A blank or whitespace-only name keeps the dialog open with nothing sent to the
            ' owner.
            If txtPriceBookName.Text.Trim().Length = 0 Then
                ValidationMessage = mCommon.TranslateText("Please enter the price book name", "")
                Exit Sub
            End If
            If cboPriceBookCategory.SelectedValue Is Nothing Then
                ValidationMessage = mCommon.TranslateText("Please select the price book category", "")
                Exit Sub
            End If
            ' The Finally block restores the cursor on every later exit, including a failed save.
            Me.Cursor = cSession.BusyMousePointer
            ' Typed as Object so members of either owner screen bind at run time.
            Dim oOwner As Object = CalritroOwner
            oOwner.PriceBookName = txtPriceBookName.Text.Trim()
            oOwner.PriceBookCategoryID = CInt(cboPriceBookCategory.SelectedValue)
            ' .Date drops any time part the picker carries.
            oOwner.EffectiveDate = dtpEffectiveDate.Value.Date
            If IsCommissionBook Then oOwner.CopyPriceBookID = PriceBookID
            oOwner.LoadCopyPriceBook(PriceBookID)
            ' Only a selected rule with a positive ID is applied; for example, rule 5 becomes
            ' ApplyCommonValues(5, 0.0, True, False) on the loaded copy before it is saved.
            If IsCommissionBook AndAlso cboCommissionRule.SelectedValue IsNot Nothing AndAlso CInt(cboCommissionRule.SelectedValue) > 0 Then
                oOwner.ApplyCommonValues(CInt(cboCommissionRule.SelectedValue), 0.0R, True, False)
            End If
            ' The two owner screens are saved through different SavePriceBook overloads, and
            ' either result is converted with CBool.
            Dim bSaved As Boolean = If(IsCommissionBook, CBool(oOwner.SavePriceBook()), CBool(oOwner.SavePriceBook(True)))
            ' On a failed save the dialog stays open, no commissions are copied and PriceBookIDs
            ' is left as it was.
            If Not bSaved Then Exit Sub
            If IsCommissionBook Then oOwner.CopyPriceBookCommission(IsCopyExistingCommission)
            ' Reads the ObjectID that the save gave the new book and hands it back as a
            ' one-element list.
            oOwner.PriceBookIDs = New List(Of Integer) From {CInt(oOwner.PriceBook.ObjectID)}
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            ErrorMessage = ex.Message
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Dim oOwner As Object = CalritroOwner
        ' An empty list tells the owner nothing was copied; with no owner this step is skipped.
        If oOwner IsNot Nothing Then oOwner.PriceBookIDs = New List(Of Integer)
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

#Region "IPriceBookCopyOptionsView"
    ''' <summary>
    ''' The getter returns Nothing when the combo is bound to anything other than a List(Of
    ''' ReferenceData).
    ''' </summary>
    Public Property PriceBookCategoryList As List(Of ReferenceData) Implements Calritro.View.PriceBook.IPriceBookCopyOptionsView.PriceBookCategoryList
        Get
            Return TryCast(cboPriceBookCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            ' Display and value members are set before DataSource so the combo binds to Name and
            ' ID straight away.
            cboPriceBookCategory.DisplayMember = "Name"
            cboPriceBookCategory.ValueMember = "ID"
            cboPriceBookCategory.DataSource = value
        End Set
    End Property

    Public Property CommissionRuleList As List(Of ReferenceData) Implements Calritro.View.PriceBook.IPriceBookCopyOptionsView.CommissionRuleList
        Get
            Return TryCast(cboCommissionRule.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cboCommissionRule.DisplayMember = "Name"
            cboCommissionRule.ValueMember = "ID"
            cboCommissionRule.DataSource = value
        End Set
    End Property

    Public Property IsCopyExistingCommission As Boolean Implements Calritro.View.PriceBook.IPriceBookCopyOptionsView.IsCopyExistingCommission
        Get
            Return chkCopyExistingCommission.Checked
        End Get
        Set(ByVal value As Boolean)
            chkCopyExistingCommission.Checked = value
        End Set
    End Property

    ''' <summary>
    ''' The integer is assigned as a FormStartPosition, so the default of 1 means CenterScreen.
    ''' </summary>
    Public Overloads Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements Calritro.View.IBaseView.LoadForm
        Me.StartPosition = iFormStartPosition
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements Calritro.View.IMessages.Confirm
        ' Returns True only when the user picks Yes.
        Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    ''' <summary>
    ''' Each message property shows a modal box at once and stores nothing.
    ''' </summary>
    Public WriteOnly Property ErrorMessage As String Implements Calritro.View.IMessages.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage As String Implements Calritro.View.IMessages.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage As String Implements Calritro.View.IMessages.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property
#End Region

End Class
