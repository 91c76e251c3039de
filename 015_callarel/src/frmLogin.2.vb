' Sets up the login form: the constructor builds the controls, starts a background worker, turns
' on double-buffered user painting, then loads the dealer code and server path from saved settings
' into both the text boxes and the shared session before calling HoldTillOWSInitialized. Dispose
' frees the components container before the base form's cleanup.
Imports calritro.cardtransaction
Imports Salestar.Reports.SimmDetailReport
Imports callarel.SimmDisputeDetails
Imports System.Resources
Imports System.Windows.Forms
Imports Calritro.View.Common.wsUtilityAPI
Partial Public Class frmLogin
    Inherits frmBase

    Private mstrDealerCode As String = "D1"
    Private bFormLoad As Boolean = True
    Public IsLanguageChanged As Boolean = False
    Private mMaxInvalidTerms As Integer = 0
    Private mInvalidTerms As Integer = 0
    Private dsEmployee As New System.Data.DataSet
    Private mPreviousUser As String = ""
    Private dsSettings As New System.Data.DataSet
    Private mRecieversGroupID As Integer = 0
    Private dsRecievers As New System.Data.DataSet
    Private mnewpassword As String = ""
    Private isOWSInitializedLogin As Boolean = False

    Public Sub New()
        MyBase.New()
        Try
            InitializeComponent()
            CallBackgroundWorker()
            Me.SetStyle(ControlStyles.DoubleBuffer, True)
            Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
            Me.SetStyle(ControlStyles.ResizeRedraw, True)
            Me.SetStyle(ControlStyles.UserPaint, True)
            Me.UpdateStyles()
            lblVersion.Text = mCommon.sVersionText
            ChooseBrandLogo()
            ' With an empty default, no dealer code shows until one is saved, and the "D1" start
            ' value is always replaced.
            mstrDealerCode = GetSetting("salestar", "Retail", "DealerCode", "")
            ' Falls back to the localhost service URL when no path is saved.
            Calritro.View.Common.cSession.ServerPath = GetSetting("salestar", "Retail", "ServerPath", "http://localhost/salestarservices/wsMain.asmx")
            txtServerURL.Text = Calritro.View.Common.cSession.ServerPath
            txtDealerCode.Text = mstrDealerCode
            Calritro.View.Common.cSession.DealerCode = mstrDealerCode
            pnlInfo.Visible = True
            Me.Text = "salestar connect - " & Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmLogin_Text"), "")
            txtUserName.Focus()
            HoldTillOWSInitialized()
        Catch ex As ApplicationException
            MessageBox.Show(ex.Message)
        End Try
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base cleanup runs whether disposing is true or false.
        MyBase.Dispose(disposing)
    End Sub
End Class
