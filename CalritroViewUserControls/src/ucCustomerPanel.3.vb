' Loads an already-fetched contact, its communication entries and up to three addresses into the
' customer panel's controls and hidden address fields. The contact table is searched for the row
' whose ID matches the current contact, and that row fills the title, names, birthday, marketing
' choice and sex; the communication table then supplies the phone number and the type-3 value.
' Address rows are taken by position: row 0 fills the embedded address panel and the
' current-address fields, while rows 1 and 2 only fill the previous and previous-previous fields,
' which fall back to defaults when those rows are absent. Any exception is shown in a message box
' and not raised, so the panel can be left partly filled.
Imports System.Windows.Forms

Partial Public Class ucCustomerPanel
    Inherits System.Windows.Forms.UserControl

#Region "Class level variables"
    'Class level variables

    'Address 1 - Current Address

    'Address 2 - Previous Address

    'Address 3 - Previous Previous Address

    'Common between Addresss 1, 2 and 3

    'Current Address - numbers

    'Previous Address - Numbers

    'Previous Previous Address - Numbers

    ' Address Validated variables
#End Region

    ''' <summary>
    ''' Declared WithEvents so that Handles clauses elsewhere in the partial class can attach to
    ''' these controls' events.
    ''' </summary>
    Public WithEvents cboTitle As System.Windows.Forms.ComboBox
    Public WithEvents txtComunicationType2 As System.Windows.Forms.TextBox
    Public WithEvents cboSex As System.Windows.Forms.ComboBox
    Public WithEvents txtPhone As System.Windows.Forms.TextBox
    Public WithEvents dtpBirthDate As System.Windows.Forms.DateTimePicker
    Public WithEvents cmbMarketing As System.Windows.Forms.ComboBox

