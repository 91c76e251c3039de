Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.mCommon

Public Class frmConnectionDetails
    ''' <summary>
    ''' Filled again on every load by SearchConnection, which merges a web-service result into a new
    ''' DataSet. Its tblConnectionSearch table is the grid's data, and its IsSelected column is the
    ''' tick box that every action reads. DisplayCount and SearchConnection reach the table by index
    ''' 0, while the other code uses its name.
    ''' </summary>
    Private mdsConnectionSearch As DataSet
    ''' <summary>
    ''' In the ConnectWhenDispatching and UndoConnect modes, SearchConnection filters the offered
    ''' rows against its tblConnection table. ConnectWhenDispatching merges completed sale order
    ''' changes into it, and UndoConnect deletes rows from it and then accepts changes, so the
    ''' caller sees every edit through the shared DataSet reference.
    ''' </summary>
    Private mdsAlreadyConnected As DataSet 'this variable is used only in order to be accesible idividual forms (Eg: frmSaleOrderNew) ,should be set through the constructor
    ''' <summary>
    ''' The caller's sale order data. Search rows whose ConnectionID is missing from its
    ''' tblConnection table are dropped. Its tblConnectionComponent table feeds the allocation
    ''' checks in SearchConnection and the trackable item lookups in ConnectWhenDespatching.
    ''' </summary>
    Private mdsSaleConnections As DataSet
    ''' <summary>
    ''' The DefaultView of tblConnectionSearch and the grid's DataSource. Its default row state
    ''' filter hides the rows that SearchConnection deletes, so Select All never ticks them.
    ''' </summary>
    Private mdvSearchData As DataView
    ''' <summary>
    ''' Recomputed from scratch by each DisplayCount call. Only the label text uses it.
    ''' </summary>
    Private miCountSelect As Integer
    ''' <summary>
    ''' Set only by the single-argument constructor, and read only by the ConnectAfterDispatch
    ''' search.
    ''' </summary>
    Private miDespatchID As Integer
    ''' <summary>
    ''' Set only by the three-argument constructor. The ConnectWhenDispatching and UndoConnect
    ''' searches use it, and UndoConnect uses it to find the sale order row to remove.
    ''' </summary>
    Private miSaleOrderID As Integer
    ''' <summary>
    ''' When it is never assigned it keeps the default value 0, which is ConnectAfterDispatch.
    ''' </summary>
    Private mCurrentConnectMode As enumConnectMode
    ''' <summary>
    ''' Becomes True once a user has approved a missing-reference override and passed the rights
    ''' check. Later connections in the same OK run then skip the reference prompts. Both connect
    ''' methods reset it at their start, so an approval never carries over to the next click.
    ''' </summary>
    Dim bCompleteWithoutRefValidated As Boolean = False

    ''' <summary>
    ''' Stored as Short. SearchConnection uses it to pick which search runs and how the rows are
    ''' filtered, and btnOK_Click uses it to pick which action runs.
    ''' </summary>
    Public Enum enumConnectMode As Short
        ConnectAfterDispatch = 0
        ConnectWhenDispatching = 1
        UndoConnect = 2
    End Enum

    ''' <summary>
    ''' Read by Load, so it has to be set before the form is shown. Changing it after the form has
    ''' loaded does not search again, but btnOK_Click would then run the new mode's action against
    ''' the rows loaded for the old mode.
    ''' </summary>
    Public Property CurrentConnectMode As enumConnectMode
        Get
            Return mCurrentConnectMode
        End Get

        Set(ByVal value As enumConnectMode)
            mCurrentConnectMode = value
        End Set
    End Property


#Region "Load Form"

    ''' <summary>
    ''' The search has to run before binding, because BindSerchData binds whatever
    ''' mdsConnectionSearch holds. Both helpers rethrow, so any failure ends up here as a message
    ''' box, and the form still opens with whatever the grid holds at that point.
    ''' </summary>
    Private Sub frmConnectionDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            SearchConnection()
            BindSerchData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Control Events"

