Option Compare Text

''' <summary>
''' The customer search the sale screens and connection wizards open under this name (frmRetailNew,
''' the EE, MVNO and NEW wizards, frmInheritedUpgradeEligibility): the simple customer search, with
''' the constructors those callers use.
''' </summary>
Public Class frmCustomerSearch
    Inherits frmCustomerSearchSimple

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal bForSale As Boolean, ByVal iCustomerTypeID As Integer)
        MyBase.New(bForSale, iCustomerTypeID)
    End Sub

End Class
