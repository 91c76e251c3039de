' Shows a message in a read-only rich text box and, depending on flags set before loading, offers
' an OK layout, a Yes/No layout, or a warning layout with Yes, No and Save, optionally listing a
' DataTable's rows in a grid. Callers set sText, bIsWarning, sLable, ShowYesNo and ShowGrid before
' the form loads, because the Load handler reads them only once. After the form closes, callers
' read IsYes and IsNo. Save writes either the grid's text or the message text to a chosen .txt
' file.
Imports System.IO
Public Class frmWebSaleMessage

    Public sText As String = ""
    Public bIsWarning As Boolean = False
    Public sLable As String = ""
    Private bIsYesNo As Boolean = False
    Private bIsYes As Boolean = False
    Private bIsNo As Boolean = False
    Private mdtSerchData As DataTable
    Private dvSearchData As DataView
    Private bShowGrid As Boolean = False

    ''' <summary>
    ''' Write-only property that takes the table as an argument, used as form.ShowGrid(table) =
    ''' True; the table is stored even when the value is False, but only True makes Load bind it.
    ''' </summary>
    Public WriteOnly Property ShowGrid(ByVal dt As DataTable) As Boolean
        Set(ByVal value As Boolean)
            mdtSerchData = dt
            bShowGrid = value

        End Set
    End Property

    Public WriteOnly Property ShowYesNo() As Boolean
        Set(ByVal value As Boolean)
            bIsYesNo = value
        End Set
    End Property

    ''' <summary>
    ''' IsYes and IsNo both stay False when the form is closed through OK, clear errors or the
    ''' window frame, so a caller can tell a dismissal from an answer.
    ''' </summary>
    Public ReadOnly Property IsYes() As Boolean
        Get
            Return bIsYes
        End Get
    End Property

    Public ReadOnly Property IsNo() As Boolean
        Get
            Return bIsNo
        End Get
    End Property

    ''' <summary>
    ''' Because AutoGenerateColumns is False, only the two columns added below appear, whatever
    ''' other columns the table has.
    ''' </summary>
    Private Sub loadGrid()
        Try

            mCommon.GridStyling(dgvResults)

            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            dgvResults.AutoGenerateColumns = False
            dgvResults.MultiSelect = False
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvResults.AllowUserToResizeColumns = True
            dgvResults.RowHeadersWidth = 20
            dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            dgvResults.ColumnHeadersVisible = False
            dgvResults.RowHeadersVisible = False
            With dgvResults.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("", "TrackableDetails", 350, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("", "ErrorString", 220, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

            ' DefaultView is the table's single shared view, so the read-only settings also apply
            ' to any other code that binds that view.
            dvSearchData = mdtSerchData.DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
            dgvResults.Visible = True
            dgvResults.CellBorderStyle = DataGridViewCellBorderStyle.None
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' bIsWarning is checked first, so if both it and ShowYesNo are set, the warning layout with
    ''' Save wins. Exceptions here are swallowed, which leaves the designer layout in place.
    ''' </summary>
    Private Sub SetControls()
        Try
            If bIsWarning Then
                btnSave.Visible = True
                btnYes.Visible = True
                btnNo.Visible = True
                btnOk.Visible = False
                pnlCont.Visible = True
                ' An empty sLable makes the warning show the translated default two-line prompt
                ' instead of a custom label.
                If sLable.Length = 0 Then
                    Label1.Text = Calritro.View.Common.mCommon.TranslateText("System will change these mismatching values appropriately.", "") & vbNewLine & _
                    Calritro.View.Common.mCommon.TranslateText("Do you want to continue?", "")
                Else
                    Label1.Text = sLable
                End If
            Else
                If bIsYesNo Then
                    btnSave.Visible = False
                    btnYes.Visible = True
                    btnNo.Visible = True
                    btnOk.Visible = False
                    pnlCont.Visible = False
                    ' The close button is disabled only in the plain Yes/No layout; the warning
                    ' layout leaves it enabled.
                    Calritro.View.Common.mCommon.DisableCloseButton(Me)
                Else
                    btnSave.Visible = True
                    btnYes.Visible = False
                    btnNo.Visible = False
                    btnOk.Visible = True
                    ' In the OK layout, an empty label hides the panel; otherwise pnlCont keeps
                    ' whatever visibility it already has.
                    If sLable.Length = 0 Then
                        pnlCont.Visible = False
                    Else
                        Label1.Text = sLable
                    End If
                End If
            End If
            rtxMain.ReadOnly = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub LocateControls(ByVal x As Integer)
        Try

        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' The text is set before SetControls makes the box read-only, and the grid is built only after
    ''' the layout is chosen.
    ''' </summary>
    Private Sub frmWebSaleMessage_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            rtxMain.Text = sText
            SetControls()
            If bShowGrid Then
                loadGrid()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Dim dlgSave As New SaveFileDialog
            dlgSave.Title = "Save As"
            dlgSave.Filter = "Text Files (*.txt)|*.txt"
            If dlgSave.ShowDialog <> Windows.Forms.DialogResult.OK Then Exit Sub
            ' Multi-select is switched on so that SelectAll can take every row; the copy includes
            ' header text, and GetText returns tab-separated lines. The selection mode is then
            ' restored to single-row.
            If bShowGrid Then
                Dim cliDat As IDataObject = Clipboard.GetDataObject
                dgvResults.MultiSelect = True
                dgvResults.SelectAll()
                dgvResults.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
                Dim result As String = dgvResults.GetClipboardContent().GetText()
                dgvResults.ClearSelection()
                dgvResults.MultiSelect = False
                ' This inner catch exits early so that a failed write does not fall through to the
                ' success message.
                Try
                    Using sw As New System.IO.StreamWriter(dlgSave.FileName)
                        sw.Write(result)
                        sw.Close()
                    End Using
                Catch exp As Exception
                    mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
                    Exit Sub
                End Try
            Else
                ' Saving as Unicode plain text drops any rich-text formatting from the box.
                rtxMain.SaveFile(dlgSave.FileName, RichTextBoxStreamType.UnicodePlainText)
            End If
            mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "calritro connect")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnYes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnYes.Click
        Try
            ' Both flags are set on every click, so after an answer exactly one of IsYes and IsNo
            ' is True.
            bIsYes = True
            bIsNo = False
            Me.Close()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNo_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNo.Click
        Try
            bIsNo = True
            bIsYes = False
            Me.Close()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            Me.Close()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' DeleteErrors is set only when the owner is an import-history form; the dialog closes either
    ''' way and leaves IsYes and IsNo unchanged.
    ''' </summary>
    Private Sub btnClearErrors_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearErrors.Click
        Try
            If TypeOf CalritroOwner Is frmPrepayConnectionImportHistory Then
                CType(CalritroOwner, frmPrepayConnectionImportHistory).DeleteErrors = True
            End If
            Me.Close()
        Catch exp As Exception
            mCommon.MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
