' Option Compare Text makes the string comparisons below case-insensitive. The code checks and
' summarises the connection rows of a sale, which are held in form-level DataTables.
' ValidateConenction reads the header node above the current tree node (mnNode.Parent) to find a
' connection row and its definition row. It then checks the phone number, reference, alternative
' reference and port/PAC data in that order, and when a check fails it selects the matching
' sibling node in tvMap. PacNumberStatus and SaleConnectionStatus count the current rows of
' dtConnection to give an overall status, and every method reports exceptions in a message box and
' returns a fallback value.
Option Compare Text
Imports System.Math
Imports Calritro.Reports
Partial Public Class frmB2BConnecting
    Inherits callarel.frmBase


    ''' <summary>
    ''' Returns True when the connection under the selected header node passes every check. The
    ''' first failing check shows a message, selects the related sibling node and returns False.
    ''' </summary>
    Private Function ValidateConenction() As Boolean

        Try
            Dim nConnectionDefintionID As Integer = 0
            Dim nConnectionID As Integer = 0
            Dim drTariffBasePlan As DataRow = Nothing
            ' Both IDs come from the parent node's HeaderNodeInfo, so mnNode must sit directly
            ' under a header node. Otherwise the cast throws, and the Catch below returns False.
            nConnectionDefintionID = CType(mnNode.Parent.Tag, HeaderNodeInfo).ConnectionDefinitionID
            nConnectionID = CType(mnNode.Parent.Tag, HeaderNodeInfo).ConnectionID
            ' Indexing (0) throws when no definition row matches. The exception is caught and the
            ' function returns False.
            drTariffBasePlan = dtConnectionDefinition.Select("ConnectionDefinitionID=" & nConnectionDefintionID)(0)

            ' CurrentRows leaves deleted rows out, so a deleted connection is treated as not
            ' found.
            Dim drConnection() As DataRow = dtConnection.Select("ConnectionID =" & nConnectionID, Nothing, DataViewRowState.CurrentRows)
            Dim drBaseTariffConnection As Object = drConnection(0)
            ' Only definitions not flagged as non-mobile require a phone number. Appending ""
            ' turns a DBNull field into an empty string before Trim.
            If Not drTariffBasePlan("bNonMobileConnection") Then
                If CType(drBaseTariffConnection("PhoneNumber") & "", String).Trim = "" Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                    Dim nListNode As TreeNode
                    ' Every sibling is scanned, so if several nodes have type 2, the last one
                    ' stays selected.
                    For Each nListNode In mnNode.Parent.Nodes()
                        Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                        If cNodeInfo.NodeTypeID = 2 Then
                            tvMap.SelectedNode = nListNode
                        End If

                    Next
                    Return False
                End If
            End If
            If CType(drTariffBasePlan("bConnectionRefFormatMandatory"), Boolean) Then
                If CType(drBaseTariffConnection("Reference") & "", String) = "" Then
                    ' bCompleteWithoutRefValidated is shared by the reference and
                    ' alternative-reference checks. Once a permitted override sets it to True,
                    ' neither missing-reference prompt appears again while the flag stays set.
                    If Not bCompleteWithoutRefValidated Then
                        If MessageBox.Show(mCommon.GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            'Validate Right
                            If Not frmUserRightsValidate.VerifyUserRight(1056, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True) Then

                                Dim nListNode As TreeNode
                                For Each nListNode In mnNode.Parent.Nodes()
                                    Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                                    ' A failed rights check moves the user to the node of type 8
                                    ' so the reference can be entered.
                                    If cNodeInfo.NodeTypeID = 8 Then
                                        tvMap.SelectedNode = nListNode
                                    End If

                                Next
                                Return False
                            Else
                                bCompleteWithoutRefValidated = True
                            End If
                        Else
                            ' Answering No to the override prompt also leads to the type 8 node
                            ' and fails validation.
                            Dim nListNode As TreeNode
                            For Each nListNode In mnNode.Parent.Nodes()
                                Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                                If cNodeInfo.NodeTypeID = 8 Then
                                    tvMap.SelectedNode = nListNode
                                End If

                            Next
                            Return False
                        End If

                    End If
                End If
            End If

            ' This check works the same way as the reference check above but uses the alternative
            ' reference and node type 9. If the first override already set the flag, it is
            ' skipped.
            If CType(drTariffBasePlan("bAlternateRefFormatMandatory"), Boolean) Then
                If CType(drBaseTariffConnection("AlternativeReference") & "", String) = "" Then
                    If Not bCompleteWithoutRefValidated Then
                        If MessageBox.Show(mCommon.GetResourceString("frmSaleConnections_UpgradeRef_B2B_msg"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                            'Validate Right
                            If Not frmUserRightsValidate.VerifyUserRight(1056, 2, Calritro.View.Common.cSession.LogedInEmployeeID, True) Then

                                Dim nListNode As TreeNode
                                For Each nListNode In mnNode.Parent.Nodes()
                                    Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                                    If cNodeInfo.NodeTypeID = 9 Then
                                        tvMap.SelectedNode = nListNode
                                    End If

                                Next
                                Return False
                            Else
                                bCompleteWithoutRefValidated = True
                            End If
                        Else
                            Dim nListNode As TreeNode
                            For Each nListNode In mnNode.Parent.Nodes()
                                Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                                If cNodeInfo.NodeTypeID = 9 Then
                                    tvMap.SelectedNode = nListNode
                                End If

                            Next
                            Return False
                        End If

                    End If
                End If
            End If

            ' With no number to port, no PAC data is needed, and validation succeeds here.
            If drBaseTariffConnection("ExistingPhoneNumberForPort") & "" = "" Then
                Return True
            ElseIf drBaseTariffConnection("PACNumber") & "" = "" Then
                ' Answering Yes accepts a ported number that has no PAC number. Answering No leads
                ' to the node of type 4.
                If mCommon.MsgBox(mCommon.GetResourceString("PacNumberNotAvailable_msg") & vbNewLine & Calritro.View.Common.mCommon.TranslateText("Do you want to select the record to connect?", ""), MsgBoxStyle.Information + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else
                    Dim nListNode As TreeNode
                    For Each nListNode In mnNode.Parent.Nodes()
                        Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                        If cNodeInfo.NodeTypeID = 4 Then
                            tvMap.SelectedNode = nListNode
                        End If

                    Next
                    Return False
                End If
            ElseIf Not IsDBNull(drBaseTariffConnection("PACExpiryDate")) AndAlso drBaseTariffConnection("PACExpiryDate") < Now.Date Then
                If mCommon.MsgBox(mCommon.GetResourceString("PacNumberExpaired_msg") & vbNewLine & Calritro.View.Common.mCommon.TranslateText("Do you want to select the record to connect?", ""), MsgBoxStyle.Information + MsgBoxStyle.YesNo, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Return True
                Else

                    Dim nListNode As TreeNode
                    For Each nListNode In mnNode.Parent.Nodes()
                        Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                        If cNodeInfo.NodeTypeID = 4 Then
                            tvMap.SelectedNode = nListNode
                        End If

                    Next
                    Return False
                End If

            Else
                ' This is reached when a port number and a PAC number are present and the PAC has
                ' not expired.
                Return True

            End If

        Catch ex As Exception
            ' Any failure, such as a missing row or a bad cast, is shown to the user and blocks
            ' validation.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False

        End Try


    End Function

    ''' <summary>
    ''' Returns the ProductClassID of the product on the first sibling node of type 5. If there is
    ''' no such node, the loop ends without a Return, so the Integer default 0 comes back. On an
    ''' exception the result is -1.
    ''' </summary>
    Private Function TariffProductClassID() As Integer


        Try
            Dim nListNode As TreeNode
            For Each nListNode In mnNode.Parent.Nodes()
                Dim cNodeInfo As ChildNodeInfo = nListNode.Tag
                If cNodeInfo.NodeTypeID = 5 Then
                    Return CType(dtProduct.Select(" ProductID = " & CType(nListNode.Tag, ChildNodeInfo).ProductID)(0).Item("ProductClassID"), Integer)
                End If

            Next

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return -1
        End Try
    End Function

    ''' <summary>
    ''' Only rows with status 1 or 2 that carry a port number are counted. For example, with three
    ''' such rows, three lacking a valid PAC give NotCompleted, three valid give Completed, and one
    ''' valid with two invalid gives PartiallyCompleted.
    ''' </summary>
    Private Function PacNumberStatus() As mCommon.SaleOrderCommonStatus

        Try
            If dtConnection Is Nothing Then
                Return mCommon.SaleOrderCommonStatus.NotApplicable
            ElseIf dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                Return mCommon.SaleOrderCommonStatus.NotApplicable

            End If
            ' With no rows to port, PAC status does not apply, even when other connections exist.
            Dim Connectioncount As Integer = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>''", Nothing, DataViewRowState.CurrentRows).Length
            If Connectioncount = 0 Then
                Return mCommon.SaleOrderCommonStatus.NotApplicable
            End If
            ' isnull maps a null expiry to 01/01/1800, which the filter excludes, so only an empty
            ' PACNumber or a set, past expiry marks a row not completed. Today's date is inserted
            ' as text using its default string form.
            Dim nNotCompleted As Integer = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>'' and  (isnull(PACNumber,'') ='' or (isnull(PACExpiryDate,'01/01/1800')<>'01/01/1800' and isnull(PACExpiryDate,'01/01/1800')<'" & Now.Date & "' ))", Nothing, DataViewRowState.CurrentRows).Length
            If Connectioncount = nNotCompleted Then
                Return mCommon.SaleOrderCommonStatus.NotCompleted
            Else
                ' This filter is the reverse of the one above, so together the two counts cover
                ' every counted row.
                Dim nCompleted As Integer = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>'' and  isnull(PACNumber,'') <>'' and (isnull(PACExpiryDate,'01/01/1800')='01/01/1800' or isnull(PACExpiryDate,'01/01/1800')>='" & Now.Date & "' )", Nothing, DataViewRowState.CurrentRows).Length
                If Connectioncount = nCompleted Then
                    Return mCommon.SaleOrderCommonStatus.Completed
                Else
                    Return mCommon.SaleOrderCommonStatus.PartiallyCompleted

                End If
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            ' An error is reported and treated as NotCompleted, not NotApplicable.
            Return mCommon.SaleOrderCommonStatus.NotCompleted
        End Try
    End Function

    ''' <summary>
    ''' Classifies all current connection rows by status ID. If every row is 1 or 2, the result is
    ''' NotCompleted; if every row is 3 or 4, it is Completed. For example, four rows with status
    ''' IDs 1, 1, 3 and 3 give PartiallyCompleted, and any other status ID also prevents Completed.
    ''' </summary>
    Private Function SaleConnectionStatus() As mCommon.SaleOrderCommonStatus
        Try
            Dim nTotalConnection As Integer
            Dim nConnection As Integer

            ' A missing table, or one whose rows are all deleted, gives NotApplicable before any
            ' counting.
            If dtConnection Is Nothing Then
                Return mCommon.SaleOrderCommonStatus.NotApplicable
            ElseIf dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then
                Return mCommon.SaleOrderCommonStatus.NotApplicable

            End If
            nTotalConnection = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            ' Each count uses CurrentRows, the same row set as nTotalConnection, so the equality
            ' tests compare like with like.
            nConnection = dtConnection.Select("ConnectionStatusID =" & 1 & " or ConnectionStatusID =" & 2, Nothing, DataViewRowState.CurrentRows).Length
            If nTotalConnection = nConnection Then
                Return mCommon.SaleOrderCommonStatus.NotCompleted
            Else
                nConnection = dtConnection.Select("ConnectionStatusID =" & 3 & " or ConnectionStatusID =" & 4, Nothing, DataViewRowState.CurrentRows).Length
                If nTotalConnection = nConnection Then
                    Return mCommon.SaleOrderCommonStatus.Completed
                Else
                    Return mCommon.SaleOrderCommonStatus.PartiallyCompleted
                End If
            End If


        Catch ex As Exception
            ' As in PacNumberStatus, an exception is shown and reported as NotCompleted.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return mCommon.SaleOrderCommonStatus.NotCompleted
        End Try

    End Function

End Class
