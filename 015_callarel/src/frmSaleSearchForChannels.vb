Imports Calritro.View.Common

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSaleSearchForChannels
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is False when called from the finalizer, and managed objects must not be
        ' touched then; components stays Nothing when the designer added no component that needs
        ' the container.
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        ' Runs whether or not disposing is True or components exists, so the base form still frees
        ' its window handle and child controls.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents lnkSelectAll As System.Windows.Forms.LinkLabel
    Friend WithEvents chkStartWith As System.Windows.Forms.CheckBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents txtInvoiceRefCus As System.Windows.Forms.TextBox
    Friend WithEvents txtSaleRefCus As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblPOReference As System.Windows.Forms.Label
    Friend WithEvents txtPOReference As System.Windows.Forms.TextBox
    Friend WithEvents lblProductBarCode As System.Windows.Forms.Label
    Friend WithEvents txtProductBarCode As System.Windows.Forms.TextBox

#Region "Declaration Section"

#Region "Variable"

    Private Const SHOWADVANCE As String = "Advanced Search >>"
    Private Const HIDEADVANCE As String = "<< Simple"
    ''' <summary>
    ''' Holds the enum's zero value until assigned, so an unset channel reads as zero.
    ''' </summary>
    Private miSaleChannelID As mCommon.SaleOrderChannel
    Private mdsLookUps As DataSet ' look up values
    Private mdsSearchData As DataSet ' returned data
    Private mdvSearchData As DataView ' grid filter and sort
    ''' <summary>
    ''' Integer fields here start at 0 until assigned.
    ''' </summary>
    Private miCustomerID As Integer
    Private mbForCustomer As Boolean ' FLase if search sale for channels. True if search sale in customer.
    Private mbForCommonSaleSearch As Boolean
    Private NumberOfRecordsToBeDisplayed As Integer

#Region "STOCK SQUAD PACKAGE "
    ''' <summary>
    ''' Both selection arrays start as Nothing, not as empty arrays, so reading Length or indexing
    ''' before they are assigned throws NullReferenceException.
    ''' </summary>
    Private iSelectedConnections() As Integer
    Private strSlectedInvoiceReference() As String
    '' added new variable for communication.
    Private miCommunicationHistoryID As Integer
#End Region

#End Region

#End Region

End Class
