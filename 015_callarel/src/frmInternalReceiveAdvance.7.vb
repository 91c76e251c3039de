' Part of a receiving form: it moves through the product grid, colours its rows, builds the
' product filter, locks editing once the receipt is complete and formats trackable-item details as
' text. Receive, reject and undo actions, and the over-receive flag, are forwarded to whichever
' owner form opened this one, either frmGRNInternal or frmInternalReceiveSimple. The methods share
' state through the binding source mbsProducts, miProductID, mstrBarcode, the received-products
' data set and the trackable format table. Each method catches its own exceptions and shows a
' message box, so a failed function returns its type's default value. With Option Compare Text,
' the string comparisons below ignore case.
Option Compare Text

Partial Public Class frmInternalReceiveAdvance
    Inherits frmBase

#Region " Declarations "

#End Region

    ''' <summary>
    ''' Returns -1 at or before the first row; otherwise moves one row back, e.g. Position 3 selects
    ''' grid row 2 and sets Position to 2, then stores that row's ProductID in miProductID and
    ''' refreshes the more-info panel before returning the ID.
    ''' </summary>
    Public Function SelectPreviousRowOfProductGrid() As Integer
        Try
            'set to previous row on grid - do not skip any rows inc groups
            If mbsProducts.Position <= 0 Then Return -1
            dgvProductDetails.Rows(mbsProducts.Position - 1).Selected = True
            mbsProducts.Position = mbsProducts.Position - 1
            Dim cm As CurrencyManager
            cm = CType(BindingContext.Item(dgvProductDetails.DataSource), CurrencyManager)
            Dim drv As DataRowView = (CType(mbsProducts.Current, DataRowView))
            ' CInt throws if ProductID is DBNull; the catch then shows the error and the function
            ' returns 0, not -1.
            miProductID = CInt(drv("ProductID"))
            FillProductMoreInfo()

            Return miProductID
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Forwards to the owner form's check; if the owner is neither known form type, no Return runs
    ''' and the result is False.
    ''' </summary>
    Public Function CheckLocationStatusByProductID(ByVal iProductID As Integer) As Boolean
        Try



            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return CType(CalritroOwner, frmGRNInternal).CheckLocationStatusByProductID(iProductID)

            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return CType(CalritroOwner, frmInternalReceiveSimple).CheckLocationStatusByProductID(iProductID)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Receiving is done entirely by the owner form; this form only passes the quantity, price,
    ''' location and product through and returns the owner's result, or False for an unknown owner
    ''' or an error.
    ''' </summary>
    Public Function ReceiveNonTrackableItem(ByVal iReceivedQTY As Integer, ByVal dProductPrice As Decimal, ByVal iLocationID As Integer, ByVal iProductID As Integer) As Boolean
        Try


            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return CType(CalritroOwner, frmGRNInternal).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return CType(CalritroOwner, frmInternalReceiveSimple).ReceiveNonTrackableItem(iReceivedQTY, dProductPrice, iLocationID, iProductID)
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' bIsOverReceived is passed through unchanged, so the owner decides how an over-receive
    ''' rejection differs from a normal one.
    ''' </summary>
    Public Function RejectNonTrackableItem(ByVal iRejectedQTY As Integer, ByVal iProductID As Integer, Optional ByVal bIsOverReceived As Boolean = False) As Boolean
        Try


            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return CType(CalritroOwner, frmGRNInternal).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return CType(CalritroOwner, frmInternalReceiveSimple).RejectNonTrackableItem(iRejectedQTY, iProductID, bIsOverReceived)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Reverses a receive through the owner form; returns False when the owner type matches neither
    ''' branch.
    ''' </summary>
    Public Function UndoReceiveNonTrackableItem(ByVal iUndoReceiveQTY As Integer, ByVal iProductID As Integer) As Boolean
        Try


            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return CType(CalritroOwner, frmGRNInternal).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return CType(CalritroOwner, frmInternalReceiveSimple).UndoReceiveNonTrackableItem(iUndoReceiveQTY, iProductID)
            End If



        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Colours every grid row by one of three states: red-style for products not on the PO,
    ''' complete when nothing is outstanding, incomplete otherwise.
    ''' </summary>
    Private Sub ColourGridRows()
        Try
            If dgvProductDetails.Rows.Count <= 0 Then Exit Sub
            For Each r As DataGridViewRow In dgvProductDetails.Rows
                ' The bNotInPO test comes first, so a row not on the PO is never shown as
                ' complete, whatever its outstanding quantity.
                If dgvProductDetails("bNotInPO", r.Index).Value = 1 Then 'red  row is not in PO
                    r.DefaultCellStyle.BackColor = RowColorNew
                Else
                    ' An over-received row, e.g. QtyOutstanding of -2, counts as complete just
                    ' like 0.
                    If dgvProductDetails("QtyOutstanding", r.Index).Value <= 0 Then
                        'green means qty outstanding is <=0 so nothing more to receive
                        r.DefaultCellStyle.BackColor = RowColorComplete
                    Else
                        'yellow as none of the conditions are satisfied we cant set to complete
                        r.DefaultCellStyle.BackColor = RowColorInComplete
                    End If
                End If
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' frmGRNInternal exposes the flag as a field while frmInternalReceiveSimple wraps it in a
    ''' getter; any other owner gives 0.
    ''' </summary>
    Public Function GetOverReceivesToReturnPoolFlag() As Integer
        Try
            If TypeOf CalritroOwner Is frmGRNInternal Then
                Return CType(CalritroOwner, frmGRNInternal).iOverReceivesToReturnPool
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                Return CType(CalritroOwner, frmInternalReceiveSimple).GetOverReceivesToReturnPoolFlag()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Mirror of the getter: writes the field on frmGRNInternal or calls the setter on the simple
    ''' form, and does nothing for other owners.
    ''' </summary>
    Public Sub SetOverReceivesToReturnPoolFlag(ByVal iValue As Integer)
        Try
            If TypeOf CalritroOwner Is frmGRNInternal Then
                CType(CalritroOwner, frmGRNInternal).iOverReceivesToReturnPool = iValue
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                CType(CalritroOwner, frmInternalReceiveSimple).SetOverReceivesToReturnPoolFlag(iValue)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Forwards to the owner's SetQtysEffectedNow; for other owners this is a no-op.
    ''' </summary>
    Public Sub SetQtysEffectedNow()
        Try
            If TypeOf CalritroOwner Is frmGRNInternal Then
                CType(CalritroOwner, frmGRNInternal).SetQtysEffectedNow()
            ElseIf TypeOf CalritroOwner Is frmInternalReceiveSimple Then
                CType(CalritroOwner, frmInternalReceiveSimple).SetQtysEffectedNow()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub ApplyFilter()
        Try
            Dim strFilter As String = ""
            ' When the filter panel is exactly 50 high, only the product code is used: the search
            ' runs with an empty filter and the category, department and outstanding criteria are
            ' ignored.
            If pnlFilterContainer.Height = 50 Then
                If Not Len(txtProductCode.Text) = 0 Then
                    mstrBarcode = txtProductCode.Text.Trim
                    SearchProduct(strFilter)
                End If
                Exit Sub
            End If
            ' A selected value of 0 means all, written as "<> 0" so the filter always starts with
            ' a clause that later parts can join with AND; rows whose ID is 0 are then excluded.
            If cmbProductCategory.SelectedValue = 0 Then
                strFilter = "ProductCategoryID <> 0 "
            Else
                strFilter = "ProductCategoryID = " & cmbProductCategory.SelectedValue
            End If
            If cmbDepartment.SelectedValue = 0 Then
                strFilter &= " AND DepartmentID <> 0 "
            Else
                strFilter &= " AND DepartmentID = " & cmbDepartment.SelectedValue
            End If
            ' Example: category 3, department 0 and outstanding ticked give "ProductCategoryID = 3
            ' AND DepartmentID <> 0  AND QTYOutStanding > 0".
            If chkOutstandingOnly.Checked = True Then
                strFilter &= " AND QTYOutStanding > 0"
            End If
            ' A typed product code sends the filter through SearchProduct along with the trimmed
            ' code; otherwise the filter alone goes to FilterProductLine.
            If Not Len(txtProductCode.Text) = 0 Then
                mstrBarcode = txtProductCode.Text.Trim
                SearchProduct(strFilter)
            Else
                FilterProductLine(strFilter)
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Only a frmGRNInternal owner whose complete flag is set locks the three panels; nothing here
    ''' unlocks them again.
    ''' </summary>
    Private Sub CheckCompleteStatus()
        Try
            If TypeOf CalritroOwner Is frmGRNInternal Then
                If (CType(CalritroOwner, frmGRNInternal).bCurrentCompleteFlag = True) Then
                    EnableControls(Panel3, False)
                    EnableControls(Panel4, False)
                    EnableControls(pnlMoreDetails, False)
                End If


            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Walks a container's child controls, recursing into Panels and TabPages. Unnamed text boxes
    ''' and combo boxes are left alone, and of the check boxes only chkSelectAll is changed. Grids
    ''' become read-only rather than disabled, and a GroupBox is disabled as a whole, which also
    ''' disables everything inside it. Labels and other control types are untouched.
    ''' </summary>
    Private Sub EnableControls(ByRef OwnerCTRL As Control, ByVal bValue As Boolean)
        For Each CTRL As Control In OwnerCTRL.Controls
            ' Get all the Control Data

            If TypeOf CTRL Is TextBox Then
                Dim TXT As String = CType(CTRL, TextBox).Name
                If TXT = "" Then
                Else
                    CType(CTRL, TextBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is ComboBox Then
                Dim CTM As String = CType(CTRL, ComboBox).Name
                If CTM = "" Then
                Else
                    CType(CTRL, ComboBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is CheckedListBox Then
                CType(CTRL, CheckedListBox).Enabled = bValue
            ElseIf TypeOf CTRL Is CheckBox Then
                Dim CHK As String = CType(CTRL, CheckBox).Name
                If CHK = "chkSelectAll" Then
                    CType(CTRL, CheckBox).Enabled = bValue
                End If
            ElseIf TypeOf CTRL Is Button Then

                CType(CTRL, Button).Enabled = bValue
            ElseIf TypeOf CTRL Is DataGridView Then

                CType(CTRL, DataGridView).ReadOnly = Not bValue
            ElseIf TypeOf CTRL Is GroupBox Then

                CType(CTRL, GroupBox).Enabled = bValue
            ElseIf TypeOf CTRL Is Panel Or TypeOf CTRL Is TabPage Then
                EnableControls(CTRL, bValue)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Builds a readable list of trackable-format values for the given items; strTrackableItemIDs
    ''' goes into an IN filter, so it must be a comma-separated list of IDs.
    ''' </summary>
    Private Function CreateItemTrakcbleDetails(ByVal strTrackableItemIDs As String) As String
        Try
            Dim mdrItemTrackableDetails As DataRow() = mdsReceivedProducts.Tables("Table1").Select("TrackableItemID IN ( " + strTrackableItemIDs + ")")
            ' Holds up to 21 format IDs; a 22nd numeric column makes SetValue throw, and the catch
            ' makes the function return Nothing.
            Dim iAryFormatIDs(20) As Integer
            Dim iAryFormatCnt As Integer = 0
            Dim iTmpID As Integer = 0
            Dim strAll As String
            If mdrItemTrackableDetails.Length > 0 Then
                ' Columns of Table1 whose names parse as integers are treated as trackable format
                ' IDs, e.g. a column named "5" is format 5.
                For i1 As Integer = 0 To mdsReceivedProducts.Tables("Table1").Columns.Count - 1 'get how many formats there are used for these trackable items
                    If Integer.TryParse(mdsReceivedProducts.Tables("Table1").Columns(i1).ColumnName, iTmpID) Then 'IF CAN BE CONVERTED TO NUMERIC THEN IT IS A TRACKABLE FORMAT ID
                        iAryFormatIDs.SetValue(iTmpID, iAryFormatCnt)
                        iAryFormatCnt += 1
                    End If
                Next

                For i1 As Integer = 0 To mdrItemTrackableDetails.Length - 1 ' loop over the trackable items
                    ' Every item starts on a new line and each value is added as " Name : value".
                    ' Two items with formats 5 and 7 give vbNewLine & " F5 : A1 F7 : B2" &
                    ' vbNewLine & " F5 : A3", where F5 and F7 are the format names.
                    strAll &= vbNewLine
                    For i2 As Integer = 0 To iAryFormatIDs.Length - 1  ' loop over the trackbale formats
                        ' Zero entries are the unused slots of the array and are skipped.
                        If iAryFormatIDs(i2) <> 0 Then
                            ' Indexing (0) throws if the format ID has no row in the format table,
                            ' which ends the whole call through the catch.
                            Dim strFormatName As String = mdtTrackableFormatAll.Select("TrackableFormatID=" & iAryFormatIDs(i2))(0)("Name")
                            ' DBNull and empty values are skipped, so an item with no values adds
                            ' only its newline.
                            If Not IsDBNull(mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString)) Then
                                If Not mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString).ToString = "" Then
                                    If strAll = "" Then
                                        strAll = strFormatName & " : " & mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString)
                                    Else
                                        strAll &= " " & strFormatName & " : " & mdrItemTrackableDetails(i1)(iAryFormatIDs(i2).ToString)
                                    End If
                                End If
                            End If
                        End If
                    Next
                Next
                Return strAll
            End If
            ' Returns an empty string when no rows match the IDs.
            Return ""
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

End Class
