' Shows a waiting screen while it runs a product synchronization as an asynchronous web service
' call, then reports the outcome. The Load handler calls ProductSynchronizing, which starts the
' call with UpdateDone as its callback and turns on Timer1. The callback and the catch blocks
' write iSynchronizingID and sMsg, and Timer1_Tick reads them. A value of -1 shows the error, 0
' keeps waiting, and any other value fetches the result list, passes it to the owning
' frmSynchronize and closes the form.
Option Compare Text
Imports System.Web.Services.Protocols
Imports Calritro.View.Common

Public Class frmProductSynchcnizeWaiting

    Private mFinacialDetailFrom As Date
    Private mbLatestFinancialDetails As Boolean
    Private mIsSynchronizeWithRRP As Boolean
    Private msIPAddress As String
    Private REPOSITORYKEY As String

    Private mSelectProductDs As DataSet
    Private mdsProductType As DataSet
    Private mdsProductSynchronizingResult As DataSet
    ''' <summary>
    ''' Shared between the callback and the timer. It stays 0 until the call ends or fails, and
    ''' failures set it to -1.
    ''' </summary>
    Private iSynchronizingID As Integer
    Private sMsg As String

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    Public Sub New(ByVal FinacialDetailFrom As Date, ByVal bLatestFinancialDetails As Boolean, ByVal IsSynchronizeWithRRP As Boolean, ByVal sIPAddress As String, _
                     ByVal SelectProductDs As DataSet, ByVal dsProductType As DataSet)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        mFinacialDetailFrom = FinacialDetailFrom
        mbLatestFinancialDetails = bLatestFinancialDetails
        mIsSynchronizeWithRRP = IsSynchronizeWithRRP
        msIPAddress = sIPAddress
        mSelectProductDs = SelectProductDs
        mdsProductType = dsProductType

    End Sub

    ''' <summary>
    ''' Each write-only property is an alternative to the constructor arguments and must be set
    ''' before the form loads, because Load starts the call with these fields.
    ''' </summary>
    Public WriteOnly Property FinacialDetailFrom() As Date
        Set(ByVal Value As Date)
            mFinacialDetailFrom = Value
        End Set
    End Property

    Public WriteOnly Property bLatestFinancialDetails() As Boolean
        Set(ByVal Value As Boolean)
            mbLatestFinancialDetails = Value

        End Set
    End Property

    Public WriteOnly Property IsSynchronizeWithRRP() As Boolean
        Set(ByVal Value As Boolean)
            mIsSynchronizeWithRRP = Value
        End Set
    End Property

    Public WriteOnly Property IPAddress() As String
        Set(ByVal Value As String)
            msIPAddress = Value
        End Set
    End Property
    Public WriteOnly Property SelectProductDs() As DataSet
        Set(ByVal Value As DataSet)
            mSelectProductDs = Value
        End Set
    End Property
    Public WriteOnly Property dsProductType() As DataSet
        Set(ByVal Value As DataSet)
            mdsProductType = Value
        End Set
    End Property

    Private Sub ProductSynchronizing()
        Try
            Dim oWS As New wsS.wsSynchronize
            oWS.Timeout = Common.oWS.Timeout
            ' Uppercasing first lets "WSMAIN" match in any casing, so a path such as
            ' "SERVER/wsMain.asmx" becomes "SERVER/wsSynchronize.ASMX".
            oWS.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsSynchronize")
            Dim latestdtl As Boolean = mbLatestFinancialDetails
            Dim finacialfrom As Date = mFinacialDetailFrom
            REPOSITORYKEY = My.Settings.Repository
            Dim dd As New AsyncCallback(AddressOf UpdateDone)
            ' Polling starts before the call is made, so the form reacts as soon as UpdateDone or
            ' the catch block sets the ID.
            Timer1.Enabled = True
            progbar.Show()
            oWS.BeginProductSynchronizing(mSelectProductDs, mdsProductType, cSession.LogedInEmployeeID, msIPAddress, _
                        finacialfrom, latestdtl, REPOSITORYKEY, cSession.DealerCode, iSynchronizingID, mIsSynchronizeWithRRP, dd, oWS)

        Catch ex As Exception
            iSynchronizingID = -1
            sMsg = ex.Message.ToString
            ' The timer shows the message, also when the call failed before it was started.
            Timer1.Enabled = True
        End Try

    End Sub
    ''' <summary>
    ''' Runs when the asynchronous call finishes. EndProductSynchronizing receives iSynchronizingID
    ''' as the place for the ID returned by the service, and any exception is recorded as -1 with
    ''' its message for the timer to show.
    ''' </summary>
    Private Sub UpdateDone(ByVal ifResult As IAsyncResult)
        Try
            Dim oWS As New wsS.wsSynchronize
            oWS.Timeout = Common.oWS.Timeout
            oWS.EndProductSynchronizing(ifResult, iSynchronizingID)

        Catch ex As Exception
            iSynchronizingID = -1
            sMsg = ex.Message.ToString
        End Try
    End Sub
    ''' <summary>
    ''' Fetches the synchronized product list for the finished ID and this dealer. On failure the
    ''' dataset keeps its earlier value, which starts as Nothing.
    ''' </summary>
    Private Sub LoadProductDetails()
        Try
            mdsProductSynchronizingResult = Common.oWS.ProductListForSyncronisingID(iSynchronizingID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try

    End Sub
    Private Sub frmProductSynchcnizeWaiting_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ProductSynchronizing()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub Timer1_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        Try
            If iSynchronizingID = -1 Then 'error message
                ' The concatenation and Trim apply only to the empty literal, so this checks
                ' whether sMsg is non-empty. An error with no message leaves the timer ticking
                ' with nothing shown.
                If sMsg & "".ToString.Trim <> "" Then

                    lblMesseage.Text = " Some error occurred "
                    ' Stopping the timer before the modal message box keeps later ticks from
                    ' opening it again.
                    Timer1.Enabled = False
                    mCommon.MsgBox(sMsg, MsgBoxStyle.Critical, "salestar connect")
                    lblMesseage.ForeColor = Color.Red
                    lblMesseage.Left = 5
                    lblMesseage.Top = lblMesseage.Top - 10
                    PicMsg.Left = 50
                    PicMsg.Top = PicMsg.Top + 10
                    lblMesseage.Width = 357
                    PicMsg.Visible = True
                    PicMsg.Image = WinResourceFile.delete_Rounrd_24x24
                    btnCancel.Visible = True
                    Timer1.Enabled = False
                    progbar.Visible = False

                End If
            ElseIf iSynchronizingID = 0 Then

            Else
                ' The returned ID is treated as success, and the layout is switched to the success
                ' message.
                lblMesseage.Left = 57
                lblMesseage.Width = 357
                PicMsg.Left = 150
                PicMsg.Visible = True
                lblMesseage.Text = "Successfully products downloaded." + vbNewLine + "Please wait for finalize…… "
                LoadProductDetails()
                ' The owner must be a frmSynchronize. The ID and result dataset are handed to it
                ' before this form closes.
                CType(SalestarOwner, frmSynchronize).SynchronizingID = iSynchronizingID
                CType(SalestarOwner, frmSynchronize).ResualtData = mdsProductSynchronizingResult
                Timer1.Enabled = False
                Me.Close()
            End If

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The button is only made visible on the error path, so it closes the form after a failure.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

End Class
