' Handles part of the connection wizard form: checking customer and tab fields before save or a
' tab change, showing and hiding the SIM, proof search and number porting controls, and saving and
' restoring which rows are ticked in the proof grid. The validation methods read ConnectionType
' and ask UcCustomerPanel2 for its result. Some failures select the customer tab.
' GetSelectedProofIDs copies the ticked proof IDs into the shared iSelectedProofIDs array, and
' SetSelectedProofIDs later ticks the same rows again. Option Compare Text makes the string
' equality tests below case-insensitive.
Option Compare Text
Imports Calritro.View.Common
Imports System.Math
Imports Calritro.View.Stock.Business.BusinessLogic.Enums
Imports callarel.Utilities
Imports callarel.frmControlPanel
Imports callarel.PrintScreen
Imports Calritro.View.Presenter.SaleMobiles

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Connection type 3 needs five customer fields, including the tenancy dates and main account
    ''' search key; any other type needs only the address-verified flag. Type 1 must also pass a
    ''' separate check on the main account search key after the panel check. Each failure selects
    ''' the customer tab and returns False.
    ''' </summary>
    Private Function ValidateCustomerBeforeSaveUsingControl() As Boolean
        Try
            Dim mandatoryfields As ArrayList = Nothing
            If ConnectionType = 3 Then
                mandatoryfields = New ArrayList
                mandatoryfields.Add(ucCustomerFields.ECustomerFields.LNActionDate)
                mandatoryfields.Add(ucCustomerFields.ECustomerFields.FirstLineTenancyDate)
                mandatoryfields.Add(ucCustomerFields.ECustomerFields.SecoundLineTenancyDate)
                mandatoryfields.Add(ucCustomerFields.ECustomerFields.MainAccountSerachKey)
                mandatoryfields.Add(ucCustomerFields.ECustomerFields.IsAddressVerified)

            Else
                mandatoryfields = New ArrayList
                mandatoryfields.Add(ucCustomerFields.ECustomerFields.IsAddressVerified)
            End If
            If UcCustomerPanel2.ValidateCustomerBeforeSave(mandatoryfields) Then
                If ConnectionType = 1 Then
                    If ConnectionType = 1 AndAlso UcCustomerPanel2.ValidateMandetoryField(ucCustomerFields.ECustomerFields.MainAccountSerachKey, True, False) Then
                        Return True
                    End If
                    tcConectionWizard.TabPages("tpgCustomer").Select() : Return False
                End If
                Return True
            Else
                tcConectionWizard.TabPages("tpgCustomer").Select() : Return False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Only hiding changes the layout. The device textbox takes the insurance combo's width and X
    ''' position, and the panel and textbox grow by the SIM heights. Each hide call adds those
    ''' heights again from the current sizes. A show call only sets visibility and does not undo
    ''' them.
    ''' </summary>
    Private Sub ShowHideSIMControls(ByVal bShow As Boolean)
        Try
            pnlSIM.Visible = bShow
            txtSelectedSIM.Visible = bShow
            btnClearSIM.Visible = bShow
            If Not bShow Then
                txtSelectedDevice.Width = cmbInsurance.Width
                pnlTrackableNumbers.Height += pnlSIM.Height
                txtSelectedDevice.Height += cmbSIM.Height
                Dim loc As New Point
                loc.Y = txtSelectedDevice.Location.Y
                loc.X = cmbInsurance.Location.X
                txtSelectedDevice.Location = loc
                ' The same Point is reused: Y keeps the clear button's own row, and X moves it
                ' under the view insurance button.
                loc.Y = btnClearDevice.Location.Y
                loc.X = btnViewInsurance.Location.X
                btnClearDevice.Location = loc
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Visibility is flipped before SetPreviousProofPanelHeight runs, because that method sizes
    ''' pnlproof from the new state.
    ''' </summary>
    Private Sub ShowHideProofSearch()
        Try
            pnlProofSearch.Visible = Not pnlProofSearch.Visible
            SetPreviousProofPanelHeight()
            If pnlProofSearch.Visible Then
                lnkSrchPrevious.Text = "Search <<"
            Else
                lnkSrchPrevious.Text = "Search >>"
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The Contains checks mean repeated calls neither add the page twice nor fail on removal. Add
    ''' puts the page at the end of the footer tabs.
    ''' </summary>
    Private Sub ShowHideNumberPorting(ByVal bShow As Boolean)
        Try
            If bShow Then
                If Not tcFotter.TabPages.Contains(tpgNumberPorting) Then
                    tcFotter.TabPages.Add(tpgNumberPorting)
                End If
            Else
                If tcFotter.TabPages.Contains(tpgNumberPorting) Then
                    tcFotter.TabPages.Remove(tpgNumberPorting)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Number porting is shown for every connection type except 3. For example, type 3 sets the
    ''' flag to True, so the call passes False and the tab is removed.
    ''' </summary>
    Private Sub ShowHideControlsOnUpdateConnection()
        Try
            Dim bShowNumberPorting As Boolean = False
            If ConnectionType = 3 Then bShowNumberPorting = True
            ShowHideNumberPorting(Not bShowNumberPorting)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' With pnlproof at 300 and the search panel at 80, showing the search gives 220 and hiding it
    ''' gives 300 again. Calls must alternate with the visibility change for the heights to stay
    ''' matched.
    ''' </summary>
    Private Sub SetPreviousProofPanelHeight()
        Try
            If pnlProofSearch.Visible Then
                pnlproof.Height -= pnlProofSearch.Height
            Else
                pnlproof.Height += pnlProofSearch.Height
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub SetFocusOnLoad()
        Try

            txtScanSerial.Focus()
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Checks the tab being left (tpPreviousTabPage) and stores the result in the bTabValidated
    ''' field. strMandetory is passed to ValidateTabMandetoryFields and then used as a message
    ''' prefix. Returns False to block the change.
    ''' </summary>
    Private Function ValidateTabsOnChange() As Boolean
        Dim strMandetory As String = ""
        Try
            bTabValidated = ValidateTabMandetoryFields(tpPreviousTabPage, strMandetory)
            If Not bTabValidated Then
                If tpPreviousTabPage = TabPages.tpCustomer Then
                    '''Customer
                    If Not bTabValidated AndAlso iCustomerID = 0 Then
                        Return False
                    End If
                    '''Show Customer validations
                    Dim strvalidationInfo As String = UcCustomerPanel2.ValidateCustomerMandatoryFieldsEE(ConnectionType)
                    If Not strvalidationInfo = "" Then
                        ' The address verification message is matched after its line breaks are
                        ' removed, and it blocks the change without a message box.
                        If strvalidationInfo.Replace(vbNewLine, "") = "Please validate the customer's addresses (current and previous) through 'Post Code Anywhere'." Then
                            Return False
                        End If
                        MessageBox.Show(strMandetory + strvalidationInfo, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Return False
                    Else
                        Return True
                    End If
                Else
                    ' A message shorter than two characters is not shown, but the change is still
                    ' blocked.
                    If strMandetory.Length > 1 Then mCommon.MsgBox(strMandetory, MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Else
                If tpPreviousTabPage = TabPages.tpCustomer Then
                    ' This path passes tConnectionType, not ConnectionType. Only a new customer's
                    ' message gets the strMandetory prefix.
                    Dim strvalidationInfo As String = UcCustomerPanel2.ValidateCustomerMandatoryFieldsEE(tConnectionType)
                    If Not strvalidationInfo = "" Then
                        If strvalidationInfo.Replace(vbNewLine, "") = "Please validate the customer's addresses (current and previous) through 'Post Code Anywhere'." Then
                            Return False
                        End If
                        If UcCustomerPanel2.IsNewCustomer Then
                            MessageBox.Show(strMandetory + strvalidationInfo, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Else
                            MessageBox.Show(strvalidationInfo, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        End If
                        Return False
                    End If
                End If
            End If
            Return True
        Catch ex As System.Exception
            Throw ex
        End Try
    End Function

    Private Sub SetBoltOnsWidth()
        Try


        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' For a manual sale, the checkbox keeps whatever enabled state it already has.
    ''' </summary>
    Private Sub DisableEnableTariffOptionsTab(ByVal bStatus As Boolean)
        If Not bIsManualSale Then chkTariffOptions.Enabled = bStatus
    End Sub
    Private Sub DisableEnableServicesTab(ByVal bStatus As Boolean)
        If Not bIsManualSale Then chkServices.Enabled = bStatus
    End Sub
    ''' <summary>
    ''' Only when the page is missing: it is inserted as the first tab and selected, and every
    ''' control in flpConDtls is hidden except the phone number panel.
    ''' </summary>
    Private Sub AddPhoneTabpage()
        If Not tcFotter.TabPages.Contains(tpgConDetails) Then
            tcFotter.TabPages.Insert(0, tpgConDetails)
            For Each ctrl As Control In flpConDtls.Controls : ctrl.Visible = False : Next
            pnlPhoneNumber.Visible = True
            tcFotter.SelectedIndex = 0
        End If
    End Sub
    ''' <summary>
    ''' Captures ticked proof IDs at save time. The array is sized from the table rows where Select
    ''' = 1 after AcceptChanges. It is filled from grid rows whose Select cell parses as True, and
    ''' null or empty cells count as unticked.
    ''' </summary>
    Private Sub GetSelectedProofIDs()
        Try
            If Not dgvProof.DataSource Is Nothing Then
                'Take selected proof ids from grid at time of save and use later
                Dim drAllProofData As DataTable = DirectCast(dgvProof.DataSource, DataView).Table
                drAllProofData.AcceptChanges()
                Dim iSelCount As Integer = drAllProofData.Select("Select = 1").Length
                ' With three ticked rows this gives indices 0 to 2. With none, ReDim to -1 gives
                ' an empty array.
                ReDim iSelectedProofIDs(iSelCount - 1)
                Dim i As Integer = 0
                For Each dr As DataGridViewRow In dgvProof.Rows
                    If If(Common.IsNullOrEmpty(dr.Cells("Select").Value), False, Boolean.Parse(dr.Cells("Select").Value.ToString())) = True Then
                        iSelectedProofIDs.SetValue(dr.Cells("ProofID").Value, i)
                        i += 1
                    End If
                Next
                'if passed ProofID is not in the selected list then add it to the list
                If iProofID > 0 AndAlso Not iSelectedProofIDs.Contains(iProofID) Then
                    ReDim Preserve iSelectedProofIDs(i)
                    iSelectedProofIDs.SetValue(iProofID, i)
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Does nothing when no IDs were captured. Otherwise it saves the row filter and clears it so
    ''' every row can be reached, unticks all rows, then ticks the first row matching each stored
    ''' ID. The saved filter is put back at the end.
    ''' </summary>
    Private Sub SetSelectedProofIDs()
        Try
            If Not iSelectedProofIDs Is Nothing AndAlso iSelectedProofIDs.Length > 0 Then
                Dim str As String = DirectCast(dgvProof.DataSource, DataView).RowFilter
                DirectCast(dgvProof.DataSource, DataView).RowFilter = ""
                For Each dr As DataGridViewRow In dgvProof.Rows
                    dr.Cells("Select").Value = False
                Next
                For Each i As Integer In iSelectedProofIDs
                    For Each dr As DataGridViewRow In dgvProof.Rows
                        ' IIf evaluates both branches before choosing, so the cell value is read
                        ' even when the check picks 0.
                        If i = IIf(Common.IsNullOrEmpty(dr.Cells("ProofID")), 0, dr.Cells("ProofID").Value) Then
                            dr.Cells("Select").Value = True
                            Exit For
                        End If
                    Next
                Next
                DirectCast(dgvProof.DataSource, DataView).RowFilter = str
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
