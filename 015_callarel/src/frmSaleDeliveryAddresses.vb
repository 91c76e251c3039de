' Implements a dialog for choosing one address from a grid and marking it as a delivery address,
' an invoice address or both. On Load, the table already bound to the grid is kept as the full
' list, and the search button filters that list into the grid. Select checks the choice and stores
' the row's AddressID and the two flags; Cancel stores -1. The caller reads the result through the
' read-only properties after the form closes.
Option Compare Text

Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common

Public Class frmSaleDeliveryAddresses
    Inherits callarel.frmBase

    ''' <summary>
    ''' Stays -1 after Cancel; otherwise it holds the AddressID of the selected row.
    ''' </summary>
    Dim mAddressID As Integer
    Dim mbDelivery As Boolean
    Dim mbInvoice As Boolean
    ''' <summary>
    ''' Holds the unfiltered table, which searches filter and an empty search restores.
    ''' </summary>
    Dim mdsAddress As New DataTable

    Public ReadOnly Property AddressID() As Integer
        Get
            Return mAddressID
        End Get
    End Property


    Public ReadOnly Property bDelivery() As Boolean
        Get
            Return mbDelivery
        End Get

    End Property

    Public ReadOnly Property bInvoice() As Boolean
        Get
            Return mbInvoice
        End Get

    End Property
    Private Sub CreateGridColumnStyle()

        Try

            Call GridStyling(dgvAddress)

            dgvAddress.AllowUserToAddRows = False
            dgvAddress.AllowUserToDeleteRows = False

            ' Only the two columns added below are shown, even if the bound table has more
            ' columns, such as AddressCode, which the search uses.
            dgvAddress.AutoGenerateColumns = False
            dgvAddress.MultiSelect = False
            dgvAddress.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvAddress.AllowUserToResizeColumns = True

            dgvAddress.DefaultCellStyle.WrapMode = DataGridViewTriState.False

            ' btnSelect_Click reads cells by the name "AddressID", so the second column must keep
            ' that name.
            With dgvAddress.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Address", "LineAddress", 485, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("", "AddressID", 80, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub frmSaleDeliveryAddresses_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TranslateText("address search", "")
            Call CreateGridColumnStyle()
            ' The grid must already be bound when the form loads; that table becomes the source
            ' for every later search.
            mdsAddress = dgvAddress.DataSource
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mAddressID = -1
        Me.Close()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            ' At least one address type is required before a row is accepted.
            If (Not chkDeliveryAddress.Checked) AndAlso (Not chkInvoiceAddress.Checked) Then
                MessageBox.Show("Please select atleast one address type.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If

            ' If no row is current, for example after a search that found nothing, the click does
            ' nothing.
            If Not (dgvAddress.CurrentRow Is Nothing) Then
                ' Rows with AddressID 0 are direct addresses, which may be used for delivery but
                ' not as the invoice address.
                If (dgvAddress.CurrentRow.Cells("AddressID").Value = 0) AndAlso (chkInvoiceAddress.Checked) Then
                    MessageBox.Show("Direct address cannot be selected as invoice address.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                End If
                mbDelivery = chkDeliveryAddress.Checked
                mbInvoice = chkInvoiceAddress.Checked
                mAddressID = CInt(dgvAddress.CurrentRow.Cells("AddressID").Value)
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            If txtAddressSearch.Text <> "" Then
                ' Each single quote is doubled so the search text stays inside the filter's quoted
                ' literal; for example, O'Neil becomes 'O''Neil'. A row matches when its
                ' LineAddress or AddressCode contains the text anywhere.
                Dim dr() As DataRow = mdsAddress.Select("LineAddress like '%" & txtAddressSearch.Text.Replace("'", "''") & "%' OR AddressCode like '%" & txtAddressSearch.Text.Replace("'", "''") & "%'")

                If dr.Length <> 0 Then
                    Dim dsAddress As New DataSet
                    ' Merging the matched rows into a new DataSet gives a separate table with the
                    ' same columns, which the grid then shows.
                    dsAddress.Merge(dr)
                    dgvAddress.DataSource = dsAddress.Tables(0)
                Else
                    dgvAddress.DataSource = Nothing
                End If
            Else
                ' An empty search box restores the full table kept at Load.
                dgvAddress.DataSource = mdsAddress
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub TextBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtAddressSearch.TextChanged

    End Sub
End Class
