Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's commission screens (targets, statements, reconciliation) signed in as frmLogin
''' leaves the session, against the server stand-in where the screen calls it.
''' </summary>
Public Class CommissionTests

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        Return tbl
    End Function

    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.
    ''' </summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.SystemSettings = New DataSet
        Table(cSession.SystemSettings, "tblSystemSetting", "SystemSettingID", , "Value")
        cSession.EmployeeFunction = New DataSet
        Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        cSession.SystemSettings = Nothing
        cSession.EmployeeFunction = Nothing
        cSession.ReferenceData = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>
    ''' Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String, ByRef iPort As Integer) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        iPort = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Return oServer
    End Function

    ''' <summary>
    ''' Answers each message box the screen shows with OK and keeps its text.
    ''' </summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String), Optional ByVal eAnswer As DialogResult = DialogResult.OK) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = eAnswer
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' As frmTarget opens it for an employee's target row: the employee works Monday to Friday;
    ''' Friday is taken off, so each month of 2024 counts its Mondays to Thursdays, and the
    ''' Friday working-day row goes.
    ''' </summary>
    <Fact>
    Public Sub TargetDays_CountsTheTickedWeekdaysOfEachMonthIntoTheTarget()
        SignedIn(1)
        Try
            Dim dsWorkingDays As New DataSet
            Dim tblDay As DataTable = Table(dsWorkingDays, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
            For iDay As Integer = 1 To 5
                tblDay.Rows.Add(iDay, 1, 7, iDay, 1, 1)
            Next
            dsWorkingDays.AcceptChanges()
            Dim tblTarget As DataTable = Table(New DataSet, "tblEmployeeTargetGrid", "OwnerID,DaysJan,DaysFeb,DaysMar,DaysApr,DaysMay,DaysJun,DaysJul,DaysAug,DaysSep,DaysOct,DaysNov,DaysDec")
            Dim drTarget As DataRow = tblTarget.Rows.Add(7)

            Using frm As New callarel.frmTargetDays(dsWorkingDays)
                frm.ObjectTypeID = 1
                frm.OwnerID = 7
                frm.Year = 2024
                frm.TargetDay(drTarget)
                frm.SetWorkingDays()
                frm.Show()
                Application.DoEvents()
                Assert.True(Control(Of CheckBox)(frm, "chkFriday").Checked)
                Assert.False(Control(Of CheckBox)(frm, "chkSaturday").Checked)

                Control(Of CheckBox)(frm, "chkFriday").Checked = False
                Control(Of Button)(frm, "btnOk").PerformClick()
                Application.DoEvents()
            End Using

            ' January 2024 starts on a Monday: 5 Mondays, Tuesdays and Wednesdays, 4 Thursdays.
            Assert.Equal(19, CInt(drTarget("DaysJan")))
            ' February 2024 (29 days) starts on a Thursday: 5 Thursdays, 4 of the others.
            Assert.Equal(17, CInt(drTarget("DaysFeb")))
            Assert.Equal(DataRowState.Deleted, tblDay.Rows(4).RowState)
            Assert.Equal(4, tblDay.Select("OwnerID = 7").Length)
        Finally
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens it: the company works Monday to Friday; a company target of 12000
    ''' and 240 connections applied evenly to the company alone gives each month a twelfth, and each
    ''' month's days are its weekdays; saving sends the targets and working days to the server.
    ''' </summary>
    <Fact>
    Public Sub Target_AppliesTheCompanyTargetEvenlyOverTheMonthsAndTheirWorkingDays()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblChannel", "ChannelID", , "Name").Rows.Add(2, "Call Centre")
        Dim tblDay As DataTable = Table(dsServer, "tblWorkingDay", "WorkingDayID,ObjectTypeID,OwnerID,DayID,CreatedEmployeeID,UpdatedEmployeeID")
        For iDay As Integer = 1 To 5
            tblDay.Rows.Add(iDay, 10, 1, iDay, 1, 1)
        Next
        Dim tblCompany As DataTable = Table(dsServer, "tblCompanyChannelTarget", "CompanyChannelTargetID,ChannelID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,CreatedEmployeeID,UpdatedEmployeeID")
        tblCompany.Columns.Add("Target", GetType(Decimal))
        tblCompany.Columns.Add("TotalTarget", GetType(Decimal))
        Dim tblSite As DataTable = Table(dsServer, "tblSiteChannelTarget", "SiteChannelTargetID,SiteChannelID,SiteID,Year,Month,NoOfDays,TargetConnection,TotalTargetConnection,TotalSites", , "SiteName")
        tblSite.Columns.Add("Target", GetType(Decimal))
        tblSite.Columns.Add("TotalTarget", GetType(Decimal))
        tblSite.Rows.Add(0, 0, 1, Date.Today.Year, -1, 0, 0, DBNull.Value, 1, "Head Office", 0D, DBNull.Value)
        Table(dsServer, "tblEmployeeTarget", "EmpTargetID,EmployeeID,Year,Month,NoOfDays,TotalEmployees", , "FirstName")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmTarget()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Assert.Contains("CompanyChannelTargetList", oLog.ToString())
                Assert.True(Control(Of CheckBox)(frm, "chkFriday").Checked)
                Assert.False(Control(Of CheckBox)(frm, "chkSaturday").Checked)

                Control(Of RadioButton)(frm, "rbtnCompanyEqual").Checked = True
                Control(Of Control)(frm, "txtCompanyTarget").Text = "12000"
                Control(Of TextBox)(frm, "txtCompanyTargetConnection").Text = "240"
                ' The question whether sites and employees follow is answered neither Yes nor
                ' Cancel: the company alone takes the targets.
                Control(Of Button)(frm, "btnApply").PerformClick()
                Application.DoEvents()

                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvCompany")
                Assert.Equal(1000D, CDec(dgv.Rows(0).Cells("Jan").Value))
                Assert.Equal(1000D, CDec(dgv.Rows(0).Cells("Dec").Value))
                Assert.Equal(20, CInt(dgv.Rows(1).Cells("Jun").Value))
                Dim iWeekdays As Integer = Enumerable.Range(1, Date.DaysInMonth(Date.Today.Year, 1)).Count(Function(d) New Date(Date.Today.Year, 1, d).DayOfWeek <> DayOfWeek.Saturday AndAlso New Date(Date.Today.Year, 1, d).DayOfWeek <> DayOfWeek.Sunday)
                Assert.Equal(iWeekdays, CInt(dgv.Rows(2).Cells("Jan").Value))

                Control(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("TargetSave", oLog.ToString())
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens it: the dealers of May 2024 are listed with their connections, and
    ''' Select All then Calculate sends both dealers and the month to the server's volume bonus
    ''' calculation.
    ''' </summary>
    <Fact>
    Public Sub VolumeBonusCalculate_SendsTheSelectedDealersOfTheMonthToTheCalculation()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblReferenceData", "DataType,ID", , "Name").Rows.Add(9, 3, "Independent")
        Dim tblDealers As DataTable = Table(dsServer, "tblValumeBonusDealerList", "DealerID,SelectDealer,Connection", "bOnStop", "customerreference,OrganisationName")
        tblDealers.Rows.Add(21, 0, 140, False, "D021", "Northgate Mobiles")
        tblDealers.Rows.Add(22, 0, 35, True, "D022", "Quayside Phones")
        tblDealers.ExtendedProperties("Methods") = "VolumeBonusCaculateDealerList"
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmVolumeBonusCalculate()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                Control(Of ComboBox)(frm, "cmbYear").Text = "2024"
                Control(Of ComboBox)(frm, "cmbMonth").SelectedIndex = 4
                Control(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("VolumeBonusCaculateDealerList Year=2024 month=5", oLog.ToString())
                Assert.Equal(2, Control(Of DataGridView)(frm, "dgvResults").Rows.Count)

                ' Select All is a check box the user clicks.
                Dim chkSelect As CheckBox = Control(Of CheckBox)(frm, "chkSelect")
                GetType(CheckBox).GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(chkSelect, {EventArgs.Empty})
                Control(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                Assert.Contains("VolumeBonusCaculate ds=DataSet[tblValumeBonusDealerList(2)] Year=2024 month=5", oLog.ToString())
                Assert.Contains("Successfully calculated volume bonus for month :May  2024", lstMessages)
                frm.Close()
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' As the main window opens the automated reconciliation: a statement file of two lines (phone
    ''' number, amount) is mapped and accepted; each line is matched to its connection's expected
    ''' commission of 100.00, the 100.00 pays one in full, the 80.00 leaves the other short, the
    ''' payments go to the server, and Dispute opens the dispute report of the saved statement.
    ''' </summary>
    <Fact>
    Public Sub AutomatedReconciliation_MatchesTheStatementAndDisputesTheShortPayment()
        Dim dsServer As New DataSet("Server")
        Dim tblMapField As DataTable = Table(dsServer, "tblCommissionStatementMapField", "MapFieldID,DataTypeID", , "MapFieldName")
        tblMapField.Rows.Add(1, 0, "Do not import")
        tblMapField.Rows.Add(2, 5, "Commission")
        tblMapField.Rows.Add(4, 2, "Phone number")
        Table(dsServer, "tblSupplier", "SupplierID", , "Name").Rows.Add(8, "Carrier One")
        dsServer.Tables("tblSupplier").ExtendedProperties("Methods") = "ActiveServiceProviderList"
        Table(dsServer, "tblNetwork", "NetworkID", , "Name").Rows.Add(1, "Network A")
        Table(dsServer, "tblCommissionStatementConfiguration", "CommissionStatementConfigurationID,ServiceProviderID,UpdatedEmployeeID", , "ConfigurationName")
        Table(dsServer, "tblCommissionStatementConfigurationDetail", "CommissionStatementConfigurationDetailID,CommissionStatementConfigurationID,MapFieldID", , "FileField")
        Table(dsServer, "tblCommissionStatementConfigurationRule", "CommissionStatementConfigurationRuleID,CommissionStatementConfigurationDetailID,RuleID", , "RuleName,SourceField,Value")
        Table(dsServer, "tblCommissionStatementConfigurationElement", "CommissionStatementConfigurationElementID,CommissionStatementConfigurationDetailID,CommissionStatementConfigurationRuleID,ProductCategoryCommissionElementID")
        For Each sTable As String In {"tblCommissionStatementConfigurationDetail", "tblCommissionStatementConfigurationRule", "tblCommissionStatementConfigurationElement"}
            dsServer.Tables(sTable).ExtendedProperties("Methods") = "CommissionStatementConfigurationList"
        Next
        Table(dsServer, "tblCommissionElements", "ProductCategoryCommissionElementID", , "Name").Rows.Add(5, "Upfront")
        dsServer.Tables("tblCommissionElements").ExtendedProperties("Methods") = "CommissionStatementComElementList"
        Dim tblStatement As DataTable = Table(dsServer, "tblCommissionStatement", "CommissionStatementID,SeviceProviderID,UpdatedEmployeeID", , "StatementReference,Note")
        For Each sColumn As String In {"StatementDate", "PeriodStartDate", "PeriodEndDate", "CutoffDate"}
            tblStatement.Columns.Add(sColumn, GetType(Date))
        Next
        ' The server numbers a new statement.
        tblStatement.Columns("CommissionStatementID").AutoIncrement = True
        tblStatement.Columns("CommissionStatementID").AutoIncrementSeed = 501
        tblStatement.PrimaryKey = {tblStatement.Columns("CommissionStatementID")}
        Table(dsServer, "tblCommissionStatementNetwork", "CommissionStatementNetworkID,CommissionStatementID,NetworkID,UpdatedEmployeeID").ExtendedProperties("Methods") = "CommissionStatementWithNetworkList"
        Dim tblSearch As DataTable = Table(dsServer, "tblReconciliationSearch", "ConnectionID", "bActive", "PhoneNumber,IMEI")
        tblSearch.Rows.Add(31, True, "07700900001", "")
        tblSearch.Rows.Add(32, True, "07700900002", "")
        Dim dtActivated As Date = New Date(Date.Today.Year, Date.Today.Month, 1).AddMonths(-1).AddDays(4)
        Dim tblConnection As DataTable = Table(dsServer, "tblConnection", "ConnectionID,SaleOrderID,ReconciliationStatusID,ConnectionStatusID,UpdatedEmployeeID", "bActive", "DesputeNote")
        Dim tblComponent As DataTable = Table(dsServer, "tblConnectionComponent", "ConnectionComponentID,ConnectionID,ReconciliationStatusID,UpdatedEmployeeID", "bReconciled,IsClawBack,bActive")
        Dim tblElement As DataTable = Table(dsServer, "tblConnectionComponentCommission", "ConnectionComponentCommissionID,ConnectionComponentID,ProductCategoryCommissionElementID,ReconciledEmployeeID,UpdatedEmployeeID", "bManuallyPaid,bReconciled", "ElementName")
        For Each tbl As DataTable In {tblConnection, tblComponent}
            tbl.Columns.Add("TotalCommissionDue", GetType(Decimal))
            tbl.Columns.Add("TotalCommissionPaid", GetType(Decimal))
            tbl.Columns.Add("DisconnectedDate", GetType(Date))
        Next
        tblConnection.Columns.Add("ActivatedDate", GetType(Date))
        tblComponent.Columns.Add("UpdatedDate", GetType(Date))
        tblElement.Columns.Add("CommissionDue", GetType(Decimal))
        tblElement.Columns.Add("CommissionPaid", GetType(Decimal))
        For Each sColumn As String In {"CommissionDueDate", "CommissionPaidDate", "ReconciledDate"}
            tblElement.Columns.Add(sColumn, GetType(Date))
        Next
        For iConnection As Integer = 31 To 32
            tblConnection.Rows.Add(iConnection, 0, 1, 1, 1, True, "", 100D, DBNull.Value, DBNull.Value, dtActivated)
            tblComponent.Rows.Add(iConnection + 10, iConnection, 1, 1, False, False, True, 100D, DBNull.Value, DBNull.Value, DBNull.Value)
            tblElement.Rows.Add(iConnection + 20, iConnection + 10, 5, DBNull.Value, 1, False, False, "Upfront", 100D, DBNull.Value, dtActivated.AddDays(10), DBNull.Value, DBNull.Value)
        Next
        tblComponent.ExtendedProperties("Methods") = "SaleOrderConnectionList"
        tblElement.ExtendedProperties("Methods") = "ReconciliationPaymentElementDetailList"
        tblElement.PrimaryKey = {tblElement.Columns("ConnectionComponentCommissionID")}
        Dim tblPayment As DataTable = Table(dsServer, "tblCommissionPayment", "CommissionPaymentID,CommissionStatementID,UpdatedEmployeeID", "IsUnrecognised,IsResolved,IsClawback", "PaymentReference,Note")
        tblPayment.Columns.Add("PaymentDate", GetType(Date))
        tblPayment.Columns.Add("PaymentAmount", GetType(Decimal))
        Table(dsServer, "tblCommissionPaymentConnectionComponent", "CommissionPaymentID,ConnectionComponentCommissionID,UpdatedEmployeeID", "IsClawback").Columns.Add("Amount", GetType(Decimal))
        dsServer.Tables("tblCommissionPaymentConnectionComponent").ExtendedProperties("Methods") = "ReconciliationCommissionPaymentList"
        Table(dsServer, "tblCommissionStatementSearch", "CommissionStatementID", , "StatementReference").ExtendedProperties("Methods") = "CommissionRecentStatementSearch"
        ' The file has not been imported before.
        Table(dsServer, "tblFileCheck", "", "CommissionStatementCheckFileValidity").Rows.Add(True)
        Dim sStatementFile As String = Path.Combine(Path.GetTempPath(), "statement" & Guid.NewGuid().ToString("N") & ".csv")
        File.WriteAllText(sStatementFile, "07700900001,100.00" & vbLf & "07700900002,80.00" & vbLf)
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        ' The questions (mark the first data row) are answered Yes.
        Dim oTimer As Timer = AnswerMessages(lstMessages, DialogResult.Yes)
        Dim sDisputeStatement As String = Nothing
        Dim oDispute As New Timer With {.Interval = 200}
        AddHandler oDispute.Tick, Sub()
                                      Dim frmDispute As Form = Application.OpenForms.OfType(Of callarel.frmCommissionDisputeReport)().FirstOrDefault()
                                      If frmDispute Is Nothing OrElse Not frmDispute.Visible Then Exit Sub
                                      oDispute.Stop()
                                      sDisputeStatement = CType(frmDispute, callarel.frmCommissionDisputeReport).CommissionStatementID & " " & Control(Of TextBox)(frmDispute, "txtStatementRef").Text
                                      frmDispute.Close()
                                  End Sub
        Try
            SignedIn(iPort)
            Using frm As New callarel.frmAutomatedReconciliation()
                frm.StartPosition = FormStartPosition.CenterScreen
                frm.Show()
                Application.DoEvents()
                ' The file the open-file dialog gives.
                frm.sXlsFilepath = sStatementFile
                frm.sXlsFileName = Path.GetFileName(sStatementFile)
                Control(Of TextBox)(frm, "txtFileName").Text = frm.sXlsFileName
                Control(Of Button)(frm, "btnLoad").PerformClick()
                Application.DoEvents()
                Dim dgvMap As DataGridView = Control(Of DataGridView)(frm, "dgvMapData")
                dgvMap.Rows(0).Cells("FirstDataRow").Value = True
                Application.DoEvents()
                For Each oMap In {New With {.Column = "Column0", .MapField = 4}, New With {.Column = "Column1", .MapField = 2}}
                    dgvMap.CurrentCell = dgvMap.Rows(10).Cells(oMap.Column)
                    dgvMap.CurrentCell.Value = oMap.MapField
                Next
                Control(Of ComboBox)(frm, "cboConfiguration").Text = "Monthly statement"
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()

                Dim frmStatement As Form = Application.OpenForms.OfType(Of callarel.frmAutomatedReconciliationComStatement)().Single()
                Control(Of TextBox)(frmStatement, "txtStatementRef").Text = "CS-0501"
                Control(Of Button)(frmStatement, "btnAcceptFile").PerformClick()
                Application.DoEvents()
                Assert.Contains("Successfully updated.", lstMessages)
                Assert.Contains("AutoCommissionReconciliationSave", oLog.ToString())
                Assert.Equal("(1 Connections)", Control(Of Label)(frmStatement, "lblFullyPaidCount").Text)
                Assert.Equal("(1 Connections)", Control(Of Label)(frmStatement, "lblUnderPaidCount").Text)
                Assert.Equal("£80.00", Control(Of TextBox)(frmStatement, "txtUnderPaid").Text)
                Dim tblPaid As DataTable = Common.oWS.ReconciliationPaymentElementDetailList(32, 8, Date.Today, "D1").Tables("tblConnectionComponentCommission")
                Assert.Equal(80D, CDec(tblPaid.Select("ConnectionComponentCommissionID = 52")(0)("CommissionPaid")))

                oDispute.Start()
                Control(Of Button)(frmStatement, "btnDispute").PerformClick()
                Application.DoEvents()
                Assert.Equal("501 CS-0501", sDisputeStatement)
                frmStatement.Close()
            End Using
        Finally
            oDispute.Dispose()
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            File.Delete(sStatementFile)
            SignedOut()
        End Try
    End Sub

End Class
