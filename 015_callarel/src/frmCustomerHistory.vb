' Declares the designer-managed part of a Windows form that inherits from frmBase: a set of
' labels, link labels, buttons, a tool strip, date pickers, radio buttons, combo boxes, two data
' grids and a two-page tab control, plus fields that hold DataSets, DataTables and a customer ID.
' Dispose releases the designer component container before the base form cleans up. Option Compare
' Text makes string comparisons with = and Like in this file ignore case, so "abc" equals "ABC".
Option Compare Text

Imports Calritro.View.Common
Imports System.Windows.Forms
Imports Calritro.View.Common.wsCustomerAPI
Imports Calritro.View.Utility
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.wsSaleAPI
Imports Calritro.View.Common.wsReferenceDataAPI
Imports System.Data
Imports Calritro.View.Common.wsProductSourceAPI
Imports Calritro.View.Sale
Imports System.Web


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmCustomerHistory
    Inherits frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, which is the path from an explicit
        ' Dispose call. When disposing is False the managed objects may already be collected. The
        ' Nothing check covers a form whose designer never created the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base call runs on both paths and comes last, so frmBase and Form still free their
        ' own resources after this class's components are released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets Handles clauses in other parts of this partial class
    ''' attach event handlers. This ToolTip is the Calritro.View.Common type, not the Windows Forms
    ''' one.
    ''' </summary>
    Friend WithEvents ToolTip1 As Calritro.View.Common.ToolTip
    Friend WithEvents lnklblCustomer As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlCustomerDetails As System.Windows.Forms.Panel
    Friend WithEvents lblAddressLine As System.Windows.Forms.Label
    Friend WithEvents lblMobile As System.Windows.Forms.Label
    Friend WithEvents lblPhone As System.Windows.Forms.Label
    Friend WithEvents lblSystemRegisteredDate As System.Windows.Forms.Label
    Friend WithEvents lblEmail As System.Windows.Forms.Label
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnEditCustomer As System.Windows.Forms.Button
    Friend WithEvents tsSaleOrder As System.Windows.Forms.ToolStrip
    Friend WithEvents tsSplitbtnStop As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents tsmiNewSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiOpenSale As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnprint As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents rbPrintDetail As System.Windows.Forms.RadioButton
    Friend WithEvents rbPrintSummary As System.Windows.Forms.RadioButton
    Friend WithEvents cmbPrintDetail As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' tcMain is declared with exactly two tab pages, tpSummary and tpDetail. Any code that
    ''' switches tabs by index depends on that order.
    ''' </summary>
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpSummary As System.Windows.Forms.TabPage
    Friend WithEvents tpDetail As System.Windows.Forms.TabPage
    Friend WithEvents gbMainInfo As System.Windows.Forms.GroupBox
    Friend WithEvents cboLastDays As System.Windows.Forms.ComboBox
    Friend WithEvents rbLast As System.Windows.Forms.RadioButton
    Friend WithEvents dtpDateTo As System.Windows.Forms.DateTimePicker
    Friend WithEvents dtpDateFrom As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label41 As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents rbDateRange As System.Windows.Forms.RadioButton
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents lblReceivedCommission As System.Windows.Forms.Label
    Friend WithEvents lblExpectedCommission As System.Windows.Forms.Label
    Friend WithEvents lblTotalGP As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents lblCreditLimit As System.Windows.Forms.Label
    Friend WithEvents lblKitFundBalance As System.Windows.Forms.Label
    Friend WithEvents lblCashBackBalance As System.Windows.Forms.Label
    Friend WithEvents lblAccountBalance As System.Windows.Forms.Label
    Friend WithEvents lnklblCampaigns As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblActivities As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblInvoices As System.Windows.Forms.LinkLabel
    Friend WithEvents lnklblConnections As System.Windows.Forms.LinkLabel
    Friend WithEvents lnllblSales As System.Windows.Forms.LinkLabel
    Friend WithEvents btnSearch As System.Windows.Forms.Button
    Friend WithEvents pnlSummaryDetail As System.Windows.Forms.Panel
    Friend WithEvents dgvSummaryDetail As System.Windows.Forms.DataGridView
    Friend WithEvents lnklblClose As System.Windows.Forms.LinkLabel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents dgvDetail As System.Windows.Forms.DataGridView
    Friend WithEvents pnlCommissionGP As System.Windows.Forms.Panel

    'dims

    Private mdsCommHistory As DataSet
    ''' <summary>
    ''' These DataSet and DataTable fields start as Nothing. Code that reads them before they are
    ''' filled must test for Nothing first.
    ''' </summary>
    Private mdsCustomer As DataSet
    Private dtCampaign As DataTable
    Private dtInvoiceDetails As DataTable
    Private dtConnections As DataTable
    Private dtSale As DataTable

    ''' <summary>
    ''' At class level, Dim declares a Private field. Its value is 0 until it is assigned, so 0
    ''' means no customer has been set.
    ''' </summary>
    Dim miCustomerID As Integer

End Class
