' Lets the user edit one contact and its list of communication entries, then hands the result to
' the calling form. On load it fills the title combo and the grid's type column from oWS lookups,
' creates the working tables, copies the first row of the "Contact" table in ContactDataset into
' the text boxes, and shows that contact's communication rows in the grid. Deleting a stored grid
' row queues a copy flagged IsDeleted 1 in mdsReadyToSave. On OK, added or modified grid rows are
' queued with IsDeleted 0, and a new DataSet holding a one-row contact table plus the queued rows
' goes to frmDealer's ContactDataset. FormatDisplayCommunication must run before BindContact,
' because BindContact fills the tables it creates; Option Compare Text makes string comparisons
' such as Select Case column.Name case-insensitive.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common

Public Class frmContact

    Const MISSINGFILEDMSG As String = "Please enter "
    Private mdsTypeList As DataSet 'list communication type
    Private mdsContactComunication As New DataSet
    ''' <summary>
    ''' Table bound to the grid; rows copied into it by LoadDisplayCommunication are never accepted,
    ''' so they stay in the Added state and btnOK_Click picks them up together with the user's new
    ''' and edited rows.
    ''' </summary>
    Private mdsDisplayCommunication As DataSet
    ''' <summary>
    ''' Rows to persist, each with IsDeleted 1 for a grid deletion or 0 for an added or modified
    ''' row; its columns are created without a type, so they hold values as strings.
    ''' </summary>
    Private mdsReadyToSave As DataSet
    Private mdsContact As DataSet
    ''' <summary>
    ''' Expected to hold a "Contact" table and optionally a "tblContactCommunication" table; OK and
    ''' Cancel set it to Nothing, so a caller reading ContactDataset afterwards gets Nothing.
    ''' </summary>
    Private mds As DataSet 'Contact dataset
    Private dvOtherCon As DataView
    ''' <summary>
    ''' Set through iContactID, but BindContact overwrites it from the Contact row; used to filter
    ''' stored communication rows and to stamp every row queued for saving.
    ''' </summary>
    Private miContactID As Integer

    ''' <summary>
    ''' Gets or sets contact data
    ''' </summary>
    Public Property ContactDataset() As DataSet
        Get
            Return mds
        End Get
        Set(ByVal value As DataSet)
            mds = value
        End Set
    End Property
    Public Property iContactID() As Integer
        Get
            Return miContactID
        End Get
        Set(ByVal value As Integer)
            miContactID = value
        End Set
    End Property
    ''' <summary>
    ''' The order matters: the lookup column must be set up before rows are bound, and the working
    ''' tables must exist before BindContact fills them and sets the grid's DataSource. FormatGrid
    ''' runs inside BindContact and again here.
    ''' </summary>
    Private Sub frmContact_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' At first load this DataSet has no tables yet, so Clear removes nothing.
        mdsContactComunication.Clear()
        ListTitle()
        ListCommunicationType()
        FormatDisplayCommunication()
        BindContact()
        FormatGrid()
    End Sub
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim errMsg As String
        Dim row As DataRow
        Dim drCC As DataRow
        Dim drNew As DataRow

        Try
            ' InputValidation builds errMsg through its ByRef argument; when it returns False
            ' nothing is built and the collected messages are shown instead.
            If InputValidation(errMsg) Then
                ' ds is created here with no tables, so the branch below always builds a fresh
                ' one-row contact table on each OK.
                Dim ds As New DataSet
                'fill contact
                If ds.Tables.Count <= 0 Then
                    Dim dt As New DataTable
                    dt.Columns.Add("ContactID", Type.GetType("System.Int32"))
                    dt.Columns.Add("TitleID", Type.GetType("System.Int32"))
                    dt.Columns.Add("Title", Type.GetType("System.String"))
                    dt.Columns.Add("DisplayName", Type.GetType("System.String"))
                    dt.Columns.Add("FirstName", Type.GetType("System.String"))
                    dt.Columns.Add("LastName", Type.GetType("System.String"))
                    dt.Columns.Add("JobTitle", Type.GetType("System.String"))
                    dt.Columns.Add("Comments", Type.GetType("System.String"))
                    ds.Tables.Add(dt)
                    row = ds.Tables(0).NewRow()
                    ds.Tables(0).Rows.Add(row)
                Else
                    row = ds.Tables(0).Rows(0)
                End If
                row("ContactID") = miContactID
                ' DisplayName joins first and last name with one space, e.g. "Ann" and "Lee" give
                ' "Ann Lee".
                row("DisplayName") = txtFirstName.Text & " " & txtLastName.Text
                row("TitleID") = cmbTitle.SelectedValue
                row("Title") = cmbTitle.Text
                row("FirstName") = txtFirstName.Text
                row("LastName") = txtLastName.Text
                row("JobTitle") = txtJobTitle.Text
                row("Comments") = txtComment.Text
                'fill Contact communication
                If mdsDisplayCommunication.Tables(0).Rows.Count > 0 Then
                    If mdsDisplayCommunication.Tables(0).GetChanges(DataRowState.Added Or DataRowState.Modified).Rows.Count > 0 Then
                        For Each drCC In mdsDisplayCommunication.Tables(0).GetChanges(DataRowState.Added Or DataRowState.Modified).Rows
                            drNew = mdsReadyToSave.Tables(0).NewRow
                            drNew("ContactID") = miContactID
                            drNew("CommunicationTypeID") = drCC("CommunicationTypeID")
                            drNew("CommunicationData") = drCC("CommunicationData")
                            drNew("Comments") = drCC("Comments")
                            drNew("IsDeleted") = 0
                            mdsReadyToSave.Tables(0).Rows.Add(drNew)
                        Next
                    End If
                    ' Merging the table adds it to ds under its own name, tblContactCommunication,
                    ' next to the contact table.
                    ds.Merge(mdsReadyToSave.Tables(0))
                ElseIf mdsReadyToSave.Tables(0).Rows.Count > 0 Then
                    ds.Merge(mdsReadyToSave.Tables(0))
                End If
                ' Only a frmDealer owner receives the built DataSet. For frmSupplierSetup or any
                ' other owner, nothing is handed back apart from the dialog result.
                If TypeOf SalestarOwner Is frmDealer Then
                    CType(SalestarOwner, frmDealer).ContactDataset = ds
                    mds = Nothing
                    Me.Close()
                ElseIf TypeOf SalestarOwner Is frmSupplierSetup Then

                End If
                ' On a form shown modally, setting DialogResult also closes it.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else
                MsgBox(errMsg, MsgBoxStyle.Information, "salestar connect")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            ' Clearing mds makes ContactDataset return Nothing, so the caller sees no edited data
            ' after Cancel.
            mds = Nothing
            Me.Close()
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Records a stored row's deletion before the grid removes it; e.Cancel is never set, so the
    ''' row is always removed from the grid.
    ''' </summary>
    Private Sub dgvCommunication_UserDeletingRow(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowCancelEventArgs) Handles dgvCommunication.UserDeletingRow
        Dim cmExist As CurrencyManager
        Dim drView As DataRowView
        Dim drNew As DataRow

        Try
            If dgvCommunication.CurrentRow.Index <> -1 Then
                cmExist = CType(Me.BindingContext(dgvCommunication.DataSource, dgvCommunication.DataMember), CurrencyManager)
                ' Finds the row by the current grid index in the table's DefaultView, which relies
                ' on the grid showing rows in the same order as that view.
                drView = mdsDisplayCommunication.Tables(0).DefaultView.Item(dgvCommunication.CurrentRow.Index)
                ' Only rows loaded from stored data carry a ContactID; a row the user added in the
                ' grid has DBNull there, so deleting it queues nothing.
                If Not IsDBNull(drView.Row("ContactID")) Then
                    drNew = mdsReadyToSave.Tables(0).NewRow
                    drNew("ContactID") = drView("ContactID")
                    drNew("CommunicationTypeID") = drView("CommunicationTypeID")
                    drNew("CommunicationData") = drView("CommunicationData")
                    drNew("Comments") = drView("Comments")
                    drNew("IsDeleted") = 1
                    mdsReadyToSave.Tables(0).Rows.Add(drNew)
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the caller's communication table into mdsContactComunication, which
    ''' LoadDisplayCommunication then filters by contact; BindContact calls it only after a Contact
    ''' row was found.
    ''' </summary>
    Private Sub BindContactCommunicationGrid()
        Try
            If mds.Tables.Count > 0 Then
                If Not mds.Tables("tblContactCommunication") Is Nothing Then
                    mdsContactComunication.Merge(mds.Tables("tblContactCommunication"))
                    With dgvCommunication
                        .AllowUserToResizeColumns = False
                        .MultiSelect = False
                        .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                        .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                        .ScrollBars = ScrollBars.Both
                    End With
                End If
            Else
                mdsContactComunication = New DataSet
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Leaves only the type and data columns visible; every other column bound from the display
    ''' table, such as ContactID, Comments and IsDeleted, is hidden.
    ''' </summary>
    Private Sub FormatGrid()
        Try
            GridStyling(dgvCommunication)
            For Each column As DataGridViewColumn In dgvCommunication.Columns
                Select Case column.Name
                    Case "CommunicationTypeID"
                        column.Width = 150
                    Case "CommunicationData"
                        column.DataPropertyName = "CommunicationData"
                        column.HeaderText = "Communication Data"
                        column.Width = 150
                    Case Else
                        column.Visible = False
                End Select
            Next
            GridStylingSetEditableColor(dgvCommunication)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the title combo from oWS.TitleList and selects the first entry; BindContact replaces
    ''' that choice when the contact has a non-zero TitleID.
    ''' </summary>
    Private Sub ListTitle()
        Dim drAll As DataRow
        Dim dsTitle As DataSet

        Try
            dsTitle = oWS.TitleList(0, cSession.DealerCode)
            drAll = dsTitle.Tables(0).NewRow
            With cmbTitle
                .DisplayMember = "TitleName"
                .ValueMember = "TitleID"
                .DataSource = dsTitle.Tables(0)
                .SelectedIndex = 0
            End With
            dsTitle = Nothing
            drAll = Nothing
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Binds the grid's designer-made CommunicationTypeID combo column to
    ''' oWS.CommunicationTypeList, showing Name and storing the ID. mdsTypeList is kept so
    ''' InputValidation can name a duplicated type. If the call fails, the message is shown and
    ''' Nothing is returned.
    ''' </summary>
    Private Function ListCommunicationType() As DataView
        Dim cboCom As DataGridViewComboBoxColumn
        Dim dvTypeList As DataView

        Try
            mdsTypeList = oWS.CommunicationTypeList(0, cSession.DealerCode)
            cboCom = CType(dgvCommunication.Columns("CommunicationTypeID"), DataGridViewComboBoxColumn)
            cboCom.DataSource = mdsTypeList.Tables(0)
            cboCom.DisplayMember = "Name"
            cboCom.ValueMember = "CommunicationTypeID"
            cboCom.DataPropertyName = "CommunicationTypeID"
            dvTypeList = mdsTypeList.Tables(0).DefaultView
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return dvTypeList
    End Function
    ''' <summary>
    ''' Uses only the first row of the Contact table. With no mds, or no tables in it, the grid is
    ''' still bound to the empty display table, so a new contact starts with no communication rows.
    ''' </summary>
    Private Sub BindContact()
        Dim drContact As DataRow
        Dim drCommunication() As DataRow

        Try
            If Not IsNothing(mds) Then
                If mds.Tables.Count > 0 Then

                    If mds.Tables("Contact").Rows.Count > 0 Then
                        drContact = mds.Tables("Contact").Rows(0)
                        With drContact
                            ' A DBNull TitleID counts as 0, so the combo keeps its first entry.
                            If IIf(IsDBNull(.Item("TitleID")), 0, .Item("TitleID")) <> 0 Then
                                cmbTitle.SelectedValue = .Item("TitleID")
                            End If

                            ' The stored ContactID replaces any value set through iContactID
                            ' before the form loaded.
                            miContactID = CInt(.Item("ContactID"))
                            If Not IsDBNull(.Item("FirstName")) Then
                                txtFirstName.Text = CStr(.Item("FirstName"))
                            End If
                            If Not IsDBNull(.Item("LastName")) Then
                                txtLastName.Text = CStr(.Item("LastName"))
                            End If
                            If Not IsDBNull(.Item("JobTitle")) Then
                                txtJobTitle.Text = CStr(.Item("JobTitle"))
                            End If
                            If Not IsDBNull(.Item("Comments")) Then
                                txtComment.Text = CStr(.Item("Comments"))
                            End If
                        End With
                        BindContactCommunicationGrid()
                    End If
                End If
            End If
            ' Runs even when no contact was bound; with no merged rows it adds nothing.
            LoadDisplayCommunication()
            dgvCommunication.DataSource = mdsDisplayCommunication.Tables(0)
            FormatGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    Private Sub InitializeDataset()
        Dim dt As DataTable
        dt = New DataTable
        dt.TableName = "tblContactCommunication"
        mdsContactComunication = New DataSet
        mdsContactComunication.Tables.Add(dt)
    End Sub
    ''' <summary>
    ''' Creates the typed table shown in the grid and the queue table read by btnOK_Click and
    ''' dgvCommunication_UserDeletingRow. Both use the name tblContactCommunication, so merging
    ''' either into a DataSet yields a table of that name.
    ''' </summary>
    Private Sub FormatDisplayCommunication()
        Dim dr As DataRow
        Try
            mdsDisplayCommunication = New DataSet
            Dim dt As DataTable = New DataTable
            dt.TableName = "tblContactCommunication"
            mdsDisplayCommunication.Tables.Add(dt)
            mdsDisplayCommunication.Tables(0).Columns.Add("ContactID", Type.GetType("System.Int32"))
            mdsDisplayCommunication.Tables(0).Columns.Add("CommunicationTypeID", Type.GetType("System.Int32"))
            mdsDisplayCommunication.Tables(0).Columns.Add("CommunicationData", Type.GetType("System.String"))
            mdsDisplayCommunication.Tables(0).Columns.Add("Comments", Type.GetType("System.String"))
            mdsDisplayCommunication.Tables(0).Columns.Add("IsDeleted", Type.GetType("System.Boolean"))

            mdsReadyToSave = New DataSet
            Dim dtReadyToSave As DataTable = New DataTable
            dtReadyToSave.TableName = "tblContactCommunication"
            mdsReadyToSave.Tables.Add(dtReadyToSave)
            ' These columns get no type, so they default to String; e.g. IsDeleted 1 is stored as
            ' "1".
            mdsReadyToSave.Tables(0).Columns.Add("ContactID")
            mdsReadyToSave.Tables(0).Columns.Add("CommunicationTypeID")
            mdsReadyToSave.Tables(0).Columns.Add("CommunicationData")
            mdsReadyToSave.Tables(0).Columns.Add("Comments")
            mdsReadyToSave.Tables(0).Columns.Add("IsDeleted")
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Copies the stored communication rows whose ContactID matches miContactID into the display
    ''' table, each with IsDeleted 0; e.g. ID 42 gives the filter "ContactID =42".
    ''' </summary>
    Private Sub LoadDisplayCommunication()
        Dim drCC As DataRow
        Dim drNew As DataRow
        Dim customerCom, customerComType As String

        Try
            customerComType = "" : customerCom = ""
            If mdsContactComunication.Tables.Count > 0 Then
                If mdsContactComunication.Tables(0).Rows.Count > 0 Then
                    Dim drStaffCom() As DataRow
                    drStaffCom = mdsContactComunication.Tables(0).Select("ContactID =" & miContactID)
                    Dim i As Integer
                    For i = 0 To drStaffCom.Length - 1
                        drCC = drStaffCom(i)
                        drNew = mdsDisplayCommunication.Tables(0).NewRow
                        drNew("ContactID") = drCC("ContactID")
                        drNew("CommunicationTypeID") = drCC("CommunicationTypeID")
                        drNew("CommunicationData") = drCC("CommunicationData")
                        drNew("Comments") = drCC("Comments")
                        drNew("IsDeleted") = 0
                        mdsDisplayCommunication.Tables(0).Rows.Add(drNew)
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns True unless a name is blank or a grid row fails a check; messages are collected into
    ''' MissingInfoList, each starting on a new line, and the row loop stops at the first bad row.
    ''' </summary>
    Private Function InputValidation(ByRef MissingInfoList As String) As Boolean
        Dim row As DataRow
        Dim ds As New DataSet
        Dim iCommType As Integer
        Dim ObjCommType As String
        Try
            InputValidation = True
            MissingInfoList = ""

            If Trim(txtFirstName.Text) = "" Then
                InputValidation = False
                MissingInfoList &= ControlChars.NewLine & "Please enter first name."
            End If
            If Trim(txtLastName.Text) = "" Then
                InputValidation = False
                MissingInfoList &= ControlChars.NewLine & "Please enter last name."
            End If
            ' Each row is checked in order for a missing type, then a duplicated type, then
            ' missing data.
            For Each row In mdsDisplayCommunication.Tables(0).Rows
                iCommType = CInt(IIf(IsDBNull(row.Item("CommunicationTypeID")), 0, row.Item("CommunicationTypeID")))
                If iCommType = 0 Then
                    ' This assigns instead of appending, so the name messages gathered above are
                    ' dropped and only this one is shown.
                    MissingInfoList = "Please set communication type then proceed!"
                    InputValidation = False
                    Exit For
                ElseIf mdsDisplayCommunication.Tables(0).Select("CommunicationTypeID=" & iCommType).Length > 1 Then
                    InputValidation = False
                    ' Looks up the type's display Name in the list loaded by ListCommunicationType
                    ' for the message.
                    ObjCommType = mdsTypeList.Tables(0).Select("CommunicationTypeID=" & iCommType)(0).Item("Name")
                    MissingInfoList &= ControlChars.NewLine & "Duplicate entries for " & ObjCommType.Trim & "."
                    Exit For
                ElseIf IsNothing(row.Item("CommunicationData")) Or IsDBNull(row.Item("CommunicationData")) Then
                    InputValidation = False
                    MissingInfoList &= ControlChars.NewLine & "Incomplete communication data."
                    Exit For
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Function
    Private Sub CreateAccountsGridColumnStyle(Optional ByVal IsEditable As Boolean = False)
        Try
            'formating grid
            GridStyling(dgvCommunication)
            With dgvCommunication
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                'set communication type list to combo
                Dim ListCommGridColumnStyle As DataGridViewColumnCollection = .Columns
                ListCommGridColumnStyle.Clear()
                ListCommGridColumnStyle.Add(AddDataGridViewColumn("Communication Type ", "CommunicationTypeID", 125, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.ComboColumn, "", Nothing, _
                    ListCommunicationType(), "Name", "CommunicationTypeID", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ListCommGridColumnStyle.Add(AddDataGridViewColumn("Communication Data", "CommunicationData", 200, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn, "", Nothing, _
                    Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub BindConectSearchResult(ByVal ds As DataSet)
        Dim dsFilteredContact As DataSet

        Try
            dsFilteredContact = New DataSet
            dsFilteredContact.Merge(ds.Tables("tblContactCommunication").Select("ContactID =" & miContactID))

            If dsFilteredContact.Tables("tblContactCommunication") IsNot Nothing Then
                dvOtherCon = dsFilteredContact.Tables("tblContactCommunication").DefaultView
            Else
                dvOtherCon = ds.Tables("tblContactCommunication").Clone.DefaultView
            End If
            With dvOtherCon
                .AllowDelete = True
                .AllowEdit = True
                .AllowNew = True
            End With
            dgvCommunication.DataSource = dvOtherCon
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
