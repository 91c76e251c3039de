' Shows a dealer's currencies in an editable grid and saves added or edited rows back through oWs.
' On load the grid is styled, then BindData fetches the currency set, swaps null SL and PL bank
' account IDs for 0, and binds the table's default view. Two combo columns draw on lookup tables
' that each gain a "<<Not Defined>>" row with ID 0. Saving checks for blank names and symbols,
' sends only added or modified rows to CurrencySave, then reloads. Errors are caught in each
' method and shown in a message box.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common
Public Class frmCurrencySetup

    ''' <summary>
    ''' Holds the set bound to the grid; SaveChanges reads its row states through GetChanges, so
    ''' grid edits must reach it through the bound view.
    ''' </summary>
    Public mdsCurrency As New DataSet


#Region "Form Events"

    Private Sub frmCurrencySetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = TranslateText("currency", "")
            CreateGridColumnStyle()
            ' Styling must run first, because it turns off AutoGenerateColumns before BindData
            ' assigns the DataSource, so only the columns added by hand appear.
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "Methods"

    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvCurrency)
            dgvCurrency.AllowUserToAddRows = True
            dgvCurrency.AllowUserToDeleteRows = False
            dgvCurrency.AutoGenerateColumns = False
            dgvCurrency.MultiSelect = False
            dgvCurrency.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvCurrency.AllowUserToResizeColumns = True
            dgvCurrency.DefaultCellStyle.WrapMode = DataGridViewTriState.True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Try
            Dim dsLoaded As DataSet = LoadCurrency()
            ' LoadCurrency has already shown the error here, so the previous set and grid binding
            ' are left as they were.
            If dsLoaded Is Nothing Then
                Exit Sub
            End If
            mdsCurrency = dsLoaded
            ' A null ID would match no combo item, while 0 matches the "<<Not Defined>>" row. Each
            ' such assignment marks the row Modified, so these rows are included in the next
            ' save's changes.
            For Each row As DataRow In mdsCurrency.Tables("tblCurrency").Rows
                If IsDBNull(row("SLBankAccountCodeID")) Then row("SLBankAccountCodeID") = 0
                If IsDBNull(row("PLBankAccountCodeID")) Then row("PLBankAccountCodeID") = 0
            Next
            Dim dv As DataView = mdsCurrency.Tables("tblCurrency").DefaultView
            With dv
                .AllowNew = True
                ' Rows can be added and edited but not removed, matching the grid's
                ' AllowUserToDeleteRows setting.
                .AllowDelete = False
                .AllowEdit = True
            End With

            Dim dsLook As DataSet = oWs.CurrencyLookUpList(cSession.DealerCode)
            Dim drSL, drPL As DataRow
            drSL = dsLook.Tables("tblSLBankCode").NewRow
            drPL = dsLook.Tables("tblPLBankCode").NewRow
            drSL.Item("AccountCodeID") = 0
            drSL.Item("AccountCode") = "<<Not Defined>>"
            drPL.Item("AccountCodeID") = 0
            drPL.Item("AccountCode") = "<<Not Defined>>"
            ' The view's sort on AccountCode, not this insert position, sets the order the combo
            ' shows.
            dsLook.Tables("tblSLBankCode").Rows.InsertAt(drSL, 0)
            dsLook.Tables("tblPLBankCode").Rows.InsertAt(drPL, 0)
            Dim dvSL, dvPL As DataView
            dvSL = dsLook.Tables("tblSLBankCode").DefaultView
            dvPL = dsLook.Tables("tblPLBankCode").DefaultView
            dvSL.Sort = "AccountCode"
            dvPL.Sort = "AccountCode"

            With dgvCurrency.Columns
                ' BindData runs again after every save, and without Clear the columns would be
                ' added a second time.
                .Clear()
                .Add(AddDataGridViewColumn("Name", "Name", 100, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("Symbol", "Symbol", 80, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("Description", "Description", 200, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("ISO Currency Code", "ISOCurrencyCode", 120, DataGridViewContentAlignment.MiddleLeft))
                ' The combo shows AccountCode and writes the chosen AccountCodeID into
                ' SLBankAccountCodeID; the PL column below works the same way.
                .Add(AddDataGridViewColumn("SL Bank Code", "SLBankAccountCodeID", 120, DataGridViewContentAlignment.MiddleLeft, , GridColumnType.ComboColumn, , , dvSL, "AccountCode", "AccountCodeID"))
                .Add(AddDataGridViewColumn("PL Bank Code", "PLBankAccountCodeID", 120, DataGridViewContentAlignment.MiddleLeft, , GridColumnType.ComboColumn, , , dvPL, "AccountCode", "AccountCodeID"))
                .Add(AddDataGridViewColumn("Base Currency", "bBaseCurrency", 60, DataGridViewContentAlignment.MiddleCenter, True, GridColumnType.BoolColumn))

            End With
            ' Clearing first drops the old binding before the view of the newly loaded set is
            ' attached.
            dgvCurrency.DataSource = Nothing
            dgvCurrency.DataSource = dv
            GridStylingSetEditableColor(dgvCurrency)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function LoadCurrency() As DataSet
        Try
            Return oWs.CurrencyList(cSession.DealerCode)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End Try
    End Function

    Private Sub SaveChanges()
        Try
            If Not CheckBlank() Then
                Exit Sub
            End If
            ' Returns Nothing when no row is added or modified, which leads to the "No changes"
            ' branch.
            Dim dsChanges As DataSet = mdsCurrency.GetChanges(DataRowState.Modified Or DataRowState.Added)
            If Not dsChanges Is Nothing Then
                ' The returned set replaces mdsCurrency, but BindData then reloads from
                ' CurrencyList and replaces it again.
                mdsCurrency = oWs.CurrencySave(dsChanges, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CheckBlank() As Boolean
        Try
            For Each dgvr As DataGridViewRow In dgvCurrency.Rows
                ' The last grid row is the new-row placeholder and is skipped. With 3 currencies
                ' the grid has 4 rows, so a blank name at index 3 (Count 4 = 3 + 1) passes, while
                ' one at index 1 stops the save.
                If IIf(IsDBNull(dgvr.Cells(0).Value), "", dgvr.Cells(0).Value) = "" Then
                    If dgvCurrency.Rows.Count <> dgvr.Index + 1 Then
                        MsgBox("Name cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If
                End If

                ' Cell indexes follow the order the columns were added in BindData, so 1 is
                ' Symbol.
                If IIf(IsDBNull(dgvr.Cells(1).Value), "", dgvr.Cells(1).Value) = "" Then
                    If dgvCurrency.Rows.Count <> dgvr.Index + 1 Then
                        MsgBox("Symbol cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If
                End If

            Next

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' This line is also reached after an exception inside the loop, so the save goes ahead in
        ' that case.
        Return True
    End Function

#End Region

    ''' <summary>
    ''' The empty handler stops the grid's default error dialog, for example when a bound value has
    ''' no matching combo item.
    ''' </summary>
    Private Sub dgvCurrency_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvCurrency.DataError

    End Sub
End Class
