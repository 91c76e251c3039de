Option Compare Text

''' <summary>
''' Members of Common that the connection screens (and the retail sale screen) call.
''' </summary>
Partial Public Module Common

    ''' <summary>
    ''' Places a form for its alignment code. Every caller passes "1": the form is centred in
    ''' the working area of the screen it is on. No other code is used, so any other value
    ''' leaves the form where it is.
    ''' </summary>
    Public Sub AlignForm(ByVal sAlignment As String, ByVal frm As System.Windows.Forms.Form)
        If frm Is Nothing OrElse sAlignment <> "1" Then Exit Sub
        Dim rcArea As System.Drawing.Rectangle = System.Windows.Forms.Screen.FromControl(frm).WorkingArea
        frm.Location = New System.Drawing.Point(rcArea.Left + Math.Max(0, (rcArea.Width - frm.Width) \ 2), rcArea.Top + Math.Max(0, (rcArea.Height - frm.Height) \ 2))
    End Sub

End Module
