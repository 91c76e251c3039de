' A passive view that hands itself to ItemLocationPresenter and maps the IItemLocationView members
' onto two combo boxes: lists as DataSource and IDs as SelectedValue, bound to each row's ID.
' Control flows from Load into presenter.OnLoad and from a location change into
' presenter.OnLocationSelect. Exceptions from either call are shown in a message box and not
' rethrown.
Imports Calritro.View.RepairView
Imports Calritro.View.Presenter.Repair
Imports ReferenceData = Calritro.View.Common.wsReference.ReferenceData

''' <summary>
''' The location (and bin/bulk container) an item of a repair order goes to: the IItemLocationView
''' of ItemLocationPresenter, which fills the locations of the signed-in site on load and the
''' containers of the chosen location.
''' </summary>
Public Class ItemLocation
    Inherits UserControl
    Implements IItemLocationView

    Private ReadOnly presenter As ItemLocationPresenter
    Friend lblLocation As New Label With {.Text = Common.mCommon.TranslateText("Location", ""), .AutoSize = True, .Location = New Point(3, 7)}
    Friend WithEvents cmbLocation As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(70, 3), .Width = 200, .ValueMember = "ID", .DisplayMember = "Name"}
    Friend lblBinBulk As New Label With {.Text = Common.mCommon.TranslateText("Bin/Bulk", ""), .AutoSize = True, .Location = New Point(290, 7)}
    Friend WithEvents cmbBinBulk As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(357, 3), .Width = 200, .ValueMember = "ID", .DisplayMember = "Name"}

    Public Sub New()
        Controls.AddRange(New Control() {lblLocation, cmbLocation, lblBinBulk, cmbBinBulk})
        ' The presenter receives this control as its IItemLocationView.
        presenter = New ItemLocationPresenter(Me)
    End Sub

    Private Sub ItemLocation_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            presenter.OnLoad()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The containers are listed only where bin/bulk is shown.
    ''' </summary>
    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbLocation.SelectedIndexChanged
        Try
            ' Assigning DataSource can also raise this event, so the -1 check skips an empty or
            ' cleared list. With bin/bulk hidden, no containers are fetched at all.
            If IsBinBulkVisible AndAlso cmbLocation.SelectedIndex > -1 Then presenter.OnLocationSelect()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Property IsBinBulkVisible As Boolean Implements IItemLocationView.IsBinBulkVisible
        Get
            ' Visible reads False while any parent is hidden, so this can return False after being
            ' set True, for example before the control is shown. The location handler then skips
            ' the container load.
            Return cmbBinBulk.Visible
        End Get
        Set(ByVal value As Boolean)
            cmbBinBulk.Visible = value
            lblBinBulk.Visible = value
        End Set
    End Property

    Public Property ItemLocationList As List(Of ReferenceData) Implements IItemLocationView.ItemLocationList
        Get
            ' Returns Nothing when no list is bound or the bound source is of another type.
            Return TryCast(cmbLocation.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cmbLocation.DataSource = value
        End Set
    End Property

    Public Property ItemContainerList As List(Of ReferenceData) Implements IItemLocationView.ItemContainerList
        Get
            Return TryCast(cmbBinBulk.DataSource, List(Of ReferenceData))
        End Get
        Set(ByVal value As List(Of ReferenceData))
            cmbBinBulk.DataSource = value
        End Set
    End Property

    Public Property SelectedItemLocationID As Integer Implements IItemLocationView.SelectedItemLocationID
        Get
            ' No selection gives 0, for example with an empty list. A value that CInt cannot
            ' convert would throw.
            Return If(cmbLocation.SelectedValue Is Nothing, 0, CInt(cmbLocation.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            ' Ignored while no list is bound, so the list must be assigned before the ID, or the
            ' ID is lost.
            If cmbLocation.DataSource IsNot Nothing Then cmbLocation.SelectedValue = value
        End Set
    End Property

    Public Property SelectedItemContainerID As Integer Implements IItemLocationView.SelectedItemContainerID
        Get
            Return If(cmbBinBulk.SelectedValue Is Nothing, 0, CInt(cmbBinBulk.SelectedValue))
        End Get
        Set(ByVal value As Integer)
            ' Same rule: ItemContainerList must be assigned before this ID.
            If cmbBinBulk.DataSource IsNot Nothing Then cmbBinBulk.SelectedValue = value
        End Set
    End Property
End Class
