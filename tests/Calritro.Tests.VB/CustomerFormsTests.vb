' Drives the customer and connection-wizard dialogs through their real controls and checks what
' they hand back and what reaches the server. Find locates controls by name, and Listed runs a
' customer search and reads its grid. StartServer writes a DataSet to a file and serves it from a
' local CalritroServices.Server on a free loopback port, and points the shared Common.oWS at it.
' SignedIn and SignedOut fill and clear the shared cSession settings, and SignedIn reads
' Common.oWS.Url, so StartServer must come first. Drive starts a timer that answers message boxes
' and runs scripted steps on modal forms, so ShowDialog calls return; each test disposes it, stops
' the server and signs out in Finally. Because these globals are shared, the tests sit in one
' xUnit collection and so never run in parallel with each other.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Customer

''' <summary>
''' Calritro.View.Customer (018): the dialogs the connection wizards open.
''' </summary>
<Collection("Sign-in settings")>
Public Class CustomerFormsTests

    ''' <summary>
    ''' Searches the whole control tree (the True argument) and casts the first match to T. No match
    ''' makes the index throw, and a control of another type makes DirectCast throw, so a renamed or
    ''' retyped control fails the test here rather than later.
    ''' </summary>
    Private Shared Function Find(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return DirectCast(oForm.Controls.Find(sName, True)(0), T)
    End Function

    ''' <summary>The column given of the customers that the search of a type (1 personal, 2 corporate) lists for a name, joined by ",".</summary>
    Private Shared Function Listed(ByVal iCustomerTypeID As Integer, ByVal sName As String, ByVal sColumn As String) As String
        ' The form is shown without a modal loop. PerformClick runs the Click handler on this
        ' thread before returning, so the grid is read after the search handler has finished;
        ' Using disposes the form once the joined string is built.
        Using frmSearch As New callarel.frmCustomerSearchSimple(True, iCustomerTypeID)
            frmSearch.Show()
            Find(Of TextBox)(frmSearch, "txtName").Text = sName
            Find(Of Button)(frmSearch, "btnSearch").PerformClick()
            ' Reads the named column of every row in display order. No rows give an empty result,
            ' and a single row gives its value with no comma, which is how callers compare one
            ' expected name.
            Return String.Join(",", Find(Of DataGridView)(frmSearch, "dgvResults").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells(sColumn).Value)))
        End Using
    End Function

    <Fact>
    Public Sub MultipleAddresses_HandsBackTheAddressTheUserPicks()
        Dim lstAddress As New List(Of Address)
        For i As Integer = 0 To 2
            ' Three addresses with keys 0 to 2. For i = 1 the house name is 11 (10 + 1) and the
            ' post code carries 1, which is what the list's second entry must show, joined by
            ' comma and space.
            lstAddress.Add(New Address With {.AddressKey = i.ToString, .HouseName = (10 + i).ToString, .AddressLine1 = "High Street", .PostCode = "LS1 " & i & "AA"})
        Next
        Using oForm As New frmMultipleAddresses
            oForm.ListAddress = lstAddress
            oForm.Show()
            ' DoEvents pumps the messages queued while the form was shown, so its start-up work
            ' has filled the list before it is read.
            Application.DoEvents()
            Dim lstBox As ListBox = Find(Of ListBox)(oForm, "lstAddresses")
            Assert.Equal("11, High Street, LS1 1AA", lstBox.Items(1).ToString)
            ' The wizards read AddressKey at once, so the first address stands until another is picked.
            Assert.Equal("0", oForm.Address.AddressKey)
            ' Setting SelectedIndex and then clicking Select moves the answer from key 0 to key 2,
            ' and sets DialogResult to OK.
            lstBox.SelectedIndex = 2
            Find(Of Button)(oForm, "btnSelect").PerformClick()
            Assert.Equal(DialogResult.OK, oForm.DialogResult)
            Assert.Equal("2", oForm.Address.AddressKey)
        End Using
    End Sub

    <Fact>
    Public Sub TarrifAndServiceSelection_ReturnsThePlanWithTheTickedOptionsOrNothingOnCancel()
        Dim lstOption As New List(Of ServiceOption) From {
            New ServiceOption With {.Code = "DATA1", .Name = "1GB data"},
            New ServiceOption With {.Code = "ROAM", .Name = "Roaming"},
            New ServiceOption With {.Code = "INS", .Name = "Insurance"}}
        Using oForm As New frmTarrifAndServiceSelection
            oForm.PricePlan = New PricePlan With {.Code = "PP24", .Description = "24 months"}
            oForm.TariffOption = lstOption
            ' The preset codes are matched to the options by Code, not by Name: ROAM is the second
            ' option, so only index 1 must come ticked.
            oForm.ListServiceOptionCode = New List(Of String) From {"ROAM"}
            oForm.Show()
            Application.DoEvents()
            Dim chkOptions As CheckedListBox = Find(Of CheckedListBox)(oForm, "chkServiceOptions")
            ' The option the wizard already had ticked comes ticked.
            Assert.Equal(New Integer() {1}, chkOptions.CheckedIndices.Cast(Of Integer).ToArray)
            ' Ticking index 2 adds the insurance option, so the result must hold two option rows,
            ' in the options' list order.
            chkOptions.SetItemChecked(2, True)
            Find(Of Button)(oForm, "btnOK").PerformClick()

            Dim ds As DataSet = oForm.TariffAndTariffOption
            Assert.Equal("PP24", ds.Tables("tblTariff").Rows(0)("Code"))
            ' The answer is a DataSet: tblTariff holds the plan's Code and tblTariffOption holds
            ' one row per ticked option.
            Assert.Equal(New Object() {"ROAM", "INS"}, ds.Tables("tblTariffOption").Rows.Cast(Of DataRow).Select(Function(dr) dr("Code")).ToArray)
        End Using

        ' A cancelled dialog answers Nothing: the wizards then stop with "Tariff not found".
        Using oForm As New frmTarrifAndServiceSelection
            ' ListServiceOptionCode and Description are left unset here, so the form must also
            ' show when no codes are preset.
            oForm.PricePlan = New PricePlan With {.Code = "PP24"}
            oForm.TariffOption = lstOption
            oForm.Show()
            Application.DoEvents()
            Find(Of Button)(oForm, "btnCancel").PerformClick()
            Assert.Null(oForm.TariffAndTariffOption)
        End Using
    End Sub

    ''' <summary>The server stand-in holding dsServer's tables; wsMain points at it.</summary>
    Private Shared Function StartServer(ByVal dsServer As DataSet) As CalritroServices.Server
        ' The tables go to a temporary file together with their schema. Column types and each
        ' table's extended properties, such as Methods, therefore reach the server as built rather
        ' than as plain text.
        Dim sDataFile As String = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        ' CodeBase is a URI, and its LocalPath gives the folder that holds the test assembly. That
        ' folder is passed as the single entry of the server's folder list.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CustomerFormsTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Listening on port 0 lets the system pick a free loopback port. The listener is stopped
        ' straight away so the server can bind the same number.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        ' Common.oWS is shared by every screen, so from here on every service call in the test
        ' goes to this server. Each caller resets it to Nothing in its Finally.
        Common.oWS = New ws.wsMain With {.Url = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"}
        Return oServer
    End Function

    <Fact>
    Public Sub UpgradeEligibility_HandsOnTheTickedConnectionsOfTheCustomer()
        ' The server holds the customer's two connections.
        Dim dsServer As New DataSet("Server")
        ' Both connections belong to customer 42, the ID given to the customer row below, so the
        ' screen's load for that customer returns two rows.
        Dim tblConnection As DataTable = dsServer.Tables.Add("tblConnection")
        tblConnection.Columns.Add("ConnectionID", GetType(Integer))
        tblConnection.Columns.Add("CustomerID", GetType(Integer))
        tblConnection.Columns.Add("PhoneNumber", GetType(String))
        tblConnection.Columns.Add("NetworkId", GetType(Integer))
        tblConnection.Rows.Add(1, 42, "07700900001", 5)
        tblConnection.Rows.Add(2, 42, "07700900002", 5)
        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Try
            Dim tblCustomer As New DataTable
            tblCustomer.Columns.Add("CustomerID", GetType(Integer))
            Using oForm As New frmCustomerUpgradeCheckEligibilityStatus
                oForm.Show()
                ' As the program's form does once its customer search hands a customer back.
                oForm.CustomerDataRow = tblCustomer.Rows.Add(42)
                ' Called right after CustomerDataRow is set, so the connections of customer 42 are
                ' fetched from the server before the grid is counted.
                oForm.CustomerConnectionSelect()
                System.Windows.Forms.Application.DoEvents()
                Dim dgvConnections As DataGridView = Find(Of DataGridView)(oForm, "dgvConnections")
                Assert.Equal(2, dgvConnections.Rows.Count)
                ' Only the second row is ticked through its bSelect cell. ConnectionsTobeMade must
                ' then carry that row's number alone.
                dgvConnections.Rows(1).Cells("bSelect").Value = True
                Find(Of Button)(oForm, "btnOK").PerformClick()

                Assert.Equal(DialogResult.OK, oForm.DialogResult)
                Dim dtUpgrade As DataTable = oForm.ConnectionsTobeMade
                Assert.Equal({"07700900002"}, dtUpgrade.Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr("PhoneNumber"))).ToArray)
                ' The sale's connection wizard reads these for each connection.
                Assert.True({"VendorTransactionID", "MainTariffID", "NetworkId", "ServiceProviderID"}.All(Function(c) dtUpgrade.Columns.Contains(c)))
            End Using
        Finally
            ' Stopping the server and clearing oWS in Finally means a failed assert cannot leave
            ' the next test pointed at a stopped server.
            oServer.Stop()
            Common.oWS = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub LeadContact_HandsBackTheEditedContactWithItsCommunications()
        Dim dsServer As New DataSet("Server")
        Dim tblTitle As DataTable = dsServer.Tables.Add("tblTitle")
        tblTitle.Columns.Add("TitleID", GetType(Integer))
        tblTitle.Columns.Add("TitleName", GetType(String))
        tblTitle.Rows.Add(1, "Mr")
        tblTitle.Rows.Add(2, "Ms")
        Dim tblCategory As DataTable = dsServer.Tables.Add("tblContactCategory")
        tblCategory.Columns.Add("ContactCategoryID", GetType(Integer))
        tblCategory.Columns.Add("Name", GetType(String))
        tblCategory.Rows.Add(3, "Buyer")

        ' As frmLeads hands over the contact being edited and its office phone.
        Dim dsIn As New DataSet
        ' The values added below follow this column order: three integer IDs, three text fields,
        ' the two flags, then Birthday.
        Dim tblContact As DataTable = dsIn.Tables.Add("tblLeadContact")
        For Each sColumn As String In {"LeadContactID", "TitleID", "ContactCategoryID"}
            tblContact.Columns.Add(sColumn, GetType(Integer))
        Next
        For Each sColumn As String In {"FirstName", "LastName", "Designation"}
            tblContact.Columns.Add(sColumn, GetType(String))
        Next
        tblContact.Columns.Add("bMainContact", GetType(Boolean))
        tblContact.Columns.Add("bDicisionMaker", GetType(Boolean))
        tblContact.Columns.Add("Birthday", GetType(Date))
        ' Contact 11 has title 2 and category 3, both held by the server, and a DBNull Birthday.
        ' Only LastName is edited, so every other value must come back unchanged.
        tblContact.Rows.Add(11, 2, 3, "Jo", "Bloggs", "Head buyer", False, True, DBNull.Value)
        Dim tblCommunication As DataTable = dsIn.Tables.Add("tblLeadContactCommunication")
        tblCommunication.Columns.Add("LeadContactCommunicationID", GetType(Integer))
        tblCommunication.Columns.Add("CommunicationTypeID", GetType(Integer))
        tblCommunication.Columns.Add("CommunicationData", GetType(String))
        For Each sColumn As String In {"bPreferredMedium", "bDisable", "bPreferenceService"}
            tblCommunication.Columns.Add(sColumn, GetType(Boolean))
        Next
        tblCommunication.Rows.Add(5, 7, "0113 496 0000", True, False, False)
        ' The communication types go in as a separate DataSet through InValidateNewContact. Type 7
        ' matches the phone row, and type 9 has no row of its own.
        Dim dsTypes As New DataSet
        Dim tblType As DataTable = dsTypes.Tables.Add("tblCommunicationType")
        tblType.Columns.Add("CommunicationTypeID", GetType(Integer))
        tblType.Columns.Add("Name", GetType(String))
        tblType.Rows.Add(7, "Office Phone")
        tblType.Rows.Add(9, "Office Email")

        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Try
            Using oForm As New frmLeadNewContactCorporate
                oForm.InDataSet = dsIn
                oForm.InValidateNewContact = dsTypes
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim txtLastName As TextBox = Find(Of TextBox)(oForm, "txtLastName")
                Assert.Equal("Bloggs", txtLastName.Text)
                txtLastName.Text = "Smith"
                Find(Of Button)(oForm, "btnOK").PerformClick()

                Dim drOut As DataRow = oForm.OutDataSet.Tables("tblLeadContact").Rows(0)
                ' The callers keep their own IDs and write back only a row whose ID is empty.
                Assert.True(IsDBNull(drOut("LeadContactID")))
                Assert.Equal({"Jo", "Smith", "Head buyer"}, {drOut("FirstName"), drOut("LastName"), drOut("Designation")})
                ' The title and category IDs come back as they went in, while the screen fills its
                ' lists from the server's tblTitle and tblContactCategory.
                Assert.Equal({2, 3}, {CInt(drOut("TitleID")), CInt(drOut("ContactCategoryID"))})
                Assert.True(CBool(drOut("bDicisionMaker")))
                Assert.True(IsDBNull(drOut("Birthday")))
                ' Unlike the contact's ID, the phone row keeps its own ID 5. CObj makes the
                ' expected array an Object array, so each element compares with the boxed value
                ' read from the row.
                Dim drPhone As DataRow = oForm.OutDataSet.Tables("tblLeadContactCommunication").Rows(0)
                Assert.Equal({CObj(5), 7, "0113 496 0000"}, {drPhone("LeadContactCommunicationID"), drPhone("CommunicationTypeID"), drPhone("CommunicationData")})
            End Using
        Finally
            oServer.Stop()
            Common.oWS = Nothing
        End Try
    End Sub

    ''' <summary>While a modal screen runs: answers each message box with OK (keeping its text) and
    ''' hands each newly shown form of type T, once, to the user's steps.</summary>
    Private Shared Function Drive(Of T As Form)(ByVal lstMessages As List(Of String), ByVal oSteps As Action(Of T)) As Timer
        ' oDone holds the forms already handed to the steps, so a form still open on later ticks
        ' is not driven twice. The stopwatch times the whole run for the 60-second cut-off.
        Dim oDone As New HashSet(Of Form)
        Dim oClock As Stopwatch = Stopwatch.StartNew()
        ' This is a Windows Forms timer (it has Interval and Tick). It ticks on the UI thread, and
        ' only while that thread pumps messages, which the modal loops of ShowDialog and message
        ' boxes do.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' OpenForms is copied to a list first, because closing a form
                                    ' inside the loop changes the collection.
                                    For Each oForm As Form In Application.OpenForms.Cast(Of Form).ToList()
                                        ' Any form whose type name contains MessageBox is treated
                                        ' as a message box and answered with OK before any other
                                        ' check.
                                        If oForm.GetType().Name.Contains("MessageBox") Then
                                            ' When the type has no msgbox_text field, GetField
                                            ' returns Nothing and the box's caption is recorded
                                            ' instead. The tests that expect an exact message text
                                            ' rely on the field's value.
                                            Dim fText As Reflection.FieldInfo = oForm.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                            lstMessages.Add(If(fText Is Nothing, oForm.Text, CStr(fText.GetValue(oForm))))
                                            oForm.DialogResult = DialogResult.OK
                                            oForm.Close()
                                        ElseIf TypeOf oForm Is T AndAlso oForm.Visible AndAlso oDone.Add(oForm) Then
                                            Dim oScreen As T = CType(oForm, T)
                                            ' BeginInvoke posts the steps to run after this tick
                                            ' returns. Steps that open their own modal dialog,
                                            ' such as a Save showing a message box, then leave the
                                            ' timer free to tick inside that dialog and answer it.
                                            oForm.BeginInvoke(New MethodInvoker(Sub() oSteps(oScreen)))
                                        ElseIf oClock.Elapsed.TotalSeconds > 60 AndAlso oForm.Modal Then
                                            lstMessages.Add("closed after 60 s: " & oForm.Name)
                                            oForm.Close()
                                        End If
                                    Next
                                End Sub
        oTimer.Start()
        ' The timer is returned running. The caller must Dispose it to stop the ticks, or it goes
        ' on answering message boxes in later tests.
        Return oTimer
    End Function

    ''' <summary>
    ''' The server as the customer screen reads it: titles, the wizard's look-ups (one bundle), the
    ''' sources, no duplicate by name and post code, and the customer's tables, empty.
    ''' </summary>
    Private Shared Function CustomerServer() As DataSet
        Dim dsServer As New DataSet("Server")
        ' Columns ending in ID and the durations are numbers, those starting with a small b flags.
        Dim AddTable = Function(sName As String, sMethods As String, sColumns As String) As DataTable
                           Dim tbl As DataTable = dsServer.Tables.Add(sName)
                           ' Methods holds the method names passed in, and StartServer writes it
                           ' into the schema along with the table.
                           tbl.ExtendedProperties("Methods") = sMethods
                           For Each sColumn As String In sColumns.Split(","c)
                               ' EndsWith and StartsWith are case-sensitive .NET calls, unaffected
                               ' by Option Compare Text. CommunicationTypeId ends in Id, not ID,
                               ' and so becomes a String column; Birthday starts with a capital B,
                               ' so it reaches the Date branch rather than the Boolean one.
                               tbl.Columns.Add(sColumn, If(sColumn.EndsWith("ID") OrElse sColumn = "DurationForm" OrElse sColumn = "TimeWithEmployer", GetType(Integer),
                                                          If(sColumn.StartsWith("b") OrElse sColumn = "isValidated", GetType(Boolean), If(sColumn = "Birthday", GetType(Date), GetType(String)))))
                           Next
                           Return tbl
                       End Function
        ' One title, ID 1, which the contact rows added by the tests refer to.
        AddTable("tblTitle", "", "TitleID,TitleName").Rows.Add(1, "Mr")
        For Each sLookup As String In {"MaritalStatus", "EmplomentStatus", "EmploymentType", "ResidentialStatus", "TradingType"}
            ' For EmplomentStatus the table keeps that spelling, tblEmplomentStatus, but its key
            ' column becomes EmploymentStatusID. Every lookup gets one row with ID 1, which the
            ' customer rows added by the tests use for their status, type and source IDs.
            AddTable("tbl" & sLookup, "RetailSaleConnectionWizardLookupByteList", sLookup.Replace("Emploment", "Employment") & "ID,Name").Rows.Add(1, "Some " & sLookup)
        Next
        AddTable("tblCustomerSource", "SourceList", "SourceID,Name").Rows.Add(1, "Walk in")
        ' This table has no rows, so whatever name and post code the screen checks, no match comes
        ' back.
        AddTable("tblCustomerValidate", "CustomerNameAndPostCodeValidate", "CustomerID,FirstName,LastName,PostCode")
        ' The customer's tables start empty. A customer saved by a test is therefore the server's
        ' first, and CustomerAllDataLoad reads back only what the test saved or added.
        AddTable("tblCustomer", "", "CustomerID,CustomerRef,MainPhone,MaritalStatusID,EmploymentStatusID,EmploymentTypeID,TimeWithEmployer,ResedentialStatusID,SourceID,NetworkReferenceNo,bOwnsCreditCard")
        AddTable("Contact", "CustomerAllDataLoad", "ContactID,CustomerID,TitleID,FirstName,LastName,Sex,Birthday,bMarketingByPost,bMarketingByEmail,bMarketingByText,bMarketingByPhone,bMarketingByFax")
        AddTable("tblContactCommunication", "CustomerAllDataLoad", "ContactCommunicationID,CustomerID,ContactID,CommunicationTypeId,CommunicationData")
        AddTable("tblAddress", "CustomerAllDataLoad", "AddressID,CustomerID,AddressTypeID,HouseName,AddressLine1,AddressLine2,AddressLine3,AddressLine4,AddressLine5,City,State,PostCode,CountryID,isValidated,DurationForm")
        Return dsServer
    End Function

    ''' <summary>The session as sign-in leaves it (frmLogin, frmMain's loaders): the company, the
    ''' country list and the customer fields that are mandatory (first name, surname, phone and post
    ''' code).</summary>
    Friend Shared Sub SignedIn()
        ' Fixed sign-in values. D1 is the dealer code the tests also pass to the service calls
        ' they make themselves.
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        ' This reads Common.oWS, so StartServer must run before SignedIn or this line throws.
        cSession.ServerPath = Common.oWS.Url
        ' For each of three services, the company table gets a Use…Automation flag and four text
        ' settings, which with CompanyID makes 16 columns. Its single row sets only CompanyID, so
        ' every flag and setting is DBNull.
        cSession.CompanyData = New DataSet
        With cSession.CompanyData.Tables.Add("tblCompany")
            .Columns.Add("CompanyID", GetType(Integer))
            For Each sService As String In {"PostCode", "PostCodeInternational", "BankInfo"}
                .Columns.Add("Use" & sService & "Automation", GetType(Boolean))
                For Each sSetting As String In {"ServiceAddress", "SystemIdentifier", "AccountCode", "LicenceNumber"}
                    .Columns.Add(sService & sSetting, GetType(String))
                Next
            Next
            .Rows.Add(1)
        End With
        cSession.CountryList = New DataSet
        With cSession.CountryList.Tables.Add("tblCountry")
            .Columns.Add("CountryID", GetType(Integer))
            .Columns.Add("Name", GetType(String))
            .Columns.Add("bPostcodeNotMandatory", GetType(Boolean))
            ' The primary key lets the table be searched by CountryID with Rows.Find. Country 1 is
            ' also cSession.CountryID, and its post code is not marked optional.
            .PrimaryKey = {.Columns(0)}
            .Rows.Add(1, "United Kingdom", False)
        End With
        cSession.CountryID = 1
        cSession.CustomerMandetoryFields = New DataSet
        With cSession.CustomerMandetoryFields.Tables.Add("tblCustomerMandatoryField")
            .Columns.Add("CustomerMandatoryFieldID", GetType(Integer))
            .Columns.Add("bIsMandatory", GetType(Boolean))
            ' Four field IDs are marked mandatory and one more is listed as not mandatory. The IDs
            ' are passed exactly as the program numbers its fields.
            For Each iField As Integer In {1, 2, 3, 13}
                .Rows.Add(iField, True)
            Next
            .Rows.Add(4, False)
        End With
    End Sub

    ''' <summary>
    ''' Clears the service proxy and the DataSets that SignedIn set. The dealer code, user name,
    ''' employee, site and country IDs keep their values.
    ''' </summary>
    Friend Shared Sub SignedOut()
        Common.oWS = Nothing
        cSession.CompanyData = Nothing
        cSession.ServerPath = Nothing
        cSession.CountryList = Nothing
        cSession.CustomerMandetoryFields = Nothing
    End Sub

    ''' <summary>
    ''' The customer search's New button opens frmCustomer for a new customer and hands on the row it
    ''' saved; what the user typed reaches the server as the customer, its contact and its address.
    ''' </summary>
    <Fact>
    Public Sub Customer_SavesTheNewCustomerTypedAndHandsItBack()
        ' The server comes from CustomerServer, so its customer tables are empty and the saved
        ' customer is the server's first.
        Dim oServer As CalritroServices.Server = StartServer(CustomerServer())
        Dim lstMessages As New List(Of String)
        ' The driver starts before the dialog so that its timer runs inside ShowDialog's loop. The
        ' steps fill the mandatory fields plus address line and city, then press Save, which must
        ' close the dialog with OK.
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  Find(Of TextBox)(frm, "txtFirstName").Text = "Ann"
                                                                  Find(Of TextBox)(frm, "txtLastName").Text = "Smith"
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "07700900123"
                                                                  Find(Of TextBox)(frm, "txtPostCode").Text = "LS1 1AA"
                                                                  Find(Of TextBox)(frm, "txtAddressLine1").Text = "1 High Street"
                                                                  Find(Of TextBox)(frm, "txtCity").Text = "Leeds"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            Dim drCustomer As DataRow
            Dim oResult As DialogResult
            ' As frmCustomerSearchSimple's New button opens it.
            Using frm As New frmCustomer()
                frm.StartPosition = FormStartPosition.CenterParent
                ' ShowDialog returns only after the driven steps have saved and the screen has
                ' closed. CustomerDataRow and CustomerID are read before Using disposes the form.
                oResult = frm.ShowDialog()
                drCustomer = frm.CustomerDataRow
                Assert.Equal(1, frm.CustomerID)
            End Using

            ' An empty list means no message box appeared during the save and the 60-second
            ' cut-off never fired.
            Assert.Empty(lstMessages)
            Assert.Equal(DialogResult.OK, oResult)
            Assert.Equal({"1", "Ann", "Smith", "LS1 1AA"}, {drCustomer("CustomerID").ToString, drCustomer("FirstName"), drCustomer("LastName"), drCustomer("PostCode")})
            ' The data is read back through the same service the screen uses. The phone is held as
            ' MainPhone on the customer, the names on Contact and the address fields on
            ' tblAddress, each keyed by CustomerID 1.
            Dim dsHeld As DataSet = Common.oWS.CustomerAllDataLoad(1, "D1")
            Assert.Equal("07700900123", dsHeld.Tables("tblCustomer").Select("CustomerID = 1")(0)("MainPhone"))
            Dim drContact As DataRow = dsHeld.Tables("Contact").Select("CustomerID = 1")(0)
            Assert.Equal({"Ann", "Smith"}, {drContact("FirstName"), drContact("LastName")})
            Dim drAddress As DataRow = dsHeld.Tables("tblAddress").Select("CustomerID = 1")(0)
            Assert.Equal({"LS1 1AA", "1 High Street", "Leeds"}, {drAddress("PostCode"), drAddress("AddressLine1"), drAddress("City")})
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>A mandatory field left empty: the user is told which, and nothing is saved.</summary>
    <Fact>
    Public Sub Customer_RefusesToSaveWithoutAMandatoryField()
        Dim oServer As CalritroServices.Server = StartServer(CustomerServer())
        Dim lstMessages As New List(Of String)
        ' The surname is left empty. Save must show a message box, which the driver answers, and
        ' must not close the screen; Close is pressed next, so the dialog returns Cancel.
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  Find(Of TextBox)(frm, "txtFirstName").Text = "Ann"
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "07700900123"
                                                                  Find(Of TextBox)(frm, "txtPostCode").Text = "LS1 1AA"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                                  Find(Of Button)(frm, "btnClose").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            Using frm As New frmCustomer()
                Assert.Equal(DialogResult.Cancel, frm.ShowDialog())
                Assert.Null(frm.CustomerDataRow)
            End Using
            Assert.Equal({"Please enter customer surname."}, lstMessages.ToArray)
            ' A load for ID 0 must still find no customer rows, so the refused save wrote nothing.
            Assert.Equal(0, Common.oWS.CustomerAllDataLoad(0, "D1").Tables("tblCustomer").Rows.Count)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A customer opened by its ID, as the manager's lists open it, shows what the server holds; an
    ''' edited phone number is saved where the screen reads it back (the customer's type 1
    ''' communication), not only as the main phone.
    ''' </summary>
    <Fact>
    Public Sub Customer_SavesAnEditedPhoneWhereTheScreenReadsItBack()
        Dim dsServer As DataSet = CustomerServer()
        ' The rows follow CustomerServer's column order: customer 5 with every lookup ID 1, its
        ' contact 50, a type 1 communication holding the same number as MainPhone, and address 60
        ' with DurationForm 40.
        dsServer.Tables("tblCustomer").Rows.Add(5, "C0005", "07700900555", 1, 1, 1, 30, 1, 1, "", DBNull.Value)
        dsServer.Tables("Contact").Rows.Add(50, 5, 1, "Bob", "Jones", "Male", New Date(1980, 2, 3), False, False, False, False, False)
        dsServer.Tables("tblContactCommunication").Rows.Add(500, 5, 50, 1, "07700900555")
        dsServer.Tables("tblAddress").Rows.Add(60, 5, 1, "", "2 Low Lane", "", "", "", "", "Leeds", "", "LS2 2BB", 1, False, 40)
        ' These two tables are added here rather than in CustomerServer. Each is tagged with a
        ' Methods value in the same way.
        With dsServer.Tables.Add("tblAddressIDList")
            .ExtendedProperties("Methods") = "CustomerAllDataLoad"
            .Columns.Add("AddressID", GetType(Integer))
            .Rows.Add(60)
        End With
        With dsServer.Tables.Add("tblCustomerSearch")
            .ExtendedProperties("Methods") = "CustomerListForSale"
            .Columns.Add("CustomerID", GetType(Integer))
            .Columns.Add("CustomerTypeID", GetType(Integer))
            .Columns.Add("FirstName", GetType(String))
            .Columns.Add("LastName", GetType(String))
            .Rows.Add(5, 1, "Bob", "Jones")
        End With
        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Dim lstMessages As New List(Of String)
        Dim sShown As String = ""
        ' The steps first record the four fields as loaded, then replace the phone and save.
        ' sShown therefore proves the screen had read customer 5 before the edit.
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  sShown = String.Join("/", {"txtFirstName", "txtLastName", "txtPhone", "txtPostCode"}.Select(Function(c) Find(Of TextBox)(frm, c).Text))
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "07700900999"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            Dim oResult As DialogResult
            Using frm As New frmCustomer()
                ' CustomerID is set before ShowDialog, so the screen opens on an existing customer
                ' rather than blank, which the recorded values confirm.
                frm.CustomerID = 5
                frm.FocusTab = 0
                frm.tpAccount.Select()
                frm.StartPosition = FormStartPosition.CenterParent
                oResult = frm.ShowDialog()
            End Using

            Assert.Empty(lstMessages)
            Assert.Equal("Bob/Jones/07700900555/LS2 2BB", sShown)
            Assert.Equal(DialogResult.OK, oResult)
            Dim dsHeld As DataSet = Common.oWS.CustomerAllDataLoad(5, "D1")
            Assert.Single(dsHeld.Tables("tblCustomer").Select("CustomerID = 5 AND MainPhone = '07700900999'"))
            ' One type 1 communication must now hold the new number. Together with the MainPhone
            ' check, this shows the edit reached both places.
            Assert.Single(dsHeld.Tables("tblContactCommunication").Select("CommunicationTypeId = 1 AND CommunicationData = '07700900999'"))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: a new customer typed and saved (as the customer search's New opens the customer
    ''' screen) opens again with its values when the screen is opened on its ID, as the main window's search
    ''' opens the customer it hands on.
    ''' </summary>
    <Fact>
    Public Sub Customer_ANewCustomerOpensAgainWithItsValues()
        ' ReadData loads data.xml from the test assembly's folder, so this test runs against that
        ' file's contents instead of CustomerServer.
        Dim oServer As CalritroServices.Server = StartServer(CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CustomerFormsTests).Assembly.CodeBase).LocalPath), "data.xml")))
        Dim lstMessages As New List(Of String)
        Dim sShown As String = Nothing
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  ' The same steps serve both openings. A screen
                                                                  ' opened with an ID above 0 only has its six fields
                                                                  ' recorded and is closed without saving.
                                                                  If frm.CustomerID > 0 Then
                                                                      sShown = String.Join("/", {"txtFirstName", "txtLastName", "txtPhone", "txtComunicationType2", "txtPostCode", "txtAddressLine1"}.Select(Function(c) Find(Of TextBox)(frm, c).Text))
                                                                      frm.Close()
                                                                      Exit Sub
                                                                  End If
                                                                  Find(Of TextBox)(frm, "txtFirstName").Text = "Dan"
                                                                  Find(Of TextBox)(frm, "txtLastName").Text = "Brown"
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "07700900555"
                                                                  Find(Of TextBox)(frm, "txtComunicationType2").Text = "dan.brown@example.com"
                                                                  Find(Of TextBox)(frm, "txtPostCode").Text = "M1 1AA"
                                                                  Find(Of TextBox)(frm, "txtAddressLine1").Text = "3 Canal Street"
                                                                  Find(Of TextBox)(frm, "txtCity").Text = "Manchester"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            Dim iCustomerID As Integer
            Using frm As New frmCustomer()
                ' The first dialog saves and closes with OK. Its CustomerID then holds the ID the
                ' server gave the new customer.
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
                iCustomerID = frm.CustomerID
            End Using
            Using frm As New frmCustomer()
                frm.CustomerID = iCustomerID
                frm.ShowDialog()
            End Using
            Assert.Empty(lstMessages)
            ' sShown starts as Nothing, so if the reopened screen is never driven this comparison
            ' fails.
            Assert.Equal("Dan/Brown/07700900555/dan.brown@example.com/M1 1AA/3 Canal Street", sShown)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data, as the main window's customer searches hand the chosen customer on: the personal search lists
    ''' the CRM's personal customer, not the corporate one, and by part of a name only those it names; the business customer opens on its own row, and the personal customer
    ''' opens on its own details and saves an edited phone under its own ID, where its screen reads it back.
    ''' </summary>
    <Fact>
    Public Sub CustomerSearch_TheListedCustomersOpenAndThePersonalOneIsSaved()
        Dim oServer As CalritroServices.Server = StartServer(CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CustomerFormsTests).Assembly.CodeBase).LocalPath), "data.xml")))
        Dim lstMessages As New List(Of String)
        Dim sTitle As String = Nothing
        Dim sShown As String = ""
        ' Each frmCustomer opened here is driven once: its caption and four fields are recorded,
        ' then the phone is replaced and saved.
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  sTitle = frm.Text
                                                                  sShown = String.Join("/", {"txtFirstName", "txtLastName", "txtPhone", "txtComunicationType2"}.Select(Function(c) Find(Of TextBox)(frm, c).Text))
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "01234 555666"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            ' A type 1 search with no name typed. The grid is read by its CustomerReference
            ' column.
            Using frmSearch As New callarel.frmCustomerSearchSimple(True, 1)
                frmSearch.Show()
                Find(Of Button)(frmSearch, "btnSearch").PerformClick()
                ' This local lambda shadows the shared Listed function. It only re-reads the
                ' current grid and does not run a search.
                Dim Listed = Function() Find(Of DataGridView)(frmSearch, "dgvResults").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("CustomerReference").Value)).ToArray()
                Assert.Contains("C000009", Listed())
                Assert.DoesNotContain("C000010", Listed())
                Find(Of TextBox)(frmSearch, "txtName").Text = "Lee"
                Find(Of Button)(frmSearch, "btnSearch").PerformClick()
                ' With a name typed, the listing narrows to exactly one reference.
                Assert.Equal({"C000009"}, Listed())
            End Using
            Dim bIsValid As Boolean = True
            ' bIsValid goes into the constructor and is checked afterwards. It must still be True
            ' once customer 10 is read, and the row it loads carries the organisation name.
            Using frmB2B As New frmCustomerB2B(10, bIsValid)
                Assert.True(bIsValid)
                Assert.Equal("Acme Trading Ltd", CStr(frmB2B.CustomerDataRow("OrganisationName")))
            End Using
            Dim oResult As DialogResult
            Using frm As New frmCustomer()
                frm.CustomerID = 9
                oResult = frm.ShowDialog()
            End Using
            Assert.Empty(lstMessages)
            Assert.Equal("Customer", sTitle)
            Assert.Equal("Ann/Lee/01234 111222/ann.lee@example.com", sShown)
            Assert.Equal(DialogResult.OK, oResult)
            Dim dsHeld As DataSet = Common.oWS.CustomerAllDataLoad(9, "D1")
            Assert.Single(dsHeld.Tables("tblCustomer").Select("CustomerID = 9 AND MainPhone = '01234 555666'"))
            ' Exactly one type 1 communication remains and it holds the new number, so the edit
            ' replaced the old value rather than adding a second row.
            Assert.Equal({"01234 555666"}, dsHeld.Tables("tblContactCommunication").Select("CommunicationTypeId = 1").Select(Function(dr) CStr(dr("CommunicationData"))).ToArray)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' The wizards' Fetch Offer: the network's offers for the number (through the network
    ''' integration service at e-business process 11's address) are listed, and the offer the user
    ''' picks is handed back with its price plan.
    ''' </summary>
    <Fact>
    Public Sub FetchOffer_ListsTheOffersForTheNumberAndHandsBackThePickedOne()
        Dim dsServer As New DataSet("Server")
        ' Three offers: two carry the contract's number and one carries another number, so only
        ' the first two may be listed.
        With dsServer.Tables.Add("tblOffer")
            .Columns.Add("OfferID", GetType(Integer))
            .Columns.Add("OfferDescription", GetType(String))
            .Columns.Add("OfferValue", GetType(Decimal))
            .Columns.Add("IsHandSetAllowed", GetType(Boolean))
            .Columns.Add("PricePlan.Code", GetType(String))
            .Columns.Add("MSISDN", GetType(String))
            .Rows.Add(1, "SIM only 12 months", 10D, False, "SIM12", "07700900123")
            .Rows.Add(2, "Handset 24 months", 30D, True, "HS24", "07700900123")
            .Rows.Add(3, "Another number's offer", 20D, True, "HS12", "07700900999")
        End With
        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Dim lstMessages As New List(Of String)
        Dim lstListed As New List(Of String)
        ' The steps record the listed descriptions, make row 1 current and press Select. The
        ' expected answer is therefore the second listed offer, ID 2.
        Dim oTimer As Timer = Drive(Of frmFetchOffer)(lstMessages, Sub(frm)
                                                                    Dim dgvOffers As DataGridView = Find(Of DataGridView)(frm, "dgvOffers")
                                                                    lstListed.AddRange(dgvOffers.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("OfferDescription").Value)))
                                                                    dgvOffers.CurrentCell = dgvOffers.Rows(1).Cells("OfferDescription")
                                                                    Find(Of Button)(frm, "btnSelect").PerformClick()
                                                                End Sub)
        Try
            SignedIn()
            cSession.EBusinessProcessList = New DataSet
            With cSession.EBusinessProcessList.Tables.Add("tblEBusinessProcess")
                .Columns.Add("EBusinessProcessID", GetType(Integer))
                .Columns.Add("AddressToSend", GetType(String))
                ' Process 11's address is the server's URL with wsMain replaced by
                ' wsNetworkIntegration, so the integration calls reach the same local server.
                .Rows.Add(11, Common.oWS.Url.Replace("wsMain", "wsNetworkIntegration"))
            End With
            ' As the connection wizard's Fetch Offer opens it.
            Dim oOffer As Offer
            Using frm As New frmFetchOffer()
                frm.ServiceAuth = New Authentication With {.UserName = "Administrator"}
                frm.NetworkAuth = New Authentication With {.UserName = "net1"}
                ' The contract carries a single connection whose number matches the first two
                ' offers.
                frm.ContractInfo = New ContractInfo With {.HandsetOption = HandsetOption.SimOnly, .ConnectionInfo = {New ConnectionInfo With {.MSISDN = "07700900123"}}}
                frm.StartPosition = FormStartPosition.CenterParent
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
                oOffer = frm.OfferInfo
            End Using

            Assert.Empty(lstMessages)
            ' Only the offers for the contract's number are listed, in the order the server holds
            ' them.
            Assert.Equal({"SIM only 12 months", "Handset 24 months"}, lstListed.ToArray)
            Assert.Equal(2, oOffer.OfferID)
            Assert.Equal("HS24", oOffer.PricePlan.Code)
            Assert.True(oOffer.IsHandSetAllowed)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            ' SignedOut does not touch EBusinessProcessList, so it is reset here.
            cSession.EBusinessProcessList = Nothing
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' A business customer opened from the corporate customer search (frmCustomerSearchSimple): the
    ''' customer is read by its ID and shown with its opportunities.
    ''' </summary>
    <Fact>
    Public Sub CustomerB2B_OpensTheBusinessCustomerWithItsOpportunities()
        ' As in the edited-phone test, the rows follow CustomerServer's column order, here for
        ' customer 7 with contact 70, communication 700 and address 80.
        Dim dsServer As DataSet = CustomerServer()
        dsServer.Tables("tblCustomer").Rows.Add(7, "C0007", "01134960000", 1, 1, 1, 30, 1, 1, "", DBNull.Value)
        dsServer.Tables("Contact").Rows.Add(70, 7, 1, "Cara", "Lee", "Female", New Date(1975, 5, 6), False, False, False, False, False)
        dsServer.Tables("tblContactCommunication").Rows.Add(700, 7, 70, 1, "01134960000")
        dsServer.Tables("tblAddress").Rows.Add(80, 7, 1, "Unit 4", "Mill Road", "", "", "", "", "Leeds", "", "LS3 3CC", 1, False, 40)
        With dsServer.Tables.Add("tblAddressIDList")
            .ExtendedProperties("Methods") = "CustomerAllDataLoad"
            .Columns.Add("AddressID", GetType(Integer))
            .Rows.Add(80)
        End With
        With dsServer.Tables.Add("tblCustomerSearch")
            .ExtendedProperties("Methods") = "CustomerListForSale"
            .Columns.Add("CustomerID", GetType(Integer))
            .Columns.Add("CustomerTypeID", GetType(Integer))
            .Columns.Add("FirstName", GetType(String))
            .Columns.Add("LastName", GetType(String))
            .Rows.Add(7, 2, "Cara", "Lee")
        End With
        With dsServer.Tables.Add("tblCustomerOpportunity")
            .Columns.Add("CustomerOpportunityID", GetType(Integer))
            .Columns.Add("CustomerID", GetType(Integer))
            .Columns.Add("PhoneNo", GetType(String))
            .Rows.Add(1, 7, "07700900777")
        End With
        ' The stand-in answers CustomerOpportunitySelect with every held table named in it, tblCustomer
        ' too: the opportunities go first, as the server answers them alone.
        Dim dsHeld As New DataSet("Server")
        ' The opportunity table comes first, then all the tables. Distinct drops its second entry
        ' so it moves only once, and ToList fixes the list before any table is removed from
        ' dsServer.
        For Each tbl As DataTable In {dsServer.Tables("tblCustomerOpportunity")}.Concat(dsServer.Tables.Cast(Of DataTable)).Distinct().ToList()
            ' A DataTable belongs to only one DataSet at a time, so it is removed before being
            ' added to dsHeld. The result holds the same tables, with tblCustomerOpportunity
            ' first.
            dsServer.Tables.Remove(tbl)
            dsHeld.Tables.Add(tbl)
        Next
        dsServer = dsHeld
        Dim oServer As CalritroServices.Server = StartServer(dsServer)
        Dim lstMessages As New List(Of String)
        ' With empty steps, the driver here only records and answers message boxes and closes
        ' modal forms still open after 60 seconds.
        Dim oCloser As Timer = Drive(Of frmCustomerB2B)(lstMessages, Sub(frm)
                                                                     End Sub)
        Try
            SignedIn()
            Dim bIsValid As Boolean = True
            Using frm As New frmCustomerB2B(7, bIsValid)
                Assert.True(bIsValid)
                frm.StartPosition = FormStartPosition.CenterScreen
                ' The form is shown without a modal loop. The timer ticks only while messages are
                ' pumped, here in DoEvents, which also lets the screen finish loading before its
                ' fields are read.
                frm.Show()
                Application.DoEvents()
                Assert.Equal("Cara/Lee/LS3 3CC", String.Join("/", {"txtFirstName", "txtLastName", "txtPostCode"}.Select(Function(c) Find(Of TextBox)(frm, c).Text)))
                Assert.Equal(7, frm.CustomerID)
                Assert.Equal("07700900777", Find(Of DataGridView)(frm, "dgvOpportunities").Rows(0).Cells("PhoneNo").Value)
                frm.Close()
            End Using
            Assert.Empty(lstMessages)
        Finally
            oCloser.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: a customer made on the customer screen (the till's New) is listed by the personal search only, and
    ''' one made on the business customer screen (a corporate search's New) by the corporate search only.
    ''' </summary>
    <Fact>
    Public Sub Customer_ANewCustomerIsListedByTheSearchOfItsScreensType()
        ' Drive(Of frmCustomer) also drives frmCustomerB2B here: the TypeOf checks in Drive and in
        ' the steps treat it as a frmCustomer, so both dialogs are filled and saved.
        Dim oServer As CalritroServices.Server = StartServer(ShippedData())
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  Find(Of TextBox)(frm, "txtFirstName").Text = "Finn"
                                                                  ' The surname tells the two new customers apart: one
                                                                  ' surname for the customer screen, another for the
                                                                  ' business screen.
                                                                  Find(Of TextBox)(frm, "txtLastName").Text = If(TypeOf frm Is frmCustomerB2B, "Gray", "Dunn")
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "01135000999"
                                                                  Find(Of TextBox)(frm, "txtPostCode").Text = "LS9 8AA"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            Using frm As New frmCustomer()
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
            End Using
            ' ID 0 opens the business screen for a new customer.
            Using frm As New frmCustomerB2B(0, True)
                Assert.Equal(DialogResult.OK, frm.ShowDialog())
            End Using
            ' Listed joins each search's surnames, so each side must hold exactly one name. The
            ' customer screen's appears in the personal search (type 1), and the business screen's
            ' in the corporate search (type 2).
            Assert.Equal("Dunn/Gray", Listed(1, "Finn", "LastName") & "/" & Listed(2, "Finn", "LastName"))
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: customer 1 (C1, Acme Ltd, contact Ann Smith) is listed by the corporate search, not the personal one, before and after a save; its
    ''' address, changed on the business customer screen and saved, is read back as saved, and the site's address stays 1 High Street, Demotown.
    ''' </summary>
    <Fact>
    Public Sub Customer_TheFirstCustomersSavedAddressIsItsOwnAndItStaysInItsTypesSearch()
        Dim oServer As CalritroServices.Server = StartServer(ShippedData())
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of frmCustomerB2B)(lstMessages, Sub(frm)
                                                                     Find(Of TextBox)(frm, "txtAddressLine1").Text = "22 Station Road"
                                                                     Find(Of TextBox)(frm, "txtPostCode").Text = "LS21 3AA"
                                                                     Find(Of Button)(frm, "btnSave").PerformClick()
                                                                 End Sub)
        Try
            SignedIn()
            ' Each search for the surname lists one reference. The same string is asserted again
            ' after the save, so saving must not move the customer from one type's search to the
            ' other.
            Assert.Equal("C2/C1", Listed(1, "Smith", "CustomerReference") & "/" & Listed(2, "Smith", "CustomerReference"))
            Using frm As New frmCustomerB2B(1, True)
                frm.ShowDialog()
            End Using
            Assert.Equal("C2/C1", Listed(1, "Smith", "CustomerReference") & "/" & Listed(2, "Smith", "CustomerReference"))
            ' The customer's first address row must hold the edited line and post code.
            Dim drAddress As DataRow = Common.oWS.CustomerAllDataLoad(1, "D1").Tables("tblAddress").Rows(0)
            Assert.Equal("22 Station Road, LS21 3AA", drAddress("AddressLine1") & ", " & drAddress("PostCode"))
            ' The site's address, read through SiteData, must be untouched by the save of the
            ' customer's address.
            Dim drSite As DataRow = Common.oWS.SiteData(1, "D1").Tables("tblAddress").Rows(0)
            Assert.Equal("1, High Street, Demotown, DT1 1AA", drSite("AddressLine1") & ", " & drSite("AddressLine4") & ", " & drSite("City") & ", " & drSite("PostCode"))
            Assert.Empty(lstMessages)
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: a new customer's contact is its own, with none of the supplier contact's (Sam Ward's) owner columns, and
    ''' Sam Ward stays the supplier's; the call screen shows that contact and its number, as it shows customer C1's, and the call is
    ''' saved with the contact, which the customer's call history names.
    ''' </summary>
    <Fact>
    Public Sub Customer_ANewCustomersContactIsItsOwnAndTheCallScreenShowsIt()
        Dim oServer As CalritroServices.Server = StartServer(ShippedData())
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = Drive(Of frmCustomer)(lstMessages, Sub(frm)
                                                                  Find(Of TextBox)(frm, "txtFirstName").Text = "Cara"
                                                                  Find(Of TextBox)(frm, "txtLastName").Text = "Dunn"
                                                                  Find(Of TextBox)(frm, "txtPhone").Text = "01133000777"
                                                                  Find(Of TextBox)(frm, "txtPostCode").Text = "LS7 3QQ"
                                                                  Find(Of Button)(frm, "btnSave").PerformClick()
                                                              End Sub)
        Try
            SignedIn()
            Dim iCustomerID As Integer
            Using frm As New frmCustomer()
                frm.ShowDialog()
                iCustomerID = frm.CustomerID
            End Using
            ' OwnerID and ObjectTypeID are DBNull for the new contact, and ToString of DBNull
            ' gives nothing, hence the two slashes with nothing between them.
            Dim drContact As DataRow = Common.oWS.CustomerAllDataLoad(iCustomerID, "D1").Tables("Contact").Rows(0)
            Assert.Equal("Cara//", drContact("FirstName") & "/" & drContact("OwnerID").ToString & "/" & drContact("ObjectTypeID").ToString)
            Dim drWard As DataRow = Common.oWS.ContactSelect(21, "D1").Tables("Contact").Rows(0)
            ' Contact 21 keeps its owner and object type values, so saving the new customer did
            ' not take over that row.
            Assert.Equal("Sam Ward/1/3", drWard("FirstName") & " " & drWard("LastName") & "/" & drWard("OwnerID") & "/" & drWard("ObjectTypeID"))
            ' No system settings, and the right to make an outbound call.
            cSession.SystemSettings = New DataSet
            ' A settings table with only its ID column and no rows, plus one employee function
            ' row, set here for the call screens opened below and cleared in Finally.
            cSession.SystemSettings.Tables.Add("tblSystemSetting").Columns.Add("SystemSettingID", GetType(Integer))
            cSession.EmployeeFunction = New DataSet
            With cSession.EmployeeFunction.Tables.Add("tblEmployeeFunction")
                .Columns.Add("FunctionID", GetType(Integer))
                .Columns.Add("bIsOverride", GetType(Boolean))
                .Rows.Add(248, False)
            End With
            Dim sShown As String = ""
            ' Opens the call screen for customer 1, then for the new customer. Each time the
            ' contact and phone shown are recorded, a result is picked, and Save and Close is
            ' pressed.
            For Each iID As Integer In {1, iCustomerID}
                Using frm As New callarel.frmCustomerCall(True, callarel.frmCustomerCall.ProspectType.Customer, iID, 0)
                    frm.Show()
                    Application.DoEvents()
                    sShown &= Find(Of ComboBox)(frm, "cmbContact").Text & " " & Find(Of ComboBox)(frm, "cmbPhoneNumber").Text & "/"
                    ' FindStringExact returns the index of the item with exactly that text, or -1
                    ' when there is none, which would leave no result selected.
                    Find(Of ComboBox)(frm, "cmbCallResult").SelectedIndex = Find(Of ComboBox)(frm, "cmbCallResult").FindStringExact("Not interested")
                    Find(Of Button)(frm, "btnSaveNClose").PerformClick()
                    ' The save's message box is answered by the driver's timer, which is still
                    ' running after the frmCustomer dialog. DoEvents lets queued work finish
                    ' before Using disposes the screen.
                    Application.DoEvents()
                End Using
            Next
            Assert.Equal("Ann Smith 07700900045/Cara Dunn 01133000777/", sShown)
            ' One success message for each call saved, both caught by the driver, and no other
            ' message box.
            Assert.Equal({"Successfully saved", "Successfully saved"}, lstMessages.ToArray)
            ' The history is read for the new customer, with the other arguments zero, empty or
            ' the fixed dates. Its first row must be the call just saved, carrying the new
            ' contact's ID and name.
            Dim drCall As DataRow = Common.oWS.CustomerCommunocationHistoryList(iCustomerID, 0, 0, 0, 0, #1/1/1800#, #1/1/1800#, "", 0, "D1", 1).Tables(0).Rows(0)
            Assert.Equal(drContact("ContactID") & "/Cara Dunn", drCall("ContactID") & "/" & drCall("Contact"))
        Finally
            oTimer.Dispose()
            oServer.Stop()
            SignedOut()
            ' SignedOut does not touch these two DataSets, so they are cleared here.
            cSession.SystemSettings = Nothing
            cSession.EmployeeFunction = Nothing
        End Try
    End Sub

End Class
