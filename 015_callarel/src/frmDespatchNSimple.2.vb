' Supplies shared, resource-loaded message texts for the despatch-item form, forwards the despatch
' total and tax to whichever owning despatch form opened it, and builds the form's working state
' in the constructor. The constructor keeps references to the caller's datasets and resolves named
' tables from them and from the session cache. It also reads a system setting into a shared flag.
' Because the shared fields are rewritten by each construction, every open instance sees the
' values from the most recent one. Option Compare Text makes the owner-name checks below
' case-insensitive.
Option Compare Text

Imports Microsoft.Office.Interop
Imports System.Data.SqlClient
Imports Calritro.View.Common

Partial Public Class frmDespatchNSimple
    Inherits callarel.frmBase

    ''' <summary>
    ''' These shared texts are loaded once, when the class is first used, so they reflect the
    ''' resource set active at that moment.
    ''' </summary>
    Public Shared strManyItemsQuestion As String = mCommon.GetResourceString("frmDespatchNSimple_ManyItemsQuestion_Msg")
    Public Shared strManyItems As String = mCommon.GetResourceString("frmDespatchNSimple_ManyItems_Msg")
    Public Shared strNoItems As String = mCommon.GetResourceString("frmDespatchNSimple_NoItems_Msg")
    Public Shared strAlreadyAdded As String = mCommon.GetResourceString("frmDespatchNSimple_AlreadyAdded_Msg")
    Public Shared strDespatchFullForItem As String = mCommon.GetResourceString("frmDespatchNSimple_FullForItem_Msg")
    Public Shared strDespatchQtyExceeded As String = mCommon.GetResourceString("frmDespatchNSimple_QtyExceeded_Msg")
    Public Shared strProductNotInDespatch As String = mCommon.GetResourceString("frmDespatchNSimple_NotInDespatch_Msg")
    Public Shared strInventoryNotAdequate As String = mCommon.GetResourceString("frmDespatchNSimple_InventoryNotAdequate_Msg")
    Public Shared strIntangibleConnectedAccess As String = mCommon.GetResourceString("frmDespatchNSimple_IntangibleConnectedAccess_Msg")
    Public Shared strSupplierRestriction As String = mCommon.GetResourceString("frmDespatchNSimple_SupplierRestriction_Msg")
    ''' <summary>
    ''' Shared and public; each constructor call resets it from system setting 44.
    ''' </summary>
    Public Shared mbExpandBinBulk As Boolean = False
    ''' <summary>
    ''' Reads and writes go straight to the owning form, so this form keeps no copy of the total.
    ''' The owner is matched by its Name string before the cast.
    ''' </summary>
    Public Property DespatchTotal() As Decimal
        Get
            ' If the owner has neither name, the getter ends without a Return and yields the
            ' Decimal default, zero.
            If CalritroOwner.Name = "frmDespatchN" Then Return CType(CalritroOwner, frmDespatchN).DespatchTotal
            If CalritroOwner.Name = "frmDespatchNAdvance" Then Return CType(CalritroOwner, frmDespatchNAdvance).DespatchTotal
        End Get
        Set(ByVal value As Decimal)
            ' Exit Property stops after the first match; with any other owner the assigned value
            ' is not stored anywhere.
            If CalritroOwner.Name = "frmDespatchN" Then CType(CalritroOwner, frmDespatchN).DespatchTotal = value : Exit Property
            If CalritroOwner.Name = "frmDespatchNAdvance" Then CType(CalritroOwner, frmDespatchNAdvance).DespatchTotal = value : Exit Property
        End Set
    End Property
    ''' <summary>
    ''' Same forwarding as DespatchTotal, applied to the tax figure.
    ''' </summary>
    Public Property DespatchTax() As Decimal
        Get
            If CalritroOwner.Name = "frmDespatchN" Then Return CType(CalritroOwner, frmDespatchN).DespatchTax
            If CalritroOwner.Name = "frmDespatchNAdvance" Then Return CType(CalritroOwner, frmDespatchNAdvance).DespatchTax
        End Get
        Set(ByVal value As Decimal)
            If CalritroOwner.Name = "frmDespatchN" Then CType(CalritroOwner, frmDespatchN).DespatchTax = value : Exit Property
            If CalritroOwner.Name = "frmDespatchNAdvance" Then CType(CalritroOwner, frmDespatchNAdvance).DespatchTax = value : Exit Property
        End Set
    End Property
    Private Shared bExitSelectAll As Boolean = False
    Private Shared bVerifiedSharedUserRights As Boolean = False
    ''' <summary>
    ''' Shared, so the value passed to the most recent constructor applies to all instances.
    ''' </summary>
    Private Shared bConnectAfterDispatch As Boolean = True

    ''' <summary>
    ''' The datasets are stored as references, so rows added or changed through the tables below are
    ''' visible to the caller.
    ''' </summary>
    Public Sub New(ByRef dsDespatch As DataSet, ByRef dsSaleLocal As DataSet, ByRef dsInventory As DataSet, ByRef dsNewInventory As DataSet, ByRef dsTrackableItemDespatch As DataSet, ByVal DespatchID As Integer, ByVal SaleID As Integer, ByVal StockSiteID As Integer, ByVal ProductID As Integer, ByVal TrackableOption As Integer, ByVal DespatchDetailID As Integer, Optional ByVal dtSaleOrderItemCopy As DataTable = Nothing, Optional ByVal ConnectAfterDispatch As Boolean = True)
        ' These per-instance flags and values are reset before the designer controls are created.
        bVerifiedUserRights = False
        bCheckForConnectAfterDispatch = False
        IsBinLoaded = False
        sBatchNumber = ""
        bPopulateNotrequired = False
        InitializeComponent()
        mdsDespatch = dsDespatch
        mdsSaleLocal = dsSaleLocal
        mdsInventory = dsInventory
        mdsNewInventory = dsNewInventory
        mdsTrackableItemDespatch = dsTrackableItemDespatch
        iDespatchID = DespatchID
        iSaleID = SaleID
        iStockSiteID = StockSiteID
        iProductID = ProductID
        iTrackableOption = TrackableOption
        iDespatchDetailID = DespatchDetailID
        ' Tables are looked up by name; a name absent from its dataset leaves the field Nothing.
        dtDespatch = mdsDespatch.Tables("tblDespatch")
        dtDespatchDetail = mdsDespatch.Tables("tblDespatchDetail")
        dtSaleOrder = mdsSaleLocal.Tables("tblSaleOrder")
        dtSaleOrderDetail = mdsSaleLocal.Tables("tblSaleOrderDetail")
        dtSaleOrderItem = mdsSaleLocal.Tables("tblSaleOrderItem")
        dtConnection = mdsSaleLocal.Tables("tblConnection")
        dtConnectionComponent = mdsSaleLocal.Tables("tblConnectionComponent")
        dtInventoryAudit = mdsSaleLocal.Tables("tblInventoryAudit")
        dtInventoryAuditDetail = mdsSaleLocal.Tables("tblInventoryAuditDetail")
        ' These tables come from the session cache rather than the passed datasets, so they are
        ' shared with other forms using the same session.
        dtProduct = cSession.dsCache.Tables("tblProduct")
        dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
        dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
        dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
        dtProductClass = cSession.dsCache.Tables("tblProductClass")
        dtInventoryNew = mdsNewInventory.Tables("tblInventory")
        dtInventory = mdsInventory.Tables("tblInventory")
        dtInventoryContainer = mdsInventory.Tables("tblInventoryContainer")
        dtInventoryContainerNew = mdsNewInventory.Tables("tblInventoryContainer")
        dtTrackableItemDespatch = mdsTrackableItemDespatch.Tables("tblTrackableItem")
        bConnectAfterDispatch = ConnectAfterDispatch
        ' Only the first sale order row supplies ChannelID; a missing or empty table leaves
        ' iSaleChannelID unchanged.
        If Not dtSaleOrder Is Nothing AndAlso dtSaleOrder.Rows.Count > 0 Then
            iSaleChannelID = dtSaleOrder.Rows(0)("ChannelID")
        End If
        ' Optional; stays Nothing when the caller omits it.
        mdtSaleOrderItemCopy = dtSaleOrderItemCopy



        ' A missing settings table or no row with ID 44 sets the flag False. Otherwise the Select
        ' is re-run for the read below rather than reused.
        If Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
            ' IIf evaluates both branches before choosing. DBNull maps to False; any other stored
            ' value is converted to Boolean.
            mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value"))
        Else
            mbExpandBinBulk = False
        End If


    End Sub

End Class
