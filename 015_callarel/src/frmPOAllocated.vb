' Dialog that shows the purchase order references passed to its constructor, translates its title
' on load, and closes when the select button is clicked, showing any error in a critical message
' box.
Imports Calritro.View.Common

Public Class frmPOAllocated
    ''' <summary>
    ''' The caller passes the references as one ready-made string, and the label shows it unchanged.
    ''' </summary>
    Public Sub New(ByVal strPOReferences As String)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.lblPOs.Text = strPOReferences
    End Sub

    Private Sub frmPOAllocated_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set language
            Me.Text = TranslateText("purchase orders", "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
