' Shared helpers that load a workstation's printer names through oWS into module-level printer
' variables, save and restore the contents of search filter panels in the per-user VB settings
' store, read a session system setting and a site VAT number, and size and place the logo objects
' of an invoice logo subreport in a Crystal Reports document. The three search methods use one
' settings application name and the value names Serach and AdvanceSerach, so SaveSearchDetails
' writes exactly what GetSearchDetails parses and ClearSearchDetails blanks. Option Compare Text
' makes the = comparisons and InStr calls in this module case-insensitive.
Option Compare Text
Option Strict Off
Option Explicit On

Imports System.Reflection
Imports System.Drawing.Imaging
Imports System.Data.SqlClient

Imports com.salestar.uk.hardware
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession

Partial Public Module mCommon
#Region "Member Variables"
#End Region

    ''' <summary>
    ''' Fills the module-level printer variables from the first row of the first table returned for
    ''' this workstation and dealer, and hands the report printer back through CurrentPrinter. Any
    ''' exception is swallowed, including the one from Rows(0) when the table is empty; in that case
    ''' no printer variable is changed.
    ''' </summary>
    Public Function ReloadPrinter(ByVal WorkstationID As Int32, ByVal DealerCode As String, ByRef CurrentPrinter As String)
        Try
            Dim dsPrinter As DataSet = oWS.WorkstationListByID(WorkstationID, DealerCode)
            If Not dsPrinter Is Nothing Then
                If dsPrinter.Tables.Count > 0 Then
                    Dim _iReview As DataRow = dsPrinter.Tables(0).Rows(0)

                    ReceiptPrinter = _iReview("ReceiptPrinter")
                    ReportPrinter = _iReview("ReportPrinter")

                    ' Appending "" turns a DBNull or Nothing column into an empty string, so a
                    ' missing pick-list or box-label printer falls back to the report printer.
                    PickListPrinter = IIf(_iReview("PickListPrinter") & "" = "", _iReview("ReportPrinter"), _iReview("PickListPrinter"))
                    BoxLabelPrinter = IIf(_iReview("BoxLabelPrinter") & "" = "", _iReview("ReportPrinter"), _iReview("BoxLabelPrinter"))
                    CurrentPrinter = ReportPrinter
                End If
            End If
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' Only the report and receipt printers are checked; any other Printers value leaves the result
    ''' False.
    ''' </summary>
    Public Function IsPrinter(ByVal Printer As Printers) As Boolean
        Try
            IsPrinter = False
            If Printer = Printers.ReportPrinter Then
                ' If the printer variable was never set, Trim throws and the Catch below returns
                ' False.
                If Not ReportPrinter.Trim = "" Then IsPrinter = True
            End If
            If Printer = Printers.ReceiptPrinter Then
                If Not ReceiptPrinter.Trim = "" Then IsPrinter = True
            End If
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Serialises the enabled direct child controls of each panel as name†value pairs joined by ƒ.
    ''' For example, a TextBox txtName holding Smith and an unchecked DateTimePicker dtpFrom give
    ''' "txtName†SmithƒdtpFrom†Null" once the trailing separator is cut.
    ''' </summary>
    Friend Sub SaveSearchDetails(ByVal Key As String, ByVal FilterPanel As System.Windows.Forms.Panel, Optional ByVal AddvancePanel As System.Windows.Forms.Panel = Nothing)
        Try
            Dim ValueData As String = ""
            Dim AdvanceValueData As String = ""
            Dim strAppname As String = "ProgramusSearchDetails"
            For Each ctrl As System.Windows.Forms.Control In FilterPanel.Controls
                If ctrl.Enabled Then
                    If TypeOf (ctrl) Is System.Windows.Forms.TextBox Then
                        ' Empty text boxes are left out, so on restore they keep whatever text
                        ' they already have.
                        If Not ctrl.Text.Equals("") Then ValueData &= ctrl.Name & "†" & ctrl.Text & "ƒ"
                    ElseIf TypeOf (ctrl) Is System.Windows.Forms.ComboBox Then
                        ' A combo box is skipped when its text is empty or contains notset after
                        ' quotes are removed, in any letter case.
                        If Not (ctrl.Text.Equals("") Or ctrl.Text.ToLower.Replace("""", String.Empty).Contains("notset")) Then ValueData &= ctrl.Name & "†" & ctrl.Text & "ƒ"
                    ElseIf TypeOf (ctrl) Is System.Windows.Forms.DateTimePicker Then
                        If CType(ctrl, System.Windows.Forms.DateTimePicker).Checked Then
                            ' The date is stored through an implicit string conversion, which uses
                            ' the current culture; GetSearchDetails converts it back the same way.
                            ValueData &= ctrl.Name & "†" & CType(ctrl, System.Windows.Forms.DateTimePicker).Value & "ƒ"
                        Else
                            ValueData &= ctrl.Name & "†Nullƒ"
                        End If
                    End If
                End If
            Next
            ' Drops the final ƒ so splitting on load gives no empty trailing entry.
            If ValueData.Length > 0 Then ValueData = Mid(ValueData, 1, Len(ValueData) - 1)

            If Not AddvancePanel Is Nothing Then
                For Each advancectrl As System.Windows.Forms.Control In AddvancePanel.Controls
                    If advancectrl.Enabled Then
                        If TypeOf (advancectrl) Is System.Windows.Forms.TextBox Then
                            If Not advancectrl.Text.Equals("") Then AdvanceValueData &= advancectrl.Name & "†" & advancectrl.Text & "ƒ"
                        ElseIf TypeOf (advancectrl) Is System.Windows.Forms.ComboBox Then
                            ' The advanced panel also skips combo boxes whose text contains any or
                            ' all anywhere in it, not only as a whole word.
                            If Not (advancectrl.Text.Equals("") Or advancectrl.Text.ToLower.Contains("any") Or advancectrl.Text.ToLower.Contains("all") Or advancectrl.Text.ToLower.Replace("""", String.Empty).Contains("notset")) Then AdvanceValueData &= advancectrl.Name & "†" & advancectrl.Text & "ƒ"
                        ElseIf TypeOf (advancectrl) Is System.Windows.Forms.DateTimePicker Then
                            If CType(advancectrl, System.Windows.Forms.DateTimePicker).Checked Then
                                AdvanceValueData &= advancectrl.Name & "†" & CType(advancectrl, System.Windows.Forms.DateTimePicker).Value & "ƒ"
                            Else
                                ' For this one form key, unchecked advanced date pickers are not
                                ' stored, so on restore they keep their current state instead of
                                ' being unchecked.
                                If Not (Key = "frmSaleSearchForChannels") Then AdvanceValueData &= advancectrl.Name & "†Nullƒ"
                            End If
                        End If
                    End If
                Next
                If AdvanceValueData.Length > 0 Then AdvanceValueData = Mid(AdvanceValueData, 1, Len(AdvanceValueData) - 1)
            End If

            ' Both values are written on every call; with no advanced panel the advanced value is
            ' overwritten with an empty string.
            SaveSetting(strAppname, Key, "Serach", ValueData)
            SaveSetting(strAppname, Key, "AdvanceSerach", AdvanceValueData)
        Catch ex As Exception
            MessageBox.Show(ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Restores controls saved by SaveSearchDetails by matching each stored entry against every
    ''' direct child control by trimmed, case-insensitive name. The result is True only when at
    ''' least one advanced-panel control was restored; the basic panel never affects it.
    ''' </summary>
    Friend Function GetSearchDetails(ByVal Key As String, ByRef FilterPanel As System.Windows.Forms.Panel, Optional ByRef AddvancePanel As System.Windows.Forms.Panel = Nothing) As Boolean
        Dim ValueData As String
        Dim AdvanceValueData As String
        Dim resultboolean As Boolean
        Dim strAppname As String
        Try
            ValueData = ""
            AdvanceValueData = ""
            resultboolean = False
            strAppname = "ProgramusSearchDetails"
            ValueData = GetSetting(strAppname, Key, "Serach", "")
            AdvanceValueData = GetSetting(strAppname, Key, "AdvanceSerach", "")
            ' A blank stored string is skipped entirely, leaving the panel as it is.
            If Not ValueData.Trim.Equals("") Then
                Dim parentripdd As String() = Split(ValueData, "ƒ")
                If parentripdd.Length > 0 Then
                    For Each cntr As System.Windows.Forms.Control In FilterPanel.Controls
                        For Each [each] As String In parentripdd
                            ' An entry with no † makes InStr return 0, so Mid gets a length of -1
                            ' and throws; the Catch then shows the message and the function
                            ' returns False.
                            If Mid([each], 1, InStr([each], "†") - 1).Trim.ToUpper = cntr.Name.ToString.Trim.ToUpper Then
                                ' Text boxes are restored only while visible, whereas combo boxes
                                ' are restored regardless of visibility.
                                If (TypeOf (cntr) Is System.Windows.Forms.TextBox And cntr.Visible) Or TypeOf (cntr) Is System.Windows.Forms.ComboBox Then
                                    cntr.Text = Mid([each], InStr([each], "†") + 1)
                                ElseIf TypeOf (cntr) Is System.Windows.Forms.DateTimePicker Then
                                    If Mid([each], InStr([each], "†") + 1).Equals("Null") Then
                                        CType(cntr, System.Windows.Forms.DateTimePicker).Checked = False
                                    Else
                                        ' On the basic panel a stored date sets Value but does not
                                        ' change Checked, unlike the advanced panel below.
                                        CType(cntr, System.Windows.Forms.DateTimePicker).Value = Mid([each], InStr([each], "†") + 1)
                                    End If
                                End If
                            End If
                        Next
                    Next
                End If
            End If
            If Not AdvanceValueData.Trim.Equals("") Then
                If Not AddvancePanel Is Nothing Then
                    Dim Advanceparentripdd As String() = Split(AdvanceValueData, "ƒ")
                    For Each cntr As System.Windows.Forms.Control In AddvancePanel.Controls
                        For Each [each] As String In Advanceparentripdd
                            If Mid([each], 1, InStr([each], "†") - 1).Trim.ToUpper = cntr.Name.ToString.Trim.ToUpper Then
                                ' Unlike the basic panel, text boxes here are restored whether or
                                ' not they are visible.
                                If (TypeOf (cntr) Is System.Windows.Forms.TextBox Or TypeOf (cntr) Is System.Windows.Forms.ComboBox) Then
                                    cntr.Text = Mid([each], InStr([each], "†") + 1)
                                    resultboolean = True
                                ElseIf TypeOf (cntr) Is System.Windows.Forms.DateTimePicker Then
                                    If Mid([each], InStr([each], "†") + 1).Equals("Null") Then
                                        CType(cntr, System.Windows.Forms.DateTimePicker).Checked = False
                                    Else
                                        CType(cntr, System.Windows.Forms.DateTimePicker).Value = Mid([each], InStr([each], "†") + 1)
                                        ' Checked is set after Value so a picker saved as checked
                                        ' comes back checked.
                                        CType(cntr, System.Windows.Forms.DateTimePicker).Checked = True
                                    End If

                                    resultboolean = True
                                End If
                            End If
                        Next
                    Next
                End If
            End If
            GetSearchDetails = resultboolean
        Catch ex As Exception
            MessageBox.Show(ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    ''' <summary>
    ''' Blanks both stored strings for the key, so a later GetSearchDetails for it restores nothing
    ''' and returns False.
    ''' </summary>
    Friend Sub ClearSearchDetails(ByVal Key As String)
        Try
            Dim ValueData As String
            Dim AdvanceValueData As String
            Dim strAppname As String

            ValueData = ""
            AdvanceValueData = ""

            strAppname = "ProgramusSearchDetails"
            SaveSetting(strAppname, Key, "Serach", ValueData)
            SaveSetting(strAppname, Key, "AdvanceSerach", AdvanceValueData)

        Catch ex As Exception
            MessageBox.Show(ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the Value of the row with SystemSettingID 53 in the session's tblSystemSetting
    ''' table, treating a missing table, a missing row or DBNull as False.
    ''' </summary>
    Public Function ConsiderSiteAsCompany() As Boolean
        Try
            ConsiderSiteAsCompany = False
            If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=53").Length > 0 Then
                ' With Option Strict Off the stored Value is converted implicitly to Boolean; a
                ' value that cannot convert throws, and the Catch shows the error and returns
                ' False.
                ConsiderSiteAsCompany = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=53")(0)("Value")) = True, False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=53")(0)("Value"))
            Else
                ConsiderSiteAsCompany = False
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
            ConsiderSiteAsCompany = False
        End Try
    End Function

    ''' <summary>
    ''' Looks up the VAT number for the given site under the session dealer code; on any error the
    ''' message is shown and an empty string is returned.
    ''' </summary>
    Public Function GetSiteVatRegistrationNumber(ByVal iSiteID As Integer) As String
        Try
            Dim sVatRegistrationNumber As String = ""
            sVatRegistrationNumber = oWS.SiteVatRegistrationNumber(iSiteID, cSession.DealerCode)
            Return sVatRegistrationNumber
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Works on the first subreport named either invoice logo subreport and returns after handling
    ''' it; anything else in the object, or any error, leaves the report unchanged. The available
    ''' width starts at 6000 and is then taken from the Subreport1 object, and from
    ''' InvoicePreprintedSubReport when present.
    ''' </summary>
    Public Sub SetImageSize(ByRef oReportObject As Object)
        Try
            Dim bSubreportExists As Boolean = False
            Dim bEnableCanGrow As Boolean = False
            If TypeOf oReportObject Is ReportDocument Then
                If CType(oReportObject, ReportDocument).Subreports.Count > 0 Then
                    For Each oReport As ReportDocument In CType(oReportObject, ReportDocument).Subreports
                        If oReport.Name = "crptInvoiceCompanyLogoSub.rpt" Or oReport.Name = "crptInvoiceCompanyLogoSubDefault.rpt" Then
                            Dim decImageHeight As Decimal = 0
                            Dim decImageWidth As Decimal = 0
                            Dim oReportSection As CrystalDecisions.CrystalReports.Engine.Section
                            oReportSection = CType(oReportObject, ReportDocument).ReportDefinition.Sections(0)
                            Dim decSubReportOneWidth As Decimal = 6000
                            If Not oReportSection Is Nothing Then
                                Dim oRptObj As CrystalDecisions.CrystalReports.Engine.ReportObject
                                Try
                                    ' Each named lookup has its own Try so a missing object keeps
                                    ' the width found so far instead of abandoning the whole
                                    ' layout.
                                    oRptObj = oReportSection.ReportObjects("Subreport1")
                                    If Not oRptObj Is Nothing Then
                                        decSubReportOneWidth = oRptObj.Width
                                    End If
                                Catch ex As Exception

                                End Try
                                'check if invoice is preprinted
                                Try
                                    oRptObj = oReportSection.ReportObjects("InvoicePreprintedSubReport")
                                    If Not oRptObj Is Nothing Then
                                        decSubReportOneWidth = oRptObj.Width
                                        ' A preprinted invoice is recorded so the company logo can
                                        ' be pinned near the left edge further down.
                                        bEnableCanGrow = True
                                    End If
                                Catch ex As Exception

                                End Try
                            End If

                            Dim dsLogo As DataSet = cSession.CompanyData
                            Dim blogoInActualSize As Boolean = False
                            If Not dsLogo Is Nothing Then
                                ' The site logo is treated as present only when a SiteLogo image
                                ' exists and bUseSiteLogo is set in the first company row.
                                If Not IsDBNull(dsLogo.Tables(0).Rows(0).Item("SiteLogo")) AndAlso CBool(dsLogo.Tables(0).Rows(0).Item("bUseSiteLogo")) Then bSubreportExists = True
                                If Not dsLogo.Tables(0) Is Nothing Then
                                    decImageHeight = CDec(IIf(IsDBNull(dsLogo.Tables(0).Rows(0).Item("ImageHeight")), 0, dsLogo.Tables(0).Rows(0).Item("ImageHeight")))
                                    decImageWidth = CDec(IIf(IsDBNull(dsLogo.Tables(0).Rows(0).Item("ImageWidth")), 0, dsLogo.Tables(0).Rows(0).Item("ImageWidth")))
                                    blogoInActualSize = CBool(IIf(IsDBNull(dsLogo.Tables(0).Rows(0).Item("bLogoinActualSize")), False, dsLogo.Tables(0).Rows(0).Item("bLogoinActualSize")))
                                    If blogoInActualSize Then
                                        ' For an actual-size logo the object may grow; this stays
                                        ' in effect unless a nonzero width or height below turns
                                        ' growing off again.
                                        CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").ObjectFormat.EnableCanGrow = True
                                    End If
                                End If
                            End If

                            ' With no stored width, the design-time size of Logo1 is kept. The
                            ' design height is also kept, except for an actual-size logo with no
                            ' stored height, which leaves the height at 0 so the height block
                            ' below is skipped.
                            If decImageWidth = 0 Then
                                decImageWidth = CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Width
                                If Not (blogoInActualSize AndAlso decImageHeight = 0) Then decImageHeight = CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Height
                            Else
                                If CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects.Count = 0 Then
                                    ' A Section3 with no objects ends the method here, before
                                    ' Logo1 is accessed.
                                    Exit Sub
                                End If
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").ObjectFormat.EnableCanGrow = False
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Width = decImageWidth
                            End If

                            ' A stored or design height fixes the logo height and turns growing
                            ' off.
                            If decImageHeight <> 0 Then
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").ObjectFormat.EnableCanGrow = False
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Height = decImageHeight
                            End If
                            'Size and place the site logo next to the company logo
                            If Not CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1") Is Nothing Then
                                ' The site logo takes the same height as the company logo and the
                                ' width worked out above.
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1").Height = CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Height
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1").Width = decImageWidth
                                If bSubreportExists Then
                                    ' Places the site logo left of the company logo with a 50 gap
                                    ' to the container's right edge. With width 6000 and logo
                                    ' width 1500 the site logo starts at 6000 - 3050 = 2950.
                                    CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1").Left = decSubReportOneWidth - ((decImageWidth * 2) + 50)
                                Else
                                    ' Without a site logo the object is collapsed to zero size so
                                    ' it takes no space.
                                    CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1").Left = decSubReportOneWidth - (decImageWidth + 30)
                                    CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1").Width = 0
                                    CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("SiteLogo1").Height = 0
                                End If
                            End If
                            'Set company logo left value (from LHS)
                            If bEnableCanGrow AndAlso (Not bSubreportExists) Then
                                ' A preprinted invoice without a site logo puts the company logo
                                ' at a fixed left offset of 120.
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Left = 120
                            Else
                                ' Right-aligns the company logo with a 30 margin: 6000 - (1500 +
                                ' 30) = 4470 for the example widths above.
                                CType(oReportObject, ReportDocument).Subreports(oReport.Name).ReportDefinition.Sections("Section3").ReportObjects("Logo1").Left = decSubReportOneWidth - (decImageWidth + 30)
                            End If
                            Exit Sub
                        End If
                    Next
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Has no error handling, so a failure from the service call reaches the caller. The result is
    ''' True only when the returned stock-take id for the logged-in site is above zero; zero or a
    ''' negative value gives False.
    ''' </summary>
    Public Function PendingStockTakesExists() As Boolean
        Dim iPendingStockTakeId As Integer = oWS.PendingStockTakeList(cSession.LogedInSiteID, cSession.DealerCode)
        If iPendingStockTakeId > 0 Then
            PendingStockTakesExists = True
        Else
            PendingStockTakesExists = False
        End If
    End Function
End Module
