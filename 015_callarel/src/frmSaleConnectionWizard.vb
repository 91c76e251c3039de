Option Compare Text

''' <summary>
''' The standard contract wizard under its older name: the connection list (frmSaleConnections)
''' opens it to edit a connection for sale screens other than the retail one, and the deposit item
''' picker hands it the chosen item. It is frmSaleConectionWizardNEW, the wizard the retail screen
''' opens for the same job.
''' </summary>
Public Class frmSaleConnectionWizard
    Inherits frmSaleConectionWizardNEW

    Public Sub New()
        MyBase.New()
    End Sub

End Class
