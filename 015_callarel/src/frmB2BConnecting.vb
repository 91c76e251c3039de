' Declares the state for a form derived from frmBase: fixed status strings, DataTables for sale
' order, connection, despatch, invoice, product and connection-definition data, the selected tree
' node details, and a user32 SendMessage import with tree-view message constants. Dispose releases
' the designer components before the base form is disposed. Option Compare Text makes string
' comparisons in this file case-insensitive.
Option Compare Text
Imports System.Collections.Generic
Imports System
Imports System.ComponentModel
Imports Calritro.Model
Imports Sales = Calritro.Model
Imports Calritro.Helper
Imports Calritro.Business
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmB2BConnecting
    Inherits frmBase

    ''' <summary>
    ''' Two pairs of opposing status texts: connected or disconnected, and selected or not selected
    ''' to connect.
    ''' </summary>
    Private Const CONNECTED As String = "Connected."
    Private Const DISCONNECTED As String = "Disconnected."
    Private Const SELECTEDTEXT As String = "Selected to connect."
    Private Const NOTSELECTEDTEXT As String = "Not selected to connect."
    Private mbAcceptChanges As Boolean
    Private mbLoading As Boolean
    ''screen data structures start
    Private mnNode As TreeNode
    Private dtSaleOrder As DataTable
    Private dtSaleOrderItem As DataTable
    Private dtSaleOrderDetail As DataTable

    Private dtConnection As DataTable
    Private dtConnectionComponent As DataTable
    Private dtConnectionComponentCommission As DataTable
    Private dtConnection1 As DataTable

    Private dtDespatch As DataTable
    Private dtDespatchDetail As DataTable

    Private dtInvoice As DataTable
    Private dtInvoiceDetail As DataTable

    Private dtProduct As DataTable
    Private dtProductClass As DataTable

    Private dtConnectionDefinition As DataTable
    Private dtConnectionDefinitionComponent As DataTable
    Private dtConnectionDefinitionComponentProductClass As DataTable

    Private msSaleOrderRef As String
    Private msCustomerName As String

    Private mSelectedChildNoteInfo As ChildNodeInfo
    Private mSelectedHeaderNodeInfo As HeaderNodeInfo

    ''screen data structures end

    Private bPacNumberNotAvailableButConnect As Nullable(Of Boolean)
    ''' <summary>
    ''' Being Nullable, each flag can stay Nothing, so an answer not yet given differs from an
    ''' explicit False.
    ''' </summary>
    Private bPacNumberExpairedButConnect As Nullable(Of Boolean)
    Private bCompleteWithoutRefValidatedForConnect As Nullable(Of Boolean)
    Private mNotSaveConnectedList As List(Of Integer)

    ''' <summary>
    ''' Arguments are IntPtr so that handles and pointer-sized values keep their full width in both
    ''' 32-bit and 64-bit processes.
    ''' </summary>
    Private Declare Function SendMessage Lib "user32.dll" Alias "SendMessage" (ByVal hWnd As IntPtr, _
                     ByVal Msg As UInt32, ByVal wParam As IntPtr, ByVal lParam As IntPtr) As IntPtr

    Private ds As DataSet

    Private auth_wsUtility As Calritro.View.Common.wsUtilityAPI.Authentication

    Public Const TVIF_STATE As Integer = 8
    ''' <summary>
    ''' In Win32 tree views the state-image index sits in bits 12 to 15 of an item's state, which
    ''' this mask selects.
    ''' </summary>
    Public Const TVIS_STATEIMAGEMASK As Integer = &HF000
    Public Const TV_FIRST As Integer = &H1100
    ''' <summary>
    ''' Works out to &amp;H1100 + 63 = &amp;H113F.
    ''' </summary>
    Public Const TVM_SETITEM As Integer = TV_FIRST + 63

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes the base Dispose run even if disposing the components throws.
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents tsConnectSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsConnectAll As System.Windows.Forms.ToolStripMenuItem

End Class
