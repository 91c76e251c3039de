' Option Compare Text makes every = and < string comparison in this file case-insensitive. The
' partial class is a purchase order form built on ReportPageBase. It declares the form's controls
' and per-form state: lookup and product DataSets, the chosen supplier, authorisation amount and
' flags, a Crystal ReportDocument with its viewer, and three 16x16 icons. Two DataTables are
' shared across all instances. Dispose releases the components container and then always defers to
' the base class.
Option Compare Text

Imports Salestar.Business
Imports System.Collections.Generic
Imports Calritro.View.Common
Imports Salestar.DataAccess
Imports Salestar.Data
Imports SalestarMessages
Imports Salestar.Utility
Imports Salestar.Reports
Imports Salestar.CrystalEngine
Imports System.Data
Imports Salestar.Data.SalestarDataAccess
Imports Calritro.View.Common.ReportPaths
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports System.ComponentModel
Imports CrystalDecisions.Shared
Imports System.Drawing.Imaging

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmGlobalPurchaseOrder
    Inherits ReportPageBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields let handlers bind with Handles clauses. The three radio buttons sit in
    ''' the same group box, so WinForms allows only one of them to be checked at a time.
    ''' </summary>
    Friend WithEvents pnlGenerateSinglePO As System.Windows.Forms.Panel
    Friend WithEvents chkGenerateSinglePO As System.Windows.Forms.CheckBox
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents grpbDeliverTo As System.Windows.Forms.GroupBox
    Friend WithEvents rbPurchasedSites As System.Windows.Forms.RadioButton
    Friend WithEvents rbDelivCustomerAddress As System.Windows.Forms.RadioButton
    Friend WithEvents rbSpecifiedSite As System.Windows.Forms.RadioButton
    Friend WithEvents pnlSpecifiedSite As System.Windows.Forms.Panel
    Friend WithEvents cboSpecifiedSite As System.Windows.Forms.ComboBox
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents lblContactPerson As System.Windows.Forms.Label
    Friend WithEvents txtContactPerson As System.Windows.Forms.TextBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents lblNote As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents btnSiteSelect As System.Windows.Forms.Button
    Friend WithEvents lnkDisplayMode As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox

#Region "Class Level Variables"

    Dim iCountryID As Integer
    Dim dsLookups As DataSet
    Dim dsProductDetails As DataSet
    Dim dsMain As DataSet
    Dim dtDispalyProductDetails As DataTable
    Dim miSeletedSupplierID As Integer
    Dim msSeletedSupplierName As String = ""
    Dim iPreviousSelectedIndex As Integer
    Dim iPoStatusID As Integer = 1
    Dim decPOAuthorisationAmount As Decimal
    Dim blPOAuthorisationAllowed As Boolean
    Dim bPOAuthirizationMessagePromted As Boolean = False
    Dim AuthirizationMessageResult As DialogResult
    Dim bGeneratedGPO As Boolean
    Dim strSelectedCategoryIDs As String = ""
    ''Global PO variables

    Public oReport As ReportDocument
    Dim oReportView As frmReportViewer
    ''' <summary>
    ''' If evaluates only the branch it picks. A missing resource therefore yields an empty 16x16
    ''' bitmap, and the field is never Nothing. New Bitmap builds a separate image, so the form
    ''' holds its own instance rather than the resource's.
    ''' </summary>
    Dim PLUS As Bitmap = If(WinResourceFile.ss_sub_plus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_plus_16))
    Dim MINUS As Bitmap = If(WinResourceFile.ss_sub_minus_16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_minus_16))
    Dim BLANK As Bitmap = If(WinResourceFile.blank Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.blank))
    Dim bShowSiteSelect As Boolean = True
    Dim iPODID As Integer = 0
    ''' <summary>
    ''' The two captions are paired text for lnkDisplayMode's show and hide states.
    ''' </summary>
    Private Const NormalDisplay As String = "<<Hide"
    Private Const HideDisplay As String = "Show>>"
    Private intSupplierID As Integer
    Private bASNFileImport As Boolean = False

    Dim bPOwithoutVATAllowed As Boolean

    Private SysSettingPOCreationgWithoutVAT As Boolean
    Private sASNFileKey As String
    ''' <summary>
    ''' Because these tables are Shared, one copy serves every form instance. A value set by one
    ''' instance is visible to the next and outlives the form. dtSelectedSaleOrders, by contrast,
    ''' belongs to each instance.
    ''' </summary>
    Public Shared dtSelectedSites As DataTable
    Public Shared dtSelectedProducts As DataTable
    Public dtSelectedSaleOrders As DataTable
#End Region 'Class Level Variables

    ''' <summary>
    ''' InitializeComponent must run first so the control fields exist before any other code touches
    ''' them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block guarantees that MyBase.Dispose runs even if disposing the components
        ' throws. When disposing is False, the managed components are skipped.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
