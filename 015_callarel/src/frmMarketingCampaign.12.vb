' Backs the campaign email tab: DisplayEmailData fills the sender, subject, body and HTML path
' boxes from the first tblCampaign row, and the two radio-button handlers swap between text and
' HTML mode by reloading or clearing those boxes. Other handlers read a chosen HTML file into the
' body, or add and remove rows in tblCampaignAttachment and then refresh the list views through
' SetCampaignAttachmentListView. Error messages in the handlers go to callarel.mCommon.MsgBox.
' Option Compare Text makes the string tests against "" case-insensitive.
Option Compare Text

Imports Calritro.View
Imports System.IO
Imports Calritro.View.Common

Partial Public Class frmMarketingCampaign
    Inherits callarel.frmBase

#Region "Campaign email tab"

    ''' <summary>
    ''' Does nothing unless dsCampaign has a tblCampaign table with at least one row, and every
    ''' field is read from row 0.
    ''' </summary>
    Private Sub DisplayEmailData()

        If Not dsCampaign Is Nothing AndAlso Not dsCampaign.Tables("tblCampaign") Is Nothing AndAlso _
            dsCampaign.Tables("tblCampaign").Rows.Count > 0 Then

            ToolTip1.SetToolTip(btnEmailAccountAuthentication, "Allow to change email account settings")
            ' A null or empty EmailFrom falls back to the company's EmailSender, so a new campaign
            ' starts with the company's sender address.
            If IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailFrom")), "", dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailFrom")) = "" Then
                txtEmailFrom.Text = IIf(IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("EmailSender")), "", cSession.CompanyData.Tables(0).Rows(0).Item("EmailSender"))
            Else
                txtEmailFrom.Text = IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailFrom")), "", dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailFrom"))
            End If

            txtEmailSubject.Text = IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailSubject")), "", dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailSubject"))
            If Not IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailText")) Then
                ' EmailText is stored as bytes and decoded as ASCII, so any byte above 127 shows
                ' as '?'.
                txtEmailBody.Text = System.Text.Encoding.ASCII.GetString(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailText"))
            Else
                txtEmailBody.Text = ""

            End If

            ' A null ID and an ID of 0 both mean Email. For example, DBNull gives 0, which selects
            ' CommunicationMediaType.Email, while a stored 2 is passed to the setter unchanged.
            If IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")), 0, dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")) = 0 Then
                SetCommunicationMediaType = CommunicationMediaType.Email
            Else
                SetCommunicationMediaType = IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")), 0, dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID"))

            End If

            ' The HTML source path is shown only when the current media type is Email, and
            ' otherwise the box keeps its previous text.
            If tCommunicationMediaType = CommunicationMediaType.Email Then

                txtEmailHtmlSourceFilePath.Text = IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("HTMLSourceFilePath")), "", dsCampaign.Tables("tblCampaign").Rows(0).Item("HTMLSourceFilePath"))

            End If

        End If

    End Sub

    ''' <summary>
    ''' CheckedChanged fires on both check and uncheck, so only the checking case is handled here.
    ''' </summary>
    Private Sub rbEmailText_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbEmailText.CheckedChanged
        Try
            If rbEmailText.Checked Then
                ' If the type is already Text, nothing is cleared, so re-selecting the button
                ' keeps the body being edited.
                If Not tCommunicationMediaType = CommunicationMediaType.Text Then
                    SetCommunicationMediaType = CommunicationMediaType.Text
                    ' The saved body is reloaded only when the stored row is itself a Text
                    ' campaign. Otherwise the saved bytes belong to the HTML mode, so the body and
                    ' path are cleared.
                    If IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")), 0, dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")) = CommunicationMediaType.Text Then
                        If Not IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailText")) Then
                            txtEmailBody.Text = System.Text.Encoding.ASCII.GetString(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailText"))
                        Else
                            txtEmailBody.Text = ""
                        End If

                        ' Text mode never uses an HTML source file, so the path is cleared in both
                        ' branches.
                        txtEmailHtmlSourceFilePath.Text = ""

                    Else
                        txtEmailBody.Text = ""
                        txtEmailHtmlSourceFilePath.Text = ""

                    End If
                End If
            End If
        Catch ex As Exception
            callarel.mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors rbEmailText_CheckedChanged for Email: it reloads the saved body and path when the
    ''' stored type is Email, and clears both otherwise.
    ''' </summary>
    Private Sub rbHTML_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rbHTML.CheckedChanged
        Try

            If rbHTML.Checked Then
                If Not tCommunicationMediaType = CommunicationMediaType.Email Then
                    SetCommunicationMediaType = CommunicationMediaType.Email
                    If IIf(IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")), 0, dsCampaign.Tables("tblCampaign").Rows(0).Item("CommunicationMediaTypeID")) = CommunicationMediaType.Email Then
                        If Not IsDBNull(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailText")) Then
                            txtEmailBody.Text = System.Text.Encoding.ASCII.GetString(dsCampaign.Tables("tblCampaign").Rows(0).Item("EmailText"))
                        Else
                            txtEmailBody.Text = ""

                        End If

                        'show the file path of  HTMLSourceFilePath
                        txtEmailHtmlSourceFilePath.Text = dsCampaign.Tables("tblCampaign").Rows(0).Item("HTMLSourceFilePath")

                    Else
                        txtEmailBody.Text = ""
                        txtEmailHtmlSourceFilePath.Text = ""

                    End If
                End If
            End If
        Catch ex As Exception
            callarel.mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Loads the chosen HTML file's bytes into the body box as ASCII text and records its full
    ''' path. A cancelled dialog or a missing file leaves both boxes unchanged.
    ''' </summary>
    Private Sub btnSelectEmailHTMLSourceFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectEmailHTMLSourceFile.Click
        Try

            Dim ofdSourceHTMLFile As New OpenFileDialog()
            ofdSourceHTMLFile.DefaultExt = "html"
            ofdSourceHTMLFile.Filter = "HTML Files (*.htm;*.html)|*.htm;*.html"

            If ofdSourceHTMLFile.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            If Not My.Computer.FileSystem.FileExists(ofdSourceHTMLFile.FileName) Then
                Exit Sub
            End If

            Dim HtmlFile As New FileInfo(ofdSourceHTMLFile.FileName)
            Dim fs As FileStream = HtmlFile.OpenRead()
            Dim numBytes As Long = fs.Length
            ' VB array bounds are inclusive, so a length of 0 gives Attachment(-1), an empty
            ' array. For example, a 1024-byte file gives indexes 0 to 1023.
            Dim Attachment(numBytes - 1) As Byte

            Try
                If numBytes > 0 Then
                    fs.Read(Attachment, 0, numBytes)
                    fs.Close()
                    txtEmailBody.Text = System.Text.Encoding.ASCII.GetString(Attachment)
                    txtEmailHtmlSourceFilePath.Text = HtmlFile.FullName
                Else
                    callarel.mCommon.MsgBox("No content to display", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
                End If
            Finally
                ' Closing again after the Close above has no effect, and this call makes sure the
                ' stream is released when Read or the decode throws.
                fs.Close()
            End Try

        Catch ex As Exception
            callarel.mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True when any current prospect row has bProcessed = 1. If the dataset or table is
    ''' missing, the function ends without Return and yields Boolean's default, False.
    ''' </summary>
    Private Function IsProcessedProspectsExists() As Boolean

        Dim tResult As Boolean = False
        If Not dsCampaignProspectList Is Nothing AndAlso Not dsCampaignProspectList.Tables("tblCampaignProspectList") Is Nothing Then

            ' DataViewRowState.CurrentRows leaves out rows already marked deleted, so only rows
            ' still in the list count.
            Dim rows() As DataRow = dsCampaignProspectList.Tables("tblCampaignProspectList").Select( _
                                                                    "bProcessed = 1", _
                                                                     Nothing, DataViewRowState.CurrentRows)

            If rows.Length > 0 Then
                tResult = True
            End If

            Return tResult
        End If

    End Function

    ''' <summary>
    ''' Shared by the email and mail-merge Add buttons. Both put the file into the same
    ''' tblCampaignAttachment table, and SetCampaignAttachmentListView redraws the views.
    ''' </summary>
    Private Sub btnEMailAttAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEMailAttAdd.Click, btnMailMergeAttAdd.Click
        Try

            Dim ofdDailog As New OpenFileDialog()
            ofdDailog.Filter = "Attachment Files (*.Doc;*.Docx; *.xls; *.xlsx; *.pdf; *.txt; *.png; *.jpg; *.jpeg; *.gif)|*.Doc;*.Docx; *.xls; *.xlsx; *.pdf; *.txt; *.png; *.jpg; *.jpeg; *.gif"

            If ofdDailog.ShowDialog() <> DialogResult.OK Then
                Exit Sub
            End If

            If Not My.Computer.FileSystem.FileExists(ofdDailog.FileName) Then
                Exit Sub
            End If
            Dim AttachmentFile As New FileInfo(ofdDailog.FileName)
            Dim AttName1 As String = AttachmentFile.Name
            Dim ext As String = AttachmentFile.Extension
            Dim fs As FileStream = AttachmentFile.OpenRead()
            Dim numBytes As Long = fs.Length
            Dim Attachment(numBytes - 1) As Byte

            Try
                ' For an empty file the message is shown, but the row below is still added, with
                ' an empty byte array as FileData.
                If numBytes > 0 Then
                    fs.Read(Attachment, 0, numBytes)
                    fs.Close()
                Else
                    callarel.mCommon.MsgBox("Invalid content in file", MsgBoxStyle.OkOnly Or MsgBoxStyle.Information, "calritro connect")
                End If
            Finally
                fs.Close()
            End Try

            If Not dsCampaignAttachment Is Nothing AndAlso Not dsCampaignAttachment.Tables("tblCampaignAttachment") Is Nothing Then

                Dim drCampaignAttachment As DataRow = dsCampaignAttachment.Tables("tblCampaignAttachment").NewRow()
                ' Each new row takes the current temporary ID, and then the counter drops by one
                ' so the IDs stay distinct. For example, if the counter is -1, this row gets -1
                ' and the next gets -2.
                drCampaignAttachment("CampaignAttachmentID") = iTempCampaignAttachmentID
                iTempCampaignAttachmentID = iTempCampaignAttachmentID - 1
                drCampaignAttachment("CampaignID") = iCampaignID
                drCampaignAttachment("FileData") = Attachment
                drCampaignAttachment("FileExtention") = ext
                drCampaignAttachment("FileName") = AttName1
                ' Rows.Add marks the row as Added, so nothing is stored until the dataset is saved
                ' elsewhere.
                dsCampaignAttachment.Tables("tblCampaignAttachment").Rows.Add(drCampaignAttachment)
            End If

            SetCampaignAttachmentListView()

        Catch ex As Exception
            callarel.mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Shared by both Remove buttons. The active tab decides which list view's selection is
    ''' deleted, and on any other tab nothing happens.
    ''' </summary>
    Private Sub btnEMailAttRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnEMailAttRemove.Click, btnMailMergeAttRemove.Click
        Try
            If dsCampaignAttachment Is Nothing OrElse dsCampaignAttachment.Tables("tblCampaignAttachment") Is Nothing Then Exit Sub

            If tcMain.SelectedTab Is tpEmail Then


                If lvCampaignAttcahments.SelectedItems.Count <= 0 Then
                Else
                    For Each Item As ListViewItem In lvCampaignAttcahments.SelectedItems
                        ' Each list item's Tag holds its CampaignAttachmentID, and a non-numeric
                        ' Tag becomes 0. This local variable hides the form's counter of the same
                        ' name, so removing rows never changes that counter.
                        Dim iTempCampaignAttachmentID As Integer = IIf(IsNumeric(Item.Tag), Item.Tag, 0)
                        Dim rows() As DataRow = dsCampaignAttachment.Tables("tblCampaignAttachment").Select("CampaignAttachmentID =" & iTempCampaignAttachmentID)
                        ' Delete removes a row that was added and not yet saved, while a saved row
                        ' stays marked Deleted until the changes are committed. Select's default
                        ' filter skips deleted rows, so the list refresh no longer shows them.
                        If rows.Length > 0 Then rows(0).Delete()
                    Next

                    SetCampaignAttachmentListView()
                End If

            ElseIf tcMain.SelectedTab Is tpMailMerge Then
                If lvMailMerge.SelectedItems.Count <= 0 Then
                Else
                    ' Same removal as the email branch, but driven by lvMailMerge's selection.
                    For Each Item As ListViewItem In lvMailMerge.SelectedItems
                        Dim iTempCampaignAttachmentID As Integer = IIf(IsNumeric(Item.Tag), Item.Tag, 0)
                        Dim rows() As DataRow = dsCampaignAttachment.Tables("tblCampaignAttachment").Select("CampaignAttachmentID =" & iTempCampaignAttachmentID)
                        If rows.Length > 0 Then rows(0).Delete()
                    Next

                    SetCampaignAttachmentListView()
                End If
            End If
        Catch ex As Exception
            callarel.mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub


#End Region

End Class
