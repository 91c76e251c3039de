' Handles part of the leads form: choosing which sales channel menu items appear, checking one
' mandatory lead field at a time against the first lead contact row, building the running text of
' missing fields, opening a selected activity note and fetching communication types.
' SetSalesButtons combines employee permissions with the session channel list, so an item stays
' visible only when both allow it. ValidateLeadMandetoryField is called once per field ID and
' appends to a caller-owned message string through ReformatValidationMessage, so the caller gets
' every missing field in one text. It refreshes the shared form fields bMobilePhoneEmailMandetory,
' bPostcodeNotMandatory and mdtCountry on each call. Option Compare Text makes the string equality
' tests here, including the empty-string checks, case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.UserControls
Imports System.Configuration

Partial Public Class frmLeads 'class to manage leads
    Inherits frmBase

#Region "Controls"
#End Region

#Region "Variables"
#End Region

#Region "Functions"

#Region "Sales Menu"

    ''' <summary>
    ''' Set sales buttons
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetSalesButtons()


        ' Any exception while reading permissions or the channel list is shown in an error box,
        ' and the menu items keep whatever visibility was set before the failure.
        Try

            'set sales buttons according to sales access based on employee access role
            bCallCenterSalesAllowed = mCommon.EmployeeAccessPermited(119, False) 'call center sales
            bB2BSalesAllowed = mCommon.EmployeeAccessPermited(121, False) 'B2B sales
            bRetailSalesAllowed = mCommon.EmployeeAccessPermited(38, False) 'retail sales


            ' Permissions set the starting visibility. The channel checks below can only hide an
            ' item, never show it, so an item ends up visible only when the employee has the
            ' access right and the channel list holds the matching channel.
            tsmiCallCentre.Visible = bCallCenterSalesAllowed
            tsmiB2B.Visible = bB2BSalesAllowed
            tsmiRetail.Visible = bRetailSalesAllowed

            'get channels visibility from dealer channle list
            'if channel id is exist in dealer channel list,show channel, otherwise hide channel            
            Dim ds As DataSet
            ' The channel list comes from the session, so the result depends on what the session
            ' loaded for the current dealer.
            ds = cSession.ChannelList

            ' If the channel list or its tblChannel table is missing, the channel filter is
            ' skipped and permission alone decides visibility.
            If Not ds Is Nothing AndAlso ds.Tables("tblChannel") IsNot Nothing Then

                ' Select returns an empty array when no row has that ChannelID, and that is the
                ' signal to hide the item. For example, a list holding only ChannelID 2 and 3
                ' hides Retail even for an employee with retail access.
                If ds.Tables("tblChannel").Select("ChannelID=1").Length = 0 Then
                    tsmiRetail.Visible = False 'hide channel retail
                End If

                If ds.Tables("tblChannel").Select("ChannelID=2").Length = 0 Then
                    tsmiCallCentre.Visible = False 'hide channel call center
                End If

                If ds.Tables("tblChannel").Select("ChannelID=3").Length = 0 Then
                    tsmiB2B.Visible = False 'hide channel B2B
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' validate mandatory fields
    ''' </summary>
    ''' <param name="iFieldID">Field ID</param>
    ''' <param name="bEnable">Enble</param>
    ''' <param name="MissingInfoList">Missing Information List</param>
    ''' <param name="b2BFieldOmmit">2B Field Omit</param>
    ''' <returns>Boolean</returns>
    ''' <remarks></remarks>
    Private Function ValidateLeadMandetoryField(ByVal iFieldID As Integer, ByVal bEnable As Boolean, ByRef MissingInfoList As String, ByVal b2BFieldOmmit As Boolean) As Boolean

        ' An exception here is shown as a critical message, and the function then returns the
        ' Boolean default False, so the caller treats the field as failed.
        Try

            Dim drLMF As DataRow = Nothing
            Dim dsCounties As DataSet
            Dim iCounty As Integer

            ' Only the first row of tblLeadContacts is validated. A null dataset, no tables, a
            ' missing table or zero rows all leave drLMF as Nothing, which leads to the no-records
            ' branch at the end.
            If Not mdsLeadMandetoryFieldsFromCstomer Is Nothing AndAlso mdsLeadMandetoryFieldsFromCstomer.Tables.Count > 0 AndAlso mdsLeadMandetoryFieldsFromCstomer.Tables("tblLeadContacts") IsNot Nothing AndAlso mdsLeadMandetoryFieldsFromCstomer.Tables("tblLeadContacts").Rows.Count > 0 Then

                drLMF = mdsLeadMandetoryFieldsFromCstomer.Tables("tblLeadContacts").Rows(0)

            End If

            'get phone/mobile/email mandatory setting
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55").Length > 0 Then
                ' The setting is re-read on every call. If no row with that ID exists,
                ' bMobilePhoneEmailMandetory keeps the value it already held, and a value CBool
                ' cannot convert ends in the catch.
                bMobilePhoneEmailMandetory = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=55")(0)("Value"))
            End If

            dsCounties = cSession.CountryList

            If Not dsCounties Is Nothing AndAlso Not dsCounties.Tables Is Nothing AndAlso dsCounties.Tables.Count > 0 Then
                ' The first table of the session country list is kept in mdtCountry for the post
                ' code lookup in case 18.
                mdtCountry = dsCounties.Tables(0)
            End If

            ' Reset on each call so an exemption found for one country does not carry into the
            ' next post code check.
            bPostcodeNotMandatory = False

            If Not drLMF Is Nothing Then

                ' Each case follows one pattern. The field passes if checking is disabled, if the
                ' column is absent, or, for personal fields, if b2BFieldOmmit is True. Otherwise a
                ' DBNull or empty value adds the field's label to MissingInfoList and returns
                ' False, and a filled value falls through to the final Return True.
                Select Case iFieldID

                    Case 1 'first nama

                        If bEnable AndAlso Not drLMF.Table.Columns("FirstName") Is Nothing Then

                            ' IIf turns DBNull into an empty string before comparing. Because IIf
                            ' returns Object, the comparison is late-bound under Option Compare
                            ' Text, so a value made only of spaces is not equal to "" and counts
                            ' as filled.
                            If IIf(IsDBNull(drLMF.Item("FirstName")) = True, "", drLMF.Item("FirstName")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "first name")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 2 'last name

                        If bEnable AndAlso Not drLMF.Table.Columns("LastName") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("LastName")) = True, "", drLMF.Item("LastName")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "last name")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 3 'phone

                        If bEnable AndAlso Not drLMF.Table.Columns("Phone") Is Nothing Then
                            ' Phone, mobile and email fail only when the value is empty and the
                            ' mandatory setting read above is True. With the setting False, these
                            ' three always pass.
                            If IIf(IsDBNull(drLMF.Item("Phone")) = True, "", drLMF.Item("Phone")) = "" AndAlso bMobilePhoneEmailMandetory Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "phone")
                                Return False
                            End If

                        Else
                            Return True
                        End If 'Phone

                    Case 4 'mobile

                        If bEnable AndAlso Not drLMF.Table.Columns("Mobile") Is Nothing Then
                            If IIf(IsDBNull(drLMF.Item("Mobile")) = True, "", drLMF.Item("Mobile")) = "" AndAlso bMobilePhoneEmailMandetory Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "mobile")
                                Return False
                            End If

                        Else
                            Return True
                        End If 'Mobile

                    Case 5 'email

                        If bEnable AndAlso Not drLMF.Table.Columns("Email") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("Email")) = True, "", drLMF.Item("Email")) = "" AndAlso bMobilePhoneEmailMandetory Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "email")
                                Return False
                            End If

                        Else
                            Return True
                        End If 'Email

                    Case 6 'sex

                        ' Sex is one of the fields skipped when b2BFieldOmmit is True. The others
                        ' are residential status, marital status, employment type and employment
                        ' status.
                        If bEnable AndAlso Not drLMF.Table.Columns("Sex") Is Nothing AndAlso b2BFieldOmmit = False Then

                            If IIf(IsDBNull(drLMF.Item("Sex")) = True, "", drLMF.Item("Sex")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "sex")
                                Return False
                            End If

                        Else
                            Return True
                        End If 'Sex

                    Case 7 'birthday

                        If bEnable AndAlso Not drLMF.Table.Columns("Birthday") Is Nothing Then
                            ' Birthday is checked only for DBNull, so any stored date passes
                            ' whatever its value.
                            If IsDBNull(drLMF.Item("Birthday")) Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "birthday")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 8 'customer vat code

                        ' Customer VAT code, dealer customer number, dependents and lead source
                        ' are never required here. Their cases return True without reading the
                        ' row.
                        Return True

                    Case 9 'resident status

                        If bEnable AndAlso Not drLMF.Table.Columns("ResedentialStatusID") Is Nothing AndAlso b2BFieldOmmit = False Then

                            ' ID columns read DBNull as 0, and 0 means nothing was chosen. For
                            ' example, a null ResedentialStatusID compares as 0 and adds
                            ' "resedential status" to the list.
                            If IIf(IsDBNull(drLMF.Item("ResedentialStatusID")) = True, 0, drLMF.Item("ResedentialStatusID")) = 0 Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "resedential status")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 10 'network reference no

                        If bEnable AndAlso Not drLMF.Table.Columns("NetworkReferenceNo") Is Nothing Then
                            If IIf(IsDBNull(drLMF.Item("NetworkReferenceNo")) = True, "", drLMF.Item("NetworkReferenceNo")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "network reference no")
                                Return False
                            End If

                        Else
                            Return True
                        End If 'network

                    Case 11 'dealer customer no 

                        Return True


                    Case 12 'marital status

                        If bEnable AndAlso Not drLMF.Table.Columns("MaritalStatusID") Is Nothing AndAlso b2BFieldOmmit = False Then
                            If IIf(IsDBNull(drLMF.Item("MaritalStatusID")) = True, 0, drLMF.Item("MaritalStatusID")) = 0 Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "marital status")
                                Return False
                            End If

                        Else
                            Return True
                        End If 'marital status

                    Case 13 'dependents

                        Return True

                    Case 14 'employment type

                        If bEnable AndAlso Not drLMF.Table.Columns("EmploymentTypeID") Is Nothing AndAlso b2BFieldOmmit = False Then
                            If IIf(IsDBNull(drLMF.Item("EmploymentTypeID")) = True, 0, drLMF.Item("EmploymentTypeID")) = 0 Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "employment type")
                                Return False
                            End If
                        Else
                            Return True
                        End If 'employmenttype

                    Case 15 ' employment status

                        If bEnable AndAlso Not drLMF.Table.Columns("EmploymentStatusID") Is Nothing AndAlso b2BFieldOmmit = False Then
                            If IIf(IsDBNull(drLMF.Item("EmploymentStatusID")) = True, 0, drLMF.Item("EmploymentStatusID")) = 0 Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "employment status")
                                Return False
                            End If
                        Else
                            Return True
                        End If

                    Case 16 ' leadsource

                        Return True

                    Case 17 ' customer source

                        If bEnable AndAlso Not drLMF.Table.Columns("SourceID") Is Nothing Then
                            If IIf(IsDBNull(drLMF.Item("SourceID")) = True, 0, drLMF.Item("SourceID")) = 0 Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "customer source")
                                Return False
                            End If
                        Else
                            Return True
                        End If

                    Case 18 'post code

                        If bEnable AndAlso Not drLMF.Table.Columns("PostCode") Is Nothing Then

                            If Not drLMF.Table.Columns("CountryID") Is Nothing Then

                                ' A null CountryID becomes 0 for the lookup. If no country row
                                ' matches, bPostcodeNotMandatory stays False from the reset above
                                ' and the post code is required.
                                iCounty = CInt(IIf(IsDBNull(drLMF.Item("CountryID")) = True, 0, drLMF.Item("CountryID")))

                                If Not mdtCountry Is Nothing AndAlso mdtCountry.Select("CountryID = " & iCounty).Length > 0 Then
                                    ' The country row's bPostcodeNotMandatory flag, with DBNull
                                    ' read as False, decides whether an empty post code is
                                    ' allowed. For example, a lead with CountryID 7 whose row
                                    ' holds True passes with an empty PostCode. The same lead
                                    ' fails with "post code" when that row holds False or DBNull.
                                    bPostcodeNotMandatory = IIf(IsDBNull(mdtCountry.Select("CountryID = " & iCounty)(0)("bPostcodeNotMandatory")) = True, False, mdtCountry.Select("CountryID = " & iCounty)(0)("bPostcodeNotMandatory"))
                                End If

                            End If

                            ' This check also runs when the CountryID column is absent, and then
                            ' no country exemption can apply.
                            If IIf(IsDBNull(drLMF.Item("PostCode")) = True, "", drLMF.Item("PostCode")) = "" AndAlso bPostcodeNotMandatory = False Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "post code")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 19 'address line1

                        If bEnable AndAlso Not drLMF.Table.Columns("AddressLine1") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("AddressLine1")) = True, "", drLMF.Item("AddressLine1")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "address line1")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 20 'address line2

                        If bEnable AndAlso Not drLMF.Table.Columns("AddressLine2") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("AddressLine2")) = True, "", drLMF.Item("AddressLine2")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "address line2")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 21 'address line3

                        If bEnable AndAlso Not drLMF.Table.Columns("AddressLine3") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("AddressLine3")) = True, "", drLMF.Item("AddressLine3")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "address line3")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 22 'address line4

                        If bEnable AndAlso Not drLMF.Table.Columns("AddressLine4") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("AddressLine4")) = True, "", drLMF.Item("AddressLine4")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "address line4")
                                Return False
                            End If
                        Else
                            Return True
                        End If

                    Case 23 'address line 5

                        If bEnable AndAlso Not drLMF.Table.Columns("AddressLine5") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("AddressLine5")) = True, "", drLMF.Item("AddressLine5")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "address line5")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 24 'city

                        If bEnable AndAlso Not drLMF.Table.Columns("City") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("City")) = True, "", drLMF.Item("City")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "city")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 25 'state

                        If bEnable AndAlso Not drLMF.Table.Columns("State") Is Nothing Then

                            If IIf(IsDBNull(drLMF.Item("State")) = True, "", drLMF.Item("State")) = "" Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "state")
                                Return False
                            End If

                        Else
                            Return True
                        End If

                    Case 26 'country

                        If bEnable AndAlso Not drLMF.Table.Columns("CountryID") Is Nothing Then
                            ' Country fails when CountryID is DBNull or 0. This is checked
                            ' separately from case 18, which reads the same column only for the
                            ' post code exemption.
                            If IIf(IsDBNull(drLMF.Item("CountryID")) = True, 0, drLMF.Item("CountryID")) = 0 Then
                                MissingInfoList = ReformatValidationMessage(MissingInfoList, "country")
                                Return False
                            End If
                        Else
                            Return True
                        End If

                    ' Field IDs without a case pass, so a new field ID with no case here never
                    ' blocks a lead.
                    Case Else
                        Return True

                End Select

                ' Reached when a checked field has a value; every failing path has already
                ' returned False.
                Return True

            Else

                ' With no lead row, the user sees this message on every call and the field counts
                ' as failed.
                mCommon.MsgBox("No lead records found to validate", MsgBoxStyle.Information, "calritro connect")
                Return False

            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

    ''' <summary>
    ''' Reformat validation message
    ''' </summary>
    ''' <param name="strValiMsg">Validation Message</param>
    ''' <param name="strFieldDes">Field Description</param>
    ''' <returns>String</returns>
    ''' <remarks></remarks>
    Private Function ReformatValidationMessage(ByVal strValiMsg As String, ByVal strFieldDes As String) As String

        Try

            ' In a Visual Basic string comparison Nothing also equals String.Empty, so a null list
            ' is treated as empty. The first entry starts with a line break and a capital "Enter",
            ' and later entries add a comma, a line break and "enter". Example: starting from
            ' empty and adding "first name" then "city" gives CRLF, "Enter first name, ", CRLF,
            ' "enter city".
            If strValiMsg = String.Empty Then
                ReformatValidationMessage = strValiMsg & Chr(13) & Chr(10) & "Enter " & strFieldDes
            Else
                ReformatValidationMessage = strValiMsg & ", " & Chr(13) & Chr(10) & "enter " & strFieldDes
            End If

        Catch ex As Exception
            ' Formatting failures go back to the caller, where ValidateLeadMandetoryField's catch
            ' reports them.
            Throw ex
        End Try

    End Function

