' Keeps the deal's channel checklist consistent, tells callers whether a channel selection exists
' and is valid, and builds a preview button, btnSampleDeal, from the deal name, total, a chosen
' colour and an uploaded PNG icon. The ItemCheck handler uses the shared flag bLoadData as a
' guard: it clears the flag around each of its own SetItemChecked calls so that those calls return
' at once instead of recursing. The icon bytes are kept in bIcon and the colour in DefaultColor,
' and each preview redraw reuses them. Any change to txtDealName or txtTotal, including the total
' written by the VAT radio handler, refreshes the preview caption.
Option Compare Text

Partial Public Class frmDealsDetails
    Inherits frmBase

    ''' <summary>
    ''' ItemCheck fires before the clicked item's state changes, so GetItemChecked still reports the
    ''' old states here. Channels 4 and 5 (Distribution and Fulfilment, per the message in
    ''' ChannelValidate) form their own group. Clicking 4 or 5 checks both and unchecks every other
    ''' item. Clicking 1, 2, 3, 6 or 7 always unchecks 4 and 5. If either of them was checked, it
    ''' also checks every other item. For example, with 4 checked, clicking 1 leaves 1, 2, 3, 6 and
    ''' 7 checked and 4 and 5 cleared. Any other ID changes nothing.
    ''' </summary>
    Private Sub chkChannel_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles chkChannel.ItemCheck
        Try
            ' bLoadData is False while the handler's own SetItemChecked calls run, so this return
            ' stops recursion.
            If Not bLoadData Then Exit Sub
            Dim iCounter As Integer = 0
            Dim iCounter2 As Integer = 0
            Dim bIsRemove As Boolean = False
            Dim bDistributionChecked As Boolean = False
            Dim bFulfilmentChecked As Boolean = False
            Dim lci, lc As cListItems
            lci = chkChannel.Items(e.Index)
            Select Case lci.ID
                Case 1, 2, 3, 6, 7
                    iCounter2 = 0
                    For Each lc1 As cListItems In chkChannel.Items
                        lc = chkChannel.Items(iCounter2)
                        If lc.ID = 5 Then
                            If chkChannel.GetItemChecked(iCounter2) Then
                                bFulfilmentChecked = True
                            End If
                        End If
                        If lc.ID = 4 Then
                            If chkChannel.GetItemChecked(iCounter2) Then
                                bDistributionChecked = True
                            End If
                        End If
                        iCounter2 += 1
                    Next
                    ' bIsRemove is True only if 4 or 5 was checked before this click. Only then
                    ' are the other channels checked in bulk.
                    If bFulfilmentChecked Or bDistributionChecked Then
                        bIsRemove = True
                    End If
                    iCounter = 0
                    For iCounter = 0 To chkChannel.Items.Count - 1
                        lc = chkChannel.Items(iCounter)
                        If lc.ID = 5 Or lc.ID = 4 Then
                            ' SetItemChecked raises ItemCheck again, so the guard is dropped first
                            ' and restored afterwards.
                            bLoadData = False
                            chkChannel.SetItemChecked(iCounter, False)
                            bLoadData = True
                        Else
                            If bIsRemove Then
                                bLoadData = False
                                chkChannel.SetItemChecked(iCounter, True)
                                bLoadData = True
                            End If
                        End If
                    Next
                Case 4, 5
                    iCounter = 0
                    For iCounter = 0 To chkChannel.Items.Count - 1
                        lc = chkChannel.Items(iCounter)
                        If Not (lc.ID = 5 Or lc.ID = 4) Then
                            bLoadData = False
                            chkChannel.SetItemChecked(iCounter, False)
                            bLoadData = True
                        Else
                            bLoadData = False
                            chkChannel.SetItemChecked(iCounter, True)
                            bLoadData = True
                        End If
                    Next

            End Select


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Counts checked items by position and returns True when at least one is checked. If an
    ''' exception is caught, the function ends without a Return, so it yields False.
    ''' </summary>
    Private Function IsSelectChannel() As Boolean
        Try
            Dim iCounter As Integer = 0
            Dim iCounter2 As Integer = 0
            Dim bIsRemove As Boolean = False
            iCounter2 = 0
            For Each lc1 As cListItems In chkChannel.Items
                If chkChannel.GetItemChecked(iCounter2) Then
                    iCounter += 1
                End If
                iCounter2 += 1
            Next
            If iCounter > 0 Then
                Return True
            Else
                Return False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Returns False only when a 4/5 channel and some other channel are both checked. An empty
    ''' selection passes, and IsSelectChannel covers that case. The warning is shown only when wMsg
    ''' is True. A caught exception falls through and returns False.
    ''' </summary>
    Private Function ChannelValidate(Optional ByVal wMsg As Boolean = False) As Boolean
        Try
            Dim iCounter As Integer = 0
            Dim iCounter2 As Integer = 0
            Dim bDistFulfilChannel As Boolean = False
            Dim bOtherChannel As Boolean = False
            Dim bIsRemove As Boolean = False
            iCounter2 = 0
            For Each lc1 As cListItems In chkChannel.Items
                If chkChannel.GetItemChecked(iCounter2) Then
                    If lc1.ID = 5 Or lc1.ID = 4 Then
                        bDistFulfilChannel = True
                    Else
                        bOtherChannel = True
                    End If
                End If
                iCounter2 += 1
            Next
            If bDistFulfilChannel And bOtherChannel Then
                If wMsg Then
                    MessageBox.Show("You can't select Distribution/Fulfilment channel and other channels for one deal. ", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function
    Private Sub rdoIncVat_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoIncVat.CheckedChanged
        Try
            ' An iDealId of 0 is passed on to FillDefualt as -1.
            If iDealId = 0 Then
                FillDefualt(-1)
            Else
                FillDefualt(iDealId)
            End If
            ' The total is rounded with AwayFromZero before formatting, so 12.345 becomes "12.35"
            ' and 0.5 becomes "0.50". Writing txtTotal also raises txtTotal_TextChanged, which
            ' refreshes the preview caption.
            txtTotal.Text = Format(Math.Round(CalculateTotal(True), 2, MidpointRounding.AwayFromZero), "#0.00")
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnUploadIcon_Click(sender As Object, e As System.EventArgs) Handles btnUploadIcon.Click
        Dim fd As New OpenFileDialog
        fd.Multiselect = False
        fd.Filter = "*.png|*.png"
        Dim result = fd.ShowDialog
        If result = DialogResult.OK Then
            Dim by() As Byte = Nothing
            Dim stream As IO.MemoryStream = New IO.MemoryStream()
            Dim img As Image = Nothing
            Try
                ' A file that cannot be read as an image is reported, and the handler leaves bIcon
                ' unchanged.
                img = Image.FromFile(fd.FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            ' Either side larger than 35 pixels rejects the file, so 35x20 is accepted and 36x10
            ' is not. The image is disposed to release the file.
            If img.Size.Height > 35 Or img.Size.Width > 35 Then
                MsgBox("Image size should be 35*35 pixel", MsgBoxStyle.Critical, "calritro connect")
                img.Dispose()
                Exit Sub
            End If
            ' The image is re-encoded as PNG into memory and then disposed, which releases the
            ' file lock taken by Image.FromFile. The bytes in bIcon are the only copy kept.
            img.Save(stream, System.Drawing.Imaging.ImageFormat.Png)
            img.Dispose()
            by = stream.ToArray()
            bIcon = by
            btnSampleDeal.Text = txtDealName.Text & " " & txtTotal.Text
            btnSampleDeal.ForeColor = Color.White
            If Not bIcon Is Nothing Then
                ' The preview image is rebuilt from bIcon rather than the file, so it matches
                ' exactly what is stored.
                Dim res As New IO.MemoryStream(bIcon)
                Me.btnSampleDeal.Image = System.Drawing.Image.FromStream(res)
                btnSampleDeal.ImageAlign = ContentAlignment.MiddleLeft
            End If
        End If
    End Sub
    Private Sub btnColour_Click(sender As Object, e As System.EventArgs) Handles btnColour.Click
        Dim res As DialogResult = Me.ColorDialog1.ShowDialog()
        If (res = System.Windows.Forms.DialogResult.OK) Then
            ' The colour is kept as an ARGB integer. The second BackColor assignment overwrites
            ' the first.
            DefaultColor = Me.ColorDialog1.Color.ToArgb()
            btnSampleDeal.BackColor = System.Drawing.Color.FromName(DefaultColor)
            btnSampleDeal.BackColor = System.Drawing.ColorTranslator.FromHtml(DefaultColor)
            btnSampleDeal.Text = txtDealName.Text & " " & txtTotal.Text
            btnSampleDeal.TextAlign = ContentAlignment.MiddleRight
            btnSampleDeal.ForeColor = Color.White
            ' The stored icon, if any, is redrawn so that a colour change keeps the uploaded image
            ' on the preview.
            If Not bIcon Is Nothing Then
                Dim res1 As New IO.MemoryStream(bIcon)
                Me.btnSampleDeal.Image = System.Drawing.Image.FromStream(res1)
                btnSampleDeal.ImageAlign = ContentAlignment.MiddleLeft
            End If
        End If
    End Sub
    ''' <summary>
    ''' The caption is the name and total joined by a space, for example "Lunch 9.50".
    ''' </summary>
    Public Sub txtDealName_TextChanged(sender As Object, e As System.EventArgs) Handles txtDealName.TextChanged
        btnSampleDeal.Text = txtDealName.Text & " " & txtTotal.Text
        btnSampleDeal.TextAlign = ContentAlignment.MiddleRight
        btnSampleDeal.ForeColor = Color.White
    End Sub
    ''' <summary>
    ''' Same caption rebuild as for the name, so either edit keeps the preview current.
    ''' </summary>
    Public Sub txtTotal_TextChanged(sender As Object, e As System.EventArgs) Handles txtTotal.TextChanged
        btnSampleDeal.Text = txtDealName.Text & " " & txtTotal.Text
        btnSampleDeal.TextAlign = ContentAlignment.MiddleRight
        btnSampleDeal.ForeColor = Color.White
    End Sub
End Class
