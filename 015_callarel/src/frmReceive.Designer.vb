Partial Class frmReceive
    Inherits frmBase

    Friend WithEvents btnTrackableUndoReceiveOK As System.Windows.Forms.Button
    Friend WithEvents dgTrackableUndoReceive As System.Windows.Forms.DataGrid
    Friend WithEvents pnlTrackableReject As System.Windows.Forms.Panel
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents dgTrackableReject As System.Windows.Forms.DataGrid
    Friend WithEvents btnTrackableRejectOK As System.Windows.Forms.Button
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents txtNonTrackableUndoReject As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableUndoDisregard As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableUndoReceive As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableDisregard As System.Windows.Forms.TextBox
    Friend WithEvents txtNonTrackableRejectQTY As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackableUndodisregard As System.Windows.Forms.TextBox
    Friend WithEvents txtTrackableDisregard As System.Windows.Forms.TextBox
    Friend WithEvents btnNumberSerious As System.Windows.Forms.Button
    Public Sub New()
        MyBase.New()

        iSelectedItem = -1
        iTempTrackableID = 1
        iDefaultReturnLocationID = -1
        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents pnlFilter As System.Windows.Forms.Panel
    Friend WithEvents pnlFilterContainer As System.Windows.Forms.Panel
    Friend WithEvents dgProduct As System.Windows.Forms.DataGrid
    Friend WithEvents btnUp As System.Windows.Forms.Button
    Friend WithEvents btnView As System.Windows.Forms.Button
    Friend WithEvents btnDown As System.Windows.Forms.Button
    Friend WithEvents bnlBottom As System.Windows.Forms.Panel
    Friend WithEvents pnlDataContainer As System.Windows.Forms.Panel
    Friend WithEvents pnlData As System.Windows.Forms.Panel
    Friend WithEvents lblReceiveProduct As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAdvance As System.Windows.Forms.Button
    Friend WithEvents cmbLocation As System.Windows.Forms.ComboBox
    Friend WithEvents pnlNonTrackable As System.Windows.Forms.Panel
    Friend WithEvents pnlTrackable As System.Windows.Forms.Panel
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnAdvanceTrackable As System.Windows.Forms.Button
    Friend WithEvents pnlAdvance As System.Windows.Forms.Panel
    Friend WithEvents pnlReturn As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents pnlDisregard As System.Windows.Forms.Panel
    Friend WithEvents btnTrackableDisregardOK As System.Windows.Forms.Button
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents rdoNonTrackableDisregard As System.Windows.Forms.RadioButton
    Friend WithEvents rdoNonTrackableReject As System.Windows.Forms.RadioButton
    Friend WithEvents btnNonTrackableRejectOK As System.Windows.Forms.Button
    Friend WithEvents txtNonTrackableReceivedQTY As System.Windows.Forms.TextBox
    Friend WithEvents rdoNonTrackableUndoReceive As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnNonTrackableUndoReceive As System.Windows.Forms.Button
    Friend WithEvents pnlNonTrackabelUndoReceive As System.Windows.Forms.Panel
    Friend WithEvents pnlNonTrackableUndoReject As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents btnNonTrackableUndoReject As System.Windows.Forms.Button
End Class
