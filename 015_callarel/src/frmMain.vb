' Declares the designer half of the main form: the component container it disposes, its toolbar
' buttons and user label, display limits, dashboard position constants, and the datasets the
' form's other code fills. Option Compare Text makes every string comparison in this file
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.ServiceProcess
Imports salestar.CardTransaction
Imports System.Threading
Imports System.Drawing.Drawing2D
Imports System.Web
Imports System.Reflection
Imports System.ComponentModel
Imports Spire.Pdf
Imports Spire.Pdf.Exporting
Imports Calritro.View.UserControls
Imports Calritro.View.StaffCommission
Imports Salestar.Reports
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmMain
    Inherits callarel.frmBase

    Private components As System.ComponentModel.IContainer

    'Form overrides dispose to clean up the component list: the main window's timers (key
    'indicators, banking, idle time) stop with it, also when a sign-out closes it.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Owned components are released only on an explicit dispose; when disposing is False they
        ' are left alone.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' The base form's cleanup runs in both cases and comes last.
        MyBase.Dispose(disposing)
    End Sub






    Friend WithEvents btnPettyCashAdd As Calritro.View.Common.CustomButton
    Friend WithEvents btnWebReports As Calritro.View.Common.CustomButton
    Friend WithEvents btnWebApps As Calritro.View.Common.CustomButton
    Friend WithEvents btnOpenTill As Calritro.View.Common.CustomButton
    Friend WithEvents btnCreditResults As Calritro.View.Common.CustomButton
    Friend WithEvents lblUserName As System.Windows.Forms.Label
    Friend WithEvents btnWorkStation As Calritro.View.Common.CustomButton

    'Buttons grouped under left navi bar . NaviBarButtonLeft

    Const iNumberOfTasksShown As Integer = 20
    Const iNumberOfMessagesShown As Integer = 20
    Const iNumberOfSearchItemsShown As Integer = 15

    ''' <summary>
    ''' Shared, so a single shift dataset is reachable through the class name and is common to all
    ''' frmMain instances.
    ''' </summary>
    Public Shared mdsShift As DataSet
    Private mdsKeyIndicatorData As DataSet
    Private mdsKeyIndicatorDataAlters As DataSet

    'Dashboard tab
    Private mdsDashBoard As DataSet
    ''' <summary>
    ''' The day and month constants share x 277 and differ by 70 in y, 185 against 255.
    ''' </summary>
    Const LocationX As Integer = 277
    Const LocationY_Day As Integer = 185
    Const LocationY_Month As Integer = 255
    Dim bShowConnectionTargetes As Boolean
    Dim bTargetSetupAllowed As Boolean

    'Tasks
    Public Shared mdsTasks As DataSet
    Private mdsAccountManagement As DataSet
    Private oReportView As frmReportViewer




#Region "Pnael Search"

#End Region

End Class
