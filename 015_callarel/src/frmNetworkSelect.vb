' Dialog that lists the networks a web service returns for the session's dealer code and records
' the one the user picks in NetworkID. Load runs IniSettings, which sets the caption and fills the
' combo through PopulateNetworks. Choosing a non-zero entry, either in the combo or with OK,
' stores its ID and closes the form. The placeholder row with ID 0 only prompts again, and Cancel
' closes without touching NetworkID.
Option Compare Text
Imports Calritro.View.Common


Public Class frmNetworkSelect
    ''' <summary>
    ''' Read as the network to leave out of the list when the form loads, then overwritten with the
    ''' chosen network's ID.
    ''' </summary>
    Private miNetworkID As Integer
    Public Sub New()
        InitializeComponent()
    End Sub
    Public Sub New(ByVal ConnectionDescription As String)
        InitializeComponent()
        lblNetworkDescription.Text = ConnectionDescription
    End Sub

    Public Property NetworkID() As Integer
        Get
            Return miNetworkID
        End Get
        Set(ByVal value As Integer)
            miNetworkID = value
        End Set
    End Property

    Private Sub frmNetworkSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        IniSettings()

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try

            ' A value of 0 means the "Not Set" placeholder row is selected.
            If cmbNetwork.SelectedValue <> 0 Then
                miNetworkID = CInt(cmbNetwork.SelectedValue)
                Me.Close()
            Else
                mCommon.MsgBox("Please select a network", MsgBoxStyle.Information, "salestar connect")
                cmbNetwork.Focus()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    Private Sub IniSettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmNetworkSelection_Text"), "")
            PopulateNetworks()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub PopulateNetworks()


        Try
            Dim ds As New DataSet


            Dim newds As DataSet = Calritro.View.Common.Common.oWS.NetworkSelect(0, Calritro.View.Common.cSession.DealerCode)
            ' Merging the cloned table copies only its columns, so the rows added next land in an
            ' empty table with the same schema.
            ds.Merge(newds.Tables(0).Clone())
            ' Drops the row whose ID equals miNetworkID; if it is still 0, no real network is
            ' dropped.
            ds.Merge(newds.Tables(0).Select("NetworkID<>" & miNetworkID).Clone())
            Dim drNew As DataRow = ds.Tables(0).NewRow
            drNew("NetworkID") = 0
            drNew("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ' The placeholder goes first, so the combo starts on "Not Set".
            ds.Tables(0).Rows.InsertAt(drNew, 0)

            cmbNetwork.DataSource = ds.Tables(0).DefaultView
            cmbNetwork.DisplayMember = "Name"
            cmbNetwork.ValueMember = "NetworkID"
            cmbNetwork.SelectedValue = 0

        Catch eR As Exception
            Throw eR
        End Try
    End Sub
    Private Sub cmbNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedIndexChanged
        Try

            ' While the combo is being bound, before ValueMember is set, SelectedValue can be a
            ' whole row view instead of an ID, so that case is skipped.
            If TypeOf cmbNetwork.SelectedValue Is DataRowView Then Exit Sub
            If cmbNetwork.SelectedValue <> 0 Then
                miNetworkID = CInt(cmbNetwork.SelectedValue)
                Me.Close()
            Else
                mCommon.MsgBox("Please select a network", MsgBoxStyle.Information, "salestar connect")
                cmbNetwork.Focus()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

  
End Class
