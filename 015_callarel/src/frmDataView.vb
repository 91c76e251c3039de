' Shows tabular data read-only in a grid that fills the form. Each public constructor takes a
' table, a view or a data set and passes through one private constructor that binds the grid to
' it.
Option Compare Text

''' <summary>
''' Shows a DataTable, a DataSet (a table to choose) or a DataView in a read-only grid
''' (mCommon.DataViewer).
''' </summary>
Public Class frmDataView
    Inherits System.Windows.Forms.Form

    Private WithEvents cboTable As New ComboBox With {.Dock = DockStyle.Top, .DropDownStyle = ComboBoxStyle.DropDownList}
    Private ReadOnly dgvData As New DataGridView With {.Dock = DockStyle.Fill, .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False}
    Private ReadOnly mds As DataSet

    Private Sub New(ByVal oSource As Object)
        Me.Text = "Data"
        Me.Size = New Size(800, 500)
        Me.StartPosition = FormStartPosition.CenterParent
        Me.Controls.Add(dgvData)
        dgvData.DataSource = oSource
    End Sub

    Public Sub New(ByVal dt As DataTable)
        Me.New(CObj(dt))
        Me.Text = dt.TableName
    End Sub

    Public Sub New(ByVal dv As DataView)
        Me.New(CObj(dv))
    End Sub

    Public Sub New(ByVal ds As DataSet)
        ' A data set starts unbound. Setting index 0 below raises SelectedIndexChanged, which
        ' binds the first table; a data set without tables leaves the grid empty.
        Me.New(CObj(Nothing))
        mds = ds
        Me.Text = ds.DataSetName
        Me.Controls.Add(cboTable)
        For Each dt As DataTable In ds.Tables
            cboTable.Items.Add(dt.TableName)
        Next
        If cboTable.Items.Count > 0 Then cboTable.SelectedIndex = 0
    End Sub

    Private Sub cboTable_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cboTable.SelectedIndexChanged
        ' The combo is added only by the data set constructor, so mds is always set when this
        ' runs, and the combo's order matches ds.Tables.
        dgvData.DataSource = mds.Tables(cboTable.SelectedIndex)
    End Sub
End Class
