Imports callarel.TelesaleOrder

Imports System.Data.SqlClient
Imports Salestar.PDFGenarator
Imports System.Drawing.Printing
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports Salestar.Reports.Stock.Reports
Imports System.Management
Imports Calritro.View.Repair.DAOs
Imports Calritro.View.Repair

Partial Public Class frmManager
    Inherits callarel.ReportPageBase
End Class
