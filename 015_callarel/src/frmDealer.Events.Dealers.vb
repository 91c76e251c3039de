' Runs the dealer screen's start-up wiring, its stepping through a list of dealers, and the
' handlers that filter its grids and edit its proofs. Every constructor chains to New(), which
' wires the handlers that are not bound with Handles clauses, so the list and single-dealer
' constructors only add their own state. Navigation keeps malDealerIDs, miDealerIndex and
' miDealerID in step, then reloads the screen and snapshots its data sets again, so a later close
' compares with the dealer now shown. The filter buttons build DataView row filters with single
' quotes doubled. The proof handlers share iProofID, bPDF, pdfData and imgProof as the state of
' one edit area. Option Compare Text makes this file's string comparisons ignore case.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' The dealer screen's constructors, its dealer list navigation and the handlers of its
''' controls' events that no other piece handles.
''' </summary>
Partial Public Class frmDealer
    Inherits callarel.frmBase

    ''' <summary>The dealers the screen steps through (New(ArrayList)); Nothing for one dealer.</summary>
    Private malDealerIDs As ArrayList
    ''' <summary>
    ''' Position in malDealerIDs of the dealer shown; SetNavigation and the previous/next buttons
    ''' read it, and it means nothing while the list is Nothing.
    ''' </summary>
    Private miDealerIndex As Integer

    ''' <summary>A new dealer.</summary>
    Public Sub New()
        InitializeComponent()
        ' These events are bound here rather than by Handles clauses, and every other constructor
        ' runs this one first, so each instance gets them once.
        AddHandler Me.Load, AddressOf frmDealer_Load
        AddHandler Me.FormClosing, AddressOf frmDealer_FormClosing
        AddHandler Me.FormClosed, AddressOf frmDealer_FormClosed
        AddHandler tcCustomer.SelectedIndexChanged, AddressOf tcCustomer_SelectedIndexChanged
        AddHandler btnHistory.Click, AddressOf btnHistory_Click
        AddHandler dgvAccDetail.SelectionChanged, AddressOf dgvAccDetail_SelectionChanged
        AddHandler txtOrganisationName.TextChanged, AddressOf txtOrganisationName_TextChanged
        AddHandler txtFirstName.TextChanged, AddressOf txtFirstName_TextChanged
        AddHandler txtLastName.TextChanged, AddressOf txtLastName_TextChanged
        AddHandler txtAddressLine1.TextChanged, AddressOf txtAddressLine1_TextChanged
        AddHandler txtAddressLine2.TextChanged, AddressOf txtAddressLine2_TextChanged
        AddHandler txtCity.TextChanged, AddressOf txtCity_TextChanged
        AddHandler txtState.TextChanged, AddressOf txtState_TextChanged
        AddHandler txtCity.Leave, AddressOf txtCity_Leave
        AddHandler txtState.Leave, AddressOf txtState_Leave
    End Sub

    ''' <summary>
    ''' The dealer iDealerID. bPermitted comes back False (after a message) when the user may
    ''' neither view nor edit dealers (rights 275 and 128), and the caller then shows no screen.
    ''' </summary>
    Public Sub New(ByVal iDealerID As Integer, ByRef bPermitted As Boolean)
        ' Me.New runs first so the controls exist and the handlers are wired. The ID is stored
        ' even when the right check below fails, so the caller must look at bPermitted before
        ' showing the screen.
        Me.New()
        miDealerID = iDealerID
        ' The screen is refused only when the user lacks both rights; holding either one is
        ' enough. bPermitted is only ever written False here, so it otherwise keeps the value the
        ' caller passed in.
        If Not mCommon.CheckUserRight(275, False, False) AndAlso Not mCommon.CheckUserRight(128, False, False) Then
            mCommon.MsgBox("You don't have right to view/edit dealer.", MsgBoxStyle.Information, "salestar connect")
            bPermitted = False
        End If
    End Sub

    ''' <summary>The dealers in alDealerIDs (Integers), one at a time, the first shown first.</summary>
    Public Sub New(ByVal alDealerIDs As ArrayList)
        Me.New()
        ' Index 0 makes the first ID in the list the dealer that loads.
        SetDealerList(alDealerIDs, 0)
    End Sub

    ''' <summary>The dealers in alDealerIDs (a search's result list), the one at iIndex shown.</summary>
    Friend Sub SetDealerList(ByVal alDealerIDs As ArrayList, ByVal iIndex As Integer)
        ' The ArrayList reference is kept rather than a copy, so later changes the caller makes to
        ' the same list show up in navigation.
        malDealerIDs = alDealerIDs
        miDealerIndex = iIndex
        ' With a Nothing list or an index at or past the end (for example 3 with three IDs),
        ' miDealerID keeps its earlier value while miDealerIndex still takes iIndex. Entries go
        ' through CInt, so they must convert to Integer.
        If malDealerIDs IsNot Nothing AndAlso iIndex < malDealerIDs.Count Then miDealerID = CInt(malDealerIDs(iIndex))
        SetNavigation()
    End Sub

    ''' <summary>
    ''' Both arrows show only for a list of two or more dealers, and each is enabled by the index.
    ''' For example, with 3 IDs at index 0 Previous is disabled and Next enabled; at index 2 Next is
    ''' disabled because 2 &lt; 2 fails; with no list the count is 0 and both are hidden.
    ''' </summary>
    Private Sub SetNavigation()
        Dim iCount As Integer = If(malDealerIDs Is Nothing, 0, malDealerIDs.Count)
        btnNavigatePrevious.Visible = iCount > 1
        btnNavigateNext.Visible = iCount > 1
        btnNavigatePrevious.Enabled = miDealerIndex > 0
        btnNavigateNext.Enabled = miDealerIndex < iCount - 1
    End Sub

    ''' <summary>Shows the dealer at that place in the list.</summary>
    Private Sub NavigateTo(ByVal iIndex As Integer)
        ' A request outside the list is ignored, so Next at the last dealer or Previous at the
        ' first changes nothing.
        If malDealerIDs Is Nothing OrElse iIndex < 0 OrElse iIndex >= malDealerIDs.Count Then Exit Sub
        miDealerIndex = iIndex
        miDealerID = CInt(malDealerIDs(iIndex))
        ' Both flags are cleared before Reload, so whatever reads them treats the new dealer's
        ' advanced-tab addresses and price book as not yet loaded rather than keeping the previous
        ' dealer's.
        bAdvancedTabAddressesLoaded = False
        bDealerPriceBookLoaded = False
        ' Reload must come before the copies below, because they snapshot what it has just loaded;
        ' DataSet.Copy takes structure and data, so later edits do not reach the snapshots.
        Reload()
        ' As after a save, the dealer shown is what a close compares with.
        mdsDealerCopy = mdsDealer.Copy
        mdsContactCopy = mdsContact.Copy
        mdsAddressCopy = mdsAddress.Copy
        mdsContactComunicationCopy = mdsContactComunication.Copy
        mdsDealerNerworkCopy = mdsDealerNerwork.Copy
        mdsTypeCopy = mdsType.Copy
        mdsSharedAccountManagerCopy = mdsSharedAccountManager.Copy
        mdsBankCopy = mdsBank.Copy
        ' Runs last so the arrows reflect the new index.
        SetNavigation()
    End Sub

    Private Sub btnNavigateNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNavigateNext.Click
        ' At the last dealer the index goes past the end and NavigateTo ignores it.
        NavigateTo(miDealerIndex + 1)
    End Sub

    Private Sub btnNavigatePrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNavigatePrevious.Click
        NavigateTo(miDealerIndex - 1)
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Goes through the same FormClosing handler wired in New as any other way of closing the
        ' screen.
        Me.Close()
    End Sub

    Private Sub chkSalestarDealer_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkSalestarDealer.CheckedChanged
        ' CheckedChanged also fires when code sets Checked during a load, so the text boxes follow
        ' the stored value as well as the user's clicks.
        If chkSalestarDealer.Checked Then
            EnableSalestarDealerTextboxes()
        Else
            DisableSalestarDealerTextboxes()
        End If
    End Sub

    ''' <summary>A dealer is either approved or rejected: rejecting clears the approval.</summary>
    Private Sub chkReject_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles chkReject.CheckedChanged
        ' Unticking Reject only re-enables Approved; it does not tick it again.
        If chkReject.Checked Then chkApproved.Checked = False
        chkApproved.Enabled = Not chkReject.Checked
    End Sub

    ''' <summary>Checks the server URL of a dealer that runs its own system.</summary>
    Private Sub btnCheckConnectivity_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCheckConnectivity.Click
        Try
            ' A blank URL gets a prompt and sends no request.
            If txtServerURL.Text.Trim = "" Then
                mCommon.MsgBox("Please enter the server URL.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            Me.Cursor = Cursors.WaitCursor
            ' WebRequest.Create picks the request type from the URL scheme, so a malformed URL or
            ' an unsupported scheme throws and is reported below as a failed connection. The
            ' timeout is 15000 ms, that is 15 seconds.
            Dim oRequest As System.Net.WebRequest = System.Net.WebRequest.Create(txtServerURL.Text.Trim)
            oRequest.Timeout = 15000
            ' Any response counts as success; its body is never read, and Using disposes it so the
            ' connection is released. An HTTP error status raises a WebException instead and ends
            ' up in the Catch.
            Using oResponse As System.Net.WebResponse = oRequest.GetResponse()
            End Using
            mCommon.MsgBox("Connection succeeded.", MsgBoxStyle.Information, "salestar connect")
        Catch ex As Exception
            mCommon.MsgBox("Connection failed: " & ex.Message, MsgBoxStyle.Exclamation, "salestar connect")
        Finally
            ' Restores the cursor after success, failure or the early exit alike.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>Address validation runs the same post code look-up as the post code button.</summary>
    Private Sub btnAddressValidation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddressValidation.Click
        ' Passes on the same sender and event arguments.
        btnPostCode_Click(sender, e)
    End Sub

    ''' <summary>Filters the address list by the text typed (on top of the active filter).</summary>
    Private Sub btnAddressSearch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnAddressSearch.Click
        Try
            If mdsAddress Is Nothing Then Exit Sub
            ' Without Active ticked, rows are kept unless marked dead, and a null baddressdead
            ' counts as alive. For example, with Active ticked and "Mill" typed the filter becomes
            ' "bactive = 1 AND FullAddress LIKE '%Mill%'". The text is ignored when the table has
            ' no FullAddress column.
            Dim sFilter As String = If(chkbActive.Checked, "bactive = 1", "isnull(baddressdead,0) = 0")
            ' Doubling single quotes keeps a text such as "St Mary's" from ending the filter's
            ' string literal.
            Dim sText As String = txtAddressSearch.Text.Trim.Replace("'", "''")
            If sText <> "" AndAlso mdsAddress.Tables(0).Columns.Contains("FullAddress") Then
                sFilter &= " AND FullAddress LIKE '%" & sText & "%'"
            End If
            mdsAddress.Tables(0).DefaultView.RowFilter = sFilter
            ' Rebinds to the filtered default view so the grid shows only the matching rows; a bad
            ' filter throws and is shown as a message.
            dgvAddress.DataSource = mdsAddress.Tables(0).DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Filters the contacts grid by name, designation, e-mail, phone and active contacts.</summary>
    Private Sub Button2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button2.Click
        Try
            ' The grid must be bound straight to a DataTable; bound any other way, TryCast gives
            ' Nothing and the button does nothing.
            Dim dt As DataTable = TryCast(dgvContactCommunication.DataSource, DataTable)
            If dt Is Nothing Then Exit Sub
            ' The conditions are joined with AND, so every filled box must match. E-mail and phone
            ' both search ContactData, so filling both needs a single ContactData value containing
            ' both texts. With all boxes empty and Active unticked the filter is empty, which
            ' shows every row.
            Dim lstFilter As New List(Of String)
            If txtNameSearch.Text.Trim <> "" Then lstFilter.Add("Name LIKE '%" & txtNameSearch.Text.Trim.Replace("'", "''") & "%'")
            If txtDesignationSearch.Text.Trim <> "" Then lstFilter.Add("Designation LIKE '%" & txtDesignationSearch.Text.Trim.Replace("'", "''") & "%'")
            If txtEmailSearch.Text.Trim <> "" Then lstFilter.Add("ContactData LIKE '%" & txtEmailSearch.Text.Trim.Replace("'", "''") & "%'")
            If txtPhoneSearch.Text.Trim <> "" Then lstFilter.Add("ContactData LIKE '%" & txtPhoneSearch.Text.Trim.Replace("'", "''") & "%'")
            If chkActiveContacts.Checked Then lstFilter.Add("bActive = True")
            dt.DefaultView.RowFilter = String.Join(" AND ", lstFilter.ToArray())
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Opens the despatch of the sale order chosen in the order history.</summary>
    Private Sub btnDespatch_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDespatch.Click
        Try
            If dgvOrderHistory.CurrentRow Is Nothing Then
                mCommon.MsgBox("Please select a sale order.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If
            ' The grid must have a SaleorderID column, and CInt throws on an empty cell, which the
            ' Catch reports. The dialog is modal and is disposed once it closes.
            Dim frmDespatch As New frmDespatchN(0, CInt(dgvOrderHistory.CurrentRow.Cells("SaleorderID").Value))
            frmDespatch.CalritroOwner = Me
            frmDespatch.StartPosition = FormStartPosition.CenterScreen
            frmDespatch.ShowDialog()
            frmDespatch.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Takes a proof from a file: a picture, or a PDF kept as it is.</summary>
    Private Sub btnProofBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofBrowse.Click
        Try
            Using dlg As New OpenFileDialog
                dlg.Filter = "Proof files (*.jpg;*.jpeg;*.png;*.pdf)|*.jpg;*.jpeg;*.png;*.pdf"
                If dlg.ShowDialog(Me) <> DialogResult.OK Then Exit Sub
                LoadProofFile(dlg.FileName)
            End Using
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Puts the proof file in the edit area as a new proof.</summary>
    Private Sub LoadProofFile(ByVal sFileName As String)
        ' The extension is upper-cased without its dot, so "scan.Pdf" gives "PDF". A PDF is kept
        ' as raw bytes in pdfData, with a placeholder image (a clone of noFile, or a blank 64×64
        ' bitmap) as imgProof so the preview code below always has an image.
        sExtension = IO.Path.GetExtension(sFileName).TrimStart("."c).ToUpper
        bPDF = sExtension = "PDF"
        If bPDF Then
            pdfData = IO.File.ReadAllBytes(sFileName)
            imgProof = If(noFile IsNot Nothing, CType(noFile.Clone(), Image), New Bitmap(64, 64))
        Else
            ' Image.FromFile keeps the file locked until disposed, so the picture is copied into a
            ' new Bitmap and the original is released when Using ends.
            Using oImage As Image = Image.FromFile(sFileName)
                imgProof = New Bitmap(oImage)
            End Using
        End If
        ' The resize helper gets a clone, so imgProof stays full size for viewing and saving. The
        ' resized result comes back as bytes and is read into the preview image.
        picProofPreview.Image = Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(CType(imgProof.Clone(), Image), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
        ' A name the user has already typed is kept; only an empty box takes the file name.
        If txtProofName.Text.Trim = "" Then txtProofName.Text = IO.Path.GetFileNameWithoutExtension(sFileName)
        ' iProofID 0 is the new-proof state, the same state cmbProofType_SelectedIndexChanged
        ' tests for.
        iProofID = 0
        btnProofSaveAdd.Enabled = True
        btnProofViewFullSize.Enabled = True
        btnSaveToFolder.Enabled = True
    End Sub

    ''' <summary>Adds or saves the proof in the edit area, as the save button does.</summary>
    Private Sub btnProofSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofSelect.Click
        btnProofSaveAdd_Click(sender, e)
    End Sub

    ''' <summary>Filters the proofs by name and category.</summary>
    Private Sub btnProofFilter_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnProofFilter.Click
        Try
            ' The proof grid must be bound to a DataView, otherwise the button does nothing.
            Dim dv As DataView = TryCast(dgvProof.DataSource, DataView)
            If dv Is Nothing Then Exit Sub
            Dim lstFilter As New List(Of String)
            If txtProofNameFilter.Text.Trim <> "" AndAlso dv.Table.Columns.Contains("Name") Then lstFilter.Add("Name LIKE '%" & txtProofNameFilter.Text.Trim.Replace("'", "''") & "%'")
            ' Val on the value joined with "" turns Nothing-like or non-numeric values into 0,
            ' which means no category filter; a value of 7 gives "ProofCategoryID = 7".
            If cmbProofCategoryFilter.SelectedValue IsNot Nothing AndAlso Val(cmbProofCategoryFilter.SelectedValue & "") <> 0 AndAlso dv.Table.Columns.Contains("ProofCategoryID") Then
                lstFilter.Add("ProofCategoryID = " & CInt(Val(cmbProofCategoryFilter.SelectedValue & "")))
            End If
            dv.RowFilter = String.Join(" AND ", lstFilter.ToArray())
            ' Runs after every filter change so that the rows now shown get coloured.
            ColourProofGridByCheckingProofValidTillDate()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>A proof type chosen for a new proof names it, when no name is typed yet.</summary>
    Private Sub cmbProofType_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbProofType.SelectedIndexChanged
        ' Only an Integer value counts, so Nothing or a non-integer SelectedValue while the combo
        ' binds is passed over. A proof that already has an ID or a name is never renamed.
        If iProofID = 0 AndAlso txtProofName.Text.Trim = "" AndAlso TypeOf cmbProofType.SelectedValue Is Integer AndAlso CInt(cmbProofType.SelectedValue) <> 0 Then
            txtProofName.Text = cmbProofType.Text
        End If
    End Sub

    ''' <summary>Puts the chosen proof in the edit area.</summary>
    Private Sub dgvProof_Click(ByVal sender As Object, ByVal e As EventArgs) Handles dgvProof.Click
        Try
            If dgvProof.CurrentRow Is Nothing Then Exit Sub
            Dim drv As DataRowView = TryCast(dgvProof.CurrentRow.DataBoundItem, DataRowView)
            If drv Is Nothing Then Exit Sub
            ' Joining with "" before Val turns a null ProofID into 0, and a null category selects
            ' 0 in the category combo.
            iProofID = CInt(Val(drv("ProofID") & ""))
            txtProofName.Text = drv("Name") & ""
            If drv.DataView.Table.Columns.Contains("ProofTypeID") AndAlso Not IsDBNull(drv("ProofTypeID")) Then cmbProofType.SelectedValue = drv("ProofTypeID")
            If drv.DataView.Table.Columns.Contains("ProofCategoryID") Then cmbProofCategory.SelectedValue = If(IsDBNull(drv("ProofCategoryID")), 0, drv("ProofCategoryID"))
            ' bPDF is False unless the column exists and holds True.
            bPDF = drv.DataView.Table.Columns.Contains("bPDFfile") AndAlso Not IsDBNull(drv("bPDFfile")) AndAlso CBool(drv("bPDFfile"))
            ' The image and preview are cleared first, so a proof without a stored document shows
            ' nothing from the proof picked before.
            imgProof = Nothing
            picProofPreview.Image = Nothing
            If drv.DataView.Table.Columns.Contains("ProofDocument") AndAlso Not IsDBNull(drv("ProofDocument")) Then
                ' A PDF keeps only its bytes and gets no preview; a picture is decoded and
                ' previewed from a resized clone, as in LoadProofFile.
                If bPDF Then
                    pdfData = CType(drv("ProofDocument"), Byte())
                Else
                    imgProof = Image.FromStream(New IO.MemoryStream(CType(drv("ProofDocument"), Byte())))
                    picProofPreview.Image = Image.FromStream(New IO.MemoryStream(BelraTix.Images.ResizeImage(CType(imgProof.Clone(), Image), sizePreviewMaxSize.Width, sizePreviewMaxSize.Height, True)))
                End If
            End If
            ' Full-size view needs a picture, while saving to a folder works with a picture or PDF
            ' bytes.
            btnProofViewFullSize.Enabled = imgProof IsNot Nothing
            btnSaveToFolder.Enabled = imgProof IsNot Nothing OrElse bPDF
            btnProofSaveAdd.Enabled = True
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Ticks and unticks the employees who share the dealer's account management.</summary>
    Private Sub chkSharedAccountManager_ItemCheck(ByVal sender As Object, ByVal e As ItemCheckEventArgs) Handles chkSharedAccountManager.ItemCheck
        Try
            ' Rows of tblCustomerSharedAccountManager are matched to checklist items by position,
            ' so both must be in the same order; an index outside the rows is ignored.
            If mdsSharedAccountManager Is Nothing OrElse Not mdsSharedAccountManager.Tables.Contains("tblCustomerSharedAccountManager") Then Exit Sub
            Dim dt As DataTable = mdsSharedAccountManager.Tables("tblCustomerSharedAccountManager")
            If e.Index < 0 OrElse e.Index >= dt.Rows.Count Then Exit Sub
            Dim dr As DataRow = dt.Rows(e.Index)
            ' ItemCheck fires before the item's state changes, so e.NewValue is used rather than
            ' the item's state. A non-null EmployeeID is what records a tick: ticking copies EmpID
            ' into it, and unticking sets it to null.
            If e.NewValue = CheckState.Checked Then
                dr("EmployeeID") = dr("EmpID")
                If dt.Columns.Contains("CustomerID") Then dr("CustomerID") = miDealerID
            Else
                dr("EmployeeID") = DBNull.Value
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The label ticks or unticks all shared account managers.</summary>
    Private Sub lblSharedAccountManager_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lblSharedAccountManager.Click
        ' If any item is unticked, all get ticked; only when every item is ticked are they all
        ' unticked. For example, 2 ticked of 5 ticks all 5. Each SetItemChecked raises ItemCheck,
        ' so the table rows follow, and an empty list gives False and an empty loop.
        Dim bCheck As Boolean = chkSharedAccountManager.CheckedItems.Count < chkSharedAccountManager.Items.Count
        For i As Integer = 0 To chkSharedAccountManager.Items.Count - 1
            chkSharedAccountManager.SetItemChecked(i, bCheck)
        Next
    End Sub

    ''' <summary>The account amounts are shown in the dealer's currency once it is chosen.</summary>
    Private Sub cmbCurrency_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles cmbCurrency.SelectedIndexChanged
        ' Skipped while the form loads or when nothing is selected; otherwise the tooltip repeats
        ' the chosen item's text.
        If isFormLoading OrElse cmbCurrency.SelectedIndex < 0 Then Exit Sub
        If cmbCurrency.SelectedItem IsNot Nothing Then ToolTip1.SetToolTip(cmbCurrency, cmbCurrency.Text)
    End Sub

    ''' <summary>Shows inactive and dead addresses greyed.</summary>
    Private Sub dgvAddress_CellFormatting(ByVal sender As Object, ByVal e As DataGridViewCellFormattingEventArgs) Handles dgvAddress.CellFormatting
        ' Row index -1 is the header. Only rows whose bActive is explicitly False turn grey, and a
        ' null bActive keeps the default colour; every cell of such a row is formatted, so the
        ' whole row greys.
        If e.RowIndex < 0 Then Exit Sub
        Dim drv As DataRowView = TryCast(dgvAddress.Rows(e.RowIndex).DataBoundItem, DataRowView)
        If drv Is Nothing OrElse Not drv.DataView.Table.Columns.Contains("bActive") Then Exit Sub
        If Not IsDBNull(drv("bActive")) AndAlso Not CBool(drv("bActive")) Then e.CellStyle.ForeColor = Color.Gray
    End Sub

    ''' <summary>Address cells are typed in as the name and address setting (111) wants them.</summary>
    Private Sub dgvAddress_EditingControlShowing(ByVal sender As Object, ByVal e As DataGridViewEditingControlShowingEventArgs) Handles dgvAddress.EditingControlShowing
        Dim txt As TextBox = TryCast(e.Control, TextBox)
        ' The grid can reuse one editing control across cells, so the casing is set every time,
        ' including back to Normal.
        If txt IsNot Nothing Then txt.CharacterCasing = If(bDisplayNameAndAddressDetailsFullCAPS, CharacterCasing.Upper, CharacterCasing.Normal)
    End Sub

    ''' <summary>The dealer's price book categories load when the tab is entered.</summary>
    Private Sub tcPriceBook_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles tcPriceBook.Enter
        LoadDealerPriceBook(False)
    End Sub

    ''' <summary>A click on a price book row shows the dealer's price book category history.</summary>
    Private Sub dgvDealerPriceBook_CellContentClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvDealerPriceBook.CellContentClick
        ' Any content click on a data row opens the history for the whole dealer, not for the row
        ' clicked; header clicks (-1) are ignored. Nothing is passed as the event arguments, which
        ' the link handler does not read.
        If e.RowIndex < 0 Then Exit Sub
        lnkDealerPriceBookHistory_LinkClicked(sender, Nothing)
    End Sub

    Private Sub lnkDealerPriceBookHistory_LinkClicked(ByVal sender As Object, ByVal e As LinkLabelLinkClickedEventArgs) Handles lnkDealerPriceBookHistory.LinkClicked
        Try
            ' A dealer with an ID of 0 or less has no history, so nothing opens; the dialog takes
            ' the ID as a string.
            If miDealerID <= 0 Then Exit Sub
            Dim frm As New Calritro.View.Commission.frmDealerPriceBookCategoryHistory
            frm.DealerID = CStr(miDealerID)
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            frm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>Opens the dealer selling price book categories, then shows the dealer's again.</summary>
    Private Sub lnkDealerSellingPriceBookCategory_Click(ByVal sender As Object, ByVal e As EventArgs) Handles lnkDealerSellingPriceBookCategory.Click
        Try
            If miDealerID <= 0 Then Exit Sub
            Dim frm As New frmDealerSellingPriceBookCategory
            frm.CalritroOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog(Me)
            frm.Dispose()
            ' Called with True after the dialog closes, unlike the tab's Enter handler, which
            ' passes False.
            LoadDealerPriceBook(True)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The button part of the View/Print/E-mail split button views the selected entry.</summary>
    Private Sub tsbPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles tsbPrint.ButtonClick
        ' ButtonClick fires only for the main part of the split button, not for its drop-down
        ' items.
        tsView_Click(sender, e)
    End Sub

End Class
