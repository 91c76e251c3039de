' Lets a user view, add, edit and delete URU profile rules in a grid, where each rule pairs a URU
' profile, channel, network and connection type with a sale value. On load it fetches four lookup
' lists, builds combo columns over them, and then binds the rule list from the web service to the
' grid through a DataView. Edits collect in mdsURUProfileRule until Save, or a Yes at closing,
' sends only the changed rows to the service and reloads the list. The bFormClose flag is how
' SaveChanges and ValidateBlank tell FormClosing that a save failed, so closing can be cancelled.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Imports System.Linq
Imports System.Web.Services.Protocols

Public Class frmURUProfileRuleSetup
    ''' <summary>
    ''' Holds the rule list bound to the grid. After a save it is replaced by the service's reply
    ''' and then replaced again by the reload in BindData.
    ''' </summary>
    Public mdsURUProfileRule As DataSet
    Dim dsURUProfile As DataSet
    Dim dsChannel As DataSet
    Dim dsNetwork As DataSet
    Dim dsConnectionType As DataSet

    Dim bClose As Boolean = False
    ''' <summary>
    ''' ValidateBlank resets this to False on every run. It becomes True when validation fails or
    ''' any exception ends SaveChanges, and FormClosing reads it.
    ''' </summary>
    Dim bFormClose As Boolean = False

    Private Sub frmURUProfileRuleSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(" URU profile rule ", "")
            GetURUProfileRuleList()
            CreateGridColumnStyle()
            BindData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SaveChanges()
        Try
            If Not ValidateBlank() Then Exit Sub

            ' GetChanges returns Nothing when no row has been added, modified or deleted, which
            ' leads to the "No changes" message.
            Dim dsChanged As DataSet = mdsURUProfileRule.GetChanges()
            If Not dsChanged Is Nothing Then

                For Each dr As DataRow In dsChanged.Tables(0).Rows
                    ' Fields of a deleted row cannot be read or written, so deleted rows are
                    ' skipped here but are still sent to the service so it can remove them.
                    If Not dr.RowState = DataRowState.Deleted Then
                        ' Added and modified rows alike get both the created and the updated
                        ' stamps set to the current user and time.
                        dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                        dr("CreatedDate") = Now
                        dr("UpdatedDate") = Now
                        dr("CreatedEmployeeID") = cSession.LogedInEmployeeID
                    End If
                Next

                ' Only the change set is sent. BindData then fetches the full list again, so the
                ' grid shows what the server now holds.
                mdsURUProfileRule = Common.oWS.URUProfileRuleSetupSave(dsChanged, cSession.DealerCode)
                MessageBox.Show("Successfully saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                BindData()
            Else
                MessageBox.Show("No changes found to save.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            bFormClose = True
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Blocks saving when a row has no channel but has everything else. The check is on the Channel
    ''' cell (index 1) being empty or 0 while profile, network, connection type and sale value are
    ''' all non-zero. DBNull counts as 0. Example: profile 3, channel &lt;&lt;Not Set&gt;&gt; (0),
    ''' network 2, type 1, sale 50 gives the message and returns False. The indexes follow the
    ''' column order built in CreateGridColumnStyle.
    ''' </summary>
    Private Function ValidateBlank() As Boolean
        bFormClose = False
        Try
            For Each row As DataGridViewRow In dgvResults.Rows
                If IIf(IsDBNull(row.Cells(1).Value), 0, row.Cells(1).Value) = 0 And IIf(IsDBNull(row.Cells(0).Value), 0, row.Cells(0).Value) <> 0 _
                    And IIf(IsDBNull(row.Cells(2).Value), 0, row.Cells(2).Value) <> 0 And IIf(IsDBNull(row.Cells(3).Value), 0, row.Cells(3).Value) <> 0 _
                    And IIf(IsDBNull(row.Cells(4).Value), 0, row.Cells(4).Value) <> 0.0 Then
                    ' The last grid row is skipped because, with AllowUserToAddRows on, it is the
                    ' empty placeholder for a new row.
                    If dgvResults.Rows.Count <> row.Index + 1 Then
                        mCommon.MsgBox("Please select the Channel.", MsgBoxStyle.Information, "calritro connect")
                        bFormClose = True
                        Return False
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Also reached after an exception in the loop, so in that case the save goes ahead.
        Return True
    End Function

    ''' <summary>
    ''' Each lookup is copied before a "&lt;&lt;Not Set&gt;&gt;" row with ID 0 is added, so the
    ''' source datasets, including the session's channel list, are left unchanged. The ID 0 is what
    ''' ValidateBlank treats as not set.
    ''' </summary>
    Private Sub GetURUProfileRuleList()
        Try
            dsURUProfile = Common.oWS.URUProfileList(cSession.DealerCode)
            dsURUProfile = dsURUProfile.Copy

            Dim dr As DataRow = dsURUProfile.Tables(0).NewRow
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dr("URUProfileID") = 0

            dsURUProfile.Tables(0).Rows.Add(dr)

            dsChannel = cSession.ChannelList
            dsChannel = dsChannel.Copy
            dr = dsChannel.Tables(0).NewRow
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dr("ChannelID") = 0
            dr("bActive") = 1
            dsChannel.Tables(0).Rows.Add(dr)

            dsNetwork = Common.oWS.NetworkSelect(0, cSession.DealerCode)
            dsNetwork = dsNetwork.Copy
            dr = dsNetwork.Tables(0).NewRow
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dr("NetworkID") = 0
            dsNetwork.Tables(0).Rows.Add(dr)

            dsConnectionType = Common.oWS.URUConnectionTypeList(cSession.DealerCode)
            dsConnectionType = dsConnectionType.Copy
            dr = dsConnectionType.Tables(0).NewRow
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            dr("ConnectionTypeID") = 0
            dsConnectionType.Tables(0).Rows.Add(dr)
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try

            mCommon.GridStyling(dgvResults)

            dgvResults.AllowUserToAddRows = True
            dgvResults.AllowUserToDeleteRows = True
            ' With auto-generation off, only the five columns added below appear. Their order
            ' fixes the cell indexes that ValidateBlank reads.
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgvResults.Columns
                .Clear()

                ' Each combo column stores the lookup's ID field in the rule row and shows the
                ' matching Name from the lookup view built in GetURUProfileRuleList.
                .Add(mCommon.AddDataGridViewColumn("URU Profile", "URUProfileID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, _
                dsURUProfile.Tables(0).DefaultView, "Name", "URUProfileID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Channel", "ChannelID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, _
                dsChannel.Tables(0).DefaultView, "Name", "channelID", DataGridViewColumnSortMode.Automatic, 1, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Network", "NetworkID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, _
                dsNetwork.Tables(0).DefaultView, "Name", "NetworkID", DataGridViewColumnSortMode.Automatic, 1, Nothing, False, -1, True, 0, Nothing))

                .Add(mCommon.AddDataGridViewColumn("Connection Type", "ConnectionTypeID", 120, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.ComboColumn, "", Nothing, _
                dsConnectionType.Tables(0).DefaultView, "Name", "ConnectionTypeID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' The sale value is displayed with the session's currency symbol in front of a
                ' two-decimal number format.
                .Add(mCommon.AddDataGridViewColumn("Sale Value", "SaleValue", 100, DataGridViewContentAlignment.MiddleRight, False, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With

            CType(dgvResults.Columns("SaleValue"), DataGridViewTextBoxColumn).MaxInputLength = 100


        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The user's credentials are set on the shared service proxy before each call. Any failure
    ''' returns Nothing, and BindData then fails on the Tables access and shows that error.
    ''' </summary>
    Private Function GetURURuleList() As DataSet
        Dim strMsg = ""
        Dim cAuth As New cCalritroAuthentication

        Try
            cAuth.UserName = cSession.UserName
            cAuth.Password = cSession.Password
            Common.oWS.cCalritroAuthenticationValue = cAuth
            Return Common.oWS.URUProfileRuleList(cSession.DealerCode)
        Catch sx As SoapException
            ' SOAP errors are matched by message text. Any other SOAP error shows its own message
            ' and returns Nothing.
            If sx.Message.Contains("Authentication failed") Then
                MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf sx.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Else
                MessageBox.Show(sx.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return Nothing
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        ' Reached only after a non-SOAP exception has been shown.
        Return Nothing
    End Function

    Private Sub BindData()
        Try
            ' The grid's rows come from this fresh service fetch each time, including after a
            ' save.
            mdsURUProfileRule = GetURURuleList()
            Dim dvResults As DataView
            dvResults = mdsURUProfileRule.Tables("tblURUProfileRule").DefaultView
            With dvResults
                .AllowNew = True
                .AllowDelete = True
                .AllowEdit = True
            End With
            ' Clearing the source first makes the grid drop its binding to the previous dataset
            ' before it binds the new view.
            dgvResults.DataSource = Nothing
            dgvResults.DataSource = dvResults

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            bClose = True
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Runs for every column. It examines the cell's current stored Value, not the text being
    ''' entered (e.FormattedValue). Nothing is left as it is, but DBNull turns into an empty string
    ''' that fails TryParse, so an empty cell is set to "0", as is text such as "abc".
    ''' </summary>
    Private Sub dgvResults_CellValidating(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvResults.CellValidating
        Dim newValue As Decimal
        Dim cellValue As Object = dgvResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value
        If cellValue IsNot Nothing AndAlso Not Decimal.TryParse(cellValue.ToString(), newValue) Then
            dgvResults.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = "0"
        End If
    End Sub

    ''' <summary>
    ''' Errors are recognised only by message text. A duplicate key in the rule table raises the
    ''' unique-constraint message, and non-numeric sale input raises the format message. Any other
    ''' data error shows nothing here.
    ''' </summary>
    Private Sub dgvResults_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvResults.DataError
        Try
            If e.Exception.Message.Contains("constrained to be unique") Then
                mCommon.MsgBox("One or more uru profile rule(s) already exists.", MsgBoxStyle.Information, "calritro connect")
            End If

            If e.Exception.Message.Contains("Input string was not in a correct format.") Then
                mCommon.MsgBox("Please enter numeric value for sale value.", MsgBoxStyle.Information, "calritro connect")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvResults.UserDeletingRow
        Try
            ' Removing the uncommitted new-row placeholder needs no confirmation. For real rows
            ' the default button is No, so pressing Enter keeps the row.
            If Not e.Row.IsNewRow Then
                Dim iResponse As DialogResult = MessageBox.Show("Do you want to delete this record ?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button2)
                If iResponse = Windows.Forms.DialogResult.No Then
                    e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmURUProfileRuleSetup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        Try
            ' If the rule list never loaded, this throws, the error is shown, and the form still
            ' closes.
            Dim dsChanged As DataSet = mdsURUProfileRule.GetChanges()
            bClose = True
            If Not dsChanged Is Nothing Then
                If mCommon.MsgBox("Do you want to save the changes?", MsgBoxStyle.Question + MsgBoxStyle.YesNo + MsgBoxStyle.DefaultButton2, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    SaveChanges()
                    ' Closing stops only when the save was attempted and failed validation or the
                    ' service call. If the user answers No, the changes are discarded and the form
                    ' closes.
                    If bFormClose Then e.Cancel = True
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvResults_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles dgvResults.Validating
        Try

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
