Option Compare Text

''' <summary>
''' The details of one trackable item (a handset's IMEI, a SIM's serial ...), as the screens that
''' find one hand them over: the connection view's IMEI/SIM/PIN links, the track items search and
''' the consumer return. It only shows them.
''' </summary>
Public Class frmTrackableItemDetails
    Inherits frmBase

    Private ReadOnly lvwDetails As New ListView
    Private WithEvents btnClose As New Button

    Public Property TrackableNumber As String
    Public Property TrackableNumberID As Integer
    Public Property TrackableItemID As Integer
    Public Property TrackableFormat As String
    Public Property TrackableFormatID As Integer
    Public Property Product As String
    Public Property ProductID As Integer
    Public Property CurrentStatus As String
    Public Property CurrentLocation As String
    Public Property LocationID As Integer
    Public Property ProductCategory As String
    Public Property OtherTrackingNumbers As String
    ''' <summary>Whether the item is in a stock discrepancy.</summary>
    Public Property WithDiscrepancy As Boolean
    ''' <summary>Whether the caller is the discrepancy screen.</summary>
    Public Property FromDiscrepancy As Boolean

    Public Sub New()
        Me.Text = "Trackable Item Details"
        Me.Name = "frmTrackableItemDetails"
        Me.ClientSize = New Size(420, 300)
        Me.StartPosition = FormStartPosition.CenterParent
        lvwDetails.View = View.Details
        lvwDetails.FullRowSelect = True
        lvwDetails.HeaderStyle = ColumnHeaderStyle.None
        lvwDetails.Columns.Add("Item", 150)
        lvwDetails.Columns.Add("Value", 250)
        lvwDetails.Dock = DockStyle.Fill
        btnClose.Text = "Close"
        btnClose.Dock = DockStyle.Bottom
        Me.Controls.Add(lvwDetails)
        Me.Controls.Add(btnClose)
    End Sub

    Private Sub frmTrackableItemDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        lvwDetails.Items.Clear()
        For Each oLine As String() In {New String() {"Product", Product}, New String() {"Product category", ProductCategory}, _
                                       New String() {TrackableFormat, TrackableNumber}, New String() {"Other numbers", OtherTrackingNumbers}, _
                                       New String() {"Status", CurrentStatus}, New String() {"Location", CurrentLocation}, _
                                       New String() {"In discrepancy", If(WithDiscrepancy, "Yes", "No")}}
            lvwDetails.Items.Add(New ListViewItem(New String() {oLine(0) & "", oLine(1) & ""}))
        Next
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
