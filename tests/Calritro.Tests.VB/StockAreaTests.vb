Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' callarel's stock screens against the server stand-in, signed in as frmLogin leaves the session.
''' </summary>
Public Class StockAreaTests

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
    Public Sub Manufacturer_SavesANewManufacturerAndRefusesABlankName()
        Dim dsServer As New DataSet("Server")
        Dim tbl As DataTable = Table(dsServer, "tblManufacturer", "ManufacturerID", , "Name,Description")
        tbl.Columns("ManufacturerID").AutoIncrement = True
        tbl.Columns("ManufacturerID").AutoIncrementSeed = -1
        tbl.Columns("ManufacturerID").AutoIncrementStep = -1
        tbl.Rows.Add(1, "Nokia", "Handsets")
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            ' As the main window's Manufacturer button opens it (frmMain.19).
            Using frm As New callarel.frmManufacturer()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Member(Of DataGridView)(frm, "dgvResults")
                Dim dv As DataView = CType(dgv.DataSource, DataView)
                Assert.Equal("Nokia", CStr(dv(0)("Name")))

                ' A named new row is saved and the list reloads from the server.
                ' As a row typed into the grid: a new row of the list's table.
                dv.Table.Rows.Add(Nothing, "Samsung", "Galaxy range")
                Application.DoEvents()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Saved Successfully", lstMessages)
                Assert.Contains("ManufacturerSave mdsTemp=DataSet[tblManufacturer(", oLog.ToString())
                Dim drServer() As DataRow = Common.oWS.ManufacturerList(0, "D1").Tables("tblManufacturer").Select("Name = 'Samsung'")
                Assert.Single(drServer)
                Assert.Equal("Galaxy range", CStr(drServer(0)("Description")))
                Assert.Contains("Samsung", CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) CStr(r("Name"))))

                ' A new row without a name is refused and nothing more is sent.
                lstMessages.Clear()
                Dim iSaves As Integer = System.Text.RegularExpressions.Regex.Matches(oLog.ToString(), "ManufacturerSave").Count
                CType(dgv.DataSource, DataView).Table.Rows.Add(Nothing, Nothing, "no name")
                Application.DoEvents()
                Member(Of Button)(frm, "btnSave").PerformClick()
                Application.DoEvents()
                Assert.Contains("Name cannot be blank.", lstMessages)
                Assert.Equal(iSaves, System.Text.RegularExpressions.Regex.Matches(oLog.ToString(), "ManufacturerSave").Count)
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

End Class
