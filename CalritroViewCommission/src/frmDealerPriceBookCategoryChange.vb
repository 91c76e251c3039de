' Runs a dialog for changing a dealer's price book category and effective date, in the view role
' of a presenter pattern. The caller fills the dealer and preset selections, the load step lets
' the presenter run, and initialize then sets the controls from those presets. Save hands control
' to the presenter, which reads the choices back through the interface properties. The caller
' learns the outcome from IsCategorySaved after the form closes.
Imports Calritro.View.Presenter
Imports Calritro.View.Common
Imports Calritro.View.PriceBook
Imports Calritro.View.Common.wsUtilityAPI

Public Class frmDealerPriceBookCategoryChange

    Inherits frmBase
    Implements IDealerPriceBookCategoryChangeView

#Region "Members"
    ''' <summary>
    ''' Created on first use by the Presenter property, so any member that touches Presenter gets
    ''' the same instance bound to this form.
    ''' </summary>
    Private objPresenter As Calritro.View.Presenter.DealerPriceBookCategoryChangePresenter = Nothing
    Private mDealerID As Integer
    Private mDealerName As String
    Private mNetworkSelected As Integer
    Private mPriceBookCategorySelected As Integer
    ''' <summary>
    ''' Nothing here is Date.MinValue, which initialize treats as "no date supplied" and replaces
    ''' with a default.
    ''' </summary>
    Private mEffectiveDate As Date = Nothing
    ''' <summary>
    ''' Set only after the presenter reports a successful save, so a caller can tell Save from
    ''' Cancel or the close box.
    ''' </summary>
    Private mCategorySaved As Boolean = False
    Private mPriceBookTypeID As Integer = 0
#End Region

    Private Property Presenter() As Calritro.View.Presenter.DealerPriceBookCategoryChangePresenter
        Get
            If objPresenter Is Nothing Then
                ' The presenter receives this form as its view, which is how it reads and writes
                ' the interface properties below.
                objPresenter = New Calritro.View.Presenter.DealerPriceBookCategoryChangePresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Calritro.View.Presenter.DealerPriceBookCategoryChangePresenter)
            objPresenter = value
        End Set
    End Property

