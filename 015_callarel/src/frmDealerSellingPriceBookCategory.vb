' Lets the user pick dealers through a modal dealer-search dialog owned by this form, and sets the
' form caption to translated text on load. The dialog is opened with this form as its owner, and
' after it closes with OK the two ID strings are copied into SelectedDealers and DealerIDs.
Imports Calritro.View.Common
Imports Calritro.View.Commission

Public Class frmDealerSellingPriceBookCategory

    Public mSelectedDearlerIDs As String
    Public iSelectedDearlerIDs As String

    Protected Overrides Function ShowDealerSearch() As Boolean

        Try

            ' Cleared before each search, so an OK result carries no dealer list left over from an
            ' earlier search.
            mSelectedDearlerIDs = ""

            Dim objfrm As New frmDealerSearch

            objfrm.SalestarOwner = Me

            objfrm.StartPosition = FormStartPosition.CenterParent

            If objfrm.ShowDialog() = Windows.Forms.DialogResult.OK Then

                Me.SelectedDealers = mSelectedDearlerIDs
                Me.DealerIDs = iSelectedDearlerIDs

            End If

            objfrm.Dispose()

        Catch ex As Exception

            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)

        End Try

    End Function

    Private Sub frmDealerPriceBookCategory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = mCommon.TranslateText("dealer selling price book category", "")

    End Sub

End Class
