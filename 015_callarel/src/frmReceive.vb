' Declares the shared state of the frmReceive form, which inherits callarel.frmBase: datasets,
' data views, IDs, flags and WithEvents controls for the trackable reject, disregard and undo
' panels. Option Compare Text makes string comparisons and Like in this file case-insensitive.
Option Compare Text

Imports System.Drawing.Printing
Imports callarel.bll.General
Imports callarel.bll.Logistic

#Region " frmReceive Class..."
Partial Public Class frmReceive
    Inherits callarel.frmBase

#Region "Member Variables"
    ''' <summary>
    ''' These datasets are class-level fields, so every method of the partial class reads and
    ''' replaces the same instances. Each is Nothing until assigned.
    ''' </summary>
    Private mdsReceivableProduct As DataSet
    Private mdsLookUp As DataSet
    Private mdsTrackableFormat As DataSet
    Private mdsProductClassTracking As DataSet
    Private dsTrackableNumbers As DataSet
    ''' <summary>
    ''' The views are also shared fields, so they hold whatever filter and sort state was last
    ''' applied to them.
    ''' </summary>
    Private dv As DataView
    Private dvSelectedItem As DataView
    Private dvRejected As DataView
    Private dvRejectable As DataView
    Private dvUndoReceivable As DataView
    Private dvData As DataView

    ''' <summary>
    ''' These integers start at 0 until assigned, so 0 here also means "not yet set".
    ''' </summary>
    Private iGRNID As Integer
    Private iSupplierID As Integer
    Private iPOID As Integer
    ''' <summary>
    ''' These Booleans start as False until code in the class sets them.
    ''' </summary>
    Private bTrackableItem As Boolean
    Private iSelectedItem As Integer
    Private bIsOverReceivedAuthorised As Boolean
    Private bIsBulkReceive As Boolean
    Private bIsBulkOverReceiveNoPermission As Boolean
    Private iTempTrackableID As Integer
#End Region


#Region "Controls..."
    ''' <summary>
    ''' Because these are declared WithEvents, any handler that uses a Handles clause stays attached
    ''' when a new control instance is assigned to the field.
    ''' </summary>
    Friend WithEvents pnlTrackableAdvance As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackableUndoReject As System.Windows.Forms.Panel
    Friend WithEvents btnTrackableUndoReject As System.Windows.Forms.Button
    Friend WithEvents dgTrackableundoReject As System.Windows.Forms.DataGrid
    Friend WithEvents pnlTrackableDisregard As System.Windows.Forms.Panel
    Friend WithEvents lblDesregardInstructions As System.Windows.Forms.Label
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents btnTrackableDisregard As System.Windows.Forms.Button
    Friend WithEvents pnlTrackableUndoDesregard As System.Windows.Forms.Panel
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents btnTrackableUndoDisregard As System.Windows.Forms.Button
    Friend WithEvents rdoTrackableReject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableDisregard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableUndoReceive As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableUndoReject As System.Windows.Forms.RadioButton
    Friend WithEvents rdoTrackableUndoDesregard As System.Windows.Forms.RadioButton
    Friend WithEvents txtTrackableReceivedProductPrice As callarel.CurrencyTextBox
    Friend WithEvents txtNonTrackableReceivedProductPrice As callarel.CurrencyTextBox
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents pnlTrackableUndoReveive As System.Windows.Forms.Panel
#End Region

    ''' <summary>
    ''' This integer starts at 0 until assigned.
    ''' </summary>
    Private iDefaultReturnLocationID As Integer

    ''' <summary>
    ''' This container can hold components that belong to the form.
    ''' </summary>
    Private components As System.ComponentModel.IContainer

End Class
#End Region
