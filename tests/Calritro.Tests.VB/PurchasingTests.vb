Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's purchasing screens against the server stand-in, signed in as frmLogin leaves the session.
''' </summary>
Public Class PurchasingTests

    Private Shared Function Table(ByVal ds As DataSet, ByVal sName As String, ByVal sIntegers As String, Optional ByVal sBooleans As String = "", Optional ByVal sTexts As String = "") As DataTable
        Dim tbl As DataTable = ds.Tables.Add(sName)
        For Each oKind In {New With {.Names = sIntegers, .Type = GetType(Integer)}, New With {.Names = sBooleans, .Type = GetType(Boolean)}, New With {.Names = sTexts, .Type = GetType(String)}}
            For Each sColumn As String In oKind.Names.Split(","c).Where(Function(c) c <> "")
                tbl.Columns.Add(sColumn, oKind.Type)
            Next
        Next
        tbl.PrimaryKey = {tbl.Columns(0)}
        Return tbl
    End Function

    Private Shared Function Member(Of T)(ByVal oForm As Form, ByVal sName As String) As T
        Return CType(oForm.GetType().GetProperty(sName, BindingFlags.Instance Or BindingFlags.NonPublic Or BindingFlags.Public).GetValue(oForm), T)
    End Function

    ''' <summary>The session as frmLogin leaves it after sign-in (frmLogin.4): user 1 at site 1.</summary>
    Private Shared Sub SignedIn(ByVal iPort As Integer)
        cSession.DealerCode = "D1"
        cSession.UserName = "Administrator"
        cSession.Password = Common.EncodePassword("admin")
        cSession.LogedInEmployeeID = 1
        callarel.mCommon.LogedInEmployeeID = 1
        cSession.LogedInSiteID = 1
        cSession.CurrencySymbol = "£"
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
    End Sub

    Private Shared Sub SignedOut()
        callarel.mCommon.LogedInEmployeeID = 0
        cSession.ServerPath = Nothing
        Common.oWS = Nothing
    End Sub

    ''' <summary>Starts the stand-in on a free port with the tables of dsServer; its call log goes to oLog.</summary>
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

    ''' <summary>Answers each message box the screen shows with OK and keeps its text.</summary>
    Private Shared Function AnswerMessages(ByVal lstMessages As List(Of String)) As Timer
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                        Dim fText As FieldInfo = oBox.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic)
                                        lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                        oBox.DialogResult = DialogResult.OK
                                        oBox.Close()
                                    Next
                                End Sub
        oTimer.Start()
        Return oTimer
    End Function

    <Fact>
    Public Sub SupplierSearch_SendsTheEnteredCriteriaAndHandsBackThePickedSupplier()
        Dim dsServer As New DataSet("Server")
        Table(dsServer, "tblSupplierCategory", "SupplierCategoryID", , "Name").Rows.Add(3, "Handsets")
        Table(dsServer, "tblSupplierType", "SupplierTypeID", , "Name").Rows.Add(1, "Supplier")
        dsServer.Tables("tblSupplierType").Rows.Add(2, "Courier")
        Dim tbl As DataTable = Table(dsServer, "tblSupplierSearch", "SupplierID", "bIsActive", "Name,SupplierRef,AccountCode,SupplierType,SupplierCategory")
        tbl.Rows.Add(11, True, "Acme Mobile", "ACM", "AC01", "Supplier", "Handsets")
        tbl.Rows.Add(12, True, "Acme Parts", "ACP", "AC02", "Supplier", "Handsets")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            cSession.CountryList = New DataSet
            Table(cSession.CountryList, "tblCountry", "CountryID", , "Name").Rows.Add(1, "United Kingdom")
            ' As frmStockReturnGRN / frmHeadOfficeReturn open it to pick a supplier.
            Using frm As New callarel.frmSupplierSearch()
                frm.Show()
                Application.DoEvents()
                Member(Of TextBox)(frm, "txtName").Text = " Acme "
                Member(Of Button)(frm, "btnSearch").PerformClick()
                Application.DoEvents()
                Assert.Contains("SupplierSearch sName=Acme sReference= sAccountCode= bActive=1 iSupplierTypeID=0 iSupplierCategoryID=0 iCountryID=0", oLog.ToString())
                Dim dg As DataGrid = Member(Of DataGrid)(frm, "dgSupplierDetails")
                Member(Of Button)(frm, "btnSelect").PerformClick()
                Application.DoEvents()
                ' The first row found is the current one.
                Assert.Equal(2, CType(dg.DataSource, DataSet).Tables(CStr(dg.DataMember)).Rows.Count)
                Assert.Equal(11, frm.SupplierId)
                Assert.Empty(lstMessages)
            End Using
        Finally
            oTimer.Dispose()
            oServer.Stop()
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            File.Delete(sDataFile)
            cSession.CountryList = Nothing
            SignedOut()
        End Try
    End Sub

End Class
