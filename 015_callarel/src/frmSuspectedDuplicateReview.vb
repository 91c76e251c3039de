' Declares the designer-managed link labels, labels and text boxes, the data fields and two
' table-name constants for this form, and overrides Dispose; Option Compare Text makes string
' comparisons in this file ignore case.
Option Compare Text

Imports System.Data.SqlClient
Imports Calritro.Common


<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmSuspectedDuplicateReview
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents txtFirstNameSelectedLink As System.Windows.Forms.LinkLabel
    Friend WithEvents txtCompanyNameCorSelectedLink As System.Windows.Forms.LinkLabel
    Friend WithEvents Label67 As System.Windows.Forms.Label
    Friend WithEvents Label68 As System.Windows.Forms.Label
    Friend WithEvents txtPotentialConnectionsCor As System.Windows.Forms.TextBox
    Friend WithEvents Label69 As System.Windows.Forms.Label
    Friend WithEvents Label70 As System.Windows.Forms.Label
    Friend WithEvents txtPotentialConnectionsCorSelected As System.Windows.Forms.TextBox

    Private dsResult As DataSet
    Private dtLeads As DataTable

    ''' <summary>
    ''' Keeping the table names as constants gives every reference to them one shared spelling.
    ''' </summary>
    Private Const TABLE_SUSPECTED_DUPLICATE_LEADS As String = "tblSuspectedDuplicateLeadList"
    Private Const TABLE_SUSPECTED_DUPLICATE_CUSTOMERS As String = "tblSuspectedDuplicateCustomerList"

    Private intCustomerTypeID As Integer

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Try/Finally makes sure the base form is still disposed if disposing the components
        ' throws.
        Try
            ' The component container is released only on an explicit Dispose (disposing True),
            ' not during finalization, and is skipped when it was never created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

End Class
