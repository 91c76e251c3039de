''' <summary>
''' Lists payment terms in a read-only grid and opens a schedule form to add a new term or edit the
''' selected one. On load it defines the grid's columns, styles the grid, then fetches the list into
''' dsPaymentTerms and binds the first table's default view. After either dialog closes, the list is
''' fetched again so the grid shows any change. Editing runs only when the owner is a frmMain and
''' the selected row has a positive PaymentTermID.
''' </summary>
Public Class frmPaymentTerms
    ''' <summary>
    ''' Replaced wholesale by each LoadPaymentTerms call rather than merged.
    ''' </summary>
    Dim dsPaymentTerms As New DataSet
    Private Sub frmPaymentTerms_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        CreateGridColumnStyle()
        GridStyling(dgvPaymentTerms)
        LoadPaymentTerms()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNewSite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNewSite.Click
        Try

            ' The schedule form opens in new-term mode; after its modal run it is disposed and the
            ' list reloaded, whatever the user did in it.
            Dim objFrm As New frmPaymentTermsSchedule
            objFrm.CalritroOwner = Me
            objFrm.StartPosition = FormStartPosition.CenterScreen
            objFrm.IsNewPaymentTerm = True
            objFrm.ShowDialog()
            objFrm.Dispose()
            LoadPaymentTerms()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The currency manager for the bound DataView tracks the grid's current row, which is
            ' the one row the user has selected.
            Dim objCMview As CurrencyManager = BindingContext(CType(dgvPaymentTerms.DataSource, DataView))

            If TypeOf CalritroOwner Is frmMain Then
                Dim newfrm As New frmPaymentTermsSchedule
                Dim ID As Integer
                ' PaymentTermID is assigned only when the cell text parses as an integer, so a
                ' value like "17" is copied and a non-numeric value leaves the form's default.
                If Integer.TryParse(CStr(CType(objCMview.Current, DataRowView)("PaymentTermID")), ID) Then
                    newfrm.PaymentTermID = Integer.Parse(CType(objCMview.Current, DataRowView)("PaymentTermID").ToString())
                End If
                ' A zero or negative ID skips the dialog and the reload.
                If newfrm.PaymentTermID > 0 Then
                    newfrm.CalritroOwner = Me
                    newfrm.StartPosition = FormStartPosition.CenterParent
                    newfrm.ShowDialog()
                    LoadPaymentTerms()
                End If
                ' Disposed whether or not the dialog was shown.
                newfrm.Dispose()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#Region "Procedures"
    Private Sub CreateGridColumnStyle()
        Try
            With dgvPaymentTerms
                .AllowUserToAddRows = False
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .ScrollBars = ScrollBars.Both
                .RowHeadersVisible = True
                .RowHeadersWidth = 22
                .ColumnHeadersHeight = 44
                ' Single full-row selection keeps the currency manager's current row matching what
                ' the user sees highlighted.
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                With .Columns
                    .Clear()
                    .Add(AddDataGridViewColumn("Name", "Name", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Description", "Description", 380, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Payment Term Type", "PaymentTermType", 95, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Active", "Active", 40, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub LoadPaymentTerms()
        Try
            ' The list is filtered by the session's country and dealer code.
            dsPaymentTerms = Calritro.View.Common.Common.oWS.PaymentTermList(Calritro.View.Common.cSession.CountryID, 0, Calritro.View.Common.cSession.DealerCode)
            ' Binding a DataView is required, because btnOK_Click casts DataSource back to
            ' DataView.
            dgvPaymentTerms.DataSource = dsPaymentTerms.Tables(0).DefaultView
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region
End Class
