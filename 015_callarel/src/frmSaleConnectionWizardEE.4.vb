' Fills a connection form's upgrade-type combo and keeps the existing network phone number in step
' with a dictionary held by an owning frmRetailNew form, keyed by connection ID.
' SetExistingNetworkPhoneNumber reads a cached number into UcCustomerPanel2 when a connection is
' edited. GetExistingPhoneNumberList writes ExistingPhoneNoForSession back into that dictionary,
' or builds a new one. LoadUpgradeTypes binds the dealer's network list to cmbUpgradeType with a
' placeholder row. Option Compare Text makes string comparisons in this file case-insensitive.
Option Compare Text

Imports callarel.mCommon
Imports Calritro.View.Common

Partial Public Class frmSaleConnectionWizardEE
    Inherits callarel.frmBase

    Private Sub SetExistingNetworkPhoneNumber()
        Try

            ' This only runs when an existing connection is edited for a customer with a non-zero
            ' ID; otherwise the panel is left as it is.
            If bIsEditConnection = True AndAlso iCustomerID <> 0 Then
                If TypeOf Me.CalritroOwner Is frmRetailNew Then
                    ' Customer details are bound first, and the cached number and
                    ' existing-customer flag are then set on the panel.
                    UcCustomerPanel2.BindCustomerDetails()
                    Dim ListOfPhoneNumbers As Dictionary(Of Integer, String) = CType(CalritroOwner, frmRetailNew).NetworkExistingNumbers
                    If Not ListOfPhoneNumbers Is Nothing AndAlso ListOfPhoneNumbers.Count > 0 Then
                        ''check for new searched Customer existingphoneNo against the already cached phone no in frmRetail 
                        If ListOfPhoneNumbers.ContainsKey(iConnectionID) Then
                            ' A blank or whitespace-only cached entry is skipped, so the panel
                            ' keeps whatever binding gave it.
                            If ListOfPhoneNumbers(iConnectionID).Trim <> "" Then
                                UcCustomerPanel2.ExistingPhoneNumber = ListOfPhoneNumbers(iConnectionID).Trim
                                UcCustomerPanel2.IsExistingCustomer = True
                            End If
                        End If
                    End If
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when the owner is not frmRetailNew, or when the owner has no entries and the
    ''' session number is blank.
    ''' </summary>
    Private Function GetExistingPhoneNumberList() As Dictionary(Of Integer, String)
        Try
            If TypeOf Me.CalritroOwner Is frmRetailNew Then
                GetExistingPhoneNumberList = CType(CalritroOwner, frmRetailNew).NetworkExistingNumbers
                If Not GetExistingPhoneNumberList Is Nothing AndAlso GetExistingPhoneNumberList.Count > 0 Then
                    If GetExistingPhoneNumberList.ContainsKey(iConnectionID) Then
                        ' For example, with iConnectionID 5 and a list holding key 5, a non-blank
                        ' session number replaces that value and a blank one removes key 5.
                        If ExistingPhoneNoForSession.Trim <> "" Then
                            ''EDIT CASE
                            GetExistingPhoneNumberList(iConnectionID) = ExistingPhoneNoForSession
                        Else
                            ''Upgrade case
                            GetExistingPhoneNumberList.Remove(iConnectionID)
                        End If
                    ElseIf ExistingPhoneNoForSession.Trim <> "" Then
                        ' The number is stored untrimmed here, while the new-list branch below
                        ' stores it trimmed.
                        GetExistingPhoneNumberList.Add(iConnectionID, ExistingPhoneNoForSession)
                    End If
                Else
                    If ExistingPhoneNoForSession.Trim <> "" Then
                        ' When the owner's list is Nothing or empty, a fresh one-entry dictionary
                        ' is returned; it is not assigned back to the owner here.
                        Dim NewList As New Dictionary(Of Integer, String)
                        NewList.Add(iConnectionID, ExistingPhoneNoForSession.Trim)
                        GetExistingPhoneNumberList = NewList
                    Else
                        Return Nothing
                    End If
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Sub LoadUpgradeTypes()
        ' When editing with the combo already bound, nothing is reloaded, so the current selection
        ' is kept.
        If bIsEditConnection = True AndAlso cmbUpgradeType.DataSource IsNot Nothing Then
        Else
            ' A placeholder row with NetworkID 0 is added to the fetched table so the combo can
            ' offer "<<Select>>".
            Dim ds As DataSet = oWS.GetNetworkList(cSession.DealerCode, EE_NETWORK_ID)
            Dim dr As DataRow = ds.Tables("tblNetwork").NewRow
            dr.Item("NetworkID") = 0
            dr.Item("Name") = "<<Select>>"
            dr.Item("UpgradeMigrateType") = "<<Select>>"
            ds.Tables("tblNetwork").Rows.Add(dr)
            ' AcceptChanges marks the placeholder row as unchanged, so the table holds no pending
            ' additions.
            ds.Tables("tblNetwork").AcceptChanges()

            ' New connections show the Name column, and other types show UpgradeMigrateType; both
            ' use NetworkID as the value.
            If tConnectionType = ConnectionTypes.NEW_ Then
                If cmbUpgradeType.DataSource Is Nothing Then
                    cmbUpgradeType.DataSource = ds.Tables("tblNetwork")
                    cmbUpgradeType.DisplayMember = "Name"
                    cmbUpgradeType.ValueMember = "NetworkID"
                Else
                    ' The DataSource is cleared before the fresh table is bound.
                    cmbUpgradeType.DataSource = Nothing
                    cmbUpgradeType.DataSource = ds.Tables("tblNetwork")
                    cmbUpgradeType.DisplayMember = "Name"
                    cmbUpgradeType.ValueMember = "NetworkID"
                End If
                cmbUpgradeType.Visible = True
                lblUpgradeType.Visible = True
            Else
                If cmbUpgradeType.DataSource Is Nothing Then
                    cmbUpgradeType.DataSource = ds.Tables("tblNetwork")
                    cmbUpgradeType.DisplayMember = "UpgradeMigrateType"
                    cmbUpgradeType.ValueMember = "NetworkID"
                Else
                    cmbUpgradeType.DataSource = Nothing
                    cmbUpgradeType.DataSource = ds.Tables("tblNetwork")
                    cmbUpgradeType.DisplayMember = "UpgradeMigrateType"
                    cmbUpgradeType.ValueMember = "NetworkID"
                End If
                cmbUpgradeType.Visible = True
                lblUpgradeType.Visible = True
            End If

            ' The label text is set only outside edit mode, and My_Number leaves it unchanged.
            If bIsEditConnection = False Then
                Select Case tConnectionType
                    Case ConnectionTypes.MIGRATION_
                        lblUpgradeType.Text = "Migration Type :"
                    Case ConnectionTypes.NEW_
                        lblUpgradeType.Text = "Existing Network :"
                    Case ConnectionTypes.UPGRADE_
                        lblUpgradeType.Text = "Upgrade Type :"
                    Case ConnectionTypes.My_Number

                End Select
            End If

            ' Value 0 selects the placeholder row.
            cmbUpgradeType.SelectedValue = 0
        End If
    End Sub
End Class
