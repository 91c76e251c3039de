' Schedules a product download by collecting a user name, password and date/time and saving them
' through the oWS web service. Setting ScheduleID above zero before the form loads makes Load
' fetch and show that schedule for editing; otherwise Load fetches with -1 and save adds a new
' schedule. A Schedule click runs ValidateSchedule, then save. Validation checks the dealer row in
' the owner frmSynchronize form's DealerDS and the server's count of schedules for the chosen day.
' For new schedules, save also copies the owner form's financial options and selected products
' into the DataSet before sending its changes.
Imports Calritro.View.Common

Public Class frmproductdownloadingschedule
    Inherits frmBase

    ''' <summary>
    ''' Holds the schedule and detail tables that Load fetches; ValidateSchedule, save and LoadData
    ''' all read it, so Load must run first.
    ''' </summary>
    Private mds As DataSet
    Private miScheduleID As Integer
    Private msIPAddress As String = ""

    ''' <summary>
    ''' Read from the application settings when the form is created, and written as
    ''' RepositoryDealerCode on new schedules only.
    ''' </summary>
    Private REPOSITORYKEY As String = My.Settings.Repository
#Region "properties"
    ''' <summary>
    ''' Write-only; it must be set before the form loads, because Load uses it to choose between
    ''' editing and creating a schedule.
    ''' </summary>
    Public WriteOnly Property ScheduleID() As Integer
        Set(ByVal value As Integer)
            miScheduleID = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as RepositoryURL only when a new schedule is saved.
    ''' </summary>
    Public WriteOnly Property IPAddress() As String
        Set(ByVal value As String)
            msIPAddress = value
        End Set
    End Property
#End Region

#Region "Fucntions"
    ''' <summary>
    ''' Returns True only when every check passes; each failed check shows a message and returns
    ''' False.
    ''' </summary>
    Private Function ValidateSchedule() As Boolean
        Try
            Dim blnCanDownLoadProduct As Boolean = False
            Dim ds As DataSet = CType(SalestarOwner, frmSynchronize).DealerDS
            Dim dr() As DataRow

            ' Joins the calendar day from dtpDate with the time of day from dtpTime, then converts
            ' the resulting string to a Date.
            Dim dtTimeSchedule As Date = Format(dtpDate.Value, "dd/MMM/yyyy") & " " & dtpTime.Value.TimeOfDay.ToString

            If txtUsername.Text.Equals("") Then
                MsgBox("User Name cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If txtpassword.Text.Equals("") Then
                MsgBox("Password cannot be blank.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If txtpasswordConfirm.Text.Equals("") Then
                MsgBox("Please confirm the password.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If Not txtpassword.Text.Equals(txtpasswordConfirm.Text) Then
                MsgBox("Password and Confirm password is not correct.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If
            If dtTimeSchedule < Now Then
                MsgBox("Please select a date after current date/time.", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If


            ' Looks up the dealer row for the session's dealer code; a missing DataSet, empty
            ' table or no matching row all count as missing settings.
            If Not ds Is Nothing AndAlso ds.Tables("tblDealer").Rows.Count > 0 Then
                dr = ds.Tables("tblDealer").Select("DealerCode = '" & cSession.DealerCode & "'")
                If dr.Length > 0 Then
                    ' Only times of day are compared: a service start of 08:00 rejects a 07:30
                    ' schedule on any date, and a null start time allows any time.
                    If Not dr(0)("ServiceStatingTimeFrom").Equals(DBNull.Value) AndAlso CDate(dr(0)("ServiceStatingTimeFrom")).TimeOfDay <= dtTimeSchedule.TimeOfDay Then
                        blnCanDownLoadProduct = True
                    ElseIf dr(0)("ServiceStatingTimeFrom").Equals(DBNull.Value) Then
                        blnCanDownLoadProduct = True
                    Else
                        MsgBox("You cannot schedule product downloading before " & Format(dr(0)("ServiceStatingTimeFrom"), "HH:mm") & ".", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If

                    ' The daily limit is checked even after the start-time check has set the flag,
                    ' so both must pass.
                    Dim noOFScheduleForday As Integer = 0
                    Dim ds1 As DataSet = oWS.ProductDownLoadScheduleList(dtTimeSchedule, cSession.DealerCode)
                    ' Counts the day's schedules returned by the server and adds one for this
                    ' schedule, unless an edited schedule already falls on that day. For example,
                    ' 3 existing schedules plus a new one gives 4, and editing one of those 3 on
                    ' its own day gives 3.
                    If Not ds1 Is Nothing Then noOFScheduleForday = ds1.Tables("tblProductDownLoadSchedule").Rows.Count + If(miScheduleID > 0 AndAlso CDate(mds.Tables("tblProductDownLoadSchedule").Rows(0)("ScheduleDateTime")).Date = dtTimeSchedule.Date, 0, 1)
                    ' The limit is inclusive: with MaxNoOfDailyScheduling 4, a count of 4 passes
                    ' and 5 fails; a null limit allows any count.
                    If Not dr(0)("MaxNoOfDailyScheduling").Equals(DBNull.Value) AndAlso Val(dr(0)("MaxNoOfDailyScheduling") & "") >= noOFScheduleForday Then
                        blnCanDownLoadProduct = True
                    ElseIf dr(0)("MaxNoOfDailyScheduling").Equals(DBNull.Value) Then
                        blnCanDownLoadProduct = True
                    Else
                        MsgBox("You cannot Schedule anymore product downloads for the day (" & Format(dtTimeSchedule, "dd/MMM/yyyy") & ").", MsgBoxStyle.Information, "salestar connect")
                        Return False
                    End If
                Else
                    MsgBox("Your product Synchronising settings are not define in D-point. ", MsgBoxStyle.Information, "salestar connect")
                    Return False
                End If
            Else
                MsgBox("Your product Synchronising settings are not define in D-point. ", MsgBoxStyle.Information, "salestar connect")
                Return False
            End If

            Return blnCanDownLoadProduct
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    ''' <summary>
    ''' Writes the form values into mds and sends only its changes to the server, then closes the
    ''' dialog with OK.
    ''' </summary>
    Private Sub save()
        Try
            Dim dTimeSchedule As Date = Format(Me.dtpDate.Value, "dd/MMM/yyyy") & " " & Me.dtpTime.Value.TimeOfDay.ToString

            Dim row, rwScedule As DataRow
            ' Editing reuses the first loaded schedule row; creating adds a new row to the same
            ' table.
            If miScheduleID > 0 Then
                rwScedule = Me.mds.Tables("tblProductDownLoadSchedule").Rows(0)
            Else
                rwScedule = Me.mds.Tables("tblProductDownLoadSchedule").NewRow
                Me.mds.Tables("tblProductDownLoadSchedule").Rows.Add(rwScedule)
            End If

            rwScedule("EmployeeID") = cSession.LogedInEmployeeID
            rwScedule("UserNAme") = Me.txtUsername.Text.Trim
            rwScedule("Password") = Me.txtpassword.Text
            rwScedule("ScheduleDateTime") = dTimeSchedule

            ' Repository, financial, RRP and product details are set only for new schedules, so an
            ' edit changes only the employee, credentials and time.
            If miScheduleID <= 0 Then
                rwScedule("RepositoryURL") = msIPAddress
                rwScedule("RepositoryDealerCode") = REPOSITORYKEY

                rwScedule("FinancialDetailEffectiveDate") = Format(CType(SalestarOwner, frmSynchronize).dtpDate.Value.Date, "dd/MMM/yyyy")
                ' Stored as the opposite of the owner's "financial details from" option, so an
                ' unchecked option saves True.
                rwScedule("FinancialDetailFilteringType") = Not (CType(SalestarOwner, frmSynchronize).rdoFinancialDetailsFrom.Checked)
                rwScedule("bDownloadRRP") = CType(SalestarOwner, frmSynchronize).chkDownloadRRP.Checked

                rwScedule("bDownLoadingCompleted") = 0
                rwScedule("DownLoadingComments") = DBNull.Value
                ' Works on a copy of the owner's selected products, so the loops below leave the
                ' owner's DataSet unchanged.
                Dim dssource As DataSet = CType(SalestarOwner, frmSynchronize).SelectedProductDataset.Copy()

                Dim drSource() As DataRow = dssource.Tables(0).Select()
                For i As Integer = 0 To drSource.Length - 1
                    row = drSource(i)
                    If miScheduleID > 0 Then
                        Dim dr() As DataRow = Me.mds.Tables("tblProductDownLoadScheduleDetail").Select("ProductID = " & row("productID"))
                        If dr.Length > 0 Then
                            row = Me.mds.Tables("tblProductDownLoadScheduleDetail").Select("ProductID = " & row("productID"))(0)
                        Else
                            row = Me.mds.Tables("tblProductDownLoadScheduleDetail").NewRow
                            Me.mds.Tables("tblProductDownLoadScheduleDetail").Rows.Add(row)
                        End If
                    Else
                        row = Me.mds.Tables("tblProductDownLoadScheduleDetail").NewRow
                        Me.mds.Tables("tblProductDownLoadScheduleDetail").Rows.Add(row)
                    End If
                    row("ProductDownLoadScheduleID") = miScheduleID
                    row("ProductID") = drSource(i)("ProductID")
                    row("ProductNAme") = drSource(i)("Name")
                    row("DepartmentID") = drSource(i)("DepartmentID")
                    row("CategoryID") = drSource(i)("ProductCategoryID")
                    row("ProductCode") = drSource(i)("ProductCode")
                Next

                ' Deletes any detail row whose ProductID is not among the selected products, so
                ' the saved details match the selection.
                For Each row In Me.mds.Tables("tblProductDownLoadScheduleDetail").Select()
                    Dim dr() As DataRow = dssource.Tables(0).Select("ProductID = " & row("productID"))
                    If dr.Length = 0 Then
                        row.Delete()
                    End If
                Next
            End If

            ' GetChanges carries only added, modified and deleted rows, so unchanged rows are not
            ' sent.
            oWS.ProductDownLoadScheduleSave(Me.mds.GetChanges(), cSession.DealerCode)
            MsgBox("Sucessfully saved", MsgBoxStyle.Information, "salestar connect")
            ' Clears the owner form's selections only after a new schedule is saved.
            If miScheduleID <= 0 Then CType(SalestarOwner, frmSynchronize).ClearControls()
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Fills the controls from the first schedule row; if the first table is empty, the defaults
    ''' set in Load stay.
    ''' </summary>
    Private Sub LoadData()
        Try
            If Not mds Is Nothing AndAlso mds.Tables(0).Rows.Count > 0 Then

                Dim rw As DataRow = mds.Tables("tblProductDownLoadSchedule").Rows(0)
                txtUsername.Text = rw("UserNAme")
                txtpassword.Text = rw("Password")
                txtpasswordConfirm.Text = rw("Password")

                ' Both pickers receive the same value; dtpDate shows its date and dtpTime, with
                ' the custom format from Load, shows its time.
                dtpDate.Value = rw("ScheduleDateTime")
                dtpTime.Value = rw("ScheduleDateTime")
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region


    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnShedule_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnShedule.Click
        Try
            ' save runs only when validation returns True.
            If ValidateSchedule() Then save()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub frmproductdownloadingschedule_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Defaults both pickers to now; for an edit, LoadData then replaces them with the
            ' stored time.
            dtpDate.Value = Now
            dtpTime.Value = Now
            dtpTime.Format = DateTimePickerFormat.Custom
            dtpTime.CustomFormat = "hh:mm tt"
            If miScheduleID > 0 Then
                mds = oWS.ProductDownLoadScheduleList(miScheduleID, cSession.DealerCode)
                Me.LoadData()
            Else
                ' With no schedule ID, -1 is passed, and the returned DataSet supplies the tables
                ' that save adds the new rows to.
                mds = oWS.ProductDownLoadScheduleList(-1, cSession.DealerCode)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
