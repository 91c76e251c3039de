Option Compare Text

Imports Calritro.View.Common
Imports System.ComponentModel

''' <summary>
''' frmLogin's members that its other pieces call and that no piece held: the service start-up
''' worker, the advanced (server) panel, the saved sign-in profiles and the language download.
''' </summary>
Partial Public Class frmLogin
    Inherits callarel.frmBase

    ''' <summary>
    ''' Starts creating the wsMain proxy (mCommon.InitializeOWS) away from the UI thread.
    ''' </summary>
    Private Sub CallBackgroundWorker()
        If bgwInitializeOWS.IsBusy Then Exit Sub
        isOWSInitializedLogin = False
        mbOWSInitializeDone = False
        ' The saved server path, read on the form's thread: the constructor reads it only after
        ' starting the worker, and btnSetServiceAddress saves it before. Read on the worker while
        ' the constructor reads the same key, Mono's registry may hand one of the two the default.
        cSession.ServerPath = GetSetting("salestar", "Retail", "ServerPath", "http://localhost/salestarservices/wsMain.asmx")
        bgwInitializeOWS.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Set by the worker when it has finished, whether or not the server answered.
    ''' </summary>
    Private mbOWSInitializeDone As Boolean

    Private Sub bgwInitializeOWS_DoWork(ByVal sender As Object, ByVal e As DoWorkEventArgs) Handles bgwInitializeOWS.DoWork
        Try
            InitializeOWS()
            isOWSInitializedLogin = True
        Finally
            mbOWSInitializeDone = True
        End Try
    End Sub

    Private Sub bgwInitializeOWS_RunWorkerCompleted(ByVal sender As Object, ByVal e As RunWorkerCompletedEventArgs) Handles bgwInitializeOWS.RunWorkerCompleted
        If e.Error IsNot Nothing OrElse e.Cancelled Then isOWSInitializedLogin = False
    End Sub

    ''' <summary>
    ''' Waits, keeping the form painted, until the service start-up worker has finished; then
    ''' isOWSInitializedLogin tells whether the server answered.
    ''' </summary>
    Private Sub HoldTillOWSInitialized()
        While Not mbOWSInitializeDone
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Shows the logo of the brand saved at the last sign-in (mCommon.LoadGlobalInformation).
    ''' </summary>
    Private Sub ChooseBrandLogo()
        Dim sBrand As String = My.Settings.BrandName & ""
        pbBrandClickGo.Visible = sBrand Like "*click*go*"
        pbBrandEnterprise.Visible = sBrand Like "*enterprise*"
        pbBrandEvolution.Visible = sBrand Like "*evolution*"
        pbBrandNone.Visible = Not (pbBrandClickGo.Visible OrElse pbBrandEnterprise.Visible OrElse pbBrandEvolution.Visible)
    End Sub

    ''' <summary>
    ''' Shows or hides the advanced panel (server address, dealer code, site, language). Called
    ''' from code (sender Nothing) when the server cannot be reached, it always shows it.
    ''' </summary>
    Private Sub btnMore_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMore.Click
        Dim bShow As Boolean = sender Is Nothing OrElse Not pnlAdvanced.Visible
        pnlAdvanced.Visible = bShow
        pnlAdvanced.Enabled = bShow
    End Sub

    ''' <summary>
    ''' Closing the sign-in form ends the program (frmLogin_FormClosed).
    ''' </summary>
    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Takes the server address and dealer code from the advanced panel, keeps them, and lists
    ''' the server's active sites (moWS_SiteListCompleted fills the site list).
    ''' </summary>
    Private Sub btnSetServiceAddress_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSetServiceAddress.Click
        Try
            mstrDealerCode = txtDealerCode.Text.Trim()
            cSession.DealerCode = mstrDealerCode
            cSession.ServerPath = txtServerURL.Text.Trim()
            SaveSetting("salestar", "Retail", "DealerCode", mstrDealerCode)
            SaveSetting("salestar", "Retail", "ServerPath", cSession.ServerPath)
            Common.oWS = Nothing
            CallBackgroundWorker()

            btnSetServiceAddress.Enabled = False
            Me.Cursor = Cursors.WaitCursor
            moWS = New Calritro.View.Common.ws.wsMain
            moWS.Url = cSession.ServerPath
            moWS.ActiveSiteListAsync(0, mstrDealerCode)
        Catch ex As Exception
            btnSetServiceAddress.Enabled = True
            Me.Cursor = Cursors.Default
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' The registry section that holds a saved sign-in profile (read by frmLogin_Load).
    ''' </summary>
    Private Function ProfileSection(ByVal sProfileName As String) As String
        Return "SalestarLogin\" & sProfileName
    End Function

    ''' <summary>
    ''' Keeps the server address and dealer code under the profile name typed on the form.
    ''' </summary>
    Private Sub SaveProfile()
        Dim sProfileName As String = txtProfileName.Text.Trim()
        SaveSetting("salestar", "Retail", "ProfileName", sProfileName)
        If sProfileName = "" Then Exit Sub
        SaveSetting("salestar", ProfileSection(sProfileName), "ServerPath", cSession.ServerPath)
        SaveSetting("salestar", ProfileSection(sProfileName), "DealerCode", cSession.DealerCode)
    End Sub

    Private Sub cboProfile_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProfile.SelectedIndexChanged, cboProfile.Click
        If cboProfile.Text = "" Then Exit Sub
        txtProfileName.Text = cboProfile.Text
        txtServerURL.Text = GetSetting("salestar", ProfileSection(cboProfile.Text), "ServerPath", txtServerURL.Text)
        txtDealerCode.Text = GetSetting("salestar", ProfileSection(cboProfile.Text), "DealerCode", txtDealerCode.Text)
    End Sub

    Private Sub btnDeleteProfile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDeleteProfile.Click
        If cboProfile.Text = "" Then Exit Sub
        Try
            DeleteSetting("salestar", ProfileSection(cboProfile.Text))
        Catch ex As ArgumentException
        End Try
        cboProfile.Items.Remove(cboProfile.Text)
        cboProfile.Text = ""
        txtProfileName.Text = ""
    End Sub

    Private Sub btnProxySettings_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnProxySettings.Click
        Using frm As New frmProxySetting
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub pbRetailInactive_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles pbRetailInactive.Click
        pbRetail.Visible = True
        pbRetailInactive.Visible = False
    End Sub

    ''' <summary>
    ''' Downloads the selected language's file into StartupPath\CultureCode, where
    ''' cmbLanguage_SelectedIndexChanged and TranslateText look for it.
    ''' </summary>
    Private Sub btnDownload_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDownload.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            Dim ds As DataSet = Common.oWS.LanguageList(cmbLanguage.SelectedValue, 2, mstrDealerCode)
            If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(ds.Tables(0).Rows(0)("ResourceFile")) Then
                Dim sFolder As String = System.IO.Path.Combine(Application.StartupPath, ds.Tables(0).Rows(0)("CultureCode").ToString())
                System.IO.Directory.CreateDirectory(sFolder)
                System.IO.File.WriteAllBytes(System.IO.Path.Combine(sFolder, Calritro.View.Common.mCommon.LanguageFileName), CType(ds.Tables(0).Rows(0)("ResourceFile"), Byte()))
                btnDownload.Enabled = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Takes this machine's workstation (dsWorkstation) into the session and the status bar.
    ''' </summary>
    Private Sub FillWorkstation()
        cSession.bWorkstationRegistered = dsWorkstation IsNot Nothing AndAlso dsWorkstation.Tables.Count > 0 AndAlso dsWorkstation.Tables(0).Rows.Count > 0
        mbWorkstationRegistered = cSession.bWorkstationRegistered
        If Not mbWorkstationRegistered Then Exit Sub
        Dim drWorkstation As DataRow = dsWorkstation.Tables(0).Rows(0)
        cSession.LogedInWorkstationID = CInt(drWorkstation("WorkstationID"))
        cSession.LogedInWorkstationReference = drWorkstation("Reference").ToString()
        cSession.bWorkstationActive = Not IsDBNull(drWorkstation("IsActive")) AndAlso CBool(drWorkstation("IsActive"))
        sbMain.Panels(1).Text = cSession.LogedInWorkstationReference
    End Sub

End Class
