' Applies the same test-versus-live background choice as frmBase, on top of the common frmBaseNew
' form. Failures reading tblCompany or bTestSystem are swallowed, so the designer's image stays.
' When the form loads, its caption is also copied into the title label. The background is fixed at
' construction, but the title is taken at Load, so it reflects any Text a caller set before
' showing the form.
Option Compare Text

Public Class frmBaseNew

    Inherits Calritro.View.Common.frmBaseNew

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Try
            Dim c As DataSet = Calritro.View.Common.cSession.CompanyData
            If c.Tables("tblCompany").Rows(0)("bTestSystem") = True Then
                Me.BackgroundImage = WinResourceFile.test_sub_page_background
            Else
                Me.BackgroundImage = WinResourceFile.ss_inner_bg
            End If
        Catch
        End Try
    End Sub

    Public Sub New(ByVal isBuffered As Boolean)
        MyBase.New(isBuffered)
        Me.InitializeComponent()
        Try
            Dim c As DataSet = Calritro.View.Common.cSession.CompanyData
            If c.Tables("tblCompany").Rows(0)("bTestSystem") = True Then
                Me.BackgroundImage = WinResourceFile.test_sub_page_background
            Else
                Me.BackgroundImage = WinResourceFile.ss_inner_bg
            End If
        Catch
        End Try
    End Sub

    ' handler for lost focus
    Private Sub frmBase_Deactivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Deactivate

    End Sub

    ' handler for gain focus
    Private Sub frmBase_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

    End Sub


    Private Sub frmBase_Load1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' By Load, Text holds the designer value or any value the caller set after construction.
        Me.lblTitle.Text = Me.Text
    End Sub

End Class
