' A dialog that sets the authorization status, return reason and RA number on the rows of a dealer
' return detail table handed in by the caller. The constructor keeps the caller's table, fills one
' dataset with two lookup tables from the web service, and binds them to the two combo boxes, so
' LoadLookUp must run before BindLookUp. OK asks for confirmation, validates, writes the same
' three values into every row and closes. Cancel closes without touching the table.
Option Compare Text

Imports Calritro.View.Common

Public Class frmDealerReturnDetail
    ''' <summary>
    ''' Holds both lookup tables merged from the service, and BindLookUp finds them here by table
    ''' name.
    ''' </summary>
    Dim mdsLookUp As DataSet
    Dim mdtDealerReturnDetail As DataTable

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If mCommon.MsgBox("Are you sure you want to edit details?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, "salestar connect") = Windows.Forms.DialogResult.Yes Then
                If ValidateInput() = True Then
                    ' Every row receives the same values. An empty table is left unchanged, and
                    ' the form still closes.
                    For Each dr As DataRow In mdtDealerReturnDetail.Rows
                        dr("DealerReturnDetailStatusID") = cmbAuthorization.SelectedValue
                        dr("ReturnReasonID") = cmbReturnReason.SelectedValue
                        dr("RANumber") = Trim(txtRANumber.Text)
                    Next
                    Me.Close()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub New(ByRef dtDealerReturnDetail As DataTable)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdtDealerReturnDetail = New DataTable
        ' This keeps the caller's reference, so the edits made in btnOK_Click appear in the
        ' caller's table without being copied back.
        mdtDealerReturnDetail = dtDealerReturnDetail
        LoadLookUp()
        BindLookUp()
    End Sub

    Private Sub LoadLookUp()
        Try
            mdsLookUp = New DataSet
            mdsLookUp.Merge(Common.oWS.ListDealerReturnDetailStatus(cSession.DealerCode))
            ' If either call throws, the error is shown and construction continues, so BindLookUp
            ' may find a table missing.
            mdsLookUp.Merge(Common.oWS.ReturnReasonList(0, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindLookUp()
        Try
            With cmbAuthorization
                .DisplayMember = "Name"
                .ValueMember = "DealerReturnDetailStatusID"
                .DataSource = mdsLookUp.Tables("tblDealerReturnDetailStatus")
            End With

            With cmbReturnReason
                .DisplayMember = "ReturnReason"
                .ValueMember = "ReturnReasonID"
                .DataSource = mdsLookUp.Tables("tblReturnReason")
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function ValidateInput() As Boolean
        Try
            ' Any ID of zero or below counts as no selection. The first check that fails shows its
            ' message and stops validation.
            If cmbAuthorization.SelectedValue <= 0 Then
                MessageBox.Show("Please select authorization.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            If cmbReturnReason.SelectedValue <= 0 Then
                MessageBox.Show("Please select return reason.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Return False
            End If

            Return True
        Catch ex As Exception
            ' The error reaches btnOK_Click's handler, which shows it and leaves the form open.
            Throw ex
        End Try

    End Function

End Class
