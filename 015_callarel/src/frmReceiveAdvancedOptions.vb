''' <summary>
''' A dialog for disregarding part of a received product line's quantity, or for undoing such a
''' disregard, chosen by a mode number given to the constructor. The constructor only stores the
''' mode and the product row. On Load, LoadData copies the row's quantities into labels, reads the
''' trackable flag and proposes a default quantity. OK checks the entered quantity and passes it to
''' the matching method on the owner form, chosen by the owner's type and the trackable flag. The
''' dialog closes only when that method returns True, or when the owner is neither receive form.
''' </summary>
Public Class frmReceiveAdvancedOptions
    ''' <summary>
    ''' Mode 1 means disregard and mode 2 means undo. Any other value skips every mode-specific
    ''' step, so OK simply closes the dialog.
    ''' </summary>
    Private miForm As Integer
    ''' <summary>
    ''' Set only in LoadData, and it stays False if the row is Nothing. It picks between the
    ''' trackable and non-trackable owner methods.
    ''' </summary>
    Private mbTrackable As Boolean
    ''' <summary>
    ''' If this is Nothing, LoadData leaves the labels and the title at their designer values.
    ''' </summary>
    Private mdrProduct As DataRow
#Region "forms methods"
    Private Sub frmReceiveAdvancedOptions_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region
#Region "control event handlers"
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' Empty or non-numeric input keeps the dialog open with no message. IsNumeric accepts
            ' decimals, and CInt then rounds them, so "2.5" becomes 2. Values too large for
            ' Integer throw here and are reported by the Catch.
            If txtQty.Text.Length = 0 Then
                Exit Sub
            Else
                If Not IsNumeric(txtQty.Text) Then Exit Sub
            End If

            Select Case miForm
                Case 1
                    ' Disregard mode has no upper bound here, and 0 is accepted. Any further limit
                    ' is left to the owner's method.
                    If CInt(txtQty.Text) < 0 Then
                        MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtQty.Focus()
                        txtQty.SelectAll()
                        Return
                    End If

                    ' When an owner method returns False, the dialog stays open so the user can
                    ' change the amount.
                    If mbTrackable Then
                        If TypeOf CalritroOwner Is frmReceiveAdvance Then
                            If Not CType(CalritroOwner, frmReceiveAdvance).DisregardTrackableItem(CInt(txtQty.Text)) Then
                                Return
                            End If
                        ElseIf TypeOf CalritroOwner Is frmInternalReceiveAdvance Then
                            If Not CType(CalritroOwner, frmInternalReceiveAdvance).DisregardTrackableItem(CInt(txtQty.Text)) Then
                                Return
                            End If
                        End If
                    Else
                        If TypeOf CalritroOwner Is frmReceiveAdvance Then
                            If Not CType(CalritroOwner, frmReceiveAdvance).DisregardNonTrackableItem(CInt(txtQty.Text)) Then
                                Return
                            End If
                        ElseIf TypeOf CalritroOwner Is frmInternalReceiveAdvance Then
                            If Not CType(CalritroOwner, frmInternalReceiveAdvance).DisregardNonTrackableItem(CInt(txtQty.Text)) Then
                                Return
                            End If
                        End If
                    End If

                Case 2
                    ' The cap comes from the label that LoadData filled from QtyDisregarded. For
                    ' example, with a label of 5, an entry of 6 is refused and 5 is accepted. Or
                    ' evaluates both sides, so a non-numeric label throws into the Catch.
                    If CInt(txtQty.Text) > CInt(lblDisregardedQty.Text) Or CInt(txtQty.Text) < 0 Then
                        MessageBox.Show("Please enter a valid quantity.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                        txtQty.Focus()
                        txtQty.SelectAll()
                        Exit Sub
                    End If

                    If mbTrackable Then
                        If TypeOf CalritroOwner Is frmReceiveAdvance Then
                            If Not CType(CalritroOwner, frmReceiveAdvance).UndoDisregardTrackableItem(CInt(txtQty.Text)) Then
                                Exit Sub
                            End If
                        ElseIf TypeOf CalritroOwner Is frmInternalReceiveAdvance Then
                            If Not CType(CalritroOwner, frmInternalReceiveAdvance).UndoDisregardTrackableItem(CInt(txtQty.Text)) Then
                                Exit Sub
                            End If
                        End If
                    Else
                        If TypeOf CalritroOwner Is frmReceiveAdvance Then
                            If Not CType(CalritroOwner, frmReceiveAdvance).UndoDisregardNonTrackableItem(CInt(txtQty.Text)) Then
                                Exit Sub
                            End If
                        ElseIf TypeOf CalritroOwner Is frmInternalReceiveAdvance Then
                            If Not CType(CalritroOwner, frmInternalReceiveAdvance).UndoDisregardNonTrackableItem(CInt(txtQty.Text)) Then
                                Exit Sub
                            End If
                        End If
                    End If
            End Select

            ' This is reached after a successful owner call, or when the owner matched neither
            ' form type.
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

    ''' <summary>
    ''' The row is not read here. Its values are taken only when the form loads.
    ''' </summary>
    Public Sub New(ByVal iForm As Integer, ByVal drProduct As DataRow)
        InitializeComponent()

        mdrProduct = drProduct
        miForm = iForm
    End Sub

    Private Sub LoadData()
        Try
            If Not IsNothing(mdrProduct) Then
                ' These lines depend on implicit conversion. A DBNull value throws, and the labels
                ' after it are left unset.
                lblReceivedQty.Text = mdrProduct.Item("QTYReceived")
                lblOrderedQty.Text = mdrProduct.Item("OrderQuantity")
                lblDisregardedQty.Text = mdrProduct.Item("QtyDisregarded")
                lblRejectedQty.Text = mdrProduct.Item("QtyRejected")

                mbTrackable = mdrProduct.Item("bTrackable")

                Select Case miForm
                    Case 1
                        ' In undo mode the proposed value is the whole disregarded quantity, which
                        ' is exactly the largest amount OK accepts.
                        txtQty.Text = mdrProduct.Item("QtyOutstanding")
                        Me.Text = Calritro.View.Common.mCommon.TranslateText("disregard", "")
                        lblQty.Text = Calritro.View.Common.mCommon.TranslateText("disregard:", "")
                    Case 2
                        txtQty.Text = mdrProduct.Item("QtyDisregarded")
                        Me.Text = Calritro.View.Common.mCommon.TranslateText("undo disregard", "")
                        lblQty.Text = Calritro.View.Common.mCommon.TranslateText("undo disregard:", "")
                End Select
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
