' Partial form class for receiving a dealer return. The caller sets the IDs, delivery product rows
' and the manager flag through properties before the form loads. The Load handler then prepares
' lookups and session data, reads the channel tax rule, and opens a receive at once when the
' manager flag is set. Grid handlers keep the detail rows of dsDealerReturnReceive consistent:
' validation rejects bad quantity and fee text, end-edit clamps received quantities and reconciles
' restocking fees between the two currencies, and a location change rebuilds that row's container
' list. Each event handler catches its own exceptions and shows them in a message box.
Option Compare Text
Option Explicit On
Option Strict Off

Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon

Partial Public Class frmDealerReturnReceiveNew
    Inherits callarel.frmBase

    ''' <summary>
    ''' Write-only because only the Load handler reads bFromManager, so it has effect only if set
    ''' before the form is shown.
    ''' </summary>
    Public WriteOnly Property FromManager() As Boolean
        Set(ByVal value As Boolean)
            bFromManager = value
        End Set
    End Property
    Public Property DealerReturnID() As Integer
        Get
            DealerReturnID = iDealerReturnID
        End Get
        Set(ByVal Value As Integer)
            iDealerReturnID = Value
        End Set
    End Property
    Public Property DealerReturnReciveID() As Integer
        Get
            DealerReturnReciveID = iDealerReturnReciveID
        End Get
        Set(ByVal Value As Integer)
            iDealerReturnReciveID = Value
        End Set
    End Property
    Public Property DeliveryProduct() As DataRow()
        ''' <summary>
        ''' Get and Set property for store delivery product data.
        ''' </summary>
        Get
            DeliveryProduct = drDeliveryCost
        End Get
        Set(ByVal Value As DataRow())
            ' The array is stored by reference, so later changes the caller makes to these rows
            ' are seen through drDeliveryCost.
            drDeliveryCost = Value
        End Set
    End Property

    Public Property DealerID() As Integer
        Get
            DealerID = iDealerID
        End Get
        Set(ByVal Value As Integer)
            iDealerID = Value
        End Set
    End Property

    Private Sub frmDealerreturnReceiveNew_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmDealerReturnReceive_Text"), "")
            ' Lookups are loaded and bound, and the controls are reset to the initial status,
            ' before session data is read and before any receive is opened, so OpenReceive finds
            ' populated combos.
            AssignSystemValues()
            LoadLookUp()
            BindLookup()
            SetControlStatus(FormStatus.Initial)
            GetSessionData()
            If bFromManager Then
                OpenReceive(Nothing, False, False)
            End If
            'find the tax of the channel retailesupplyer.
            Dim dr As DataRow()
            ' When no RetailerSupplier channel row exists, TaxRuleID keeps whatever value it
            ' already had. A row whose TaxRuleID is DBNull yields 2.
            dr = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & Calritro.View.Common.EnumChannel.RetailerSupplier)
            If dr.Length > 0 Then TaxRuleID = IIf(IsDBNull(dr(0)("TaxRuleID")), 2, dr(0)("TaxRuleID"))


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDealerReturnReceive_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerReturnReceive.CellValueChanged

        Try
            ' Column 0 is ignored here and in CellEndEdit, so edits to it never trigger container
            ' or quantity logic.
            If e.ColumnIndex = 0 Then Exit Sub
            If bShowBinBulk Then
                If dgvDealerReturnReceive.Columns(e.ColumnIndex).Name = "LocationID" Then
                    If IsNumeric(dgvDealerReturnReceive.Item(e.ColumnIndex, e.RowIndex).Value) Then
                        ' The container is cleared before its list is rebuilt, so the row does not
                        ' keep a container chosen under the previous location. On an unbound grid
                        ' the value is left as is.
                        If Not dgvDealerReturnReceive.DataSource Is Nothing Then dgvDealerReturnReceive.Rows(e.RowIndex).Cells("ContainerID").Value = 0
                        With CType(dgvDealerReturnReceive.Rows(e.RowIndex).Cells("ContainerID"), DataGridViewComboBoxCell)
                            .DataSource = Nothing
                            ' The DataSource is set to Nothing first so that the combo cell drops
                            ' the old list before the containers for the newly selected location
                            ' are bound.
                            .DataSource = LoadBinBulkLocations(CInt(dgvDealerReturnReceive.Item(e.ColumnIndex, e.RowIndex).Value))
                            .ValueMember = "ContainerID"
                            .DisplayMember = "Name"
                        End With
                    End If
                Else
                    Exit Sub
                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDealerReturnReceive_EditingControlShowing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvDealerReturnReceive.EditingControlShowing
        Try
            ' The column is matched by position, not by name, so reordering grid columns changes
            ' which cell gets the 8-character limit and key filter.
            If dgvDealerReturnReceive.CurrentCell.ColumnIndex = 3 Then
                If TypeOf e.Control Is TextBox Then
                    DirectCast(e.Control, TextBox).MaxLength = 8
                    ' The grid reuses its editing TextBox across cells, so the handler is removed
                    ' before it is added to keep textBox_KeyPress from firing more than once per
                    ' key.
                    RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress

                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDealerReturnReceive_CellEndEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvDealerReturnReceive.CellEndEdit
        Try
            If e.ColumnIndex = 0 Then Exit Sub
            Dim sTableName As String = "tblDealerReturnDetail"
            Dim dblQty As Decimal = Nothing
            Dim iQty As Integer
            ' Every non-deleted detail row is rechecked after any single cell edit, not only the
            ' edited row.
            For Each dr As DataRow In dsDealerReturnReceive.Tables(sTableName).Rows
                If dr.RowState <> DataRowState.Deleted Then
                    iQty = Math.Abs(CInt(IIf(IsDBNull(dr("ReceivedQty")), 0, dr("ReceivedQty"))))
                    ' A row with trackable detail represents one tracked unit. Any received
                    ' quantity above 1 in absolute value is forced back to 1, and the row's
                    ' location and container are taken from the header combos.
                    If Not IIf(IsDBNull(dr("TrackableDetail")), "", dr("TrackableDetail")) = "" Then
                        If Math.Abs(CInt(IIf(IsDBNull(dr("ReceivedQty")), 0, dr("ReceivedQty")))) > 1 Then
                            dr("ReceivedQty") = "1"
                            dr("LocationID") = cmbLocation.SelectedValue
                            If bShowBinBulk Then dr("ContainerID") = IIf(optBinLocation.Checked, cmbBinLocation.SelectedValue, cmbBulkArea.SelectedValue)
                            SetReceivedProductQty()
                        End If
                    Else
                        ' Delivery cost rows are exempt from the quantity cap. Val of an empty
                        ' value is 0, so a missing flag counts as a product row.
                        If Val(dr("IsDeliveryCost") & "") = 0 Then
                            ' Example: with GRAQuantity 5 and ReceivedQty -7, Abs gives 7, which
                            ' is greater than 5, so the quantity is reset to 5 and the location
                            ' and container are refilled from the header combos.
                            If Math.Abs(CInt(IIf(IsDBNull(dr("ReceivedQty")), 0, dr("ReceivedQty")))) > CInt(IIf(IsDBNull(dr("GRAQuantity")), 0, dr("GRAQuantity"))) Then
                                MsgBox("Received quantity cannot exceed the return quantity specified.", MsgBoxStyle.Information, "salestar connect")
                                dr("ReceivedQty") = Math.Abs(dr("GRAQuantity"))
                                dr("LocationID") = cmbLocation.SelectedValue
                                If bShowBinBulk Then dr("ContainerID") = IIf(optBinLocation.Checked, cmbBinLocation.SelectedValue, cmbBulkArea.SelectedValue)
                                SetReceivedProductQty()
                            End If
                        End If
                    End If

                End If
                ' Fees are reconciled only while the currency group is shown and a fee is
                ' positive. A DBNull exchange rate is treated as 1.
                If grCurrency.Visible = True AndAlso dr.RowState <> DataRowState.Deleted Then
                    If IIf(IsDBNull(dr("FCRestockingFee")), 0, dr("FCRestockingFee")) > 0 Or IIf(IsDBNull(dr("RestockingFee")), 0, dr("RestockingFee")) > 0 Then
                        If rdoCurrecyCustomer.Checked And IIf(IsDBNull(dr("FCRestockingFee")), 0, dr("FCRestockingFee")) >= 0 Then
                            ' In customer currency the entered foreign fee drives the base fee.
                            ' Example: FCRestockingFee 10 at rate 1.25 gives RestockingFee 8, and
                            ' the foreign fee is rewritten as "10.00".
                            dr("RestockingFee") = dr("FCRestockingFee") / IIf(IsDBNull(dr("SOEXRate")), 1, dr("SOEXRate"))
                            dr("FCRestockingFee") = Format(dr("RestockingFee") * IIf(IsDBNull(dr("SOEXRate")), 1, dr("SOEXRate")), "#.00")
                        End If
                        If rdoCurrecyBase.Checked And IIf(IsDBNull(dr("RestockingFee")), 0, dr("RestockingFee")) >= 0 Then
                            ' In base currency the base fee drives the foreign fee. Example:
                            ' RestockingFee 8 at rate 1.2 gives FCRestockingFee "9.60", and the
                            ' base fee is recomputed from it as 8.
                            dr("FCRestockingFee") = Format(dr("RestockingFee") * IIf(IsDBNull(dr("SOEXRate")), 1, dr("SOEXRate")), "#.00")
                            dr("RestockingFee") = dr("FCRestockingFee") / IIf(IsDBNull(dr("SOEXRate")), 1, dr("SOEXRate"))
                        End If
                    End If
                End If
            Next
            ' Totals are recomputed once after the loop, even when no row was changed.
            SetReceivedProductQty()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub dgvDealerReturnReceive_CellValidating(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellValidatingEventArgs) Handles dgvDealerReturnReceive.CellValidating
        Try
            If dgvDealerReturnReceive.Columns(e.ColumnIndex).Name = "ReceivedQty" Then
                Dim iQty As Integer
                Dim dVal As Decimal = Nothing
                Dim StrAmt As String
                ' The pound sign and both radio buttons' currency symbols are stripped before
                ' parsing, so "£3" passes as 3. A radio button with no Tag contributes no symbol.
                StrAmt = e.FormattedValue.ToString.Replace("£", "")
                If Not rdoCurrecyCustomer.Tag Is Nothing Then StrAmt = StrAmt.Replace(DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, "")
                If Not rdoCurrecyBase.Tag Is Nothing Then StrAmt = StrAmt.Replace(DirectCast(rdoCurrecyBase.Tag, CurrencyDetails).Symbol, "")
                ' Any text that is not a whole number, including an empty cell, is rejected and
                ' e.Cancel keeps focus in the cell. Negative integers pass here, and CellEndEdit
                ' later takes their absolute value.
                If Not Integer.TryParse(StrAmt, iQty) Then
                    If iQty < 0 Then
                        MessageBox.Show("Quantity selected is not in correct format.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                        Exit Sub
                    Else
                        MessageBox.Show("Quantity selected is not in correct format.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            ElseIf dgvDealerReturnReceive.Columns(e.ColumnIndex).Name = "FCRestockingFee" Or dgvDealerReturnReceive.Columns(e.ColumnIndex).Name = "RestockingFee" Then
                Dim dVal As Decimal = Nothing
                Dim StrAmt As String
                ' A blank fee is accepted. Otherwise the text must parse as a decimal that is not
                ' negative, so "£-3.00" becomes -3 and is rejected.
                If Not e.FormattedValue.ToString.Trim = "" Then
                    StrAmt = e.FormattedValue.ToString.Replace("£", "")
                    If Not rdoCurrecyCustomer.Tag Is Nothing Then StrAmt = StrAmt.Replace(DirectCast(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol, "")
                    If Not rdoCurrecyBase.Tag Is Nothing Then StrAmt = StrAmt.Replace(DirectCast(rdoCurrecyBase.Tag, CurrencyDetails).Symbol, "")
                    If Decimal.TryParse(StrAmt, dVal) Then
                        If dVal < 0 Then
                            MessageBox.Show("Restocking Fee is not in correct format.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            e.Cancel = True
                            Exit Sub
                        End If
                    Else
                        MessageBox.Show("Restocking Fee is not in correct format.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        e.Cancel = True
                        Exit Sub
                    End If
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrintItemList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrintItemList.Click
        Try
            LoadDealerReturnedTrackables()
            ' The pick list report is printed only when dsPickListData holds at least one table
            ' after LoadDealerReturnedTrackables has run.
            If Not dsPickListData Is Nothing AndAlso dsPickListData.Tables.Count > 0 Then PrintPickListReport(dsPickListData)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
