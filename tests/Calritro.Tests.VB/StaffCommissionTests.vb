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

    Private ReadOnly oListener As New HttpListener
    Public ReadOnly ServerPath As String
    Public Request As String
    Public SoapAction As String

    Public Sub New(ByVal sResponseBody As String)
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oListener.Prefixes.Add("http://127.0.0.1:" & iPort & "/")
        oListener.Start()
        ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        oListener.BeginGetContext(Sub(oResult As IAsyncResult)
                                      Dim oContext As HttpListenerContext = oListener.EndGetContext(oResult)
                                      SoapAction = oContext.Request.Headers("SOAPAction")
                                      Request = New StreamReader(oContext.Request.InputStream).ReadToEnd()
                                      Dim bAnswer As Byte() = Encoding.UTF8.GetBytes("<?xml version=""1.0"" encoding=""utf-8""?><soap:Envelope xmlns:soap=""http://schemas.xmlsoap.org/soap/envelope/"" xmlns:xsi=""http://www.w3.org/2001/XMLSchema-instance""><soap:Body>" & sResponseBody & "</soap:Body></soap:Envelope>")
                                      oContext.Response.ContentType = "text/xml; charset=utf-8"
                                      oContext.Response.OutputStream.Write(bAnswer, 0, bAnswer.Length)
                                      oContext.Response.Close()
                                  End Sub, Nothing)
    End Sub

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

            Assert.Equal(12.75D, CDec(oCalculate.CalculateSaleOrderStaffCommission()))
            Assert.Equal("""http://tempuri.org/calritroservices/wsCommission/CalculateSaleOrderStaffCommission""", oService.SoapAction)
            Assert.Contains("<UserName>ann</UserName>", oService.Request)
            Assert.Contains("<DealerCode>D1</DealerCode>", oService.Request)
            Assert.Contains("<ProductID>4711</ProductID>", oService.Request)
            Assert.Contains("<SaleDate>2024-03-15T00:00:00</SaleDate>", oService.Request)
        End Using
    End Sub

End Class
