Imports Calritro.View.Common

''' <summary>
''' Grid and columns come from the designer half of this partial class.
''' </summary>
Public Class frmConnectionWizard

    ''' <summary>
    ''' Runs on Load, so designer controls exist before the shared layout arranges them.
    ''' </summary>
    Private Sub frmConnectionWizard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        'Aligning the control of the form
        Common.AlignForm("1", Me)
    End Sub


End Class
