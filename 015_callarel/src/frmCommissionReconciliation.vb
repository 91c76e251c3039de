' Declares the panels, labels, pickers, combo boxes and navigation buttons of a form derived from
' frmBase, along with private state for period dates, statement details, lookup and search data
' sets and the current view. The constructor builds the form and Dispose releases its component
' container before handing off to the base class.
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmCommissionReconciliation
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets handlers in this class attach to these controls through Handles clauses, and
    ''' assigning a new object to a field moves those handlers to it.
    ''' </summary>
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents pnlReconcile As System.Windows.Forms.Panel
    Friend WithEvents pnlConnections As System.Windows.Forms.Panel
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtTo As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents dtpPeriodStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmbview As System.Windows.Forms.ComboBox
    Friend WithEvents chkPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents btnToBegining As System.Windows.Forms.Button
    Friend WithEvents txtPhoneNumber As System.Windows.Forms.TextBox
    Friend WithEvents cmbServiceProvider As System.Windows.Forms.ComboBox
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDispute As System.Windows.Forms.ComboBox
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents dtpPeriodEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnPevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnToEnd As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button

#Region "Private 4Methods"

    ''' <summary>
    ''' These fields hold their type defaults (False, 0, Nothing or DateTime.MinValue) until code
    ''' assigns them.
    ''' </summary>
    Private bFromCommissionStatement As Boolean
    Private iCommissionStatementID As Integer
    Private iServiceProviderID As Integer
    Private dtPeriodStartDate As DateTime
    Private dtPeriodEndDate As DateTime
    Private dtStatementDate As DateTime
    Private sStatementRef As String
    Private sNote As String
    Private sSelectedNetworks As String
    ''' <summary>
    ''' Declared as Integer and starts at -1, which is the value Visual Basic gives True when
    ''' converted to Integer.
    ''' </summary>
    Private bPrePay As Integer = -1

    ''' <summary>
    ''' The data sets and the view are Nothing until assigned, so any code that reads them first
    ''' needs a load step.
    ''' </summary>
    Private mdsLookUp As DataSet
    Private mdsReconciliationSearch As DataSet
    Private mdsCommissionStatment As DataSet
    Private mdvSearchData As DataView

    Private dtCurrentViewStateDate As DateTime
    Private dtCurrentViewEndDate As DateTime

    Private dtSearchResultStartDate As DateTime
    Private dtSearchResultEndDate As DateTime
    Private iCurrentViewState As Integer
    ''' <summary>
    ''' The array variable stays Nothing until assigned, so reading Length before then raises
    ''' NullReferenceException.
    ''' </summary>
    Private iMappedConnectionID() As Integer

    Private iCommissonStatementIDFilter As Integer
    Private bForReconcileCommissionStatement As Boolean

#End Region

    ''' <summary>
    ''' InitializeComponent runs first so the designer-declared controls exist before any other form
    ''' code touches them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are disposed only when disposing is True, meaning an explicit Dispose call
        ' rather than finalization.
        If disposing Then
            ' The container can be Nothing when no designer component needed it.
            If components IsNot Nothing Then
                components.Dispose()
            End If
        End If
        ' Base disposal runs in every case so frmBase can release its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
