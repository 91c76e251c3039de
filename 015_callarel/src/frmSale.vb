''' <summary>
''' The retail sale screen under its older name: callers open frmSale when the company uses the old
''' retail screen (mCommon.UseOldRetailScreen), else frmRetailNew, for the same job. It is frmRetailNew
''' with the constructors those callers use.
''' </summary>
Public Class frmSale
    Inherits frmRetailNew

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal bReturn As Boolean)
        MyBase.New(bReturn)
    End Sub

    Public Sub New(ByVal drSaleCustomer As DataRow, ByVal dtUpgElig As DataTable)
        MyBase.New(drSaleCustomer, dtUpgElig)
    End Sub

    Public Sub New(ByVal bShowConnectionWizard As Integer, ByVal isFromGrid As Boolean, ByVal iConnectionDefinitionID As Integer, ByVal dTariffCommission As Decimal, ByVal dTariffPrice As Decimal, ByVal dTariffCashBack As Decimal, ByVal dTariffNonStaffCommission As Decimal, ByVal iSelectedProductIDs() As Integer, ByVal dHandsetCommission As Decimal, ByVal dHandsetPrice As Decimal, ByVal iTrackableItemIDs() As Integer)
        MyBase.New(bShowConnectionWizard, isFromGrid, iConnectionDefinitionID, dTariffCommission, dTariffPrice, dTariffCashBack, dTariffNonStaffCommission, iSelectedProductIDs, dHandsetCommission, dHandsetPrice, iTrackableItemIDs)
    End Sub
End Class
