' Imports addresses from a comma-separated file: btnOpen reads it with ReadAddresses into the
' DataSet kept in mds and binds its tblAddress table to the read-only grid. btnSave then sends the
' rows still pending in mds to AddressSaveWithOut with the session's dealer code. Save does
' nothing before a file is opened, or again after a successful save until another file is read.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Address import (the main window's Address Import button): a comma-separated file whose first
''' line names the address columns is read into tblAddress, shown, and saved with
''' AddressSaveWithOut.
''' </summary>
Public Class frmAddressImport
    Inherits Calritro.View.Common.frmBase

    Private mds As DataSet

    Friend WithEvents btnOpen As New Button With {.Text = "Open File", .Bounds = New Rectangle(8, 8, 90, 24)}
    Friend WithEvents lblFile As New Label With {.Bounds = New Rectangle(106, 12, 600, 20)}
    Friend WithEvents dgvAddresses As New DataGridView With {.Bounds = New Rectangle(8, 40, 744, 396), .ReadOnly = True, .AllowUserToAddRows = False}
    Friend WithEvents btnSave As New Button With {.Text = "Save", .Bounds = New Rectangle(596, 444, 75, 26)}
    Friend WithEvents btnClose As New Button With {.Text = "Close", .Bounds = New Rectangle(677, 444, 75, 26)}

    Public Sub New()
        MyBase.New()
        Me.Name = "frmAddressImport"
        Me.Text = "Address Import"
        Me.ClientSize = New Size(760, 480)
        dgvAddresses.Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right
        btnSave.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        btnClose.Anchor = AnchorStyles.Bottom Or AnchorStyles.Right
        Me.CancelButton = btnClose
        Me.Controls.AddRange(New Control() {btnOpen, lblFile, dgvAddresses, btnSave, btnClose})
    End Sub

    ''' <summary>Reads the file: the first line gives the column names, every other line an address.</summary>
    Public Shared Function ReadAddresses(ByVal sFile As String) As DataSet
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add("tblAddress")
        ' A field in double quotes may itself hold commas; a malformed quoted line makes
        ' ReadFields throw, and btnOpen_Click shows that message.
        Using oReader As New Microsoft.VisualBasic.FileIO.TextFieldParser(sFile)
            oReader.SetDelimiters(",")
            oReader.HasFieldsEnclosedInQuotes = True
            If oReader.EndOfData Then Return ds
            For Each sColumn As String In oReader.ReadFields()
                ' Every column holds strings and is named by the trimmed header; a repeated name
                ' makes Columns.Add throw.
                tbl.Columns.Add(sColumn.Trim)
            Next
            While Not oReader.EndOfData
                Dim arrFields As String() = oReader.ReadFields()
                ' A line parsing to one blank field, such as a line of only spaces, is skipped.
                If arrFields.Length = 1 AndAlso arrFields(0).Trim = "" Then Continue While
                Dim dr As DataRow = tbl.NewRow()
                ' Surplus fields are dropped and missing ones stay DBNull: under a five-column
                ' header, a seven-field line keeps fields 0 to 4 and a three-field line leaves
                ' columns 3 and 4 empty.
                For i As Integer = 0 To Math.Min(arrFields.Length, tbl.Columns.Count) - 1
                    dr(i) = arrFields(i).Trim
                Next
                ' No AcceptChanges follows, so every row stays Added and counts as a pending
                ' change for btnSave_Click.
                tbl.Rows.Add(dr)
            End While
        End Using
        Return ds
    End Function

    Private Sub btnOpen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOpen.Click
        Using dlg As New OpenFileDialog With {.Filter = "Comma separated (*.csv)|*.csv|All files (*.*)|*.*"}
            If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
            Try
                ' If reading throws, mds, the label and the grid keep the previous file.
                mds = ReadAddresses(dlg.FileName)
                lblFile.Text = dlg.FileName
                dgvAddresses.DataSource = mds.Tables("tblAddress")
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End Using
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        If mds Is Nothing OrElse Not mds.HasChanges Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            Common.oWS.AddressSaveWithOut(mds.GetChanges(), cSession.DealerCode)
            ' Marks the rows saved so another click finds no changes; when the service call throws
            ' this is skipped and the rows stay pending for a retry.
            mds.AcceptChanges()
            MessageBox.Show(mds.Tables("tblAddress").Rows.Count & " addresses saved.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

End Class
