Option Compare Text

''' <summary>
''' The contract wizards' right to override the handset/tariff restrictions: 1166, the function ID
''' the NEW and EE wizards check for the same override (frmSaleConectionWizardNEW.3.vb, frmSaleConnectionWizardEE.35.vb).
''' </summary>
Partial Public Class UserRights
    Public Const frmSaleConnectionWizard_OverrideHandSetTariffRestriction As Integer = 1166
End Class
