' Maps each view property directly onto a form control, so the presenter reads and writes the form
' only through the view interface and never touches the controls. The presenter is built on first
' use and shared by the Load, Save and Delete handlers. Each of those handlers forwards to it and
' shows any exception in a plain message box. LoadForm sets the start position and shows the form,
' and the Load event then asks the presenter to fill the lookups. The two ID properties depend on
' their lists being bound first.
Imports Calritro.View.Presenter.Stock
Imports AllCom = Calritro.View.Common

''' <summary>
''' Edits one trackable (serial number) format for the trackable format search: name, description,
''' data type, format type, length limits and whether it is entered at the till. The presenter
''' loads the lookups, saves, deletes and refreshes the search list that opened it.
''' </summary>
Public Class TrackableFormatDetails
    Implements StockView.ITrackableFormatDetailsView

    Private lpresenter As TrackableFormatDetailsPresenter = Nothing
    Private mOwnerView As StockView.ITrackableFormatSearchView
    Private mCurrentTrackableFormat As AllCom.wsStockAPI.TrackableFormats

    Private ReadOnly Property Presenter() As TrackableFormatDetailsPresenter
        Get
            ' Built on first access, normally from the Load handler, and then reused, so every
            ' handler talks to the same presenter, which holds this form as its view.
            If lpresenter Is Nothing Then
                lpresenter = New TrackableFormatDetailsPresenter(Me)
            End If
            Return lpresenter
        End Get
    End Property

    Public Property TrackableFormatName() As String Implements StockView.ITrackableFormatDetailsView.TrackableFormatName
        Get
            Return txtName.Text
        End Get
        Set(ByVal Value As String)
            txtName.Text = Value
        End Set
    End Property

    Public Property Description() As String Implements StockView.ITrackableFormatDetailsView.Description
        Get
            Return txtDescription.Text
        End Get
        Set(ByVal Value As String)
            txtDescription.Text = Value
        End Set
    End Property

    Public Property DataTypeID() As Integer Implements StockView.ITrackableFormatDetailsView.DataTypeID
        Get
            ' SelectedValue is Nothing before a list is bound or when nothing is picked; the
            ' getter then returns 0 instead of failing in CInt.
            Return If(cmbDataType.SelectedValue Is Nothing, 0, CInt(cmbDataType.SelectedValue))
        End Get
        Set(ByVal Value As Integer)
            ' The ID is matched against the ID member of the bound items, so DataTypeList has to
            ' be set before this for the choice to show.
            cmbDataType.SelectedValue = Value
        End Set
    End Property

    Public Property DataTypeList() As List(Of AllCom.wsUtilityAPI.ReferenceData) Implements StockView.ITrackableFormatDetailsView.DataTypeList
        Get
            ' Returns the list object last assigned, or Nothing before any list is set.
            Return CType(cmbDataType.DataSource, List(Of AllCom.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal Value As List(Of AllCom.wsUtilityAPI.ReferenceData))
            ' Display and value members are set before DataSource so the combo binds with Name and
            ' ID from the start and SelectedValue yields the integer ID.
            cmbDataType.DisplayMember = "Name"
            cmbDataType.ValueMember = "ID"
            cmbDataType.DataSource = Value
        End Set
    End Property

    Public Property TrackableFormatTypeID() As Integer Implements StockView.ITrackableFormatDetailsView.TrackableFormatTypeID
        Get
            Return If(cmbFormatType.SelectedValue Is Nothing, 0, CInt(cmbFormatType.SelectedValue))
        End Get
        Set(ByVal Value As Integer)
            ' Like DataTypeID, this needs TrackableFormatTypeList bound first.
            cmbFormatType.SelectedValue = Value
        End Set
    End Property

    Public Property TrackableFormatTypeList() As List(Of AllCom.wsUtilityAPI.ReferenceData) Implements StockView.ITrackableFormatDetailsView.TrackableFormatTypeList
        Get
            Return CType(cmbFormatType.DataSource, List(Of AllCom.wsUtilityAPI.ReferenceData))
        End Get
        Set(ByVal Value As List(Of AllCom.wsUtilityAPI.ReferenceData))
            cmbFormatType.DisplayMember = "Name"
            cmbFormatType.ValueMember = "ID"
            cmbFormatType.DataSource = Value
        End Set
    End Property

    Public Property MinLength() As Integer Implements StockView.ITrackableFormatDetailsView.MinLength
        Get
            Return CInt(nudMinLength.Value)
        End Get
        Set(ByVal Value As Integer)
            ' The control throws if the value lies outside its Minimum and Maximum, so a stored
            ' length beyond that range fails here.
            nudMinLength.Value = Value
        End Set
    End Property

    Public Property MaxLength() As Integer Implements StockView.ITrackableFormatDetailsView.MaxLength
        Get
            Return CInt(nudMaxLength.Value)
        End Get
        Set(ByVal Value As Integer)
            nudMaxLength.Value = Value
        End Set
    End Property

    Public Property IsEnteredAtPOS() As Boolean Implements StockView.ITrackableFormatDetailsView.IsEnteredAtPOS
        Get
            Return chkEnteredAtPOS.Checked
        End Get
        Set(ByVal Value As Boolean)
            chkEnteredAtPOS.Checked = Value
        End Set
    End Property

    ''' <summary>
    ''' The search list that opened this form (the view's Owner, which Form.Owner already names).
    ''' </summary>
    Public Property OwnerSearchView() As StockView.ITrackableFormatSearchView Implements StockView.ITrackableFormatDetailsView.Owner
        Get
            Return mOwnerView
        End Get
        Set(ByVal Value As StockView.ITrackableFormatSearchView)
            mOwnerView = Value
        End Set
    End Property

    ''' <summary>
    ''' A new format is one with ObjectID 0, so the presenter's save sends it as new.
    ''' </summary>
    Public Property CurrentTrackableFormat() As AllCom.wsStockAPI.TrackableFormats Implements StockView.ITrackableFormatDetailsView.CurrentTrackableFormat
        Get
            ' Never returns Nothing: the first read with no format set creates an empty one, and
            ' later reads return that same object, so edits made to it are kept.
            If mCurrentTrackableFormat Is Nothing Then mCurrentTrackableFormat = New AllCom.wsStockAPI.TrackableFormats
            Return mCurrentTrackableFormat
        End Get
        Set(ByVal Value As AllCom.wsStockAPI.TrackableFormats)
            mCurrentTrackableFormat = Value
            ' Delete shows only for a format whose ObjectID is above 0; Nothing or an unsaved
            ' format hides it. ShowDelete can still change it afterwards, and the last write wins.
            btnDelete.Visible = Value IsNot Nothing AndAlso Value.ObjectID > 0
        End Set
    End Property

    Public WriteOnly Property ShowDelete() As Boolean Implements StockView.ITrackableFormatDetailsView.ShowDelete
        Set(ByVal Value As Boolean)
            btnDelete.Visible = Value
        End Set
    End Property

    Public WriteOnly Property ErrorMessage() As String Implements IMessages.ErrorMessage
        Set(ByVal Value As String)
            ' All four message members use the session's application name as caption and differ
            ' only in icon and buttons.
            MessageBox.Show(Value, AllCom.cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    Public WriteOnly Property ShowMessage() As String Implements IMessages.ShowMessage
        Set(ByVal Value As String)
            MessageBox.Show(Value, AllCom.cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    Public WriteOnly Property ValidationMessage() As String Implements IMessages.ValidationMessage
        Set(ByVal Value As String)
            MessageBox.Show(Value, AllCom.cSession.AppName, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End Set
    End Property

    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IMessages.Confirm
        Return MessageBox.Show(confirmationMsg, AllCom.cSession.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes
    End Function

    Public Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements StockView.ITrackableFormatDetailsView.LoadForm
        ' The integer is cast to FormStartPosition, so the default 1 means CenterScreen; it is set
        ' before showing so it takes effect.
        StartPosition = CType(iFormStartPosition, FormStartPosition)
        If showDialog Then
            ' ShowDialog blocks until the form closes and Show returns at once; either way the
            ' Load event then runs the presenter's load.
            Me.ShowDialog()
        Else
            Show()
        End If
    End Sub

    Private Sub TrackableFormatDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Any exception from the presenter is shown as a bare message, and the form stays
            ' open.
            Presenter.OnFormLoad()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Presenter.OnSave()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            Presenter.OnDelete()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
