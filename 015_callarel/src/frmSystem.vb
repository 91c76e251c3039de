' Builds every control in code. AddPrinterRow and AddTextRow each place a label and an input at
' iTop and then move iTop down 28 pixels, so rows stack in the order they are called. Load fills
' the five printer lists with the installed printers and copies the cSession values into the
' controls. OK checks the direct printing fields and then writes every value back to cSession. The
' port and baud boxes are enabled only while direct printing is ticked; both Load and the checkbox
' handler keep that in step.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The workstation's printer settings, offered wherever a receipt or report is to be printed and
''' no printer is set up ("frmSale_Printers_Not_Setup"): the receipt, report, pick list, box label
''' and repair token printers (the printers installed on this machine), and direct printing to the
''' receipt printer's COM port with its baud rate. OK puts them in the session, where the printing
''' code reads them; Cancel leaves them as they were.
''' </summary>
Public Class frmSystem
    Inherits frmBase

    Friend WithEvents cboReceiptPrinter As ComboBox
    Friend WithEvents cboReportPrinter As ComboBox
    Friend WithEvents cboPickListPrinter As ComboBox
    Friend WithEvents cboBoxLabelPrinter As ComboBox
    Friend WithEvents cboRepairTokenPrinter As ComboBox
    Friend WithEvents chkDirectPrinting As CheckBox
    Friend WithEvents txtComPort As TextBox
    Friend WithEvents txtBaudRate As TextBox
    Friend WithEvents btnOK As Button
    Friend WithEvents btnCancel As Button

    Public Sub New()
        MyBase.New()
        Me.Text = "System Settings"
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(420, 300)
        ' Passed ByRef to the row helpers, which advance it. After the five printer rows it is
        ' 152.
        Dim iTop As Integer = 12
        cboReceiptPrinter = AddPrinterRow("Receipt Printer:", iTop)
        cboReportPrinter = AddPrinterRow("Report Printer:", iTop)
        cboPickListPrinter = AddPrinterRow("Pick List Printer:", iTop)
        cboBoxLabelPrinter = AddPrinterRow("Box Label Printer:", iTop)
        cboRepairTokenPrinter = AddPrinterRow("Repair Token Printer:", iTop)
        ' Placed at 152, then the COM row goes at 180, the baud row at 208, and the buttons at 236
        ' + 6 = 242, inside the 300 pixel client height.
        chkDirectPrinting = New CheckBox With {.Text = "Direct printing to the receipt printer's port", .Left = 12, .Top = iTop, .Width = 390}
        iTop += 28
        txtComPort = AddTextRow("COM Port:", iTop)
        txtBaudRate = AddTextRow("Baud Rate:", iTop)
        btnOK = New Button With {.Text = "OK", .Left = 240, .Top = iTop + 6, .Width = 75}
        btnCancel = New Button With {.Text = "Cancel", .Left = 325, .Top = iTop + 6, .Width = 75, .DialogResult = DialogResult.Cancel}
        ' The helpers have already added their own labels and inputs, so only these three controls
        ' are still to be added.
        Me.Controls.AddRange(New Control() {chkDirectPrinting, btnOK, btnCancel})
        Me.AcceptButton = btnOK
        Me.CancelButton = btnCancel
    End Sub

    Private Function AddPrinterRow(ByVal sLabel As String, ByRef iTop As Integer) As ComboBox
        Me.Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel, ""), .Left = 12, .Top = iTop + 3, .Width = 140})
        ' DropDown lets a name be typed that is not in the list, which is the only way to enter
        ' one when the printer list cannot be read.
        Dim cbo As New ComboBox With {.Left = 160, .Top = iTop, .Width = 240, .DropDownStyle = ComboBoxStyle.DropDown}
        Me.Controls.Add(cbo)
        iTop += 28
        Return cbo
    End Function

    Private Function AddTextRow(ByVal sLabel As String, ByRef iTop As Integer) As TextBox
        Me.Controls.Add(New Label With {.Text = mCommon.TranslateText(sLabel, ""), .Left = 12, .Top = iTop + 3, .Width = 140})
        Dim txt As New TextBox With {.Left = 160, .Top = iTop, .Width = 120}
        Me.Controls.Add(txt)
        iTop += 28
        Return txt
    End Function

    Private Sub frmSystem_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            For Each cbo As ComboBox In New ComboBox() {cboReceiptPrinter, cboReportPrinter, cboPickListPrinter, cboBoxLabelPrinter, cboRepairTokenPrinter}
                ' The blank first entry lets the user clear a printer setting.
                cbo.Items.Add("")
                For Each sPrinter As String In System.Drawing.Printing.PrinterSettings.InstalledPrinters
                    cbo.Items.Add(sPrinter)
                Next
            Next
        Catch ex As Exception
            ' No print system on this machine: the names can still be typed.
        End Try
        ' Appending "" turns a Nothing setting into an empty string for the combo text.
        cboReceiptPrinter.Text = cSession.ReceiptPrinter & ""
        cboReportPrinter.Text = cSession.ReportPrinter & ""
        cboPickListPrinter.Text = cSession.PickListPrinter & ""
        cboBoxLabelPrinter.Text = cSession.BoxLabelPrinter & ""
        cboRepairTokenPrinter.Text = cSession.RepairTokenPrinter & ""
        chkDirectPrinting.Checked = cSession.bIsDirectPrinting
        txtComPort.Text = cSession.ComPort & ""
        ' 9600 is only a suggestion shown when the session has no positive rate; it reaches
        ' cSession only if OK is pressed.
        txtBaudRate.Text = IIf(cSession.BaudRate > 0, cSession.BaudRate.ToString, "9600")
        ' Set here as well because assigning Checked = False to an unticked box raises no
        ' CheckedChanged, so the handler would not disable the boxes.
        txtComPort.Enabled = chkDirectPrinting.Checked
        txtBaudRate.Enabled = chkDirectPrinting.Checked
    End Sub

    Private Sub chkDirectPrinting_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkDirectPrinting.CheckedChanged
        txtComPort.Enabled = chkDirectPrinting.Checked
        txtBaudRate.Enabled = chkDirectPrinting.Checked
    End Sub

    Private Sub btnOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' Only checked when direct printing is ticked. An empty port or a baud rate such as "" or
        ' "fast" stops the save and leaves cSession unchanged.
        If chkDirectPrinting.Checked AndAlso (txtComPort.Text.Trim = "" OrElse Not IsNumeric(txtBaudRate.Text)) Then
            mCommon.MsgBox(mCommon.TranslateText("Direct printing needs a COM port and a baud rate.", ""), MsgBoxStyle.Information, "calritro connect")
            Exit Sub
        End If
        cSession.ReceiptPrinter = cboReceiptPrinter.Text.Trim
        cSession.ReportPrinter = cboReportPrinter.Text.Trim
        cSession.PickListPrinter = cboPickListPrinter.Text.Trim
        cSession.BoxLabelPrinter = cboBoxLabelPrinter.Text.Trim
        cSession.RepairTokenPrinter = cboRepairTokenPrinter.Text.Trim
        cSession.bIsDirectPrinting = chkDirectPrinting.Checked
        cSession.ComPort = txtComPort.Text.Trim
        ' With direct printing off, a non-numeric baud rate is skipped and the session keeps its
        ' previous rate.
        If IsNumeric(txtBaudRate.Text) Then cSession.BaudRate = CInt(txtBaudRate.Text)
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

End Class
