' Opens a cash shift for the logged-in site and workstation, keeping its data in the shared
' dataset dsMain. The constructor loads shift data from the web service through LoadData, then
' BindMasterData fills the controls from the tables tblLastShift and tblShift. On close, Save runs
' AssignMasterData to copy the controls into the tblShift row, UpdateData sends the changes and
' merges the server's reply, and BindMasterData refreshes the form and picks up the saved ShiftID.
' The session shift ID and the owner form's menu are updated only after a successful save. When
' the session allows one shift per site, the form checks the site's shift ID at load and again at
' close so that a second workstation cannot open a parallel shift.
Option Compare Text

Imports Calritro.View.Common

Public Class frmShiftOpen
    Inherits frmBase

    ''' <summary>
    ''' Because this is True, ShowError always appends the exception text after a colon and a
    ''' carriage return.
    ''' </summary>
    Public Const SHOW_EXCEPTION As Boolean = True

    ' all forms opened from within frmMain will need a reference to this
    ' form for calling back functions in in frmMain
    ' public variables for modal form
    Public ofrmOwner As frmMain
    ''' <summary>
    ''' Filled by LoadData in the constructor and merged with the server's reply after each save;
    ''' the binding, assigning and saving methods all read it.
    ''' </summary>
    Public dsMain As DataSet  ' form data
    ''' <summary>
    ''' Starts at 0, the constructor turns it into -1, and BindMasterData replaces it with the
    ''' ShiftID of the first tblShift row once one exists.
    ''' </summary>
    Public ShiftID As Integer = 0 ' selected shift