#Region "Binding - Load data from Database"

    ''' <summary>
    ''' Reads only the first matching contact row and the first three address rows, in table order,
    ''' so the callers' ordering of the address table decides which address counts as current,
    ''' previous and previous-previous.
    ''' </summary>
    Public Sub BindCustomerLookupsDetails()
        'This sub fills the contact and address data of the Contact Panel

        Try
            If (mdsContact.Tables(0).Rows.Count > 0) Then
                Dim rowD As DataRow
                For Each rowD In mdsContact.Tables(0).Rows
                    ' Both sides are Object values compared late-bound; Exit For below means only
                    ' the first matching row is used even if the contact ID appears more than
                    ' once.
                    If (rowD("ContactID") = miContactID) Then
                        cboTitle.SelectedValue = rowD("TitleID")
                        txtFirstName.Text = rowD("FirstName")
                        txtLastName.Text = rowD("LastName")

                        ' Select with the default row state skips deleted rows; only the first
                        ' type-3 row is used, and the communication rows are not filtered by
                        ' contact here.
                        Dim drCommunication As DataRow() = mdsContactComunication.Tables(0).[Select]("CommunicationTypeId = 3")

                        If drCommunication.Length > 0 Then
                            txtComunicationType2.Text = drCommunication(0)("CommunicationData")
                        Else
                            txtComunicationType2.Text = ""
                        End If

                        ' A null birthday is shown as today's date with the picker unchecked, so
                        ' the unchecked state is what marks the birthday as unknown.
                        If IsDBNull(rowD("Birthday")) Then
                            dtpBirthDate.Value = Date.Now
                            dtpBirthDate.Checked = False
                        Else
                            dtpBirthDate.Value = rowD("Birthday")
                            dtpBirthDate.Checked = True
                        End If

                        ' If any one of the five channel flags is True, marketing is treated as
                        ' allowed; Or evaluates all five flags, not just up to the first True one.
                        If rowD("bMarketingByPost") = True Or _
                            rowD("bMarketingByEmail") = True Or _
                            rowD("bMarketingByText") = True Or _
                            rowD("bMarketingByPhone") = True Or _
                            rowD("bMarketingByFax") = True Then
                            ' The flag is raised only while the checkbox is ticked here and then
                            ' lowered, so other code reading it can tell this change came from
                            ' loading data; the not-allowed branch leaves the flag untouched.
                            bMarketingAllowedCheckedAuto = True
                            chkMarketingAllowed.Checked = True
                            ' Value 1 means marketing allowed and 2 means not allowed; these must
                            ' exist among the combo's bound values for the selection to take.
                            cmbMarketing.SelectedValue = 1
                            bMarketingAllowedCheckedAuto = False
                        Else
                            cmbMarketing.SelectedValue = 2
                            chkMarketingAllowed.Checked = False
                        End If

                        ' When Sex is null the combo text is left as it was, not cleared.
                        If Not IsDBNull(rowD("Sex")) Then
                            cboSex.Text = rowD("Sex")
                        End If

                        Exit For
                    End If
                Next
            End If
            If Not mdsContactComunication Is Nothing Then
                Dim Rowc As DataRow

                ' Each non-matching or deleted row blanks the phone before the loop moves on, so
                ' the box ends empty unless a live type-1 row is found; deleted rows are checked
                ' first because reading their fields throws.
                For Each Rowc In mdsContactComunication.Tables(0).Rows
                    If Rowc.RowState <> DataRowState.Deleted Then
                        If Rowc("CommunicationTypeID") = 1 Then
                            ' Concatenating "" turns a DBNull value into an empty string, the same
                            ' pattern used for the address text boxes below.
                            txtPhone.Text = Rowc("CommunicationData") & ""
                            Exit For
                        Else
                            txtPhone.Text = ""
                        End If
                    Else
                        txtPhone.Text = ""
                    End If
                Next Rowc

            End If


            If mdsAddress.Tables(0).Rows.Count > 0 Then
                'Loading Current Address Details
                Dim row As DataRow
                row = mdsAddress.Tables(0).Rows(0)

                ' Only the current address (row 0) is shown on screen; the previous addresses are
                ' kept in fields alone.
                UcAddressPanel1.txtAddressLine1.Text = row("AddressLine1") & ""
                UcAddressPanel1.txtHouseName.Text = row("HouseName") & ""
                UcAddressPanel1.txtAddressLine2.Text = row("AddressLine2") & ""
                UcAddressPanel1.txtAddressLine3.Text = row("AddressLine3") & ""
                UcAddressPanel1.txtAddressLine4.Text = row("AddressLine4") & ""
                UcAddressPanel1.txtCity.Text = row("City") & ""
                UcAddressPanel1.txtState.Text = row("State") & ""
                UcAddressPanel1.txtPostCode.Text = UCase(row("PostCode") & "")
                ' IIf evaluates both branches, which is harmless here because reading the column
                ' does not throw; a null country defaults to ID 1.
                UcAddressPanel1.cboCountry.SelectedValue = IIf(IsDBNull(row("CountryID")), 1, row("CountryID"))

                ' Address validated

                CurrentAddressValidated = IIf(IsDBNull(row("isValidated")), False, row("isValidated"))
                ' The panel's own flag is set first so that the indicator method called next
                ' matches it.
                UcAddressPanel1.mbAddressValidated = CurrentAddressValidated
                If UcAddressPanel1.mbAddressValidated = True Then
                    UcAddressPanel1.cusAddresValidated()
                Else
                    UcAddressPanel1.cusAddressNotValidationIndicate()
                End If

                ' DurationForm holds a total in months. For 27 months: 27/12 = 2.25, so Years = 2
                ' and Months = (2.25 - 2) * 12 = 3. A value of zero is shown as a blank box rather
                ' than 0.
                mCurrentFrom = IIf(IsDBNull(row("DurationForm")), 0, row("DurationForm"))
                Dim Years As Integer = Math.Truncate(mCurrentFrom / 12)
                Dim Months As Integer = ((mCurrentFrom / 12) - Math.Truncate(mCurrentFrom / 12)) * 12
                UcAddressPanel1.txtyearsAddress.Text = IIf(Years = 0, "", Years)
                UcAddressPanel1.txtMonthsAddress.Text = IIf(Months = 0, "", Months)
                Dim FullAddress As String = ""
                If Trim(UcAddressPanel1.txtHouseName.Text & "") <> "" Then
                    FullAddress = Trim(UcAddressPanel1.txtHouseName.Text) & ", "
                End If
                FullAddress = FullAddress & Trim(UcAddressPanel1.txtAddressLine1.Text)
                If Trim(UcAddressPanel1.txtAddressLine2.Text & "") <> "" Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.txtAddressLine2.Text)
                End If
                If Trim(UcAddressPanel1.txtAddressLine3.Text & "") <> "" Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.txtAddressLine3.Text)
                End If
                If Trim(UcAddressPanel1.txtAddressLine4.Text & "") <> "" Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.txtAddressLine4.Text)
                End If
                If Trim(UcAddressPanel1.txtCity.Text & "") <> "" Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.txtCity.Text)
                End If
                If Trim(UcAddressPanel1.txtState.Text & "") <> "" Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.txtState.Text)
                End If
                If Trim(UcAddressPanel1.txtPostCode.Text & "") <> "" Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.txtPostCode.Text)
                End If
                ' A SelectedValue of 0 is taken to mean no country, so the country name is left
                ' off.
                If UcAddressPanel1.cboCountry.SelectedValue <> 0 Then
                    FullAddress = FullAddress & ", " & Trim(UcAddressPanel1.cboCountry.Text)
                End If

                ' These fields are filled straight from the row, so they keep the stored values
                ' (postcode not upper-cased) no matter what the user later types into the panel.
                mCurrentAddressTypeID = row("AddressTypeID")
                mCurrentHouseName = IIf(IsDBNull(row("HouseName")), "", row("HouseName"))
                mCurrentAddressLine1 = IIf(IsDBNull(row("AddressLine1")), "", row("AddressLine1"))
                mCurrentAddressLine2 = IIf(IsDBNull(row("AddressLine2")), "", row("AddressLine2"))
                mCurrentAddressLine3 = IIf(IsDBNull(row("AddressLine3")), "", row("AddressLine3"))
                mCurrentAddressLine4 = IIf(IsDBNull(row("AddressLine4")), "", row("AddressLine4"))
                mCurrentAddressLine5 = IIf(IsDBNull(row("AddressLine5")), "", row("AddressLine5"))
                mCurrentCity = IIf(IsDBNull(row("City")), "", row("City"))
                mCurrentState = IIf(IsDBNull(row("State")), "", row("State"))
                mCurrentPostCode = IIf(IsDBNull(row("PostCode")), "", row("PostCode"))
                mCurrentCountryID = IIf(IsDBNull(row("CountryID")), 1, row("CountryID"))
                mCurrentFrom = IIf(IsDBNull(row("DurationForm")), 0, row("DurationForm"))
            End If

            ' The second row, when present, fills the previous-address fields with the same null
            ' defaults as the current address.
            If mdsAddress.Tables(0).Rows.Count > 1 Then
                'Loading previous Address Details
                Dim prow As DataRow
                prow = mdsAddress.Tables(0).Rows(1)

                mPreviousAddressTypeID = prow("AddressTypeID")
                mPreviousHouseName = IIf(IsDBNull(prow("HouseName")), "", prow("HouseName"))
                mPreviousAddressLine1 = IIf(IsDBNull(prow("AddressLine1")), "", prow("AddressLine1"))
                mPreviousAddressLine2 = IIf(IsDBNull(prow("AddressLine2")), "", prow("AddressLine2"))
                mPreviousAddressLine3 = IIf(IsDBNull(prow("AddressLine3")), "", prow("AddressLine3"))
                mPreviousAddressLine4 = IIf(IsDBNull(prow("AddressLine4")), "", prow("AddressLine4"))
                mPreviousAddressLine5 = IIf(IsDBNull(prow("AddressLine5")), "", prow("AddressLine5"))
                mPreviousCity = IIf(IsDBNull(prow("City")), "", prow("City"))
                mPreviousState = IIf(IsDBNull(prow("State")), "", prow("State"))
                mPreviousPostCode = IIf(IsDBNull(prow("PostCode")), "", prow("PostCode"))
                mPreviousCountryID = IIf(IsDBNull(prow("CountryID")), 1, prow("CountryID"))
                mPreviousFrom = IIf(IsDBNull(prow("DurationForm")), 0, prow("DurationForm"))
                ' A null flag becomes 0, which converts to False when assigned.
                PreviousAddressValidated = IIf(IsDBNull(prow("isValidated")), 0, prow("isValidated"))


            Else
                'No previous address (to acount for deleted previous address)
                mPreviousAddressTypeID = 1
                mPreviousHouseName = ""
                mPreviousAddressLine1 = ""
                mPreviousAddressLine2 = ""
                mPreviousAddressLine3 = ""
                mPreviousAddressLine4 = ""
                mPreviousAddressLine5 = ""
                mPreviousCity = ""
                mPreviousState = ""
                mPreviousPostCode = ""
                mPreviousCountryID = 1
                mPreviousFrom = 0 'changed the hidden value to be 0 for no previous address
                PreviousAddressValidated = False
            End If

            ' The third row, when present, fills the previous-previous fields in the same way.
            If mdsAddress.Tables(0).Rows.Count > 2 Then
                'Loading previous Previous Address Details
                Dim ppRow As DataRow
                ppRow = mdsAddress.Tables(0).Rows(2)
                mPreviousPreviousAddressTypeID = ppRow("AddressTypeID")
                mPreviousPreviousHouseName = IIf(IsDBNull(ppRow("HouseName")), "", ppRow("HouseName"))
                mPreviousPreviousAddressLine1 = IIf(IsDBNull(ppRow("AddressLine1")), "", ppRow("AddressLine1"))
                mPreviousPreviousAddressLine2 = IIf(IsDBNull(ppRow("AddressLine2")), "", ppRow("AddressLine2"))
                mPreviousPreviousAddressLine3 = IIf(IsDBNull(ppRow("AddressLine3")), "", ppRow("AddressLine3"))
                mPreviousPreviousAddressLine4 = IIf(IsDBNull(ppRow("AddressLine4")), "", ppRow("AddressLine4"))
                mPreviousPreviousAddressLine5 = IIf(IsDBNull(ppRow("AddressLine5")), "", ppRow("AddressLine5"))
                mPreviousPreviousCity = IIf(IsDBNull(ppRow("City")), "", ppRow("City"))
                mPreviousPreviousState = IIf(IsDBNull(ppRow("State")), "", ppRow("State"))
                ' The lower-case column name still resolves, because DataRow column lookup falls
                ' back to a case-insensitive match.
                mPreviousPreviousPostCode = IIf(IsDBNull(ppRow("postCode")), "", ppRow("postCode"))
                mPreviousPreviousCountryID = IIf(IsDBNull(ppRow("CountryID")), 1, ppRow("CountryID"))
                mPreviousPreviousFrom = IIf(IsDBNull(ppRow("DurationForm")), 0, ppRow("DurationForm"))
                PreviousPreviousAddressValidated = IIf(IsDBNull(ppRow("isValidated")), 0, ppRow("isValidated"))
            Else
                'No Previous previous address (to acount for deleted rows)
                mPreviousPreviousAddressTypeID = 1
                mPreviousPreviousHouseName = ""
                mPreviousPreviousAddressLine1 = ""
                mPreviousPreviousAddressLine2 = ""
                mPreviousPreviousAddressLine3 = ""
                mPreviousPreviousAddressLine4 = ""
                mPreviousPreviousAddressLine5 = ""
                mPreviousPreviousCity = ""
                mPreviousPreviousState = ""
                mPreviousPreviousPostCode = ""
                mPreviousPreviousCountryID = 1
                mPreviousPreviousFrom = 0 'timespan set to 0 for no previous previous address
                PreviousPreviousAddressValidated = False
            End If
            ' Runs only after every control and field has been filled, so it sees the loaded
            ' values.
            setUpperCaseValidation()
        Catch ex As Exception
            ' The error is reported using the application name as the caption and then swallowed,
            ' so controls set before the failure keep their new values.
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try

    End Sub
#End Region

End Class
