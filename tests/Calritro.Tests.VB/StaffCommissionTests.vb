' Tests the staff commission part against two kinds of local HTTP endpoint: one that replays a
' fixed SOAP reply and records the request, and a CalritroServices.Server loaded from a DataSet
' written to disk. Each test points the shared session (cSession.ServerPath, Common.oWS,
' Common.oWsCommission) at its endpoint, drives a form or class the way the main window does, and
' resets those shared fields in Finally so later tests start clean. Modal message boxes are closed
' from a 100 ms WinForms timer whose ticks run inside the box's own message loop, so PerformClick
' can return and the shown texts can be asserted.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Text
Imports Calritro.View.Common

''' <summary>
''' Answers one SOAP call on 127.0.0.1 with the given body and keeps what the client sent, for the
''' jobs whose reply comes from a web service.
''' </summary>
Friend Class SoapAnswerer
    Implements IDisposable

    ''' <summary>
    ''' Only the root prefix is registered, so any path the client appends, including the
    ''' wsMain.asmx path in ServerPath, reaches the one handler.
    ''' </summary>
    Private ReadOnly oListener As New HttpListener
    Public ReadOnly ServerPath As String
    ''' <summary>
    ''' Request and SoapAction are filled on the listener's callback thread before the reply is
    ''' written, so once the client's call has returned they already hold what it sent.
    ''' </summary>
    Public Request As String
    Public SoapAction As String

    Public Sub New(ByVal sResponseBody As String)
        ' Port 0 makes the OS pick a free loopback port, and the probe is stopped at once so
        ' HttpListener can take that port. The tests below find their ports the same way.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oListener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
        oListener.Start()
        ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        ' BeginGetContext is called once and never again, so only the first request is answered; a
        ' second call from the client would wait unanswered until Dispose.
        oListener.BeginGetContext(Sub(oResult As IAsyncResult)
                                      Dim oContext As HttpListenerContext = oListener.EndGetContext(oResult)
                                      SoapAction = oContext.Request.Headers("SOAPAction")
                                      Request = New StreamReader(oContext.Request.InputStream).ReadToEnd()
                                      ' The given body goes inside a SOAP 1.1 envelope, so callers
                                      ' pass only the response element with its own namespace.
                                      Dim bAnswer As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""><soap:Body>" & sResponseBody & "</soap:Body></soap:Envelope>")
                                      oContext.Response.ContentType = "text/xml; charset=utf-8"
                                      oContext.Response.OutputStream.Write(bAnswer, 0, bAnswer.Length)
                                      oContext.Response.Close()
                                  End Sub, Nothing)
    End Sub

    ''' <summary>
    ''' Closing the listener ends the pending wait and frees the port; the tests hold each answerer
    ''' in a Using block so this always runs.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        oListener.Close()
    End Sub
End Class

''' <summary>
''' Calritro.View.StaffCommission (010): the commission of a sale, asked of the commission service
''' as the till asks it (frmRetailNew sets Com and the tables on CalculateStaffCommission).
''' </summary>
Public Class StaffCommissionTests

    <Fact>
    Public Sub CalculateStaffCommission_SendsTheSaleWithTheCallersCredentialsAndReturnsTheAmount()
        Using oService As New SoapAnswerer("<CalculateSaleOrderStaffCommissionResponse xmlns=""http://tempuri.org/calritroservices/wsCommission""><CalculateSaleOrderStaffCommissionResult>12.75</CalculateSaleOrderStaffCommissionResult></CalculateSaleOrderStaffCommissionResponse>")
            ' The commission call reaches the answerer through this session path; the SOAPAction
            ' assert below shows the request was routed there.
            cSession.ServerPath = oService.ServerPath
            Dim dtDetail As New DataTable("tblSaleOrderDetail")
            dtDetail.Columns.Add("ProductID", GetType(Integer))
            dtDetail.Rows.Add(4711)

            Dim oCalculate As New Calritro.View.StaffCommission.CalculateStaffCommission()
            oCalculate.Com.DealerCode = "D1"
            oCalculate.Com.Username = "ann"
            oCalculate.Com.Password = "secret"
            oCalculate.Com.EmployeeID = "7"
            oCalculate.dtSaleOrderDetail = dtDetail
            oCalculate.dtConnectionComponent = New DataTable("tblConnectionComponent")
            oCalculate.SaleDate = New Date(2024, 3, 15)

            ' The reply text 12.75 comes back as the method's result; CDec makes the comparison
            ' exact in Decimal.
            Assert.Equal(12.75D, CDec(oCalculate.CalculateSaleOrderStaffCommission()))
            Assert.Equal("""http://tempuri.org/calritroservices/wsCommission/CalculateSaleOrderStaffCommission""", oService.SoapAction)
            ' These checks show the credentials, the dealer code and the sale's detail rows were
            ' serialized into the request; the date check expects midnight in ISO form with no
            ' zone suffix.
            Assert.Contains("<UserName>ann</UserName>", oService.Request)
            Assert.Contains("<DealerCode>D1</DealerCode>", oService.Request)
            Assert.Contains("<ProductID>4711</ProductID>", oService.Request)
            Assert.Contains("<SaleDate>2024-03-15T00:00:00</SaleDate>", oService.Request)
        End Using
    End Sub

    ''' <summary>
    ''' The main window's tariff commission setup, opened by name as frmMain opens it: a pair's
    ''' connection commission edited in the grid reaches the server with the chosen date and the
    ''' employee who changed it.
    ''' </summary>
    <Fact>
    Public Sub TariffCommissionSetup_SavesTheEditedCommissionOfAPair()
        ' Two pairs share handset category 10 and differ in tariff category (20 and 21), so
        ' editing one pair and checking both shows the save touches only the edited row.
        Dim dsServer As New DataSet("Server")
        Dim tblCommission As DataTable = dsServer.Tables.Add("tblHandsetTariffStaffCommission")
        For Each sColumn As String In {"HandsetTariffStaffCommissionID", "HandsetProductCategoryID", "TariffProductCategoryID", "UpdatedEmployeeID"}
            tblCommission.Columns.Add(sColumn, GetType(Integer))
        Next
        tblCommission.Columns.Add("HandsetCategory", GetType(String))
        tblCommission.Columns.Add("TariffCategory", GetType(String))
        tblCommission.Columns.Add("ConnectionCommission", GetType(Decimal))
        tblCommission.Columns.Add("EffectiveDate", GetType(Date))
        ' The key on the ID column lets Rows.Find(1) and Rows.Find(2) below pick each pair out of
        ' the returned table.
        tblCommission.PrimaryKey = {tblCommission.Columns(0)}
        tblCommission.Rows.Add(1, 10, 20, 0, "Smartphones", "24 month", 5D, New Date(2024, 1, 1))
        tblCommission.Rows.Add(2, 10, 21, 0, "Smartphones", "SIM only", 2D, New Date(2024, 1, 1))
        Dim sDataFile As String = Path.GetTempFileName()
        ' WriteSchema keeps the column types, so the server reads back Integer, Decimal and Date
        ' columns rather than strings.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim oServer As New CalritroServices.Server(sDataFile, {Path.GetDirectoryName(New Uri(GetType(StaffCommissionTests).Assembly.CodeBase).LocalPath)})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        Dim lstMessages As New List(Of String)
        Dim oAnswer As New Timer With {.Interval = 100}
        ' Message boxes are modal and would block PerformClick. Each tick records the text of
        ' every open message box, from its private msgbox_text field when present or else its
        ' caption, and closes it. ToList copies the forms first because closing changes
        ' Application.OpenForms.
        AddHandler oAnswer.Tick, Sub()
                                     For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                         Dim fText As Reflection.FieldInfo = oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                         lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                         oBox.Close()
                                     Next
                                 End Sub
        oAnswer.Start()
        Try
            cSession.DealerCode = "D1"
            cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
            ' The form's web calls go through Common.oWS, so it is aimed at the local server
            ' before the form is created.
            Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
            ' As frmMain's tariff commission button: the form by name from the part's assembly.
            Dim objType As Type = GetType(Calritro.View.StaffCommission.frmProductCommissionSetup).Assembly.GetType("Calritro.View.StaffCommission.frmTariffCommissionSetup")
            ' Created through reflection and held As Object, so the Com, IsTestSystem and Show
            ' calls below are late-bound.
            Dim objForm As Object = Activator.CreateInstance(objType)
            Try
                objForm.Com.DealerCode = "D1"
                objForm.Com.Username = "Administrator"
                objForm.Com.Password = "secret"
                ' This EmployeeID is the value later expected as UpdatedEmployeeID on the saved
                ' row.
                objForm.Com.EmployeeID = 7
                objForm.IsTestSystem = False
                objForm.StartPosition = FormStartPosition.CenterScreen
                objForm.Show()
                Dim frm As Form = CType(objForm, Form)
                Application.DoEvents()
                ' "Specified Date": the commission applies from the picked day.
                CType(frm.Controls.Find("cmbDateOption", True)(0), ComboBox).SelectedIndex = 2
                CType(frm.Controls.Find("dtpStaffCommissionAsOf", True)(0), DateTimePicker).Value = New Date(2025, 6, 1)
                CType(frm.Controls.Find("bttSearch", True)(0), Button).PerformClick()
                Dim dgv As DataGridView = CType(frm.Controls.Find("dgvCommissionSetup", True)(0), DataGridView)
                Assert.Equal(2, dgv.Rows.Count)
                Assert.True(dgv.Columns("TariffCategory").ReadOnly)
                ' Row 1 is the pair keyed 2 (tariff category 21). The edit is left open, so Save
                ' must take the typed 3.50 from the editing control itself.
                dgv.CurrentCell = dgv.Rows(1).Cells("ConnectionCommission")
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = "3.50"
                CType(frm.Controls.Find("btnSave", True)(0), Button).PerformClick()

                Assert.Equal({"Updated Successfully"}, lstMessages.ToArray)
                ' Read back through the same service, the edited pair shows 3.5 from the picked
                ' effective date by employee 7, while the other pair keeps 5.
                Dim drSaved As DataRow = Common.oWS.HandsetTariffStaffCommissionDetailList(10, 21, Date.Today, False, True, "D1").Tables(0).Rows.Find(2)
                Assert.Equal(3.5D, CDec(drSaved("ConnectionCommission")))
                Assert.Equal(New Date(2025, 6, 1), CDate(drSaved("EffectiveDate")))
                Assert.Equal(7, CInt(drSaved("UpdatedEmployeeID")))
                Assert.Equal(5D, CDec(Common.oWS.HandsetTariffStaffCommissionDetailList(10, 20, Date.Today, False, True, "D1").Tables(0).Rows.Find(1)("ConnectionCommission")))
            Finally
                objForm.Close()
            End Try
        Finally
            ' The session fields are shared statics, so they are cleared here or the next test
            ' would inherit this server's URL and client.
            oAnswer.Dispose()
            oServer.Stop()
            File.Delete(sDataFile)
            Common.oWS = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: the product's connection commission edited in the grid is saved, the
    ''' question for today answered Yes, without leaving the row first.
    ''' </summary>
    <Fact>
    Public Sub ProductCommissionSetup_SavesTheEditedCommissionOfTheSearchedProduct()
        ' data.xml is read from the test output folder, which is also the folder the server looks
        ' in for its other files.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(StaffCommissionTests).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(Path.Combine(sFolder, "data.xml"), {sFolder})
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Dim oLog As New StringWriter
        Dim oOut As TextWriter = Console.Out
        ' The server writes each call it handles to Console; a synchronized writer is needed
        ' because those writes come from its request threads. The original Console.Out is kept and
        ' put back in Finally.
        Console.SetOut(TextWriter.Synchronized(oLog))
        oServer.Start(iPort)
        Dim lstMessages As New List(Of String)
        Dim oAnswer As New Timer With {.Interval = 100}
        AddHandler oAnswer.Tick, Sub()
                                     For Each oBox As Form In Application.OpenForms.Cast(Of Form).Where(Function(f) f.GetType().Name.Contains("MessageBox")).ToList()
                                         Dim fText As Reflection.FieldInfo = oBox.GetType().GetField("msgbox_text", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic)
                                         lstMessages.Add(If(fText Is Nothing, oBox.Text, CStr(fText.GetValue(oBox))))
                                         ' Unlike the tariff test, each box is answered Yes, which
                                         ' accepts the question about applying from today; the
                                         ' success box that follows is closed the same way.
                                         oBox.DialogResult = DialogResult.Yes
                                         oBox.Close()
                                     Next
                                 End Sub
        oAnswer.Start()
        Try
            cSession.DealerCode = "D1"
            cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
            Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
            cSession.CurrencySymbol = "£"
            ' As the main window points the business services at the server after sign-in.
            Common.SetBusinessServiceURL(1)
            Using frm As New Calritro.View.StaffCommission.frmProductCommissionSetup
                frm.Com.DealerCode = "D1"
                frm.Com.EmployeeID = 1
                frm.Show()
                Application.DoEvents()
                CType(frm.Controls.Find("bttSearch", True)(0), Button).PerformClick()
                Application.DoEvents()
                Dim dgv As DataGridView = CType(frm.Controls.Find("dgvCommissionSetup", True)(0), DataGridView)
                Assert.Equal(1, dgv.Rows.Count)
                ' Column index 3 is the connection commission cell, as the logged
                ' ConnectionCommission=7.50 confirms.
                dgv.CurrentCell = dgv.Rows(0).Cells(3)
                dgv.BeginEdit(True)
                dgv.EditingControl.Text = "7.50"
                ' Marking the cell dirty and ending the edit pushes 7.50 into the bound row
                ' without moving off it, the case the test is about.
                dgv.NotifyCurrentCellDirty(True)
                dgv.EndEdit()
                CType(frm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                Application.DoEvents()
                ' The logged argument keeps the two decimals typed, so the value is sent as
                ' entered.
                Assert.Contains("ProductStaffCommissionSave pProductStaffCommissionList={ConnectionCommission=7.50 ", oLog.ToString())
                ' Last is used because the question box is recorded before the success message.
                Assert.Equal("Updated Successfully", lstMessages.Last())
                frm.Close()
            End Using
        Finally
            oAnswer.Dispose()
            oServer.Stop()
            Console.SetOut(oOut)
            Common.oWS = Nothing
            Common.oWsCommission = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>The product commission search with the commission service not reachable: the failure is shown.</summary>
    <Fact>
    Public Sub ProductCommissionSetup_ShowsASearchThatFails()
        ' The port is found free and then never listened on, so every request to it is refused.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        Dim lstMessages As New List(Of String)
        Dim oAnswer As Timer = AnswerMessages(lstMessages)
        Try
            cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
            Common.SetBusinessServiceURL(1)
            Using frm As New Calritro.View.StaffCommission.frmProductCommissionSetup
                frm.Show()
                Application.DoEvents()
                ' Counted after Show, so messages from loading the form are not mixed in; the
                ' search must add exactly one box.
                Dim iShown As Integer = lstMessages.Count
                CType(frm.Controls.Find("bttSearch", True)(0), Button).PerformClick()
                Assert.Equal(iShown + 1, lstMessages.Count)
                frm.Close()
            End Using
        Finally
            oAnswer.Dispose()
            Common.oWsCommission = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

End Class
