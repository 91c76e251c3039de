''' <summary>
''' Serves as the base form for this module's screens. Its background image depends on IsTestSystem,
''' which is read only when the form loads, so the property must be set before the form is first
''' shown.
''' </summary>
Public Class FormBase
    Inherits Calritro.View.Common.frmBase
    Private _IsTestSystem As Boolean = False
#Region "Properties"
    Public Property IsTestSystem() As Boolean
        Get
            Return _IsTestSystem
        End Get
        Set(ByVal value As Boolean)
            _IsTestSystem = value
        End Set
    End Property
#End Region

    Private Sub FormBase_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If _IsTestSystem = True Then
            Me.BackgroundImage = My.Resources.test_sub_page_background
        Else
            Me.BackgroundImage = My.Resources.ss_inner_bg
        End If
    End Sub
End Class
