' Exercises the shared money text box, the date column's editing picker and the mail sender
' against a receiver on the loopback address. A small subclass opens up the box's protected key
' handler so single keys can be tried without a message loop. The grid test needs a real form
' around the grid so that editing can begin. The mail test points the session's company data at a
' one-connection SMTP task and restores the saved data in Finally. Option Compare Text makes the
' file's = string comparisons case-insensitive.
Option Compare Text

Imports System.Globalization
Imports Calritro.View.Common

''' <summary>
''' Calritro.View.Common (016) shared controls: the money text box and the date cell.
''' </summary>
Public Class CommonControlsTests

    ''' <summary>
    ''' Exists only to reach the protected OnKeyPress from a test.
    ''' </summary>
    Private Class KeyedCurrencyTextBox
        Inherits CurrencyTextBox

        ''' <summary>
        ''' Raises the key press as typing would; the box refuses a key by setting Handled, so Not
        ''' Handled reports that the key would be typed.
        ''' </summary>
        Public Function Accepts(ByVal cKey As Char) As Boolean
            Dim e As New KeyPressEventArgs(cKey)
            OnKeyPress(e)
            Return Not e.Handled
        End Function
    End Class

    <Fact>
    Public Sub CurrencyTextBox_AcceptsAnAmountAndRefusesOtherText()
        ' Taken from the current culture so the test holds whether the machine types "." or ",";
        ' CChar keeps only the first character.
        Dim sDecimal As Char = CChar(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        Using oBox As New KeyedCurrencyTextBox With {.Symbol = "£"}
            ' Text holds the number alone, as the forms parse it; the symbol is shown beside it.
            oBox.Amount = 1234.567D
            ' 1234.567 is kept rounded to two places, 1234.57, and Text is that number formatted
            ' F2 in the current culture, with no symbol in it.
            Assert.Equal(1234.57D.ToString("F2"), oBox.Text)
            Assert.Equal(1234.57D, CDec(oBox.Text))
            Assert.Equal(1234.57D, oBox.Amount)
            ' Text that is not a number reads back as an Amount of 0.
            oBox.Text = "abc"
            Assert.Equal(0D, oBox.Amount)

            oBox.Text = "12"
            ' Caret at the end of "12": a digit and the first separator are taken, while a letter
            ' and a minus there are refused.
            oBox.SelectionStart = 2
            Assert.True(oBox.Accepts("5"c))
            Assert.True(oBox.Accepts(sDecimal))
            Assert.False(oBox.Accepts("x"c))
            Assert.False(oBox.Accepts("-"c))
            oBox.Text = "12" & sDecimal & "5"
            ' Caret after "12.5", which already holds a separator, so a second separator is
            ' refused.
            oBox.SelectionStart = 4
            Assert.False(oBox.Accepts(sDecimal))
            oBox.SelectionStart = 0
            ' A minus is taken at the start of the text.
            Assert.True(oBox.Accepts("-"c))

            ' Setting the amount it already holds leaves the typed text alone (frmAdjustment's two
            ' boxes clear each other on TextChanged).
            oBox.Text = "5"
            oBox.Amount = 5D
            Assert.Equal("5", oBox.Text)
        End Using
    End Sub

    <Fact>
    Public Sub CalendarColumn_EditsADateWithThePickerInTheCellsFormat()
        ' The form is shown so the grid is live and BeginEdit can place its editing control in the
        ' cell.
        Using oForm As New Form, oGrid As New DataGridView With {.Dock = DockStyle.Fill}
            ' The custom format given to the column is what the editing picker must take up.
            oGrid.Columns.Add(New CalendarColumn("MM/yyyy") With {.Name = "ProofFieldValue"})
            oGrid.Rows.Add(New Date(2023, 7, 1))
            oForm.Controls.Add(oGrid)
            oForm.Show()
            oGrid.CurrentCell = oGrid.Rows(0).Cells(0)
            ' BeginEdit returns False when no edit starts, so this proves the picker was placed.
            Assert.True(oGrid.BeginEdit(True))

            ' The wizards switch month/year cells to spinners by this control and its format.
            Dim oPicker As CalendarEditingControl = Assert.IsType(Of CalendarEditingControl)(oGrid.EditingControl)
            Assert.Equal("MM/yyyy", oPicker.CustomFormat)
            Assert.Equal(New Date(2023, 7, 1), oPicker.Value)
            oPicker.Value = New Date(2025, 11, 1)
            ' EndEdit writes the picker's value back into the cell, which the next line reads.
            Assert.True(oGrid.EndEdit())
            Assert.Equal(New Date(2025, 11, 1), oGrid.Rows(0).Cells(0).Value)
        End Using

        ' Typed text is read in the cell's own format: day first for the proof dates.
        Dim oStyle As New DataGridViewCellStyle With {.Format = "dd'/'MM'/'yyyy"}
        ' With day first, "05/03/2024" is 5 March, not 3 May; the quoted slashes are literal, so
        ' the culture's own date separator plays no part.
        Assert.Equal(New Date(2024, 3, 5), New CalendarCell().ParseFormattedValue("05/03/2024", oStyle, Nothing, Nothing))
    End Sub

    ''' <summary>
    ''' A one-message mail server on this machine: answers the SMTP dialogue and keeps what the
    ''' client wrote.
    ''' </summary>
    Private Shared Function ReceiveOneMail(ByVal oListener As Net.Sockets.TcpListener) As Threading.Tasks.Task(Of String)
        ' Runs on a pool thread so the test thread can make the blocking Send; the task's result
        ' is every line the client wrote, in order.
        Return Threading.Tasks.Task.Run(Function()
                                           Dim sbMail As New Text.StringBuilder
                                           ' Accepts exactly one connection, then closes it when
                                           ' the dialogue ends.
                                           Using oClient As Net.Sockets.TcpClient = oListener.AcceptTcpClient(), oStream As Net.Sockets.NetworkStream = oClient.GetStream()
                                               ' AutoFlush puts each reply on the wire before the
                                               ' next read, and replies end in CRLF as SMTP lines
                                               ' do.
                                               Dim oReader As New IO.StreamReader(oStream), oWriter As New IO.StreamWriter(oStream) With {.AutoFlush = True, .NewLine = vbCrLf}
                                               ' The client waits for this greeting before its
                                               ' first command.
                                               oWriter.WriteLine("220 test")
                                               Dim bData As Boolean = False
                                               Do
                                                   Dim sLine As String = oReader.ReadLine()
                                                   ' ReadLine gives Nothing once the client closes the
                                                   ' connection.
                                                   If sLine Is Nothing Then Exit Do
                                                   sbMail.AppendLine(sLine)
                                                   If bData Then
                                                       ' Inside the message body lines are only recorded; a
                                                       ' lone "." ends the body and is answered 250.
                                                       If sLine = "." Then bData = False : oWriter.WriteLine("250 ok")
                                                   ElseIf sLine.StartsWith("DATA") Then
                                                       ' 354 tells the client to send the body.
                                                       bData = True : oWriter.WriteLine("354 go on")
                                                   ElseIf sLine.StartsWith("QUIT") Then
                                                       oWriter.WriteLine("221 bye") : Exit Do
                                                   Else
                                                       ' Any other command, such as the sender and
                                                       ' recipient lines, is accepted with 250.
                                                       oWriter.WriteLine("250 ok")
                                                   End If
                                               Loop
                                           End Using
                                           Return sbMail.ToString()
                                       End Function)
    End Function

    <Fact>
    Public Sub cMail_SendsThePurchaseOrderToTheOrdersSupplier()
        ' Port 0 lets the system pick a free port, read back from LocalEndpoint for the company
        ' row.
        Dim oListener As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        oListener.Start()
        Dim dsCompany As New DataSet
        Dim tblCompany As DataTable = dsCompany.Tables.Add("tblCompany")
        For Each sColumn As String In New String() {"OutgoingServer", "Port", "EmailSender"}
            tblCompany.Columns.Add(sColumn)
        Next
        ' Server, port and sender go in as strings, since the columns were added untyped.
        tblCompany.Rows.Add("127.0.0.1", CType(oListener.LocalEndpoint, Net.IPEndPoint).Port.ToString(), "shop@example.com")
        ' Kept so Finally can put the session's company data back.
        Dim dsSaved As DataSet = cSession.CompanyData
        ' The temp file is sent as the attachment, so its name must appear in the mail's filename=
        ' header.
        Dim sFile As String = IO.Path.GetTempFileName()
        Try
            cSession.CompanyData = dsCompany
            ' frmPurchaseOrder merges every supplier into the order's data and names no address.
            Dim ds As New DataSet
            ds.Tables.Add("PurchaseOrder").Columns.Add("SupplierID", GetType(Integer))
            ' The order points at supplier 2 while supplier 1 is listed first, so the recipient
            ' check shows the address is found by SupplierID and not by row order.
            ds.Tables("PurchaseOrder").Rows.Add(2)
            ds.Tables.Add("tblSupplier").Columns.Add("SupplierID", GetType(Integer))
            ds.Tables("tblSupplier").Columns.Add("PurchaseOrderEmail")
            ds.Tables("tblSupplier").Rows.Add(1, "first@supplier.example")
            ds.Tables("tblSupplier").Rows.Add(2, "orders@supplier.example")

            ' Started before Send so the connection is accepted when the client dials.
            Dim oMail As Threading.Tasks.Task(Of String) = ReceiveOneMail(oListener)
            Assert.True(New cMail().Send(cMail.enumMailType.PurchaseOrder, ds, False, sFile))
            ' Waits at most ten seconds for the dialogue to end.
            Assert.True(oMail.Wait(10000))
            Assert.Contains("RCPT TO:<orders@supplier.example>", oMail.Result)
            Assert.Contains("filename=" & IO.Path.GetFileName(sFile), oMail.Result)

            ' Without a server nothing is sent.
            tblCompany.Rows(0)("OutgoingServer") = ""
            Assert.False(New cMail().Send(cMail.enumMailType.Invoice, ds, False, sFile, "customer@example.com"))
        Finally
            ' Restores the session before the listener stops and the file is deleted, whichever
            ' step above failed.
            cSession.CompanyData = dsSaved
            oListener.Stop()
            IO.File.Delete(sFile)
        End Try
    End Sub

End Class
