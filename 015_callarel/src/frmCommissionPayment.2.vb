' Drives a commission payment form that shows one connection or commission payment at a time. The
' same layout serves unreconciled payments, dispute resolution, clawbacks and a view-only mode.
' Callers set the properties before showing the form, and Load reads them to choose the title,
' panels and buttons, then loads lookups and the connection at the current index. Next and
' Previous step through either the commission payment ID array or the connection ID array, and
' save pending payments before leaving a connection. OK saves payments or notes and reloads, Undo
' reloads without saving, and every handler reports exceptions in a message box.
Imports Calritro.View.Common
Imports callarel.cConnection
Imports callarel.cCommissionStaments
Imports callarel.cEnum
Imports Microsoft.VisualBasic
Imports callarel.cEnum.Networks

Partial Public Class frmCommissionPayment
    Inherits frmBase

#Region "Declaration"

#Region "Variables"

    '=====variables added for unreconciled payment

    '=====variables added for resolve disputes by manually add payment

#End Region

#End Region

#Region "Public properties"

    'This var is indicate the payment value is getting from Element Payment
    '[True],Zen Payment [False]
    Public Property ElementPayment() As Boolean
        Get
            Return Me.bElementPayment
        End Get
        Set(ByVal Value As Boolean)
            Me.bElementPayment = Value
        End Set
    End Property

    ''' <summary>
    ''' Write-only. It reveals the total label and box, then shows the value as the session currency
    ''' symbol followed by the "#.00" pattern. So 12.5 shows as the symbol plus "12.50", and because
    ''' # drops a leading zero, 0.5 shows as ".50" and zero as ".00".
    ''' </summary>
    Public WriteOnly Property Total() As Decimal
        Set(ByVal Value As Decimal)

            Me.lblTotal.Visible = True
            Me.txtTotal.Visible = True
            Me.txtTotal.Text = cSession.CurrencySymbol & Format(Value, "#.00")
        End Set
    End Property

    ''' <summary>
    ''' Load reads the entry at index iCueerntElement, so this needs at least one element before the
    ''' form loads. If it is Nothing or empty, that indexing throws and Load ends at its error
    ''' message.
    ''' </summary>
    Public Property ConnectionIDs() As Integer()
        Get
            Return iConnectionIDs
        End Get
        Set(ByVal value As Integer())
            iConnectionIDs = value
        End Set
    End Property

    Public Property CommissionStatementID() As Integer
        Get
            Return iCommissionStatementID
        End Get
        Set(ByVal value As Integer)
            iCommissionStatementID = value
        End Set
    End Property

    Public Property StatementRef() As String
        Get
            Return sStatementRef
        End Get
        Set(ByVal value As String)
            Me.sStatementRef = value
            ' Setting the reference also copies it into the payment reference box, so the box
            ' starts with the same text as the field.
            txtPaymentRef.Text = value
        End Set
    End Property

    Public Property PaymentNote() As String
        Get
            Return sStatementNote
        End Get
        Set(ByVal value As String)
            sStatementNote = value
        End Set
    End Property

    ' Used in payment state to get CommissionpPyaymentIDs
    Public Property CommissionPaymentID() As Integer()
        Get
            Return iCommissioPaymentID
        End Get
        Set(ByVal value As Integer())
            ' Load and both navigation handlers index this array with
            ' miCurrentCommissionPaymentElement. Whenever it is not Nothing in mode 2, it takes
            ' precedence over ConnectionIDs for navigation.
            iCommissioPaymentID = value
        End Set
    End Property

    ' Used in unreconciled and resolve disputed paymnt Screen - awaiting and general
    Public WriteOnly Property TotalPaymentValue() As Decimal
        Set(ByVal Value As Decimal)

            ' Uses the same currency and "#.00" formatting as Total, but shows it in a label
            ' rather than a text box.
            Me.lblTotalUnrecAmount.Visible = True
            Me.lblTotalUnrecAmount.Text = cSession.CurrencySymbol & Format(Value, "#.00")
        End Set
    End Property

    '======property a variable added to indicate the commission Payment in refrence screen 
    'is matched with connection or not
    Public Property MatchedWithConnection() As Boolean
        Get
            ' Load fetches commission payment details only when this is True and the form is in
            ' mode 2.
            Return Me.bMatchedWithConnection
        End Get
        Set(ByVal value As Boolean)
            Me.bMatchedWithConnection = value
        End Set
    End Property

    '=====property added for tha var to indicate whether the phone No is changed or not
    Public Property IsChangedPhoneNo() As Boolean
        Get
            Return Me.bChangedPhoneNo
        End Get
        Set(ByVal value As Boolean)
            Me.bChangedPhoneNo = value
        End Set
    End Property

    '=====property a variable for the payment screen service provider
    Public Property ServiceProviderID() As Integer
        Get
            Return Me.iServiceProviderID
        End Get
        Set(ByVal value As Integer)
            Me.iServiceProviderID = value
        End Set
    End Property

    '=====property for var indicate comming from dispute screen which manually add a payment
    Public Property FromResolveDisputes() As Boolean
        Get
            Return Me.bFromResolveDisputes
        End Get
        Set(ByVal value As Boolean)
            Me.bFromResolveDisputes = value
        End Set
    End Property

    'Property added for the variable which indicate whether it is comming from clawback screen
    Public Property IsClawBack() As Boolean
        Get
            ' Load treats a clawback as a kind of dispute call. It sets the clawback title and,
            ' like FromResolveDisputes, opens the dispute panel, but with disconnect controls
            ' instead of resolve controls.
            Return Me.bIsClawback
        End Get
        Set(ByVal value As Boolean)
            Me.bIsClawback = value
        End Set
    End Property

    'Property to get the dataset with selected commission payment for reconciliation
    Public Property mdsRec() As DataSet

        Get
            Return Me.mdsReconciliation

        End Get
        Set(ByVal value As DataSet)
            Me.mdsReconciliation = value

        End Set
    End Property

    ''' <summary>
    ''' Load clears this after the first connection detail has been loaded.
    ''' </summary>
    Public Property Changed() As Boolean
        Get
            Return (bChanged)
        End Get
        Set(ByVal value As Boolean)
            bChanged = value
        End Set
    End Property

    ''' <summary>
    ''' Load and the handlers branch on this value. Mode 2 enables commission payment navigation and
    ''' hides the network enquiry button; mode 3 hides the dispute panel and the editing buttons.
    ''' </summary>
    Public Property iFormID() As Integer
        Get
            Return (iFromFormID)
        End Get
        Set(ByVal value As Integer)
            iFromFormID = value
        End Set
    End Property

    Public Property Ajustment() As Decimal
        Get
            Return (dAdjustment)
        End Get
        Set(ByVal value As Decimal)
            dAdjustment = value
        End Set
    End Property

#End Region

#Region "Event Handlers"

#Region "Form Events"
    ''' <summary>
    ''' Order of steps: in mode 2 with a matched connection, payment details load first. Then the
    ''' title and panels are set, and only after that are lookups and the connection detail loaded,
    ''' with the change flag cleared last.
    ''' </summary>
    Private Sub frmCommissionPayment_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If iFormID = 2 And MatchedWithConnection Then

                ' Both branches below load the payment details the same way. They differ only in
                ' that arrays of two or fewer entries switch navigation off: Next walks up to
                ' index Length - 2, so a one- or two-entry array has at most index 0 to show.
                miCurrentCommissionPaymentID = CommissionPaymentID(miCurrentCommissionPaymentElement)
                If iCommissioPaymentID.Length > 2 Then
                    LoadCommissionPaymentDetails(True)
                Else
                    LoadCommissionPaymentDetails(True)
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = False
                End If
            End If


            If IsClawBack = True Then
                Me.Text = mCommon.TranslateText("commission claw back", "")
                Me.Label21.Visible = True
            Else
                Me.Text = mCommon.TranslateText("commission payment", "")
                Me.Label21.Visible = False
            End If


            'based on where screen is being called from make the appropriate screen changes
            If bFromResolveDisputes = True Or IsClawBack = True Then 'note clawback is another call from resolve disputes
                ' The dispute panel is opened to 32 pixels here and collapsed to 5 for the
                ' unreconciled screen. A clawback reuses the panel's two labels for disconnect
                ' captions and swaps the resolve controls for the disconnect date controls.
                Me.pnlDesputes.Height = 32
                If IsClawBack = True Then
                    Label20.Text = mCommon.TranslateText("Disconnect:", "")
                    Label19.Text = mCommon.TranslateText("Disconnected Date:", "")
                    Me.cmbResolveReason.Visible = False
                    Me.chkResolved.Visible = False
                    Me.dtpDisconnect.Visible = True
                    Me.chkDisconnect.Visible = True
                Else
                    Me.chkDisconnect.Visible = False
                    Me.dtpDisconnect.Visible = False
                    Me.chkResolved.Visible = True
                    Me.cmbResolveReason.Visible = True
                End If

                Me.btnNewStatement.Visible = True
                Me.btnSearchStatement.Visible = True
                ' Network enquiry is offered from the dispute and clawback screens, except in mode
                ' 2.
                If iFormID = 2 Then
                    Me.btnEnquireWithNetwok.Visible = False
                Else
                    Me.btnEnquireWithNetwok.Visible = True
                End If

                Me.btnAwaitingPayment.Visible = True


            Else ' if called from unreconciled payment Screen
                Me.pnlDesputes.Height = 5
                Me.btnNewStatement.Visible = False
                Me.btnSearchStatement.Visible = False
                Me.btnEnquireWithNetwok.Visible = False
                Me.btnAwaitingPayment.Visible = False
            End If
            ' Mode 3 runs after the branches above, so it overrides their visibility choices. The
            ' dispute panel is hidden, the note panel moves up 25 pixels and grows to 120, and the
            ' OK, Undo, timestamp and reference controls are removed, so the form has no OK or
            ' Undo action.
            If iFormID = 3 Then
                Me.pnlDesputes.Visible = False
                Me.pnlNote.Location = New Point(Me.pnlNote.Location.X, Me.pnlNote.Location.Y - 25)
                Me.pnlNote.Height = 120
                Me.btnNewStatement.Visible = False
                Me.btnSearchStatement.Visible = False
                Me.btnEnquireWithNetwok.Visible = False
                Me.btnAwaitingPayment.Visible = False
                Me.btnOK.Visible = False
                Me.btnUndo.Visible = False
                Me.btnAddTimeStamp.Visible = False
                Me.txtPaymentRef.Visible = False
                Me.Label16.Visible = False
            End If

            ' LoadLookups runs before LoadConnectionDetail. If ConnectionIDs is Nothing or
            ' iCueerntElement is out of range, the indexing throws here, and Load stops with the
            ' panels already arranged.
            LoadLookups()
            iCurrentConnectionID = ConnectionIDs(iCueerntElement)
            LoadConnectionDetail(iCurrentConnectionID)
            ' to indicate the change become false
            bChanged = False

            ' Mode 2 opened with connection IDs but no payment IDs uses connection navigation.
            ' With one or two entries, only index 0 is reachable under the Length - 2 bound, so
            ' both buttons are disabled.
            If iFormID = 2 AndAlso iConnectionIDs IsNot Nothing AndAlso iCommissioPaymentID Is Nothing Then
                If (iConnectionIDs.Length = 2 Or iConnectionIDs.Length = 1) Then
                    btnNavigateNext.Enabled = False
                    btnNavigatePrevious.Enabled = False
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
#End Region

