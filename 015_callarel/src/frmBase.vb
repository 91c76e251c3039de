' Chooses the form's background image when it is built, using the session's company data. If the
' first row of tblCompany has bTestSystem set to True, the test-system background is used;
' otherwise the regular inner background is used. Both constructors run the base constructor and
' InitializeComponent first, so this choice replaces whatever the designer assigned. Any failure
' while reading the company data is swallowed, and the designer's image stays.
Option Compare Text

Public Class frmBase

    Inherits Calritro.View.Common.frmBase

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        Try
            Dim c As DataSet = Calritro.View.Common.cSession.CompanyData
            ' Only row 0 is read. A missing table, an empty table, or a value that cannot be
            ' compared with True throws, and the empty Catch handles it.
            If c.Tables("tblCompany").Rows(0)("bTestSystem") = True Then
                Me.BackgroundImage = WinResourceFile.test_sub_page_background
            Else
                Me.BackgroundImage = WinResourceFile.ss_inner_bg
            End If
        Catch
        End Try
    End Sub

    Public Sub New(ByVal isBuffered As Boolean)
        ' Passes isBuffered through to the base form; the rest is the same as the parameterless
        ' constructor.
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

    End Sub

End Class
