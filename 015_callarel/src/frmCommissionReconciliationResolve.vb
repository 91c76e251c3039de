' Declares part of a Windows Forms dialog that derives from frmBase and holds the filter and
' navigation controls plus the working state used to resolve commission reconciliation records.
' The constructor builds the controls, and Dispose releases the designer's component container
' before handing off to the base form. Option Compare Text makes every string comparison in this
' file case-insensitive.
Option Compare Text
Imports Calritro.View.UserControls
Imports Salestar.Reports
Imports Calritro.View.Common
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCommissionReconciliationResolve
    Inherits frmBase

    ''' <summary>
    ''' The control fields stay Nothing until InitializeComponent assigns them, so it must run
    ''' before any code touches a control.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only on an explicit Dispose call; components can be Nothing when
        ' the designer created no container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form is disposed on every path, including finalization and when components is
        ' Nothing.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' With WithEvents, Handles clauses stay bound to whichever control is currently assigned to
    ''' each field.
    ''' </summary>
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cmbNetwork As System.Windows.Forms.ComboBox
    Friend WithEvents cmbStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmbDispute As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmbType As System.Windows.Forms.ComboBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents dtpPeriodEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnPevious As System.Windows.Forms.Button
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnToEnd As System.Windows.Forms.Button
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents miniToolStrip As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripContainer1 As System.Windows.Forms.ToolStripContainer
    Friend WithEvents btnViewConnection As System.Windows.Forms.Button
    Friend WithEvents btnEnterPayments As System.Windows.Forms.Button
    Friend WithEvents chkEnableStatement As System.Windows.Forms.CheckBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents btnSearchStatement As System.Windows.Forms.Button
    Friend WithEvents dtpStatementDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents btnNewStatement As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtStatementRef As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents pnlSimple As System.Windows.Forms.Panel
    Friend WithEvents lnkDisplayMode As System.Windows.Forms.LinkLabel
    ''' <summary>
    ''' CurrencyTextBox comes from the imported Calritro.View.UserControls namespace.
    ''' </summary>
    Friend WithEvents txtDisputeValueGreaterThan As CurrencyTextBox
    Friend WithEvents txtDisputeValueLessThan As CurrencyTextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox

#Region "Constants"

#End Region

#Region "Variable Declaration"

    ''' <summary>
    ''' The DataSet and DataView fields are Nothing until assigned, so any code reading them first
    ''' must check for Nothing.
    ''' </summary>
    Dim mdsLookUp As DataSet
    Dim mdsCommissionStatment As DataSet

    Dim mdsReconciliationSearch As DataSet

    Dim mdvSearchData As DataView

    ''' <summary>
    ''' Integer fields start at 0 and Date fields start at Date.MinValue until assigned.
    ''' </summary>
    Dim iServiceProviderID As Integer

    Dim dtPeriodStartDate As Date
    Dim dtPeriodEndDate As Date
    Dim dtStatementDate As Date
    Dim sStatementRef As String
    Dim sNote As String
    Dim bConnection As Boolean
    ''' <summary>
    ''' The array stays Nothing until it is assigned or ReDim-ed.
    ''' </summary>
    Dim iMappedConnectionID() As Integer
    Dim iCommissionStatementID As Integer
    Dim iSelectedNetwork As Integer
    ''' <summary>
    ''' bPrePay is an Integer starting at -1 rather than the default 0.
    ''' </summary>
    Dim bPrePay As Integer = -1
    Dim dtCurrentViewStateDate As Date
    Dim dtCurrentViewEndDate As Date

    Dim dtSearchResultStartDate As Date
    Dim dtSearchResultEndDate As Date

    Dim iCurrentViewState As Integer
    ''' <summary>
    ''' The running total starts at zero.
    ''' </summary>
    Dim dTotalPayAmount As Decimal = 0.0
    Dim iMappedPhoneNumber As String
    Dim sServiceProvider As String

#End Region

End Class
