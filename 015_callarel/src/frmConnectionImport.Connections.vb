Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The import screen's two options and its grid's editing event: "Import unidentified dealer
''' connections" (CheckBox1) gives every row with no mapped dealer the network's default dealer
''' (system setting 29, its code in txtDealer); "Import unidentified Tariff(s)" (chkChangeTariff)
''' gives every row whose tariff was not found the network's unknown tariff (main, sharer or
''' upgrade, from the import settings). Unticking puts the rows back in error. The changed rows are
''' checked again (RefreshDataRow).
''' </summary>
Partial Class frmConnectionImport

    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        Try
            If dsImportData Is Nothing OrElse txtDealer.Text.Trim = "" Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            If CheckBox1.Checked Then
                Dim drCustomer() As DataRow = dtCustomer.Select("NetworkDealerCode = '" & txtDealer.Text.Replace("'", "''") & "'")
                If drCustomer.Length = 0 Then Exit Sub
                For Each drImport As DataRow In dsImportData.Tables(0).Select("isnull(MapedDealerID,0) = 0")
                    drImport("DealerCode") = drCustomer(0)("NetworkDealerCode")
                    drImport("DealerName") = drCustomer(0)("OrganisationName")
                    drImport("MapedDealerID") = drCustomer(0)("DealerID")
                    drImport("bDealerChange") = True
                    drImport("Error") = Replace(Replace(drImport("Error").ToString, "Dealer code is not found.", ""), "Dealer code is Conflict.", "").Trim
                Next
            Else
                For Each drImport As DataRow In dsImportData.Tables(0).Select("DealerCode = '" & txtDealer.Text.Replace("'", "''") & "' and bDealerChange = 1")
                    drImport("DealerCode") = DBNull.Value
                    drImport("DealerName") = DBNull.Value
                    drImport("MapedDealerID") = 0
                    drImport("Error") = Trim(drImport("Error").ToString & " Dealer code is not found.")
                    drImport("bError") = True
                Next
            End If
            Bind_data()
            RefreshDataRow()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub chkChangeTariff_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeTariff.CheckedChanged
        Try
            If dsImportData Is Nothing Then Exit Sub
            Me.Cursor = Cursors.WaitCursor
            If chkChangeTariff.Checked Then
                For Each drImport As DataRow In dsImportData.Tables(0).Select("isnull(TariffName,'') = '' and bError = 1")
                    ' An upgrade that is not a sharer takes the upgrade tariff, a sharer the sharer
                    ' tariff, any other row the main contract tariff.
                    Dim sTariffCode As String
                    If CBool(drImport("bUpgrade")) AndAlso Not CBool(drImport("bSharer")) Then
                        sTariffCode = UnknownUpgradeTariff
                    ElseIf CBool(drImport("bSharer")) Then
                        sTariffCode = UnknownContractSharerTariff
                    Else
                        sTariffCode = UnknownContracMainTariff
                    End If
                    If sTariffCode Is Nothing OrElse sTariffCode.Trim = "" Then Continue For
                    drImport("TariffCode") = sTariffCode
                    drImport("bTariffChange") = True
                    Get_Tariff(drImport)
                    drImport("Error") = Replace(drImport("Error").ToString, "Invalid tariff code.", "").Trim
                    ' RefreshDataRow sends the row to be checked again.
                    drImport("bDealerChange") = True
                Next
            Else
                For Each drImport As DataRow In dsImportData.Tables(0).Select("bTariffChange = 1")
                    drImport("TariffCode") = DBNull.Value
                    drImport("TariffName") = DBNull.Value
                    drImport("bTariffChange") = False
                    drImport("Error") = Trim(drImport("Error").ToString & " Invalid tariff code.")
                    drImport("bError") = True
                    For Each drComponent As DataRow In dsImportData.Tables(1).Select("importConnectionID = " & drImport("importConnectionID") & " and ImportConnectionComponentID is null and (ProductTypeID = 2 or ProductTypeID = 3)")
                        dsImportData.Tables(1).Rows.Remove(drComponent)
                    Next
                Next
            End If
            Bind_data()
            If chkChangeTariff.Checked Then RefreshDataRow()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>The grid's columns are read only (Load_grid_Columns), so no cell editor needs setting up.</summary>
    Private Sub dgvMapData_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvMapData.EditingControlShowing
    End Sub

End Class
