' A Windows form registers or edits the current machine's workstation record for the session's
' dealer. On load it fills the default-site combo from oWS.SiteList, then reads the machine name,
' IP, MAC and OS details and fetches the workstation data set through oWS.WorkstationList. The
' three public fields must be set before the form loads, because they choose the lookup key and
' decide whether fields come from the stored row or from the local machine. Register copies the
' text boxes into that row, saves it with oWS.WorkstationSave, and pushes the saved ID, reference
' and active flag into session state.
Option Compare Text

Imports Calritro.View.Common

Public Class frmWorkstation

    ''' <summary>
    ''' Only row 0 of the first table is ever read or written; on load an empty row is added if
    ''' nothing matched.
    ''' </summary>
    Private mdsWorkstation As DataSet
    Private mstrMachineName As String
    ''' <summary>
    ''' Serves as the lookup key on load and the key passed to WorkstationSave, replaced in turn by
    ''' ExistingMACAddress, "-1" or the trimmed typed MAC.
    ''' </summary>
    Private mstrMACAddress As String
    Private mbWorkstationRegistered As Boolean
    ''' <summary>
    ''' When non-empty, load looks up this MAC instead of the local one, the Register button reads
    ''' "Save", and SaveWorkstation skips the duplicate check.
    ''' </summary>
    Public ExistingMACAddress As String = ""
    ''' <summary>
    ''' When set, load looks up key "-1" and makes the IP and MAC editable, and a successful save
    ''' disposes this form and reopens the workstation list.
    ''' </summary>
    Public IsNewFromWorkstationList As Boolean = False
    ''' <summary>
    ''' When set, load fills the fields from the stored row rather than from the local machine, and
    ''' neither Register nor Cancel closes the form or the thread.
    ''' </summary>
    Public IsEditFromWorkstationList As Boolean = False
    ''' <summary>
    ''' Dispose
    ''' </summary>
    Private Sub frmWorkstation_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
    End Sub

#Region "properties"
    ''' <summary>
    ''' Set to True only after WorkstationSave returns without throwing.
    ''' </summary>
    Public Property WorkstationRegistered() As Boolean
        Get
            Return mbWorkstationRegistered
        End Get
        Set(ByVal Value As Boolean)
            mbWorkstationRegistered = Value
        End Set
    End Property

#End Region

