' Base class on frmBase that holds a main and a subreport document and offers lookups that fetch a
' named object from a report's layout, either uncast or cast to a subreport or text object.
Imports CrystalDecisions.CrystalReports.Engine

Public Class ReportPageBase
    Inherits frmBase
    ''' <summary>
    ''' Created with the instance, so derived pages can load a report into it without constructing
    ''' one first.
    ''' </summary>
    Protected crdReportDocument As New ReportDocument
    Protected crdSubReportDocument As New ReportDocument
    Protected objSubReport As CrystalDecisions.CrystalReports.Engine.SubreportObject
    Protected objText As CrystalDecisions.CrystalReports.Engine.TextObject
    Protected subreportName As String

    '' Return the Report Object
    Protected Function GetReportObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As ReportObject
        Try
            Return crdReportDoc.ReportDefinition.ReportObjects.Item(strReportObjectName)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '' Return the SubReport Object
    Protected Function GetSubreportObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As SubreportObject
        Try
            ' DirectCast throws InvalidCastException if the named object is not a subreport, and
            ' the catch passes that on.
            Return DirectCast(crdReportDoc.ReportDefinition.ReportObjects.Item(strReportObjectName), SubreportObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    '' Return the Text Object
    Protected Function GetTextObject(ByVal crdReportDoc As ReportDocument, ByVal strReportObjectName As String) As TextObject
        Try
            ' The named object must be a text object, or the cast throws.
            Return DirectCast(crdReportDoc.ReportDefinition.ReportObjects.Item(strReportObjectName), TextObject)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
End Class
