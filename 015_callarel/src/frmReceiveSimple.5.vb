' Checks the trackable numbers typed into the grid before an item is received, and adds the
' received item once they pass. ValidateInput walks the rows of mdtTrackableInfo in order. For
' each row it checks for blanks, checks the characters with ValidateInputText, and checks the
' length limits. It can also check the purchase order and looks for duplicates in Table1 of
' mdsReceivedProducts. It then sends every number in one web-service call. Each failure is
' reported through MsgBox, SetGridError and SelectErrorRow. bHasRights is shared with
' ValidateRights, which can also set it on the owner form. AddNewTrackableItem writes the numbers
' into a new Table1 row and then calls ReceiveTrackableItem.
Option Compare Text

Imports callarel.LabelPrinting.BarTender
Imports Microsoft.Office.Interop
Imports Microsoft
Imports system.Data.OleDb
Imports System.Windows
Imports System.Runtime.InteropServices
Imports System.Math
Imports Calritro.View.Common

Partial Public Class frmReceiveSimple
    Inherits frmBase

    ''' <summary>
    ''' Returns True only when every trackable row passes and the combined server status allows the
    ''' numbers. The first failing row stops the loop and returns False. Any exception shows its
    ''' message and also returns False.
    ''' </summary>
    Private Function ValidateInput() As Boolean

        ' Collects "|FormatID:Number" pairs for every row, so the server is asked once after the
        ' loop instead of once per row.
        Dim sTrackNum As String = ""
        Dim slStyle As String
        Dim drRow As DataRow
        Dim iFormatID As Integer
        Dim sFormatID As String
        Dim sTrackableNumber As String
        ' Every row's Table1 filter, joined with OR, so the Case Else branch can look for matching
        ' deleted rows.
        Dim sSearchCriteria As String = ""
        Dim sSearchCriteriaPO As String = ""
        Dim sImportedFromPO As String
        Dim sBlockAddingTrackableNumber As String
        Dim Slogan As String

        Try
            For Each drRow In mdtTrackableInfo.Rows
                ' A number that is missing or only whitespace stops validation at this row.
                If IsDBNull(drRow("TrackableFormatNumber")) Or drRow("TrackableFormatNumber").ToString.Trim() = "" Then
                    mCommon.MsgBox("Please enter trackable details.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                    SetGridError("Please enter trackable details.")
                    SelectErrorRow(drRow("TrackableFormatID"))
                    Return False
                End If
                ' When no format row matches, the type and length checks are skipped and the row
                ' goes straight on to the purchase-order and duplicate checks.
                Dim drFormat() As DataRow = mdtTrackableFormatAll.Select("TrackableFormatID=" & drRow("TrackableFormatID"))
                If drFormat.Length > 0 Then
                    ' Maps DataTypeID 1, 2 and 3 to the word placed into the messages below.
                    Select Case drFormat(0)("DataTypeID")
                        Case 1
                            slStyle = "characters"
                        Case 2
                            slStyle = "numbers"
                        Case 3
                            slStyle = "characters/numbers"
                    End Select
                    Slogan = "Please enter [DataType] for [TrackableFormatName]."
                    ' ValidateInputText accepts any DataTypeID other than 1–3, so only these three
                    ' types can fail here.
                    If Not ValidateInputText(drRow("TrackableFormatNumber"), CInt(drFormat(0)("DataTypeID"))) Then
                        If drFormat(0)("DataTypeID") = 1 Then
                            Slogan = Replace(Slogan, "[DataType]", slStyle, , , CompareMethod.Text).Replace("[TrackableFormatName]", CStr(drRow("TrackableFormatName")))
                            mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                            SetGridError(Slogan)
                        ElseIf drFormat(0)("DataTypeID") = 2 Then
                            Slogan = Replace(Slogan, "[DataType]", slStyle, , , CompareMethod.Text).Replace("[TrackableFormatName]", CStr(drRow("TrackableFormatName")))
                            mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                            SetGridError(Slogan)
                        ElseIf drFormat(0)("DataTypeID") = 3 Then
                            Slogan = Replace(Slogan, "[DataType]", slStyle, , , CompareMethod.Text).Replace("[TrackableFormatName]", CStr(drRow("TrackableFormatName")))
                            mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                            SetGridError(Slogan)
                        End If
                        SelectErrorRow(drRow("TrackableFormatID"))
                        Return False
                    End If
                    Slogan = "Please enter minimum of [MinLength] [DataType] for [TrackableFormatName]."
                    ' A MinLength of 0 means no minimum. For example, MinLength 5 and "1234"
                    ' (length 4) gives "Please enter minimum of 5 numbers for ..." when DataTypeID
                    ' is 2.
                    If (drRow("TrackableFormatNumber").ToString.Length < drFormat(0)("MinLength")) And (drFormat(0)("MinLength") <> 0) Then
                        Slogan = Replace(Slogan, "[MinLength]", CStr(drFormat(0)("MinLength")), , , CompareMethod.Text).Replace("[DataType]", slStyle).Replace("[TrackableFormatName]", CStr(drRow("TrackableFormatName")))
                        mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                        SetGridError(Slogan)
                        SelectErrorRow(drRow("TrackableFormatID"))
                        Return False
                    End If
                    Slogan = "Please enter maximum of [MaxLength] [DataType] for [TrackableFormatName]."
                    ' A MaxLength of 0 means no maximum. For example, MaxLength 10 and an
                    ' 11-character number fails here.
                    If (drRow("TrackableFormatNumber").ToString.Length > drFormat(0)("MaxLength")) And (drFormat(0)("MaxLength") <> 0) Then
                        Slogan = Replace(Slogan, "[MaxLength]", CStr(drFormat(0)("MaxLength")), , , CompareMethod.Text).Replace("[DataType]", slStyle).Replace("[TrackableFormatName]", CStr(drRow("TrackableFormatName")))
                        mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                        SetGridError(Slogan)
                        SelectErrorRow(drRow("TrackableFormatID"))
                        Return False
                    End If
                End If
                sFormatID = drRow("TrackableFormatID").ToString
                iFormatID = Convert.ToInt32(sFormatID)
                sTrackableNumber = CStr(IIf(IsDBNull(drRow("TrackableFormatNumber")), "", drRow("TrackableFormatNumber").ToString))


                ' With no purchase-order DataSet the number is treated as not imported. Otherwise
                ' bImportedfromASN is read from the first PurchaseOrder row, and DBNull counts as
                ' "False".
                If IsDBNull(mdsPurchaseOrder) Or mdsPurchaseOrder Is Nothing Then
                    sImportedFromPO = "False"
                Else
                    sImportedFromPO = CStr(IIf(IsDBNull(mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0)("bImportedfromASN")), "False", mdsPurchaseOrder.Tables("PurchaseOrder").Select()(0)("bImportedfromASN").ToString))
                End If

                ' A DBNull setting value, or a missing setting 1046, counts as "False".
                If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046").Length > 0 Then
                    sBlockAddingTrackableNumber = CStr(IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0)("Value")), "False", cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1046")(0)("Value").ToString))
                Else
                    sBlockAddingTrackableNumber = "False"
                End If


                ' Convert.ToBoolean accepts only "True"/"False" text, ignoring case. Any other
                ' setting value throws, and the outer Catch returns False.
                If Convert.ToBoolean(sBlockAddingTrackableNumber) Then
                    If Convert.ToBoolean(sImportedFromPO) Then
                        Dim blnTrackableNumberExists As Boolean
                        ' Membership in the purchase order is checked only when setting 1046 is on
                        ' and the purchase order was imported.
                        blnTrackableNumberExists = SearchPurchaseOrderItemNumber(0, iFormatID, sTrackableNumber)
                        If Not blnTrackableNumberExists Then
                            ' A user holding right 1229 may accept a number that is not in the
                            ' purchase order. Answering No clears the cell and fails validation.
                            If frmUserRightsValidate.VerifyUserRight(1229, 2, cSession.LogedInEmployeeID, True) Then
                                Dim response As System.Windows.Forms.DialogResult
                                response = MessageBox.Show("Trackable number does not exist in Purchase Order. Do you want to continue?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                                If response = System.Windows.Forms.DialogResult.No Then
                                    drRow("TrackableFormatNumber") = ""
                                    Return False
                                End If
                            Else
                                Dim response As System.Windows.Forms.DialogResult
                                ' Without the right, the number is cleared and validation fails
                                ' when the message box returns OK.
                                response = mCommon.MsgBox("Trackable number does not exist in Purchase Order.", MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
                                If response = System.Windows.Forms.DialogResult.OK Then
                                    drRow("TrackableFormatNumber") = ""
                                    Return False

                                End If
                            End If
                        End If
                    End If
                End If

                Slogan = "[TrackableFormatName], you entered already exists."

                sSearchCriteriaPO = ""
                ' Table1 has one column per TrackableFormatID, filled by AddNewTrackableItem.
                ' Apostrophes are doubled for DataTable filter syntax. For example, ID 12 and
                ' number O'Neil give [12] = 'O''Neil'.
                sSearchCriteriaPO = "[" & drRow("TrackableFormatID") & "]" & " = '" & Replace(drRow("TrackableFormatNumber").ToString, "'", "''") & "'"


                ' A match means this number is already among the rows received in this form.
                If mdsReceivedProducts.Tables("Table1").Select(sSearchCriteriaPO).Length > 0 Then
                    Dim rowselect As DataRow
                    rowselect = mdsReceivedProducts.Tables("Table1").Select(sSearchCriteriaPO)(0)
                    ' A matched row with ItemStatusID 7 is checked again with the server on its
                    ' own pair. It counts as a duplicate unless the server returns -1 or -3. Any
                    ' other status is a duplicate straight away.
                    If rowselect("ItemStatusID") = 7 Then
                        Dim irsp As Integer
                        irsp = CInt(oWS.TrackableNumberValidationForGRN(CStr(drRow("TrackableFormatID") & ":" & drRow("TrackableFormatNumber")), cSession.DealerCode))
                        If irsp <> -1 AndAlso irsp <> -3 Then
                            Slogan = Replace(Slogan, "[TrackableFormatName]", CStr(drRow("TrackableFormatName")), , , CompareMethod.Text)
                            mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                            SetGridError(Slogan)
                            SelectErrorRow(drRow("TrackableFormatID"))
                            Return False
                        End If
                    Else
                        Slogan = Replace(Slogan, "[TrackableFormatName]", CStr(drRow("TrackableFormatName")), , , CompareMethod.Text)
                        mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                        SetGridError(Slogan)
                        SelectErrorRow(drRow("TrackableFormatID"))
                        Return False
                    End If
                End If

                ' For example, rows with IDs 3 and 5 build "|3:ABC|5:123". The leading bar is
                ' removed after the loop.
                sTrackNum = sTrackNum & "|" & drRow("TrackableFormatID") & ":" & drRow("TrackableFormatNumber")
                If Trim(sSearchCriteria) = "" Then
                    sSearchCriteria = sSearchCriteriaPO
                Else
                    If Trim(sSearchCriteriaPO) <> "" Then
                        sSearchCriteria = sSearchCriteria & " OR " & sSearchCriteriaPO
                    End If
                End If
            Next

            ' Nothing is sent when the table had no rows. In that case validation passes.
            If Not sTrackNum.Length = 0 Then
                'remove first "|" from string
                sTrackNum = sTrackNum.Remove(0, 1)
                ' The whole joined string is validated in one call, and the result code decides
                ' what follows. Codes -1 and -7 pass without any prompt.
                Dim iStatus As Integer = CInt(oWS.TrackableNumberValidationForGRN(sTrackNum, cSession.DealerCode))
                Select Case iStatus
                    Case -1
                    Case -3  'SOLD
                        ' When rights are not yet granted, a Yes still has to pass ValidateRights.
                        ' When rights were already granted, only the confirmation is asked, and No
                        ' fails.
                        If Not bHasRights Then
                            If (System.Windows.Forms.DialogResult.Yes = MessageBox.Show("Trackable number that you have entered already exists in the system, and its status is set as ""Sold""." + vbCrLf + "Do you want to receive this as a second generation trackable item?", "calritro connect", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Exclamation)) Then
                                If Not ValidateRights() Then
                                    Return False
                                End If
                            Else
                                Return False
                            End If
                        ElseIf System.Windows.Forms.DialogResult.No = MessageBox.Show("Trackable number that you have entered already exists in the system, and its status is set as ""Sold""." + vbCrLf + "Do you want to receive this as a second generation trackable item?", "calritro connect", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Exclamation) Then
                            Return False
                        End If
                    Case -14  'WRITTEN OFF
                        ' Same flow as the Sold case, for the written-off status.
                        If Not bHasRights Then
                            If (System.Windows.Forms.DialogResult.Yes = MessageBox.Show("Trackable number that you have entered already exists in the system, and its status is set as ""Write off""." + vbCrLf + "Do you want to receive this as a second generation trackable item?", "calritro connect", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Exclamation)) Then
                                If Not ValidateRights() Then
                                    Return False
                                End If
                            Else
                                Return False
                            End If
                        ElseIf System.Windows.Forms.DialogResult.No = MessageBox.Show("Trackable number that you have entered already exists in the system, and its status is set as ""Write off""." + vbCrLf + "Do you want to receive this as a second generation trackable item?", "calritro connect", Windows.Forms.MessageBoxButtons.YesNo, Windows.Forms.MessageBoxIcon.Exclamation) Then
                            Return False
                        End If
                    Case -7  'ITEM NOT FOUND
                    ' Any other code is treated as the TrackableFormatID of a number that already
                    ' exists. The entry passes only if a deleted Table1 row matches one of the row
                    ' filters, meaning a removed row is being entered again.
                    Case Else
                        ' DataViewRowState.Deleted shows only rows deleted since the last
                        ' AcceptChanges on Table1.
                        Dim dvTempReceived As New DataView(mdsReceivedProducts.Tables("Table1"), sSearchCriteria, "", DataViewRowState.Deleted)
                        If dvTempReceived.Count > 0 Then
                            'Let it pass
                        Else
                            Dim strName As String
                            ' iStatus is used as a TrackableFormatID. If no row in
                            ' mdtTrackableInfo has that ID, Select(...)(0) throws and the outer
                            ' Catch shows the error and returns False.
                            strName = CStr(mdtTrackableInfo.Select("TrackableFormatID=" + CStr(iStatus))(0)("TrackableFormatName"))
                            Slogan = Replace(Slogan, "[TrackableFormatName]", strName, , , CompareMethod.Text)
                            mCommon.MsgBox(Slogan, MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                            SetGridError(Slogan)
                            ' Selects the grid row whose format ID equals the returned code.
                            SelectErrorRow(iStatus)
                            Return False
                        End If
                End Select
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
            Return False
        End Try

    End Function
    ''' <summary>
    ''' Grants receive rights when function 1063 is in the employee menu. Otherwise it asks
    ''' VerifyUserRight for right 1063. On success it sets bHasRights here and on a frmGRN or
    ''' frmReceiveAdvance owner. An exception shows its message and returns the Boolean default,
    ''' False.
    ''' </summary>
    Private Function ValidateRights() As Boolean
        Try
            ' A menu entry for function 1063 grants the right without a prompt.
            Dim drFunction() As DataRow = dsEmployeeMenu.Tables(0).Select("FunctionID=" + CStr(1063))
            If drFunction.Length <= 0 Then
                If Not frmUserRightsValidate.VerifyUserRight(1063, 2, cSession.LogedInEmployeeID, True) Then
                    MessageBox.Show("User doesn’t have rights to receive this item.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    bHasRights = False
                    Return False
                End If
                bHasRights = True
                If TypeOf CalritroOwner Is frmGRN Then
                    'Check whether the user is using GRN functionality.
                    CType(CalritroOwner, frmGRN).bHasRights = True
                ElseIf TypeOf CalritroOwner Is frmReceiveAdvance Then
                    'Check whether the user is using Advance Receiving functionality.
                    CType(CalritroOwner, frmReceiveAdvance).bHasRights = True
                End If
                Return True
            Else
                bHasRights = True
                Return True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' A SelectedIndex of -1 means no location is chosen. An exception shows its message and
    ''' returns False.
    ''' </summary>
    Private Function ValidateLocation() As Boolean
        Try
            If cmbLocation.SelectedIndex <= -1 Then
                MessageBox.Show("Please select a location to receive.", "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Information)
                Return False
            End If
            Return True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function
    ''' <summary>
    ''' Checks every character against the type: 1 letters, 2 digits, 3 letters or digits. Any other
    ''' type ID accepts everything. For example, "AB12" fails type 1 at '1', fails type 2 at 'A',
    ''' and passes type 3. The Char tests are Unicode-aware, so accented letters also count as
    ''' letters. The Catch falls through and returns False.
    ''' </summary>
    Private Function ValidateInputText(ByVal sText As String, ByVal iDataTypeID As Integer) As Boolean
        Try
            If iDataTypeID = 1 Then
                For Each ch As Char In sText.ToCharArray
                    If Not Char.IsLetter(ch) Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 2 Then
                For Each ch As Char In sText.ToCharArray
                    If Not Char.IsDigit(ch) Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 3 Then
                For Each ch As Char In sText.ToCharArray
                    If Not Char.IsLetterOrDigit(ch) Then
                        Return False
                    End If
                Next
            End If
            Return True
        Catch ex As Exception
            'do nothing
        End Try
    End Function
    ''' <summary>
    ''' Moves the focus to the "Value" cell of the row whose TrackableFormatID matches. The binding
    ''' source's Find gives the grid row index. If the ID is not found, Find returns -1, and
    ''' Rows(-1) throws into the Catch below.
    ''' </summary>
    Private Sub SelectErrorRow(ByVal TrackableItemID As Integer)
        Try
            Dim iColIndex As Integer = dgvTrackableInfo.Columns.IndexOf(dgvTrackableInfo.Columns("Value"))
            ' The flag is set before the selection changes, so code reacting to the grid's
            ' selection events already sees it as True.
            bInvalidString = True
            ' Clearing the current cell first lets the single target cell become the selection.
            dgvTrackableInfo.CurrentCell = Nothing
            dgvTrackableInfo.Select()
            dgvTrackableInfo.Rows(mbsTrackableInfo.Find("TrackableFormatID", TrackableItemID)).Cells(iColIndex).Selected = True
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Shows the message in red on the error panel and plays the system exclamation sound. Callers
    ''' pair it with a MsgBox and SelectErrorRow.
    ''' </summary>
    Private Sub SetGridError(ByVal strError As String)
        Try
            lblErrorMsg.ForeColor = System.Drawing.Color.Red
            lblErrorMsg.Text = strError
            pnlTrackableError.Visible = True
            System.Media.SystemSounds.Exclamation.Play()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Builds one Table1 row for product miProductID from its tblProductList row. If the product
    ''' has no such row, indexing (0) throws and the Catch shows the error.
    ''' </summary>
    Private Function AddNewTrackableItem()
        Try
            Dim cmGrid As CurrencyManager
            Dim drvPrevious As DataRowView
            Dim drReceived As DataRow
            Dim drRow As DataRow
            Dim drProduct As DataRow

            cmGrid = Me.BindingContext(dgvTrackableInfo.DataSource)
            drvPrevious = cmGrid.Current

            'Create a row for dsReceivedProducts
            drReceived = Me.mdsReceivedProducts.Tables("Table1").NewRow

            drProduct = Me.mdsReceivedProducts.Tables("tblProductList").Select("ProductID=" + CStr(miProductID))(0)
            drReceived("PODetailID") = drProduct("PurchaseOrderDetailID")
            ' A reserved purchase order receives items as status 2 "Reserved". Otherwise items are
            ' received as status 1 "In Stock".
            If Me.POReserved Then
                drReceived("ItemStatusID") = 2
                drReceived("ItemStatusName") = "Reserved"
            Else
                drReceived("ItemStatusID") = 1
                drReceived("ItemStatusName") = "In Stock"

            End If
            drReceived("TempID") = Me.NewTempID - 1

            For Each drRow In Me.mdtTrackableInfo.Rows
                ' Each number goes into the column named by its format ID. These are the same
                ' columns that ValidateInput's duplicate filter searches.
                drReceived(CStr(drRow("TrackableFormatID"))) = drRow("TrackableFormatNumber")
            Next
            drReceived("BatchNumber") = Me.txtBatchNumber.Text.Trim
            ' The row is added before ReceiveTrackableItem runs, so that call already sees the new
            ' item in Table1.
            Me.mdsReceivedProducts.Tables("Table1").Rows.Add(drReceived)

            'Receives the trackable item
            Me.ReceiveTrackableItem()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Error)
        End Try
    End Function

End Class
