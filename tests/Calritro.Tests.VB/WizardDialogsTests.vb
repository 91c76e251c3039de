' Opens the program's wizard forms and selection dialogs against an in-process server and checks
' what they ask the server for, what they show and what they hand back to the form that opened
' them. A test builds the server's tables, starts the server with StartServer, fills the session
' as sign-in would with SessionAfterSignIn, and starts AnswerMessages so that no message box
' blocks the run. It then drives the form through controls found by Control, asserts on them, on
' the owner's captured values and on the server's console log, and in Finally stops its timers,
' restores the session and calls StopServer. The tests share static state (cSession, Common.oWS,
' Console.Out), so each must put back what it changed. With Option Compare Text, the VB string
' operators in this file ignore case.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Calritro.View.Common

''' <summary>
''' The dialogs the contract wizards and the retail sale open to pick a unit, against the server
''' stand-in, signed in as frmLogin leaves the session. The wizard that opens a dialog is stood
''' for by a form with the member the dialog hands its choice to, as the wizards have it.
''' </summary>
<Collection("Sign-in settings")>
Public Class WizardDialogsTests

    ''' <summary>A contract wizard as the trackable search sees it.</summary>
    Public Class WizardOwner
        Inherits Form
        ''' <summary>
        ''' Nothing until a dialog hands over its choice. It then holds the array exactly as given,
        ''' and the trackable test expects {2}.
        ''' </summary>
        Public TrackableItems As Integer()

        ''' <summary>
        ''' The dialog's choice arrives only through this setter, so the owner can be written but
        ''' not read back through it. Tests read TrackableItems instead.
        ''' </summary>
        Public WriteOnly Property SelectedTrackableItemIDs As Integer()
            Set(ByVal value As Integer())
                TrackableItems = value
            End Set
        End Property
    End Class

    ''' <summary>A contract wizard as the tariff/handset matrix sees it: each product it takes, at the price and cash back given.</summary>
    Public Class MatrixOwner
        Inherits Form
        ''' <summary>
        ''' One entry per call to the ProductIDs setter, in call order. The matrix test compares the
        ''' whole list, so both the order and the count of hand-overs matter.
        ''' </summary>
        Public Taken As New List(Of String)

        ''' <summary>
        ''' Each optional argument defaults to -1, so an argument the caller leaves out shows as
        ''' -1.00 in the record. dCommission is accepted but never recorded.
        ''' </summary>
        Public WriteOnly Property ProductIDs(Optional ByVal dCommission As Decimal = -1D, Optional ByVal dPrice As Decimal = -1D, Optional ByVal dCashBack As Decimal = -1D) As Integer()
            Set(ByVal value As Integer())
                ' Records "ids @ price cb cashback". For example, IDs {700}, price left out and
                ' cash back 10 give "700 @ -1.00 cb 10.00". "0.00" takes the current culture's
                ' decimal separator, and the expected strings use a point.
                Taken.Add(String.Join(",", value) & " @ " & dPrice.ToString("0.00") & " cb " & dCashBack.ToString("0.00"))
            End Set
        End Property
    End Class

    ''' <summary>
    ''' Starts the server on a free loopback port, serving dsServer from a temporary XML file, and
    ''' points the session and the shared web service client at it. sDataFile is ByRef so that the
    ''' caller can pass the file on to StopServer for deletion.
    ''' </summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet, ByVal oLog As StringWriter, ByRef sDataFile As String) As CalritroServices.Server
        sDataFile = Path.GetTempFileName()
        ' WriteSchema keeps the column types and the tables' and columns' ExtendedProperties in
        ' the file. Several tests put settings there (Methods, ProductID, CashBack, Price:55) that
        ' must survive the reload.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' The folder the server assembly was loaded from, turned from its CodeBase URI into a
        ' local path, is the one folder passed to the server with the data file.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding to port 0 lets the operating system pick a free port. The listener is stopped
        ' straight away so that the server can bind the same port.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        ' Console output goes into oLog from here on, through a synchronized writer so that writes
        ' from several threads are serialised. Tests search these lines for the server's request
        ' names and parameters, so this must happen before Start.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        ' The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 4.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        ' The session holds the password encoded with Common.EncodePassword, not as typed.
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        ' The employee ID is held both in cSession and in mCommon. StopServer puts the mCommon
        ' copy back to 0.
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 4
        cSession.CountryID = 1
        ' The EE port test derives the network integration address from this path by swapping the
        ' page name, so the path must be set before that test builds its process list.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' Forms reach the server through Common.oWS, which is rebuilt here on the new URL.
        ' StopServer sets it back to Nothing.
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Return oServer
    End Function

    ''' <summary>
    ''' Undoes StartServer: it stops the server, sends console output back to the real standard
    ''' output, deletes the data file and clears the session's server path, cache and client.
    ''' DealerCode, UserName and the other sign-in fields set by StartServer are left as they are.
    ''' </summary>
    Private Shared Sub StopServer(ByVal oServer As CalritroServices.Server, ByVal sDataFile As String)
        oServer.Stop()
        ' AutoFlush makes later console output appear at once instead of waiting in the writer's
        ' buffer.
        Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
        File.Delete(sDataFile)
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        ' The cache is cleared here, so each test that needs cached tables builds its own after
        ' StartServer.
        cSession.dsCache = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Answers each message box the screen shows with OK and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        ' This Tick runs on the UI thread only while messages are pumped, either by
        ' Application.DoEvents or by a modal loop such as a message box's own. That is why it can
        ' still answer a box that blocks the calling code.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' Only open forms whose type name contains "MessageBox" are
                                    ' handled. The list is copied with ToList because closing a
                                    ' box changes Application.OpenForms while it is being walked.
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        ' The text is read from the box's non-public msgbox_text
                                        ' field. If the type has no such field, the caption is
                                        ' recorded instead.
                                        Dim fText As Reflection.FieldInfo = oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        ' A button whose DialogResult is OK is pressed, as a user
                                        ' would press it. With no such button, setting
                                        ' DialogResult and closing ends the box.
                                        Dim btnAnswer As Button = oBox.Controls.OfType(Of Button).FirstOrDefault(Function(b) b.DialogResult = DialogResult.OK)
                                        If btnAnswer IsNot Nothing Then
                                            btnAnswer.PerformClick()
                                        Else
                                            oBox.DialogResult = DialogResult.OK
                                            oBox.Close()
                                        End If
                                    Next
                                End Sub
        ' The timer keeps running until the caller stops it. Each test here stops it in Finally.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Searches all nested controls by name and takes the first match. No match throws
    ''' IndexOutOfRangeException, and a control of another type throws InvalidCastException, which
    ''' fails the test at that point.
    ''' </summary>
    Private Shared Function Control(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>
    ''' What sign-in leaves in the session (frmLogin.4, and the cache mCommon loads after it, which
    ''' the contract wizards read when they are constructed): the company, its settings, channels,
    ''' networks, the employee's functions and the cached lookup tables. Returns what was there.
    ''' </summary>
    Private Shared Function SessionAfterSignIn() As DataSet()
        ' The company table has one row. Its seven values fill the first seven columns in order,
        ' and the twelve look-up service strings added after them stay null.
        Dim dsCompany As New DataSet
        With dsCompany.Tables.Add("tblCompany")
            .Columns.Add("SearchCustomerFirst", GetType(Boolean))
            .Columns.Add("bTestSystem", GetType(Boolean))
            .Columns.Add("PostCode", GetType(String))
            .Columns.Add("bConnectionProofMandatory", GetType(Boolean))
            ' The address and bank look-up services are not used.
            .Columns.Add("UseBankInfoAutomation", GetType(Boolean))
            .Columns.Add("UsePostCodeAutomation", GetType(Boolean))
            .Columns.Add("UsePostCodeInternationalAutomation", GetType(Boolean))
            For Each sColumn As String In {"BankInfoAccountCode", "BankInfoLicenceNumber", "BankInfoServiceAddress", "BankInfoSystemIdentifier", "PostCodeAccountCode", "PostCodeLicenceNumber", "PostCodeServiceAddress", "PostCodeSystemIdentifier",
                                           "PostCodeInternationalAccountCode", "PostCodeInternationalLicenceNumber", "PostCodeInternationalServiceAddress", "PostCodeInternationalSystemIdentifier"}
                .Columns.Add(sColumn, GetType(String))
            Next
            ' In column order: search customer first off, test system off, a post code, connection
            ' proof not mandatory, and all three automation switches off.
            .Rows.Add(False, False, "AB1 2CD", False, False, False, False)
        End With
        ' No system settings rows. The setting-57 test adds its own row to this table, so
        ' RestoreSession discards it with the table.
        Dim dsSettings As New DataSet
        With dsSettings.Tables.Add("tblSystemSetting")
            .Columns.Add("SystemSettingID", GetType(Integer))
            .Columns.Add("Value", GetType(String))
        End With
        ' One channel, ID 1, with mandatory field validation turned off.
        Dim dsChannels As New DataSet
        With dsChannels.Tables.Add("tblChannel")
            .Columns.Add("ChannelID", GetType(Integer))
            .Columns.Add("bValidateMandatoryFields", GetType(Boolean))
            .Rows.Add(1, False)
        End With
        ' Networks 30 and 1. The MVNO tests open the wizard for 30, and the network selection test
        ' picks 1.
        Dim dsNetworks As New DataSet
        With dsNetworks.Tables.Add("tblNetwork")
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(30, "IQ Mobile")
            .Rows.Add(1, "Vodafone")
        End With
        ' An empty function list: the signed-in employee holds no function rights.
        Dim dsFunctions As New DataSet
        dsFunctions.Tables.Add("tblEmployeeFunction").Columns.Add("FunctionID", GetType(Integer))
        cSession.dsCache = New DataSet
        ' All eight cache tables get the same nine integer columns, then Name and bPrePay, so rows
        ' can be added by position. For example, (700, 20, 2, 0, 1, 1, 9, 0, 0, name, False) is
        ' ProductID 700, class 20, type 2, definition 0, connection type 1, network 1, provider 9,
        ' item 0 and status 0.
        For Each sTable As String In {"tblProduct", "tblProductBarcode", "tblTrackableItem", "tblProductClassTracking", "tblConnectionDefinition", "tblConnectionDefinitionComponentProductClass", "tblConnectionDefinitionComponent", "tblProductClass"}
            With cSession.dsCache.Tables.Add(sTable)
                For Each sColumn As String In {"ProductID", "ProductClassID", "ProductTypeID", "ConnectionDefinitionID", "ConnectionTypeID", "NetworkID", "ServiceProviderID", "TrackableItemID", "ItemStatusID"}
                    .Columns.Add(sColumn, GetType(Integer))
                Next
                .Columns.Add("Name", GetType(String))
                .Columns.Add("bPrePay", GetType(Boolean))
            End With
        Next
        ' The five session data sets that are about to be replaced are saved in this index order
        ' (company, settings, channels, networks, functions), and RestoreSession reads them back
        ' by the same indices. dsCache is not saved: StopServer clears it.
        Dim oBefore() As DataSet = {cSession.CompanyData, cSession.SystemSettings, cSession.ChannelList, cSession.NetworksList, cSession.EmployeeFunction}
        cSession.CompanyData = dsCompany
        cSession.SystemSettings = dsSettings
        cSession.ChannelList = dsChannels
        cSession.NetworksList = dsNetworks
        cSession.EmployeeFunction = dsFunctions
        ' The customer fields each level makes mandatory (none here).
        cSession.CustomerMandetoryFields = New DataSet
        ' No rows, so no customer field is made mandatory by configuration.
        With cSession.CustomerMandetoryFields.Tables.Add("tblCustomerMandatoryField")
            .Columns.Add("CustomerMandatoryFieldID", GetType(Integer))
            .Columns.Add("bIsMandatory", GetType(Boolean))
        End With
        Return oBefore
    End Function

    ''' <summary>
    ''' Takes the array returned by SessionAfterSignIn and writes each entry back to the property it
    ''' came from. The mandatory fields set is dropped rather than restored.
    ''' </summary>
    Private Shared Sub RestoreSession(ByVal oBefore() As DataSet)
        cSession.CompanyData = oBefore(0)
        cSession.SystemSettings = oBefore(1)
        cSession.ChannelList = oBefore(2)
        cSession.NetworksList = oBefore(3)
        cSession.EmployeeFunction = oBefore(4)
        cSession.CustomerMandetoryFields = Nothing
    End Sub

    ''' <summary>
    ''' The trackable search for product 55 at site 4 and supplier 9. Of the six server rows, items
    ''' 1 and 2 match on every field, and items 3 to 6 each differ in one field: status, site,
    ''' supplier or product. Only the first two may be listed.
    ''' </summary>
    <Fact>
    Public Sub ProductTrackableSearch_ListsTheSuppliersUnitsInStockHereAndHandsTheScannedOneToTheWizard()
        Dim dsServer As New DataSet("Server")
        Dim tblItem As DataTable = dsServer.Tables.Add("tblTrackableItem")
        For Each sColumn As String In {"TrackableItemID", "ProductID", "ItemStatusID", "SiteID", "SupplierID"}
            tblItem.Columns.Add(sColumn, GetType(Integer))
        Next
        tblItem.Columns.Add("Format1", GetType(String))
        tblItem.Rows.Add(1, 55, 1, 4, 9, "350000000000011")
        tblItem.Rows.Add(2, 55, 1, 4, 9, "350000000000029")
        tblItem.Rows.Add(3, 55, 3, 4, 9, "350000000000037") ' sold
        tblItem.Rows.Add(4, 55, 1, 7, 9, "350000000000045") ' at another site
        tblItem.Rows.Add(5, 55, 1, 4, 8, "350000000000052") ' another supplier's
        tblItem.Rows.Add(6, 56, 1, 4, 9, "350000000000060") ' another product
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        ' The cached product class tracking: handsets (class 2) track their IMEI in format 1.
        cSession.dsCache = New DataSet
        With cSession.dsCache.Tables.Add("tblProductClassTracking")
            .Columns.Add("ProductClassID", GetType(Integer))
            .Columns.Add("TrackableFormatID", GetType(Integer))
            .Columns.Add("TrackableFormatName", GetType(String))
            .Rows.Add(2, 1, "IMEI")
        End With
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' As the MVNO wizard's SearchDetails opens it for handset 55, restricted to supplier 9.
            Using oWizard As New WizardOwner, frm As New callarel.frmProductTrackableSearch(55, 2, "H55 - Handset", 1, 9, "", Nothing)
                ' The owner is set before Show so that the dialog has somewhere to hand its
                ' choice.
                frm.CalritroOwner = oWizard
                frm.Show()
                Application.DoEvents()
                ' The first log line naming the TrackableItemList request. First throws if the
                ' dialog made no such call while it was being shown and events were pumped.
                Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" TrackableItemList "))
                Assert.Contains("ProductID=55", sCall)
                Assert.Contains("SiteID=4", sCall)
                ' Supplier 9 is not looked for in the logged call. The grid below shows that items
                ' 5 and 6 are left out all the same.
                Assert.Contains("ItemStatusID=1", sCall)
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvItems")
                Assert.Equal({"350000000000011", "350000000000029"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Format1").Value)).ToArray())
                ' The column header takes the format name from the cached class tracking row, not
                ' from the server.
                Assert.Equal("IMEI", dgv.Columns("Format1").HeaderText)

                ' Scanning item 2's number and pressing Scan must close the dialog with OK and
                ' pass item 2 both to its own fields and to the owner.
                Control(Of TextBox)(frm, "txtScanItem").Text = "350000000000029"
                Control(Of Button)(frm, "btnScan").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                Assert.Equal(2, frm.iSelectedTrackableItemID)
                Assert.Equal("350000000000029", frm.TrackableNumber)
                Assert.Equal({2}, oWizard.TrackableItems)
                ' The unit is in the cache the wizard reads it from.
                Assert.Equal(1, cSession.dsCache.Tables("tblTrackableItem").Select("TrackableItemID=2").Length)
            End Using
        Finally
            ' The answering timer is stopped before the server, so it cannot act on boxes raised
            ' while the server shuts down.
            oAnswer.Stop()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The customer panel's MVNO checks, hosted on a plain form given the wizard's name. No server
    ''' is started, and the answered messages are collected but not asserted.
    ''' </summary>
    <Fact>
    Public Sub CustomerPanel_MvnoWizardMarksAndAsksForTheApplicantFieldsTheNetworkVetSends()
        ' Whatever an earlier test left in the session, a message box the panel shows is answered
        ' rather than left open.
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            Using oWizard As New Form With {.Name = "frmSaleConnectionWizardMVNO"}, oPanel As New Calritro.View.UserControls.ucCustomerPanel
                oWizard.Controls.Add(oPanel)
                oWizard.Show()
                Application.DoEvents()
                ' As the MVNO wizard's customer tab sets it up after the configured mandatory fields.
                oPanel.SetCustomerMandatoryFieldsMVNO()
                ' Label64 must be shown once the MVNO mandatory fields are set up.
                Assert.True(oWizard.Controls.Find("Label64", True)(0).Visible)

                oPanel.txtFirstName.Text = "Ann"
                ' A surname of one space counts as not entered: the first check below expects the
                ' surname message.
                oPanel.txtLastName.Text = " "
                oPanel.txtPhone.Text = "07700900123"
                oPanel.dtpBirthDate.Checked = True
                ' The result is one string listing every missing field. The checks look for each
                ' message in it, or for the field's name being absent.
                Dim sMissing As String = oPanel.ValidateCustomerMandatoryFieldsMVNO()
                Assert.Contains("Please enter customer surname.", sMissing)
                Assert.Contains("Please enter customer residential status.", sMissing)
                Assert.Contains("Please enter customer employment status.", sMissing)
                Assert.DoesNotContain("first name", sMissing)
                Assert.DoesNotContain("phone", sMissing)
                Assert.DoesNotContain("date of birth", sMissing)

                ' The wizard only moves on from the customer tab once the list is empty of the field.
                oPanel.txtLastName.Text = "Jones"
                ' Unchecking the birth date makes the date of birth missing, which shows that only
                ' a checked date counts.
                oPanel.dtpBirthDate.Checked = False
                sMissing = oPanel.ValidateCustomerMandatoryFieldsMVNO()
                Assert.DoesNotContain("surname", sMissing)
                Assert.Contains("Please enter customer date of birth.", sMissing)
                oWizard.Close()
            End Using
        Finally
            oAnswer.Stop()
        End Try
    End Sub

    ''' <summary>
    ''' The matrix for network 21. One handset row (product 55) and one tariff column whose
    ''' ExtendedProperties carry the tariff's product 700, its cash back of 10 and the handset's
    ''' price of 49.99 on it, under the key "Price:" plus the handset's product ID.
    ''' </summary>
    <Fact>
    Public Sub TariffHandsetMatrix_ListsTheNetworksMatrixAndGivesTheWizardTheCellsTariffAndHandsetAtItsPrice()
        Dim dsServer As New DataSet("Server")
        Dim tblMatrix As DataTable = dsServer.Tables.Add("tblHandsetTariffMatrix")
        For Each sColumn As String In {"ProductID", "ProductClassID", "QtyInStock"}
            tblMatrix.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In {"CategoryCommission", "CountryCommission", "HandsetVAT"}
            tblMatrix.Columns.Add(sColumn, GetType(Decimal))
        Next
        tblMatrix.Columns.Add("Handset/Tariff", GetType(String))
        ' A tariff column carries its tariff and, per handset, the handset's price on it.
        With tblMatrix.Columns.Add("Unlimited 24m", GetType(String))
            .ExtendedProperties("ProductID") = "700"
            .ExtendedProperties("CashBack") = "10"
            .ExtendedProperties("Price:55") = "49.99"
        End With
        ' In column order: product 55, class 2, 3 in stock, category commission 5, no country
        ' commission, VAT 20, the row's name and the cell text.
        tblMatrix.Rows.Add(55, 2, 3, 5D, DBNull.Value, 20D, "Phone X", "49.99")
        ' An empty deal table gives the LatestDealList request a table to answer from.
        dsServer.Tables.Add("tblDealList").Columns.Add("DealID", GetType(Integer))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        ' Product 55 is cached as not trackable.
        cSession.dsCache = New DataSet
        With cSession.dsCache.Tables.Add("tblProduct")
            .Columns.Add("ProductID", GetType(Integer))
            .Columns.Add("bTrackable", GetType(Boolean))
            .Rows.Add(55, False)
        End With
        Dim dsNetworks As New DataSet
        With dsNetworks.Tables.Add("tblNetwork")
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(21, "EE")
        End With
        ' SessionAfterSignIn is not used here, so the networks and functions are saved one by one
        ' and put back in Finally.
        Dim dsNetworksBefore As DataSet = cSession.NetworksList
        cSession.NetworksList = dsNetworks
        ' The employee's functions as sign-in loads them: none of the GP or pick-up rights.
        Dim dsFunctionsBefore As DataSet = cSession.EmployeeFunction
        cSession.EmployeeFunction = New DataSet
        cSession.EmployeeFunction.Tables.Add("tblEmployeeFunction").Columns.Add("FunctionID", GetType(Integer))
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' As the Vodafone wizard's matrix button opens it for its network.
            Using oWizard As New MatrixOwner, frm As New callarel.frmSaleTariffHandsetMatrix(0, False)
                ' NetworkID and the owner are set before Show, since the matrix is requested while
                ' the form is being shown.
                frm.NetworkID = 21
                frm.SalestarOwner = oWizard
                frm.Show()
                Application.DoEvents()
                ' The network comes from NetworkID and the site from the session's LogedInSiteID,
                ' both of which must appear in the logged request.
                Dim sCall As String = oLog.ToString().Split({vbLf}, StringSplitOptions.None).First(Function(l) l.Contains(" SaleHandsetTariffMatrixByteList "))
                Assert.Contains("NetworkID=21", sCall)
                Assert.Contains("SiteID=4", sCall)
                Assert.Contains(" LatestDealList ", oLog.ToString())

                ' Picking the tariff cell and pressing OK must hand over two sets. First the
                ' tariff 700 with no price and cash back 10 ("700 @ -1.00 cb 10.00"), then handset
                ' 55 at 49.99 with no cash back ("55 @ 49.99 cb -1.00").
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvMatrix")
                Assert.Equal(1, dgv.Rows.Count)
                ' The product ID column is hidden from the grid.
                Assert.False(dgv.Columns("ProductID").Visible)
                dgv.CurrentCell = dgv.Rows(0).Cells("Unlimited 24m")
                Control(Of Button)(frm, "btnOK").PerformClick()
                Application.DoEvents()
                Assert.Equal(DialogResult.OK, frm.DialogResult)
                ' The tariff at the wizard's own price with the column's cash back, then the
                ' handset at its price on that tariff.
                Assert.Equal({"700 @ -1.00 cb 10.00", "55 @ 49.99 cb -1.00"}, oWizard.Taken.ToArray())
            End Using
        Finally
            oAnswer.Stop()
            cSession.NetworksList = dsNetworksBefore
            cSession.EmployeeFunction = dsFunctionsBefore
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The MVNO wizard for network 30. Pressing Next on the customer tab with an empty applicant
    ''' must leave the tab where it is and raise one message listing the missing fields.
    ''' </summary>
    <Fact>
    Public Sub MvnoWizard_OpensAsTheRetailSaleOpensItAndKeepsTheCustomerTabUntilTheApplicantIsComplete()
        Dim dsServer As New DataSet("Server")
        ' The MVNO process's credit limit setting (GetEbusinessProcessAdditionalSettings).
        With dsServer.Tables.Add("tblEbusinessProcessAdditionalSetting")
            .Columns.Add("items", GetType(String))
            .Rows.Add("500")
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        ' Called after StartServer because it replaces dsCache, which would otherwise be left
        ' holding the cache StartServer does not touch.
        Dim oBefore() As DataSet = SessionAfterSignIn()
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' As frmRetailNew.7.vb opens it for a new MVNO connection (network 30, connection type 1).
            Dim dtConnection As New DataTable("tblConnection")
            Using frm As New callarel.frmSaleConnectionWizardMVNO(30, 1, dtConnection, New DataTable("tblConnectionComponent"), New DataTable("tblInsurance"), _
                                                                  New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                  0, 0, "", 7, False, Nothing, True, Nothing)
                frm.Show()
                Application.DoEvents()
                ' The MVNO process's credit limit, read-only.
                Assert.Equal("500", Control(Of TextBox)(frm, "txtCreditLimt").Text)
                Assert.True(Control(Of TextBox)(frm, "txtCreditLimt").ReadOnly)
                Dim tc As TabControl = Control(Of TabControl)(frm, "tcConectionWizard")
                Assert.Equal(0, tc.SelectedIndex)
                ' Messages raised while the wizard loaded are dropped, so the count below covers
                ' only what Next raises.
                lstMessages.Clear()
                Control(Of Button)(frm, "btnNext").PerformClick()
                ' About 400 ms of pumping in 20 ms steps, enough for the 100 ms answering timer to
                ' tick and close the box.
                For i As Integer = 1 To 20
                    Application.DoEvents()
                    Threading.Thread.Sleep(20)
                Next
                ' The customer tab keeps the wizard until the MVNO applicant's fields are filled.
                Assert.Equal(0, tc.SelectedIndex)
                ' Exactly one box: the missing fields come in one message, not one box each.
                Assert.Single(lstMessages)
                Assert.Contains("Please enter customer surname.", lstMessages(0))
                Assert.Contains("Please enter customer residential status.", lstMessages(0))
                frm.Close()
            End Using
        Finally
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A SIM-only sale browses for its tariff before any handset is chosen: the wizard's Browse
    ''' (btnTariffBrowse) opens the product search with no handset (frmSaleConnectionWizardMVNO.32).
    ''' </summary>
    <Fact>
    Public Sub MvnoWizard_TariffBrowseOpensTheProductSearchBeforeAHandsetIsChosen()
        ' Tariff Browse on a wizard with no handset chosen must open the product search and raise
        ' no message.
        Dim dsServer As New DataSet("Server")
        ' The MVNO process's credit limit setting, which the wizard reads as it loads.
        With dsServer.Tables.Add("tblEbusinessProcessAdditionalSetting")
            .Columns.Add("items", GetType(String))
            .Rows.Add("500")
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        ' Set inside the second timer's Tick. The lambda captures the local, so the test sees the
        ' change once control returns.
        Dim bSearchShown As Boolean = False
        ' Each tick cancels any visible product search. Setting DialogResult on a modal form
        ' closes it, which lets Browse return.
        Dim oClose As New Timer With {.Interval = 100}
        AddHandler oClose.Tick, Sub()
                                    For Each oSearch As Form In Application.OpenForms.OfType(Of callarel.frmConnectionProductSearch).Where(Function(f) f.Visible).ToList()
                                        bSearchShown = True
                                        oSearch.DialogResult = DialogResult.Cancel
                                    Next
                                End Sub
        oClose.Start()
        Try
            Using frm As New callarel.frmSaleConnectionWizardMVNO(30, 1, New DataTable("tblConnection"), New DataTable("tblConnectionComponent"), New DataTable("tblInsurance"), _
                                                                  New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                  0, 0, "", 7, False, Nothing, True, Nothing)
                frm.Show()
                Application.DoEvents()
                ' No handset has been chosen: the handset combo's Tag is still Nothing.
                Assert.Null(Control(Of ComboBox)(frm, "cmbPhoneSearch").Tag)
                lstMessages.Clear()
                ' The Browse button sits on the product tab: its Click is raised as a press raises it.
                GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Control(Of Button)(frm, "btnTariffBrowse"), {EventArgs.Empty})
                Application.DoEvents()
                ' The search must have been seen visible on some tick before the check runs.
                Assert.True(bSearchShown)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            ' Both timers are stopped before the session and server are put back.
            oClose.Stop()
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' A saved connection's handset loaded from its stock row as EditConnection loads it
    ''' (AddTrackableDetail, frmSaleConnectionWizardMVNO.32), then the tariff's Browse: the product
    ''' search opens for that handset.
    ''' </summary>
    <Fact>
    Public Sub MvnoWizard_TariffBrowseOpensTheProductSearchForAHandsetLoadedFromStock()
        ' A handset loaded from stock as an edited connection loads it, followed by tariff Browse.
        ' The search must open for that handset with no message.
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblEbusinessProcessAdditionalSetting")
            .Columns.Add("items", GetType(String))
            .Rows.Add("500")
        End With
        ' The handset's IMEI (format type 1) as TrackableNumberRows gives it.
        With dsServer.Tables.Add("tblTrackableNumber")
            .Columns.Add("TrackableItemID", GetType(Integer))
            .Columns.Add("TrackableFormatTypeID", GetType(Integer))
            .Columns.Add("TrackableNo", GetType(String))
            .Rows.Add(5001, 1, "356000000000001")
        End With
        ' The handset has no price list of its own.
        dsServer.Tables.Add("tblProductPriceCommissionCashBack").Columns.Add("ProductID", GetType(Integer))
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        ' Handset 55 in stock as item 5001, its IMEI in column Format1.
        With cSession.dsCache.Tables("tblProduct")
            For Each sColumn As String In {"ProductCode", "Make", "Model"}
                .Columns.Add(sColumn, GetType(String))
            Next
            For Each sColumn As String In {"PaymentTermID", "RetailPrice", "TaxRate", "CostPrice", "DealerPrice", "CashBack"}
                .Columns.Add(sColumn, GetType(Decimal))
            Next
            .Rows.Add(55, 10, 1, 0, 0, 30, 7, 0, 0, "Phone X", False, "H55", "Acme", "X", 0D, 200D, 20D, 150D, 150D, 0D)
        End With
        ' Item 5001 is product 55 in status 1 on network 30, with an actual cost of 150, supplier
        ' 9 and the IMEI in Format1.
        With cSession.dsCache.Tables("tblTrackableItem")
            .Columns.Add("ActualCost", GetType(Decimal))
            .Columns.Add("SupplierID", GetType(Integer))
            ' The Format1 column is tagged with format type 1, the same type as the server's
            ' tblTrackableNumber row for item 5001.
            .Columns.Add("Format1", GetType(String)).ExtendedProperties("TrackableFormatTypeID") = 1
            .Rows.Add(55, 10, 1, 0, 0, 30, 7, 5001, 1, "", False, 150D, 9, "356000000000001")
        End With
        With cSession.dsCache.Tables("tblProductClassTracking")
            .Columns.Add("TrackableFormatTypeID", GetType(Integer))
            .Columns.Add("TrackableFormatID", GetType(Integer))
            ' Class 10, the handset's class, tracks format type 1 as format 1. These are the last
            ' two of its thirteen values.
            .Rows.Add(0, 10, 1, 0, 0, 0, 0, 0, 0, "", False, 1, 1)
        End With
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Dim bSearchShown As Boolean = False
        Dim oClose As New Timer With {.Interval = 100}
        AddHandler oClose.Tick, Sub()
                                    For Each oSearch As Form In Application.OpenForms.OfType(Of callarel.frmConnectionProductSearch).Where(Function(f) f.Visible).ToList()
                                        bSearchShown = True
                                        oSearch.DialogResult = DialogResult.Cancel
                                    Next
                                End Sub
        oClose.Start()
        Try
            ' The component table gets the two columns the wizard writes the handset's product and
            ' type into.
            Dim dtComponent As New DataTable("tblConnectionComponent")
            dtComponent.Columns.Add("ProductID", GetType(Integer))
            dtComponent.Columns.Add("ProductTypeID", GetType(Integer))
            Using frm As New callarel.frmSaleConnectionWizardMVNO(30, 1, New DataTable("tblConnection"), dtComponent, New DataTable("tblInsurance"), _
                                                                  New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                  0, 0, "", 7, False, Nothing, True, Nothing)
                frm.Show()
                Application.DoEvents()
                ' As EditConnection (frmSaleConnectionWizardMVNO.30) loads a saved connection's stock handset.
                Dim eFlags As Reflection.BindingFlags = Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance
                ' The private edit and loading flags are set by reflection, as EditConnection
                ' would leave them, around AddTrackableDetail. Loading is turned off again
                ' afterwards, and edit stays on.
                GetType(callarel.frmSaleConnectionWizardMVNO).GetField("bIsEditConnection", eFlags).SetValue(frm, True)
                GetType(callarel.frmSaleConnectionWizardMVNO).GetField("bIsLoadingConnection", eFlags).SetValue(frm, True)
                ' Takes the cached stock row itself, the first and only row of the item table.
                frm.AddTrackableDetail(cSession.dsCache.Tables("tblTrackableItem").Rows(0), 1)
                GetType(callarel.frmSaleConnectionWizardMVNO).GetField("bIsLoadingConnection", eFlags).SetValue(frm, False)
                Application.DoEvents()
                lstMessages.Clear()
                ' eFlags (NonPublic, Instance) also finds Button's protected OnClick.
                GetType(Button).GetMethod("OnClick", eFlags).Invoke(Control(Of Button)(frm, "btnTariffBrowse"), {EventArgs.Empty})
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.True(bSearchShown)
                frm.Close()
            End Using
        Finally
            oClose.Stop()
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The retail sale's Add Connection (frmRetailNew.43 ShowNetworkSelection): Vodafone chosen in
    ''' the network list opens Vodafone's own wizard on the sale's tables, which lists the tariffs of
    ''' that network only.
    ''' </summary>
    <Fact>
    Public Sub NetworkSelection_OpensTheVodafoneWizardWithTheNetworksTariffs()
        ' Network selection with networks 1 and 5 on the server. Choosing 1 must open that
        ' network's wizard, whose tariff list holds product 700 (network 1) but not 800 (network
        ' 5).
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblNetwork")
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Vodafone")
            .Rows.Add(5, "T-Mobile")
        End With
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Identity")
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        ' By position, 700 and 800 are both class 20, type 2, connection type 1 and provider 9.
        ' Their network, the sixth value, is 1 for 700 and 5 for 800.
        With cSession.dsCache.Tables("tblProduct")
            .Rows.Add(700, 20, 2, 0, 1, 1, 9, 0, 0, "Vodafone Red 24m", False)
            .Rows.Add(800, 20, 2, 0, 1, 5, 9, 0, 0, "T-Mobile Flex 24m", False)
        End With
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Dim lstTariffs As List(Of String) = Nothing
        ' Drives the nested dialogs from inside their modal loops. It picks network 1 on the
        ' select form, reads the wizard's tariff list once it is bound and cancels, and cancels
        ' the other wizard type if it appears.
        Dim oDrive As New Timer With {.Interval = 150}
        AddHandler oDrive.Tick, Sub()
                                    For Each frmOpen As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        If TypeOf frmOpen Is callarel.frmNetworkSelect AndAlso frmOpen.Visible Then
                                            Control(Of ComboBox)(frmOpen, "cmbNetwork").SelectedValue = 1
                                        ElseIf TypeOf frmOpen Is callarel.frmSaleConnectionWizardVodafone AndAlso lstTariffs Is Nothing AndAlso Control(Of ComboBox)(frmOpen, "cmbTariffSearch").DataSource IsNot Nothing Then
                                            ' The names are read from the combo's DataView, which
                                            ' holds the rows the wizard bound to the tariff combo.
                                            lstTariffs = CType(Control(Of ComboBox)(frmOpen, "cmbTariffSearch").DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("Name"))).ToList()
                                            Control(Of Button)(frmOpen, "btnCancel").PerformClick()
                                        ElseIf TypeOf frmOpen Is callarel.frmSaleConectionWizardNEW AndAlso frmOpen.Visible Then
                                            Control(Of Button)(frmOpen, "btnCancel").PerformClick()
                                        End If
                                    Next
                                End Sub
        oDrive.Start()
        Try
            ' The sale's tables as the retail screen holds them (empty: the sale's first connection).
            Dim dsSale As New DataSet
            dsSale.Tables.Add("tblConnection").Columns.Add("ConnectionID", GetType(Integer))
            dsSale.Tables.Add("tblProof").Columns.Add("ProofID", GetType(Integer))
            dsSale.Tables.Add("tblProofConnection").Columns.Add("ConnectionID", GetType(Integer))
            Using frm As New callarel.frmNetworkSelection(dsSale.Tables("tblConnection"), dsSale.Tables.Add("tblConnectionComponent"), dsSale.Tables.Add("tblInsurance"), dsSale.Tables("tblProof"), _
                                                          dsSale.Tables("tblProofConnection"), dsSale.Tables.Add("tblProofCustomer"), 0, 0, "Ann", False, dsSale.Tables.Add("tblCreditCheck"), True, True, Nothing, Nothing, 0, "")
                ' ShowDialog pumps its own loop, so oDrive and oAnswer tick while it runs. It
                ' returns once the selection form closes.
                frm.ShowDialog()
                Assert.Equal(1, frm.NetworkID)
            End Using
            ' Nothing here means the wizard was never seen with its tariff list bound.
            Assert.NotNull(lstTariffs)
            Assert.Contains("Vodafone Red 24m", lstTariffs)
            Assert.DoesNotContain("T-Mobile Flex 24m", lstTariffs)
            Assert.Empty(lstMessages)
        Finally
            oDrive.Stop()
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The Vodafone wizard opened where setting 57 (shortcuts in the re-entered phone number) is
    ''' held with no value: its setup (frmSaleConnectionWizardVodafone.5 OnLoad) runs through,
    ''' shortcuts stay on and no error is shown.
    ''' </summary>
    <Fact>
    Public Sub VodafoneWizard_SetsItselfUpWhereSetting57HoldsNoValue()
        ' Setting 57 held with no value must not stop the network 1 wizard from setting itself up.
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Identity")
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        ' The row goes into the settings table from SessionAfterSignIn, so RestoreSession discards
        ' it with the table.
        cSession.SystemSettings.Tables("tblSystemSetting").Rows.Add(57, DBNull.Value)
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' The sale's tables as the retail screen holds them (empty: the sale's first connection).
            Dim dsSale As New DataSet
            dsSale.Tables.Add("tblConnection").Columns.Add("ConnectionID", GetType(Integer))
            dsSale.Tables.Add("tblProof").Columns.Add("ProofID", GetType(Integer))
            dsSale.Tables.Add("tblProofConnection").Columns.Add("ConnectionID", GetType(Integer))
            Using frm As New callarel.frmSaleConnectionWizardVodafone(dsSale.Tables("tblConnection"), dsSale.Tables.Add("tblConnectionComponent"), dsSale.Tables.Add("tblInsurance"), dsSale.Tables("tblProof"), dsSale.Tables("tblProofConnection"), dsSale.Tables.Add("tblProofCustomer"), 0, 0)
                ' Set before Show, since the setup runs as the form loads.
                frm.NetworkID = 1
                frm.Show()
                Application.DoEvents()
                ' Cast to TextBoxBase, so the check holds whichever box type the form uses for the
                ' re-entered number.
                Assert.True(Control(Of TextBoxBase)(frm, "txtRePhoneNo").ShortcutsEnabled)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The EE wizard's Validate Port-In Details button (frmSaleConnectionWizardEE.53): the dialog
    ''' sends the number and PAC typed to the network service the EE eBusiness process names; a
    ''' malformed PAC is refused with the network's status and leaves the wizard's porting fields
    ''' empty, a good one fills them.
    ''' </summary>
    <Fact>
    Public Sub EEWizard_PortValidationRefusesAMalformedPacAndHandsAGoodOneToTheWizard()
        ' Port-in validation on the network 21 wizard, tried with a malformed PAC and then a good
        ' one against the network integration service of process 14.
        Dim dsServer As New DataSet("Server")
        ' The dealer's login at EE (GetNetworkIntegratePassword).
        With dsServer.Tables.Add("tblNetworkIntegDetail")
            ' The Methods extended property is saved with the table in the schema the server
            ' loads.
            .ExtendedProperties("Methods") = "GetNetworkIntegratePassword"
            .Columns.Add("UserName", GetType(String))
            .Columns.Add("Password", GetType(String))
            .Columns.Add("DealerID", GetType(String))
            .Rows.Add("ee-dealer", "secret", "EE77")
        End With
        ' The networks a customer may come from (GetNetworkList).
        With dsServer.Tables.Add("tblNetwork")
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("UpgradeMigrateType", GetType(String))
            .Rows.Add(21, "EE", "EE")
            .Rows.Add(4, "O2", "O2 to EE")
        End With
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Identity")
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        ' The column is added to the company table from SessionAfterSignIn, so it goes with that
        ' table when RestoreSession runs.
        cSession.CompanyData.Tables("tblCompany").Columns.Add("RegisteredName", GetType(String))
        cSession.CompanyData.Tables("tblCompany").Rows(0)("RegisteredName") = "Acme Phones"
        ' The EE eBusiness process (14) as sign-in lists it, pointing at the network integration service.
        cSession.EBusinessProcessList = New DataSet
        With cSession.EBusinessProcessList.Tables.Add("tblEBusinessProcess")
            .Columns.Add("EBusinessProcessID", GetType(Integer))
            .Columns.Add("AddressToSend", GetType(String))
            .Columns.Add("LoginID", GetType(String))
            .Columns.Add("Password", GetType(String))
            ' The process's address is the server's own path with the page swapped for the network
            ' integration service, so it needs StartServer to have set ServerPath.
            .Rows.Add(14, cSession.ServerPath.Replace("wsMain.asmx", "wsNetworkIntegration.asmx"), "calritro", "pw")
        End With
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Dim lstStatus As New List(Of String)
        ' Waits for the port dialog, then enters a number and two PACs in turn. For each it
        ' records the network's response and the wizard's own porting fields.
        Dim oDrive As New Timer With {.Interval = 150}
        AddHandler oDrive.Tick, Sub()
                                    Dim frmPort As callarel.frmValidatePortRequest = Application.OpenForms.OfType(Of callarel.frmValidatePortRequest).FirstOrDefault(Function(f) f.Visible)
                                    If frmPort Is Nothing Then Exit Sub
                                    ' Stopped before the inner DoEvents loop, which would
                                    ' otherwise fire this Tick again and drive the dialog a second
                                    ' time while it is still being driven.
                                    oDrive.Stop()
                                    Control(Of TextBox)(frmPort, "txtExistingPortPhoneNo").Text = "07700900123"
                                    For Each sPac As String In {"12AB-34", "ABC123456"}
                                        Control(Of TextBox)(frmPort, "txtPACNumber").Text = sPac
                                        Control(Of Button)(frmPort, "btnValidate").PerformClick()
                                        ' The progress window (on a thread of its own) closes within its half-second poll.
                                        For i As Integer = 1 To 100
                                            Application.DoEvents()
                                            Threading.Thread.Sleep(50)
                                            If i > 20 AndAlso Not Application.OpenForms.OfType(Of callarel.frmLoadingProgress).Any() Then Exit For
                                        Next
                                        lstStatus.Add(Control(Of TextBox)(frmPort, "txtPACResponse").Text)
                                        ' The wizard's own porting fields, which the wizard handed the dialog.
                                        lstStatus.Add(frmPort.PACNumber.Text & "/" & frmPort.ExistingPortPhoneNo.Text)
                                    Next
                                    frmPort.Close()
                                End Sub
        Try
            ' As frmRetailNew.7.vb opens it for a new EE connection (network 21, connection type 1).
            Dim dtConnection As New DataTable("tblConnection")
            dtConnection.Columns.Add("ConnectionID", GetType(Integer))
            Using frm As New callarel.frmSaleConnectionWizardEE(21, 1, dtConnection, New DataTable("tblConnectionComponent"), New DataTable("tblInsurance"), _
                                                                New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                0, 0, "", 7, False, Nothing, True, Nothing)
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The button sits on the credit check tab, which the customer tab's checks guard; it is clicked as that tab would.
                oDrive.Start()
                GetType(Button).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(Control(Of Button)(frm, "btnValidatePortDetails"), {EventArgs.Empty})
                ' Four entries, two per PAC: the response, then "PAC/number". "/" means both
                ' fields stayed empty after the malformed PAC.
                Assert.Equal(4, lstStatus.Count)
                Assert.Contains("malformed", lstStatus(0))
                Assert.Equal("/", lstStatus(1))
                Assert.Equal("Success", lstStatus(2))
                Assert.Equal("ABC123456/07700900123", lstStatus(3))
                Assert.Equal("07700900123 Successful ", Control(Of TextBox)(frm, "txtNumberPortingStatus").Text)
                ' One ValidatePortinDetails request per PAC. The second must carry the good PAC,
                ' the number and network 21.
                Dim lstCalls As List(Of String) = oLog.ToString().Split({vbLf}, StringSplitOptions.None).Where(Function(l) l.Contains(" ValidatePortinDetails ")).ToList()
                Assert.Equal(2, lstCalls.Count)
                Assert.Contains("PACNumber=ABC123456", lstCalls(1))
                Assert.Contains("MSISDN=07700900123", lstCalls(1))
                Assert.Contains("pNetworkID=21", lstCalls(1))
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oDrive.Stop()
            oAnswer.Stop()
            cSession.EBusinessProcessList = Nothing
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The EE wizard's proof type list (frmSaleConnectionWizardEE.36): picking a proof type that no
    ''' proof category is mapped to leaves the category list with its "not set" entry only, without an
    ''' error; a mapped type lists its categories.
    ''' </summary>
    <Fact>
    Public Sub EEWizard_ProofTypeWithNoMappedCategoryListsTheNotSetCategoryOnly()
        ' The proof type combo on the network 21 wizard. Type 4 has no category mapped and type 1
        ' is mapped to category 1, so the category list should hold 1 entry and then 2.
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblNetwork")
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("UpgradeMigrateType", GetType(String))
            .Rows.Add(21, "EE", "EE")
        End With
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Identity")
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        cSession.CompanyData.Tables("tblCompany").Columns.Add("RegisteredName", GetType(String))
        ' The proof types as the server lists them (reference data 23): Company registration has no category mapped.
        Dim oReferenceData As Dictionary(Of Integer, List(Of wsReference.ReferenceData)) = cSession.ReferenceData
        cSession.ReferenceData = New Dictionary(Of Integer, List(Of wsReference.ReferenceData))
        cSession.ReferenceData(23) = New List(Of wsReference.ReferenceData) From {New wsReference.ReferenceData With {.ID = 1, .Name = "Identity", .DataType = 23},
                                                                                 New wsReference.ReferenceData With {.ID = 4, .Name = "Company registration", .DataType = 23}}
        ' Reference data type 29 is given as an empty list.
        cSession.ReferenceData(29) = New List(Of wsReference.ReferenceData)
        With cSession.dsCache.Tables.Add("tblProofTypeCategoryMapping")
            .Columns.Add("ProofTypeID", GetType(Integer))
            .Columns.Add("ProofCategoryID", GetType(Integer))
            ' Only proof type 1 is mapped, to category 1.
            .Rows.Add(1, 1)
        End With
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            Dim dtConnection As New DataTable("tblConnection")
            dtConnection.Columns.Add("ConnectionID", GetType(Integer))
            Using frm As New callarel.frmSaleConnectionWizardEE(21, 1, dtConnection, New DataTable("tblConnectionComponent"), New DataTable("tblInsurance"), _
                                                                New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                0, 0, "", 7, False, Nothing, True, Nothing)
                frm.Show()
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' Selecting type 4 must not raise a message, and the category list keeps only the
                ' one entry the summary calls "not set".
                Control(Of ComboBox)(frm, "cmbProofType").SelectedValue = 4
                Application.DoEvents()
                Assert.Empty(lstMessages)
                Assert.Equal(1, Control(Of ComboBox)(frm, "cmbProofCategory").Items.Count)
                Control(Of ComboBox)(frm, "cmbProofType").SelectedValue = 1
                Application.DoEvents()
                Assert.Equal(2, Control(Of ComboBox)(frm, "cmbProofCategory").Items.Count)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oAnswer.Stop()
            cSession.ReferenceData = oReferenceData
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The EE wizard's services grid (frmSaleConnectionWizardEE.43) for a connection definition that
    ''' lists no product class: the network's service matches no product, and the grid fills without
    ''' an error.
    ''' </summary>
    <Fact>
    Public Sub EEWizard_ServicesOfADefinitionWithNoProductClassFillWithoutAnError()
        ' The services grid of the network 21 wizard filled with one service option while the
        ' connection definition lists no product class. The server's proof category table has no
        ' rows.
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblNetwork")
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("UpgradeMigrateType", GetType(String))
            .Rows.Add(21, "EE", "EE")
        End With
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        cSession.CompanyData.Tables("tblCompany").Columns.Add("RegisteredName", GetType(String))
        ' The integration product code column the services grid matches against, added with no
        ' rows filled.
        cSession.dsCache.Tables("tblProduct").Columns.Add("IntegSupplierProductCode", GetType(String))
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            Dim dtConnection As New DataTable("tblConnection")
            dtConnection.Columns.Add("ConnectionID", GetType(Integer))
            Using frm As New callarel.frmSaleConnectionWizardEE(21, 1, dtConnection, New DataTable("tblConnectionComponent"), New DataTable("tblInsurance"), _
                                                                New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                0, 0, "", 7, False, Nothing, True, Nothing)
                frm.Show()
                Application.DoEvents()
                Dim lstOption As New List(Of wsNetworkIntegration.ServiceOption) From {New wsNetworkIntegration.ServiceOption With {.Code = "DATA1", .Name = "1GB data", .Type = "S"}}
                ' GetMethod with only a name finds public members only, so SetServiceGridViewData
                ' must be public. Its one argument is the list of options.
                GetType(callarel.frmSaleConnectionWizardEE).GetMethod("SetServiceGridViewData").Invoke(frm, {lstOption})
                Application.DoEvents()
                Assert.Empty(lstMessages)
                ' The grid filling must leave OK enabled.
                Assert.True(Control(Of Button)(frm, "btnOK").Enabled)
                frm.Close()
            End Using
        Finally
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The EE wizard opened on a connection whose earlier credit check (process 13) set no maximum
    ''' monthly charge and no threshold flag (frmSaleConnectionWizardEE.7): the check is restored
    ''' and the wizard opens without an error.
    ''' </summary>
    <Fact>
    Public Sub EEWizard_RestoresAnEarlierCreditCheckWithoutAMonthlyChargeThreshold()
        ' The network 21 wizard restoring an earlier credit check whose maximum monthly charge and
        ' threshold flag are both null.
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblNetwork")
            .ExtendedProperties("Methods") = "-NetworkIntegrationCreditCheckList"
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("UpgradeMigrateType", GetType(String))
            .Rows.Add(21, "EE", "EE")
        End With
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Identity")
        End With
        ' The customer's earlier checks at the network (none with proofs).
        With dsServer.Tables.Add("tblNetworkIntegCreditCheck")
            .ExtendedProperties("Methods") = "NetworkIntegrationCreditCheckList"
            .Columns.Add("NetworkVendorTransactionID", GetType(String))
            .Columns.Add("PaymentTypeID", GetType(Integer))
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        cSession.CompanyData.Tables("tblCompany").Columns.Add("RegisteredName", GetType(String))
        ' The currency symbol is saved, set to "$" for the wizard and put back in Finally.
        Dim sCurrency As String = cSession.CurrencySymbol
        cSession.CurrencySymbol = "$"
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' The sale's connection and credit check rows as the wizard saved them (frmSaleConnectionWizardEE.20).
            Dim dtConnection As New DataTable("tblConnection")
            ' ":i" marks an Integer column and a bare name a String column. The part before ':' is
            ' the column name, so "ConnectionID:i" gives Integer ConnectionID and "Reference"
            ' gives String Reference.
            For Each sColumn As String In {"ConnectionID:i", "TariffEbusinessProcessID:i", "NetworkVendorTransactionID", "CreditCheckReference", "Reference", "CreditCheckID:i"}
                dtConnection.Columns.Add(sColumn.Split(":"c)(0), If(sColumn.EndsWith(":i"), GetType(Integer), GetType(String)))
            Next
            ' The connection uses process 13 and credit check 5, which is the ID of the check row
            ' below. Its credit check reference is the text the wizard must show.
            dtConnection.Rows.Add(1, 13, "7701", "CR-1", "AG-1", 5)
            Dim dtCreditCheck As New DataTable("tblCreditCheck")
            For Each sColumn As String In {"CreditCheckID:i", "CreditCheckStatusID:i", "DepositAmt:d", "NumberOfConnection", "MaxMRCThreshold:d", "ApplyMRCThreashold"}
                ' Adds ":d" for Decimal. For example, "DepositAmt:d" gives Decimal DepositAmt and
                ' "NumberOfConnection" gives a String column.
                dtCreditCheck.Columns.Add(sColumn.Split(":"c)(0), If(sColumn.EndsWith(":i"), GetType(Integer), If(sColumn.EndsWith(":d"), GetType(Decimal), GetType(String))))
            Next
            ' Check 5: status 0, no deposit, one connection, and nulls for both the maximum
            ' monthly charge and the threshold flag.
            dtCreditCheck.Rows.Add(5, 0, 0D, "1", DBNull.Value, DBNull.Value)
            Using frm As New callarel.frmSaleConnectionWizardEE(21, 1, dtConnection, New DataTable("tblConnectionComponent"), New DataTable("tblInsurance"), _
                                                                New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                0, 7, "", 7, False, dtCreditCheck, True, Nothing)
                frm.Show()
                ' About half a second of pumping so the wizard can finish loading and any message
                ' can show.
                For i As Integer = 1 To 10
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
                Assert.Equal("CR-1", Control(Of TextBox)(frm, "txtCreditReference").Text)
                Assert.Empty(lstMessages)
                frm.Close()
            End Using
        Finally
            oAnswer.Stop()
            cSession.CurrencySymbol = sCurrency
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

    ''' <summary>
    ''' The EE wizard editing an upgrade: the payment method and product information that the
    ''' network's credit check list gives new and migrated connections are not laid over it.
    ''' </summary>
    <Fact>
    Public Sub EEWizard_EditingAnUpgradeKeepsItsPaymentMethod()
        ' Editing an upgrade on the network 21 wizard. The server's credit check for the customer
        ' is paid by invoice (PaymentTypeID 1), yet after loading PaybyInvoice must stay false.
        Dim dsServer As New DataSet("Server")
        With dsServer.Tables.Add("tblNetwork")
            .ExtendedProperties("Methods") = "-NetworkIntegrationCreditCheckList"
            .Columns.Add("NetworkID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("UpgradeMigrateType", GetType(String))
            .Rows.Add(21, "EE", "EE")
        End With
        With dsServer.Tables.Add("tblProofCategory")
            .Columns.Add("ProofCategoryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Rows.Add(1, "Identity")
        End With
        ' The customer's check at the network, paid by invoice (PaymentTypeID 1).
        With dsServer.Tables.Add("tblNetworkIntegCreditCheck")
            .ExtendedProperties("Methods") = "NetworkIntegrationCreditCheckList"
            .Columns.Add("SelectedPI", GetType(String))
            .Columns.Add("PaymentTypeID", GetType(Integer))
            .Rows.Add("", 1)
        End With
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile)
        Dim oBefore() As DataSet = SessionAfterSignIn()
        cSession.CompanyData.Tables("tblCompany").Columns.Add("RegisteredName", GetType(String))
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            ' The sale's upgrade connection (connection type 2) as frmSaleConnections hands it to the wizard.
            Dim dtConnection As New DataTable("tblConnection")
            dtConnection.Columns.Add("ConnectionID", GetType(Integer))
            dtConnection.Columns.Add("ConnectionTypeID", GetType(Integer))
            dtConnection.Columns.Add("bPrePay", GetType(Boolean))
            dtConnection.Columns.Add("CreditCheckID", GetType(Integer))
            ' Connection 1 is an upgrade (type 2), not pre-pay, and has no credit check ID.
            dtConnection.Rows.Add(1, 2, False)
            Dim dtComponent As New DataTable("tblConnectionComponent")
            dtComponent.Columns.Add("ConnectionID", GetType(Integer))
            Dim dtCreditCheck As New DataTable("tblCreditCheck")
            dtCreditCheck.Columns.Add("CreditCheckID", GetType(Integer))
            ' Its definition (5) offers the tariff class (45) that its tariff (45) belongs to.
            cSession.dsCache.Tables("tblConnectionDefinitionComponent").Columns.Add("ConnectionDefinitionComponentID", GetType(Integer))
            ' By position: type 2 and definition 5, with everything else null up to the twelfth
            ' value, component ID 50. Nothing leaves a column at its default, which is null here.
            cSession.dsCache.Tables("tblConnectionDefinitionComponent").Rows.Add(Nothing, Nothing, 2, 5, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 50)
            cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass").Columns.Add("ConnectionDefinitionComponentID", GetType(Integer))
            ' Class 45 offered by definition 5 through component 50.
            cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass").Rows.Add(Nothing, 45, Nothing, 5, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, Nothing, 50)
            ' Tariff 45 is in class 45, type 2, definition 5, connection type 2, network 21 and
            ' provider 7.
            cSession.dsCache.Tables("tblProduct").Rows.Add(45, 45, 2, 5, 2, 21, 7, Nothing, Nothing, "Standard 24m tariff", False)
            Using frm As New callarel.frmSaleConnectionWizardEE(21, 3, dtConnection, dtComponent, New DataTable("tblInsurance"), _
                                                                New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), _
                                                                0, 0, "", 7, False, dtCreditCheck, False, Nothing)
                ' The definition is set before EditConnection, whose rows are the ones prepared
                ' above.
                frm.ConnectionDefinitionID = 5
                ' The saved connection is replayed before Show, so PaybyInvoice is checked after
                ' the load has run against the server's credit check list.
                frm.EditConnection(dtConnection, dtComponent, New DataTable("tblSaleOrderDetail"), New DataTable("tblSaleOrderItem"), New DataTable("tblInsurance"), _
                                   New DataTable("tblProof"), New DataTable("tblProofConnection"), New DataTable("tblProofCustomer"), Nothing, 1, dtCreditCheck)
                ' Its tariff, as the replayed components leave it on the tariff list.
                Member(Of ComboBox)(frm, "cmbTariffSearch").Tag = New callarel.frmSaleConnectionWizardEE.Product With {.pProductID = 45, .pName = "Standard 24m tariff"}
                frm.Show()
                ' About half a second of pumping so the load can finish before PaybyInvoice is
                ' read.
                For i As Integer = 1 To 10
                    Application.DoEvents()
                    Threading.Thread.Sleep(50)
                Next
                Assert.False(frm.PaybyInvoice)
                frm.Close()
            End Using
        Finally
            oAnswer.Stop()
            RestoreSession(oBefore)
            StopServer(oServer, sDataFile)
        End Try
    End Sub

End Class