#Region "event handlers"
    ''' <summary>
    ''' Sites load first so the combo already has its data source when edit mode assigns
    ''' SelectedValue from the stored DefaultSiteID.
    ''' </summary>
    Private Sub frmWorkstation_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = cSession.BusyMousePointer
            LoadSites()
            LoadSystemInformation()
        Catch Exp As Exception
            mCommon.MsgBox(Exp.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub LoadSystemInformation()
        'Gets/Sets MachineName 
        mstrMachineName = mCommon.GetMachineName
        txtWorkstationName.Text = mstrMachineName

        'Gets/Sets IP Address
        txtIPAddress.Text = mCommon.GetLocalIPAddress(mstrMachineName)

        'Gets/Sets MAC Address
        mstrMACAddress = mCommon.GetMACAddress()
        txtMACAddress.Text = mstrMACAddress

        'takes the operating system details
        Dim MachineOS As OperatingSystem = Environment.OSVersion
        txtOperatingSystem.Text = mCommon.GetVersion()
        txtVersion.Text = MachineOS.Version.ToString
        txtReference.Text = mstrMachineName


        ' The later assignment wins, so IsNewFromWorkstationList forces the "-1" key even when
        ' ExistingMACAddress is also set.
        If IIf(IsDBNull(ExistingMACAddress), "", ExistingMACAddress) <> "" Then
            mstrMACAddress = ExistingMACAddress
            btnRegister.Text = "Save"
        End If
        If IsNewFromWorkstationList = True Then
            mstrMACAddress = "-1"
        End If
        ' The data set returned here becomes mdsWorkstation, which SaveWorkstation later fills and
        ' sends back.
        mdsWorkstation = oWS.WorkstationList(mstrMACAddress, cSession.DealerCode)

        ' The blank row lets both branches below and SaveWorkstation address row 0 without
        ' checking for a match.
        If mdsWorkstation.Tables(0).Rows.Count = 0 Then
            Dim drWS As DataRow = mdsWorkstation.Tables(0).NewRow()
            mdsWorkstation.Tables(0).Rows.Add(drWS)
        End If
        ' Edit mode shows stored values in place of the local ones read above; of these columns,
        ' only UtilityURL is checked for DBNull before its value is read.
        If IsEditFromWorkstationList = True Then
            'IP address is editable only in "Edit" Mode 

            txtOperatingSystem.ReadOnly = False
            txtVersion.ReadOnly = False
            txtIPAddress.ReadOnly = False

            'this methods fills the text box from the table and if any distrubtion 
            'observe in table it will get  reflected

            txtWorkstationName.Text = CType(mdsWorkstation.Tables("tblworkstation").Rows(0).Item("Name"), String)
            txtIPAddress.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("IPAddress"))
            txtMACAddress.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("MACAddress"))

            MachineOS = Environment.OSVersion
            txtOperatingSystem.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("OperatingSystem"))

            txtVersion.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("OperatingSystemVersion"))

            txtReference.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("Reference"))
            txtDescription.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("Description"))
            txtSystemInformation.Text = CStr(mdsWorkstation.Tables("tblworkstation").Rows(0)("SystemInformation"))
            chkActive.Checked = Convert.ToBoolean(mdsWorkstation.Tables("tblworkstation").Rows(0)("IsActive"))
            chkRoaming.Checked = Convert.ToBoolean(mdsWorkstation.Tables("tblworkstation").Rows(0)("IsRoaming"))
            cboDefaultSite.SelectedValue = mdsWorkstation.Tables("tblworkstation").Rows(0)("DefaultSiteID")

            If System.DBNull.Value.Equals(mdsWorkstation.Tables("tblworkstation").Rows(0)("UtilityURL")) = False Then
                Me.txtUtilityUrl.Text = CType(mdsWorkstation.Tables("tblworkstation").Rows(0).Item("UtilityURL"), String)
            End If
        Else
            ' These columns are overwritten with local values whether the row was fetched or just
            ' added, and IsActive and IsRoaming are set to 1.
            With mdsWorkstation.Tables(0).Rows(0)
                .Item("Name") = mstrMachineName
                .Item("MACAddress") = mstrMACAddress
                .Item("IPAddress") = txtIPAddress.Text
                .Item("IsActive") = 1
                .Item("IsRoaming") = 1
                .Item("OperatingSystem") = txtOperatingSystem.Text
                .Item("OperatingSystemVersion") = txtVersion.Text
            End With
        End If
        If IsNewFromWorkstationList = True Then
            txtIPAddress.ReadOnly = False
            txtMACAddress.ReadOnly = False
        End If
    End Sub

    ''' <summary>
    ''' Adds a "Not Set" entry with SiteID 0 before binding, so the combo can offer no default site;
    ''' it shows Name and returns SiteID as its value.
    ''' </summary>
    Private Sub LoadSites()
        Dim drSite As DataRow
        Dim dsSite As DataSet = oWS.SiteList(0, cSession.DealerCode)
        drSite = dsSite.Tables(0).NewRow()
        drSite.Item("SiteID") = CType(0, Integer)
        drSite.Item("Name") = CType("Not Set", String)
        dsSite.Tables(0).Rows.Add(drSite)
        cboDefaultSite.DisplayMember = "Name"
        cboDefaultSite.ValueMember = "SiteID"
        cboDefaultSite.DataSource = dsSite.Tables(0).DefaultView
    End Sub

    ''' <summary>
    ''' Without an ExistingMACAddress, a name or MAC clash stops the save after a message; otherwise
    ''' the trimmed typed MAC becomes the save key.
    ''' </summary>
    Private Sub SaveWorkstation()
        Try
            If IIf(IsDBNull(ExistingMACAddress), "", ExistingMACAddress) = "" Then
                Dim IsWorkstionExisting As Boolean = CBool(ValidateWorkstationForWxistings())
                If IsWorkstionExisting = True Then
                    MessageBox.Show("Existing workstation found with same Name and MAC", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Exit Sub
                Else
                    mstrMACAddress = Trim(txtMACAddress.Text)
                End If
            End If
            ' Every editable text box is trimmed and written into the single row before it is sent
            ' to the service.
            With mdsWorkstation.Tables(0).Rows(0)
                .Item("Description") = Trim(txtDescription.Text)
                .Item("Reference") = Trim(txtReference.Text)
                .Item("UtilityURL") = Trim(txtUtilityUrl.Text)
                .Item("OperatingSystem") = Trim(txtOperatingSystem.Text)

                .Item("OperatingSystemVersion") = Trim(txtVersion.Text)
                .Item("Name") = Trim(txtWorkstationName.Text)
                .Item("MACAddress") = Trim(txtMACAddress.Text)
                ' A selected value of -1 is stored as DBNull; any other value, including the 0 of
                ' "Not Set", is stored as it is.
                If cboDefaultSite.SelectedValue = CType(-1, Int32) Then
                    .Item("DefaultSiteID") = DBNull.Value
                Else
                    .Item("DefaultSiteID") = cboDefaultSite.SelectedValue
                End If
                .Item("SystemInformation") = Trim(txtSystemInformation.Text)
            End With

            ' The returned data set replaces mdsWorkstation; the ID, reference and IsActive in its
            ' row 0 then go into cSession and mCommon for the rest of the session.
            mdsWorkstation = oWS.WorkstationSave(mdsWorkstation, mstrMACAddress, mCommon.LogedInSiteID, cSession.DealerCode)

            mCommon.bWorkstationRegistered = True
            WorkstationRegistered = True
            cSession.LogedInWorkstationID = CInt(mdsWorkstation.Tables(0).Rows(0)("WorkstationID"))
            cSession.LogedInWorkstationReference = CStr(mdsWorkstation.Tables(0).Rows(0)("Reference"))
            mCommon.bWorkstationActive = CBool(mdsWorkstation.Tables(0).Rows(0)("IsActive"))
            If IsEditFromWorkstationList = True Or IsNewFromWorkstationList = True Then
                MessageBox.Show("Workstation Saved/Updated.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' This form is disposed first, then a new list dialog opens modally with
            ' IsNewWorkStationSaved set; the call returns only when that dialog closes.
            If IsNewFromWorkstationList = True Then
                Dispose()
                Dim arInstance As New frmWorkstationList
                arInstance.StartPosition = FormStartPosition.CenterScreen
                arInstance.IsNewWorkStationSaved = True
                arInstance.ShowDialog()
            End If
        Catch Exp As Exception
            Throw Exp
        End Try

    End Sub
    ''' <summary>
    ''' Fetches every workstation for the dealer with an empty key and returns True if any row has
    ''' the typed MAC or the typed name. Single quotes are doubled so the filter parses, so a name
    ''' like O'Hara becomes Name = 'O''Hara'.
    ''' </summary>
    Public Function ValidateWorkstationForWxistings()
        Try
            Dim dsWorkstation As DataSet
            dsWorkstation = oWS.WorkstationList("", cSession.DealerCode)
            Dim dtWorkstation As DataTable
            dtWorkstation = dsWorkstation.Tables("tblWorkstation")
            Dim rowArr() As DataRow = Nothing
            Dim rowArr2() As DataRow = Nothing
            If Not dtWorkstation Is Nothing AndAlso dtWorkstation.Rows.Count > 0 Then
                rowArr = dsWorkstation.Tables("tblWorkstation").Select("MACAddress = '" + Me.txtMACAddress.Text.Replace("'", "''") + "'")
                rowArr2 = dsWorkstation.Tables("tblWorkstation").Select("Name = '" + Me.txtWorkstationName.Text.Replace("'", "''") + "'")
            End If
            ' If the table is missing or has no rows, rowArr stays Nothing and the result is
            ' False.
            If rowArr IsNot Nothing AndAlso (rowArr.Length > 0 Or rowArr2.Length > 0) Then
                Return True
            Else
                Return False
            End If
        Catch Exp As Exception
            Throw Exp
        End Try
    End Function
    ''' <summary>
    ''' Errors from SaveWorkstation, including those rethrown from the service calls, end up in this
    ''' handler's message box.
    ''' </summary>
    Private Sub btnRegister_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnRegister.Click
        Try
            Me.Cursor = cSession.BusyMousePointer
            'Check if workstation already exists for this deale code and macaddress
            'Workstation not exists Save else return already exists message
            SaveWorkstation()
        Catch Exp As Exception
            Me.Cursor = cSession.NormalMousePointer
            mCommon.MsgBox(Exp.Message, MsgBoxStyle.Critical, "salestar connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
            ' In standalone registration the form closes even after a failed save or a duplicate
            ' warning; the list modes leave it open so the entry can be corrected.
            If IsNewFromWorkstationList = False AndAlso IsEditFromWorkstationList = False Then
                Me.Close()
            End If

        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
        ' In standalone mode, Cancel also calls Application.ExitThread, which ends the message
        ' loop of the current thread after the form closes.
        If IsNewFromWorkstationList = False AndAlso IsEditFromWorkstationList = False Then
            Application.ExitThread()
        End If
    End Sub

#End Region

End Class