#Region "Navigation Button Events"
    ''' <summary>
    ''' Steps forward through whichever array is active. In mode 2, payment IDs take precedence over
    ''' connection IDs; other modes step through connection IDs only. The last usable index is
    ''' Length - 2, so with five IDs the button moves no further once it reaches index 3.
    ''' </summary>
    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            If iFormID = 2 Then

                ''' If statemnet added for Commission Payment Navigation

                ' Load previou/next  CommissionpaymentID
                If iCommissioPaymentID IsNot Nothing Then

                    ' Moving between payments does not save first. The next payment's details are
                    ' loaded, then the panel is cleared and the connection detail is shown again.
                    If miCurrentCommissionPaymentElement <> iCommissioPaymentID.Length - 2 Then

                        miCurrentCommissionPaymentElement = miCurrentCommissionPaymentElement + 1
                        miCurrentCommissionPaymentID = iCommissioPaymentID(miCurrentCommissionPaymentElement)
                        LoadCommissionPaymentDetails(False)

                        ClearMainPannel()
                        ShowConnectionDetail()
                    End If
                ElseIf iConnectionIDs IsNot Nothing Then
                    If iCueerntElement <> iConnectionIDs.Length - 2 Then

                        ' Pending payment rows are saved before leaving the connection. If
                        ' SaveChanges returns False, the handler exits before the index changes,
                        ' so the user stays on the same connection.
                        If Me.mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Rows.Count > 0 Then
                            If SaveChanges() = False Then Exit Sub
                        End If

                        ' The index advances only after a successful save or when there are no
                        ' payment rows. SetNavigationButton then refreshes the buttons, which
                        ' happens only on this mode-2 path.
                        iCueerntElement = iCueerntElement + 1
                        iCurrentConnectionID = iConnectionIDs(iCueerntElement)
                        ClearMainPannel()
                        LoadConnectionDetail(iCurrentConnectionID)

                        ' Set next enable 
                        SetNavigationButton()

                    End If
                End If

            ElseIf iCueerntElement <> iConnectionIDs.Length - 2 Then
                ' Outside mode 2 the same save-then-move rule applies, but the navigation buttons
                ' are not refreshed after the move.
                If Me.mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Rows.Count > 0 Then
                    If SaveChanges() = False Then Exit Sub
                End If

                iCueerntElement = iCueerntElement + 1
                iCurrentConnectionID = iConnectionIDs(iCueerntElement)
                ClearMainPannel()
                LoadConnectionDetail(iCurrentConnectionID)


            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Mirrors Next, with index 0 as the lower bound. For example, from index 1 it saves any
    ''' pending payment rows, moves to index 0, and then does nothing on further clicks.
    ''' </summary>
    Private Sub btnNavigatePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            If iFormID = 2 Then

                ''' If statemnet added for Commission Payment Navigation

                ' Load previou/next  CommissionpaymentID
                If iCommissioPaymentID IsNot Nothing Then

                    If miCurrentCommissionPaymentElement <> 0 Then


                        miCurrentCommissionPaymentElement = miCurrentCommissionPaymentElement - 1
                        miCurrentCommissionPaymentID = iCommissioPaymentID(miCurrentCommissionPaymentElement)
                        LoadCommissionPaymentDetails(False)

                        ClearMainPannel()
                        ShowConnectionDetail()
                    End If

                ElseIf iConnectionIDs IsNot Nothing Then
                    If iCueerntElement <> 0 Then

                        ' As in Next, a failed save cancels the move and leaves the current
                        ' connection on screen.
                        If Me.mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Rows.Count > 0 Then
                            If SaveChanges() = False Then Exit Sub
                        End If

                        iCueerntElement = iCueerntElement - 1
                        iCurrentConnectionID = iConnectionIDs(iCueerntElement)
                        ClearMainPannel()
                        LoadConnectionDetail(iCurrentConnectionID)
                        ' Set previous enable 
                        SetNavigationButton()
                    End If
                End If
            Else
                If iCueerntElement <> 0 Then

                    If Me.mdsConnectionCommissionPayment.Tables("tblCommissionPayment").Rows.Count > 0 Then
                        If SaveChanges() = False Then Exit Sub
                    End If

                    iCueerntElement = iCueerntElement - 1
                    iCurrentConnectionID = iConnectionIDs(iCueerntElement)
                    ClearMainPannel()
                    LoadConnectionDetail(iCurrentConnectionID)
                End If

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub
#End Region

#Region "Command Button Events"
    ''' <summary>
    ''' bPaymentAdded decides what is saved: payments go through SaveChanges, otherwise only the
    ''' notes go through SaveNotes. Either success shows a message and reloads the connection, while
    ''' a False result leaves the screen unchanged.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            Me.Cursor = Cursors.WaitCursor

            If bPaymentAdded = True Then

                If SaveChanges() = True Then
                    MessageBox.Show("Successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ClearMainPannel()
                    LoadConnectionDetail(iCurrentConnectionID)
                End If
            Else
                ' In mode 2, marking the connection resolved with no payment added asks for
                ' confirmation. Answering No returns before anything is saved.
                If iFormID = 2 And chkResolved.Checked = True Then
                    If MessageBox.Show("Do you want to resolve connection without any payments?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.No Then Exit Sub
                End If
                If SaveNotes() = True Then
                    MessageBox.Show("Successfully updated.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    ClearMainPannel()
                    LoadConnectionDetail(iCurrentConnectionID)
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try


    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Undo saves nothing. It clears the panel and reloads the current connection through
    ''' LoadConnectionDetail, replacing what is on screen.
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            ClearMainPannel()
            LoadConnectionDetail(iCurrentConnectionID)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the statement search modally, with this form as its owner and screen code 4. Dispose
    ''' is called after ShowDialog returns because a form closed from ShowDialog is hidden rather
    ''' than disposed.
    ''' </summary>
    Private Sub btnSearchStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearchStatement.Click
        Try
            Dim oSearchSatement As New frmCommissionStatementSearch
            oSearchSatement.CalritroOwner = Me
            oSearchSatement.Screen = 4
            oSearchSatement.StartPosition = FormStartPosition.CenterScreen

            oSearchSatement.ShowDialog()
            oSearchSatement.Dispose()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#End Region
End Class
