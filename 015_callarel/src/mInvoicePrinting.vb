' Builds fixed-width text lines for a printer driven by ESC/POS escape codes, and sends the
' paper-cut and cash-drawer sequences to a SerialPort. The line builders (DetailLine, PaymentLine,
' FooterDetails, SummaryLine and the petty cash and cash drawer variants) split labels and amounts
' into padded columns. They do this through LeftAlign, MiddleAlign and RightAlign, which wrap
' anything wider than its column onto further lines joined by vbCrLf. Most builders lay out 56
' columns; SummaryLine, PaymentLine and PaymentLinePettyCash end exactly at column 56, while the
' cash drawer rows are narrower. LineText applies one alignment to a whole string and puts a
' print-mode prefix in front of it. Module fields hold layout settings from
' GetInvoicePrintingDetails and a port that SetPortDetails configures from cSession.
Option Compare Text

Imports Calritro.Reports
Imports Calritro.View.Common
Imports System.Drawing.Printing
Imports System.Math
Imports System.Web
Imports BarTender
Imports System.IO.Ports
Imports Calritro.textservice

Partial Module mInvoicePrinting


    Public g_InvoiceID As Integer
    Public strSelectedRANumber As String
    Public g_rptInvoice As rptInvoicePrinting
    Public g_rptPettyCash As rptPettyCashPrinting
    Public g_rptCashDrawerShiftOpen As rptCashDrawerShiftOpenPrinting
    Public g_rptCashDrawerShiftEnd As rptCashDrawerShiftEndPrinting


    ''' <summary>
    ''' Print layout settings that hold their defaults (0, Nothing, False) until
    ''' GetInvoicePrintingDetails runs.
    ''' </summary>
    Dim miPageWidth As Integer
    Dim msFontName As String
    Dim miHeaderFontSize As Integer
    Dim miDetailFontSize As Integer
    Dim miFooterFontSize As Integer
    Dim mbIsHeaderBold As Boolean
    Dim mbIsDetailBold As Boolean
    Dim mbIsFooterBold As Boolean
    ''' <summary>
    ''' Port configured by SetPortDetails; PartialCut and OpenCashDrawer take a port parameter of
    ''' the same name, which hides this field inside them.
    ''' </summary>
    Dim oPort As SerialPort
    ''' <summary>
    ''' Fills the layout fields with fixed values, so calling it again undoes any later change to
    ''' them.
    ''' </summary>
    Private Sub GetInvoicePrintingDetails()

        miPageWidth = 40
        msFontName = "Fixedsys"
        miHeaderFontSize = 9
        miDetailFontSize = 9
        miFooterFontSize = 9
        mbIsHeaderBold = True
        mbIsDetailBold = False
        mbIsFooterBold = False

    End Sub
    ''' <summary>
    ''' Takes port name and baud rate from cSession and fixes 8 data bits, one stop bit, no parity
    ''' and 4000-byte buffers. oPort must already refer to a SerialPort. The call belongs before
    ''' Open, since SerialPort rejects a new PortName or buffer size once the port is open.
    ''' </summary>
    Private Sub SetPortDetails()

        Try

            oPort.PortName = cSession.ComPort
            oPort.DataBits = 8
            oPort.BaudRate = cSession.BaudRate
            oPort.StopBits = StopBits.One
            oPort.Parity = Parity.None
            oPort.WriteBufferSize = 4000
            oPort.ReadBufferSize = 4000
            oPort.DiscardNull = False
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Sends ESC d with a count byte of EmptyLines + 2 (3 empty lines gives byte 5), which in
    ''' ESC/POS feeds that many lines, then ESC i. WriteLine adds the port's NewLine after each
    ''' sequence, and the port must be open or WriteLine raises an error.
    ''' </summary>
    Public Sub PartialCut(ByVal oPort As SerialPort, ByVal EmptyLines As Integer)
        oPort.WriteLine(Chr(27) & "d" & Chr(EmptyLines + 2))
        oPort.WriteLine(Chr(27) & "i")
    End Sub

    ''' <summary>
    ''' Sends the drawer sequence as a single WriteLine, so the port must already be open.
    ''' </summary>
    Private Sub OpenCashDrawer(ByVal oPort As SerialPort)
        oPort.WriteLine(Chr(27) & "p07y")
    End Sub

    ''' <summary>
    ''' Aligns Text into columns StartPosition..EndPosition and then prefixes an ESC ! print-mode
    ''' sequence. The defaults cover the full 56-column layout used by the other builders.
    ''' </summary>
    Public Function LineText(ByVal Text As String, ByVal IsBold As Boolean, ByVal IsUnderLine As Boolean, ByVal TextAlign As Integer, Optional ByVal StartPosition As Integer = 1, Optional ByVal EndPosition As Integer = 56) As String
        
        ' Any TextAlign other than 1, 2 or 3 leaves Text exactly as passed, with no padding or
        ' wrapping.
        Select Case TextAlign
            Case 1 ' 1 for left alignment
                Text = LeftAlign(Text, StartPosition, EndPosition)
            Case 2 ' 2 for center alignment
                Text = MiddleAlign(Text, StartPosition, EndPosition)
            Case 3 ' 3 for right alignment
                Text = RightAlign(Text, StartPosition, EndPosition)

        End Select

        ' The four results differ only in the mode byte after ESC !, picked by the bold and
        ' underline flags. The prefix appears once at the very start, ahead of every wrapped line
        ' the alignment produced.
        If IsBold Then

            If IsUnderLine Then
                Return Chr(27) & "!" & Chr(137) & Text
            Else
                Return Chr(27) & "!" & Chr(9) & Text
            End If

        Else

            If IsUnderLine Then
                Return Chr(27) & "!" & Chr(129) & Text
            Else
                Return Chr(27) & "!" & Chr(1) & Text
            End If

        End If
    End Function

    ''' <summary>
    ''' Centers Text in columns iStartPosition..EndPosition. Text wider than the column is cut into
    ''' column-wide chunks, each centered on its own line.
    ''' </summary>
    Private Function MiddleAlign(ByVal Text As String, Optional ByVal iStartPosition As Integer = 1, Optional ByVal EndPosition As Integer = 56) As String
        Dim dPosition, i, iTextLength As Integer
        Dim sTempRemaining, sTempText, sTempDisplay As String

        sTempRemaining = ""
        sTempText = ""

        ' Column width; for example, 1..40 gives 40.
        i = EndPosition + 1 - iStartPosition
        sTempRemaining = Text

        ' The loop stops once the remainder is blank, so trailing spaces never produce an extra
        ' line. Empty or all-blank Text returns an empty string, and Nothing raises an error at
        ' Trim.
        Do While Not sTempRemaining.Trim() = ""

            iTextLength = sTempRemaining.Trim().Length

            If i >= iTextLength Then
                ' Centering uses the trimmed length but appends the untrimmed remainder. Example:
                ' "TOTAL" in 1..40 gives Truncate(35 / 2) = 17 leading spaces.
                dPosition = iStartPosition - 1 + System.Math.Truncate((i - iTextLength) / 2)
                If sTempText.Trim() = "" Then
                    sTempText = Space(dPosition) + sTempRemaining

                Else
                    sTempText += vbCrLf + Space(dPosition) + sTempRemaining
                End If

                sTempRemaining = ""
            Else
                ' Takes exactly one column's worth of characters, spaces included, and centers it
                ' by its trimmed length.
                sTempDisplay = Mid(sTempRemaining, 1, i)
                iTextLength = sTempDisplay.Trim().Length
                dPosition = iStartPosition - 1 + System.Math.Truncate((i - iTextLength) / 2)
                If sTempText.Trim() = "" Then
                    sTempText = Space(dPosition) + sTempDisplay
                Else
                    sTempText += vbCrLf + Space(dPosition) + sTempDisplay
                End If

                ' Continues with the character right after the chunk; no attempt is made to break
                ' at a space.
                sTempRemaining = Mid(sTempRemaining, i + 1)
            End If

        Loop

        Return sTempText
    End Function

    ''' <summary>
    ''' Left-aligns Text from iStartPosition, wrapping at the column width. Empty, blank and Nothing
    ''' Text behave as in MiddleAlign.
    ''' </summary>
    Private Function LeftAlign(ByVal Text As String, Optional ByVal iStartPosition As Integer = 1, Optional ByVal EndPosition As Integer = 56) As String
        Dim dPosition, i, iTextLength As Integer
        Dim sTempRemaining, sTempText, sTempDisplay As String

        sTempRemaining = ""
        sTempText = ""

        i = EndPosition + 1 - iStartPosition
        ' Every line, whether a full chunk or the final piece, gets the same StartPosition - 1
        ' indent. For example, LeftAlign("CASH", 8, 56) gives seven spaces and then CASH.
        dPosition = iStartPosition - 1
        sTempRemaining = Text

        Do While Not sTempRemaining.Trim() = ""

            iTextLength = sTempRemaining.Trim().Length

            ' The fit test uses the trimmed length, but the piece is appended with its own leading
            ' and trailing spaces.
            If i >= iTextLength Then
                If sTempText.Trim() = "" Then
                    sTempText = Space(dPosition) + sTempRemaining
                Else
                    sTempText += vbCrLf + Space(dPosition) + sTempRemaining
                End If
                sTempRemaining = ""
            Else
                sTempDisplay = Mid(sTempRemaining, 1, i)
                iTextLength = sTempDisplay.Trim().Length
                If sTempText.Trim() = "" Then
                    sTempText = Space(dPosition) + sTempDisplay
                Else
                    sTempText += vbCrLf + Space(dPosition) + sTempDisplay
                End If

                sTempRemaining = Mid(sTempRemaining, i + 1)
            End If

        Loop

        Return sTempText
    End Function

    ''' <summary>
    ''' Right-aligns Text so its last piece ends at EndPosition. Empty, blank and Nothing Text
    ''' behave as in MiddleAlign.
    ''' </summary>
    Private Function RightAlign(ByVal Text As String, Optional ByVal iStartPosition As Integer = 1, Optional ByVal EndPosition As Integer = 56) As String
        Dim dPosition, i, iTextLength As Integer
        Dim sTempRemaining, sTempText, sTempDisplay As String

        sTempRemaining = ""
        sTempText = ""

        i = EndPosition + 1 - iStartPosition
        ' When text overflows, its full-width chunks keep this plain indent; only the last piece,
        ' handled in the fitting branch, is padded to end at EndPosition.
        dPosition = iStartPosition - 1
        sTempRemaining = Text

        Do While Not sTempRemaining.Trim() = ""

            iTextLength = sTempRemaining.Trim().Length

            If i >= iTextLength Then
                ' Example: "$12.50" in 1..10 has width 10 and length 6, so it gets 4 leading
                ' spaces.
                dPosition = iStartPosition - 1 + (i - iTextLength)
                If sTempText.Trim() = "" Then
                    sTempText = Space(dPosition) + sTempRemaining

                Else
                    sTempText += vbCrLf + Space(dPosition) + sTempRemaining
                End If
                sTempRemaining = ""
            Else
                sTempDisplay = Mid(sTempRemaining, 1, i)
                iTextLength = sTempDisplay.Trim().Length

                If sTempText.Trim() = "" Then
                    sTempText = Space(dPosition) + sTempDisplay
                Else
                    sTempText += vbCrLf + Space(dPosition) + sTempDisplay
                End If
                sTempRemaining = Mid(sTempRemaining, i + 1)
            End If

        Loop

        Return sTempText
    End Function

    ''' <summary>
    ''' Single-line right alignment that measures the untrimmed text. All-blank text is therefore
    ''' padded rather than dropped: "  " in 1..3 returns three spaces. Text wider than the column is
    ''' cut to its first width characters, and the rest is discarded.
    ''' </summary>
    Private Function RightAlignPettyCash(ByVal Text As String, Optional ByVal iStartPosition As Integer = 1, Optional ByVal EndPosition As Integer = 56) As String
        Dim dPosition, i, iTextLength As Integer
        Dim sTempRemaining, sTempText, sTempDisplay As String

        sTempRemaining = ""
        sTempText = ""

        i = EndPosition + 1 - iStartPosition
        dPosition = iStartPosition - 1
        sTempRemaining = Text

        iTextLength = sTempRemaining.Length

        If i >= iTextLength Then
            dPosition = iStartPosition - 1 + (i - iTextLength)
            If sTempText.Trim() = "" Then
                sTempText = Space(dPosition) + sTempRemaining

            Else
                sTempText += vbCrLf + Space(dPosition) + sTempRemaining
            End If
            sTempRemaining = ""
        Else
            sTempDisplay = Mid(sTempRemaining, 1, i)
            iTextLength = sTempDisplay.Length

            If sTempText.Trim() = "" Then
                sTempText = Space(dPosition) + sTempDisplay
            Else
                sTempText += vbCrLf + Space(dPosition) + sTempDisplay
            End If
            sTempRemaining = Mid(sTempRemaining, i + 1)
        End If


        Return sTempText
    End Function
   
    ''' <summary>
    ''' Builds one item row of 56 columns: quantity right-aligned in 3, a space, the name in 41
    ''' columns plus a space, and the price right-aligned in 10. Names longer than 41 characters
    ''' continue on further lines.
    ''' </summary>
    Private Function DetailLine(ByVal Quantity As Integer, ByVal ProductName As String, ByVal Price As Decimal, ByVal CurrencySymbol As String) As String
        Dim StartPosition, TabSpace1, ProductNameLength, Remaining1, TabSpace2, Remaining2, EndPosition As Integer

        Dim DisplayProductDescription1, DisplayProductDescription2, ProductDetails As String

        StartPosition = 3

        ProductNameLength = 41

        TabSpace2 = 10
        TabSpace1 = 1
        EndPosition = 56

        DisplayProductDescription1 = ""
        DisplayProductDescription2 = ""
        ProductDetails = ""

        ' Names that fit are trimmed. Longer names are split at character 41 without trimming, so
        ' a leading space stays in the first part.
        If ProductNameLength >= ProductName.Trim().Length Then
            DisplayProductDescription1 = ProductName.Trim()
        Else
            DisplayProductDescription1 = Mid(ProductName, 1, ProductNameLength)
            DisplayProductDescription2 = Mid(ProductName, ProductNameLength + 1)
        End If

        If Not DisplayProductDescription2.Trim() = "" Then
            ' Continuation lines cover columns 5..45, which is 4 spaces of indent and a width of
            ' 41, so wrapped text sits under the name column.
            DisplayProductDescription2 = vbCrLf & LeftAlign(DisplayProductDescription2, StartPosition + TabSpace1 + 1, EndPosition - (TabSpace2 + TabSpace1))
        End If

        ' Number of spaces needed to pad the name column to 41, from the trimmed length.
        Remaining1 = ProductNameLength - DisplayProductDescription1.Trim().Length

        ' Quantity is converted to text and right-aligned, so 2 becomes "  2". Math.Round on the
        ' Decimal price rounds half to even, so 1.005 becomes 1.00. The currency symbol and the
        ' price are joined before being aligned in 10 columns.
        ProductDetails = RightAlign(Quantity, 1, 3) & Space(TabSpace1) & DisplayProductDescription1 & Space(TabSpace1 + Remaining1) & RightAlign((CurrencySymbol & System.Math.Round(Price, 2)).Trim, 1, 10) & DisplayProductDescription2


        Return ProductDetails
    End Function

    ''' <summary>
    ''' Same row layout as DetailLine but with no quantity; the first three columns are left blank.
    ''' </summary>
    Private Function DetailLinePettyCash(ByVal ProductName As String, ByVal Price As Decimal, ByVal CurrencySymbol As String) As String
        Dim StartPosition, TabSpace1, ProductNameLength, Remaining1, TabSpace2, Remaining2, EndPosition As Integer

        Dim DisplayProductDescription1, DisplayProductDescription2, ProductDetails As String

        StartPosition = 3

        ProductNameLength = 41
        TabSpace2 = 10
        TabSpace1 = 1
        EndPosition = 56

        DisplayProductDescription1 = ""
        DisplayProductDescription2 = ""

        ProductDetails = ""

        If ProductNameLength >= ProductName.Trim().Length Then
            DisplayProductDescription1 = ProductName.Trim()
        Else
            DisplayProductDescription1 = Mid(ProductName, 1, ProductNameLength)
            DisplayProductDescription2 = Mid(ProductName, ProductNameLength + 1)
        End If

        If Not DisplayProductDescription2.Trim() = "" Then
            DisplayProductDescription2 = vbCrLf & LeftAlign(DisplayProductDescription2, StartPosition + TabSpace1 + 1, EndPosition - (TabSpace2 + TabSpace1))
        End If

        Remaining1 = ProductNameLength - DisplayProductDescription1.Trim().Length

        ' RightAlignPettyCash turns "  " into three spaces; RightAlign would return an empty
        ' string and shift the row left by three columns.
        ProductDetails = RightAlignPettyCash("  ", 1, 3) & Space(TabSpace1) & DisplayProductDescription1 & Space(TabSpace1 + Remaining1) & RightAlign((CurrencySymbol & System.Math.Round(Price, 2)).Trim, 1, 10) & DisplayProductDescription2


        Return ProductDetails
    End Function
   
    ''' <summary>
    ''' Same layout as DetailLinePettyCash, except that Price is a caption string placed in the
    ''' amount column without a currency symbol or rounding.
    ''' </summary>
    Private Function HeaderLinePettyCash(ByVal ProductName As String, ByVal Price As String) As String
        Dim StartPosition, TabSpace1, ProductNameLength, Remaining1, TabSpace2, Remaining2, EndPosition As Integer

        Dim DisplayProductDescription1, DisplayProductDescription2, ProductDetails As String

        StartPosition = 3

        ProductNameLength = 41
        TabSpace2 = 10
        TabSpace1 = 1
        EndPosition = 56

        DisplayProductDescription1 = ""
        DisplayProductDescription2 = ""

        ProductDetails = ""

        If ProductNameLength >= ProductName.Trim().Length Then
            DisplayProductDescription1 = ProductName.Trim()
        Else
            DisplayProductDescription1 = Mid(ProductName, 1, ProductNameLength)
            DisplayProductDescription2 = Mid(ProductName, ProductNameLength + 1)
        End If

        If Not DisplayProductDescription2.Trim() = "" Then
            DisplayProductDescription2 = vbCrLf & LeftAlign(DisplayProductDescription2, StartPosition + TabSpace1 + 1, EndPosition - (TabSpace2 + TabSpace1))
        End If

        Remaining1 = ProductNameLength - DisplayProductDescription1.Trim().Length

        ProductDetails = RightAlignPettyCash("  ", 1, 3) & Space(TabSpace1) & DisplayProductDescription1 & Space(TabSpace1 + Remaining1) & RightAlign((Price).Trim, 1, 10) & DisplayProductDescription2


        Return ProductDetails
    End Function

    
    ''' <summary>
    ''' Builds a cash drawer table row: a label of up to 10 columns and a space, then Expected and
    ''' Counted right-aligned in 10 columns, each followed by a 6-space gap, and Discrepancy in 11.
    ''' That makes 54 columns. Label overflow wraps to columns 5..45.
    ''' </summary>
    Private Function HeaderLineCashDrawer(ByVal Name As String, ByVal Expected As String, ByVal Counted As String, ByVal Discrepancy As String, ByVal bFirstLine As Boolean) As String
        Dim StartPosition, TabSpace1, LableLength, Remaining2, TabSpace2, EndPosition As Integer

        Dim DisplayLable1, DisplayLable2, LineDetails As String

        StartPosition = 3

        LableLength = 10
        TabSpace2 = 10
        TabSpace1 = 1
        EndPosition = 56

        DisplayLable1 = ""
        DisplayLable2 = ""

        LineDetails = ""

        If LableLength >= Name.Trim().Length Then
            DisplayLable1 = Name.Trim()
        Else
            DisplayLable1 = Mid(Name, 1, LableLength)
            DisplayLable2 = Mid(Name, LableLength + 1)
        End If

        If Not DisplayLable2.Trim() = "" Then
            DisplayLable2 = vbCrLf & LeftAlign(DisplayLable2, StartPosition + TabSpace1 + 1, EndPosition - (TabSpace2 + TabSpace1))
        End If

        ' On the first line the label is replaced by 5 spaces plus 6 more, which equals the 11
        ' columns a label and its space take up. This keeps the column captions over the values;
        ' any label overflow is still appended.
        If bFirstLine Then
            Remaining2 = LableLength - 5
            LineDetails = "     " & Space(TabSpace1 + Remaining2) & RightAlign(Expected.Trim(), 1, 10) & Space(TabSpace1 + Remaining2) & RightAlign(Counted.Trim(), 1, 10) & Space(TabSpace1 + Remaining2) & RightAlign(Discrepancy.Trim(), 1, 11) & DisplayLable2
        Else
            Remaining2 = LableLength - 5
            ' The label is padded to 10 columns plus one space by its trimmed length, matching the
            ' first-line width.
            LineDetails = LeftAlign(DisplayLable1, 1, 10) & Space(TabSpace1 + LableLength - DisplayLable1.Trim().Length) & RightAlign(Expected.Trim(), 1, 10) & Space(TabSpace1 + Remaining2) & RightAlign(Counted.Trim(), 1, 10) & Space(TabSpace1 + Remaining2) & RightAlign(Discrepancy.Trim(), 1, 11) & DisplayLable2
        End If

        Return LineDetails
    End Function
    
    ''' <summary>
    ''' Value row of the cash drawer table, with the same columns as HeaderLineCashDrawer.
    ''' </summary>
    Private Function DetailLineCashDrawer( _
        ByVal Name As String, _
        ByVal Expected As String, _
        ByVal Counted As String, _
        ByVal Discrepancy As String, _
        ByVal CurrencySymbol As String) As String
        Dim StartPosition, TabSpace1, LableLength, Remaining1, Remaining2, TabSpace2, EndPosition As Integer

        Dim DisplayLable1, DisplayLable2, LineDetails As String

        StartPosition = 3

        LableLength = 10
        TabSpace2 = 10
        TabSpace1 = 1
        EndPosition = 56

        DisplayLable1 = ""
        DisplayLable2 = ""

        LineDetails = ""

        If LableLength >= Name.Trim().Length Then
            DisplayLable1 = Name.Trim()
        Else
            DisplayLable1 = Mid(Name, 1, LableLength)
            DisplayLable2 = Mid(Name, LableLength + 1)
        End If

        If Not DisplayLable2.Trim() = "" Then
            DisplayLable2 = vbCrLf & LeftAlign(DisplayLable2, StartPosition + TabSpace1 + 1, EndPosition - (TabSpace2 + TabSpace1))
        End If

        Remaining1 = LableLength - DisplayLable1.Trim().Length
        Remaining2 = LableLength - 5
        ' The currency symbol is joined to each value before trimming and aligning, so it counts
        ' toward the 10 or 11 column widths.
        LineDetails = LeftAlign(DisplayLable1.Trim, 1, 10) & Space(TabSpace1 + Remaining1) & RightAlign((CurrencySymbol & Expected).Trim(), 1, 10) & Space(TabSpace1 + Remaining2) & RightAlign((CurrencySymbol & Counted).Trim(), 1, 10) & Space(TabSpace1 + Remaining2) & RightAlign((CurrencySymbol & Discrepancy).Trim(), 1, 11) & DisplayLable2

        Return LineDetails
    End Function

    ''' <summary>
    ''' Lays out four values right-aligned in 12-column fields separated by single spaces. The first
    ''' field occupies columns 6..17, so the row ends at column 56.
    ''' </summary>
    Private Function SummaryLine(ByVal Part1 As String, ByVal Part2 As String, ByVal Part3 As String, ByVal Part4 As String) As String

        Dim Part1Length, Part2Length, Part3Length, Part4Length, EndPosition, Remaining As Integer
        Part1Length = 12
        Part2Length = 12
        Part3Length = 12
        Part4Length = 12
        EndPosition = 56
        Remaining = 1
        Dim DisplayLine As String
        Dim SpacePadding, StartPosition As Integer
        StartPosition = 6
        DisplayLine = ""
        SpacePadding = 0

        ' A blank Part1 makes RightAlign return an empty string, so 12 + 6 - 1 = 17 extra spaces
        ' stand in for it. Part2 then still starts at column 19.
        If Part1.Trim() = "" Then
            SpacePadding = Part1Length + (StartPosition) - 1
        End If
        DisplayLine = RightAlign(Part1, StartPosition, Part1Length + StartPosition - 1) & Space(Remaining + SpacePadding) & RightAlign(Part2, 1, Part2Length) & Space(Remaining) & RightAlign(Part3, 1, Part3Length) & Space(Remaining) & RightAlign(Part4, 1, Part4Length)


        Return DisplayLine
    End Function

    
    ''' <summary>
    ''' Builds a payment row: the payment type left-aligned from column 8 in 36 columns, a space,
    ''' and the amount right-aligned in 12, ending at column 56.
    ''' </summary>
    Private Function PaymentLine(ByVal PaymentType As String, ByVal Payment As Decimal, ByVal CurrencySymbol As String) As String
        Dim Remaining, PaymentLineWithCurrency As String
        Dim StartPosition As Integer
        Dim ValueLength As Integer
        Dim LableLength As Integer = 8
        Dim TotalLength As Integer = 12
        Dim Remainingspace As Integer = 1
        Dim Spacepadding As Integer
        Dim TotalEndPosition As Integer = 56
        Dim DisplayPaymentType, DisplayRemainingPaymentType, LineDetails As String
        DisplayPaymentType = ""
        DisplayRemainingPaymentType = ""

        ' 56 - (8 + 12 + 1 - 1) = 36 columns are available for the payment type.
        ValueLength = TotalEndPosition - (LableLength + TotalLength + Remainingspace - 1)

        If ValueLength >= PaymentType.Trim().Length Then
            DisplayPaymentType = PaymentType.Trim()

        Else
            DisplayPaymentType = Mid(PaymentType, 1, ValueLength)
            DisplayRemainingPaymentType = Mid(PaymentType, ValueLength + 1)

        End If

        If Not DisplayRemainingPaymentType.Trim() = "" Then
            ' Overflow continues in columns 8..43, the same indent and width as the type field.
            DisplayRemainingPaymentType = vbCrLf & LeftAlign(DisplayRemainingPaymentType, LableLength, TotalEndPosition - (TotalLength + Remainingspace))
        End If

        Spacepadding = ValueLength - DisplayPaymentType.Trim().Length

        PaymentLineWithCurrency = (CurrencySymbol & System.Math.Round(Payment, 2)).Trim

        LineDetails = LeftAlign(DisplayPaymentType, LableLength, 56) & Space(Remainingspace + Spacepadding) & RightAlign(PaymentLineWithCurrency, 1, 12) & DisplayRemainingPaymentType


        Return LineDetails
    End Function

    
    ''' <summary>
    ''' Same layout as PaymentLine but with the type field starting at column 35, which leaves it
    ''' only 9 columns.
    ''' </summary>
    Private Function PaymentLinePettyCash(ByVal PaymentType As String, ByVal Payment As Decimal, ByVal CurrencySymbol As String) As String

        Dim Remaining, PaymentLineWithCurrency As String
        Dim StartPosition As Integer
        Dim ValueLength As Integer
        Dim LableLength As Integer = 35
        Dim TotalLength As Integer = 12
        Dim Remainingspace As Integer = 1
        Dim Spacepadding As Integer
        Dim TotalEndPosition As Integer = 56
        Dim DisplayPaymentType, DisplayRemainingPaymentType, LineDetails As String
        DisplayPaymentType = ""
        DisplayRemainingPaymentType = ""

        ' 56 - (35 + 12 + 1 - 1) = 9; overflow wraps in columns 35..43.
        ValueLength = TotalEndPosition - (LableLength + TotalLength + Remainingspace - 1)

        If ValueLength >= PaymentType.Trim().Length Then
            DisplayPaymentType = PaymentType.Trim()
        Else
            DisplayPaymentType = Mid(PaymentType, 1, ValueLength)
            DisplayRemainingPaymentType = Mid(PaymentType, ValueLength + 1)
        End If

        If Not DisplayRemainingPaymentType.Trim() = "" Then
            DisplayRemainingPaymentType = vbCrLf & LeftAlign(DisplayRemainingPaymentType, LableLength, TotalEndPosition - (TotalLength + Remainingspace))
        End If

        Spacepadding = ValueLength - DisplayPaymentType.Trim().Length

        PaymentLineWithCurrency = (CurrencySymbol & System.Math.Round(Payment, 2)).Trim

        LineDetails = LeftAlign(DisplayPaymentType, LableLength, 56) & Space(Remainingspace + Spacepadding) & RightAlign(PaymentLineWithCurrency, 1, 12) & DisplayRemainingPaymentType

        Return LineDetails
    End Function

    ''' <summary>
    ''' Writes a label from column 1, padded to LableLength, then the description after it. A
    ''' description too long for the rest of the 56 columns continues on lines indented to where the
    ''' description starts.
    ''' </summary>
    Private Function FooterDetails(ByVal LableLength As Integer, ByVal LablaName As String, ByVal Description As String, Optional ByVal IsLableLengthZero As Boolean = False) As String
        Dim DescriptionLength, MaxLengthOfDescription, SpaceLeftOfLable, TotalLengthOfLable, Resendingspace, DescriptionStartPosition, TotalEndPosition As Integer
        Dim FooterDescription As String
        Dim DisplayDescription, RemainingText, FooterLine As String
        FooterLine = ""

        Resendingspace = 1

        ' True removes the separator space, so a LableLength of 0 lets the description use the
        ' full 56 columns.
        If IsLableLengthZero Then
            DescriptionStartPosition = 0
        Else
            DescriptionStartPosition = 1
        End If

        TotalEndPosition = 56

        DisplayDescription = ""
        RemainingText = ""

        ' The trimmed label must not be longer than LableLength, because Space raises an error for
        ' a negative count.
        SpaceLeftOfLable = LableLength - LablaName.Trim().Length

        TotalLengthOfLable = Resendingspace + LableLength + DescriptionStartPosition

        ' Example: a LableLength of 10 with the separator gives TotalLengthOfLable 12. The
        ' description then starts at column 12 and may hold 57 - 12 = 45 characters.
        MaxLengthOfDescription = TotalEndPosition + 1 - TotalLengthOfLable

        If MaxLengthOfDescription >= Description.Trim().Length Then
            DisplayDescription = Description

        Else
            DisplayDescription = Mid(Description, 1, MaxLengthOfDescription)
            RemainingText = Mid(Description, MaxLengthOfDescription + 1)

        End If

        If Not RemainingText.Trim() = "" Then
            RemainingText = vbCrLf & LeftAlign(RemainingText, TotalLengthOfLable, TotalEndPosition)
        End If

        FooterLine = LeftAlign(LablaName, Resendingspace, 56) & Space(DescriptionStartPosition) & Space(SpaceLeftOfLable) & LeftAlign(DisplayDescription, 1, 56) & RemainingText


        Return FooterLine
    End Function

    ''' <summary>
    ''' Same as the other FooterDetails but always uses one separator space and puts CurrencySymbol
    ''' before the first description piece. The 4-argument call picks this overload when the last
    ''' argument is a String.
    ''' </summary>
    Private Function FooterDetails(ByVal LableLength As Integer, ByVal LablaName As String, ByVal Description As String, ByVal CurrencySymbol As String) As String
        Dim DescriptionLength, MaxLengthOfDescription, SpaceLeftOfLable, TotalLengthOfLable, Resendingspace, DescriptionStartPosition, TotalEndPosition As Integer
        Dim FooterDescription As String
        Dim DisplayDescription, RemainingText, FooterLine As String
        FooterLine = ""

        Resendingspace = 1
        DescriptionStartPosition = 1

        TotalEndPosition = 56

        DisplayDescription = ""
        RemainingText = ""

        SpaceLeftOfLable = LableLength - LablaName.Trim().Length

        TotalLengthOfLable = Resendingspace + LableLength + DescriptionStartPosition

        MaxLengthOfDescription = TotalEndPosition + 1 - TotalLengthOfLable

        If MaxLengthOfDescription >= Description.Trim().Length Then
            DisplayDescription = Description

        Else
            DisplayDescription = Mid(Description, 1, MaxLengthOfDescription)
            RemainingText = Mid(Description, MaxLengthOfDescription + 1)

        End If

        If Not RemainingText.Trim() = "" Then
            RemainingText = vbCrLf & LeftAlign(RemainingText, TotalLengthOfLable, TotalEndPosition)
        End If

        ' The description limit is measured without the symbol, so the symbol widens the first
        ' line by its own length.
        FooterLine = LeftAlign(LablaName, Resendingspace, 56) & Space(DescriptionStartPosition) & Space(SpaceLeftOfLable) & LeftAlign(CurrencySymbol & DisplayDescription, 1, 56) & RemainingText

        Return FooterLine
    End Function

    
    ''' <summary>
    ''' Repeats Character from StartPosition to EndPosition on NoOfLines lines, for example "-" in
    ''' 1..56 for a 56-dash rule. A NoOfLines below 1 returns an empty string.
    ''' </summary>
    Private Function GetCharacterLine(ByVal Character As String, ByVal StartPosition As Integer, ByVal EndPosition As Integer, ByVal NoOfLines As Integer) As String
        Dim CharacterLine As String = ""

        For i As Integer = 1 To NoOfLines
            ' The separator test trims the text so far, so a blank Character never gets line
            ' breaks, and its lines run together into one.
            If Not CharacterLine.Trim() = "" Then
                CharacterLine += vbCrLf
            End If
            CharacterLine += Space(StartPosition - 1)

            For j As Integer = StartPosition To EndPosition
                CharacterLine += Character
            Next
        Next

        Return CharacterLine
    End Function


End Module
