' Edits the number-porting details of one connection row in a DataTable that the caller supplies.
' The full constructor stores the table, the connection ID and the current network ID. On Load,
' IniSettings fills both combo boxes, and only then does LoadNumberPorting copy the row's values
' into the controls and select items in them. OK runs WriteNumberPorting, which writes the
' controls back into that same row in memory; Cancel closes without writing. Option Compare Text
' makes the tariff-name comparisons below case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Public Class frmNumberPorting

#Region "Privat Variables"
    ''' <summary>
    ''' WriteNumberPorting edits a row of this table in place, so the caller sees the changes
    ''' through its own reference after the dialog closes.
    ''' </summary>
    Private mdtConnection As DataTable
    Private miConnectionID As Integer
    Private miNetworkID As Integer

#End Region

#Region "Public Methods / Properties"
    ''' <summary>
    ''' This constructor leaves mdtConnection as Nothing, so the row lookups in LoadNumberPorting
    ''' and WriteNumberPorting fail and show an error message.
    ''' </summary>
    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

    End Sub

    Public Sub New(ByRef ConnectionTable As DataTable, ByVal ConnectionID As Integer, ByVal NetworkID As Integer, ByVal ConnectionDescription As String)

        ' This call is required by the designer.
        InitializeComponent()
        mdtConnection = ConnectionTable
        miConnectionID = ConnectionID
        miNetworkID = NetworkID
        lblConnectionDescription.Text = ConnectionDescription
    End Sub

#End Region

