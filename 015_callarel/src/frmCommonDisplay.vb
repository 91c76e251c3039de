' A modal picker dialog that lists the rows of a caller's DataTable and hands back the one chosen.
' The constructor stores the table and a connection label, and Load then sets the caption, builds
' the grid columns and binds the table's DefaultView read-only. OK reads the highlighted row
' through the form's CurrencyManager for that same view, stores it and closes with
' DialogResult.OK. Callers read SelectedRow after ShowDialog returns OK, and each step reports its
' own exceptions in a message box.
Option Compare Text

Public Class frmCommonDisplay
    Private mdtDispaly As DataTable
    Private mdrSelected As DataRow
    Private msConnection As String

    ''' <summary>
    ''' Stays Nothing unless OK found a current row; typed Object, so callers cast it back to
    ''' DataRow.
    ''' </summary>
    Public ReadOnly Property SelectedRow() As Object
        Get
            Return mdrSelected
        End Get
    End Property

    ''' <summary>
    ''' With no table, Load skips binding and the grid stays empty.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdtDispaly = Nothing
        msConnection = ""
    End Sub

    Public Sub New(ByVal DispalyTable As DataTable, ByVal Connection As String)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdtDispaly = DispalyTable
        msConnection = Connection
    End Sub

#Region "Form Event"
    ''' <summary>
    ''' Columns must exist, with auto-generation off, before BindData sets DataSource; otherwise the
    ''' grid would build its own columns from the table.
    ''' </summary>
    Private Sub frmCommonDisplay_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Call IniSetting()
            Call CreateGridColumnStyle()
            If mdtDispaly IsNot Nothing Then
                Call BindData()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            Dim oCurrent As CurrencyManager
            ' Asking BindingContext for the very view object the grid is bound to returns the
            ' manager that tracks the grid's highlighted row.
            oCurrent = CType(Me.BindingContext(mdtDispaly.DefaultView), CurrencyManager)
            If CType(oCurrent.Current, DataRowView) Is Nothing Then
                ' No current row leaves the dialog open with no result set.
                Exit Sub
            End If
            mdrSelected = CType(oCurrent.Current, DataRowView).Row
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Private Function"
    Private Sub IniSetting()
        Try
            ' For any other owner the designer's label text is kept.
            If TypeOf Me.CalritroOwner Is frmB2BConnecting Then
                lblDiscription.Text = Calritro.View.Common.mCommon.TranslateText("Select Item for", "") & " " & msConnection
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try

    End Sub
    Private Sub CreateGridColumnStyle()
        Try
            dgvDisplay.AutoGenerateColumns = False
            dgvDisplay.EnableHeadersVisualStyles = False
            dgvDisplay.RowHeadersVisible = False
            dgvDisplay.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvDisplay.ScrollBars = ScrollBars.Both
            dgvDisplay.MultiSelect = False
            With dgvDisplay.Columns
                .Clear()
                ' Only this owner gets columns; any other owner sees an empty grid even after
                ' binding.
                If TypeOf Me.CalritroOwner Is frmB2BConnecting Then
                    .Add(mCommon.AddDataGridViewColumn("Item", "TrackableInfo", 400, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Connection", "Connection", 400, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
            End With
            Call mCommon.GridStyling(dgvDisplay)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    Private Sub BindData()
        Try
            ' DefaultView is the table's single shared view, so these edit locks stay on it after
            ' the dialog closes.
            With mdtDispaly.DefaultView
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvDisplay.DataSource = mdtDispaly.DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub
#End Region
End Class
