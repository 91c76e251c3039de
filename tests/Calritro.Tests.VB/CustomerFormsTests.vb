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

    Private Shared Function Find(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return DirectCast(oForm.Controls.Find(sName, True)(0), T)
    End Function

    <Fact>
    Public Sub MultipleAddresses_HandsBackTheAddressTheUserPicks()
        Dim lstAddress As New List(Of Address)
        For i As Integer = 0 To 2
            lstAddress.Add(New Address With {.AddressKey = i.ToString, .HouseName = (10 + i).ToString, .AddressLine1 = "High Street", .PostCode = "LS1 " & i & "AA"})
        Next
        Using oForm As New frmMultipleAddresses
            oForm.ListAddress = lstAddress
            oForm.Show()
            Application.DoEvents()
            Dim lstBox As ListBox = Find(Of ListBox)(oForm, "lstAddresses")
            Assert.Equal("11, High Street, LS1 1AA", lstBox.Items(1).ToString)
            ' The wizards read AddressKey at once, so the first address stands until another is picked.
            Assert.Equal("0", oForm.Address.AddressKey)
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
            oForm.ListServiceOptionCode = New List(Of String) From {"ROAM"}
            oForm.Show()
            Application.DoEvents()
            Dim chkOptions As CheckedListBox = Find(Of CheckedListBox)(oForm, "chkServiceOptions")
            ' The option the wizard already had ticked comes ticked.
            Assert.Equal(New Integer() {1}, chkOptions.CheckedIndices.Cast(Of Integer).ToArray)
            chkOptions.SetItemChecked(2, True)
            Find(Of Button)(oForm, "btnOK").PerformClick()

            Dim ds As DataSet = oForm.TariffAndTariffOption
            Assert.Equal("PP24", ds.Tables("tblTariff").Rows(0)("Code"))
            Assert.Equal(New Object() {"ROAM", "INS"}, ds.Tables("tblTariffOption").Rows.Cast(Of DataRow).Select(Function(dr) dr("Code")).ToArray)
        End Using

        ' A cancelled dialog answers Nothing: the wizards then stop with "Tariff not found".
        Using oForm As New frmTarrifAndServiceSelection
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
        Dim sDataFile As String = Path.GetTempFileName()
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        Common.oWS = New ws.wsMain With {.Url = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"}
        Return oServer
    End Function

    <Fact>
    Public Sub UpgradeEligibility_HandsOnTheTickedConnectionsOfTheCustomer()
        ' The server holds the customer's two connections.
        Dim dsServer As New DataSet("Server")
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
                oForm.CustomerConnectionSelect()
                System.Windows.Forms.Application.DoEvents()
                Dim dgvConnections As DataGridView = Find(Of DataGridView)(oForm, "dgvConnections")
                Assert.Equal(2, dgvConnections.Rows.Count)
                dgvConnections.Rows(1).Cells("bSelect").Value = True
                Find(Of Button)(oForm, "btnOK").PerformClick()

                Assert.Equal(DialogResult.OK, oForm.DialogResult)
                Dim dtUpgrade As DataTable = oForm.ConnectionsTobeMade
                Assert.Equal({"07700900002"}, dtUpgrade.Rows.Cast(Of DataRow).Select(Function(dr) CStr(dr("PhoneNumber"))).ToArray)
                ' The sale's connection wizard reads these for each connection.
                Assert.True({"VendorTransactionID", "MainTariffID", "NetworkId", "ServiceProviderID"}.All(Function(c) dtUpgrade.Columns.Contains(c)))
            End Using
        Finally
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
        tblContact.Rows.Add(11, 2, 3, "Jo", "Bloggs", "Head buyer", False, True, DBNull.Value)
        Dim tblCommunication As DataTable = dsIn.Tables.Add("tblLeadContactCommunication")
        tblCommunication.Columns.Add("LeadContactCommunicationID", GetType(Integer))
        tblCommunication.Columns.Add("CommunicationTypeID", GetType(Integer))
        tblCommunication.Columns.Add("CommunicationData", GetType(String))
        For Each sColumn As String In {"bPreferredMedium", "bDisable", "bPreferenceService"}
            tblCommunication.Columns.Add(sColumn, GetType(Boolean))
        Next
        tblCommunication.Rows.Add(5, 7, "0113 496 0000", True, False, False)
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
                Assert.Equal({2, 3}, {CInt(drOut("TitleID")), CInt(drOut("ContactCategoryID"))})
                Assert.True(CBool(drOut("bDicisionMaker")))
                Assert.True(IsDBNull(drOut("Birthday")))
                Dim drPhone As DataRow = oForm.OutDataSet.Tables("tblLeadContactCommunication").Rows(0)
                Assert.Equal({CObj(5), 7, "0113 496 0000"}, {drPhone("LeadContactCommunicationID"), drPhone("CommunicationTypeID"), drPhone("CommunicationData")})
            End Using
        Finally
            oServer.Stop()
            Common.oWS = Nothing
        End Try
    End Sub

End Class
