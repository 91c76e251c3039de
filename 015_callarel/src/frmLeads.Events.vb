Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' The lead screen's handlers for its phone and fax boxes, contacts, notes, activity and
''' communication history, marketing permissions, calls and new sales, and the pieces they use.
''' </summary>
Partial Public Class frmLeads

    ''' <summary>Whether the form paints through a buffer (its DoubleBuffered).</summary>
    Private Property IsDoubleBufferEnabled() As Boolean
        Get
            Return Me.DoubleBuffered
        End Get
        Set(ByVal value As Boolean)
            Me.DoubleBuffered = value
        End Set
    End Property

#Region "Phone and fax numbers"

    ''' <summary>
    ''' The corporate phone and fax boxes take digits, "+" and backspace only, and only while the
    ''' number typed so far is still a valid phone number (as txtComunicationType7Cor does).
    ''' </summary>
    Private Sub PhoneNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtComunicationType1Cor.KeyPress, txtComunicationType2Cor.KeyPress, txtComunicationType10Cor.KeyPress, txtFaxCor.KeyPress, txtFax18Cor.KeyPress
        Try
            Dim txtNumber As TextBox = CType(sender, TextBox)
            If InStr("1234567890+" & Chr(8), e.KeyChar, vbTextCompare) <= 0 Then
                e.KeyChar = ""
            Else
                Dim strPhoneNumber As String
                If e.KeyChar = vbBack Then
                    strPhoneNumber = txtNumber.Text.Trim
                Else
                    strPhoneNumber = txtNumber.Text.Trim & e.KeyChar
                End If
                If Not (strPhoneNumber = "" OrElse mCommon.ValidatePhoneNumber(strPhoneNumber, False)) Then e.KeyChar = ""
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' A phone or fax number that is not empty must be a whole valid number before the box can
    ''' be left (ValidatePhoneNumber says why not).
    ''' </summary>
    Private Sub PhoneNumber_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles txtComunicationType1Cor.Validating, txtComunicationType2Cor.Validating, txtComunicationType7Cor.Validating, txtComunicationType10Cor.Validating, txtFaxCor.Validating, txtFax18Cor.Validating
        Dim sNumber As String = CType(sender, TextBox).Text.Trim
        If sNumber <> "" AndAlso Not mCommon.ValidatePhoneNumber(sNumber, True) Then e.Cancel = True
    End Sub

#End Region

#Region "Contacts and communication"

    ''' <summary>
    ''' The communication list (tab Communication List) is rebuilt from the lead's data: the
    ''' other communications and those of the lead's contact as the screen holds them.
    ''' </summary>
    Private Sub SetValuesToLeadCommunicationOtherList()
        If mdsLead Is Nothing Then Exit Sub
        SetValuesToLeadCommunicationList()
        mdsLeadContactComunicationOther = New DataSet
        If mdsLead.Tables.Contains("tblLeadContactCommunicationOther") Then mdsLeadContactComunicationOther.Merge(mdsLead.Tables("tblLeadContactCommunicationOther"))
        If Not mdsLeadContactComunication Is Nothing AndAlso mdsLeadContactComunication.Tables.Count > 0 Then
            If mdsLeadContactComunicationOther.Tables.Count = 0 Then
                mdsLeadContactComunicationOther.Merge(mdsLeadContactComunication.Tables(0))
            Else
                mdsLeadContactComunicationOther.Tables(0).Merge(mdsLeadContactComunication.Tables(0))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Lists every contact's communications (contact, title, name, job title, communication type,
    ''' data and whether it is preferred) in dgvContactCommunication.
    ''' </summary>
    Private Sub BindContactCommunication()
        mdtDisplayContactCommunication = New DataTable("tblDisplayContactCommunication")
        For Each sColumn As String In New String() {"LeadContactID", "Title", "Name", "Designation", "ContactType", "ContactData", "PreferdMedium"}
            mdtDisplayContactCommunication.Columns.Add(sColumn)
        Next
        If Not mdsLeadContactOther Is Nothing AndAlso mdsLeadContactOther.Tables.Contains("tblLeadContactOther") AndAlso Not mdsLeadContactComunicationOther Is Nothing AndAlso mdsLeadContactComunicationOther.Tables.Count > 0 Then
            Dim dtTypes As DataTable = CommunicationTypeSelect()
            Dim dtTitles As DataTable = If(cboTitle.DataSource Is Nothing, Nothing, TryCast(cboTitle.DataSource, DataTable))
            For Each drContact As DataRow In mdsLeadContactOther.Tables("tblLeadContactOther").Select()
                Dim sTitle As String = ""
                If Not dtTitles Is Nothing AndAlso drContact.Table.Columns.Contains("TitleID") AndAlso Not IsDBNull(drContact("TitleID")) Then
                    Dim drTitle() As DataRow = dtTitles.Select(cboTitle.ValueMember & " = " & drContact("TitleID").ToString)
                    If drTitle.Length > 0 Then sTitle = drTitle(0)(cboTitle.DisplayMember).ToString
                End If
                For Each drCommunication As DataRow In mdsLeadContactComunicationOther.Tables(0).Select("LeadContactID = " & drContact("LeadContactID").ToString & " AND IsNull(bDelete, 0) = 0")
                    Dim drType() As DataRow = dtTypes.Select("CommunicationTypeID = " & drCommunication("CommunicationTypeID").ToString)
                    mdtDisplayContactCommunication.Rows.Add(drContact("LeadContactID"), sTitle, (drContact("FirstName").ToString & " " & drContact("LastName").ToString).Trim,
                                                             If(drContact.Table.Columns.Contains("JobTitle"), drContact("JobTitle").ToString, ""),
                                                             If(drType.Length > 0, drType(0)("Name").ToString, ""), drCommunication("CommunicationData").ToString,
                                                             If(drCommunication.Table.Columns.Contains("bPreferredMedium") AndAlso Not IsDBNull(drCommunication("bPreferredMedium")) AndAlso CBool(drCommunication("bPreferredMedium")), "Yes", "No"))
                Next
            Next
        End If
        dgvContactCommunication.DataSource = mdtDisplayContactCommunication.DefaultView
    End Sub

    ''' <summary>
    ''' Narrows the contacts' communications to those whose name, e-mail, phone and job title hold
    ''' the texts typed in the search boxes.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        If mdtDisplayContactCommunication Is Nothing Then Exit Sub
        Dim lstFilter As New List(Of String)
        If txtName.Text.Trim <> "" Then lstFilter.Add("Name LIKE '%" & txtName.Text.Trim.Replace("'", "''") & "%'")
        If txtEmailSearch.Text.Trim <> "" Then lstFilter.Add("ContactData LIKE '%" & txtEmailSearch.Text.Trim.Replace("'", "''") & "%'")
        If txtPhoneSearch.Text.Trim <> "" Then lstFilter.Add("ContactData LIKE '%" & txtPhoneSearch.Text.Trim.Replace("'", "''") & "%'")
        If txtDesignationSearch.Text.Trim <> "" Then lstFilter.Add("Designation LIKE '%" & txtDesignationSearch.Text.Trim.Replace("'", "''") & "%'")
        mdtDisplayContactCommunication.DefaultView.RowFilter = String.Join(" AND ", lstFilter)
    End Sub

    ''' <summary>
    ''' The title fixes the lead's sex where it tells it (Mr; Mrs, Miss, Ms).
    ''' </summary>
    Private Sub cboTitle_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTitle.SelectedIndexChanged
        Select Case cboTitle.Text.Trim.TrimEnd("."c)
            Case "Mr"
                If cboSex.FindStringExact("Male") >= 0 Then cboSex.SelectedIndex = cboSex.FindStringExact("Male")
            Case "Mrs", "Miss", "Ms"
                If cboSex.FindStringExact("Female") >= 0 Then cboSex.SelectedIndex = cboSex.FindStringExact("Female")
        End Select
    End Sub

#End Region

#Region "Notes"

    ''' <summary>
    ''' Adds a note, headed by the user and the time, at the top of the comment.
    ''' </summary>
    Private Sub btnNote_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNote.Click
        sNote = ""
        Dim frmAN As New frmAddNote
        frmAN.SalestarOwner = Me
        If frmAN.ShowDialog() = Windows.Forms.DialogResult.OK Then
            txtComment.Text = mCommon.TranslateText("by", "") & " " & cSession.UserName & " " & mCommon.TranslateText("on", "") & " " & Format(Date.Now, "dd/MMM/yyyy HH:mm") & vbCrLf &
                              New String("-"c, 60) & vbCrLf & sNote & vbCrLf & vbCrLf & txtComment.Text
        End If
        frmAN.Dispose()
    End Sub

    ''' <summary>
    ''' Finds a text in the comment, from the caret on, and selects it.
    ''' </summary>
    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFind.Click
        Dim sText As String = InputBox(mCommon.TranslateText("Find", ""), "calritro connect")
        If sText = "" Then Exit Sub
        Dim iFound As Integer = txtComment.Find(sText, Math.Min(txtComment.SelectionStart + txtComment.SelectionLength, txtComment.TextLength), RichTextBoxFinds.None)
        If iFound < 0 Then iFound = txtComment.Find(sText, 0, RichTextBoxFinds.None)
        If iFound < 0 Then
            MessageBox.Show(mCommon.TranslateText("Text not found.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            txtComment.Focus()
        End If
    End Sub

#End Region

#Region "Activities and communication history"

    ''' <summary>
    ''' Takes away the activity being added (one not yet saved); saved activities stay.
    ''' </summary>
    Private Sub btnActivityDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnActivityDelete.Click
        If dgvComHistory.CurrentRow Is Nothing Then Exit Sub
        If dgvComHistory.CurrentRow.IsNewRow Then
            dgvComHistory.CancelEdit()
            dgvComHistory.AllowUserToAddRows = False
        ElseIf TypeOf dgvComHistory.CurrentRow.DataBoundItem Is DataRowView AndAlso CType(dgvComHistory.CurrentRow.DataBoundItem, DataRowView).Row.RowState = DataRowState.Added Then
            CType(dgvComHistory.CurrentRow.DataBoundItem, DataRowView).Row.Delete()
        Else
            MessageBox.Show(mCommon.TranslateText("A saved activity cannot be deleted.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
    End Sub

    Private Sub btnViewListen_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnViewListen.Click
        ViewListen(dgvComHistory)
    End Sub

    Private Sub btnPreview_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        ViewListen(dgvCommHis)
    End Sub

    Private Sub btnCommSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCommSelect.Click
        ViewListen(dgvCommHis)
    End Sub

    Private Sub dgvCommHis_CellContentDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvCommHis.CellContentDoubleClick
        If e.RowIndex >= 0 Then ViewListen(dgvCommHis)
    End Sub

    Private Sub dgvComHistory_CellContentDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvComHistory.CellContentDoubleClick
        If e.RowIndex >= 0 AndAlso Not dgvComHistory.Rows(e.RowIndex).IsNewRow Then ViewListen(dgvComHistory)
    End Sub

    ''' <summary>
    ''' Opens the recordings of the chosen history row (by its call or its history entry).
    ''' </summary>
    Private Sub ViewListen(ByVal dgv As DataGridView)
        If dgv.CurrentRow Is Nothing OrElse dgv.CurrentRow.IsNewRow Then Exit Sub
        Dim f As New frmAudioPlayView
        If dgv.Columns.Contains("CustomerHistoryID") AndAlso Not IsDBNull(dgv.CurrentRow.Cells("CustomerHistoryID").Value) Then f.CustomerHistoryID = CInt(dgv.CurrentRow.Cells("CustomerHistoryID").Value)
        If dgv.Columns.Contains("CallID") AndAlso IsNumeric(dgv.CurrentRow.Cells("CallID").Value) Then f.CallID = CInt(dgv.CurrentRow.Cells("CallID").Value)
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>Attaches a recording or a file to the chosen activity.</summary>
    Private Sub tsBrowse_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsBrowse.ButtonClick
        tsmiAudio_Click(sender, e)
    End Sub

    ''' <summary>Once bound, the history shows its play icons.</summary>
    Private Sub dgvComHistory_DataBindingComplete(ByVal sender As Object, ByVal e As DataGridViewBindingCompleteEventArgs) Handles dgvComHistory.DataBindingComplete
        SetGridImage()
    End Sub

    Private Sub dgvComHistory_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles dgvComHistory.DataError
        e.ThrowException = False
    End Sub

#End Region

#Region "Marketing"

    ''' <summary>
    ''' Marketing by any medium needs marketing allowed: unticking it unticks and locks the media.
    ''' </summary>
    Private Sub chkMarketingAllowed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMarketingAllowed.CheckedChanged
        For Each chk As CheckBox In New CheckBox() {chkMarketingByEmail, chkMarketingByFax, chkMarketingByPhone, chkMarketingByPost, chkMarketingByText}
            If Not chkMarketingAllowed.Checked Then chk.Checked = False
            chk.Enabled = chkMarketingAllowed.Checked
        Next
    End Sub

    ''' <summary>Ticking a medium allows marketing.</summary>
    Private Sub chkMarketingBy_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkMarketingByEmail.CheckedChanged, chkMarketingByFax.CheckedChanged, chkMarketingByPhone.CheckedChanged, chkMarketingByPost.CheckedChanged, chkMarketingByText.CheckedChanged
        If CType(sender, CheckBox).Checked AndAlso Not chkMarketingAllowed.Checked Then chkMarketingAllowed.Checked = True
    End Sub

#End Region

#Region "Calls and sales"

    ''' <summary>An outbound call to the lead (frmCustomerCall).</summary>
    Private Sub tsCustomerCall_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsCustomerCall.ButtonClick, tsmiMakeCall.Click
        ShowCustomerCall(True)
    End Sub

    ''' <summary>A call received from the lead.</summary>
    Private Sub tsmiReceiveCall_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsmiReceiveCall.Click
        ShowCustomerCall(False)
    End Sub

    Private Sub ShowCustomerCall(ByVal bMakeCall As Boolean)
        If miLeadID <= 0 Then
            MessageBox.Show(mCommon.TranslateText("Please save the lead first.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim f As New frmCustomerCall(bMakeCall, frmCustomerCall.ProspectType.Lead, miLeadID, 0)
        f.SalestarOwner = Me
        f.StartPosition = FormStartPosition.CenterScreen
        f.ShowDialog()
        f.Dispose()
    End Sub

    ''' <summary>
    ''' A new sale for the lead in the chosen channel (the split button: the lead's preferred
    ''' channel): the lead becomes a customer (wsMain.SetLeadAsCustomer) and the sale screen of the
    ''' channel opens for that customer.
    ''' </summary>
    Private Sub NewSale_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tssbNewSale.ButtonClick, tsmiRetail.Click, tsmiCallCentre.Click, tsmiB2B.Click
        Try
            If miLeadID <= 0 Then
                MessageBox.Show(mCommon.TranslateText("Please save the lead first.", ""), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim iChannel As Integer = iPreferredSalesChannelID
            If sender Is tsmiRetail Then iChannel = mCommon.SaleOrderChannel.Retail
            If sender Is tsmiCallCentre Then iChannel = mCommon.SaleOrderChannel.CallCentre
            If sender Is tsmiB2B Then iChannel = mCommon.SaleOrderChannel.B2B
            If iChannel = 0 Then iChannel = mCommon.SaleOrderChannel.CallCentre
            Dim bCheckCreditTerms As Boolean = False
            If Not cSession.ChannelList Is Nothing Then
                Dim drChannel() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & iChannel)
                If drChannel.Length > 0 AndAlso drChannel(0).Table.Columns.Contains("bCheckCreditTerms") AndAlso Not IsDBNull(drChannel(0)("bCheckCreditTerms")) Then bCheckCreditTerms = CBool(drChannel(0)("bCheckCreditTerms"))
            End If
            Dim ds As DataSet = oWS.SetLeadAsCustomer(miLeadID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.LogedInEmployeeID, bCheckCreditTerms, cSession.DealerCode)
            If ds Is Nothing OrElse ds.Tables.Count = 0 OrElse ds.Tables(0).Rows.Count = 0 OrElse Not ds.Tables(0).Columns.Contains("CustomerID") Then Exit Sub
            Dim drSalesCustomer As DataRow = ds.Tables(0).Rows(0)
            Dim iCustomerID As Integer = If(IsDBNull(drSalesCustomer("CustomerID")), 0, CInt(drSalesCustomer("CustomerID")))
            If iCustomerID <= 0 Then Exit Sub
            Select Case iChannel
                Case mCommon.SaleOrderChannel.Retail
                    Dim frmRetail As New frmRetailNew
                    frmRetail.CalritroOwner = Me
                    frmRetail.StartPosition = FormStartPosition.CenterScreen
                    frmRetail.CampaignSaleCustomer = drSalesCustomer
                    frmRetail.ShowDialog()
                    frmRetail.Dispose()
                Case Else
                    Dim frmSaleScreen As frmSaleBase
                    If iChannel = mCommon.SaleOrderChannel.B2B Then
                        frmSaleScreen = New frmSaleB2B
                    Else
                        frmSaleScreen = New frmSaleCallCentre(txtComunicationType1Cor.Text)
                    End If
                    frmSaleScreen.SaleCustomer = drSalesCustomer
                    frmSaleScreen.CalritroOwner = Me
                    frmSaleScreen.StartPosition = FormStartPosition.CenterScreen
                    frmSaleScreen.ShowDialog()
                    frmSaleScreen.Dispose()
            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

End Class
