Partial Public Class ucCustomerPanel

    ''' <summary>
    ''' A number ported in with the customer's other service asks for no credit details: the
    ''' mandatory markers of the residential, marital and employment fields are hidden again after
    ''' DispayMandetoryLabels has shown them.
    ''' </summary>
    Public Sub HideSpecificMandoryFields()
        lblResidentialStatus.Visible = False
        lblMarialStatus.Visible = False
        lblEMPType.Visible = False
        lblEMPStatus.Visible = False
    End Sub

End Class
