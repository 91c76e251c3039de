' Lets the user view and edit a product's barcodes in a grid bound directly to a DataTable
' supplied by the caller, so edits land in that shared table. On load the single grid column is
' built, styled and then bound. Select keeps the edits and Cancel rolls the table back; both then
' call the owning setup form's ProductBarcode and close.
Imports Calritro.View.Common

Public Class frmProductBarcode
    Dim iProductID As Integer
    ''' <summary>
    ''' Shared with the caller; the form never replaces it, only edits or reverts its rows.
    ''' </summary>
    Dim mdtProductBarcode As DataTable


    Public Sub New(ByRef dtProductBarcode As DataTable, ByVal ProductID As Integer)
        InitializeComponent()
        mdtProductBarcode = dtProductBarcode
        iProductID = ProductID
    End Sub

    Private Sub frmProductBarcode_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = mCommon.TranslateText("bar codes", "")
            ' Columns must exist before binding, because automatic column generation is switched
            ' off in CreateGridColumnStyle.
            CreateGridColumnStyle()
            mCommon.GridStyling(dgvbarcode)
            BindBarcode()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnSelect_Click(sender As System.Object, e As System.EventArgs) Handles btnSelect.Click
        Try
            ' Throws if the owner is not a frmProductSetup; the catch reports it and the form
            ' stays open.
            CType(CalritroOwner, frmProductSetup).ProductBarcode()
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Reverts every change since the table's last AcceptChanges, which can include edits
            ' made before this form opened.
            mdtProductBarcode.RejectChanges()
            CType(CalritroOwner, frmProductSetup).ProductBarcode()
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            ' Lets the user type new barcodes, which become new rows in the bound table through
            ' its DefaultView.
            dgvbarcode.AllowUserToAddRows = True
            dgvbarcode.AutoGenerateColumns = False
            dgvbarcode.EnableHeadersVisualStyles = False
            dgvbarcode.RowHeadersVisible = True
            dgvbarcode.MultiSelect = False
            With dgvbarcode.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("", "Barcode", 200, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub BindBarcode()
        Try
            With dgvbarcode
                .DataSource = mdtProductBarcode.DefaultView
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
