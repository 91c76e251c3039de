' Enables the login form's download button only when the chosen language's resource DLL is missing
' locally or its file version differs from what the web service reports. Closing the form exits
' the application.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmLogin
    Inherits frmBase

    Private Sub cmbLanguage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLanguage.SelectedIndexChanged
        If cmbLanguage.SelectedValue IsNot Nothing AndAlso cmbLanguage.SelectedValue > 0 Then

            ' The flag is only ever set True here, never cleared, so switching back to the
            ' logged-in language keeps it True.
            If Not cSession.LogedInLanguageID = cmbLanguage.SelectedValue Then
                IsLanguageChanged = True
            End If

            Dim IsDownload As Boolean
            IsDownload = False
            ' Any service or file error is swallowed, which leaves IsDownload False and the button
            ' disabled.
            Try
                Dim ds As DataSet = Common.oWS.LanguageListWithoutFile(cmbLanguage.SelectedValue, 2, mstrDealerCode)
                If ds IsNot Nothing AndAlso ds.Tables.Count > 0 AndAlso ds.Tables(0).Rows.Count > 0 Then
                    Dim CultureCode As String
                    CultureCode = ds.Tables(0).Rows(0)("CultureCode").ToString()
                    Dim ResourceFileVersion As String
                    ResourceFileVersion = ds.Tables(0).Rows(0)("ResourceFileVersion").ToString()
                    Dim LocalDllPath As String
                    LocalDllPath = System.IO.Path.Combine(System.IO.Path.Combine(Application.StartupPath, CultureCode), "Salestar.View.Resources.resources.dll")

                    If System.IO.File.Exists(LocalDllPath) = False OrElse System.Diagnostics.FileVersionInfo.GetVersionInfo(LocalDllPath).FileVersion <> ResourceFileVersion Then
                        IsDownload = True
                    End If
                End If

            Catch es As Exception

            End Try
            btnDownload.Enabled = IsDownload
        Else
            btnDownload.Enabled = False

        End If

    End Sub

    Private Sub frmLogin_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles MyBase.FormClosed
        ' Closing the login form ends the whole application.
        Application.Exit()
    End Sub
End Class
