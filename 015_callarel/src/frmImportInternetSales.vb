' Loads the dealer's pending internet sales into the list screen and adds a Process button that
' sends the form's whole mds DataSet to the server in one call, then reloads the list.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Internet sales waiting to be imported (the main window's Import Internet Sales button);
''' Process makes them sales of the signed-in site, workstation and shift.
''' </summary>
Public Class frmImportInternetSales
    Inherits frmListScreen

    Friend WithEvents btnProcess As New Button With {.Text = "Process", .Size = New Size(75, 24)}

    Public Sub New()
        MyBase.New("frmImportInternetSales", "Import Internet Sales", False)
        pnlFilter.Controls.Add(btnProcess)
    End Sub

    Protected Overrides Function ListData() As DataSet
        Return Common.oWS.WebSaleImportDetailsList(0, cSession.DealerCode)
    End Function

    Private Sub btnProcess_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnProcess.Click
        Try
            ' With no list loaded, or an empty first table, the button does nothing and the server
            ' is not called.
            If mds Is Nothing OrElse mds.Tables.Count = 0 OrElse mds.Tables(0).Rows.Count = 0 Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            ' The signed-in employee, site, workstation and shift go with the DataSet; a non-empty
            ' returned string is shown as a message, and an empty one shows nothing.
            Dim sResult As String = Common.oWS.ProcessWebSales(mds, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.ShiftID, cSession.DealerCode)
            If sResult <> "" Then MessageBox.Show(sResult, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Reloads the list after the call, whether or not a message was shown.
            ShowList()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' Restores the cursor even when the call throws.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

End Class
