Option Compare Text

''' <summary>
''' Members of Common that callarel's main window calls.
''' </summary>
Partial Public Module Common
    ''' <summary>
    ''' The title of the main window's message boxes.
    ''' </summary>
    Public Const gcAPPLICATON_NAME As String = "calritro connect"

    ''' <summary>
    ''' The sale's welcome letter as a PDF file in sFolder (WelcomeLetter_<sale order>.pdf, rendered by
    ''' the report engine with the sale order as its parameter); the names of the files written, for
    ''' mCommon.PrintWelcomeLetter to print.
    ''' </summary>
    Public Function ExportToPDF(ByVal sFolder As String, ByVal SaleOrderID As String) As List(Of String)
        Dim lstFiles As New List(Of String)
        Dim oLetter As New CrystalDecisions.CrystalReports.Engine.ReportDocument With {.Name = "WelcomeLetter"}
        oLetter.SetParameterValue("SaleOrderID", SaleOrderID)
        oLetter.SetParameterValue("DealerCode", cSession.DealerCode)
        Dim sFile As String = IO.Path.Combine(sFolder, "WelcomeLetter_" & SaleOrderID & ".pdf")
        oLetter.ExportToDisk(CrystalDecisions.Shared.ExportFormatType.PortableDocFormat, sFile)
        lstFiles.Add(sFile)
        Return lstFiles
    End Function
End Module
