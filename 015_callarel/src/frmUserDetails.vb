' Windows Forms designer half of a user-details form built on frmBase. It declares controls over
' four tab pages in tcUser: name and job fields, contact and address boxes, password and expiry
' options, target month and year entries with a grid, a roles grid and alert check boxes. It also
' holds private state for the form's logic: pictures, an integer id, several DataSets, table-name
' constants, a DataView and a web service authentication object. Dispose releases the designer's
' component container before handing off to the base class.
Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmUserDetails
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Components are released only when disposing is True, which means the call came from
        ' Dispose rather than a finalizer. The container can be Nothing when no designer component
        ' was ever added to it, so the check guards against a null reference.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Base disposal runs on both paths so that frmBase and the underlying Form always release
        ' their own resources, including the window handle.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets event handlers bind to these controls through Handles clauses, and Friend
    ''' exposes each control to other code in the same assembly.
    ''' </summary>
    Friend WithEvents tcUser As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtUserName As System.Windows.Forms.TextBox
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents lblTitle As System.Windows.Forms.Label
    Friend WithEvents cmbTitle As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtLastName As System.Windows.Forms.TextBox
    Friend WithEvents lblLastName As System.Windows.Forms.Label
    Friend WithEvents txtMiddleName As System.Windows.Forms.TextBox
    Friend WithEvents lblMiddleName As System.Windows.Forms.Label
    Friend WithEvents txtfristName As System.Windows.Forms.TextBox
    Friend WithEvents lblFullName As System.Windows.Forms.Label
    Friend WithEvents dtpDateJoin As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblDateJoin As System.Windows.Forms.Label
    Friend WithEvents lblDefSalesChannel As System.Windows.Forms.Label
    Friend WithEvents cmbDefSalesChannel As System.Windows.Forms.ComboBox
    Friend WithEvents lblDefSite As System.Windows.Forms.Label
    Friend WithEvents cmbdefSite As System.Windows.Forms.ComboBox
    Friend WithEvents lblEmpCat As System.Windows.Forms.Label
    Friend WithEvents cmbEmpCat As System.Windows.Forms.ComboBox
    Friend WithEvents txtjobTitle As System.Windows.Forms.TextBox
    Friend WithEvents lblJobTitle As System.Windows.Forms.Label
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents txtBarcode As System.Windows.Forms.TextBox
    Friend WithEvents lblBerCode As System.Windows.Forms.Label
    ''' <summary>
    ''' optActive is a CheckBox, so it toggles on its own rather than taking part in a radio group.
    ''' </summary>
    Friend WithEvents optActive As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents chkAgedStock As System.Windows.Forms.CheckBox
    Friend WithEvents chkPendingSupplierCredit As System.Windows.Forms.CheckBox
    Friend WithEvents chkInadequateConn As System.Windows.Forms.CheckBox
    Friend WithEvents chkPendingSupRet As System.Windows.Forms.CheckBox
    Friend WithEvents lblPic As System.Windows.Forms.Label
    Friend WithEvents btnLogo As System.Windows.Forms.Button
    Friend WithEvents pbLogo As System.Windows.Forms.PictureBox
    Friend WithEvents cmbCountry As System.Windows.Forms.ComboBox
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtAddress5 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress4 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress3 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtAddress1 As System.Windows.Forms.TextBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtPostCode As System.Windows.Forms.TextBox
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtEmail As System.Windows.Forms.TextBox
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents txtMobile As System.Windows.Forms.TextBox
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtHomePhone As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtWorkPhone As System.Windows.Forms.TextBox
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents pnlFunction As System.Windows.Forms.Panel
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents txtComfirmPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtOldPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtNewPassWord As System.Windows.Forms.TextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents txtWoringDays As System.Windows.Forms.TextBox
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents cmbYear As System.Windows.Forms.ComboBox
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmbMonth As System.Windows.Forms.ComboBox
    Friend WithEvents btnPasswordCancel As System.Windows.Forms.Button
    Friend WithEvents btnUserTargetCancel As System.Windows.Forms.Button
    Friend WithEvents chkSelectAll As System.Windows.Forms.CheckBox
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents TabPage4 As System.Windows.Forms.TabPage
    Friend WithEvents DataGridViewTextBoxColumn1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents btnProofSaveAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' txtAmount uses the project's callarel.CurrencyTextBox type instead of a standard TextBox, so
    ''' its behaviour comes from that class.
    ''' </summary>
    Friend WithEvents txtAmount As callarel.CurrencyTextBox
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents dgUsertarget As System.Windows.Forms.DataGridView
    Friend WithEvents dgvRoles As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' chkCompanyManegement, chkSalesStaff, chkSiteManegment and chkAccountManagement are
    ''' RadioButtons despite their prefix. When they share a parent container, Windows Forms lets
    ''' only one of them be checked at a time.
    ''' </summary>
    Friend WithEvents chkCompanyManegement As System.Windows.Forms.RadioButton
    Friend WithEvents chkSalesStaff As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents chkSiteManegment As System.Windows.Forms.RadioButton
    Friend WithEvents chkShowKeyIndicators As System.Windows.Forms.CheckBox
    Friend WithEvents btnUnlock As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' These customer-scope options are RadioButtons as well, so they are mutually exclusive only
    ''' when they sit in the same container.
    ''' </summary>
    Friend WithEvents rbOnlyCustomersOwnBy As System.Windows.Forms.RadioButton
    Friend WithEvents rbSpecifiedCustomerCategory As System.Windows.Forms.RadioButton
    Friend WithEvents rbAllCustomers As System.Windows.Forms.RadioButton
    Friend WithEvents rdbSpecifiedCusCategory As System.Windows.Forms.RadioButton
    Friend WithEvents cmbSpecifiedCustomerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents cmbSpecifiedDealerCategory As System.Windows.Forms.ComboBox
    Friend WithEvents lblDealerCategory As System.Windows.Forms.Label
    Friend WithEvents lblCustomerCategory As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' rdoChangePasswordNextLogon is a CheckBox, unlike the two expiry RadioButtons below it, so it
    ''' can be set in combination with either expiry choice.
    ''' </summary>
    Friend WithEvents rdoChangePasswordNextLogon As System.Windows.Forms.CheckBox
    Friend WithEvents rdopasswordexpirewithinDays As System.Windows.Forms.RadioButton
    Friend WithEvents rdoPasswordNeverExpires As System.Windows.Forms.RadioButton
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtpSdays As System.Windows.Forms.TextBox
    Friend WithEvents chkPendingCalls As System.Windows.Forms.CheckBox
    Friend WithEvents chkUnAllocated As System.Windows.Forms.CheckBox
    Friend WithEvents chkStockTake As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents btnSignature As System.Windows.Forms.Button
    Friend WithEvents pbSignature As System.Windows.Forms.PictureBox
    Friend WithEvents chkAccountManagement As System.Windows.Forms.RadioButton
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmbStockLocation As System.Windows.Forms.ComboBox
    Friend WithEvents cmbProfile As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents optRoming As System.Windows.Forms.CheckBox
    ''' <summary>
    ''' A ToolTip is a component rather than a control, so it is not disposed with the form's
    ''' Controls collection. It is released through the components container in Dispose only if it
    ''' was added to that container.
    ''' </summary>
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmbWorkstation As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label

#Region "Local variables"
    ''' <summary>
    ''' These Image fields hold picture objects of their own, separate from any image a PictureBox
    ''' is showing.
    ''' </summary>
    Private imgLogo As Image
    Private imgSignature As Image
    'The maximum size the logo can be
    Private sizeLogoViewMaxSize As Size

    ''' <summary>
    ''' An Integer field starts at 0 until code assigns it.
    ''' </summary>
    Private mEmpId As Integer
    ''' <summary>
    ''' These DataSet references start as Nothing, so any use before they are loaded raises a null
    ''' reference.
    ''' </summary>
    Private mdsEmp As DataSet
    Private mdsEmpRole As DataSet
    Private mdsEmpTarget As DataSet
    ''' <summary>
    ''' Table names kept as compile-time constants. Lookups on a DataSet's Tables collection by name
    ''' find a table only when the name matches, so these strings must agree with the table names
    ''' the data sets actually carry.
    ''' </summary>
    Private Const tblEmpPermissin As String = "tblEmployeeRole"
    Private Const tblEmpUserTarget As String = "tblEmployeeTarget"
    ''' <summary>
    ''' A Boolean field starts as False, so the form begins out of the state this flag marks until
    ''' code sets it.
    ''' </summary>
    Private mtargetEdit As Boolean
    ''' <summary>
    ''' A DataView is a live filtered and sorted window over one DataTable. Edits to that table show
    ''' up through the view without rebuilding it.
    ''' </summary>
    Private dvSearchData As DataView
    Private dsGroupRight As DataSet
    ''' <summary>
    ''' Like the other DataSet fields, curEmployee stays Nothing until it is assigned.
    ''' </summary>
    Private curEmployee As DataSet
    'ADO.NET : var for calling methods in Utility related WebServices (eg:wsUtilityAPI)
    Private auth_wsUtilityAPI As Calritro.View.Common.wsUtilityAPI.Authentication
    ''' <summary>
    ''' Another DataSet reference that stays Nothing until code loads it.
    ''' </summary>
    Private dsPasswordRefData As DataSet

#End Region

End Class
