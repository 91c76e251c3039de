' Declares the controls and working state of a Windows Forms form: WithEvents control fields,
' DataSet and DataView fields, and ID and flag fields. Option Compare Text makes string
' comparisons with = and Like in this file case-insensitive. The constructor builds the controls
' through InitializeComponent, and Dispose releases the components container before the base form
' disposes itself.
Option Compare Text

Imports Calritro.PDFGenarator

Partial Public Class frmReceiveInternal
    Inherits System.Windows.Forms.Form

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Declaring the controls WithEvents lets methods bind to their events through Handles clauses.
    ''' </summary>
    Friend WithEvents bnlBottom As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents pnlDataContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents dgProduct As System.Windows.Forms.DataGrid
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents btnAdvanceTrackable As System.Windows.Forms.Button
    Friend WithEvents txtReceiveProductTrackable As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents pnlNonTrackable As System.Windows.Forms.Panel
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents rdoNonTrackableUndoDisregard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNonTrackableUndoReject As System.Windows.Forms.RadioButton
    Friend WithEvents pnlNonTrackableUndoReject As System.Windows.Forms.Panel
    Friend WithEvents btnNonTrackableUndoReject As System.Windows.Forms.Button
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents pnlNonTrackabelUndoReceive As System.Windows.Forms.Panel
    Friend WithEvents btnNonTrackableUndoReceive As System.Windows.Forms.Button
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ' Local variable declaration
    Dim dv As DataView
    Dim mdsLookUp As DataSet
    Dim mdsProductClassTracking As DataSet
    Dim mdsReceivableProduct As DataSet
    Dim mdsTrackableFormat As DataSet

    Dim iDespatchID As Integer
    Dim iGRNID As Integer

    Dim bTrackableItem As Boolean
    ''' <summary>
    ''' These three start at -1 rather than the Integer default of 0 that iDespatchID and iGRNID
    ''' keep.
    ''' </summary>
    Dim iTempTrackableID As Integer = -1
    Dim iReceivedTrackableItemID As Integer = -1
    Dim iDefaultReturnLocationID As Integer = -1

    Dim dvSelectedItem As DataView
    Dim dvRejected As DataView
    Dim dvRejectable As DataView
    Dim dvUndoReceivable As DataView
    Dim dvData As DataView

    ''' <summary>
    ''' Controls exist only after InitializeComponent returns, so any further setup in the
    ''' constructor must come after this call.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' Managed components are released only on an explicit Dispose call, when disposing is
        ' True.
        If disposing Then
            ' The check skips disposal when components was never assigned, avoiding a
            ' NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base call runs in every case, so the form always releases its own resources.
        MyBase.Dispose(disposing)
    End Sub

End Class