#Region "Component Event Methods"

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try

            Me.Cursor = cSession.BusyMousePointer()
            ' When OnSave returns False the form stays open for correction; only True marks the
            ' save and closes.
            If Me.Presenter.OnSave() Then
                IsCategorySaved = True
                Me.Close()
            End If

        Catch ex As Exception

            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)

        Finally
            ' Runs on success, failure and close alike, so the busy cursor never stays on the
            ' form.
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            Dim objfrmDealerPriceBookCategoryHistory As New frmDealerPriceBookCategoryHistory
            With objfrmDealerPriceBookCategoryHistory
                .CalritroOwner = Me
                .StartPosition = FormStartPosition.CenterScreen
                .DealerID = DealerID
                .DealerName = DealerName
                .IsSelectFirstNetwork = True
                ' The history form gets the same dealer and price book type, so it shows records
                ' for the context being edited.
                .PriceBookTypeID = PriceBookTypeID

                ' A disabled network box means the caller preset the network, so history is
                ' limited to that one network instead of every network.
                If cboNetwork.Enabled = False Then
                    Dim nIDs As New List(Of Integer)
                    nIDs.Add(cboNetwork.SelectedValue)
                    .SelectedNetworkIDList = nIDs
                End If

                .ShowDialog()
                ' Disposal is explicit because a form shown with ShowDialog is hidden, not
                ' disposed, when it closes.
                .Dispose()
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region


    Private Sub frmDealerPriceBookCategoryChange_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' initialize sets selections on the combo boxes, so it runs after the presenter's load
            ' step has had its chance to fill them.
            Presenter.OnFormLoad()
            initialize()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#Region "Commom Form Methods"
    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements IBaseView.LoadForm
        Try
            ' The integer becomes a FormStartPosition; the default 1 is CenterScreen.
            Me.StartPosition = iFormStartPosition
            If showDialog Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        Try
            ' Returns True only for Yes; closing the box counts as No.
            Return MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal value As String)
            ' Setting any of these write-only message properties shows a modal box at once; only
            ' the icon differs between error, validation and information.
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property
    Public WriteOnly Property ValidationMessage() As String Implements IMessages.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property
    Public WriteOnly Property ShowMessage() As String Implements IMessages.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public Property NetworkList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryChangeView.NetworkList
        Get
            Return CType(cboNetwork.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            ' DisplayMember and ValueMember are set after the list, so SelectedValue yields the ID
            ' field of the chosen ReferenceData.
            cboNetwork.DataSource = value
            cboNetwork.DisplayMember = "Name"
            cboNetwork.ValueMember = "ID"
        End Set
    End Property

    Public Property PriceBookCategoryList() As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData) Implements IDealerPriceBookCategoryChangeView.PriceBookCategoryList
        Get
            Return CType(cboPriceBookCategory.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Common.wsUtilityAPI.ReferenceData))
            cboPriceBookCategory.DataSource = value
            cboPriceBookCategory.DisplayMember = "Name"
            cboPriceBookCategory.ValueMember = "ID"
        End Set
    End Property

    Public Property EffectiveDate() As Date Implements IDealerPriceBookCategoryChangeView.EffectiveDate
        Get
            ' The date comes straight from the picker, so the presenter sees whatever the user
            ' left there, including the default set in initialize.
            Return dtpEffectiveDate.Value
        End Get
        Set(ByVal value As Date)
        End Set
    End Property

    Public Property NetworkID() As Integer Implements IDealerPriceBookCategoryChangeView.NetworkID
        Get
            ' SelectedValue is an Object turned into an Integer implicitly; with no selection it
            ' is Nothing and gives 0.
            Return cboNetwork.SelectedValue
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property


    Public Property PriceBookCategoryID() As Integer Implements IDealerPriceBookCategoryChangeView.PriceBookCategoryID
        Get
            Return cboPriceBookCategory.SelectedValue
        End Get
        Set(ByVal value As Integer)
        End Set
    End Property

    Public Property DealerID() As Integer Implements IDealerPriceBookCategoryChangeView.DealerID
        Get
            Return mDealerID
        End Get
        Set(ByVal value As Integer)
            mDealerID = value
        End Set
    End Property


    Public Property DealerName() As String
        Get
            Return mDealerName
        End Get
        Set(ByVal value As String)
            mDealerName = value
        End Set
    End Property

    Public Property SelectedNetworkID() As Integer
        Get
            Return mNetworkSelected
        End Get
        Set(ByVal value As Integer)
            mNetworkSelected = value
        End Set
    End Property

    Public Property SelectedPriceBookCategoryID() As Integer
        Get
            Return mPriceBookCategorySelected
        End Get
        Set(ByVal value As Integer)
            mPriceBookCategorySelected = value
        End Set
    End Property

    Public Property SelectedEffectiveDate() As Date
        Get
            ' Drops the time part so only the calendar day is used; an unset value stays
            ' Date.MinValue.
            Return mEffectiveDate.Date
        End Get
        Set(ByVal value As Date)
            mEffectiveDate = value
        End Set
    End Property
    Public Property IsCategorySaved() As Boolean
        Get
            Return mCategorySaved
        End Get
        Set(ByVal value As Boolean)
            mCategorySaved = value
        End Set
    End Property
    Private Sub initialize()
        Try

            ' With type 2 the network panel is hidden and the form shrinks to 190 pixels, and no
            ' network selection is made.
            If PriceBookTypeID = 2 Then
                pnlNetwork.Visible = False
                Me.Height = 190
            Else
                ' A preset network is selected and locked so the user cannot change it; 0 means
                ' none was preset and the user may pick.
                If SelectedNetworkID <> 0 Then
                    cboNetwork.SelectedValue = SelectedNetworkID
                    cboNetwork.Enabled = False
                Else
                    ' Picks the first network; with an empty list this throws, and the exception
                    ' reaches the message box in the Load handler.
                    cboNetwork.SelectedIndex = 0
                    cboNetwork.Enabled = True
                End If
            End If

            ' Zero leaves the category box on whatever the data binding selected.
            If SelectedPriceBookCategoryID <> 0 Then
                cboPriceBookCategory.SelectedValue = SelectedPriceBookCategoryID
            End If

            If SelectedEffectiveDate <> Nothing Then
                dtpEffectiveDate.Value = SelectedEffectiveDate
            Else
                ' Defaults to the first day of next month: day 17 of month 12 becomes day 1 of
                ' month 12, then day 1 of month 1 of the next year.
                dtpEffectiveDate.Value = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(1)
            End If

            lblDealer.Text = DealerName

        Catch ex As Exception
            Throw ex
        End Try

    End Sub



#End Region

    ''' <summary>
    ''' Read by initialize to decide whether the network panel is shown, and passed on to the
    ''' history form.
    ''' </summary>
    Public Property PriceBookTypeID As Integer Implements IDealerPriceBookCategoryChangeView.PriceBookTypeID
        Get
            Return mPriceBookTypeID
        End Get
        Set(value As Integer)
            mPriceBookTypeID = value
        End Set
    End Property
End Class