#End Region

#Region "New data load"

    ''' <summary>
    ''' Form shown
    ''' </summary>
    ''' <param name="sender">Control</param>
    ''' <param name="e">Event argument</param>
    ''' <remarks></remarks>
    Private Sub frmLeads_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown

        Try
            ' Clears the inherited double-buffer flag after the form is first displayed; Shown
            ' fires only on that first display.
            IsDoubleBufferEnabled = False
            Me.IsDoubleBufferEnabled = False
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString, "calritro connect", _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Activity Note view
    ''' </summary>
    ''' <param name="sender">Control</param>
    ''' <param name="e">Event argument</param>
    ''' <remarks></remarks>
    Private Sub btnViewNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnViewNote.Click

        Dim strNote As String
        Dim frm As Calritro.View.Common.frmNoteViewer

        Try

            ' A note opens only when the grid is bound, has rows and has a selection. The text
            ' then comes from the current row, which is the focused row and may differ from the
            ' selected row when several rows are selected.
            If Not dgvComHistory.DataSource Is Nothing AndAlso dgvComHistory.Rows.Count > 0 AndAlso dgvComHistory.SelectedRows.Count > 0 Then
                If Not dgvComHistory.CurrentRow Is Nothing Then

                    strNote = dgvComHistory.CurrentRow.Cells("Note").Value.ToString
                    ' An empty note opens nothing, so no blank viewer appears.
                    If Not String.IsNullOrEmpty(strNote) Then
                        frm = New Calritro.View.Common.frmNoteViewer
                        frm.CalritroOwner = Me
                        frm.Note = strNote
                        frm.Title = "activity notes"
                        frm.StartPosition = FormStartPosition.CenterScreen
                        ' ShowDialog blocks until the viewer closes, so the Dispose that follows
                        ' runs only after the user is done with it.
                        frm.ShowDialog()
                        frm.Dispose()
                    End If

                End If
            End If

        Catch ex As Exception
            ' Any failure while reading the cell or showing the viewer is reported here instead of
            ' reaching the event caller.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Load communication types
    ''' </summary>
    ''' <returns>Datatable</returns>
    ''' <remarks></remarks>
    Private Function CommunicationTypeSelect() As DataTable

        Try

            ' Only the first table of the service result is returned, for the caller's current
            ' dealer code. Exceptions, including a result with no tables, are rethrown to the
            ' caller.
            Return Common.oWS.CommunicationTypeList(0, cSession.DealerCode).Tables(0)

        Catch ex As Exception
            Throw ex
        End Try

    End Function

#End Region

#End Region

End Class
