' A dialog that edits one external-supplier integration row handed in by the caller, along with
' the site DataSet. On load it binds the two lookup combo boxes and then copies the row's stored
' values into the controls. OK checks both combo selections, writes the controls back into the row
' and hands the row to an owning frmSiteSetup. Cancel hands back Nothing, and Delete marks the row
' deleted and hands back the row and the site DataSet. ExternalSupplierRow must be set before the
' form loads, because FillData reads it without a null check.
Option Compare Text
Imports Calritro.View.Common
Public Class frmExternalSupplier
    Inherits frmBase

    ''' <summary>
    ''' The row being edited, owned by the caller; it is edited in place and set to Nothing after OK
    ''' or Delete.
    ''' </summary>
    Private drExternalSupplier As DataRow
    ''' <summary>
    ''' Written into the row's SiteID column on every successful OK.
    ''' </summary>
    Private intSiteID As Integer

    Public Property ExternalSupplierRow() As DataRow
        Get
            Return drExternalSupplier

        End Get
        Set(ByVal value As DataRow)
            drExternalSupplier = value
        End Set
    End Property

    Public Property SiteID() As Integer
        Get
            Return intSiteID
        End Get
        Set(ByVal value As Integer)
            intSiteID = value
        End Set
    End Property

    Private dsExternalSupplierIntg As DataSet

    Public Property ExternalSupplierIntegration() As DataSet
        Get
            Return dsExternalSupplierIntg
        End Get
        Set(ByVal value As DataSet)
            dsExternalSupplierIntg = value
        End Set
    End Property

    ''' <summary>
    ''' OK and Delete index tblSite Rows(0) directly when integration type 1 is selected, so the set
    ''' then needs a tblSite table with at least one row.
    ''' </summary>
    Private dsSite As DataSet
    Public Property CurrentSite() As DataSet
        Get
            Return dsSite
        End Get
        Set(ByVal value As DataSet)
            dsSite = value
        End Set
    End Property

    ''' <summary>
    ''' Lookups are bound before FillData, because FillData selects items by SelectedValue, and that
    ''' needs the DataSource already in place.
    ''' </summary>
    Private Sub frmExternalSupplier_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadLookups()
        FillData()
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try


            ' A selected value of 0 or less counts as no choice; the message is shown and the row
            ' is left unchanged.
            If cboIntegrationType.SelectedValue <= 0 Then
                MessageBox.Show("Please select an integration type", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            If cboSupplierName.SelectedValue <= 0 Then
                MessageBox.Show("Please select a Supplier", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' BeginEdit/EndEdit groups the column writes; if any write or EndEdit throws, the
            ' catch shows a message and the form stays open.
            drExternalSupplier.BeginEdit()
            drExternalSupplier("SiteID") = intSiteID
            drExternalSupplier("ExternalSupplierID") = cboSupplierName.SelectedValue
            drExternalSupplier("IntegrationTypeID") = cboIntegrationType.SelectedValue
            drExternalSupplier("ServiceAddress") = txtServiceAddr.Text
            drExternalSupplier("SystemIdentifier") = txtSystemIdentifier.Text
            drExternalSupplier("PortNo") = txtPort.Text
            drExternalSupplier("AccountCode") = txtAccountCode.Text
            drExternalSupplier("LicenceNumber") = txtLicenseNo.Text
            drExternalSupplier("UserName") = txtUserName.Text
            drExternalSupplier("Password") = txtPassword.Text
            drExternalSupplier("SupplierName") = cboSupplierName.Text
            drExternalSupplier("IntegrationName") = cboIntegrationType.Text
            ' Both employee columns are set on every save, so editing an existing row also
            ' overwrites CreatedEmployeeID.
            drExternalSupplier("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drExternalSupplier("UpdatedEmployeeID") = cSession.LogedInEmployeeID

            drExternalSupplier.EndEdit()

            ' Integration type 1 switches on UsePaymentIntegration on the site's first row;
            ' btnDelete_Click clears it again with DBNull.
            If cboIntegrationType.SelectedValue = 1 Then
                dsSite.Tables("tblSite").Rows(0).Item("UsePaymentIntegration") = 1
            End If
            ' Only a frmSiteSetup owner receives the row; with any other owner the row is still
            ' edited in place but not handed back.
            If TypeOf CalritroOwner Is frmSiteSetup Then
                DirectCast(CalritroOwner, frmSiteSetup).ExternalSupplierRow = drExternalSupplier
            End If
            drExternalSupplier = Nothing
            Me.Close()
        Catch ex As Exception
            ' Err.Number is filled from the caught exception; number 5 is reported as a duplicate
            ' integration type, and every other error shows its own message.
            If Err.Number = 5 Then
                MessageBox.Show("Cannot add integration type, the integration type already exists", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If

        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Nothing tells the owning frmSiteSetup that no row was accepted; any edits made
            ' earlier are not rolled back here.
            If TypeOf CalritroOwner Is frmSiteSetup Then
                DirectCast(CalritroOwner, frmSiteSetup).ExternalSupplierRow = Nothing
            End If
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' DataRow.Delete marks the row deleted, or removes it at once if it was only added;
            ' the row reference is still passed back so the owner can see its state.
            drExternalSupplier.Delete()
            ' This test reads the combo's current selection, not the row's stored type, so
            ' changing the combo before deleting changes whether the site flag is cleared.
            If cboIntegrationType.SelectedValue = 1 Then
                dsSite.Tables("tblSite").Rows(0).Item("UsePaymentIntegration") = DBNull.Value
            End If
            If TypeOf CalritroOwner Is frmSiteSetup Then
                DirectCast(CalritroOwner, frmSiteSetup).ExternalSupplierRow = drExternalSupplier
                DirectCast(CalritroOwner, frmSiteSetup).CurrentSite = dsSite
            End If

            drExternalSupplier = Nothing
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Every field is first reset to enabled with default labels, then narrowed by supplier: value
    ''' 9 disables system identifier and licence and relabels two captions, value 5 disables only
    ''' the port. Disabled boxes keep their text, and OK still saves it.
    ''' </summary>
    Private Sub cboSupplierName_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboSupplierName.SelectedIndexChanged
        Try
            txtDescription.Enabled = False
            txtServiceAddr.Enabled = True
            txtSystemIdentifier.Enabled = True
            txtPort.Enabled = True
            txtAccountCode.Enabled = True
            txtLicenseNo.Enabled = True
            txtUserName.Enabled = True
            txtPassword.Enabled = True
            lblServiceAddr.Text = "Service Address:"
            lblAccountCode.Text = "Account Code:"

            If cboSupplierName.SelectedValue = 9 Then

                txtDescription.Enabled = False
                txtSystemIdentifier.Enabled = False
                txtLicenseNo.Enabled = False
                lblServiceAddr.Text = "IP Address:"
                lblAccountCode.Text = "Account ID:"
            ElseIf cboSupplierName.SelectedValue = 5 Then
                txtPort.Enabled = False

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' The session lookup sets are copied, so binding and selection changes work on separate
    ''' tables.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            Dim dsLookups As DataSet = cSession.ExternalSuppliers.Copy
            Dim dsIntegration As DataSet = cSession.IntegrationTypes.Copy
            With cboIntegrationType
                .DisplayMember = "Name"
                .ValueMember = "IntegrationTypeID"
                .DataSource = dsIntegration.Tables(0)
                ' Setting SelectedValue to 0 gives an initial value that btnOK_Click rejects until
                ' the user picks a real entry.
                .SelectedValue = 0
            End With

            With cboSupplierName
                .DisplayMember = "Name"
                .ValueMember = "ExternalSupplierID"
                ' Assigning DataSource can raise SelectedIndexChanged, which runs the
                ' field-enabling handler before FillData.
                .DataSource = dsLookups.Tables(0)
                .SelectedValue = 0
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub FillData()
        Try
            ' DBNull is mapped to 0, so a row with no type keeps the empty selection from
            ' LoadLookups; IIf evaluates both branches, but reading a DBNull column does not
            ' throw.
            If Not IIf(IsDBNull(ExternalSupplierRow("IntegrationTypeID")), 0, Me.ExternalSupplierRow("IntegrationTypeID")) = 0 Then
                Dim intIntegrationTypeID As Integer = Me.ExternalSupplierRow("IntegrationTypeID")
                cboIntegrationType.SelectedValue = intIntegrationTypeID
            End If

            If Not IIf(IsDBNull(ExternalSupplierRow("ExternalSupplierID")), 0, Me.ExternalSupplierRow("ExternalSupplierID")) = 0 Then
                Dim intExternalSupplierID As Integer = Me.ExternalSupplierRow("ExternalSupplierID")
                ' Selecting the stored supplier raises SelectedIndexChanged, so field enablement
                ' follows the loaded supplier.
                cboSupplierName.SelectedValue = intExternalSupplierID
            End If

            ' Null columns are skipped, so their text boxes keep whatever text they already had.
            If Not IsDBNull(Me.ExternalSupplierRow("ServiceAddress")) Then txtServiceAddr.Text = Me.ExternalSupplierRow("ServiceAddress")
            If Not IsDBNull(Me.ExternalSupplierRow("SystemIdentifier")) Then txtSystemIdentifier.Text = Me.ExternalSupplierRow("SystemIdentifier")
            If Not IsDBNull(Me.ExternalSupplierRow("PortNo")) Then txtPort.Text = Me.ExternalSupplierRow("PortNo")
            If Not IsDBNull(Me.ExternalSupplierRow("AccountCode")) Then txtAccountCode.Text = Me.ExternalSupplierRow("AccountCode")
            If Not IsDBNull(Me.ExternalSupplierRow("LicenceNumber")) Then txtLicenseNo.Text = Me.ExternalSupplierRow("LicenceNumber")
            If Not IsDBNull(Me.ExternalSupplierRow("UserName")) Then txtUserName.Text = Me.ExternalSupplierRow("UserName")
            If Not IsDBNull(Me.ExternalSupplierRow("Password")) Then txtPassword.Text = ExternalSupplierRow("Password")
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
