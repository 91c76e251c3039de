' Holds the GRN form's state fields and its constructor. The constructor builds the form's
' controls and then stores whether the invoice tab was requested in bForPayments. Option Compare
' Text makes every string comparison in this file ignore case, so "abc" = "ABC" is True.
Option Compare Text

Imports System
Imports System.Data.Odbc
Imports System.Data.SqlClient

Imports Salestar.Reports
Imports Salestar.DataAccess.GRN.GRNCommand
Imports Salestar.DataAccess.GRN
Imports Salestar.DataAccess.GRN.Payment

Imports CrystalDecisions.Shared

Imports Salestar.ViewPresenter.Purchases
Imports Salestar.DataAccess.Database
Imports Salestar.DataAccess.Settings.GeneralOptions

Imports callarel.SharedControlsModule
Imports callarel.ResourcesModule
Imports callarel.UtilitiesModule
Imports callarel.GenericUtilitiesModule
Imports callarel.SharedReportsModule
Imports callarel.MasterViewModule
Imports callarel.ScanDataModule
Imports Microsoft.Office.Interop.Word
Imports Salestar.Reports.DS
Imports callarel.GeneralOptionsModule

Imports Salestar.CrystalReports
Imports Salestar.PDFGenarator
Imports Salestar.BusinessObjects.Purchase
Imports Salestar.DataAccess.Purchases
Imports callarel.GRNInvoice
Imports Salestar.BusinessObjects.Purchase.GRNT


Partial Public Class frmGRN
    Inherits frmBase


#Region " Class Variables() "

    'Mode Variables()
    Private iCurrentMode As Integer = 1  ''indicates the current form mode
    ''' <summary>
    ''' Declared Friend rather than Private, so code elsewhere in the same assembly can read or set
    ''' the GRN ID before or after the form is shown; it starts at -1.
    ''' </summary>
    Friend iGRNID As Integer = -1
    Private miLocationID As Integer = 0
    Friend iDefaultReturnLocationID As Integer = -1
    Friend iOverReceivesToReturnPool As Integer = 0


    'Increment Temp ID for new Items
    Private iNewTempID As Integer = -1
    Private bClicked As Boolean = False
    Private bVirtual As Boolean = False
    Private bPOReserved As Boolean = False
    Private bPOQuickAddOkPress As Boolean = False

    Private mbExpandBinBulk As Boolean = False
    Private mbVATRule As Boolean = False

#End Region

#Region " Mode Control Procedures() "

    ''' <summary>
    ''' Calling New() with no argument leaves WithInvoiceTab False, so bForPayments is False by
    ''' default.
    ''' </summary>
    Public Sub New(Optional ByVal WithInvoiceTab As Boolean = False)


        InitializeComponent()
        ' Set after InitializeComponent, so the controls already exist when the flag is stored.
        bForPayments = WithInvoiceTab

    End Sub


#End Region


End Class
