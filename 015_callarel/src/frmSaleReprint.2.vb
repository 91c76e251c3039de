' Sets up a sale reprint form: loading hides optional print controls, clears the sale labels,
' points the shared web service at the session server, lists sales and reads term counts and a
' function permission from session data, while setting a sale reference resets both stored IDs
' before loading that sale.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmSaleReprint
    Inherits frmBase

#Region "Variables/Properties/Structures"

    Public Property InvoiceReferenceFromSaleSearch() As Object
        Get

        End Get
        Set(ByVal Value)
            ' Both IDs go back to zero, so no earlier sale's IDs remain when LoadSelectedSO runs.
            mintSOID = 0
            mintInvoiceID = 0
            lblSelectedSO.Text = Value
            lblSelectedSO.Tag = Value
            Me.LoadSelectedSO()
        End Set
    End Property
#End Region

#Region "Private Methods"

#Region "Form Handlers"
    Private Sub frmSaleReprint_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.chkETopupVoucher.Visible = False
            Me.chkDespatchLetter.Visible = False
            Me.cboTemplates.Visible = False
            Me.Text = mCommon.TranslateText("sale reprint", "")
            Me.lblSelectedSO.Text = ""
            Me.lblSaleDate.Text = ""
            Me.lblCustomerName.Text = ""
            Calritro.View.Common.Common.oWS.Url = cSession.ServerPath
            LoadSOs()


            Dim dsEMP As DataSet = Calritro.View.Common.cSession.EmployeeFunction
            Dim drCashBackRows As DataRow()
            Me.dsCompanyData = cSession.CompanyData


            'Multi Term/Conditions
            Me.iNoOfTermsAndCons = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=50")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=50")(0)("Value"))
            ' A stored Value of 0 becomes 1, so at least one list is used; for example 0 gives 1
            ' and 3 gives 3.
            Me.iNoOfConnectionlist = IIf(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=51")(0)("Value") = 0, 1, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=51")(0)("Value"))

            drCashBackRows = dsEMP.Tables(0).Select("FunctionID=" & 1041)

            ' When the employee lacks function 1041, the cashback checkbox is disabled and the
            ' reprint button shown instead.
            If drCashBackRows.Length = 0 Then

                Me.chkCashbackVoucher.Enabled = False
                btnRePrintCashback.Visible = True
            Else
                Me.chkCashbackVoucher.Enabled = True
                btnRePrintCashback.Visible = False
            End If


        Catch ex As Exception
            ' Any failure, such as a missing setting row, is shown as a critical message.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#End Region

End Class
