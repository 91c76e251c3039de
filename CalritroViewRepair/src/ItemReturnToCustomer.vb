Imports Calritro.View.Common.mCommon

''' <summary>
''' The stage of a repair order that hands the item back to the customer: the date it was returned.
''' </summary>
Public Class ItemReturnToCustomer
    Inherits UserControl

    Public dtpCustomerItemReturnedDate As New DateTimePicker With {.Format = DateTimePickerFormat.Short, .Location = New Point(120, 6), .Width = 120}

    Public Sub New()
        Size = New Size(636, 34)
        Controls.Add(New Label With {.Text = TranslateText("Returned on", ""), .AutoSize = True, .Location = New Point(6, 9)})
        Controls.Add(dtpCustomerItemReturnedDate)
    End Sub
End Class