#Region "Link Label Events"

    ''' <summary>
    ''' Ticks every row visible through mdvSearchData, refreshes the count label, and then commits
    ''' the edits.
    ''' </summary>
    Private Sub lnkSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectAll.Click
        Dim iCount As Integer
        Try
            ' Leaves at once on an empty grid, so no count refresh or commit happens.
            If dgResult.RowCount = 0 Then Exit Sub
            If dgResult.CurrentRow.Index = -1 Then Exit Sub

            ' Walks the view rather than the table, so rows deleted during the search, which the
            ' view hides, are not ticked.
            For iCount = 0 To mdvSearchData.Count - 1
                mdvSearchData(iCount).Item("IsSelected") = True
            Next
            DisplayCount()
            ' AcceptChanges turns the IsSelected edits into unchanged values. Any rows deleted
            ' during the search are also committed, which removes them from the table for good.
            ' The actions later read the current values, so committing does not change what they
            ' see.
            mdsConnectionSearch.Tables("tblConnectionSearch").AcceptChanges()
            dgResult.Focus()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Clears every tick and refreshes the count.
    ''' </summary>
    Private Sub lnkSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lnkSelectNone.Click
        Dim dr As DataRow
        Try
            If dgResult.RowCount = 0 Then Exit Sub
            If dgResult.CurrentRow.Index = -1 Then Exit Sub

            ' A filter made of the bare boolean column matches only rows where IsSelected is True,
            ' so rows holding DBNull are left alone. The loop runs over the array that Select
            ' returns, so clearing the flag does not disturb the iteration.
            For Each dr In mdsConnectionSearch.Tables("tblConnectionSearch").Select("IsSelected")
                dr.Item("IsSelected") = False
            Next
            DisplayCount()
            mdsConnectionSearch.Tables("tblConnectionSearch").AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
#End Region

#Region "Button Events"

    ''' <summary>
    ''' Each mode follows the same steps: require at least one ticked row, ask for confirmation, run
    ''' the action, report, then close. A refusal, a validation failure or a False result leaves the
    ''' form open with the ticks intact, so the user can correct the data and press OK again.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim dvConnection As DataView
        Try

            ' The grid was bound to mdvSearchData, so this cast returns that same view.
            dvConnection = dgResult.DataSource

            Select Case mCurrentConnectMode
                Case enumConnectMode.ConnectAfterDispatch
                    ' Counts ticked rows in the whole underlying table, not only the rows visible
                    ' in the view.
                    If Not dvConnection.Table Is Nothing AndAlso dvConnection.Table.Select("IsSelected").Length > 0 Then
                        If MessageBox.Show("Do you want to connect the selected connections?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                        ' ConnectAfterDespatchCompleted has already saved each affected sale order
                        ' through the web service by the time it returns True.
                        If ConnectAfterDespatchCompleted() Then
                            MsgBox("The selected connections will be connected upon dispatch completion.", MsgBoxStyle.Information, "calritro connect")
                            ' Only when the owning form is a frmDespatchN is its ConnectDone flag
                            ' raised. Other owners get only the message.
                            If TypeOf CalritroOwner Is frmDespatchN Then
                                DirectCast(CalritroOwner, frmDespatchN).ConnectDone = True
                            End If
                        Else
                            Exit Sub
                        End If
                    Else
                        MsgBox("Please select a connection.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                Case enumConnectMode.ConnectWhenDispatching
                    If Not dvConnection.Table Is Nothing AndAlso dvConnection.Table.Select("IsSelected").Length > 0 Then
                        If MessageBox.Show("Do you want to connect the selected connections?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                        ' Nothing is saved to the server from this path, apart from any network
                        ' registration that Provision performs. The connection changes only reach
                        ' the caller through mdsAlreadyConnected.
                        If ConnectWhenDespatching() Then
                            MsgBox("The selected connections will be connected upon dispatch completion.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            Exit Sub
                        End If
                    Else
                        MsgBox("Please select a connection.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
                Case enumConnectMode.UndoConnect
                    If Not dvConnection.Table Is Nothing AndAlso dvConnection.Table.Select("IsSelected").Length > 0 Then
                        If MessageBox.Show("Do you want to undo connect the selected connections?", "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1) = Windows.Forms.DialogResult.No Then
                            Exit Sub
                        End If
                        ' UndoConnect works only on the in-memory mdsAlreadyConnected dataset.
                        If UndoConnect() Then
                            MsgBox("Successfully undo connected.", MsgBoxStyle.Information, "calritro connect")
                        Else
                            Exit Sub
                        End If
                    Else
                        MsgBox("Please select a connection.", MsgBoxStyle.Information, "calritro connect")
                        Exit Sub
                    End If
            End Select
            ' This point is reached only after an action has succeeded, because every other path
            ' leaves through Exit Sub first.
            Me.Cursor = Cursors.Default
            Me.Close()
        Catch ex As Exception
            ' An exception from an action shows here with the exclamation style. The form stays
            ' open, and the cursor is restored in case the action set the wait cursor.
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
            Me.Cursor = Cursors.Default
        End Try
    End Sub

#End Region

#End Region

#Region "Validation"

    ''' <summary>
    ''' Returns True straight away when the connection has no ExistingPhoneNumberForPort. Otherwise
    ''' it asks the user whether to go on when the PACNumber is missing, or when PACExpiryDate lies
    ''' before today, and Yes counts as a pass. For example, an expiry of yesterday triggers the
    ''' prompt, while an expiry of today passes, because the comparison is strictly less than. If
    ''' the connection row is absent, indexing the empty Select result throws, and that is shown and
    ''' yields False.
    ''' </summary>
    Private Function PacNumberValidation(ByVal dtConnection As DataTable, ByVal ConnectionID As Integer) As Boolean
        Dim drConnection As DataRow
        Try
            drConnection = dtConnection.Select(" ConnectionID =" & ConnectionID, Nothing, DataViewRowState.CurrentRows)(0)

            ' Appending an empty string turns DBNull into "", so a null value and an empty value
            ' both count as missing.
            If drConnection("ExistingPhoneNumberForPort") & "" = "" Then
                Return True
            End If

            If drConnection("PACNumber") & "" = "" Then
                ' The MsgBoxResult is compared with DialogResult.Yes; both enumerations give Yes
                ' the value 6, so the test works.
                If MsgBox(GetResourceString("PacNumberNotAvailable_msg") & vbCrLf & GetResourceString("ConnectingVerifing_msg"), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Return True
                End If
                Return False
            End If

            ' A null expiry date skips this check entirely, so a PAC number with no expiry date
            ' passes.
            If Not IsDBNull(drConnection("PACExpiryDate")) AndAlso drConnection("PACExpiryDate") < Now.Date Then
                If MsgBox(GetResourceString("PacNumberExpaired_msg") & vbCrLf & GetResourceString("ConnectingVerifing_msg"), MsgBoxStyle.YesNo Or MsgBoxStyle.Information, "calritro connect") = Windows.Forms.DialogResult.Yes Then
                    Return True
                End If
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the connection's definition in the supplied definition table and fails if none
    ''' exists. It then checks two rules: a mandatory Reference must not be empty, and a mandatory
    ''' AlternativeReference must not be empty. Either rule can be overridden if the user answers
    ''' Yes and VerifyUserRight succeeds. Answering No, or failing the rights check, returns False
    ''' and so stops the whole connect run.
    ''' </summary>
    Private Function AgreementReferenceValidation(ByVal dtConnection As DataTable, ByVal dtConnectionDefinition As DataTable, ByVal ConnectionID As Integer, ByVal ChannelID As Integer) As Boolean
        Dim drDefinition As DataRow
        Dim drConnection As DataRow
        Dim iConnectionDefinitionID As Integer
        Try
            drConnection = dtConnection.Select(" ConnectionID =" & ConnectionID, Nothing, DataViewRowState.CurrentRows)(0)
            ' An exception here, such as an unknown ConnectionID, is caught below and turns into a
            ' message and False.
            iConnectionDefinitionID = drConnection("ConnectionDefinitionID")

            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID).Length > 0 Then
                drDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)(0)
            End If

            If drDefinition Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Return False
            End If

            ' The override prompt is shown only once per run. Once bCompleteWithoutRefValidated is
            ' True, later connections with an empty mandatory Reference pass silently.
            If drDefinition("bConnectionRefFormatMandatory") AndAlso drConnection("Reference") & "" = "" Then
                If Not bCompleteWithoutRefValidated Then
                    If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Not frmUserRightsValidate.VerifyUserRight(1056, 2, LogedInEmployeeID, True) Then
                            Return False
                        End If
                        ' Set only after VerifyUserRight succeeds, so a rights failure leaves
                        ' later connections still prompting.
                        bCompleteWithoutRefValidated = True
                    Else
                        Return False
                    End If
                End If
            End If

            ' The flag is tested in the condition itself, so an approval given for the first rule
            ' also covers this rule for every later connection in the run.
            If drDefinition("bAlternateRefFormatMandatory") AndAlso drConnection("AlternativeReference") & "" = "" AndAlso Not bCompleteWithoutRefValidated Then
                ' A sale order channel of 3 gets a different prompt text. The rights check and the
                ' outcome are the same on both branches.
                If ChannelID = 3 Then
                    If MessageBox.Show(GetResourceString("frmSaleConnections_UpgradeRef_B2B_msg"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Not frmUserRightsValidate.VerifyUserRight(1056, 2, LogedInEmployeeID, True) Then
                            Return False
                        End If
                        bCompleteWithoutRefValidated = True
                    Else
                        Return False
                    End If
                Else
                    If MessageBox.Show(GetResourceString("frmSaleConnectionWizard_AltAgreementRefOverride"), "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                        If Not frmUserRightsValidate.VerifyUserRight(1056, 2, LogedInEmployeeID, True) Then
                            Return False
                        End If
                        bCompleteWithoutRefValidated = True
                    Else
                        Return False
                    End If
                End If
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

#End Region

#Region "Data Grid Events"

    ''' <summary>
    ''' Wrapping is on in CreateGridStyle, so row heights depend on column widths and are
    ''' recalculated after each resize. Errors are ignored here so that resizing never shows a
    ''' dialog.
    ''' </summary>
    Private Sub dgResult_ColumnWidthChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewColumnEventArgs) Handles dgResult.ColumnWidthChanged
        Try
            AutoResizeRows()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sorting reorders the rows, so the editable-cell colouring from GridStylingSetEditableColor
    ''' is applied again, and row heights are recomputed for the new order.
    ''' </summary>
    Private Sub dgResult_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgResult.Sorted
        Try
            GridStylingSetEditableColor(dgResult)
            AutoResizeRows()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The grid can reuse one TextBox editing control across cells. The digit filter is therefore
    ''' always detached first and attached again only for cells whose format is "#0", which in this
    ''' grid is the Phone Number column. Without the removal, handlers would pile up, and other text
    ''' columns such as Reference would inherit the digit-only rule.
    ''' </summary>
    Private Sub dgResult_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgResult.EditingControlShowing
        Try
            If TypeOf e.Control Is TextBox Then
                RemoveHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                ' String.Compare is case-sensitive here regardless of Option Compare Text. The
                ' format string is compared exactly.
                If String.Compare(e.CellStyle.Format, "#0") = 0 Then
                    ' Limits typed phone numbers to 20 characters.
                    DirectCast(e.Control, TextBox).MaxLength = 20
                    AddHandler DirectCast(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress_Integer
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Accepts only digits and Backspace (character code 8). Any other key, such as a space, "+" or
    ''' "-", is marked handled and never reaches the cell.
    ''' </summary>
    Private Sub textBox_KeyPress_Integer(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub

#End Region

#Region "Constructor"

    ''' <summary>
    ''' Used for dispatch-based connecting, and stores only the despatch ID. mdsAlreadyConnected and
    ''' mdsSaleConnections stay Nothing, and the ConnectWhenDispatching and UndoConnect code
    ''' dereferences both, so this constructor fits the ConnectAfterDispatch mode.
    ''' </summary>
    Public Sub New(ByVal DespatchID As Integer)
        MyBase.New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miDespatchID = DespatchID
    End Sub

    ''' <summary>
    ''' Used for sale-order-based connecting and undoing. It keeps references to the caller's
    ''' datasets, so the edits made by ConnectWhenDespatching and UndoConnect land directly in the
    ''' caller's objects.
    ''' </summary>
    Public Sub New(ByVal SaleOrderID As Integer, ByRef dsAlreadyConnected As DataSet, ByVal dsSaleConnections As DataSet)
        MyBase.New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miSaleOrderID = SaleOrderID
        mdsAlreadyConnected = dsAlreadyConnected
        mdsSaleConnections = dsSaleConnections
    End Sub

#End Region

#Region "Private Function"

    ''' <summary>
    ''' Builds mdsConnectionSearch for the current mode. After-dispatch mode only fetches rows. The
    ''' dispatching mode keeps rows that belong to the caller's sale connections, can be connected,
    ''' and are not already connected; it fills an empty phone number from the sale order. Undo mode
    ''' keeps only the already-connected rows, ticks them and pre-fills them with the values staged
    ''' earlier. Rows that are filtered out are deleted, so the bound view hides them. The function
    ''' never sets a return value; callers rely only on its side effects.
    ''' </summary>
    Private Function SearchConnection() As Boolean
        Dim bAllocated, bStandAlone As Boolean
        Dim dtProduct As DataTable
        Dim dtProductClass As DataTable
        Try
            Select Case mCurrentConnectMode
                Case enumConnectMode.ConnectAfterDispatch
                    mdsConnectionSearch = New DataSet
                    ' Merging into a new DataSet discards the rows left from any earlier search.
                    mdsConnectionSearch.Merge(oWS.ConnectionSearchForConnectAfterDispatchComplete(miDespatchID, 2, True, LogedInSiteID, LogedInEmployeeID, DealerCode))
                Case enumConnectMode.ConnectWhenDispatching
                    mdsConnectionSearch = New DataSet
                    mdsConnectionSearch.Merge(oWS.ConnectionSearchForConnectWhenDispatching(miSaleOrderID, 0, True, LogedInSiteID, LogedInEmployeeID, DealerCode))


                    ' Product and product class tables come from the session cache and are passed
                    ' through to the allocation checks.
                    dtProduct = dsCache.Tables("tblProduct")
                    dtProductClass = dsCache.Tables("tblProductClass")

                    For Each dr As DataRow In mdsConnectionSearch.Tables(0).Rows

                        If mdsSaleConnections.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID")).Length > 0 Then

                            ' IsConnectionStandalone is asked only when the connection is not
                            ' fully allocated. A fully allocated connection therefore always has
                            ' bStandAlone False, and either flag being True keeps the row.
                            bAllocated = frmDespatchNSimple.IsConnectionFullyAllocated(dr("ConnectionID"), mdsSaleConnections.Tables("tblConnectionComponent"), dtProduct, dtProductClass)
                            If bAllocated = False Then
                                bStandAlone = frmDespatchNSimple.IsConnectionStandalone(dr("ConnectionID"), mdsSaleConnections.Tables("tblConnectionComponent"), dtProduct, dtProductClass)
                            Else
                                bStandAlone = False
                            End If
                            'Always delete connections that cannot be connected
                            If bAllocated = True OrElse bStandAlone = True Then
                                'Delete any connections which change the values are saved here by the user

                                If mdsAlreadyConnected.Tables.Count > 0 AndAlso Not IsNothing(mdsAlreadyConnected.Tables("tblConnection")) AndAlso mdsAlreadyConnected.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID")).Length > 0 Then
                                    ' A connection already staged in mdsAlreadyConnected is not
                                    ' offered again.
                                    dr.Delete()
                                Else
                                    ' DBNull is checked first because comparing DBNull with ""
                                    ' would throw. With Option Compare Text the empty-string test
                                    ' is case-insensitive, which makes no difference for "".
                                    If IsDBNull(dr("PhoneNumber")) OrElse dr("PhoneNumber") = "" Then 'it is inconvenient when connect pop up phone number field empty
                                        ' The sale order row is known to exist, because the outer
                                        ' condition already found at least one match for this
                                        ' ConnectionID.
                                        Dim drSaleOrder As DataRow = mdsSaleConnections.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID"))(0)
                                        If Not IsDBNull(drSaleOrder("PhoneNumber")) AndAlso Not drSaleOrder("PhoneNumber") = "" Then
                                            dr("PhoneNumber") = drSaleOrder("PhoneNumber")
                                        End If
                                    End If
                                End If
                            Else
                                'Delete the row and enable the part of the connection which cannot be connected
                                dr.Delete()
                            End If
                        Else
                            'if dr row not contains inside the dataset then delete the dr from this grid
                            dr.Delete()
                        End If

                    Next
                    ' Accepts pending changes in the caller's mdsSaleConnections, not in the
                    ' search dataset. The deletions in tblConnectionSearch stay pending and are
                    ' only hidden by the view.
                    mdsSaleConnections.AcceptChanges()
                ' Runs the same search as the dispatching mode, but keeps a different set of rows.
                Case enumConnectMode.UndoConnect
                    mdsConnectionSearch = New DataSet
                    mdsConnectionSearch.Merge(oWS.ConnectionSearchForConnectWhenDispatching(miSaleOrderID, 0, True, LogedInSiteID, LogedInEmployeeID, DealerCode))


                    dtProduct = dsCache.Tables("tblProduct")
                    dtProductClass = dsCache.Tables("tblProductClass")
                    For Each dr As DataRow In mdsConnectionSearch.Tables(0).Rows
                        If mdsSaleConnections.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID")).Length > 0 Then
                            If mdsAlreadyConnected.Tables.Count > 0 AndAlso Not IsNothing(mdsAlreadyConnected.Tables("tblConnection")) AndAlso mdsAlreadyConnected.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID")).Length > 0 Then
                                ' The first staged row for this connection supplies the values
                                ' shown for editing.
                                Dim drConnection As DataRow = mdsAlreadyConnected.Tables("tblConnection").Select("ConnectionID=" & dr("ConnectionID"))(0)
                                ' Rows are pre-ticked, so pressing OK straight away undoes every
                                ' staged connection for this sale order.
                                dr("IsSelected") = True
                                dr("PhoneNumber") = IIf(IsDBNull(drConnection("PhoneNumber")), "", drConnection("PhoneNumber"))
                                dr("Reference") = IIf(IsDBNull(drConnection("Reference")), "", drConnection("Reference"))
                                ' A missing ActivatedDate falls back to the current time, so the
                                ' date column always has a value.
                                dr("ConnectionDate") = IIf(IsDBNull(drConnection("ActivatedDate")), Date.Now, drConnection("ActivatedDate"))
                                dr("UserName") = IIf(IsDBNull(drConnection("UserName")), "", drConnection("UserName"))
                                dr("PACNumber") = IIf(IsDBNull(drConnection("PACNumber")), "", drConnection("PACNumber"))
                                ' The expiry date stays DBNull when absent, whereas the text
                                ' fields fall back to an empty string.
                                dr("PACExpiryDate") = IIf(IsDBNull(drConnection("PACExpiryDate")), DBNull.Value, drConnection("PACExpiryDate"))
                                dr("AlternativeReference") = IIf(IsDBNull(drConnection("AlternativeReference")), "", drConnection("AlternativeReference"))
                            Else
                                dr.Delete()
                            End If
                        Else
                            dr.Delete()
                        End If
                    Next
                    mdsSaleConnections.AcceptChanges()
            End Select

        Catch ex As Exception
            ' Sends any error on to the Load handler, which reports it.
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Columns are built before the view is bound, because automatic column generation is switched
    ''' off. The view allows edits but no adding or deleting of data rows. If mdsConnectionSearch is
    ''' Nothing, the grid keeps only its columns and styling.
    ''' </summary>
    Private Function BindSerchData() As Boolean
        Try
            CreateGridStyle()
            ' Guards against binding before any search has filled the dataset.
            If Not mdsConnectionSearch Is Nothing Then
                mdvSearchData = mdsConnectionSearch.Tables("tblConnectionSearch").DefaultView

                With mdvSearchData
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With
                dgResult.DataSource = mdvSearchData
            End If

            GridStylingSetEditableColor(dgResult)
            AutoResizeRows()
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid's columns. Columns.Clear runs first, so repeated calls do not duplicate
    ''' columns. With AutoGenerateColumns False, only the nine columns added here are shown, each
    ''' tied to the tblConConnectionSearch field named in its second argument.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            GridStyling(dgResult)            'To set the properties of the grid

            With dgResult
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = True
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                .AllowUserToResizeRows = False
                .RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.DisableResizing
                .RowHeadersWidth = 22
            End With

            With dgResult.Columns
                .Clear()

                ' The Select column is the boolean tick box that sets IsSelected, which all
                ' selection filters in this form read.
                .Add(AddDataGridViewColumn("Select", "IsSelected", 45, DataGridViewContentAlignment.TopCenter, False, GridColumnType.BoolColumn))
                ' The "#0" format argument is what the EditingControlShowing handler matches to
                ' apply the digit-only filter and the 20-character limit.
                .Add(AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "#0", Nothing))
                .Add(AddDataGridViewColumn("Connection Ref.", "Reference", 100, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("Connection Details", "ConnectionDetails", 275, DataGridViewContentAlignment.MiddleLeft, True))
                ' Connection Date is edited as a calendar column in dd/MMM/yyyy format. Its value
                ' becomes the ActivatedDate and the base for the renewal and commission dates in
                ' the connect methods.
                .Add(AddDataGridViewColumn("Connection Date", "ConnectionDate", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, , , DataGridViewColumnSortMode.Automatic, Date.Now))
                .Add(AddDataGridViewColumn("User Name", "UserName", 150, DataGridViewContentAlignment.MiddleLeft))
                .Add(AddDataGridViewColumn("PAC Number", "PACNumber", 150, DataGridViewContentAlignment.MiddleLeft))
                ' PAC Expiry Date is read by PacNumberValidation and PacNumberStatus, so an edit
                ' here changes both the validation prompt and the PacNumberReceivedID summary.
                .Add(AddDataGridViewColumn("PAC Expiry Date", "PACExpiryDate", 100, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.Calender, "dd/MMM/yyyy", Nothing, Nothing, , , DataGridViewColumnSortMode.Automatic))
                .Add(AddDataGridViewColumn("Alternative Reference", "AlternativeReference", 150, DataGridViewContentAlignment.MiddleLeft))
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Counts ticked rows and writes the count into lblCount, for example "3 connection(s)
    ''' selected", with the phrase passed through TranslateText. In this form only Select All and
    ''' Select None call it.
    ''' </summary>
    Private Sub DisplayCount()
        Try
            miCountSelect = 0
            Dim strMess As String = ""

            ' Committing first also permanently removes the rows deleted by SearchConnection, so
            ' only live rows remain to be counted.
            mdsConnectionSearch.Tables(0).AcceptChanges()
            ' Rows whose IsSelected is DBNull do not match "=True", so they are not counted.
            If mdsConnectionSearch.Tables(0).Select("IsSelected=True").Length > 0 Then
                miCountSelect = mdsConnectionSearch.Tables(0).Select("IsSelected=True").Length
            Else
                miCountSelect = 0
            End If

            lblCount.Text = miCountSelect & " " & TranslateText("connection(s) selected", "")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Checks a connection against its definition in the session cache. It fails if the definition
    ''' is missing. It requires a PhoneNumber unless the definition says the network assigns the
    ''' number or marks the connection non-mobile, and it requires a customer when the definition
    ''' makes one mandatory. Example: if IsNetworkAssignsPhoneNumber is False, bNonMobileConnection
    ''' is False and the phone number is empty, the phone message is shown and the function returns
    ''' False.
    ''' </summary>
    Private Function ValidateConnection(ByVal dsDetail As DataSet, ByVal connectionID As Integer) As Boolean
        Dim drDefinition As DataRow
        Dim dtSaleConnectionComponent, dtSaleConnection As DataTable
        Dim SaleOrderConnectionDefinitionID, SaleOrderConnectionCustomer As Integer
        Dim bIsNonMobileConnection As Boolean
        Try
            dtSaleConnection = dsDetail.Tables("tblConnection")
            dtSaleConnectionComponent = dsDetail.Tables("tblConnectionComponent")

            SaleOrderConnectionDefinitionID = dtSaleConnection.Select(" ConnectionID =" & connectionID)(0)("ConnectionDefinitionID")
            ' A DBNull CustomerID becomes 0, which the customer check later treats as no customer.
            SaleOrderConnectionCustomer = IIf(IsDBNull(dtSaleConnection.Select(" ConnectionID =" & connectionID)(0)("CustomerID")), 0, dtSaleConnection.Select(" ConnectionID =" & connectionID)(0)("CustomerID"))

            'Connection cache table
            Dim dtConnectionDefinition, dtConnectionDefinitionComponentProductClass, dtConnectionDefinitionComponent As DataTable

            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")

            If dtConnectionDefinition.Select("ConnectionDefinitionID=" & SaleOrderConnectionDefinitionID).Length > 0 Then
                drDefinition = dtConnectionDefinition.Select("ConnectionDefinitionID=" & SaleOrderConnectionDefinitionID)(0)
            End If

            If drDefinition Is Nothing Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_ConnectionDefinitionValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Return False
            Else
                bIsNonMobileConnection = CBool(drDefinition("bNonMobileConnection"))
            End If

            Dim bNetworkPhoneNumber As Boolean = False
            Dim drConnectionDefinitionComponentProductClass As DataRow
            ' Reads the same definition row again to get IsNetworkAssignsPhoneNumber. When the
            ' definition ID is 0 or less, the flag stays False, so the phone rule applies.
            If Not dtConnectionDefinition Is Nothing Then
                ' The non-short-circuit And evaluates both sides, which here only reads a count.
                If SaleOrderConnectionDefinitionID > 0 And dtConnectionDefinition.Rows.Count > 0 Then
                    drConnectionDefinitionComponentProductClass = dtConnectionDefinition.Select("ConnectionDefinitionID=" & SaleOrderConnectionDefinitionID)(0)
                    If Not drConnectionDefinitionComponentProductClass Is Nothing AndAlso drConnectionDefinitionComponentProductClass.Table.Rows.Count > 0 Then
                        If drConnectionDefinitionComponentProductClass("IsNetworkAssignsPhoneNumber") = True Then
                            bNetworkPhoneNumber = True
                        Else
                            bNetworkPhoneNumber = False
                        End If
                    End If
                End If

            End If

            If bNetworkPhoneNumber = False Then
                If Not bIsNonMobileConnection Then
                    ' The phone number is read from the sale order row, which the caller has
                    ' already overwritten with the grid value.
                    If dtSaleConnection.Select(" ConnectionID =" & connectionID)(0)("PhoneNumber") & "" = "" Then
                        MsgBox(GetResourceString("frmSaleConnectionWizard_PhoneNoValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                        Return False
                    End If
                End If
            End If

            ' The mandatory-customer rule applies to every connection type, including those exempt
            ' from the phone rule.
            If drDefinition("bCustomerMandatory") AndAlso SaleOrderConnectionCustomer = 0 Then
                MsgBox(GetResourceString("frmSaleConnectionWizard_CustomerValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                Return False
            End If

            Return True
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try

    End Function

    ''' <summary>
    ''' Acts only when a credit check row with this ID has a non-empty NetworkSaleID; otherwise it
    ''' returns True without contacting anything. Matching rows are copied into a new DataSet and
    ''' passed to CompleteRegistration while a progress window runs on a separate thread. Every
    ''' returned row with an ErrorMsg adds one line, formatted by FormatMsg, to a message; if any
    ''' exist, the message is shown and the result is False. Exceptions return False without any
    ''' message.
    ''' </summary>
    Private Function Provision(ByVal dtCreditCheck As DataTable, ByVal CreditCheckID As Integer) As Boolean
        Dim ws As New wsi.wsIntegration
        Dim msg, mobilenumber, sMsg As String
        Dim dsProvision, dsdata As DataSet
        dsdata = New DataSet
        Dim newthread As Threading.Thread
        Dim dr As DataRow

        Try
            ' Uppercasing the whole server path lets the replacement match "WSMAIN" in any letter
            ' case, and the rest of the path is uppercased along with it.
            ws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ' A NetworkSaleID of DBNull does not satisfy the "<>''" filter, so such rows count the
            ' same as empty ones.
            If dtCreditCheck.Select("NetworkSaleID<>''" & " and CreditCheckID=" & CreditCheckID).Length > 0 Then
                dsdata.Merge(dtCreditCheck.Select(" CreditCheckID=" & CreditCheckID))
                ' These shared flags and the progress message are how this method controls the
                ' progress thread. The abort flag is reset before the thread starts and set to
                ' True on every exit after that.
                gbAbortPregressThread = False
                gsProgressMessage = "Completing network registration..."
                gbShowTPointLog = True
                newthread = New Threading.Thread(AddressOf ShowProgressWindow)
                newthread.Start()
                ' The call runs on the UI thread, which is why the progress window needs its own
                ' thread.
                dsProvision = ws.CompleteRegistration(3, dsdata)
                If dsProvision.Tables("tblCreditCheck").Select("ErrorMsg<>''").Length > 0 Then
                    gbAbortPregressThread = True
                    For Each dr In dsProvision.Tables("tblCreditCheck").Select("ErrorMsg<>''")
                        mobilenumber = dr("msisdn")
                        sMsg = FormatMsg(dr("ErrorMsg").ToString, mobilenumber)
                        ' msg starts as Nothing, which concatenates as an empty string, so the
                        ' combined text begins with a line break before the first formatted error.
                        msg = msg & vbNewLine & sMsg
                    Next
                End If
                ' The same filter is repeated to decide between showing the collected errors and
                ' reporting success.
                If dsProvision.Tables("tblCreditCheck").Select("ErrorMsg<>''").Length > 0 Then
                    MsgBox(msg, MsgBoxStyle.Information, "calritro connect")
                    Return False
                Else
                    gbAbortPregressThread = True
                    Return True
                End If
            Else
                Return True
            End If
        Catch ex As Exception
            gbAbortPregressThread = True
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Summarises ProofCompletedID over all current connection rows. If every row is null or 1, the
    ''' result is NotApplicable; if every row is 4 or 1, Completed; if every row is 2, NotCompleted;
    ''' anything else is PartiallyCompleted. Example: for values 1, 4, 4, the first count is 1 of 3,
    ''' the second is 3 of 3, so the result is Completed. For null and 4, the counts are 1, 1 and 0
    ''' of 2, so the result is PartiallyCompleted, because null does not match "=4". An empty or
    ''' missing table is NotApplicable.
    ''' </summary>
    Private Function ProofStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Dim iConnection, iProofCompletedID As Integer
        Try
            If dtConnection Is Nothing Then Return SaleOrderCommonStatus.NotApplicable
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return SaleOrderCommonStatus.NotApplicable

            iConnection = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            ' isnull maps a missing value to 1, so connections with no value count with those
            ' equal to 1 for the NotApplicable test only.
            iProofCompletedID = dtConnection.Select("isnull(ProofCompletedID,1) =1", Nothing, DataViewRowState.CurrentRows).Length

            If iConnection = iProofCompletedID Then Return SaleOrderCommonStatus.NotApplicable

            iProofCompletedID = dtConnection.Select("ProofCompletedID =4 or ProofCompletedID =1", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iProofCompletedID Then Return SaleOrderCommonStatus.Completed

            iProofCompletedID = dtConnection.Select("ProofCompletedID =2", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iProofCompletedID Then Return SaleOrderCommonStatus.NotCompleted

            Return mCommon.SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return SaleOrderCommonStatus.NotCompleted
        End Try

    End Function

    ''' <summary>
    ''' Same counting scheme as ProofStatus, applied to CreditCheckCompletedID. Example: values 2, 2
    ''' give NotCompleted, and values 2, 4 give PartiallyCompleted.
    ''' </summary>
    Private Function CreditCheckStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Dim iConnection, iCreditCheckCompletedID As Integer
        Try
            If dtConnection Is Nothing Then Return SaleOrderCommonStatus.NotApplicable
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return SaleOrderCommonStatus.NotApplicable

            iConnection = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length
            ' Nulls count as 1 only here. The later "=4 or =1" and "=2" filters skip null rows.
            iCreditCheckCompletedID = dtConnection.Select("isnull(CreditCheckCompletedID,1) =1", Nothing, DataViewRowState.CurrentRows).Length

            If iConnection = iCreditCheckCompletedID Then Return SaleOrderCommonStatus.NotApplicable

            iCreditCheckCompletedID = dtConnection.Select("CreditCheckCompletedID =4 or CreditCheckCompletedID =1", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iCreditCheckCompletedID Then Return SaleOrderCommonStatus.Completed

            iCreditCheckCompletedID = dtConnection.Select("CreditCheckCompletedID =2", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iCreditCheckCompletedID Then Return SaleOrderCommonStatus.NotCompleted

            Return mCommon.SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return SaleOrderCommonStatus.NotCompleted
        End Try

    End Function

    ''' <summary>
    ''' Looks only at connections with status 1 or 2 that have an ExistingPhoneNumberForPort; if
    ''' there are none, the result is NotApplicable. If all of them lack a PACNumber or have an
    ''' expired one, the result is NotCompleted; if all have a PACNumber that has not expired,
    ''' Completed; otherwise PartiallyCompleted. The connect methods set status 3 before calling
    ''' this, so the connections just completed drop out of the count.
    ''' </summary>
    Private Function PacNumberStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Dim iConnection, iPacNumberReceivedID As Integer
        Try
            If dtConnection Is Nothing Then Return SaleOrderCommonStatus.NotApplicable
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return SaleOrderCommonStatus.NotApplicable

            iConnection = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>''", Nothing, DataViewRowState.CurrentRows).Length


            If iConnection = 0 Then Return SaleOrderCommonStatus.NotApplicable

            ' A null PACExpiryDate is replaced by the 01/01/1800 value, which both filters treat
            ' as no expiry. A row is counted as lacking a PAC when the number is empty, or when a
            ' real expiry date lies before today.
            iPacNumberReceivedID = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>'' and  (isnull(PACNumber,'') ='' or (isnull(PACExpiryDate,'01/01/1800')<>'01/01/1800' and isnull(PACExpiryDate,'01/01/1800')<'" & Now.Date & "' ))", Nothing, DataViewRowState.CurrentRows).Length

            If iConnection = iPacNumberReceivedID Then Return SaleOrderCommonStatus.NotCompleted

            ' The exact opposite of the previous filter: a PAC is present, and the expiry is
            ' either absent or today or later. Together the two filters split the counted rows
            ' with no overlap.
            iPacNumberReceivedID = dtConnection.Select("(ConnectionStatusID= 1 or ConnectionStatusID= 2) and isnull(ExistingPhoneNumberForPort,'') <>'' and  isnull(PACNumber,'') <>'' and (isnull(PACExpiryDate,'01/01/1800')='01/01/1800' or isnull(PACExpiryDate,'01/01/1800')>='" & Now.Date & "' )", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iPacNumberReceivedID Then Return SaleOrderCommonStatus.Completed

            Return SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return SaleOrderCommonStatus.NotCompleted
        End Try

    End Function

    ''' <summary>
    ''' If every current connection has status 1 or 2, the result is NotCompleted; if every one has
    ''' status 3 or 4, Completed; otherwise PartiallyCompleted. Example: after one of two
    ''' connections is set to 3 while the other stays at 1, neither count reaches 2, so the sale
    ''' order becomes PartiallyCompleted.
    ''' </summary>
    Private Function SaleConnectionStatus(ByVal dtConnection As DataTable) As SaleOrderCommonStatus
        Dim iConnection, iConnectionCompletedID As Integer
        Try
            If dtConnection Is Nothing Then Return SaleOrderCommonStatus.NotApplicable
            If dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length = 0 Then Return SaleOrderCommonStatus.NotApplicable

            iConnection = dtConnection.Select(Nothing, Nothing, DataViewRowState.CurrentRows).Length

            iConnectionCompletedID = dtConnection.Select("ConnectionStatusID =1 or ConnectionStatusID =2", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iConnectionCompletedID Then Return SaleOrderCommonStatus.NotCompleted

            iConnectionCompletedID = dtConnection.Select("ConnectionStatusID =3 or ConnectionStatusID =4", Nothing, DataViewRowState.CurrentRows).Length
            If iConnection = iConnectionCompletedID Then Return SaleOrderCommonStatus.Completed

            Return mCommon.SaleOrderCommonStatus.PartiallyCompleted
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return SaleOrderCommonStatus.NotCompleted
        End Try

    End Function

    ''' <summary>
    ''' Maps network error text to a message for the user. An exact match on the remote-server text
    ''' is returned unchanged. Otherwise the Contains checks run in order and the first match wins.
    ''' Text that matches none of them has its imei and msisdn tags and the payload hint removed.
    ''' Example: "&lt;imei&gt;123&lt;/imei&gt; Invalid payload - please consult wsdl" becomes "123
    ''' Invalid payload - please consult wsdl" after the tag removal and Trim, and then "123 " once
    ''' the hint is cut, because Trim ran earlier.
    ''' </summary>
    Private Function FormatMsg(ByVal msg As String, ByVal msisdn As String) As String
        ' With Option Compare Text, this equality test ignores letter case, while the Contains
        ' checks below are case-sensitive.
        If msg = "Unable to connect to the remote server." Then
            Return msg
        End If

        ' Both "unknown" texts produce the same message, with the phone number appended.
        If msg.Contains("ICCID unknown") Then
            msg = "Sim serial number or phone number is not recognised by the network.  (Phone Number: " & msisdn & ")"
            Return msg
        End If


        If msg.Contains("ICCID is not known") Then
            msg = "Sim serial number or phone number is not recognised by the network.  (Phone Number: " & msisdn & ")"
            Return msg
        End If


        If msg.Contains("has already been assigned") Then
            msg = "Sim serial number already been assigned. (Phone Numner: " & msisdn & ") "
            Return msg
        End If

        If msg.Contains("MSISDN cannot be greater than 12 characters.") Then
            msg = "Phone number cannot exceed 12 characters (Phone Numner: " & msisdn & ") "
            Return msg
        End If

        If msg.Contains("IMEI is an invalid serial number.") Then
            msg = "Invalid IMEI number. (Phone Numner: " & msisdn & ") "
            Return msg
        End If

        ' A closed connection is reported with the same text that the first check lets through
        ' unchanged.
        If msg.Contains("The underlying connection was closed") Then
            msg = "Unable to connect to the remote server."
            Return msg
        End If

        msg = msg.Replace("<imei>", "")
        msg = msg.Replace("</imei>", "").Trim
        msg = msg.Replace("Invalid payload - please consult wsdl", "")
        msg = msg.Replace("<msisdn>", "")
        msg = msg.Replace("</msisdn>", "")
        Return msg

    End Function

    ''' <summary>
    ''' Completes the ticked connections one sale order at a time and saves each order through
    ''' SaleOrderSave. For each order it loads fresh data, copies the grid values into each ticked
    ''' connection, validates them, marks the connection active with status 3, sets renewal,
    ''' component and commission dates, provisions non-B2B connections, and recomputes the four
    ''' status columns. The first failed check returns False straight away. Orders saved earlier in
    ''' the same run stay saved, and the failing order's edits are dropped with its local copy.
    ''' </summary>
    Private Function ConnectAfterDespatchCompleted() As Boolean
        Dim dvConnectionResult As DataView
        Dim dr, drConnection, drSaleOrder As DataRow
        Dim iSaleOrderID As Integer = 0
        Dim iarrSaleOrderID() As Integer

        Dim dsSaleOrder, dsSaleOrderForNetwork As DataSet
        Dim dtSaleConnectionComponent, dtSaleConnectionComponentCommission, dtConnectionDetailsSaved, dtSaleConnection As DataTable
        Dim dtConnectionDefinition As DataTable
        Dim dtCreditCheck As DataTable
        Dim dtSaleOrder As DataTable
        Dim dtProduct As DataTable
        Dim dtProductClass As DataTable
        Dim iSaleOrderConnectionID, iSaleOrderChanneID, iCustomer, iProductClassID As Integer
        Dim dSaleOrderConnectionActivatedDate As DateTime
        Dim iSaleOrderConnectionDuration As Integer
        Dim iConnectionTypeID As Integer
        Dim sConnectionPhoneNumber As String
        Dim dSaleOrderConnectionRenwalDate As Date
        Dim iSaleOrderConnectionDefinitionID As Integer
        Dim iConnectionDefinitionNetworkID As Integer
        Dim sRemainingAirtimeDays As Object
        Dim drProductCategoryCommissionElement As DataRow
        Dim drTrackableNumber() As DataRow
        Dim dsConnectionTrackableNumberList As DataSet
        Dim sphone, siccid As String
        Dim iTrackableItemID As Integer
        Dim iCreditCheckID As Integer
        Dim drPoductCategoryCommission As DataRow
        Dim iSiteID As Integer

        Try
            dvConnectionResult = dgResult.DataSource

            iSaleOrderID = 0
            ' Reference overrides are granted per run, so an approval from a previous OK press
            ' must not apply.
            bCompleteWithoutRefValidated = False

            ' Sorting by SaleOrderID puts equal IDs next to each other, so comparing each row with
            ' the previous ID removes duplicates. For example, ticked rows on orders 7, 5, 7 are
            ' read as 5, 7, 7 and give the list {5, 7}. Because the loop starts from 0, a row
            ' whose SaleOrderID is 0 would look like a repeat and would not be added.
            For Each dr In dvConnectionResult.Table.Select("IsSelected", "SaleOrderID")
                If Not iSaleOrderID = dr("SaleOrderID") Then
                    iSaleOrderID = dr("SaleOrderID")

                    If iarrSaleOrderID Is Nothing Then
                        ' The array grows by one slot for each new order. The new ID then goes
                        ' into the last slot.
                        ReDim Preserve iarrSaleOrderID(0)
                    Else
                        ReDim Preserve iarrSaleOrderID(iarrSaleOrderID.GetUpperBound(0) + 1)
                    End If
                    iarrSaleOrderID(iarrSaleOrderID.Length - 1) = iSaleOrderID
                End If
            Next

            If Not iarrSaleOrderID Is Nothing AndAlso iarrSaleOrderID.Length > 0 Then
                Me.Cursor = Cursors.WaitCursor

                For Each iSaleOrderID In iarrSaleOrderID
                    dtProduct = cSession.dsCache.Tables("tblProduct")
                    dtProductClass = cSession.dsCache.Tables("tblProductClass")
                    dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")

                    ' Each order is loaded again from the web service, so all edits below apply to
                    ' this fresh copy and never to the grid's rows.
                    dsSaleOrder = oWS.SaleOrderDataList(iSaleOrderID, DealerCode)
                    dtSaleConnection = dsSaleOrder.Tables("tblConnection")
                    dtSaleConnectionComponent = dsSaleOrder.Tables("tblConnectionComponent")
                    dtSaleOrder = dsSaleOrder.Tables("tblSaleOrder")
                    dtCreditCheck = dsSaleOrder.Tables("tblCreditCheck")
                    ' The channel of the first sale order row decides whether commissions are
                    ' updated or network provisioning is run, for every connection in this order.
                    iSaleOrderChanneID = dtSaleOrder.Rows(0)("ChannelID")
                    If iSaleOrderChanneID = SaleOrderChannel.B2B Then
                        dtSaleConnectionComponentCommission = dsSaleOrder.Tables("tblConnectionComponentCommission")
                    End If

                    ' isnull maps a DBNull tick to 0, so only rows ticked True are processed for
                    ' this order.
                    For Each drSaleOrder In dvConnectionResult.Table.Select("isnull(IsSelected,0) =1 and SaleOrderID =" & iSaleOrderID)
                        iSaleOrderConnectionID = drSaleOrder("ConnectionID")

                        ' Throws if the order no longer holds this connection. The handler below
                        ' resets the cursor and passes the error to btnOK_Click.
                        drConnection = dtSaleConnection.Select("ConnectionID =" & iSaleOrderConnectionID)(0)

                        'Fetch phone number, reference , date
                        iCustomer = IIf(IsDBNull(dtSaleConnection.Select(" ConnectionID =" & iSaleOrderConnectionID)(0)("CustomerID")), 0, dtSaleConnection.Select(" ConnectionID =" & iSaleOrderConnectionID)(0)("CustomerID"))
                        ' The grid values are written into the sale order row before validation,
                        ' because the validators read from dtSaleConnection rather than from the
                        ' grid.
                        dSaleOrderConnectionActivatedDate = drSaleOrder("ConnectionDate")
                        drConnection("PhoneNumber") = drSaleOrder("PhoneNumber")
                        drConnection("Reference") = drSaleOrder("Reference")
                        drConnection("ActivatedDate") = dSaleOrderConnectionActivatedDate
                        drConnection("UserName") = drSaleOrder("UserName")
                        drConnection("PACNumber") = drSaleOrder("PACNumber")
                        drConnection("PACExpiryDate") = drSaleOrder("PACExpiryDate")
                        drConnection("AlternativeReference") = drSaleOrder("AlternativeReference")

                        'check phono number
                        If Not ValidateConnection(dsSaleOrder, iSaleOrderConnectionID) Then
                            Me.Cursor = Cursors.Default
                            Return False
                        End If

                        'check PacNumber
                        If Not PacNumberValidation(dtSaleConnection, iSaleOrderConnectionID) Then
                            Me.Cursor = Cursors.Default
                            Return False
                        End If

                        'check Reference
                        If Not AgreementReferenceValidation(dtSaleConnection, dtConnectionDefinition, iSaleOrderConnectionID, iSaleOrderChanneID) Then
                            Me.Cursor = Cursors.Default
                            Return False
                        End If

                        ' These flags are written only after all three checks pass, so a rejected
                        ' connection is never marked active.
                        drConnection("bActive") = 1
                        drConnection("ConnectionStatusID") = 3
                        drConnection("RegisteredDate") = Date.Now

                        ' Prepay connections get no renewal date. Other connections renew after
                        ' the ConnectionDuration, in months, of the main tariff's product class,
                        ' counted from the activation date.
                        If IIf(IsDBNull(drConnection("bPrePay")), 0, drConnection("bPrePay")) Then
                            drConnection("RenewalDate") = DBNull.Value
                        Else
                            Dim dr1() As DataRow = dtProduct.Select(" ProductID =" & drConnection("MainTariffID"))
                            If dr1.Length > 0 Then
                                iProductClassID = dr1(0)("ProductClassID")
                            Else
                                ' When the tariff is not in the cached product table, the cache is
                                ' refreshed and the lookup is repeated. If the tariff is still
                                ' missing, the repeated lookup throws.
                                UpdateProductCache(drConnection("MainTariffID"))
                                iProductClassID = dtProduct.Select(" ProductID =" & drConnection("MainTariffID"))(0)("ProductClassID")
                            End If

                            ' A null ConnectionDuration gives 0 months, so the renewal date equals
                            ' the activation date.
                            iSaleOrderConnectionDuration = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ConnectionDuration"))

                            ' DateAdd by months clamps to the end of the month. For example, day
                            ' 31 plus one month lands on the last day of a 30-day month.
                            drConnection("RenewalDate") = DateAdd(DateInterval.Month, iSaleOrderConnectionDuration, dSaleOrderConnectionActivatedDate)

                            iConnectionTypeID = drConnection("ConnectionTypeID")

                            ' For connection type 2, the renewal date is pushed further out by the
                            ' remaining days returned by GetConnectionRemainingDays. For example,
                            ' a 24-month renewal plus 10 remaining days ends 10 days later. The
                            ' result is converted with CDbl, so a non-numeric value would throw.
                            If iConnectionTypeID = 2 Then
                                sConnectionPhoneNumber = drConnection("PhoneNumber")
                                dSaleOrderConnectionRenwalDate = drConnection("RenewalDate")
                                iSaleOrderConnectionDefinitionID = IIf(IsDBNull(drConnection("ConnectionDefinitionID")), 0, drConnection("ConnectionDefinitionID"))
                                iConnectionDefinitionNetworkID = 0
                                ' A definition that is missing from the cache, or has a null
                                ' NetworkID, passes network 0 to the remaining-days lookup.
                                If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iSaleOrderConnectionDefinitionID).Length > 0 Then
                                    iConnectionDefinitionNetworkID = IIf(IsDBNull(dtConnectionDefinition.Select("ConnectionDefinitionID=" & iSaleOrderConnectionDefinitionID)(0)("NetworkID")), 0, dtConnectionDefinition.Select("ConnectionDefinitionID=" & iSaleOrderConnectionDefinitionID)(0)("NetworkID"))
                                End If
                                sRemainingAirtimeDays = GetConnectionRemainingDays(iCustomer, sConnectionPhoneNumber, iConnectionDefinitionNetworkID, dSaleOrderConnectionActivatedDate, 0)

                                drConnection("RenewalDate") = DateAdd(DateInterval.Day, CDbl(sRemainingAirtimeDays), dSaleOrderConnectionRenwalDate)
                            End If
                        End If

                        drConnection("UpdatedEmployeeID") = LogedInEmployeeID

                        ' Every current component of the connection takes the same activation date
                        ' and updating employee.
                        For Each drSaleOrderConnectionComponent In dtSaleConnectionComponent.Select(" ConnectionID =" & iSaleOrderConnectionID, Nothing, DataViewRowState.CurrentRows)
                            drSaleOrderConnectionComponent("ActivatedDate") = dSaleOrderConnectionActivatedDate
                            drSaleOrderConnectionComponent("UpdatedEmployeeID") = LogedInEmployeeID
                            If iSaleOrderChanneID = SaleOrderChannel.B2B Then

                                ' For B2B orders, each component commission falls due PaymentDay
                                ' days after activation, cut to the date alone. A null PaymentDay
                                ' makes it due on the activation date. Every commission row costs
                                ' one web-service call to fetch its element.
                                For Each drPoductCategoryCommission In dtSaleConnectionComponentCommission.Select(" ConnectionComponentID =" & drSaleOrderConnectionComponent("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)
                                    drProductCategoryCommissionElement = oWS.ProductCategoryCommissionElementListForID(drPoductCategoryCommission("ProductCategoryCommissionElementID"), DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)
                                    drPoductCategoryCommission("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(drProductCategoryCommissionElement("PaymentDay")), 0, drProductCategoryCommissionElement("PaymentDay")), dSaleOrderConnectionActivatedDate).Date
                                Next


                            End If

                        Next

                        ' Non-B2B connections gather device numbers for network registration. From
                        ' the first active component of product type 1, format 1 is sent as imei
                        ' and format 2 as iccid. A format 2 number on an active product type 5
                        ' component then replaces that iccid.
                        If iSaleOrderChanneID <> SaleOrderChannel.B2B Then

                            Dim drSV As DataRow()
                            sphone = Nothing
                            siccid = Nothing
                            drSV = dtSaleConnectionComponent.Select("ProductTypeID =1 and bActive =1 and ConnectionID = " & iSaleOrderConnectionID)
                            If Not drSV Is Nothing AndAlso drSV.Length > 0 Then
                                iTrackableItemID = drSV(0)("TrackableItemID")
                                dsConnectionTrackableNumberList = oWS.TrackableNumberRows(iTrackableItemID, DealerCode)
                                drTrackableNumber = dsConnectionTrackableNumberList.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")
                                If Not drTrackableNumber Is Nothing AndAlso drTrackableNumber.Length > 0 Then
                                    sphone = drTrackableNumber(0)("TrackableNo")
                                End If
                                drTrackableNumber = dsConnectionTrackableNumberList.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")
                                If Not drTrackableNumber Is Nothing AndAlso drTrackableNumber.Length > 0 Then
                                    siccid = drTrackableNumber(0)("TrackableNo")
                                End If
                            End If

                            drSV = dtSaleConnectionComponent.Select("ProductTypeID =5 and bActive =1 and ConnectionID = " & iSaleOrderConnectionID)
                            If Not drSV Is Nothing AndAlso drSV.Length > 0 Then
                                iTrackableItemID = drSV(0)("TrackableItemID")
                                dsConnectionTrackableNumberList = oWS.TrackableNumberRows(iTrackableItemID, DealerCode)
                                drTrackableNumber = dsConnectionTrackableNumberList.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")
                                If Not drTrackableNumber Is Nothing AndAlso drTrackableNumber.Length > 0 Then
                                    siccid = drTrackableNumber(0)("TrackableNo")
                                End If
                            End If

                            ' Takes the first non-zero CreditCheckID on the connection's rows. It
                            ' stays 0 when there is none, and then only credit check rows with ID
                            ' 0 would be updated.
                            iCreditCheckID = 0

                            For Each drsaleorderConnection In dtSaleConnection.Select("ConnectionID=" & iSaleOrderConnectionID, Nothing, DataViewRowState.CurrentRows)
                                If Not IsDBNull(drsaleorderConnection("CreditCheckID")) AndAlso drsaleorderConnection("CreditCheckID") <> 0 Then
                                    iCreditCheckID = drsaleorderConnection("CreditCheckID")
                                    Exit For
                                End If

                            Next

                            ' These rows are what Provision sends, so they must be filled before
                            ' the call. The msisdn is the phone number just copied from the grid.
                            For Each dr In dtCreditCheck.Select(" CreditCheckID =" & iCreditCheckID, Nothing, DataViewRowState.CurrentRows)
                                dr("iccid") = siccid
                                dr("msisdn") = drConnection("PhoneNumber") & ""
                                dr("imei") = sphone
                                dr("UpdatedDate") = Now
                                dr("UpdatedEmployeeID") = LogedInEmployeeID
                            Next

                            ' A registration failure abandons this order and all orders after it.
                            ' The rows edited for this order are not saved.
                            If Not Provision(dtCreditCheck, iCreditCheckID) Then
                                Me.Cursor = Cursors.Default
                                Return False
                            End If
                        End If


                    Next

                    ' Save process begins
                    ' ----------------------
                    dsSaleOrderForNetwork = New DataSet

                    ' The four summaries cover every current connection of the order, including
                    ' connections that were not ticked in this run.
                    drSaleOrder = dtSaleOrder.Rows(0)

                    drSaleOrder("ProofCompletedID") = ProofStatus(dtSaleConnection)
                    drSaleOrder("CreditCheckCompletedID") = CreditCheckStatus(dtSaleConnection)
                    drSaleOrder("PacNumberReceivedID") = PacNumberStatus(dtSaleConnection)
                    drSaleOrder("ConnectionCompletedID") = SaleConnectionStatus(dtSaleConnection)
                    drSaleOrder("UpdatedEmployeeID") = LogedInEmployeeID

                    iSiteID = drSaleOrder("SiteID")

                    ' 1. Merge changes
                    If Not dtSaleOrder.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleOrder.GetChanges)
                    If Not dtSaleConnection.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnection.GetChanges)
                    If Not dtSaleConnectionComponent.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnectionComponent.GetChanges)
                    ' When the connection rows have no changes but components do, the whole
                    ' connection table is merged, so the component changes are sent together with
                    ' their connection rows.
                    If dtSaleConnection.GetChanges Is Nothing And Not dtSaleConnectionComponent.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnection)
                    If Not dtCreditCheck.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtCreditCheck.GetChanges)
                    ' Commission changes exist only for B2B orders, because only that channel
                    ' loads and edits the commission table.
                    If iSaleOrderChanneID = SaleOrderChannel.B2B Then
                        If Not dtSaleConnectionComponentCommission.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnectionComponentCommission.GetChanges)
                    End If

                    ' The dataset was created just above, so it is never Nothing here, and
                    ' SaleOrderSave runs for every order processed.
                    If Not dsSaleOrderForNetwork Is Nothing Then
                        oWS.SaleOrderSave(dsSaleOrderForNetwork, iSiteID, False, DealerCode)
                        ' Lets the UI repaint between orders during a long multi-order run.
                        Application.DoEvents()
                    End If


                Next
            End If

            ' Also returns True when nothing is ticked, but btnOK_Click checks for a ticked row
            ' before calling.
            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Follows the same per-order steps as ConnectAfterDespatchCompleted, with three differences. A
    ''' missing BillingDate defaults to five days ahead. Trackable components are read from the
    ''' caller's mdsSaleConnections. The resulting changes are merged into mdsAlreadyConnected
    ''' instead of being saved, so the caller decides when they reach the server. Network
    ''' registration through Provision still happens immediately.
    ''' </summary>
    Private Function ConnectWhenDespatching() As Boolean
        Dim dvConnectionResult As DataView
        Dim dr, drConnection, drSaleOrder As DataRow
        Dim iSaleOrderID As Integer = 0
        Dim iarrSaleOrderID() As Integer

        Dim dsSaleOrder, dsSaleOrderForNetwork As DataSet
        Dim dtSaleConnectionComponent, dtSaleConnectionComponentCommission, dtConnectionDetailsSaved, dtSaleConnection As DataTable
        Dim dtConnectionDefinition As DataTable
        Dim dtCreditCheck As DataTable
        Dim dtSaleOrder As DataTable
        Dim dtProduct As DataTable
        Dim dtProductClass As DataTable
        Dim iSaleOrderConnectionID, iSaleOrderChanneID, iCustomer, iProductClassID As Integer
        Dim dSaleOrderConnectionActivatedDate As DateTime
        Dim iSaleOrderConnectionDuration As Integer
        Dim iConnectionTypeID As Integer
        Dim sConnectionPhoneNumber As String
        Dim dSaleOrderConnectionRenwalDate As Date
        Dim iSaleOrderConnectionDefinitionID As Integer
        Dim iConnectionDefinitionNetworkID As Integer
        Dim sRemainingAirtimeDays As Object
        Dim drProductCategoryCommissionElement As DataRow
        Dim drTrackableNumber() As DataRow
        Dim dsConnectionTrackableNumberList As DataSet
        Dim sphone, siccid As String
        Dim iTrackableItemID As Integer
        Dim iCreditCheckID As Integer
        Dim drPoductCategoryCommission As DataRow
        Dim iSiteID As Integer

        Dim dtDefault As DateTime
        Try
            dvConnectionResult = dgResult.DataSource

            iSaleOrderID = 0
            bCompleteWithoutRefValidated = False

            ' Relies on sorting by SaleOrderID to remove duplicates, in the same way as
            ' ConnectAfterDespatchCompleted.
            For Each dr In dvConnectionResult.Table.Select("IsSelected", "SaleOrderID")
                If Not iSaleOrderID = dr("SaleOrderID") Then
                    iSaleOrderID = dr("SaleOrderID")

                    If iarrSaleOrderID Is Nothing Then
                        ReDim Preserve iarrSaleOrderID(0)
                    Else
                        ReDim Preserve iarrSaleOrderID(iarrSaleOrderID.GetUpperBound(0) + 1)
                    End If
                    iarrSaleOrderID(iarrSaleOrderID.Length - 1) = iSaleOrderID
                End If
            Next

            If Not iarrSaleOrderID Is Nothing AndAlso iarrSaleOrderID.Length > 0 Then
                Me.Cursor = Cursors.WaitCursor

                For Each iSaleOrderID In iarrSaleOrderID
                    dtProduct = cSession.dsCache.Tables("tblProduct")
                    dtProductClass = cSession.dsCache.Tables("tblProductClass")
                    dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")

                    ' The web-service copy provides the rows edited here, while the device lookups
                    ' below use the caller's in-memory components.
                    dsSaleOrder = oWS.SaleOrderDataList(iSaleOrderID, DealerCode)
                    dtSaleConnection = dsSaleOrder.Tables("tblConnection")
                    dtSaleConnectionComponent = dsSaleOrder.Tables("tblConnectionComponent")
                    dtSaleOrder = dsSaleOrder.Tables("tblSaleOrder")
                    dtCreditCheck = dsSaleOrder.Tables("tblCreditCheck")
                    iSaleOrderChanneID = dtSaleOrder.Rows(0)("ChannelID")
                    If iSaleOrderChanneID = SaleOrderChannel.B2B Then
                        dtSaleConnectionComponentCommission = dsSaleOrder.Tables("tblConnectionComponentCommission")
                    End If

                    For Each drSaleOrder In dvConnectionResult.Table.Select("isnull(IsSelected,0) =1 and SaleOrderID =" & iSaleOrderID)
                        iSaleOrderConnectionID = drSaleOrder("ConnectionID")

                        drConnection = dtSaleConnection.Select("ConnectionID =" & iSaleOrderConnectionID)(0)

                        'Fetch phone number, reference , date
                        iCustomer = IIf(IsDBNull(dtSaleConnection.Select(" ConnectionID =" & iSaleOrderConnectionID)(0)("CustomerID")), 0, dtSaleConnection.Select(" ConnectionID =" & iSaleOrderConnectionID)(0)("CustomerID"))
                        dSaleOrderConnectionActivatedDate = drSaleOrder("ConnectionDate")
                        drConnection("PhoneNumber") = drSaleOrder("PhoneNumber")
                        drConnection("Reference") = drSaleOrder("Reference")
                        drConnection("ActivatedDate") = dSaleOrderConnectionActivatedDate
                        drConnection("UserName") = drSaleOrder("UserName")
                        drConnection("PACNumber") = drSaleOrder("PACNumber")
                        drConnection("PACExpiryDate") = drSaleOrder("PACExpiryDate")
                        drConnection("AlternativeReference") = drSaleOrder("AlternativeReference")

                        ' Evaluated for each connection. Any value that IsDate rejects, including
                        ' DBNull, is replaced with a time five days after now.
                        dtDefault = DateTime.Now.AddDays(5)
                        If Not IsDate(drConnection("BillingDate")) Then
                            drConnection("BillingDate") = dtDefault
                        End If

                        'check phono number
                        If Not ValidateConnection(dsSaleOrder, iSaleOrderConnectionID) Then
                            Me.Cursor = Cursors.Default
                            Return False
                        End If

                        'check PacNumber
                        If Not PacNumberValidation(dtSaleConnection, iSaleOrderConnectionID) Then
                            Me.Cursor = Cursors.Default
                            Return False
                        End If

                        'check Reference
                        If Not AgreementReferenceValidation(dtSaleConnection, dtConnectionDefinition, iSaleOrderConnectionID, iSaleOrderChanneID) Then
                            Me.Cursor = Cursors.Default
                            Return False
                        End If

                        drConnection("bActive") = 1
                        drConnection("ConnectionStatusID") = 3
                        drConnection("RegisteredDate") = Date.Now

                        If IIf(IsDBNull(drConnection("bPrePay")), 0, drConnection("bPrePay")) Then
                            drConnection("RenewalDate") = DBNull.Value
                        Else
                            Dim dr1() As DataRow = dtProduct.Select(" ProductID =" & drConnection("MainTariffID"))
                            If dr1.Length > 0 Then
                                iProductClassID = dr1(0)("ProductClassID")
                            Else
                                UpdateProductCache(drConnection("MainTariffID"))
                                iProductClassID = dtProduct.Select(" ProductID =" & drConnection("MainTariffID"))(0)("ProductClassID")
                            End If

                            iSaleOrderConnectionDuration = IIf(IsDBNull(dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ConnectionDuration")), 0, dtProductClass.Select("ProductClassID=" & iProductClassID)(0)("ConnectionDuration"))

                            drConnection("RenewalDate") = DateAdd(DateInterval.Month, iSaleOrderConnectionDuration, dSaleOrderConnectionActivatedDate)

                            iConnectionTypeID = drConnection("ConnectionTypeID")

                            If iConnectionTypeID = 2 Then
                                sConnectionPhoneNumber = drConnection("PhoneNumber")
                                dSaleOrderConnectionRenwalDate = drConnection("RenewalDate")
                                iSaleOrderConnectionDefinitionID = IIf(IsDBNull(drConnection("ConnectionDefinitionID")), 0, drConnection("ConnectionDefinitionID"))
                                iConnectionDefinitionNetworkID = 0
                                If dtConnectionDefinition.Select("ConnectionDefinitionID=" & iSaleOrderConnectionDefinitionID).Length > 0 Then
                                    iConnectionDefinitionNetworkID = IIf(IsDBNull(dtConnectionDefinition.Select("ConnectionDefinitionID=" & iSaleOrderConnectionDefinitionID)(0)("NetworkID")), 0, dtConnectionDefinition.Select("ConnectionDefinitionID=" & iSaleOrderConnectionDefinitionID)(0)("NetworkID"))
                                End If
                                sRemainingAirtimeDays = GetConnectionRemainingDays(iCustomer, sConnectionPhoneNumber, iConnectionDefinitionNetworkID, dSaleOrderConnectionActivatedDate, 0)

                                drConnection("RenewalDate") = DateAdd(DateInterval.Day, CDbl(sRemainingAirtimeDays), dSaleOrderConnectionRenwalDate)
                            End If
                        End If

                        drConnection("UpdatedEmployeeID") = LogedInEmployeeID

                        For Each drSaleOrderConnectionComponent In dtSaleConnectionComponent.Select(" ConnectionID =" & iSaleOrderConnectionID, Nothing, DataViewRowState.CurrentRows)
                            drSaleOrderConnectionComponent("ActivatedDate") = dSaleOrderConnectionActivatedDate
                            drSaleOrderConnectionComponent("UpdatedEmployeeID") = LogedInEmployeeID
                            If iSaleOrderChanneID = SaleOrderChannel.B2B Then

                                For Each drPoductCategoryCommission In dtSaleConnectionComponentCommission.Select(" ConnectionComponentID =" & drSaleOrderConnectionComponent("ConnectionComponentID"), Nothing, DataViewRowState.CurrentRows)
                                    drProductCategoryCommissionElement = oWS.ProductCategoryCommissionElementListForID(drPoductCategoryCommission("ProductCategoryCommissionElementID"), DealerCode).Tables("tblProductCategoryCommissionElement").Rows(0)
                                    drPoductCategoryCommission("CommissionDueDate") = DateAdd(DateInterval.Day, IIf(IsDBNull(drProductCategoryCommissionElement("PaymentDay")), 0, drProductCategoryCommissionElement("PaymentDay")), dSaleOrderConnectionActivatedDate).Date
                                Next


                            End If

                        Next

                        If iSaleOrderChanneID <> SaleOrderChannel.B2B Then

                            Dim drSV As DataRow()
                            sphone = Nothing
                            siccid = Nothing
                            ' Reads the caller's component rows rather than the freshly loaded
                            ' ones, so the trackable item used for registration matches what the
                            ' dispatching form currently holds.
                            drSV = mdsSaleConnections.Tables("tblConnectionComponent").Select("ProductTypeID =1 and bActive =1 and ConnectionID = " & iSaleOrderConnectionID)
                            If Not drSV Is Nothing AndAlso drSV.Length > 0 Then
                                iTrackableItemID = drSV(0)("TrackableItemID")
                                dsConnectionTrackableNumberList = oWS.TrackableNumberRows(iTrackableItemID, DealerCode)
                                drTrackableNumber = dsConnectionTrackableNumberList.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =1 ")
                                If Not drTrackableNumber Is Nothing AndAlso drTrackableNumber.Length > 0 Then
                                    sphone = drTrackableNumber(0)("TrackableNo")
                                End If
                                drTrackableNumber = dsConnectionTrackableNumberList.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")
                                If Not drTrackableNumber Is Nothing AndAlso drTrackableNumber.Length > 0 Then
                                    siccid = drTrackableNumber(0)("TrackableNo")
                                End If
                            End If

                            drSV = mdsSaleConnections.Tables("tblConnectionComponent").Select("ProductTypeID =5 and bActive =1 and ConnectionID = " & iSaleOrderConnectionID)
                            If Not drSV Is Nothing AndAlso drSV.Length > 0 Then
                                iTrackableItemID = drSV(0)("TrackableItemID")
                                dsConnectionTrackableNumberList = oWS.TrackableNumberRows(iTrackableItemID, DealerCode)
                                drTrackableNumber = dsConnectionTrackableNumberList.Tables("tblTrackableNumber").Select("TrackableFormatTypeID =2 ")
                                If Not drTrackableNumber Is Nothing AndAlso drTrackableNumber.Length > 0 Then
                                    siccid = drTrackableNumber(0)("TrackableNo")
                                End If
                            End If

                            iCreditCheckID = 0

                            For Each drsaleorderConnection In dtSaleConnection.Select("ConnectionID=" & iSaleOrderConnectionID, Nothing, DataViewRowState.CurrentRows)
                                If Not IsDBNull(drsaleorderConnection("CreditCheckID")) AndAlso drsaleorderConnection("CreditCheckID") <> 0 Then
                                    iCreditCheckID = drsaleorderConnection("CreditCheckID")
                                    Exit For
                                End If

                            Next

                            For Each dr In dtCreditCheck.Select(" CreditCheckID =" & iCreditCheckID, Nothing, DataViewRowState.CurrentRows)
                                dr("iccid") = siccid
                                dr("msisdn") = drConnection("PhoneNumber") & ""
                                dr("imei") = sphone
                                dr("UpdatedDate") = Now()
                                dr("UpdatedEmployeeID") = LogedInEmployeeID
                            Next

                            ' A failure here leaves mdsAlreadyConnected unchanged for this order.
                            ' Orders merged earlier in the run stay merged.
                            If Not Provision(dtCreditCheck, iCreditCheckID) Then
                                Me.Cursor = Cursors.Default
                                Return False
                            End If
                        End If


                    Next

                    ' Save process begins
                    ' ----------------------
                    dsSaleOrderForNetwork = New DataSet

                    ' The status columns are calculated just as in the after-dispatch path, and
                    ' then travel to the caller inside the merge.
                    drSaleOrder = dtSaleOrder.Rows(0)

                    drSaleOrder("ProofCompletedID") = ProofStatus(dtSaleConnection)
                    drSaleOrder("CreditCheckCompletedID") = CreditCheckStatus(dtSaleConnection)
                    drSaleOrder("PacNumberReceivedID") = PacNumberStatus(dtSaleConnection)
                    drSaleOrder("ConnectionCompletedID") = SaleConnectionStatus(dtSaleConnection)
                    drSaleOrder("UpdatedEmployeeID") = LogedInEmployeeID

                    iSiteID = drSaleOrder("SiteID")

                    ' 1. Merge changes
                    If Not dtSaleOrder.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleOrder.GetChanges)
                    If Not dtSaleConnection.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnection.GetChanges)
                    If Not dtSaleConnectionComponent.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnectionComponent.GetChanges)
                    If dtSaleConnection.GetChanges Is Nothing And Not dtSaleConnectionComponent.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnection)
                    If Not dtCreditCheck.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtCreditCheck.GetChanges)
                    If iSaleOrderChanneID = SaleOrderChannel.B2B Then
                        If Not dtSaleConnectionComponentCommission.GetChanges Is Nothing Then dsSaleOrderForNetwork.Merge(dtSaleConnectionComponentCommission.GetChanges)
                    End If

                    If Not dsSaleOrderForNetwork Is Nothing Then
                        ' Without a primary key, Merge would append the incoming sale order row as
                        ' a new row instead of matching it to the existing one. SetOrdinal moves
                        ' SaleOrderID to the first column, and the column is set to Unique before
                        ' it becomes the key.
                        If (mdsAlreadyConnected.Tables.Count > 0 AndAlso mdsAlreadyConnected.Tables("tblSaleOrder") IsNot Nothing) Then 'set the primary key
                            Dim Key() As Data.DataColumn = mdsAlreadyConnected.Tables("tblSaleOrder").PrimaryKey
                            If (Key.Length <= 0) Then
                                Dim keyCol(0) As Data.DataColumn
                                keyCol(0) = mdsAlreadyConnected.Tables("tblSaleOrder").Columns("SaleOrderID")
                                keyCol(0).SetOrdinal(0)
                                keyCol(0).Unique = True
                                mdsAlreadyConnected.Tables("tblSaleOrder").PrimaryKey = keyCol
                            End If
                        End If
                        ' With preserveChanges set to True, a row that already exists and is
                        ' pending in mdsAlreadyConnected keeps its current values. Incoming rows
                        ' without a matching key are added.
                        mdsAlreadyConnected.Merge(dsSaleOrderForNetwork, True) 'to avoid inserting duplicate Saleorderid
                        ' Keeps the UI responsive between orders.
                        System.Windows.Forms.Application.DoEvents()
                    End If


                Next
            End If

            Return True
        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw ex
        End Try
    End Function


    ''' <summary>
    ''' Removes each ticked connection from mdsAlreadyConnected, working only in memory. For each
    ''' connection it deletes the commissions of each component, the components, the linked credit
    ''' check rows and the connection row. When no non-deleted changes remain in tblConnection, it
    ''' deletes the sale order row for miSaleOrderID as well. AcceptChanges at the end makes all of
    ''' this final.
    ''' </summary>
    Private Function UndoConnect() As Boolean
        Dim dvConnection As DataView
        Dim iConnectionID As Integer
        Try
            dvConnection = dgResult.DataSource
            Dim arrConnectionID() As Integer
            iConnectionID = 0
            ' The Select here is unsorted, so only back-to-back duplicate ConnectionIDs are
            ' collapsed.
            For Each dr As DataRow In dvConnection.Table.Select("IsSelected")
                If Not iConnectionID = dr("ConnectionID") Then
                    iConnectionID = dr("ConnectionID")
                    If arrConnectionID Is Nothing Then
                        ReDim Preserve arrConnectionID(0)
                    Else
                        ReDim Preserve arrConnectionID(arrConnectionID.GetUpperBound(0) + 1)
                    End If
                    arrConnectionID(arrConnectionID.Length - 1) = iConnectionID
                End If
            Next
            If Not arrConnectionID Is Nothing AndAlso arrConnectionID.Length > 0 Then
                Me.Cursor = Cursors.WaitCursor

                For Each iConnectionID In arrConnectionID
                    If Not mdsAlreadyConnected.Tables("tblConnection") Is Nothing Then
                        Dim drArr() As DataRow
                        drArr = mdsAlreadyConnected.Tables("tblConnection").Select("ConnectionID=" & iConnectionID)
                        ' After the first pass the components are already deleted, and Select
                        ' skips deleted rows, so later passes for the same ConnectionID find
                        ' nothing left to remove.
                        For iCount As Integer = 0 To drArr.Length - 1
                            Dim drarrComponent() As DataRow
                            drarrComponent = mdsAlreadyConnected.Tables("tblConnectionComponent").Select("ConnectionID=" & iConnectionID)
                            For iComponent As Integer = 0 To drarrComponent.Length - 1
                                Dim iConnectionComponentID As Integer
                                iConnectionComponentID = drarrComponent(iComponent)("ConnectionComponentID")
                                ' Commission rows are deleted before their component, and only
                                ' when the commission table exists.
                                If Not mdsAlreadyConnected.Tables("tblConnectionComponentCommission") Is Nothing Then
                                    Dim drarrsaleorderConnectionComponentCommission() As DataRow
                                    drarrsaleorderConnectionComponentCommission = mdsAlreadyConnected.Tables("tblConnectionComponentCommission").Select("ConnectionComponentID=" & iConnectionComponentID)
                                    For iComponentCommision As Integer = 0 To drarrsaleorderConnectionComponentCommission.Length - 1
                                        drarrsaleorderConnectionComponentCommission(iComponentCommision).Delete()
                                    Next
                                End If
                                drarrComponent(iComponent).Delete()
                            Next
                            If Not mdsAlreadyConnected.Tables("tblCreditCheck") Is Nothing Then
                                Dim iCreditCheckID As Integer = 0
                                ' Uses the first non-zero CreditCheckID. If there is none, the ID
                                ' stays 0 and only credit check rows with ID 0 are deleted.
                                For Each drsaleorderConnection In mdsAlreadyConnected.Tables("tblConnection").Select("ConnectionID=" & iConnectionID, Nothing, DataViewRowState.CurrentRows)
                                    If Not IsDBNull(drsaleorderConnection("CreditCheckID")) AndAlso drsaleorderConnection("CreditCheckID") <> 0 Then
                                        iCreditCheckID = drsaleorderConnection("CreditCheckID")
                                        Exit For
                                    End If
                                Next
                                Dim drArrCreditCheckID() As DataRow = mdsAlreadyConnected.Tables("tblCreditCheck").Select("CreditCheckID=" & iCreditCheckID)
                                For iCreditCheck As Integer = 0 To drArrCreditCheckID.Length - 1
                                    drArrCreditCheckID(iCreditCheck).Delete()
                                Next
                            End If
                            drArr(iCount).Delete()
                        Next
                        ' Applying Not to the flag value gives a mask of every row state except
                        ' Deleted. The sale order row is removed only when GetChanges finds no
                        ' rows in those states.
                        If mdsAlreadyConnected.Tables("tblConnection").GetChanges(Not DataRowState.Deleted) Is Nothing Then
                            If Not mdsAlreadyConnected.Tables("tblSaleOrder") Is Nothing Then
                                Dim drArrSaleOrder() As DataRow
                                drArrSaleOrder = mdsAlreadyConnected.Tables("tblSaleOrder").Select("SaleOrderID=" & miSaleOrderID)
                                For iSaleOrder As Integer = 0 To drArrSaleOrder.Length - 1
                                    drArrSaleOrder(iSaleOrder).Delete()
                                Next
                            End If
                        End If
                    End If
                Next
            End If
            ' Purges the deleted rows and marks every remaining pending row in the caller's
            ' dataset as unchanged, including rows staged for connections that were not undone. It
            ' runs even when nothing was ticked.
            mdsAlreadyConnected.AcceptChanges()
            Return True

        Catch ex As Exception
            Me.Cursor = Cursors.Default
            Throw ex
        End Try

    End Function


#End Region

    ''' <summary>
    ''' Wrapping is on, so row heights are recomputed from every cell's content after any binding,
    ''' sort or column resize.
    ''' </summary>
    Private Sub AutoResizeRows()
        Try
            dgResult.AutoResizeRows(DataGridViewAutoSizeRowsMode.AllCells)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
