' Declares the controls and private state of a target-entry form that derives from frmBase, along
' with its constructor and Dispose override. The constructor runs InitializeComponent, and Dispose
' releases the designer's component container before handing off to the base form. The private
' fields keep DataSets and running totals in three parallel scopes (company, site and employee),
' plus the selected year and channel, a loading flag, a changes flag and a settings form instance.
Imports callarel.UnitOfWork
Imports callarel.Entity
Imports callarel.Repository
Imports callarel.IRepository
Imports callarel.SharedClass


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmTarget
    Inherits frmBase

    ''' <summary>
    ''' The only step is InitializeComponent, so any setup that touches the controls declared below
    ''' must come after this call, because those fields are Nothing until it runs.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes MyBase.Dispose run even if disposing the component container throws.
        Try
            ' When disposing is False, the call comes from finalization, so the managed container
            ' is left alone. The IsNot Nothing test covers a form whose designer never created a
            ' container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls. Assigning a different control to
    ''' one of these fields moves its handlers to the new instance.
    ''' </summary>
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyTarget As CurrencyTextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents cmbYears As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents tcMain As System.Windows.Forms.TabControl
    Friend WithEvents tpSite As System.Windows.Forms.TabPage
    Friend WithEvents tpEmployee As System.Windows.Forms.TabPage
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents dgvSite As System.Windows.Forms.DataGridView
    Friend WithEvents dgvEmployee As System.Windows.Forms.DataGridView
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents dgvCompany As System.Windows.Forms.DataGridView
    Friend WithEvents gbWeekDays As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    ''' <summary>
    ''' The seven weekday check boxes each have their own field, so code that reads the days has to
    ''' name each box separately.
    ''' </summary>
    Friend WithEvents chkSunday As System.Windows.Forms.CheckBox
    Friend WithEvents chkSaturday As System.Windows.Forms.CheckBox
    Friend WithEvents chkFriday As System.Windows.Forms.CheckBox
    Friend WithEvents chkThrusday As System.Windows.Forms.CheckBox
    Friend WithEvents chkWendsday As System.Windows.Forms.CheckBox
    Friend WithEvents chkTuesday As System.Windows.Forms.CheckBox
    Friend WithEvents chkMonday As System.Windows.Forms.CheckBox
    Friend WithEvents btnApply As System.Windows.Forms.Button
    Friend WithEvents cmbWorkingDays As System.Windows.Forms.ComboBox
    Friend WithEvents cmbChannel As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmsMenu As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents TestToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiEqually As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiPropotionally As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents rbtnCompanyEqual As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnCompanyLevelPropotion As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents rbtnSiteEqually As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnSitePropotioanlly As System.Windows.Forms.RadioButton
    Friend WithEvents btnSiteReset As System.Windows.Forms.Button
    Friend WithEvents btnResetEmployee As System.Windows.Forms.Button
    Friend WithEvents rbtnEqually As System.Windows.Forms.RadioButton
    Friend WithEvents rbtnEmployeePropotionally As System.Windows.Forms.RadioButton
    Friend WithEvents btnUndo As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtCompanyTargetConnection As System.Windows.Forms.TextBox

    ''' <summary>
    ''' The channel-target DataSets and the DataGridView DataSets are kept in separate fields for
    ''' each of the company, site and employee scopes.
    ''' </summary>
    Private mdsCompanyChannelTarget As DataSet
    Private mdsSiteChannelTarget As DataSet
    Private mdsEmployeeTarget As DataSet
    Private mdsCompanyDataGridView As DataSet
    Private mdsSiteDataGridView As DataSet
    Private mdsEmployeeDataGridView As DataSet
    ''' <summary>
    ''' The Decimal totals start at zero, so any total that is read before it is assigned reads as
    ''' 0.
    ''' </summary>
    Private mdecCompanyLevelTotalTarget As Decimal = 0
    Private mdecCompanyLevelTotalTargetForSite As Decimal = 0
    Private mdecCompanyLevelTotalTargetForEmployee As Decimal = 0
    ''' <summary>
    ''' These Integer fields mirror the three Decimal totals above in the same company, site and
    ''' employee order.
    ''' </summary>
    Private mdecCompanyLevelTotalTargetConnection As Integer = 0
    Private mdecCompanyLevelTotalTargetForSiteConnection As Integer = 0
    Private mdecCompanyLevelTotalTargetForEmployeeConnection As Integer = 0
    Private mdsWorkingDays As DataSet
    ''' <summary>
    ''' A Boolean field with no initializer is False, so mbLoading starts out False.
    ''' </summary>
    Private mbLoading As Boolean
    Private miSelectedYear As Integer
    Private miSelectedChannel As Integer
    ''' <summary>
    ''' The field initializer runs during construction, so each frmTarget holds exactly one
    ''' frmTargetAdvanceSettings instance for its whole lifetime.
    ''' </summary>
    Private ofrmTargetAdvanceSettings As New frmTargetAdvanceSettings
    Private mbChanges As Boolean = False


End Class