#Region " RESPONSIVE CODE "

    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function

    Public Function ShowError(ByVal Msg As String, Optional ByVal Exception As String = "") As DialogResult
        If SHOW_EXCEPTION Then
            Return MessageBox.Show(Msg & ":" & vbCr & Exception, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Function

    ''' <summary>
    ''' Rows.Find needs a primary key on tblEmployee; an ID that is not found gives Nothing, and the
    ''' With block then fails. A FirstName of "Ann" with a null LastName returns "Ann " with its
    ''' trailing space.
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        With dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
            Return IIf(IsDBNull(.Item("FirstName")), "", .Item("FirstName") & " ") _
                & IIf(IsDBNull(.Item("LastName")), "", .Item("LastName"))
        End With
    End Function

    Public ReadOnly Property CountryID() As Integer
        Get
            Return cSession.LogedInCountryID()
        End Get
    End Property

    Public ReadOnly Property SiteID() As Integer
        Get
            Return cSession.LogedInSiteID
        End Get
    End Property

    Public ReadOnly Property SiteName() As String
        Get
            Return cSession.LogedInSiteName
        End Get
    End Property

    ''' <summary>
    ''' Returning 0 in single-shift-per-site mode makes the shift cover the whole site instead of a
    ''' single till.
    ''' </summary>
    Public ReadOnly Property WorkstationID() As Integer
        Get
            If cSession.bSingleShiftForSite Then
                Return 0
            Else
                Return cSession.LogedInWorkstationID
            End If
        End Get
    End Property


    ''' <summary>
    ''' A WorkstationID of 0 is shown as the translated "&lt;&lt; All &gt;&gt;" label rather than a
    ''' workstation reference.
    ''' </summary>
    Public ReadOnly Property WorkstationName() As String
        Get
            If WorkstationID = 0 Then
                Return Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            Else
                Return cSession.LogedInWorkstationReference
            End If
        End Get
    End Property


    Public ReadOnly Property ReturnCountryID() As Integer
        Get
            Return cSession.LogedInCountryID()
        End Get
    End Property

    Private fEmployeeID As Integer

    ''' <summary>
    ''' The setter reads dsMain to show the name, so it can only be used after the constructor has
    ''' loaded the data.
    ''' </summary>
    Public Property EmployeeID() As Integer
        Get
            Return fEmployeeID
        End Get
        Set(ByVal value As Integer)
            ' The display is updated before the field, so a failed lookup leaves the old ID in
            ' place.
            txtOpenBy.Text = GetEmployeeFullName(value)
            fEmployeeID = value
        End Set
    End Property


    Private fMode As TMode
    Public Property Mode() As TMode
        Get
            Return fMode
        End Get
        Set(ByVal value As TMode)
            fMode = value
        End Set
    End Property


#End Region

    ''' <summary>
    ''' Holds the site-wide shift ID read in the Load handler; btnClose_Click compares against it to
    ''' detect a shift opened elsewhere in the meantime.
    ''' </summary>
    Private fSiteShiftID As Integer
    Private ReadOnly Property _SiteShiftID() As Integer
        Get
            Return fSiteShiftID
        End Get
    End Property

    Private Function ValidateInputs() As Boolean
        Dim bOK = False
        bOK = True

        Return bOK
    End Function


    ''' <summary>
    ''' Returns True only when there were pending changes and the service call succeeded. With no
    ''' changes, or after an error that has been shown, the function returns its default of False.
    ''' </summary>
    Protected Function UpdateData(ByRef ds As DataSet) As Boolean
        Dim ChangeDS As DataSet
        ' GetChanges returns Nothing when no row was added or modified, and the service is then
        ' not called.
        ChangeDS = ds.GetChanges()
        If ChangeDS IsNot Nothing Then

            Try
                Dim ReturnDS As DataSet
                ReturnDS = Common.oWS.ShiftOpenUpdate(ChangeDS, cSession.DealerCode)
                ' need to clear out all rows in DS now we have now saved it
                ' otherwise next save will try to insert duplicate data
                ' rather than update
                ds.Tables("tblShift").Clear()
                ' Only these two tables are cleared; any other tables in ds keep their rows and
                ' are merged over.
                ds.Tables("tblLastShift").Clear()
                ' With preserveChanges False, the returned values overwrite local ones, and Ignore
                ' drops any returned tables or columns that ds does not define. This is how the
                ' server-assigned ShiftID reaches the local row.
                ds.Merge(ReturnDS, False, System.Data.MissingSchemaAction.Ignore)

                UpdateData = True
            Catch ex As Exception

                ShowError("Error Saving: ", ex.Message)

            End Try

        End If
    End Function
    ''' <summary>
    ''' Saves without running ValidateInputs and without printing. On success it pushes the new
    ''' ShiftID to the session and re-enables the owner's shift menu; any exception is rethrown to
    ''' the caller.
    ''' </summary>
    Public Function SaveInBackGround(ByRef ds As DataSet) As Boolean
        Try
            AssignMasterData(ds)
            Dim bShiftOpened As Boolean = UpdateData(ds)
            If bShiftOpened Then
                BindMasterData(ds)
                cSession.ShiftID(False) = ShiftID
                ofrmOwner.EnableShiftMenuItems()
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' The order is fixed: the controls are written into the row, the row is sent, and only then is
    ''' the form rebound. Rebinding before the update would not see the server's ShiftID.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet) As Boolean
        Dim bvalid As Boolean
        bvalid = ValidateInputs()
        If bvalid Then

            AssignMasterData(ds)
            bvalid = UpdateData(ds)
            If bvalid Then
                BindMasterData(ds)
                Save = True
            End If
        End If

    End Function
    ''' <summary>
    ''' Returns Nothing if the service call throws (after showing its message) or if MergeLookUps
    ''' fails; the constructor then stops binding.
    ''' </summary>
    Protected Function LoadData(ByVal ShiftID As Integer, _
                ByVal SiteID As Integer, _
                            ByVal WorkstationID As Integer) As DataSet
        Dim ds As DataSet

        Try

            ds = Common.oWS.ShiftOpenSelect( _
                                             ShiftID _
                                           , SiteID _
                                           , WorkstationID _
                                           , cSession.DealerCode)

            ' MergeLookUps stores the session user name and password on the shared service object.
            ' A False result discards the loaded dataset.
            If Not MergeLookUps(ds) Then
                ds = Nothing
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

        Return ds

    End Function

    Private Function MergeLookUps(ByRef ds As DataSet) As Boolean
        Try
            'pass credentials to webservice 
            Dim Credentials As New ws.cCalritroAuthentication
            Try
                Credentials.UserName = cSession.UserName
                Credentials.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = Credentials
                MergeLookUps = True
            Catch soapEx As System.Web.Services.Protocols.SoapException
                ' The SOAP message text is matched to choose which error to show; any other SOAP
                ' message shows nothing but still returns False.
                If soapEx.Message.Contains("Authentication failed") Then
                    MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                ElseIf soapEx.Message.Contains("Please supply credentials") Then
                    MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                End If
                MergeLookUps = False
            Catch ex As Exception
                'handle the exception
                Throw ex
            End Try
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Fills the previous-shift fields from the first tblLastShift row and the current-shift fields
    ''' from the first tblShift row. When there is no shift row yet, it fills defaults for a new
    ''' shift instead.
    ''' </summary>
    Protected Sub BindMasterData(ByVal ds As DataSet)

        Dim dr As DataRow
        Dim drShift As DataRow

        Dim LastClosingBalance As Decimal = 0.0
        Dim CashBanked As Decimal = 0.0
        Try
            ' bind textboxes

            With ds.Tables("tblLastShift")
                If .Rows.Count > 0 Then
                    dr = .Rows(0)

                    If IsDBNull(dr.Item("LastShiftClosedTime")) Then
                        txtLastEndOfShift.Text = ""
                    Else
                        txtLastEndOfShift.Text = _
                            Format(CDate(dr.Item("LastShiftClosedTime")), _
                                   "dd-MMM-yy HH:mm")
                    End If

                    If IsDBNull(dr.Item("LastShiftClosedEmployeeID")) Then
                        txtLastShiftEndedBy.Text = ""
                    Else
                        ' The name is read from ShiftCloseEmployeeFullName, but only when
                        ' LastShiftClosedEmployeeID is not null.
                        txtLastShiftEndedBy.Text = _
                            CStr(dr.Item("ShiftCloseEmployeeFullName"))
                    End If
                    If Not IsDBNull(dr.Item("LastClosingBalance")) Then
                        LastClosingBalance = CDec(dr.Item("LastClosingBalance"))
                        ' Decimal.Round rounds half to even, so 2.345 becomes 2.34 and 2.355
                        ' becomes 2.36.
                        LastClosingBalance = Decimal.Round(LastClosingBalance, 2)
                    End If
                    If Not IsDBNull(dr.Item("CashBankedSinceLastShift")) Then
                        CashBanked = CDec(dr.Item("CashBankedSinceLastShift"))
                        CashBanked = Decimal.Round(CashBanked, 2)
                    End If
                    txtLastClosingCash.Amount = LastClosingBalance


                End If
            End With

            With ds.Tables("tblShift")
                If .Rows.Count > 0 Then

                    drShift = .Rows(0)

                    ' After a save this picks up the server-assigned ID that UpdateData merged
                    ' into the row.
                    ShiftID = CInt(drShift.Item("ShiftID"))

                    txtOpeningTime.Text = _
                        Format(CDate(drShift.Item("ShiftStartedTime")), _
                                "dd-MMM-yy HH:mm")

                    If IsDBNull(drShift.Item("OpeningBalanceActual")) Then
                        txtOpeningCash.Amount = 0D
                    Else
                        txtOpeningCash.Amount = CDec(drShift.Item("OpeningBalanceActual"))
                    End If

                    If IsDBNull(drShift.Item("ShiftOpenComment")) Then
                        txtComment.Text = ""
                    Else
                        txtComment.Text = CStr(drShift.Item("ShiftOpenComment"))
                    End If

                Else
                    ' Site and workstation text is only filled for a new shift; an existing shift
                    ' leaves those boxes as they were.
                    txtSite.Text = SiteName
                    txtWorkstation.Text = WorkstationName
                    txtOpeningTime.Text = Format(Now, "dd-MMM-yy HH:mm")
                    ' With put-away in use, the opening cash defaults to the last closing cash.
                    ' Without it, a single-site shift starts at last closing minus cash banked, so
                    ' 500.00 - 120.00 gives 380.00; otherwise it starts at the session's till
                    ' float.
                    If Not cSession.bDoNotUsePutAway Then
                        txtOpeningCash.Amount = txtLastClosingCash.Amount
                    Else
                        If cSession.bSingleShiftForSite Then
                            txtOpeningCash.Amount = LastClosingBalance - CashBanked
                        Else
                            txtOpeningCash.Amount = cSession.TillFloatAmount
                        End If
                    End If
                End If

            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Errors are shown but not rethrown, so Save still goes on to UpdateData with whatever was
    ''' assigned before the failure.
    ''' </summary>
    Protected Sub AssignMasterData(ByRef ds As DataSet)

        Try

            'Assign to data row or create new if new shift
            Dim dr As DataRow

            ' A new row is created only when no shift ID is known and the table is empty;
            ' otherwise the first row is edited, which keeps the table to a single shift row.
            If (ShiftID < 1) AndAlso (ds.Tables("tblShift").Rows.Count < 1) Then

                dr = ds.Tables("tblShift").NewRow
                dr.Item("ShiftStartedEmployeeID") = EmployeeID
                dr.Item("CreatedEmployeeID") = EmployeeID
                ds.Tables("tblShift").Rows.Add(dr)

            Else
                'Update DataRow
                dr = ds.Tables("tblShift").Rows(0)
                dr.Item("UpdatedEmployeeID") = EmployeeID

            End If

            dr("SiteID") = SiteID
            dr("WorkstationID") = IIf(cSession.bSingleShiftForSite, 0, WorkstationID)
            ' The text was written as "dd-MMM-yy HH:mm" and is parsed back with the current
            ' culture's rules.
            dr.Item("ShiftStartedTime") = Convert.ToDateTime(txtOpeningTime.Text)
            ' OpeningBalance records the previous shift's closing cash, while OpeningBalanceActual
            ' records the amount entered for this shift.
            dr.Item("OpeningBalance") = txtLastClosingCash.Amount
            dr.Item("OpeningBalanceActual") = txtOpeningCash.Amount
            ' A blank or whitespace-only comment is stored as DBNull rather than an empty string.
            dr.Item("ShiftOpenComment") = IIf(Trim(txtComment.Text) = "" _
                                    , DBNull.Value, txtComment.Text)

            dr.Item("IsClosed") = False

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Printing runs only when the print box is checked. If the printer needed for the current mode
    ''' (the receipt printer, or the COM port for direct printing) is not set, the user is offered
    ''' the system settings dialog. The box is unchecked when the user declines or the setting is
    ''' still missing afterwards.
    ''' </summary>
    Private Sub PrintShiftOpen(ByVal dsShiftOpen As DataSet)
        If chkCashDrawerShiftOpenPrint.Checked = True Then
            Dim ofrmSystem As frmSystem
            If cSession.bIsDirectPrinting = False Then
                If Not (cSession.ReceiptPrinter IsNot Nothing AndAlso cSession.ReceiptPrinter.Trim <> "") Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                        ofrmSystem = New frmSystem
                        ofrmSystem.CalritroOwner = Me
                        ofrmSystem.StartPosition = FormStartPosition.CenterParent
                        ofrmSystem.ShowDialog()
                        If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then
                            chkCashDrawerShiftOpenPrint.Checked = False
                        End If
                    Else
                        chkCashDrawerShiftOpenPrint.Checked = False
                    End If
                End If
            Else
                If Not (cSession.ComPort IsNot Nothing AndAlso cSession.ComPort.Trim <> "") Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                        ofrmSystem = New frmSystem
                        ofrmSystem.CalritroOwner = Me
                        ofrmSystem.ShowDialog()
                        ' The dialog may have switched the printing mode, so the check is repeated
                        ' for whichever mode is now active.
                        If cSession.bIsDirectPrinting = False Then
                            If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim = "" Then chkCashDrawerShiftOpenPrint.Checked = False
                        Else
                            If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim = "" Then
                                chkCashDrawerShiftOpenPrint.Checked = False
                            End If
                        End If
                    Else
                        chkCashDrawerShiftOpenPrint.Checked = False
                    End If
                End If
            End If

            If Not dsShiftOpen Is Nothing Then
                ' Printing also requires at least one row in the dataset's first table.
                If dsShiftOpen.Tables(0).Rows.Count > 0 And chkCashDrawerShiftOpenPrint.Checked = True Then
                    mInvoicePrinting.PrintCashDrawerShiftOpen(txtOpenBy.Text, txtWorkstation.Text, True, -1, dsShiftOpen, Nothing, False)
                End If
            End If

        End If

    End Sub

    Public Enum TMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 4
    End Enum


    ''' <summary>
    ''' In single-shift-per-site mode, a site shift ID above 0 means the shift is already open. The
    ''' user is told, the owner menu is refreshed and the form closes without saving. In the other
    ''' mode the baseline is 0.
    ''' </summary>
    Private Sub frmShiftOpen_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText(Me.Text, "")
        Try
            ofrmOwner = Me.CalritroOwner
            If cSession.bSingleShiftForSite Then
                fSiteShiftID = cSession.ShiftID(True)
                If _SiteShiftID > 0 Then
                    mCommon.MsgBox(("A new shift is already opened for the site at one of the other workstations"), MsgBoxStyle.Information, "calritro connect")
                    ofrmOwner.EnableShiftMenuItems()
                    Me.Close()
                End If
            Else
                fSiteShiftID = 0
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Saves and switches to View mode, but leaves the session, the owner menu and printing
    ''' untouched.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        If Save(dsMain) Then
            Mode = TMode.View
        End If

    End Sub


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' A site shift ID above the value recorded at load means another workstation opened a shift
    ''' while this form was open. The save is then skipped and the form just closes.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If cSession.bSingleShiftForSite AndAlso (cSession.ShiftID(True) > fSiteShiftID) Then
                mCommon.MsgBox(("A new shift is already opened for the site at one of the other workstations"), MsgBoxStyle.Information, "calritro connect")
                ofrmOwner.EnableShiftMenuItems()
            Else

                ' A failed save exits before Me.Close, so the form stays open for the user to
                ' correct and retry.
                If Save(dsMain) Then
                    PrintShiftOpen(dsMain)
                    Mode = TMode.View
                    cSession.ShiftID(False) = ShiftID
                    ofrmOwner.EnableShiftMenuItems()
                Else
                    Exit Sub
                End If
            End If
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Exceptions are rethrown, so the code creating the form must handle load failures.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' ShiftID is still 0 here, so this always yields -1, which is the value passed to
            ' ShiftOpenSelect.
            ShiftID = CInt(IIf(ShiftID > 0, ShiftID, -1))

            ' The field is set directly, and the name is taken from the session's employee data,
            ' because the EmployeeID setter reads dsMain, which is not loaded yet.
            fEmployeeID = cSession.LogedInEmployeeID
            Dim EmployeeDrArray() As DataRow
            EmployeeDrArray = cSession.EmployeeData.Tables("tblEmployee").Select("EmployeeID=" & fEmployeeID)
            If EmployeeDrArray.Length > 0 Then
                txtOpenBy.Text = IIf(IsDBNull(EmployeeDrArray(0).Item("FirstName")), "", _
                             EmployeeDrArray(0).Item("FirstName") & " ") & IIf(IsDBNull(EmployeeDrArray(0).Item("LastName")), "", _
                             EmployeeDrArray(0).Item("LastName"))
            End If
            ' load data, set mode of form and bind data
            dsMain = LoadData(ShiftID, SiteID, WorkstationID)
            ' Without data the form is left unbound, and the print checkbox keeps its designer
            ' default.
            If dsMain Is Nothing Then
                Exit Sub
            End If

            Mode = TMode.Start
            BindMasterData(dsMain)
            Dim ShowPrintShiftOpen As Integer

            ' A value above 0 for setting 132 checks the print box by default; a missing setting
            ' leaves it unchecked.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132").Length > 0 Then
                ShowPrintShiftOpen = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132")(0).Item("Value"))
                If ShowPrintShiftOpen > 0 Then
                    Me.chkCashDrawerShiftOpenPrint.Checked = True
                Else
                    Me.chkCashDrawerShiftOpenPrint.Checked = False
                End If
            Else
                Me.chkCashDrawerShiftOpenPrint.Checked = False
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

End Class
