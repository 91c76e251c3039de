Option Compare Text

Imports System.Drawing.Imaging
Imports System.Security.Cryptography
Imports System.Net.Mail
Imports Calritro.View.StaffCommission
Imports Microsoft.Office.Interop
Imports BelraTix
Imports Salestar.Model
Imports Calritro.View
Imports Calritro.View.UserControls
Imports System.ServiceProcess

Partial Public Class frmManager
    Inherits ReportPageBase

End Class
