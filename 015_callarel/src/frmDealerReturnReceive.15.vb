' Builds and shows the printed receipt for a dealer return, sets which controls are enabled for
' each workflow level, limits what can be typed into one grid column, and switches between two
' courier inputs. LoadReport gets its data from GetRptDS, which asks the web service proxy oWS for
' the return identified by DealerReturnReciveRef and the session's DealerCode. The first row of
' tblSaleOrder fills named text objects in the report header, and the rows of tblSaleOrderDetail
' become the report's data source. The cmbDespatchMethod handler decides which courier control is
' visible, and LoadReport prints whichever one holds text. With Option Compare Text, string
' comparisons such as txtCourier.Text = "" ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports
Imports CrystalDecisions.CrystalReports.Engine

Partial Public Class frmDealerReturnReceive
    Inherits frmBase


    ''' <summary>
    ''' Creates a viewer and a report, fills the report's parameters and header text from company
    ''' details, the session and the return's header row, binds the detail rows, and shows the
    ''' viewer modally. Any exception shows one error box, and the Finally block releases both
    ''' objects.
    ''' </summary>
    Private Sub LoadReport()
        Dim CompName As String
        Dim CompAddress As String
        Dim CompReg As String
        Dim frmRptView As frmReportViewer = Nothing
        Dim objRpt As rptDealerReturnReceive = Nothing

        Try
            frmRptView = New frmReportViewer
            objRpt = New rptDealerReturnReceive

            ' The three company strings are passed to GetComapnyDetails, and whatever they hold
            ' afterwards becomes the first three report parameters.
            GetComapnyDetails(CompName, CompAddress, CompReg)

            ' Each parameter needs a name that matches a parameter defined in the report, with one
            ' discrete value added to its CurrentValues. All five are then gathered into
            ' crParameterFields, which is handed to the viewer further down.
            Dim crParameterFieldLocation As CrystalDecisions.Shared.ParameterField()
            Dim crParameterValues As CrystalDecisions.Shared.ParameterDiscreteValue()
            Dim crParameterFields As CrystalDecisions.Shared.ParameterFields
            ReDim crParameterFieldLocation(5)
            ReDim crParameterValues(5)
            crParameterFields = New CrystalDecisions.Shared.ParameterFields()
            crParameterFieldLocation(0) = New CrystalDecisions.Shared.ParameterField()
            crParameterValues(0) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterFieldLocation(1) = New CrystalDecisions.Shared.ParameterField()
            crParameterValues(1) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterFieldLocation(2) = New CrystalDecisions.Shared.ParameterField()
            crParameterValues(2) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterFieldLocation(3) = New CrystalDecisions.Shared.ParameterField()
            crParameterValues(3) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterFieldLocation(4) = New CrystalDecisions.Shared.ParameterField()
            crParameterValues(4) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            crParameterFieldLocation(0).ParameterFieldName = "CompanyName"
            crParameterValues(0).Value = CompName
            crParameterFieldLocation(0).CurrentValues.Add(crParameterValues(0))
            crParameterFieldLocation(1).ParameterFieldName = "CompanyAddress"
            crParameterValues(1).Value = CompAddress
            crParameterFieldLocation(1).CurrentValues.Add(crParameterValues(1))
            crParameterFieldLocation(2).ParameterFieldName = "CompanyRegistration"
            crParameterValues(2).Value = CompReg
            crParameterFieldLocation(2).CurrentValues.Add(crParameterValues(2))
            crParameterFieldLocation(3).ParameterFieldName = "Version"
            crParameterValues(3).Value = "calritro connect " & Application.ProductVersion.ToString
            crParameterFieldLocation(3).CurrentValues.Add(crParameterValues(3))
            crParameterFieldLocation(4).ParameterFieldName = "Currency"
            crParameterValues(4).Value = cSession.CurrencySymbol
            crParameterFieldLocation(4).CurrentValues.Add(crParameterValues(4))
            crParameterFields.Add(crParameterFieldLocation(0))
            crParameterFields.Add(crParameterFieldLocation(1))
            crParameterFields.Add(crParameterFieldLocation(2))
            crParameterFields.Add(crParameterFieldLocation(3))
            crParameterFields.Add(crParameterFieldLocation(4))


            Dim ds As DataSet
            ds = GetRptDS()
            Dim drHdr As DataRow
            ' Only the first header row is used. If GetRptDS returned Nothing or the table is
            ' empty, this throws and the outer Catch shows the message.
            drHdr = ds.Tables("tblSaleOrder").Rows(0)


            Dim txtRONumber As CrystalDecisions.CrystalReports.Engine.TextObject
            ' Each header field is looked up by object name in Section2 and cast to TextObject. A
            ' renamed or retyped report object makes the lookup or DirectCast fail and aborts the
            ' whole report.
            txtRONumber = DirectCast(objRpt.Section2.ReportObjects.Item("txtoRONumber"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' CStr throws on DBNull, so SaleOrderRef, GRANumber, Dealer and DespatchMethod must
            ' hold values. Only the two date columns are checked for null.
            txtRONumber.Text = CStr(drHdr("SaleOrderRef"))

            Dim txtGRaNumber As CrystalDecisions.CrystalReports.Engine.TextObject
            txtGRaNumber = DirectCast(objRpt.Section2.ReportObjects.Item("txtoGRANumber"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txtGRaNumber.Text = CStr(drHdr("GRANumber"))

            Dim txtDealer As CrystalDecisions.CrystalReports.Engine.TextObject
            txtDealer = DirectCast(objRpt.Section2.ReportObjects.Item("txtoDealer"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txtDealer.Text = CStr(drHdr("Dealer"))

            Dim txtIssuedDate As CrystalDecisions.CrystalReports.Engine.TextObject
            txtIssuedDate = DirectCast(objRpt.Section2.ReportObjects.Item("txtoIssuedDate"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' A null date gives empty text. Otherwise the value is formatted as a two-digit day,
            ' an abbreviated month name in the current culture, and a four-digit year.
            txtIssuedDate.Text = If(IsDBNull(drHdr("AuthorizationIssuedDate")), "", Format(Convert.ToDateTime(drHdr("AuthorizationIssuedDate")), "dd/MMM/yyyy"))

            Dim txtReceivedAt As CrystalDecisions.CrystalReports.Engine.TextObject
            txtReceivedAt = DirectCast(objRpt.Section2.ReportObjects.Item("txtoReceivedAt"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' "Received at" comes from the logged-in site in the session, not from the returned
            ' data.
            txtReceivedAt.Text = cSession.LogedInSiteName

            Dim txtReceivedOn As CrystalDecisions.CrystalReports.Engine.TextObject
            txtReceivedOn = DirectCast(objRpt.Section2.ReportObjects.Item("txtoReceivedOn"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txtReceivedOn.Text = If(IsDBNull(drHdr("SaleDate")), "", Format(Convert.ToDateTime(drHdr("SaleDate")), "dd/MMM/yyyy"))

            Dim txtDeliveryMethod As CrystalDecisions.CrystalReports.Engine.TextObject
            txtDeliveryMethod = DirectCast(objRpt.Section2.ReportObjects.Item("txtoDeliveryMethod"), CrystalDecisions.CrystalReports.Engine.TextObject)
            txtDeliveryMethod.Text = CStr(drHdr("DespatchMethod"))

            Dim txtCourier As CrystalDecisions.CrystalReports.Engine.TextObject
            txtCourier = DirectCast(objRpt.Section2.ReportObjects.Item("txtoCourier"), CrystalDecisions.CrystalReports.Engine.TextObject)
            ' The free-text courier box is used when it has text, and otherwise the combo's text.
            ' This matches the despatch-method handler, which shows only one of the two controls.
            txtCourier.Text = IIf(Me.txtCourier.Text = "", cmbCourier.Text, Me.txtCourier.Text)


            ' The parameters are set on the viewer control rather than on the report document.
            frmRptView.crvReport.ParameterFieldInfo = crParameterFields

            ' Detail rows with isDeliveryCost = 1 have their quantity made positive before
            ' binding, so -1 prints as 1. The DataSet is changed in place, and other rows keep
            ' their sign.
            If ds.Tables("tblSaleOrderDetail").Rows.Count > 0 Then
                Dim drw As DataRow()
                drw = ds.Tables("tblSaleOrderDetail").Select("isDeliveryCost=1")
                Dim dr2 As DataRow
                For Each dr2 In drw
                    dr2("Quantity") = Math.Abs(dr2("Quantity"))
                Next
            End If

            ' Only the detail table is bound. The header data reach the report solely through the
            ' text objects set above.
            objRpt.SetDataSource(ds.Tables("tblSaleOrderDetail"))
            frmRptView.crvReport.ReportSource = objRpt
            ' ShowDialog blocks until the viewer is closed, so the cleanup after it runs only once
            ' the user is done.
            frmRptView.ShowDialog()
            frmRptView.Dispose()


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        Finally
            ' The Finally block closes and disposes the report document on both success and
            ' failure.
            If objRpt IsNot Nothing Then
                objRpt.Close()
                objRpt.Dispose()
            End If
            If frmRptView IsNot Nothing Then frmRptView.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Merges the service result into a new DataSet so the returned table names stay available to
    ''' LoadReport. On failure it shows its own error and returns Nothing.
    ''' </summary>
    Private Function GetRptDS() As DataSet


        Try
            Dim ds As New DataSet
            ds.Merge(oWS.DealerReturnReceiveOpenSelected(Me.DealerReturnReciveRef, cSession.DealerCode))
            Return ds
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Each Level case sets only the controls it lists, and every other control keeps its previous
    ''' state. For example, Update and Cancel change buttons only, leaving inputs such as cmbCourier
    ''' enabled or disabled as before. Only Completed also disables the quantity buttons and sets
    ''' the status label.
    ''' </summary>
    Private Sub setControls(ByVal LevelReturn As Level)
        Try

            Select Case LevelReturn
                Case Level.Add
                    btnOpen.Enabled = False
                    btnSave.Enabled = True
                    btnComplete.Enabled = True
                    cmbCourier.Enabled = True
                    dtpReceivedDate.Enabled = True
                    CheckBox2.Enabled = True
                    cmbLocation.Enabled = True
                    txtScanItem.Enabled = True
                    btnRejectReturn.Enabled = True
                    btnUndoRejectReturn.Enabled = True

                Case Level.Update
                    btnOpen.Enabled = False
                    btnSave.Enabled = True
                    btnComplete.Enabled = True


                Case Level.Completed
                    btnOpen.Enabled = False
                    btnSave.Enabled = False
                    btnComplete.Enabled = False
                    btnIncreaseQty.Enabled = False
                    btnDecreaseQty.Enabled = False
                    btnProductdelivery.Enabled = False
                    lblStatus.Text = "Completed"
                    cmbCourier.Enabled = False
                    dtpReceivedDate.Enabled = False
                    CheckBox2.Enabled = False
                    cmbLocation.Enabled = False
                    txtScanItem.Enabled = False
                    btnRejectReturn.Enabled = False
                    btnUndoRejectReturn.Enabled = False

                Case Level.Cancel
                    btnOpen.Enabled = False
                    btnSave.Enabled = False
                    btnComplete.Enabled = False
                    btnRejectReturn.Enabled = False
                    btnUndoRejectReturn.Enabled = False


                Case Level.ForUpdate
                    btnOpen.Enabled = False
                    btnSave.Enabled = True
                    btnComplete.Enabled = True
                    cmbCourier.Enabled = True
                    dtpReceivedDate.Enabled = True
                    CheckBox2.Enabled = True
                    cmbLocation.Enabled = True
                    txtScanItem.Enabled = True
                    btnRejectReturn.Enabled = True
                    btnUndoRejectReturn.Enabled = True

            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs)
        ' A key is accepted only if it is a digit, backspace (code 8) or a period. For example,
        ' "12.5" can be typed but "-" cannot. The number of periods is not limited.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or e.KeyChar = ".")
    End Sub


    Private Sub dgvDealerReturnReceive_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvDealerReturnReceive.EditingControlShowing
        Try
            ' Only grid column index 3 gets the numeric key filter and an 8-character limit.
            If dgvDealerReturnReceive.CurrentCell.ColumnIndex = 3 Then ' Desired Column
                If TypeOf e.Control Is TextBox Then
                    CType(e.Control, TextBox).MaxLength = 8 ' Changes max lenght
                    ' The grid can reuse the same editing TextBox across edits. Removing the
                    ' handler before adding it keeps it attached just once, instead of firing once
                    ' per earlier edit.
                    RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                    AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub


    Private Sub lblRONumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblRONumber.TextChanged

    End Sub

    Private Sub lblGRAnumber_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGRAnumber.TextChanged

    End Sub

    Private Sub lblDealer_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblDealer.TextChanged

    End Sub

    Private Sub dtpReceivedDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles dtpReceivedDate.ValueChanged

    End Sub

    Private Sub dgvDealerReturnReceive_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvDealerReturnReceive.DataError
        Try
            ' Every grid data error is reported as a numeric-format problem. Setting e.Cancel
            ' stops the grid's default error handling.
            MessageBox.Show("Please enter data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            e.Cancel = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try
    End Sub


    Private Sub cmbDespatchMethod_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbDespatchMethod.SelectedIndexChanged
        ' SelectedValue is compared with 2 through late binding. Value 2 shows the free-text
        ' courier box, and any other value shows the courier combo.
        If cmbDespatchMethod.SelectedValue = 2 Then
            txtCourier.Visible = True
            cmbCourier.Visible = False
        Else
            txtCourier.Visible = False
            cmbCourier.Visible = True
        End If
    End Sub
    ''' <summary>
    ''' Returns the service's invoice print DataSet for the given invoice and the session dealer.
    ''' Errors go to the caller, and Throw ex restarts the exception's stack trace at this method.
    ''' </summary>
    Private Function GetInvoicePrint(ByVal InvoiceID As Integer) As DataSet

        Try

            Return oWS.InvoicePrinting(InvoiceID, cSession.DealerCode)

        Catch ex As Exception
            Throw ex

        End Try

    End Function


End Class
