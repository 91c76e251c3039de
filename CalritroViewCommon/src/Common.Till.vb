Option Strict Off

''' <summary>
''' Members of Common that the till's reprint and invoice screens call.
''' </summary>
Partial Public Module Common

    ''' <summary>tblCustomizableReportSiteChannel.CustomizableReportTypeID: the site's own layouts
    ''' of the documents (6, the repair order token, as PrintCustomizableReportForRepairOrder
    ''' reads it).</summary>
    Public Enum CustomizableReportType
        Invoice = 1
        DespatchNote = 2
        RepairOrder = 6
    End Enum

    ''' <summary>The permission asked of frmUserRightsValidate.VerifyUserRight.</summary>
    Public Enum EnumAccessRights
        View = 1
        CanCreate = 2
        FullAccess = 3
    End Enum

    ''' <summary>What the server translates a document's texts for (DespatchPrintSelect).</summary>
    Public Enum Translation
        Screen = 1
        Report = 2
    End Enum

    ''' <summary>
    ''' The despatch note in the site's own layout: as PrintCustomizableReport, with the barcode
    ''' picture folder (sBarcodeOutPath) and the server's image folder, which the plain renderer
    ''' does not draw.
    ''' </summary>
    Public Sub PrintCustomizableReportForDespatchNote(ByVal dsReport As DataSet, ByVal iTemplateID As Integer, ByVal iReportTypeID As Integer, ByVal iChannelID As Integer, _
                                                      ByVal iNoOfCopies As Integer, ByVal bExportToFile As Boolean, ByRef sBarcodeOutPath As String, ByVal sCurrencySymbol As String, _
                                                      ByVal bHTMLGenerate As Boolean, ByRef sServerImageDirectory As String)
        Dim sFilePath As String = ""
        PrintCustomizableReport(dsReport, iTemplateID, iReportTypeID, iChannelID, iNoOfCopies, bExportToFile, sFilePath, sCurrencySymbol, bHTMLGenerate)
    End Sub

    ''' <summary>tblNetwork.NetworkID of the networks the retail screen picks a wizard for (5 T-Mobile,
    ''' 1 Vodafone, as the connection import and customer panel test them).</summary>
    Public Enum NETWORK
        T_MOBILE = 5
        VODAFONE = 1
    End Enum

    ''' <summary>The e-business process of the connections the generic connection wizard makes (13, as
    ''' frmRetailNew.16 selects them).</summary>
    Public Enum EBusinessProcess
        SIM = 13
    End Enum

    ''' <summary>Screens, as the function IDs their rights are checked under (INVENTED: needs the real
    ''' server's number).</summary>
    Public Enum Forms
        frmInventoryReceiving = 1180
    End Enum

    ''' <summary>DataColumn.AllowDBNull as the sale return screen sets it.</summary>
    Public Class AllowDBNull
        Public Const No As Boolean = False
    End Class

    ''' <summary>DataColumn.ReadOnly as the sale return screen sets it.</summary>
    Public Class AccessMode
        Public Const ReadWrite As Boolean = False
    End Class

End Module
