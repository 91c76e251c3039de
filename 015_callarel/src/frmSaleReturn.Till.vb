Option Compare Text

''' <summary>
''' The rest of the sale return screen (frmSaleReturn): the codes its pieces name under other
''' versions' names, and the check that the lines picked can still be returned. Numbers marked
''' INVENTED are stated nowhere in the code: they need the real server's numbers.
''' </summary>
Partial Public Class frmSaleReturn

    ''' <summary>The tariff product types an exchange cannot consist of alone: connection plans and tariffs.</summary>
    Private Enum eProductType
        POSTPaid = ProductType.Connection
        PREPaidTopupBundle = ProductType.Tariff
    End Enum

    ''' <summary>The permission level the return rights are checked at (2, the edit level the screens pass).</summary>
    Private Enum cAccessRight
        RW = 2
    End Enum

    Private Enum UserRight
        Trigger = cAccessRight.RW
    End Enum

    ''' <summary>Rights to exchange outside the return policy's period (INVENTED function IDs).</summary>
    Private Enum RightsIDEnum
        CanProcessExchangesOutsideReturnPeriod = 1186
        CanExchangeItemAfterReturnPeriod = 1187
    End Enum

    Private Class BoolValue
        Public Const [FALSE] As Boolean = False
    End Class

    ''' <summary>
    ''' True, after telling the user, when a line picked for return (Select ticked in the invoice
    ''' search) has nothing left to return (ReturnableQTY 0 or less).
    ''' </summary>
    Private Function CheckForReturnedItem() As Boolean
        If mdsSaleInvoiceSearch Is Nothing OrElse Not mdsSaleInvoiceSearch.Tables.Contains("tblInvoiceSearch") Then Return False
        Dim dt As DataTable = mdsSaleInvoiceSearch.Tables("tblInvoiceSearch")
        If Not dt.Columns.Contains("ReturnableQTY") Then Return False
        For Each dr As DataRow In dt.Select("Select = 1")
            If Not IsDBNull(dr("ReturnableQTY")) AndAlso CDec(dr("ReturnableQTY")) <= 0 Then
                MessageBox.Show("One or more selected products have already been returned.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Under Mono, ShowDialog disables every open form, itself among them when it was shown and
    ''' hidden before (as the manager's incomplete returns open it): it would take no click and no
    ''' Close. It is enabled as it shows.
    ''' </summary>
    Private Sub frmSaleReturn_VisibleChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.VisibleChanged
        If Me.Visible Then Me.Enabled = True
    End Sub

End Class