#Region "Privat Methods"
    Private Sub frmNumberPorting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        IniSettings()
        LoadNumberPorting()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        WriteNumberPorting()
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Exceptions rethrown by the two Populate methods land here and are shown in a message box. An
    ''' unchecked date picker means "no date", and today's date is only the starting value if the
    ''' user ticks it.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmNumberPorting_Text"), "")
            dtpEstimatedActivationDate.Value = Now.Date
            dtpEstimatedActivationDate.Checked = False
            dtpPACExpiryDate.Value = Now.Date
            dtpPACExpiryDate.Checked = False
            PopulateOtherNetworks()
            PopulateTariffTypes()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub PopulateOtherNetworks()
        Try
            Dim dsNetwork As New DataSet
            Dim dsAllNetworks As DataSet
            ' Fetches every network for the session's dealer and lists all of them except the
            ' connection's current network.
            dsAllNetworks = Calritro.View.Common.Common.oWS.NetworkSelect(0, Calritro.View.Common.cSession.DealerCode)
            Dim drNewRow As DataRow
            ' Merging the clone of a table copies only its schema, which gives an empty table with
            ' the right columns.
            dsNetwork.Merge(dsAllNetworks.Tables(0).Clone())
            ' The filter string is built from the current ID, so with miNetworkID = 3 it becomes
            ' "NetworkID<>3".
            dsNetwork.Merge(dsAllNetworks.Tables(0).Select("NetworkID<>" & miNetworkID).Clone())
            drNewRow = dsNetwork.Tables(0).NewRow
            drNewRow("NetworkID") = 0
            drNewRow("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            ' The ID 0 placeholder row stands for "no previous network". Both LoadNumberPorting
            ' and WriteNumberPorting treat 0 as DBNull.
            dsNetwork.Tables(0).Rows.InsertAt(drNewRow, 0)

            cboPreNetwork.DataSource = dsNetwork.Tables(0).DefaultView
            cboPreNetwork.DisplayMember = "Name"
            cboPreNetwork.ValueMember = "NetworkID"
            cboPreNetwork.SelectedValue = 0

        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Builds a one-column in-memory list whose value is its own text. The row order must stay
    ''' fixed because LoadNumberPorting selects by index: 0 is the placeholder, 1 is Contract and 2
    ''' is Pay as you go.
    ''' </summary>
    Private Sub PopulateTariffTypes()
        Try
            Dim dtblTariffType As New DataTable("tblTariffType")
            Dim col As DataColumn

            col = New DataColumn("Name")
            col.DataType = System.Type.GetType("System.String")
            dtblTariffType.Columns.Add(col)

            Dim drDefault As DataRow = dtblTariffType.NewRow()
            Dim drContract As DataRow = dtblTariffType.NewRow()
            Dim drPAG As DataRow = dtblTariffType.NewRow()

            drDefault = dtblTariffType.NewRow()
            drDefault("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dtblTariffType.Rows.InsertAt(drDefault, 0)

            drContract("Name") = "Contract"
            dtblTariffType.Rows.Add(drContract)

            drPAG("Name") = "Pay as you go"
            dtblTariffType.Rows.Add(drPAG)

            cboConnectionType.DataSource = dtblTariffType
            cboConnectionType.DisplayMember = "Name"
            cboConnectionType.ValueMember = "Name"
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub LoadNumberPorting()

        Try

            Dim drConnection As DataRow

            ' If no row matches, indexing the empty array throws, the error is shown, and the
            ' controls keep their defaults.
            drConnection = mdtConnection.Select("ConnectionID=" & miConnectionID)(0)

            ' Appending "" turns a DBNull field into an empty string.
            txtExistingPortPhoneNo.Text = drConnection("ExistingPhoneNumberForPort") & ""

            txtPACNumber.Text = drConnection("PACNumber") & ""

            If IsDBNull(drConnection("PACExpiryDate")) Then
                dtpPACExpiryDate.Checked = False
            Else
                dtpPACExpiryDate.Checked = True
                dtpPACExpiryDate.Value = drConnection("PACExpiryDate")
            End If
            If IsDBNull(drConnection("PortEstimatedActivationDate")) Then
                dtpEstimatedActivationDate.Checked = False
            Else
                dtpEstimatedActivationDate.Checked = True
                dtpEstimatedActivationDate.Value = drConnection("PortEstimatedActivationDate")
            End If
            cboPreNetwork.SelectedValue = IIf(IsDBNull(drConnection("PortExsistingNetworkID")), 0, drConnection("PortExsistingNetworkID"))

            ' Any other value, whether empty, DBNull or unknown, selects the placeholder at index
            ' 0.
            If drConnection("PortExsistingTariffType") & "" = "Contract" Then
                cboConnectionType.SelectedIndex = 1
            ElseIf drConnection("PortExsistingTariffType") & "" = "Pay as you go" Then
                cboConnectionType.SelectedIndex = 2
            Else
                cboConnectionType.SelectedIndex = 0
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub WriteNumberPorting()
        Try
            Dim drConnection As DataRow

            ' The row must exist here too. Otherwise the error is shown and nothing is written.
            drConnection = mdtConnection.Select("ConnectionID=" & miConnectionID)(0)
            drConnection("ExistingPhoneNumberForPort") = txtExistingPortPhoneNo.Text.Trim()
            ' A non-blank porting number also replaces PhoneNumber. A blank one leaves PhoneNumber
            ' unchanged.
            If txtExistingPortPhoneNo.Text.Trim() <> "" Then
                drConnection("PhoneNumber") = txtExistingPortPhoneNo.Text.Trim()
            End If
            drConnection("PACNumber") = txtPACNumber.Text.Trim()
            drConnection("PACExpiryDate") = IIf(dtpPACExpiryDate.Checked = True, dtpPACExpiryDate.Value, DBNull.Value)
            drConnection("PortEstimatedActivationDate") = IIf(dtpEstimatedActivationDate.Checked = True, dtpEstimatedActivationDate.Value, DBNull.Value)
            ' Choosing the placeholder stores an empty string, not DBNull.
            If cboConnectionType.Text.Trim() = "Contract" Or cboConnectionType.Text.Trim() = "Pay as you go" Then
                drConnection("PortExsistingTariffType") = cboConnectionType.Text.Trim()
            Else
                drConnection("PortExsistingTariffType") = ""
            End If
            ' This reverses the mapping used at load time: 0 becomes DBNull. For example, choosing
            ' "<<Not Set>>" stores DBNull, and choosing network 5 stores 5.
            drConnection("PortExsistingNetworkID") = IIf(cboPreNetwork.SelectedValue = 0, DBNull.Value, CInt(cboPreNetwork.SelectedValue))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


#End Region

End Class
