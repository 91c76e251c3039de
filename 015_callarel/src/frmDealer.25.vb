' Moves a dealer's primary contact and its four main communication entries between the form's text
' boxes and the contact and communication datasets, and lays out the communication grid.
' SetValuesToCommunicationList drives the save direction. It first calls CreatePrimaryContact so
' that a contact row exists and miContactID points at it. It then writes each box's trimmed text
' into the matching communication row or a new row, and finally reloads the boxes through
' BindCommunication. The box txtComunicationType10 holds whichever type ID system setting 102
' selects, so both directions compute that ID the same way and must stay in step. Option Compare
' Text makes this file's string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmDealer
    Inherits callarel.frmBase

    ''' <summary>
    ''' Builds a table style for tblContactCommunication, in which ContactCommunicationID, ContactID
    ''' and CommunicationTypeID get width 0. It then rebuilds the nine columns of
    ''' dgvContactCommunication from scratch.
    ''' </summary>
    Private Sub CommunicationColumnStyle()

        Dim tsCommunication As DataGridTableStyle = mCommon.AddGridTableStyle("tblContactCommunication")
        Dim colStyChange As DataGridViewColumn
        With tsCommunication.GridColumnStyles
            .Add(mCommon.AddGridColumnStyle("ContactCommunicationID", "ContactCommunicationID", 0, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("ContactID", "ContactID", 0, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("CommunicationType", "CommunicationType", 150, HorizontalAlignment.Left, False, mCommon.GridColumnType.ComboColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("Communication Data", "CommunicationData", 250, HorizontalAlignment.Left, False, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("Comments", "Comments", 250, HorizontalAlignment.Left, False, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("CommunicationTypeID", "CommunicationTypeID", 0, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
        End With

        With dgvContactCommunication.Columns
            ' Clearing first means a second call replaces the grid's columns instead of appending
            ' a duplicate set.
            .Clear()

            .Add(mCommon.AddDataGridViewColumn("ContactID", "ContactID", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Title", "Title", 60, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Name", "Name", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Designation", "Designation", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Communication Type", "ContactType", 120, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Communication Data", "ContactData", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Preferred Medium", "PreferdMedium", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Active", "bActive", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            .Add(mCommon.AddDataGridViewColumn("Allow to access portal ", "bAllowedAccessToPortal", 50, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

        End With

        ' Every column is passed DataGridViewColumnSortMode.Automatic above; this loop overrides
        ' that, so no grid column can be sorted by clicking its header.
        For Each colStyChange In dgvContactCommunication.Columns
            colStyChange.SortMode = DataGridViewColumnSortMode.NotSortable
        Next

        ' ContactID stays in the grid's column set, so code can still read it by name, but the
        ' user does not see it.
        dgvContactCommunication.Columns("ContactID").Visible = False

    End Sub

    ''' <summary>
    ''' Returns True only after the boxes are refilled. It returns the default False when the
    ''' dataset is missing, the table is empty, no row belongs to miContactID, or a row lacks a
    ''' type; in all those cases the boxes keep whatever they showed before.
    ''' </summary>
    Private Function BindCommunication() As Boolean

        If (mdsContactComunication Is Nothing OrElse mdsContactComunication.Tables(0).Rows.Count <= 0) Then
            Exit Function
        End If

        ' Only rows whose ContactID equals the form's current miContactID are considered for
        ' validation and display.
        Dim rowContactCommunication() As DataRow = mdsContactComunication.Tables(0).Select("ContactID=" & miContactID)

        If rowContactCommunication.Length = 0 Then
            Exit Function
        Else

            Dim drCommunication As DataRow

            If Not mdsContactComunication Is Nothing Then
                If mdsContactComunication.Tables(0).Rows.Count > 0 Then

                    'Check for valid entries For communication Types in list
                    For Each drCommunication In rowContactCommunication

                        ' The validation pass runs over all rows before any box is touched.
                        ' Because of it, the later comparisons on CommunicationTypeID never meet
                        ' DBNull in a live row. The first row without a type stops the method with
                        ' False.
                        If Not drCommunication.RowState = DataRowState.Deleted Then
                            If IsDBNull(drCommunication("CommunicationTypeID")) Then
                                mCommon.MsgBox("Please Enter Communication Type.", MsgBoxStyle.Information, "salestar connect")
                                ' Switches tcCustomer to its fourth tab (index 3) before
                                ' returning, so the user lands there after the message.
                                tcCustomer.SelectedIndex = 3
                                BindCommunication = False
                                Exit Function
                            End If
                        End If

                    Next

                    ' The first box shows type 10 by default. If setting 102 exists and its Value
                    ' converts to True, it shows type 4 instead; for example, with the setting
                    ' True, a row with CommunicationTypeID 4 fills txtComunicationType10 and a
                    ' type-10 row is ignored. SetValuesToCommunicationList repeats this same
                    ' choice when saving.
                    Dim iPreferredMedium As Integer = 10
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=102").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=102")(0)("Value")) Then iPreferredMedium = 4


                    ' Each non-matching row clears the box, and the first matching row fills it
                    ' and ends the loop. When no row matches, the box ends empty, while its font
                    ' and colour keep what an earlier bind set.
                    For Each drCommunication In rowContactCommunication
                        If Not drCommunication.RowState = DataRowState.Deleted Then
                            If drCommunication("CommunicationTypeID") = iPreferredMedium Then
                                Me.txtComunicationType10.Text = drCommunication("CommunicationData") & ""
                                ' A DBNull bNumberDead counts as False, so such a number gets the
                                ' regular style.
                                Dim lsetvaluetxt As Boolean = CBool(IIf((IsDBNull(drCommunication("bNumberDead"))), False, drCommunication("bNumberDead")))
                                ' The font keeps the box's current family and size and differs
                                ' only in style. A dead number is shown struck out.
                                SetNumberFont(txtComunicationType10, lsetvaluetxt)

                                ' A DBNull bPreferenceService counts as False. A True value paints
                                ' the number red; otherwise the box goes back to the system window
                                ' text colour.
                                Dim lPreferenceService As Boolean = CBool(IIf((IsDBNull(drCommunication("bPreferenceService"))), False, drCommunication("bPreferenceService")))
                                If lPreferenceService = True Then
                                    Me.txtComunicationType10.ForeColor = Color.Red
                                Else
                                    Me.txtComunicationType10.ForeColor = SystemColors.WindowText
                                End If
                                Exit For
                            Else
                                Me.txtComunicationType10.Text = ""
                            End If
                        Else
                            Me.txtComunicationType10.Text = ""
                        End If
                    Next


                    ' Same pattern as above for CommunicationTypeID 2, shown in
                    ' txtComunicationType2 with the same dead-number font and colour rules.
                    For Each drCommunication In rowContactCommunication
                        If Not drCommunication.RowState = DataRowState.Deleted Then
                            If drCommunication("CommunicationTypeID") = 2 Then
                                Me.txtComunicationType2.Text = drCommunication("CommunicationData") & ""
                                Dim lsetvaluetxt As Boolean = CBool(IIf((IsDBNull(drCommunication("bNumberDead"))), False, drCommunication("bNumberDead")))
                                SetNumberFont(txtComunicationType2, lsetvaluetxt)

                                Dim lPreferenceService As Boolean = CBool(IIf((IsDBNull(drCommunication("bPreferenceService"))), False, drCommunication("bPreferenceService")))
                                If lPreferenceService = True Then
                                    Me.txtComunicationType2.ForeColor = Color.Red
                                Else
                                    Me.txtComunicationType2.ForeColor = SystemColors.WindowText
                                End If
                                Exit For
                            Else
                                Me.txtComunicationType2.Text = ""
                            End If
                        Else
                            Me.txtComunicationType2.Text = ""
                        End If
                    Next

                    ' Same pattern for CommunicationTypeID 3 in txtComunicationType3.
                    For Each drCommunication In rowContactCommunication
                        If Not drCommunication.RowState = DataRowState.Deleted Then
                            If drCommunication("CommunicationTypeID") = 3 Then
                                Me.txtComunicationType3.Text = drCommunication("CommunicationData") & ""
                                Dim lsetvaluetxt As Boolean = CBool(IIf((IsDBNull(drCommunication("bNumberDead"))), False, drCommunication("bNumberDead")))
                                SetNumberFont(txtComunicationType3, lsetvaluetxt)

                                Dim lPreferenceService As Boolean = CBool(IIf((IsDBNull(drCommunication("bPreferenceService"))), False, drCommunication("bPreferenceService")))
                                If lPreferenceService = True Then
                                    Me.txtComunicationType3.ForeColor = Color.Red
                                Else
                                    Me.txtComunicationType3.ForeColor = SystemColors.WindowText
                                End If
                                Exit For
                            Else
                                Me.txtComunicationType3.Text = ""
                            End If
                        Else
                            Me.txtComunicationType3.Text = ""
                        End If
                    Next

                    ' Type 1 fills txtComunicationType1 with text and colour only; unlike the
                    ' other three boxes, its font style is never changed here.
                    For Each drCommunication In rowContactCommunication
                        If Not drCommunication.RowState = DataRowState.Deleted Then
                            If drCommunication("CommunicationTypeID") = 1 Then
                                Me.txtComunicationType1.Text = drCommunication("CommunicationData") & ""

                                Dim lPreferenceService As Boolean = CBool(IIf((IsDBNull(drCommunication("bPreferenceService"))), False, drCommunication("bPreferenceService")))
                                If lPreferenceService = True Then
                                    Me.txtComunicationType1.ForeColor = Color.Red
                                Else
                                    Me.txtComunicationType1.ForeColor = SystemColors.WindowText
                                End If
                                Exit For
                            Else
                                Me.txtComunicationType1.Text = ""
                            End If
                        Else
                            Me.txtComunicationType1.Text = ""
                        End If
                    Next

                End If

                ' Reached only after all four boxes were processed, which is the one path that
                ' reports success.
                BindCommunication = True

            End If

        End If

    End Function

    ''' <summary>
    ''' Gives the box a struck-out font for a dead number and a regular one otherwise, and
    ''' releases the font it replaces unless that font is the parent's.
    ''' </summary>
    Private Sub SetNumberFont(ByVal txtBox As Control, ByVal bNumberDead As Boolean)
        Dim newStyle As FontStyle = If(bNumberDead, FontStyle.Strikeout, FontStyle.Regular)
        ' Returning early when the style already matches avoids creating and disposing a font on
        ' every rebind. For example, a regular box bound to a live number keeps its existing Font
        ' object.
        If txtBox.Font.Style = newStyle Then Exit Sub
        Dim oldFont As Font = txtBox.Font
        txtBox.Font = New Font(oldFont.FontFamily, oldFont.Size, newStyle)
        ' The replaced font is disposed only when it is a distinct object and the box has a parent
        ' whose font is not that same object. A box that was showing its parent's font therefore
        ' leaves that shared font alive, and a box with no parent never disposes the old font.
        If Not oldFont Is txtBox.Font AndAlso Not txtBox.Parent Is Nothing AndAlso Not oldFont Is txtBox.Parent.Font Then oldFont.Dispose()
    End Sub


    ''' <summary>
    ''' Pushes the four boxes back into mdsContactComunication for the current contact, then
    ''' redisplays them, so it must run before the dataset is read for saving.
    ''' </summary>
    Private Sub SetValuesToCommunicationList()
        ' This runs first because it may give a new contact its ID. When miContactID is 0 it adds
        ' the contact row and adopts that row's ContactID, and the filters and new rows below then
        ' use that ID.
        CreatePrimaryContact()

        If Not mdsContactComunication Is Nothing Then

            ' Each flag starts True and is cleared when an existing row of its type is found. Each
            ' type therefore gets either one update or at most one new row per call, never both.
            Dim blnAddPreferredMobile10, blnAddPrimaryCommunicationType2, blnAddPrimaryCommunicationType3, blnAddPrimaryCommunicationType1 As Boolean

            blnAddPreferredMobile10 = True
            blnAddPrimaryCommunicationType2 = True
            blnAddPrimaryCommunicationType3 = True
            blnAddPrimaryCommunicationType1 = True

            Dim drNewRow, rowContactCommunication As DataRow

            Dim iPreferredMedium As Integer = 10
            ' This must match the choice in BindCommunication; otherwise the box would be saved
            ' under a different type than the one it was loaded from.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=102").Length > 0 AndAlso CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=102")(0)("Value")) Then iPreferredMedium = 4


            If (mdsContactComunication.Tables(0).Rows.Count > 0) Then
                Dim rowDealerCommunication() As DataRow = mdsContactComunication.Tables(0).Select("ContactID=" & miContactID)
                If Not rowDealerCommunication Is Nothing AndAlso rowDealerCommunication.Length > 0 Then
                    ' Only the first live row of the type is updated, and its CommunicationData
                    ' takes the box text even when that text is empty. Blanking a box therefore
                    ' empties the existing row rather than removing it.
                    For Each rowContactCommunication In rowDealerCommunication
                        If Not rowContactCommunication.RowState = DataRowState.Deleted Then
                            If Not IsDBNull(rowContactCommunication("CommunicationTypeID")) Then
                                If rowContactCommunication("CommunicationTypeID") = iPreferredMedium Then
                                    rowContactCommunication("CommunicationData") = Trim(txtComunicationType10.Text)
                                    blnAddPreferredMobile10 = False
                                    Exit For
                                End If

                            End If
                        End If
                    Next
                    For Each rowContactCommunication In rowDealerCommunication
                        If Not rowContactCommunication.RowState = DataRowState.Deleted Then
                            If Not IsDBNull(rowContactCommunication("CommunicationTypeID")) Then
                                If rowContactCommunication("CommunicationTypeID") = 2 Then
                                    rowContactCommunication("CommunicationData") = Trim(txtComunicationType2.Text)
                                    blnAddPrimaryCommunicationType2 = False
                                    Exit For
                                End If

                            End If
                        End If
                    Next
                    For Each rowContactCommunication In rowDealerCommunication
                        If Not rowContactCommunication.RowState = DataRowState.Deleted Then
                            If Not IsDBNull(rowContactCommunication("CommunicationTypeID")) Then
                                If rowContactCommunication("CommunicationTypeID") = 3 Then
                                    rowContactCommunication("CommunicationData") = Trim(txtComunicationType3.Text)
                                    blnAddPrimaryCommunicationType3 = False
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                    For Each rowContactCommunication In rowDealerCommunication
                        If Not rowContactCommunication.RowState = DataRowState.Deleted Then
                            If Not IsDBNull(rowContactCommunication("CommunicationTypeID")) Then
                                If rowContactCommunication("CommunicationTypeID") = 1 Then
                                    rowContactCommunication("CommunicationData") = Trim(txtComunicationType1.Text)
                                    blnAddPrimaryCommunicationType1 = False
                                    Exit For
                                End If
                            End If
                        End If
                    Next

                End If

            End If

            ' A new row is made only when no existing row of the type was found and the trimmed
            ' box text is not empty. The non-short-circuit And evaluates both sides, which has no
            ' side effects here.
            If blnAddPreferredMobile10 = True And Trim(txtComunicationType10.Text) <> "" Then
                drNewRow = mdsContactComunication.Tables(0).NewRow
                ' Each added row takes the counter's current value as its ContactCommunicationID,
                ' and the counter then drops by one. For example, starting at -1, adding rows for
                ' types 10 and 2 gives IDs -1 and -2 and leaves the counter at -3, so rows added
                ' by later calls do not clash.
                drNewRow("ContactCommunicationID") = intPrimaryContactCommunicationCount
                intPrimaryContactCommunicationCount = intPrimaryContactCommunicationCount - 1
                drNewRow("ContactID") = miContactID
                drNewRow("CommunicationTypeID") = iPreferredMedium
                drNewRow("CommunicationData") = Trim(txtComunicationType10.Text)
                drNewRow("CommunicationType") = Trim(lblComunicationType1.Text)
                mdsContactComunication.Tables(0).Rows.Add(drNewRow)
            End If

            If blnAddPrimaryCommunicationType2 = True And Trim(txtComunicationType2.Text) <> "" Then
                drNewRow = mdsContactComunication.Tables(0).NewRow
                drNewRow("ContactCommunicationID") = intPrimaryContactCommunicationCount
                intPrimaryContactCommunicationCount = intPrimaryContactCommunicationCount - 1
                drNewRow("ContactID") = miContactID
                drNewRow("CommunicationTypeID") = 2
                drNewRow("CommunicationData") = Trim(txtComunicationType2.Text)
                drNewRow("CommunicationType") = Trim(lblComunicationType2.Text)
                mdsContactComunication.Tables(0).Rows.Add(drNewRow)
            End If

            If blnAddPrimaryCommunicationType3 = True And Trim(txtComunicationType3.Text) <> "" Then
                drNewRow = mdsContactComunication.Tables(0).NewRow
                drNewRow("ContactCommunicationID") = intPrimaryContactCommunicationCount
                intPrimaryContactCommunicationCount = intPrimaryContactCommunicationCount - 1
                drNewRow("ContactID") = miContactID
                drNewRow("CommunicationTypeID") = 3
                drNewRow("CommunicationData") = Trim(txtComunicationType3.Text)
                drNewRow("CommunicationType") = Trim(lblComunicationType3.Text)
                mdsContactComunication.Tables(0).Rows.Add(drNewRow)
            End If

            If blnAddPrimaryCommunicationType1 = True And Trim(txtComunicationType1.Text) <> "" Then
                drNewRow = mdsContactComunication.Tables(0).NewRow
                drNewRow("ContactCommunicationID") = intPrimaryContactCommunicationCount
                intPrimaryContactCommunicationCount = intPrimaryContactCommunicationCount - 1
                drNewRow("ContactID") = miContactID
                drNewRow("CommunicationTypeID") = 1
                drNewRow("CommunicationData") = Trim(txtComunicationType1.Text)
                drNewRow("CommunicationType") = Trim(lblComunicationType1.Text)
                mdsContactComunication.Tables(0).Rows.Add(drNewRow)
            End If

        End If

        ' The boxes are reloaded from the updated table and BindCommunication's result is ignored.
        ' If some row lacks a type, the user sees its message here and the boxes are not
        ' refreshed.
        BindCommunication()
        BindContactCommunication()

    End Sub

    ''' <summary>
    ''' Finds or creates the contact row for miContactID and stamps it from the name and title
    ''' controls as an active primary contact.
    ''' </summary>
    Private Sub CreatePrimaryContact()
        Try
            If Not mdsContact Is Nothing Then
                Dim rowPrimaryContact As DataRow
                ' The fresh detached row is the fallback when no existing row has miContactID as
                ' its ContactID.
                rowPrimaryContact = mdsContact.Tables(0).NewRow
                Dim drContact As DataRow
                For Each drContact In mdsContact.Tables(0).Rows
                    ' The first row whose ContactID equals miContactID replaces the fallback, so
                    ' an existing contact is edited in place.
                    If drContact("ContactID") = miContactID Then
                        rowPrimaryContact = drContact ' update the row contact instead of creating new one
                        Exit For
                    End If
                Next
                Dim infoRowArray() As DataRow
                infoRowArray = mdsContact.Tables(0).Select("bPrimaryContact=True")

                ' The next counter ID is assigned only to a new row, and only when no row in the
                ' table is flagged as primary.
                If infoRowArray.Length = 0 AndAlso rowPrimaryContact.RowState = DataRowState.Detached Then
                    ' For example, with intContactCount at -1 and no primary row in the table, the
                    ' new row gets ContactID -1 and the counter moves to -2.
                    rowPrimaryContact("ContactID") = intContactCount
                    intContactCount = intContactCount - 1
                End If

                rowPrimaryContact("ObjectTypeID") = 2

                rowPrimaryContact("DisplayName") = Trim(txtFirstName.Text) & " " & Trim(txtLastName.Text)
                ' With nothing selected in cmbTitle, TitleID is stored as 0.
                rowPrimaryContact("TitleID") = IIf(IsNothing(cmbTitle.SelectedValue), 0, cmbTitle.SelectedValue)
                rowPrimaryContact("FirstName") = Trim(txtFirstName.Text)
                rowPrimaryContact("LastName") = Trim(txtLastName.Text)
                rowPrimaryContact("bActive") = True
                rowPrimaryContact("bPrimaryContact") = True
                rowPrimaryContact("DisplayName") = Trim(txtFirstName.Text) & " " & Trim(txtLastName.Text)

                ' The row is added only for a contact that had no ID yet. miContactID then takes
                ' the row's ContactID, which links the communication rows created afterwards to
                ' this contact.
                If miContactID = 0 Then
                    mdsContact.Tables(0).Rows.Add(rowPrimaryContact)
                    miContactID = rowPrimaryContact("ContactID")
                End If

            Else
                Exit Sub
            End If

        Catch ex As Exception
            ' Any exception in the update is shown as a critical message and not rethrown.
            ' SetValuesToCommunicationList therefore goes on to its communication updates after a
            ' failure here.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub

End Class
