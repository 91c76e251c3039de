Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Sends a sale's connections to their networks, one after another, and shows how far it has got
''' (the retail sale's completion, the despatch screen and the manager's pending connections open it).
''' Each connection (tblConnection row of the DataSet) is registered with its network through the
''' integration service (wsi.wsIntegration.Register: the connection's tariff, handset and service
''' options as the order). A registration the network accepts adds "ConnectionID|PhoneNumber" to
''' SuccessfulConnection and "ConnectionID|VendorTransactionID" to SuccessfulConnPlusVendorTransactionID;
''' one it refuses sets HasErrorInActivation. Cancel stops before the next connection and sets
''' IsCancelSaleOrder.
''' </summary>
Public Class frmRequestProgress
    Inherits frmBase

    Private ReadOnly mdsSale As DataSet
    Private ReadOnly mlstConnectionIDs As New List(Of String)
    Private ReadOnly mdicEbusinessProcess As New Dictionary(Of String, Integer)
    Private mbCancelRequested As Boolean
    Private miNext As Integer
    Private WithEvents tmrSend As New System.Windows.Forms.Timer With {.Interval = 10}

    Friend WithEvents lstProgress As ListBox
    Friend WithEvents pbProgress As ProgressBar
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnClose As Button

    ''' <summary>The sale's customer, whose name the network registration carries.</summary>
    Public CustomerDatarow As DataRow
    Public SaleOrderID As Integer
    Public mCreditCheckDetails As List(Of Calritro.View.Utility.CreditCheckDetails)
    Public mAdvancepaymentItemID As Integer
    Public MVNO_EBUSINESS_PROCESS_ID As Integer
    Public MVNO_NETWORK_ID As Integer

    Public ReadOnly SuccessfulConnection As New List(Of String)
    Private ReadOnly mlstSuccessfulConnPlusVendorTransactionID As New List(Of String)
    Public IsCancelSaleOrder As Boolean
    Public HasErrorInActivation As Boolean

    ''' <summary>The connections to send, with the e-business process of each (ConnectionID -> process).</summary>
    Public Sub New(ByVal dsSale As DataSet, ByVal dicConnections As Dictionary(Of String, Integer))
        Me.New(dsSale, New List(Of String)(dicConnections.Keys))
        For Each kv As KeyValuePair(Of String, Integer) In dicConnections
            mdicEbusinessProcess(kv.Key) = kv.Value
        Next
    End Sub

    ''' <summary>The connections to send, by ConnectionID.</summary>
    Public Sub New(ByVal dsSale As DataSet, ByVal lstConnectionIDs As List(Of String))
        MyBase.New()
        mdsSale = dsSale
        mlstConnectionIDs.AddRange(lstConnectionIDs)
        Me.Text = mCommon.TranslateText("Connecting", "")
        Me.FormBorderStyle = FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.ClientSize = New Size(420, 250)
        lstProgress = New ListBox With {.Left = 12, .Top = 12, .Width = 396, .Height = 170}
        pbProgress = New ProgressBar With {.Left = 12, .Top = 188, .Width = 396, .Height = 18, .Maximum = Math.Max(1, mlstConnectionIDs.Count)}
        btnCancel = New Button With {.Text = mCommon.TranslateText("Cancel", ""), .Left = 246, .Top = 214, .Width = 78}
        btnClose = New Button With {.Text = mCommon.TranslateText("Close", ""), .Left = 330, .Top = 214, .Width = 78, .Enabled = False, .DialogResult = DialogResult.OK}
        Me.Controls.AddRange(New Control() {lstProgress, pbProgress, btnCancel, btnClose})
    End Sub

    ''' <summary>"ConnectionID|VendorTransactionID" of each connection a network accepted.</summary>
    Public Function SuccessfulConnPlusVendorTransactionID() As List(Of String)
        Return mlstSuccessfulConnPlusVendorTransactionID
    End Function

    Private Sub frmRequestProgress_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        tmrSend.Start()
    End Sub

    ''' <summary>Sends the next connection; after the last one (or a cancel) the dialog can be closed.</summary>
    Private Sub tmrSend_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles tmrSend.Tick
        tmrSend.Stop()
        If Not mbCancelRequested AndAlso miNext < mlstConnectionIDs.Count Then
            SendConnection(mlstConnectionIDs(miNext))
            miNext += 1
            tmrSend.Start()
        Else
            btnCancel.Enabled = False
            btnClose.Enabled = True
        End If
    End Sub

    Private Sub frmRequestProgress_FormClosed(ByVal sender As Object, ByVal e As FormClosedEventArgs) Handles Me.FormClosed
        tmrSend.Stop()
        tmrSend.Dispose()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        mbCancelRequested = True
        IsCancelSaleOrder = True
    End Sub

    ''' <summary>Registers one connection with its network (see the class summary).</summary>
    Private Sub SendConnection(ByVal sConnectionID As String)
        Dim drConnection() As DataRow = mdsSale.Tables("tblConnection").Select("ConnectionID=" & CInt(sConnectionID))
        If drConnection.Length = 0 Then Exit Sub
        Dim dr As DataRow = drConnection(0)
        Dim iNetworkID As Integer = CInt(ValueOf(dr, "NetworkID", 0))
        If iNetworkID = 0 AndAlso mdicEbusinessProcess.ContainsKey(sConnectionID) AndAlso mdicEbusinessProcess(sConnectionID) = MVNO_EBUSINESS_PROCESS_ID Then iNetworkID = MVNO_NETWORK_ID
        Dim oOrder As New wsi.Order
        oOrder.tariff = ValueOf(dr, "MainTariffID", "").ToString
        oOrder.device = ValueOf(dr, "HandsetProductID", "").ToString
        oOrder.proposition = ValueOf(dr, "ConnectionTypeID", "").ToString
        oOrder.catalogue = If(CustomerDatarow Is Nothing, "", (ValueOf(CustomerDatarow, "FirstName", "").ToString & " " & ValueOf(CustomerDatarow, "LastName", "").ToString).Trim)
        oOrder.additions = ValueOf(dr, "ServiceOptions", "").ToString.Split(New Char() {"µ"c}, StringSplitOptions.RemoveEmptyEntries)
        Dim sResult As String
        Try
            Dim oWSi As New wsi.wsIntegration
            oWSi.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            sResult = oWSi.Register(iNetworkID, sConnectionID, oOrder, "", "", "")
        Catch ex As Exception
            sResult = "Error " & ex.Message
        End Try
        If Not String.IsNullOrEmpty(sResult) AndAlso Not sResult.StartsWith("Error") Then
            SuccessfulConnection.Add(sConnectionID & "|" & ValueOf(dr, "PhoneNumber", "").ToString)
            mlstSuccessfulConnPlusVendorTransactionID.Add(sConnectionID & "|" & sResult)
            lstProgress.Items.Add(mCommon.TranslateText("Connected", "") & " " & sConnectionID)
        Else
            HasErrorInActivation = True
            lstProgress.Items.Add(mCommon.TranslateText("Not connected", "") & " " & sConnectionID & If(String.IsNullOrEmpty(sResult), "", ": " & sResult))
        End If
        pbProgress.Value = Math.Min(pbProgress.Maximum, pbProgress.Value + 1)
    End Sub

    Private Shared Function ValueOf(ByVal dr As DataRow, ByVal sColumn As String, ByVal oDefault As Object) As Object
        If Not dr.Table.Columns.Contains(sColumn) OrElse IsDBNull(dr(sColumn)) Then Return oDefault
        Return dr(sColumn)
    End Function

End Class
