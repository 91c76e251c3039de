Option Compare Text

Imports System.IO
Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Calritro.View.Common

''' <summary>
''' callarel's WinResourceFile: the messages and titles the code reads from it, and the images that
''' its screens cannot do without.
''' </summary>
Public Class ResourceStringsTests

    ''' <summary>
    ''' Every key callarel's code reads (GetResourceString("...") and WinResourceFile's string
    ''' properties) has text, and a key that String.Format fills holds its {0}.
    ''' </summary>
    <Fact>
    Public Sub EveryKeyTheCodeReads_HasText()
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(ResourceStringsTests).Assembly.CodeBase).LocalPath)
        Do Until Directory.Exists(Path.Combine(sFolder, "015_callarel"))
            sFolder = Path.GetDirectoryName(sFolder)
        Loop
        Dim tWinResourceFile As Type = GetType(callarel.mCommon).Assembly.GetType("callarel.WinResourceFile")
        Dim lstKeys As New List(Of String), lstFormatted As New List(Of String)
        For Each sFile As String In Directory.GetFiles(Path.Combine(sFolder, "015_callarel", "src"), "*.vb")
            Dim sCode As String = File.ReadAllText(sFile)
            lstKeys.AddRange(Regex.Matches(sCode, "GetResourceString\(""(\w+)""").Cast(Of Match).Select(Function(m) m.Groups(1).Value))
            lstKeys.AddRange(Regex.Matches(sCode, "WinResourceFile\.(\w+)").Cast(Of Match).Select(Function(m) m.Groups(1).Value).Where(Function(s) tWinResourceFile.GetProperty(s, BindingFlags.Static Or BindingFlags.NonPublic)?.PropertyType Is GetType(String)))
            lstFormatted.AddRange(Regex.Matches(sCode, "String\.Format\((?:mCommon\.)?GetResourceString\(""(\w+)""\)|GetResourceString\(""(\w+)"", ").Cast(Of Match).Select(Function(m) m.Groups(1).Value & m.Groups(2).Value))
        Next
        Assert.True(lstKeys.Distinct().Count() > 150)
        Assert.Empty(lstKeys.Distinct().Where(Function(s) String.IsNullOrWhiteSpace(callarel.mCommon.GetResourceString(s))))
        Assert.Empty(lstFormatted.Distinct().Where(Function(s) Not callarel.mCommon.GetResourceString(s).Contains("{0}")))
    End Sub

    ''' <summary>
    ''' The supplier credit note's supplier picker (New opens it): its buttons draw the image list's
    ''' images their indexes name.
    ''' </summary>
    <Fact>
    Public Sub SupplierCreditNotesSupplierPicker_DrawsItsButtons()
        Using frm As New callarel.frmSupplierCreditNoteSupplierSearch()
            For Each sButton As String In {"btnSearch", "btnSelect", "btnCancel"}
                Dim btn As Button = CType(frm.Controls.Find(sButton, True)(0), Button)
                Using bmp As New Drawing.Bitmap(btn.Width, btn.Height)
                    btn.DrawToBitmap(bmp, New Drawing.Rectangle(0, 0, btn.Width, btn.Height))
                End Using
                Assert.NotNull(btn.Image)
            Next
        End Using
    End Sub

End Class

Partial Public Class ConnectionsTests

    ''' <summary>
    ''' As the main window's Connection Import button opens it, on the stand-in's own data with an
    ''' imported file's rows: each row is listed with its image (error, connected, disconnected).
    ''' </summary>
    <Fact>
    Public Sub ConnectionImport_ListsTheImportedRowsWithTheirImages()
        Dim dsServer As DataSet = CalritroServices.Server.ReadData(Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml"))
        Dim tblImport As DataTable = dsServer.Tables("tblImportConnection")
        For Each oRow In {New With {.ID = 1, .Error = True, .Connect = True}, New With {.ID = 2, .Error = False, .Connect = True}, New With {.ID = 3, .Error = False, .Connect = False}}
            Dim dr As DataRow = tblImport.NewRow()
            dr("importConnectionID") = oRow.ID
            dr("PhoneNumber") = "0770090012" & oRow.ID
            dr("bError") = oRow.Error
            dr("bConnect") = oRow.Connect
            tblImport.Rows.Add(dr)
        Next
        Dim oLog As New StringWriter
        Dim sDataFile As String = Nothing
        Dim iPort As Integer
        Dim oServer As CalritroServices.Server = StartServer(dsServer, oLog, sDataFile, iPort)
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            SignedIn(iPort)
            CacheForConnections()
            Using frm As New callarel.frmConnectionImport()
                frm.Show()
                Application.DoEvents()
                Dim dgv As DataGridView = Control(Of DataGridView)(frm, "dgvMapData")
                Assert.Equal(3, dgv.Rows.Count)
                Assert.All(dgv.Rows.Cast(Of DataGridViewRow), Sub(r) Assert.IsAssignableFrom(Of Drawing.Image)(r.Cells("ItemImage").Value))
                Assert.Empty(lstMessages)
            End Using
        Finally
            cSession.dsCache = Nothing
            oTimer.Dispose()
            StopServer(oServer, sDataFile)
        End Try
    End Sub

End Class
