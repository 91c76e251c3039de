Option Compare Text
Imports System.Windows.Forms
Imports Calritro.View.Common
Public NotInheritable Class frmSplashScreen
    Private Sub frmSplashScreen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub
    Public Sub New()
        MyBase.New()

        Try
            ' This call is required by the Windows Form Designer.
            InitializeComponent()

            ' Loads the culture code saved from the last login through VB's GetSetting, defaulting
            ' to empty; it is set before the TranslateText calls below.
            cSession.LogedInCultureCode = GetSetting("salestar", "Retail", "LastLoginCultureCode", "")
            lblLoading.Text = TranslateText(lblLoading.Text, "")

            mCommon.sVersionText = String.Format(TranslateText("Version", "") & " {0}.{1:0}.{2}.{3}", My.Application.Info.Version.Major, My.Application.Info.Version.Minor, My.Application.Info.Version.Build, My.Application.Info.Version.Revision)
            mCommon.sCopyRightText = TranslateText("Copyright", "") & " © 2007-2016" & vbLf & TranslateText("All rights reserved.", "")
            lblProductDescription.Text = TranslateText(lblProductDescription.Text, "")
            lblVersion.Text = mCommon.sVersionText
            lblCopyRightText.Text = mCommon.sCopyRightText

            cSession.isXP = IsXP()

        Catch ex As Exception
            ' Setup errors are shown as the outer message and then any inner one, and construction
            ' continues, so the form can still appear partly set up.
            MessageBox.Show(ex.Message)
            If ex.InnerException IsNot Nothing Then
                MessageBox.Show(ex.InnerException.Message)
            End If
        End Try
    End Sub
    Private Function IsXP() As Boolean
        Try
            Dim osInfo As OperatingSystem
            osInfo = Environment.OSVersion
            ' Only Win32NT version 5 with a nonzero minor gives True, for example 5.1 or 5.2; 5.0
            ' and every other platform give False, as does any exception.
            Select Case osInfo.Platform
                Case PlatformID.Win32NT
                    Select Case osInfo.Version.Major
                        Case 5
                            If osInfo.Version.Minor <> 0 Then
                                Return True
                            End If
                    End Select
            End Select

            Return False
        Catch ex As Exception

        End Try
    End Function

End Class
