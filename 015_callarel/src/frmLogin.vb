' Holds the state of a login form: its controls, the datasets it fills, its login flags and its
' web-service references. Option Compare Text makes =, <, > and Like on strings in this file
' compare case-insensitively, using the current culture's sort order. Control fields and both
' background workers are declared WithEvents, so handlers declared with Handles attach to whatever
' object each field holds at the time. Datasets, arrays and service references start as Nothing
' and must be assigned before use. Only the blocked flag is Shared across every instance of the
' form.
Option Compare Text

Imports callarel.BusinessLogic
Imports callarel.ResourcesMgr
Imports callarel.GlobalFunctions
Imports callarel.ResourcesMgr.Resource
Imports callarel.License
Imports System.ComponentModel
Imports callarel.ExceptionControllerAlias
Imports Calritro.View.Common.CommonAlias

Partial Class frmLogin

    Inherits callarel.frmBase

    ''' <summary>
    ''' Being a Const, the value 120 is fixed at build time and is the same for every instance, so
    ''' changing it needs a rebuild.
    ''' </summary>
    Private Const SERVER_PANAL_HEIGHT As Integer = 120

    ''' <summary>
    ''' Boolean fields default to False, so each new form instance starts as not logged in until
    ''' code sets this.
    ''' </summary>
    Private mLogedIn As Boolean
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblVersion As System.Windows.Forms.Label

    ''' <summary>
    ''' Handles moWS.X handlers follow the object in this field: assigning a new wsMain detaches
    ''' them from the old one and attaches them to the new one, and assigning Nothing detaches them
    ''' all.
    ''' </summary>
    Private WithEvents moWS As Calritro.View.Common.ws.wsMain

    'Dataset holding site data
    Private dsSite As DataSet
    ''' <summary>
    ''' None of these datasets is created here, so each stays Nothing until assigned, and reading
    ''' its Tables before then throws a NullReferenceException.
    ''' </summary>
    Private dsLanguage As DataSet
    Private dsSystemSetting As DataSet
    Private dsChannel As DataSet
    Private dsWorkstation As DataSet
    Private dsExtSupplier As DataSet
    Private dsIntgType As DataSet
    Private dsNetwork As DataSet
    ''' <summary>
    ''' The only Public dataset, so code outside this class can read or replace it directly.
    ''' </summary>
    Public dsInitData As DataSet
    Private dsMessageData As DataSet
    ''' <summary>
    ''' Defaults to 0 until assigned.
    ''' </summary>
    Private AdminId As Integer

    ''' <summary>
    ''' DoWork runs on a thread-pool thread, so controls may be touched only from ProgressChanged or
    ''' RunWorkerCompleted. Those run on the UI thread when RunWorkerAsync is called from it.
    ''' </summary>
    Friend WithEvents BackgroundWorker1 As System.ComponentModel.BackgroundWorker
    Private mbWorkstationRegistered As Boolean
    Friend WithEvents pbBrandEvolution As System.Windows.Forms.PictureBox
    Friend WithEvents pbBrandClickGo As System.Windows.Forms.PictureBox
    Friend WithEvents pbBrandEnterprise As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlAdvanced As System.Windows.Forms.Panel
    Friend WithEvents txtDealerCode As System.Windows.Forms.TextBox
    Friend WithEvents lblDealerCode As System.Windows.Forms.Label
    Friend WithEvents btnSetServiceAddress As System.Windows.Forms.Button
    Friend WithEvents cboSite As System.Windows.Forms.ComboBox
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents lblSeverURL As System.Windows.Forms.Label
    Friend WithEvents txtServerURL As System.Windows.Forms.TextBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlButtons As System.Windows.Forms.Panel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents btnProxySettings As System.Windows.Forms.Button
    Friend WithEvents pbSalestarText As System.Windows.Forms.PictureBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents flpChannel As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents FlowLayoutPanel1 As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents pbRetail As System.Windows.Forms.PictureBox
    Friend WithEvents pbB2BInactive As System.Windows.Forms.PictureBox
    Friend WithEvents pbB2B As System.Windows.Forms.PictureBox
    Friend WithEvents pbDistributionInactive As System.Windows.Forms.PictureBox
    Friend WithEvents pbDistribution As System.Windows.Forms.PictureBox
    Friend WithEvents pbCallCentreInactive As System.Windows.Forms.PictureBox
    Friend WithEvents pbCallCentre As System.Windows.Forms.PictureBox
    Friend WithEvents pbRetailInactive As System.Windows.Forms.PictureBox
    Friend WithEvents txtProfileName As System.Windows.Forms.TextBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents pnlProfile As System.Windows.Forms.Panel
    Friend WithEvents cboProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents PictureBox11 As System.Windows.Forms.PictureBox
    Friend WithEvents btnDeleteProfile As System.Windows.Forms.Button
    ''' <summary>
    ''' Starts as Nothing rather than an empty array, so Length or For Each on it throws until it is
    ''' assigned.
    ''' </summary>
    Private A_Original() As String

    Private dsLogedSite As DataSet
    Private dsLogedLanguage As DataSet

    Friend WithEvents bgwInitializeOWS As ExtendedBackgroundWorker
    Private itmp As Integer
    Friend WithEvents cmbLanguage As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents PictureBox8 As System.Windows.Forms.PictureBox
    Friend WithEvents btnDownload As System.Windows.Forms.Button
    Friend WithEvents toolTip As Calritro.View.Common.ToolTip
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlLanguage As System.Windows.Forms.Panel

    Private components As System.ComponentModel.IContainer
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents sbMain As System.Windows.Forms.StatusBar
    Friend WithEvents pnlSite As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlWorkstation As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlLoginStatus As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlLogin As System.Windows.Forms.Panel
    Friend WithEvents pnlInfo As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents txtPassword As System.Windows.Forms.TextBox
    Friend WithEvents btnOk As System.Windows.Forms.Button
    Friend WithEvents btnMore As System.Windows.Forms.Button
    Friend WithEvents pbBrandNone As System.Windows.Forms.PictureBox
    Friend WithEvents pnlNews As System.Windows.Forms.Panel
    Private auth_wsUtilityAPI As Calritro.View.Common.wsUtilityAPI.Authentication

    ''' <summary>
    ''' Shared, so one value serves every frmLogin instance in the process. It starts False and
    ''' keeps its value after a form is closed and a new one opened.
    ''' </summary>
    Private Shared bIsBlocked As Boolean = False
End Class
