' Copies the lead contact's communication entries from the form's text boxes and check boxes into
' the first table of mdsLeadContactComunication, ready for whatever later saves that data set. The
' one method first walks the table once per communication type ID, updating the first live row of
' that type and clearing a local flag that records the type is already present. It then adds a new
' row for each type whose flag is still set and whose text box holds non-blank text. Which set of
' controls feeds a type depends on cboCustomerType.SelectedValue: the value 2 selects the controls
' ending in Cor, any other value the plain ones. Types 7 and 9 read the Cor controls for every
' customer type.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmLeads
    Inherits callarel.frmBase

#Region "Declarations"

#End Region

#Region " Methods "

    ''' <summary>
    ''' Must run after mdsLeadContactComunication has been loaded and miContactID set, because every
    ''' added row takes miContactID as its LeadContactID. The update passes must all finish before
    ''' the insert section, since the flags they clear decide which inserts happen.
    ''' </summary>
    Public Sub SetValuesToLeadCommunicationList()

        ' Any exception is shown to the user and not rethrown, so the caller carries on with a
        ' table that may have been only partly updated.
        Try
            ' Each flag starts True, meaning no live row of its type has been found yet. A True
            ' flag together with non-blank text later adds a new row. The Cor in the names is not
            ' tied to the corporate branch, because the plain-customer inserts test the same
            ' flags.
            Dim bTxtCommunicationType1Cor As Boolean = True
            Dim bTxtCommunicationType2Cor As Boolean = True
            Dim bTxtCommunicationType3Cor As Boolean = True
            Dim bTxtFaxCor As Boolean = True
            Dim bTxtCommunicationType7Cor As Boolean = True
            Dim bTxtCommunicationType9Cor As Boolean = True
            Dim bTxtFax18Cor As Boolean = True
            Dim bTxtCommunicationType10Cor As Boolean = True
            ' Without a data set or with an empty table, all flags stay True, so every non-blank
            ' field becomes a new row.
            If Not mdsLeadContactComunication Is Nothing Then
                If mdsLeadContactComunication.Tables(0).Rows.Count > 0 Then

                    ' Each of the passes below scans the whole table for one type ID and stops at
                    ' the first live match. A second live row of the same type is never touched.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        ' Fields of a Deleted row cannot be read, so such rows are skipped. A type
                        ' whose only row is deleted keeps its flag True and gets a fresh row if
                        ' its text is non-blank.
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                ' Rows with a null type ID are skipped above, so this comparison
                                ' only sees rows that carry a type.
                                If lRow("CommunicationTypeID") = 1 Then
                                    ' Customer type 2 takes the corporate controls, and any other
                                    ' value takes the plain ones. Both sets write to the same row,
                                    ' so only one set's input is stored per type.
                                    If cboCustomerType.SelectedValue = 2 Then
                                        ' Trim drops surrounding spaces, so " 555 " is stored as
                                        ' "555". A text box that has been cleared writes an empty
                                        ' string into the existing row instead of removing it.
                                        lRow("CommunicationData") = Trim(txtComunicationType1Cor.Text)
                                        ' The check box is stored as the integer 1 when checked
                                        ' and 0 when not.
                                        lRow("bPreferenceService") = IIf(chkPS1Cor.Checked = True, 1, 0)
                                    Else
                                        lRow("CommunicationData") = Trim(txtComunicationType1.Text)
                                        lRow("bPreferenceService") = IIf(chkPS1.Checked = True, 1, 0)
                                    End If
                                    ' The current employee is stamped on every matched row,
                                    ' whether or not its data actually differs from what was
                                    ' loaded.
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    bTxtCommunicationType1Cor = False
                                    Exit For
                                End If

                            End If

                        End If
                    Next

                    ' Type 2 follows the same pattern as type 1, with the second pair of text box
                    ' and check box.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 2 Then
                                    If cboCustomerType.SelectedValue = 2 Then
                                        lRow("CommunicationData") = Trim(txtComunicationType2Cor.Text)
                                        lRow("bPreferenceService") = IIf(chkPS2Cor.Checked = True, 1, 0)
                                    Else
                                        lRow("CommunicationData") = Trim(txtComunicationType2.Text)
                                        lRow("bPreferenceService") = IIf(chkPS2.Checked = True, 1, 0)
                                    End If
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    bTxtCommunicationType2Cor = False
                                    Exit For
                                End If

                            End If

                        End If
                    Next
                    ' Type 3 follows the same pattern, with the third pair of controls.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 3 Then
                                    If cboCustomerType.SelectedValue = 2 Then
                                        lRow("CommunicationData") = Trim(txtComunicationType3Cor.Text)
                                        lRow("bPreferenceService") = IIf(chkPS3Cor.Checked = True, 1, 0)
                                    Else
                                        lRow("CommunicationData") = Trim(txtComunicationType3.Text)
                                        lRow("bPreferenceService") = IIf(chkPS3.Checked = True, 1, 0)
                                    End If
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    bTxtCommunicationType3Cor = False
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                    ' Type 4 has input controls only for non-corporate customers. For a corporate
                    ' customer, a type 4 row keeps its data and only has its employee stamp
                    ' refreshed.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 4 Then
                                    ' This branch is left empty, so for customer type 2 the row's
                                    ' CommunicationData and bPreferenceService stay as they were
                                    ' loaded.
                                    If cboCustomerType.SelectedValue = 2 Then
                                    Else
                                        lRow("CommunicationData") = Trim(txtFax.Text)
                                        lRow("bPreferenceService") = IIf(chkFaxFPS.Checked = True, 1, 0)
                                        ' bTxtFaxCor is shared with the type 8 pass below. A live
                                        ' row of type 4 clears it only for a plain customer, and
                                        ' one of type 8 only for a corporate one, so each blocks
                                        ' just the insert of its own type.
                                        bTxtFaxCor = False
                                    End If
                                    ' This stamp runs for both customer types, even when the
                                    ' branch above changed nothing.
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    Exit For
                                End If
                            End If

                        End If
                    Next
                    ' Type 8 is the corporate counterpart of type 4. For example, for a plain
                    ' customer whose table holds only a type 8 row, this pass stamps that row but
                    ' leaves bTxtFaxCor True. A non-blank txtFax then adds a type 4 row.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 8 Then
                                    If cboCustomerType.SelectedValue = 2 Then
                                        lRow("CommunicationData") = Trim(txtFaxCor.Text)
                                        lRow("bPreferenceService") = IIf(chkFaxFPSCor.Checked = True, 1, 0)
                                        bTxtFaxCor = False
                                    End If
                                    ' For non-corporate customers a type 8 row receives only this
                                    ' stamp, and its data is left unchanged.
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                    ' Type 18 has only corporate controls. For other customer types, a matched row
                    ' just gets the stamp below.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 18 Then
                                    If cboCustomerType.SelectedValue = 2 Then
                                        lRow("CommunicationData") = Trim(txtFax18Cor.Text)
                                        lRow("bPreferenceService") = IIf(chkFax18FPSCor.Checked = True, 1, 0)
                                    End If
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    ' This flag is cleared for any customer type. That only
                                    ' matters for corporate customers, because type 18 is inserted
                                    ' only in the corporate branch.
                                    bTxtFax18Cor = False
                                    Exit For
                                End If
                            End If

                        End If
                    Next
                    ' Type 10 is handled like type 18: its data is written only for customer type
                    ' 2, while the stamp and the flag apply for every customer type.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 10 Then
                                    If cboCustomerType.SelectedValue = 2 Then
                                        lRow("CommunicationData") = Trim(txtComunicationType10Cor.Text)
                                        lRow("bPreferenceService") = IIf(chkPS10Cor.Checked = True, 1, 0)
                                    End If
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    bTxtCommunicationType10Cor = False
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                    ' Type 7 is written from its Cor controls whatever the customer type, because
                    ' there is no customer-type test here.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 7 Then
                                    lRow("CommunicationData") = Trim(txtComunicationType7Cor.Text)
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    lRow("bPreferenceService") = IIf(chkPS7Cor.Checked = True, 1, 0)
                                    bTxtCommunicationType7Cor = False
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                    ' Type 9 likewise always uses its Cor controls, and it is also inserted
                    ' outside the customer-type branches.
                    For Each lRow As DataRow In mdsLeadContactComunication.Tables(0).Rows
                        If lRow.RowState <> DataRowState.Deleted Then
                            If Not IsDBNull(lRow("CommunicationTypeID")) Then
                                If lRow("CommunicationTypeID") = 9 Then
                                    lRow("CommunicationData") = Trim(txtComunicationType9Cor.Text)
                                    lRow("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                                    lRow("bPreferenceService") = IIf(chkPS9Cor.Checked = True, 1, 0)
                                    bTxtCommunicationType9Cor = False
                                    Exit For
                                End If
                            End If

                        End If
                    Next

                End If
            End If

            '----------------------------------------------------------------------------------
            '   If New comunication types were added
            '----------------------------------------------------------------------------------
            If cboCustomerType.SelectedValue = 2 Then
                ' For example, with customer type 2, a live type 1 row and txtComunicationType1Cor
                ' set to "abc", the flag is False and nothing is added here. With no such row, a
                ' new type 1 row holding "abc" is added. Text made only of spaces trims to empty
                ' and adds nothing.
                If bTxtCommunicationType1Cor And Trim(txtComunicationType1Cor.Text) <> "" Then
                    Dim dRow As DataRow
                    ' NewRow gives a row with the table's columns that is not yet part of the
                    ' table. Columns not assigned below keep their defaults.
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    ' The new row is linked to the contact currently loaded in the form through
                    ' miContactID.
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 1
                    dRow("CommunicationData") = Trim(txtComunicationType1Cor.Text)
                    dRow("bPreferenceService") = IIf(chkPS1Cor.Checked = True, 1, 0)
                    ' New rows get InsertedEmployeeID set but not UpdatedEmployeeID. The update
                    ' passes above set only UpdatedEmployeeID.
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    ' Adding the row gives it the Added state. Rows added here are not revisited
                    ' by the passes above, which have already run.
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)

                End If

                If bTxtCommunicationType2Cor And Trim(txtComunicationType2Cor.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 2
                    dRow("CommunicationData") = Trim(txtComunicationType2Cor.Text)
                    dRow("bPreferenceService") = IIf(chkPS2Cor.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If

                If bTxtCommunicationType3Cor And Trim(txtComunicationType3Cor.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 3
                    dRow("CommunicationData") = Trim(txtComunicationType3Cor.Text)
                    dRow("bPreferenceService") = IIf(chkPS3Cor.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If

                ' The type 8 insert relies on bTxtFaxCor, which only the type 8 pass clears for
                ' corporate customers. A type 4 row therefore does not block it.
                If bTxtFaxCor And Trim(txtFaxCor.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 8
                    dRow("CommunicationData") = Trim(txtFaxCor.Text)
                    dRow("bPreferenceService") = IIf(chkFaxFPSCor.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If

                ' Type 18 is added from its own corporate text box, guarded by the flag from its
                ' pass.
                If bTxtFax18Cor And Trim(txtFax18Cor.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 18
                    dRow("CommunicationData") = Trim(txtFax18Cor.Text)
                    dRow("bPreferenceService") = IIf(chkFax18FPSCor.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If
                ' Type 10 is added from its corporate text box, guarded by the flag from its pass.
                If bTxtCommunicationType10Cor And Trim(txtComunicationType10Cor.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 10
                    dRow("CommunicationData") = Trim(txtComunicationType10Cor.Text)
                    dRow("bPreferenceService") = IIf(chkPS10Cor.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If
            Else
                ' The plain-customer inserts test the same flags as the corporate branch, but read
                ' the controls without the Cor ending.
                If bTxtCommunicationType1Cor And Trim(txtComunicationType1.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 1
                    dRow("CommunicationData") = Trim(txtComunicationType1.Text)
                    dRow("bPreferenceService") = IIf(chkPS1.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If

                If bTxtCommunicationType2Cor And Trim(txtComunicationType2.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 2
                    dRow("CommunicationData") = Trim(txtComunicationType2.Text)
                    dRow("bPreferenceService") = IIf(chkPS2.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If

                If bTxtCommunicationType3Cor And Trim(txtComunicationType3.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 3
                    dRow("CommunicationData") = Trim(txtComunicationType3.Text)
                    dRow("bPreferenceService") = IIf(chkPS3.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If

                ' Type 4 is added from txtFax. Here bTxtFaxCor is False only if the type 4 pass
                ' found a live row while the customer was not type 2.
                If bTxtFaxCor And Trim(txtFax.Text) <> "" Then
                    Dim dRow As DataRow
                    dRow = mdsLeadContactComunication.Tables(0).NewRow
                    dRow("LeadContactID") = miContactID
                    dRow("CommunicationTypeID") = 4
                    dRow("CommunicationData") = Trim(txtFax.Text)
                    dRow("bPreferenceService") = IIf(chkFaxFPS.Checked = True, 1, 0)
                    dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                    mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
                End If
            End If
            ' Types 7 and 9 are checked after either branch, so they can be added for every
            ' customer type.
            If bTxtCommunicationType7Cor And Trim(txtComunicationType7Cor.Text) <> "" Then
                Dim dRow As DataRow
                dRow = mdsLeadContactComunication.Tables(0).NewRow
                dRow("LeadContactID") = miContactID
                dRow("CommunicationTypeID") = 7
                dRow("CommunicationData") = Trim(txtComunicationType7Cor.Text)
                dRow("bPreferenceService") = IIf(chkPS7Cor.Checked = True, 1, 0)
                dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
            End If
            ' Type 9 mirrors type 7, with its own flag and Cor controls.
            If bTxtCommunicationType9Cor And Trim(txtComunicationType9Cor.Text) <> "" Then
                Dim dRow As DataRow
                dRow = mdsLeadContactComunication.Tables(0).NewRow
                dRow("LeadContactID") = miContactID
                dRow("CommunicationTypeID") = 9
                dRow("CommunicationData") = Trim(txtComunicationType9Cor.Text)
                dRow("bPreferenceService") = IIf(chkPS9Cor.Checked = True, 1, 0)
                dRow("InsertedEmployeeID") = cSession.LogedInEmployeeID
                mdsLeadContactComunication.Tables(0).Rows.Add(dRow)
            End If

        Catch ex As Exception
            ' The exception text is shown in a critical message box, and the method then returns
            ' normally.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

End Class
