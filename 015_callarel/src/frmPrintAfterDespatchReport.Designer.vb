<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintAfterDespatchReport
    Inherits callarel.frmBase

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.lblDespatch = New System.Windows.Forms.Label
        Me.chkDocuments = New System.Windows.Forms.CheckedListBox
        Me.btnPrint = New System.Windows.Forms.Button
        Me.btnClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        Me.lblDespatch.AutoSize = True
        Me.lblDespatch.Location = New System.Drawing.Point(12, 10)
        Me.lblDespatch.Name = "lblDespatch"
        Me.chkDocuments.CheckOnClick = True
        Me.chkDocuments.Location = New System.Drawing.Point(12, 32)
        Me.chkDocuments.Name = "chkDocuments"
        Me.chkDocuments.Size = New System.Drawing.Size(360, 160)
        Me.btnPrint.Location = New System.Drawing.Point(186, 202)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(90, 36)
        Me.btnPrint.Text = "Print"
        Me.btnClose.Location = New System.Drawing.Point(282, 202)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 36)
        Me.btnClose.Text = "Close"
        Me.btnClose.Image = WinResourceFile.ss_sub_cancel
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.CancelButton = Me.btnClose
        Me.ClientSize = New System.Drawing.Size(384, 248)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblDespatch, Me.chkDocuments, Me.btnPrint, Me.btnClose})
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmPrintAfterDespatchReport"
        Me.Text = "Print Despatch Documents"
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents lblDespatch As System.Windows.Forms.Label
    Friend WithEvents chkDocuments As System.Windows.Forms.CheckedListBox
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
End Class
