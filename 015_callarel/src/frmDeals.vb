' Shows a dealer's deals as clickable panels, filtered by network, by the active sales channels
' and by three checkboxes. Loading builds one checked box per active channel and then fills the
' network list; selecting the first network shows its logo and builds the panels. CreateDeals
' reads every filter control, asks the web service for deal rows, disposes the old panels and
' their handset images, and adds a panel per row. Each panel's Tag carries its DealID and its GP
' text is parsed back when it is clicked. Clicking a panel or OK opens frmDealsDetails modally and
' rebuilds the panels afterwards.
Option Compare Text
Imports System.IO
Imports BelraTix
Imports Calritro.View.Common
Public Class frmDeals

    ''' <summary>
    ''' Table in the returned deal DataSet whose rows each become one panel.
    ''' </summary>
    Private sListTable As String = "tblDealList"
    Private sizePreviewMaxSize As Size
    ''' <summary>
    ''' Typed as Object, so the Width and Height reads in CreateDeals are resolved at run time.
    ''' </summary>
    Private sizeThumbnail As Object = New Size(75, 75)
    Public totalAmount As Double = 0.0
    ''' <summary>
    ''' Fills lstNetwork from the web service for the session dealer, then appends an "Other" entry
    ''' with ID -1 and no logo. If no networks come back it exits before clearing, so the list keeps
    ''' whatever it held.
    ''' </summary>
    Private Sub NetworkList()
        Dim oDs As DataSet
        Dim oLi As cListItems
        Dim [oR] As DataRow
        Try
            oDs = Common.oWS.NetworkSelect(0, True, cSession.DealerCode)
            If oDs.Tables("tblNetwork").Rows.Count = 0 Then
                Exit Sub
            End If
            lstNetwork.Items.Clear()

            For Each [oR] In oDs.Tables("tblNetwork").Rows
                oLi = New cListItems
                With oLi
                    .ID = [oR]("NetworkID")
                    .Value = [oR]("Name")
                    .ItemData = [oR]("Logo")
                End With
                lstNetwork.Items.Add(oLi)
            Next
            oLi = New cListItems
            With oLi
                .ID = -1
                .Value = "Other"
                .ItemData = Nothing
            End With
            lstNetwork.Items.Add(oLi)


            If oDs.Tables("tblNetwork").Rows.Count <> 0 Then
                ' Setting the index raises SelectedIndexChanged, which loads the logo and the
                ' deals for the first network.
                lstNetwork.SelectedIndex = 0
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shows the selected network's logo from the bytes NetworkList stored in ItemData; a DBNull or
    ''' Nothing value, or the "Other" entry, clears the picture.
    ''' </summary>
    Private Sub DisplayLogo()
        Try
            If lstNetwork.SelectedItem Is Nothing Then Exit Sub

            Dim oLi As cListItems = lstNetwork.SelectedItem
            Dim nNetworkID As String = oLi.ID
            Dim str As MemoryStream = New MemoryStream

            If nNetworkID <> -1 Then
                Dim bt As Boolean
                If oLi.ItemData Is DBNull.Value Then
                    bt = False
                ElseIf oLi.ItemData Is Nothing Then
                    bt = False
                Else : bt = True
                End If

                If bt Then
                    str.Write(oLi.ItemData, 0, oLi.ItemData.length)
                    ' Write leaves the position at the end, so it is rewound before
                    ' Image.FromStream reads the bytes.
                    str.Position = 0
                    picLogo.Image = Image.FromStream(str)
                Else : picLogo.Image = Nothing
                End If
            Else : picLogo.Image = Nothing
            End If
        Catch ex As ArgumentException
            picLogo.Image = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds a checked box per active channel in the session's channel list, with ChannelID in Tag
    ''' for CreateDeals. With no active channels none are added, and CreateDeals then sends "-99".
    ''' </summary>
    Private Sub CreateChannels()
        Try

            Dim ds As DataSet
            ds = cSession.ChannelList
            Dim c() As DataRow = ds.Tables("tblChannel").Select("bActive = True")
            If c.Length = 0 Then
                MsgBox("There are no any Active Sales Chanels", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            Dim i As Integer
            Dim chk As CheckBox
            For i = 0 To c.Length - 1
                chk = New CheckBox
                chk.CheckAlign = ContentAlignment.MiddleLeft
                chk.Width = 150
                chk.Checked = True
                chk.Name = "Chk" & c(i)("Name")
                chk.Tag = c(i)("ChannelID")
                chk.Text = c(i)("Name")
                FcpChannels.Controls.Add(chk)
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub CreateDeals()

        Try
            Dim myFont As New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim myFontTitle, myFontPrice As New Font("Microsoft Sans Serif", 8.25, FontStyle.Bold, GraphicsUnit.Point, CType(0, Byte))
            Dim myFontDescription As New Font("Microsoft Sans Serif", 8.25, FontStyle.Regular, GraphicsUnit.Point, CType(0, Byte))
            Dim sChannelIDs As String = ""
            ' Decides whether each panel gets a GP line for the logged-in employee.
            Dim bIsUserHavingGPRight As Boolean = frmUserRightsValidate.VerifyUserRight(79, 2, cSession.LogedInEmployeeID, False)
            Dim c As CheckBox
            ' Joins the Tags of checked channel boxes: boxes tagged 3 and 7 give "3,7," and the
            ' trailing comma is cut to "3,7"; with none checked the list becomes "-99".
            For Each c In FcpChannels.Controls
                If c.Checked Then
                    sChannelIDs = sChannelIDs & c.Tag.ToString & ","
                End If
            Next
            If sChannelIDs.Trim.Length = 0 Then
                sChannelIDs = "-99"
            Else
                sChannelIDs = Mid(sChannelIDs, 1, Len(sChannelIDs) - 1)
            End If

            Dim oNetwork As cListItems = lstNetwork.SelectedItem
            If oNetwork Is Nothing Then Exit Sub
            Dim ds As DataSet
            ' With chkActive unchecked DealDetail is called, otherwise LatestDealList; both get
            ' the dealer, network ID, channel list and the dealer-price-as-cost and free-deals
            ' flags.
            If Not chkActive.Checked Then
                ds = Common.oWS.DealDetail(cSession.DealerCode, 0, oNetwork.ID, 0, 0, sChannelIDs, False, chkUseDealerPriceasCost.Checked, True, chkFreeDeals.Checked)
            Else
                ds = Common.oWS.LatestDealList(cSession.DealerCode, 0, oNetwork.ID, 0, 0, sChannelIDs, True, chkUseDealerPriceasCost.Checked, True, 0, True, chkFreeDeals.Checked)
            End If


            ' Disposing a panel removes it from fcpDeal.Controls, which lets this loop end. Its
            ' handset image is read first and disposed after the panel.
            Do While fcpDeal.Controls.Count > 0
                Dim oOldPanel As CustomDealPanel = CType(fcpDeal.Controls(0), CustomDealPanel)
                Dim imgOldHandset As Image = oOldPanel.HandsetImage
                oOldPanel.Dispose()
                If imgOldHandset IsNot Nothing Then imgOldHandset.Dispose()
            Loop
            fcpDeal.Controls.Clear()
            Dim IntCount As Integer
            For Each dr As DataRow In ds.Tables(sListTable).Rows
                IntCount += 1
                Dim clpld As New CustomDealPanel
                ' A Total of zero picks the free-deal background.
                If Val(dr("Total")) <> 0 Then
                    clpld.BackgroundImage = WinResourceFile.deals_bg
                Else
                    clpld.BackgroundImage = WinResourceFile.deals_bg_with_free
                End If

                clpld.BackgroundImageLayout = ImageLayout.Center
                clpld.DealDescription = dr("Description").ToString
                clpld.DealDescriptionFont = myFont
                ' The currency symbol is put before a two-decimal amount, so 12.5 with "$" shows
                ' "$ 12.50".
                clpld.DealPrice = Format(dr("Total"), CalriTro.View.Common.cSession.CurrencySymbol & " #0.00")
                clpld.DealPriceFont = myFontPrice
                clpld.DealTitle = dr("Name").ToString
                clpld.DealTitleFont = myFontTitle
                ' DealID is kept as text; ClickButton converts it back to an Integer.
                clpld.Tag = dr("DealID").ToString
                clpld.DealDescriptionColor = Color.DeepSkyBlue
                clpld.DealPriceColor = Color.Red
                clpld.DealTitleColor = Color.White
                If bIsUserHavingGPRight Then
                    ' A GP of 4.2 shows "GP: 4.20". ClickButton takes the number after the colon
                    ' from this text.
                    clpld.DealGP = "GP: " & Format(dr("GP"), "#0.00")
                    clpld.DealGPColor = Color.BlueViolet
                    clpld.DealGPFont = myFontDescription
                End If


                Dim drImg As DataRow()
                Dim imgPicture As Image
                Dim imgThumnail As Image
                Dim bArPix() As Byte
                ' Picks this deal's image rows that have a BasicPicture. The filter is built by
                ' appending the DealID text.
                drImg = ds.Tables("tblDealImage").Select(" BasicPicture is not null and DealID =" & dr("DealID").ToString)
                If drImg.Length <> 0 Then
                    Dim drIMG1 As DataRow
                    ' Each matching image is resized to the 75 by 75 thumbnail size and replaces
                    ' the panel's previous handset image, which is then disposed. So only the last
                    ' matching row's thumbnail remains.
                    For Each drIMG1 In drImg
                        imgPicture = System.Drawing.Image.FromStream(New MemoryStream(CType(drIMG1("BasicPicture"), Byte())))
                        Dim imgClone As Image = imgPicture.Clone
                        bArPix = BelraTix.Images.ResizeImage(imgClone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
                        imgClone.Dispose()
                        imgPicture.Dispose()
                        ' The resized bytes from ResizeImage are decoded into the thumbnail
                        ' bitmap.
                        imgThumnail = New Bitmap(New IO.MemoryStream(bArPix))
                        Dim imgPrevious As Image = clpld.HandsetImage
                        clpld.HandsetImage = imgThumnail
                        If imgPrevious IsNot Nothing Then imgPrevious.Dispose()
                    Next
                Else
                    clpld.HandsetImage = Nothing
                End If
                clpld.Name = "CustomPanel" + IntCount.ToString
                clpld.Size = New System.Drawing.Size(231, 157)
                clpld.TabIndex = IntCount


                fcpDeal.Controls.Add(clpld)
                ' Every panel shares ClickButton, which identifies the deal through the sender's
                ' Tag.
                AddHandler clpld.Click, AddressOf ClickButton
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the clicked deal in frmDealsDetails for the selected network, passing the GP value
    ''' parsed from the panel's text.
    ''' </summary>
    Private Sub ClickButton(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ct As CustomDealPanel = sender
        Dim nDealID As Integer = ct.Tag
        If lstNetwork.SelectedItem Is Nothing Then Exit Sub
        Dim nNetwork As cListItems = lstNetwork.SelectedItem
        Dim clsfrmdetails As New frmDealsDetails(nDealID)
        clsfrmdetails.CalritroOwner = Me
        clsfrmdetails.StartPosition = FormStartPosition.CenterParent
        clsfrmdetails.NetworkID = nNetwork.ID
        ' For "GP: 4.20", InStr finds the colon at 3, Mid takes " 4.20" and Val gives 4.2. Without
        ' a colon InStr returns 0, so Mid starts at 1 and Val reads from the start of the text.
        clsfrmdetails.GP = Val(Mid(CType(sender, CustomDealPanel).DealGP, InStr(CType(sender, CustomDealPanel).DealGP, ":", CompareMethod.Text) + 1))
        clsfrmdetails.EditDeal()
        clsfrmdetails.ShowDialog()
        clsfrmdetails.Dispose()
        ' The panels are rebuilt only after the modal dialog has closed.
        Call CreateDeals()
    End Sub
    Private Sub frmDeals_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Channels must exist before NetworkList selects a network, because that selection runs
        ' CreateDeals, which reads the channel boxes.
        Call CreateChannels()
        Call NetworkList()
    End Sub

    Private Sub lstNetwork_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNetwork.SelectedIndexChanged
        ' The logo and the panels both follow the selected network.
        Call DisplayLogo()
        Call CreateDeals()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            If lstNetwork.SelectedItem Is Nothing Then Exit Sub
            Dim oLi As cListItems = lstNetwork.SelectedItem
            ' Unlike ClickButton, no DealID is passed; the dialog gets only the selected network's
            ' ID, and the panels are rebuilt after it closes.
            Dim clsfrmdetails As New frmDealsDetails
            clsfrmdetails.CalritroOwner = Me
            clsfrmdetails.StartPosition = FormStartPosition.CenterParent
            clsfrmdetails.NetworkID = oLi.ID
            clsfrmdetails.ShowDialog()
            clsfrmdetails.Dispose()
            Call CreateDeals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Every filter checkbox rebuilds the panels, because CreateDeals reads the boxes' states only
    ''' when it builds the request.
    ''' </summary>
    Private Sub chkActive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkActive.Click

        Try
            Call CreateDeals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' chkFreeDeals is passed as the last argument of both service calls.
    ''' </summary>
    Private Sub chkFreeDeals_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkFreeDeals.Click

        Try
            Call CreateDeals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' chkUseDealerPriceasCost is passed to both service calls.
    ''' </summary>
    Private Sub chkUseDealerPriceasCost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkUseDealerPriceasCost.Click

        Try
            Call CreateDeals()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
