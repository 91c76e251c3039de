' Prints a whole batch of pick lists as one Crystal Reports job on the session's pick-list
' printer. It picks a report class from three inputs: the channel's bConnectAfterDispatching flag,
' system setting 44, and how many locations the logged-in site has. The same table is bound to
' both the main report and its subreport, and the parameters are set. Company name and user name
' are then written into page-header text objects, and one copy is printed. Option Compare Text
' makes the text-object name comparisons below case-insensitive.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared
Imports System.Data.SqlClient
Imports System.Data.Sql
Imports BelraTix

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "PickListSending Changes 3"

    Private Function PrintPickListAll(ByRef tbAllPickLists As DataTable) As Boolean
        Dim oBinbObin As Object
        Dim DiReportPara(2) As ParameterDiscreteValue
        Dim oSubRep1 As Object
        Dim SectionCode As Object
        Dim bPrint As Boolean
        Dim sAddress As String
        Dim sTel As String
        Dim sCompony As String
        Dim blnWithNoTrackableBarcode As Boolean
        Dim PickListprint As Boolean

        ' Only the first row's channel decides the report for the whole table, so the table must
        ' hold at least one row. The filter becomes, for example, "ChannelID = 7".
        Dim bconnectAfterDispatching() As DataRow = m_dsChannel1.Tables("tblChannel").Select("ChannelID = " & tbAllPickLists.Rows(0)("ChannelID"))
        If (bconnectAfterDispatching.Length > 0) Then
            ' The WithTrackable report is used only when the channel is found and its flag is
            ' False. An unknown channel falls back to the plain report.
            If bconnectAfterDispatching(0)("bConnectAfterDispatching") = False Then
                PickListprint = False
            Else
                PickListprint = True
            End If
        Else
            PickListprint = True
        End If
        blnWithNoTrackableBarcode = False
        ' Setting 99 is converted to Boolean and later passed as PrintSinglePage. If the setting
        ' row is absent, it stays False.
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=99").Length > 0 Then
            blnWithNoTrackableBarcode = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=99")(0)("Value")
        End If
        DiReportPara(0) = New ParameterDiscreteValue
        DiReportPara(1) = New ParameterDiscreteValue
        ' AndAlso ensures the row is indexed only when setting 44 exists. A true value selects the
        ' location-grouped report labelled "Bin/Bulk".
        If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0)("Value") Then
            'BATCH SORTING
            If PickListprint Then
                oBinbObin = New crptPickListSelectedLocation
            Else
                oBinbObin = New crptPickListSelectedLocationWithTrackable
            End If
            oBinbObin.SetDataSource(tbAllPickLists)
            DiReportPara(0).Value = "Bin/Bulk"
            DiReportPara(1).Value = blnWithNoTrackableBarcode

            oSubRep1 = oBinbObin.OpenSubreport("crptPickListSingleLocation")
            oSubRep1.SetDataSource(tbAllPickLists)
            ' pr_location is set on the subreport by its name, while PrintSinglePage goes to the
            ' main report.
            oBinbObin.SetParameterValue("pr_location", DiReportPara(0).Value, "crptPickListSingleLocation")
            oBinbObin.SetParameterValue("PrintSinglePage", DiReportPara(1).Value)
        Else
            'SINGLE LOCATION
            If Common.oWS.SiteLocationList(cSession.LogedInSiteID, True, False, False, True, cSession.DealerCode).Tables(0).Rows.Count > 1 Then
                If PickListprint Then
                    oBinbObin = New crptPickListSelectedLocation
                Else
                    oBinbObin = New crptPickListSelectedLocationWithTrackable
                End If
                oBinbObin.SetDataSource(tbAllPickLists)
                DiReportPara(0).Value = "Location"
                DiReportPara(1).Value = blnWithNoTrackableBarcode
                oSubRep1 = oBinbObin.OpenSubreport("crptPickListSingleLocation")
                oSubRep1.SetDataSource(tbAllPickLists)
                oBinbObin.SetParameterValue("pr_location", DiReportPara(0).Value, "crptPickListSingleLocation")
                oBinbObin.SetParameterValue("PrintSinglePage", DiReportPara(1).Value)
            Else
                If PickListprint Then
                    oBinbObin = New crptPickListSelected
                Else
                    oBinbObin = New crptPickListSelectedWithTrackable
                End If
                oBinbObin.SetDataSource(tbAllPickLists)
                DiReportPara(1).Value = blnWithNoTrackableBarcode
                ' This layout's subreport is crptPickListSingle, so only PrintSinglePage is
                ' passed.
                oSubRep1 = oBinbObin.OpenSubreport("crptPickListSingle")
                oSubRep1.SetDataSource(tbAllPickLists)
                oBinbObin.SetParameterValue("PrintSinglePage", DiReportPara(1).Value)
            End If
        End If
        Dim SecIndex As Short
        ' Only page-header sections are scanned. Text objects in other sections keep their
        ' designed text.
        For SecIndex = 0 To oBinbObin.ReportDefinition.Sections.Count - 1
            'Geting the Area Code from the Selected Section
            SectionCode = oBinbObin.ReportDefinition.Sections(SecIndex).Kind
            'If the Selected Section Is Page Header Kind
            If SectionCode = AreaSectionKind.PageHeader Then
                'Reading All the Report Object in the Selected Section
                Dim iReportObject As Integer
                For iReportObject = 0 To oBinbObin.ReportDefinition.Sections(SecIndex).ReportObjects.Count - 1
                    'Checking the Selected Control is a Text Object
                    If oBinbObin.ReportDefinition.Sections(SecIndex).ReportObjects(iReportObject).Kind.ToString = "TextObject" Then
                        ''Passing the Text Object To The TextBox object
                        objText = GetTextObject(CType(oBinbObin, ReportDocument), oBinbObin.ReportDefinition.Sections(SecIndex).ReportObjects(iReportObject).Name.ToString())
                        ''Getting the Name of the Text Object
                        Dim TextObjectName As String = objText.Name.Trim()
                        ''If the Selected Textobject Name Equal to txtoCompanyName Then
                        If TextObjectName = "txtoCompanyName" Then
                            ' All three details are filled by reference, but only the company name
                            ' is shown.
                            GetComapnyDetails(sCompony, sAddress, sTel)
                            objText.Text = sCompony

                        ElseIf TextObjectName = "txtoPrintedBy" Then
                            'This Is User Name Ex: admin 
                            objText.Text = cSession.UserName
                        End If
                    End If
                Next
            End If
        Next

        Try
            ' Prints one collated copy on A4. In Crystal Reports, a start page and end page of 0
            ' print all pages.
            oBinbObin.PrintOptions.PrinterName = cSession.PickListPrinter
            oBinbObin.PrintOptions.PaperSize = CrystalDecisions.Shared.PaperSize.PaperA4
            oBinbObin.PrintToPrinter(1, True, 0, 0)
            ' True is returned only when PrintToPrinter completes without throwing.
            bPrint = True
        Catch ex As Exception
            ' Errors containing "RPC " get printer-connection advice. An invalid-printer error
            ' shows its own text as a warning, and anything else is shown as critical. In every
            ' case the result is False.
            If (ex.Message.ToUpper().Contains("RPC ")) Then
                mCommon.MsgBox("Printing process generated an error." & vbCrLf & "Please check your printer(s) setup and if you are using a network printer, please check whether it is connected.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
            ElseIf ex.Message.ToUpper.Contains("invalid printer specified".ToUpper) Then
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
            Else
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
            End If
            bPrint = False
        Finally
            ' Finally runs after both success and failure, so the report is always closed and
            ' disposed. The casts are needed because oBinbObin is declared as Object.
            CType(oBinbObin, ReportDocument).Close()
            CType(oBinbObin, ReportDocument).Dispose()
        End Try
        Return bPrint
    End Function

#End Region

End Class
