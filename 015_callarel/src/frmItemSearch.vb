' A search form that fills two drop-down lists when it loads: one with the item fields to search
' on and one with how to match the text. Each entry is a cListItems built from a label and a
' number. A link switches the criteria panel between a short simple layout and a taller advanced
' one.
Option Compare Text
Imports System.Data.SqlClient
Public Class frmItemSearch
    Inherits frmBase

#Region " Control where are you in the application "

    ''' <summary>
    ''' Any error while filling the lists is shown in a message box, so the form still opens.
    ''' </summary>
    Private Sub frmCustomerSearch_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            LoadSearchFilter()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try


    End Sub
#End Region

#Region " Load list items for filters "
    ''' <summary>
    ''' The numbers run 0 to 5 and 0 to 2 in the same order the entries are added, so each number
    ''' matches its list position.
    ''' </summary>
    Private Function LoadSearchFilter()

        Try

            Dim lstItems As New cListItems("Barcode", 0)

            Me.cmbSearchField.Items.Add(lstItems)
            lstItems = New cListItems("Item name ", 1)

            Me.cmbSearchField.Items.Add(lstItems)
            lstItems = New cListItems("item ID", 2)

            Me.cmbSearchField.Items.Add(lstItems)
            lstItems = New cListItems("Description", 3)

            Me.cmbSearchField.Items.Add(lstItems)
            lstItems = New cListItems("Stock type", 4)

            Me.cmbSearchField.Items.Add(lstItems)
            lstItems = New cListItems("Supplier", 5)

            Me.cmbSearchField.Items.Add(lstItems)
            Me.cmbSearchField.SelectedIndex = 0

            lstItems = New cListItems("Starts with", 0)
            Me.cmbSearchOption.Items.Add(lstItems)
            lstItems = New cListItems("Contains", 1)
            Me.cmbSearchOption.Items.Add(lstItems)
            lstItems = New cListItems("Match whole word", 2)
            Me.cmbSearchOption.Items.Add(lstItems)
            Me.cmbSearchOption.SelectedIndex = 0

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Function
#End Region

    Private Sub lnkAdvance_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkAdvance.LinkClicked
        ' The two link texts take turns, and this comparison decides the state. Option Compare
        ' Text makes it ignore case, but the double space must still match. Advanced makes the
        ' panel 28 pixels taller (112 against 84).
        If lnkAdvance.Text = "Advanced  >>" Then
            pnlSearchCriteria.Height = 112
            lnkAdvance.Text = "<< Simple"
        Else
            pnlSearchCriteria.Height = 84
            lnkAdvance.Text = "Advanced  >>"
        End If
    End Sub
End Class
