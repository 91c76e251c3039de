' Tests the shared view module mCommon and ImportExportExcel on inputs the tests build themselves:
' a resource assembly saved under the application folder for translation, a small DataSet run
' through compression, and ClosedXML workbooks written to the temp folder. Each test makes its
' input, calls the module, then reads the result back with the same library that made the input.
' Shared state is put back in a Finally: the session culture is reset and temporary workbooks are
' deleted, so later tests see the session and disk as before.
Option Compare Text

Imports System.IO
Imports System.Reflection
Imports System.Reflection.Emit
Imports System.Resources
Imports Calritro.View.Common

''' <summary>
''' Calritro.View.Common (016): translation and the compressed data sets.
''' </summary>
Public Class CalritroViewCommonTests

    ''' <summary>
    ''' Writes a language file as frmLogin's download leaves it: AppBase\culture\
    ''' Salestar.View.Resources.resources.dll holding the culture's strings.
    ''' </summary>
    Private Shared Sub WriteLanguageFile(ByVal sCulture As String, ByVal oStrings As Dictionary(Of String, String))
        ' The folder is named after the culture, under the application base, matching the layout
        ' the summary describes; CreateDirectory leaves an existing folder in place, so a second
        ' run reuses it.
        Dim sFolder As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, sCulture)
        Directory.CreateDirectory(sFolder)
        Dim oName As New AssemblyName("Salestar.View.Resources.resources")
        ' With AssemblyBuilderAccess.Save and sFolder as the directory, the later Save call writes
        ' the assembly file into the culture folder instead of keeping it only in memory.
        Dim oBuilder As AssemblyBuilder = AppDomain.CurrentDomain.DefineDynamicAssembly(oName, AssemblyBuilderAccess.Save, sFolder)
        ' The module name and its file name are both mCommon.LanguageFileName, so the file on disk
        ' carries the name the module under test uses.
        Dim oModule As ModuleBuilder = oBuilder.DefineDynamicModule(mCommon.LanguageFileName, mCommon.LanguageFileName)
        ' The resource name includes the culture, for example
        ' Salestar.View.Resources.fr-TEST.resources for fr-TEST. The writer collects the pairs,
        ' and they go into the file when the assembly is saved.
        Dim oWriter As IResourceWriter = oModule.DefineResource("Salestar.View.Resources." & sCulture & ".resources", "", ResourceAttributes.Public)
        For Each oPair As KeyValuePair(Of String, String) In oStrings
            oWriter.AddResource(oPair.Key, oPair.Value)
        Next
        oBuilder.Save(mCommon.LanguageFileName)
    End Sub

    <Fact>
    Public Sub TranslateText_UsesTheLanguageFileAndFallsBackToTheText()
        ' Two keys, Save and MSG_Save, let the test show that TranslateText's second argument
        ' picks which entry is used.
        WriteLanguageFile("fr-TEST", New Dictionary(Of String, String) From {{"Save", "Enregistrer"}, {"MSG_Save", "Enregistrer ?"}})
        Try
            cSession.LogedInCultureCode = "fr-TEST"
            ' The expected results: Save with no prefix gives its entry; with prefix MSG_ the key
            ' MSG_Save is used instead; Cancel has no entry, so the text itself comes back.
            Assert.Equal("Enregistrer", mCommon.TranslateText("Save", ""))
            Assert.Equal("Enregistrer ?", mCommon.TranslateText("Save", "MSG_"))
            Assert.Equal("Cancel", mCommon.TranslateText("Cancel", ""))

            ' A culture with no language file on disk is expected to give the text unchanged
            ' rather than throw.
            cSession.LogedInCultureCode = "de-NONE"
            Assert.Equal("Save", mCommon.TranslateText("Save", ""))
        Finally
            ' LogedInCultureCode is shared session state, so it is reset; otherwise later tests
            ' would translate through fr-TEST.
            cSession.LogedInCultureCode = ""
        End Try
    End Sub

    <Fact>
    Public Sub DataSet_CompressedAndDecompressed()
        Dim ds As New DataSet("dsInit")
        Dim dt As DataTable = ds.Tables.Add("tblSite")
        dt.Columns.Add("SiteID", GetType(Integer))
        dt.Columns.Add("Name", GetType(String))
        dt.Rows.Add(1, "Head Office")
        dt.Rows.Add(2, "Branch")

        ' Round trip: the bytes from CompressDataset are rebuilt by DecompressDataSet, which also
        ' reports a length through iLength. The test expects that length to be larger than the
        ' compressed byte count.
        Dim bytes As Byte() = mCommon.CompressDataset(ds)
        Dim iLength As Integer
        Dim dsBack As DataSet = mCommon.DecompressDataSet(bytes, iLength)

        Assert.True(iLength > bytes.Length)
        Assert.Equal(2, dsBack.Tables("tblSite").Rows.Count)
        Assert.Equal("Branch", dsBack.Tables("tblSite").Select("SiteID = 2")(0)("Name"))
        ' Three arbitrary bytes are not a compressed set; the expected result is Nothing rather
        ' than an exception.
        Assert.Null(mCommon.DecompressDataSet(New Byte() {1, 2, 3}, iLength))
    End Sub

    <Fact>
    Public Sub ImportExportExcel_ClearsTheTemplatesDataButKeepsTheTempSheet()
        ' A GUID file name in the temp folder keeps runs from clashing; the Finally deletes the
        ' file.
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        Using oWorkbook As New ClosedXML.Excel.XLWorkbook()
            Dim oProducts = oWorkbook.Worksheets.Add("Products")
            oProducts.Cell(1, 1).Value = "Product Code"
            oProducts.Cell(2, 1).Value = "P100"
            Dim oTemp = oWorkbook.Worksheets.Add("Temp")
            oTemp.Cell(1, 1).Value = "Manufacturer"
            oTemp.Cell(2, 1).Value = "Nokia"
            oWorkbook.SaveAs(sFile)
        End Using
        Try
            Dim oExcel As New ImportExportExcel()
            ' The Products sheet has a data row under its header, so the file is not empty before
            ' ClearData and is expected to be empty after.
            Assert.False(oExcel.ValidateFileForEmptyData(sFile))
            oExcel.ClearData(sFile)
            Assert.True(oExcel.ValidateFileForEmptyData(sFile))
            oExcel.ProtectTempSheet(sFile)
            ' The workbook is reopened from disk to check what was saved. The header stays, the
            ' Temp sheet keeps its rows, and that sheet is now protected.
            Using oWorkbook As New ClosedXML.Excel.XLWorkbook(sFile)
                Assert.Equal("Product Code", oWorkbook.Worksheet("Products").Cell(1, 1).GetString())
                Assert.Equal("Nokia", oWorkbook.Worksheet("Temp").Cell(2, 1).GetString())
                Assert.True(oWorkbook.Worksheet("Temp").IsProtected)
            End Using
        Finally
            File.Delete(sFile)
        End Try
    End Sub

    <Fact>
    Public Sub ImportExportExcel_ReadsTheB2BConnectTreeSheetAndMarksTheFailedRows()
        Dim sFile As String = Path.Combine(Path.GetTempPath(), Guid.NewGuid().ToString() & ".xlsx")
        Using oWorkbook As New ClosedXML.Excel.XLWorkbook()
            Dim oSheet = oWorkbook.Worksheets.Add("B2BConnectImportData")
            oSheet.Cell(1, 1).Value = "OrderProductID"
            oSheet.Cell(1, 2).Value = "PACNumber"
            ' Sheet row 2 has ID 15 and an empty PACNumber; row 3 has ID 16 with ABC12.
            oSheet.Cell(2, 1).Value = 15
            oSheet.Cell(3, 1).Value = 16
            oSheet.Cell(3, 2).Value = "ABC12"
            oWorkbook.SaveAs(sFile)
        End Using
        Try
            Dim oExcel As New ImportExportExcel()
            ' Expected shape: each sheet data row becomes one DataRow in a table named after the
            ' sheet, so sheet row 2 is Rows(0) and row 3 is Rows(1), and a blank cell reads as
            ' DBNull.
            Dim dtImport As DataTable = oExcel.ImportB2BConnectTree(sFile).Tables("B2BConnectImportData")
            Assert.Equal(2, dtImport.Rows.Count)
            Assert.Equal(16, Convert.ToInt32(dtImport.Rows(1)("OrderProductID")))
            Assert.True(IsDBNull(dtImport.Rows(0)("PACNumber")))
            Assert.Equal("ABC12", dtImport.Rows(1)("PACNumber"))

            ' Rows(1) is reported as failed; its sheet row, 3 (one data-row offset plus the
            ' header), should turn LightPink while row 2 stays uncoloured.
            oExcel.ListB2BConnectTreeImportErrors(sFile, New List(Of DataRow) From {dtImport.Rows(1)})
            Using oWorkbook As New ClosedXML.Excel.XLWorkbook(sFile)
                Dim oSheet = oWorkbook.Worksheet("B2BConnectImportData")
                Assert.Equal(ClosedXML.Excel.XLColor.LightPink, oSheet.Cell(3, 1).Style.Fill.BackgroundColor)
                Assert.NotEqual(ClosedXML.Excel.XLColor.LightPink, oSheet.Cell(2, 1).Style.Fill.BackgroundColor)
            End Using
        Finally
            File.Delete(sFile)
        End Try
    End Sub

End Class
