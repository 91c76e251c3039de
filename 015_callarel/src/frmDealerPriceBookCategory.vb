' Subclasses the shared dealer price book category form so that its dealer search opens this
' program's frmDealerSearch and brings the chosen dealers back through two public fields.
Imports System.Windows.Forms
Imports Calritro.View.Common

Public Class frmDealerPriceBookCategory
    Inherits Calritro.View.Commission.frmDealerPriceBookCategory
    Public mSelectedDearlerIDs As String
    Public iSelectedDearlerIDs As String
    ''' <summary>
    ''' Clears mSelectedDearlerIDs before the dialog opens. On OK, both fields are copied into
    ''' SelectedDealers and DealerIDs; otherwise the existing selection is kept.
    ''' </summary>
    Protected Overrides Function ShowDealerSearch() As Boolean
        Try
            mSelectedDearlerIDs = ""
            Dim frm As New frmDealerSearch()
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            If frm.ShowDialog() = DialogResult.OK Then
                Me.SelectedDealers = mSelectedDearlerIDs
                Me.DealerIDs = iSelectedDearlerIDs
            End If
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub frmDealerPriceBookCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = TranslateText("dealer price book category")
    End Sub
End Class
