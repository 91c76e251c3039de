' Imports despatch records for fulfilment orders from an Excel workbook or a CSV file, turns them
' into header, detail and item rows, and submits them through the web service before mailing each
' resulting despatch. The user picks a supplier, then btnFile_Click reads the file into the
' XlsData table of DtSet, drops blank rows and can append CourierID values as extra item rows.
' btnOK_Click then runs FillGrid to check the headers and fill dsAllData, saves it, and calls one
' of two processing services chosen by bPurchaseOrderFulfilmentProcess. Option Compare Text makes
' every = and <> on strings in this file ignore case, so order numbers "ab1" and "AB1" compare
' equal.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.IO
Imports Microsoft.Office.Interop
Imports System.Data.OleDb


Public Class frmImportFulfilmentDespatchOrder
    Inherits frmBase

#Region "Variable Declarations..."
    ''' <summary>
    ''' Full path chosen in the file dialog. ReadExcelFile and FirstSheetName read from it, while
    ''' txtFilePath only shows the file name, so this field must be set before either of them runs.
    ''' </summary>
    Private sXlsFilepath As String
    ''' <summary>
    ''' Connection string pieces that are rebuilt on every ReadExcelFile call: the provider, the
    ''' Excel version for Extended Properties, and the bracketed sheet name returned by
    ''' FirstSheetName.
    ''' </summary>
    Private sProvider As String
    Private sXlsVer As String
    Private sXlsSheetName As String
    ''' <summary>
    ''' Raw rows of the chosen file are held in its table "XlsData". It is Nothing after a discard
    ''' or a failed CSV read, and btnOK_Click tests for that, and for an empty first table, before
    ''' importing.
    ''' </summary>
    Private DtSet As New DataSet
    Private Const CustomerSortKey As String = "[ExternalOrderNo], Asc"
    Const miComboRowIndex As Integer = 0

    ''' <summary>
    ''' btnFile_Click replaces this with the empty table set returned by the web service, so
    ''' tblFulfilmentDespatchImport, tblFulfilmentDespatchImportDetail and
    ''' tblFulfilmentDespatchImportItem exist before FillGrid writes to them. btnOK_Click and the
    ''' discard button clear only its rows, which keeps that schema between attempts.
    ''' </summary>
    Private dsAllData As New DataSet
    ''' <summary>
    ''' Set True once the save call returns, and False when a new file is chosen or the import is
    ''' discarded.
    ''' </summary>
    Private bFileImported As Boolean
    ''' <summary>
    ''' Filled by FillGrid's ArgumentException handler with an "Expected column ... was not found"
    ''' sentence built from the exception text. btnOK_Click resets it before each attempt.
    ''' </summary>
    Private sColumnErrorr As String = ""
    Private sFilter As String
    ''' <summary>
    ''' Collects row-level warnings, one per line, from FillGrid (a Despatch Date or Weight the
    ''' detail table would not take). btnOK_Click later puts a column heading in front of them and
    ''' joins them to the service's reply. These warnings alone never stop the import.
    ''' </summary>
    Private sWebMessage As String = ""
    ''' <summary>
    ''' Collects one line per order group whose Cust.Ord.No is blank. When it is non-empty at the
    ''' end of FillGrid, the import stops and the field is reset.
    ''' </summary>
    Private sExternalNoError As String = ""
    ''' <summary>
    ''' Copied from the e-business process settings on load. It decides whether the delivery-method
    ''' box is ticked while the configured supplier is selected.
    ''' </summary>
    Private bSendDeliveryMethodasColumn As Boolean = False
    ''' <summary>
    ''' True routes processing to ProcessFulfillmentDespatchOrdersForWithoutEbusinessProcess, and
    ''' False routes it to ProcessFulfillmentDespatchOrders. It is False only while the configured
    ''' e-business supplier is selected.
    ''' </summary>
    Private bPurchaseOrderFulfilmentProcess As Boolean = False
    ''' <summary>
    ''' intSupplierID is the supplier currently shown, and it is sent in the saved header's
    ''' SupplierID column. intEBusinessSupplierID keeps the supplier from the e-business settings so
    ''' that btnSelectSupplier_Click can tell when the user returns to it. Both stay 0 when no such
    ''' supplier is configured.
    ''' </summary>
    Private intSupplierID As Integer
    Private intEBusinessSupplierID As Integer
    ''' <summary>
    ''' Set by btnFile_Click from the file extension after the read. The column checks, FillGrid and
    ''' the CourierID merge all branch on it, and its default of 0 matches neither enum value, so
    ''' before a file is chosen every mode-specific block is skipped.
    ''' </summary>
    Private eImportMode As ImportMode

#End Region

#Region "Property for Fulfilment Despatch Import Detail Table"
    ''' <summary>
    ''' Counter for temporary detail IDs. Each read of the property below lowers it by one before
    ''' returning it, so successive detail rows get -1, -2, -3 and so on. AddItems and
    ''' AddItemsForExcel read this field directly, without decrementing it, so their items carry the
    ''' ID of the detail row created just before them.
    ''' </summary>
    Private iFulfilmentDespatchImportDetailID As Integer = 0
    Public ReadOnly Property FulfilmentDespatchImportDetailID() As Integer
        Get
            ' Reading this property changes state. Any extra read, including a debugger watch,
            ' uses up an ID and breaks the link between a detail row and the items added after it.
            iFulfilmentDespatchImportDetailID -= 1
            Return iFulfilmentDespatchImportDetailID
        End Get
    End Property
#End Region

#Region "Remove blank rows"
    ''' <summary>
    ''' Removes in place every row whose cells are all empty or whitespace. For each row the cells
    ''' are checked left to right, and the scan stops at the first cell with text. A Nothing table
    ''' is left alone, and any exception is swallowed. With zero columns the column scan never runs,
    ''' so every row counts as blank and all rows are removed.
    ''' </summary>
    Function RemoveEmptyRows(ByVal dtTable As DataTable)
        Try
            If dtTable Is Nothing Then Exit Function
            Dim bBlankRow As Boolean = False
            Dim iRow As Integer = 0
            Dim iColumns As Integer = dtTable.Columns.Count 'set the column count here variable so you don't call in loop will be a big to the loop get all items over and over each time going threw the loop
            Dim iRows As Integer = dtTable.Rows.Count 'set the row count here variable so you don't call in loop will be a big to the loop get all items over and over each time going threw the loop
            ' The upper bound is the starting count, but the guard below exits once iRow reaches
            ' the current count, which shrinks with each removal. Example with rows [data, blank,
            ' blank, data]: index 1 is removed and iRow steps back to 0. Index 1, now the second
            ' blank, is checked next and removed. The data row that moves to index 1 is kept, and
            ' at iRow 2 the count of 2 ends the loop.
            For iRow = 0 To iRows
                If iRow >= dtTable.Rows.Count Then Exit For
                Dim dr As DataRow = dtTable.Rows(iRow)
                Dim iCol As Integer = 0
                bBlankRow = True
                While iCol <> iColumns
                    ' Concatenating with "" turns DBNull into an empty string, so a null cell and
                    ' a cell of spaces both count as blank. Any cell with text sets bBlankRow to
                    ' False and ends the column scan.
                    bBlankRow = IsDBNull(IIf((dr.Item(iCol) & "").ToString.Trim = "", DBNull.Value, dr.Item(iCol)))
                    If Not bBlankRow Then
                        Exit While
                    Else
                        iCol += 1
                    End If
                End While
                If bBlankRow Then
                    dtTable.Rows.RemoveAt(iRow)
                    ' Stepping back makes the next pass check the row that slid into this index
                    ' after RemoveAt, so that row is not skipped.
                    iRow -= 1
                    bBlankRow = False 'because row was a blank reset the check to false so we don't keep deleting rows.
                End If
            Next iRow
        Catch ex As Exception

        End Try


    End Function
#End Region

#Region "Check Column Names & Sequence"

    ''' <summary>
    ''' Returns one line for each required header the table lacks, or an empty string when all are
    ''' present. Column order is checked separately by CheckColumnSequence, and extra columns are
    ''' not reported. An exception is returned as its message, so the caller treats it like a
    ''' validation error.
    ''' </summary>
    Public Function CheckColumnNames(ByVal dt As DataTable) As String
        Try
            Dim sError As String = ""
            If eImportMode = ImportMode.Excel Then

                ' Excel names use '#' where the template header has a period, which is how the OLE
                ' DB Excel provider reports such headers; btnFile_Click's Excel message calls this
                ' column 'Cust.Ord.No.'. Weight is required here, and every item column carries
                ' the suffix 1.
                Dim sExcelColumns As String() = New String() {"Cust#Ord#No#", "Dealer A/C No#", "Despatch Date", "Courier Reference", "Weight", _
                                                               "PNO1", "QTY1", "Price1", "Phone Number1", "SIM1", "IMEI1", "Serial1"}
                For Each column As String In sExcelColumns
                    If Not dt.Columns.Contains(column) Then
                        If ("" & sError) = "" Then
                            sError = "Expected column '" & column & "' was not found in the selected document."
                        Else
                            sError += vbCrLf & "Expected column '" & column & "' was not found in the selected document."
                        End If
                    End If
                Next

            ElseIf eImportMode = ImportMode.CSV Then

                ' CSV headers keep their periods and have no item suffix. Weight is left out so
                ' that files with and without it both pass. CheckColumnSequence chooses the layout
                ' by whether Weight is present.
                Dim sCSVColumns As String() = New String() {"Cust.Ord.No", "Dealer A/C No", "Despatch Date", "Courier Reference", "PNO", _
                                                            "QTY", "Price", "Phone Number", "SIM", "IMEI", "Serial"}

                For Each column As String In sCSVColumns
                    If Not dt.Columns.Contains(column) Then
                        If ("" & sError) = "" Then
                            sError = "Expected column '" & column & "' was not found in the selected document."
                        Else
                            sError += vbCrLf & "Expected column '" & column & "' was not found in the selected document."
                        End If
                    End If
                Next

            End If

            Return sError
        Catch ex As Exception
            Return ex.Message

        End Try

    End Function

    ''' <summary>
    ''' Compares the table's first 12 column names (11 for a CSV without Weight) with the template
    ''' at the same 1-based position, trimmed and upper-cased, and returns one line per mismatch.
    ''' Columns beyond the template are ignored. A table with fewer columns has only its existing
    ''' positions checked, so missing ones are left to CheckColumnNames. Example: an Excel sheet
    ''' without Weight has PNO1 in position 5, so 'Weight' and 'PNO1' through 'IMEI1' are reported,
    ''' while the absent twelfth position is not.
    ''' </summary>
    Public Function CheckColumnSequence(ByVal dt As DataTable) As String
        Try
            Const miFirstColumn As Integer = 1
            Dim msg As String = ""
            If eImportMode = ImportMode.Excel Then

                Dim sExcelColumns As String() = {"Cust#Ord#No#", _
                                                 "Dealer A/C No#", _
                                                 "Despatch Date", _
                                                 "Courier Reference", _
                                                 "Weight", _
                                                 "PNO1", _
                                                 "QTY1", _
                                                 "Price1", _
                                                 "Phone Number1", _
                                                 "SIM1", _
                                                 "IMEI1", _
                                                 "Serial1"}

                ' miColumnIndex counts 1-based positions as the loop walks the table's columns,
                ' and each Case n compares against template entry n - 1.
                Dim miColumnIndex As Integer = miFirstColumn
                For Each column As DataColumn In dt.Columns
                    Select Case miColumnIndex
                        Case 1
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(0).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(0) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(0) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 2
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(1).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(1) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(1) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 3
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(2).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(2) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(2) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 4
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(3).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(3) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(3) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 5
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(4).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(4) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(4) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 6
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(5).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(5) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(5) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 7
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(6).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(6) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(6) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 8
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(7).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(7) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(7) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 9
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(8).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(8) & "' was not found in correct column sequence in the filein the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(8) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 10
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(9).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(9) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(9) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 11
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(10).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(10) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(10) & "' was not found in correct column sequence in the file."
                                End If
                            End If
                        Case 12
                            If column.ColumnName.Trim.ToUpper <> sExcelColumns(11).Trim.ToUpper Then
                                If "" & msg = "" Then
                                    msg = "Column '" & sExcelColumns(11) & "' was not found in correct column sequence in the file."
                                Else
                                    msg += vbCrLf & "Column '" & sExcelColumns(11) & "' was not found in correct column sequence in the file."
                                End If
                            End If

                    End Select
                    miColumnIndex += 1 'move to the next column
                Next

            ElseIf eImportMode = ImportMode.CSV Then
                ' A CSV file may or may not include Weight. When it does, Weight must be the fifth
                ' column, as in the Excel layout.
                If dt.Columns.Contains("Weight") Then


                    Dim sCSVColumns As String() = {"Cust.Ord.No", _
                                                    "Dealer A/C No", _
                                                    "Despatch Date", _
                                                    "Courier Reference", _
                                                    "Weight", _
                                                    "PNO", _
                                                    "QTY", _
                                                    "Price", _
                                                    "Phone Number", _
                                                    "SIM", _
                                                    "IMEI", _
                                                    "Serial"}
                    Dim miColumnIndex As Integer = miFirstColumn
                    For Each column As DataColumn In dt.Columns
                        Select Case miColumnIndex
                            Case 1
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(0).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(0) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(0) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 2
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(1).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(1) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(1) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 3
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(2).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(2) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(2) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 4
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(3).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(3) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(3) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 5
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(4).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(4) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(4) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 6
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(5).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(5) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(5) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 7
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(6).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(6) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(6) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 8
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(7).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(7) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(7) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 9
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(8).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(8) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(8) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 10
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(9).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(9) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(9) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 11
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(10).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(10) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(10) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 12
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(11).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(11) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(11) & "' was not found in correct column sequence in the file."
                                    End If
                                End If

                        End Select
                        miColumnIndex += 1 'move to the next column
                    Next
                Else

                    ' Without Weight the CSV template has 11 columns and PNO moves to position 5.
                    ' A twelfth column, if present, is not checked.
                    Dim sCSVColumns As String() = {"Cust.Ord.No", _
                                                    "Dealer A/C No", _
                                                    "Despatch Date", _
                                                    "Courier Reference", _
                                                    "PNO", _
                                                    "QTY", _
                                                    "Price", _
                                                    "Phone Number", _
                                                    "SIM", _
                                                    "IMEI", _
                                                    "Serial"}
                    Dim miColumnIndex As Integer = miFirstColumn
                    For Each column As DataColumn In dt.Columns
                        Select Case miColumnIndex
                            Case 1
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(0).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(0) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(0) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 2
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(1).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(1) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(1) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 3
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(2).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(2) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(2) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 4
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(3).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(3) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(3) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 5
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(4).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(4) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(4) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 6
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(5).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(5) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(5) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 7
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(6).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(6) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(6) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 8
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(7).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(7) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(7) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 9
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(8).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(8) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(8) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 10
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(9).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(9) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(9) & "' was not found in correct column sequence in the file."
                                    End If
                                End If
                            Case 11
                                If column.ColumnName.Trim.ToUpper <> sCSVColumns(10).Trim.ToUpper Then
                                    If "" & msg = "" Then
                                        msg = "Column '" & sCSVColumns(10) & "' was not found in correct column sequence in the file."
                                    Else
                                        msg += vbCrLf & "Column '" & sCSVColumns(10) & "' was not found in correct column sequence in the file."
                                    End If
                                End If

                        End Select
                        miColumnIndex += 1 'move to the next column
                    Next

                End If
            End If
            Return msg
        Catch ex As Exception
            Return ex.Message

        End Try

    End Function

#End Region

#Region "Load Excel File"

    ''' <summary>
    ''' Fills DtSet with a table "XlsData" holding every row of the workbook's first listed sheet.
    ''' It first tries the Jet 4.0 provider with Excel 8.0 properties, and any exception there makes
    ''' it retry with the ACE 12.0 provider and Excel 12.0 properties. If FirstSheetName returns an
    ''' empty name, txtFilePath is cleared and "Invalid sheet name." is reported. If the second
    ''' attempt fails, txtFilePath is cleared and the exception text is shown. A sheet with no rows
    ''' leaves an empty XlsData table, which btnOK_Click reports as "No records found to import."
    ''' </summary>
    Private Sub ReadExcelFile()
        Dim da As OleDbDataAdapter
        Dim xCon As OleDbConnection = Nothing
        Dim cmdCustomers As String
        Dim sExtInf As String = sXlsFilepath
        Dim sXlsHdr As String = ""

        sProvider = "provider=Microsoft.Jet.OLEDB.4.0; data source='"
        sXlsVer = "8.0"
        ' IMEX=1 asks the Excel driver to read columns of mixed types as text.
        sXlsHdr = "; IMEX=1;"
        ' FirstSheetName replaces this name before any query, so the sheet actually read is the
        ' first row of the provider's table list.
        sXlsSheetName = "[Web Sale Import Template$]"
        ' A fresh DataSet on each call stops Fill from appending rows from an earlier file to
        ' XlsData.
        DtSet = New DataSet

        Try

            xCon = New OleDbConnection(sProvider & sExtInf & " '; Extended Properties=""Excel " & sXlsVer & sXlsHdr & """")
            'Obtain the name of the first Spreadsheet Table in workbook.
            sXlsSheetName = FirstSheetName(xCon)

            If "" & sXlsSheetName = "" Then
                xCon.Close()
                txtFilePath.Text = ""
                MsgBox("Invalid sheet name.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            cmdCustomers = "select * from " & sXlsSheetName & ""
            da = New OleDbDataAdapter(cmdCustomers, xCon)
            da.Fill(DtSet, "XlsData")
            If DtSet.Tables("XlsData").Rows.Count = 0 Then
                xCon.Close()
                Exit Sub

            End If
            xCon.Close()
        Catch ex As Exception
            ' Any exception from the first attempt, such as Jet not reading the workbook's format,
            ' falls through to this retry. The retry rebuilds every connection setting and DtSet
            ' from scratch.
            xCon.Close()
            sProvider = "provider=Microsoft.ACE.OLEDB.12.0; data source='"
            sXlsVer = "12.0"
            sXlsHdr = "; IMEX=1;"
            sXlsSheetName = "[Fulfilment despatch Import Template$]"
            DtSet = New DataSet
            Try
                xCon = New OleDbConnection(sProvider & sExtInf & " '; Extended Properties=""Excel " & sXlsVer & sXlsHdr & """")
                sXlsSheetName = FirstSheetName(xCon)
                If "" & sXlsSheetName = "" Then
                    xCon.Close()
                    txtFilePath.Text = ""
                    MsgBox("Invalid sheet name.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                cmdCustomers = "select * from " & sXlsSheetName & ""
                da = New OleDbDataAdapter(cmdCustomers, xCon)
                da.Fill(DtSet, "XlsData")
                If DtSet.Tables("XlsData").Rows.Count = 0 Then
                    xCon.Close()
                    Exit Sub
                End If
                xCon.Close()
            Catch ex1 As Exception
                Dim sMsg As String = ex1.Message
                xCon.Close()
                txtFilePath.Text = ""
                MsgBox("" & sMsg & "", MsgBoxStyle.Information, "calritro connect")

            End Try

        End Try

    End Sub

    ''' <summary>
    ''' Opens the given connection, which the caller closes, and returns the first entry of the
    ''' provider's table list as a bracketed SQL name. Example: a TABLE_NAME of 'Despatch Data$',
    ''' with its quotes, becomes Despatch Data$ and then [Despatch Data$].
    ''' </summary>
    Function FirstSheetName(ByVal cConnection As OleDbConnection) As String
        Dim sPathOnly As String
        Dim sFileOnly As String
        Dim dTables As DataTable
        Dim sSheetName As String

        'Delimit path and file information from full path and file name.
        sPathOnly = System.IO.Path.GetDirectoryName(sXlsFilepath)
        sFileOnly = System.IO.Path.GetFileName(sXlsFilepath)

        cConnection.Open()
        'Obtain Spreadsheet information.
        dTables = cConnection.GetOleDbSchemaTable(System.Data.OleDb.OleDbSchemaGuid.Tables, Nothing)
        '
        'Make sure Excel at least has 1 worksheet in workbook.
        '
        If Not ((dTables IsNot Nothing) AndAlso (dTables.Rows.Count >= 1)) Then MsgBox("Could not find any worksheet.", MsgBoxStyle.Information, "calritro connect")
        '
        'Get the name of the first worksheet and trim the apostrophes around it.
        '
        sSheetName = dTables.Rows(0)("TABLE_NAME").ToString
        ' Each end is stripped separately, so a name quoted on only one side loses just that one
        ' quote.
        sSheetName = IIf(sSheetName.StartsWith("'"), sSheetName.Remove(0, 1), sSheetName)
        sSheetName = IIf(sSheetName.EndsWith("'"), sSheetName.Remove(sSheetName.Length - 1, 1), sSheetName)
        '
        'Notice that if the worksheet/table name has to be recognized by SQL,
        '  then it has to be delimited by Left and Right square brackets.
        '
        If sSheetName.Trim = "$" Then
            sSheetName = ""
        Else
            sSheetName = sSheetName.Insert(0, "[")
            sSheetName = sSheetName.Insert(sSheetName.Length, "]")
        End If
        FirstSheetName = sSheetName

    End Function

#End Region

#Region "Item Saving Methods"

    ''' <summary>
    ''' Turns the rows of XlsData into one header row, one detail row per order group and item rows
    ''' in dsAllData. It returns True only when the headers pass both checks and no order number is
    ''' blank. The header row is added first, even when validation later fails, and btnOK_Click
    ''' clears dsAllData at its start so a leftover header does not carry into the next attempt. A
    ''' missing column met while reading rows raises ArgumentException, which is handled at the end;
    ''' any other exception is shown and gives False.
    ''' </summary>
    Private Function FillGrid(ByVal dtXls As DataTable) As Boolean
        Try
            Dim dtHeader As DataTable = dsAllData.Tables("tblFulfilmentDespatchImport")
            Dim dtDetail As DataTable = dsAllData.Tables("tblFulfilmentDespatchImportDetail")
            Dim dtItem As DataTable = dsAllData.Tables("tblFulfilmentDespatchImportItem")

            Dim drHeader As DataRow
            drHeader = dtHeader.NewRow
            ' The reference comes from GetNextReference for this site and workstation.
            ' NoOfSaleOrders below is the count of file rows, not of orders, so 3 rows covering 2
            ' orders give 3.
            drHeader("FulfilmentDespatchImportRef") = GetNextReference(cSession.LogedInSiteID, cSession.LogedInWorkstationID, cSession.miSaleOrderType.FulfilmentDespatchFileImport).ToString
            drHeader("FileName") = txtFilePath.Text
            drHeader("FulfilmentDespatchImportDate") = Date.Now()
            drHeader("bWithErrors") = 0
            drHeader("NoOfSaleOrders") = dtXls.Rows.Count
            drHeader("ImportedSaleOrders") = 0
            drHeader("Error") = ""
            drHeader("CreatedEmployeeID") = cSession.LogedInEmployeeID

            dtHeader.Rows.Add(drHeader)

            sWebMessage = ""
            ' A message from either check stops the import before any detail row is built. The
            ' message is shown in frmWebSaleMessage and then cleared.
            sWebMessage = CheckColumnNames(dtXls)
            sWebMessage &= CheckColumnSequence(dtXls)

            If sWebMessage & "" <> "" Then
                sWebMessage = "Import process terminated due to following errors..." & vbCrLf & _
                              "*************************************************************************" & vbCrLf & vbCrLf & _
                              sWebMessage
                Dim frm As New frmWebSaleMessage
                frm.sText = sWebMessage
                frm.bIsWarning = False
                frm.ShowDialog()
                frm.Dispose()
                sWebMessage = ""
                Return False
            End If


            If eImportMode = ImportMode.Excel Then

                Dim iCount As Integer = 1
                Dim bFirstRecord As Boolean = True
                Dim sPrevCustomerOrderRef As String = ""
                Dim bFound As Boolean = False

                ' Rows are grouped by consecutive order number: a detail row is made only when
                ' Cust#Ord#No# differs from the previous row's value, compared without regard to
                ' case under Option Compare Text. Example: orders A, A, B give details A and B.
                ' Orders A, B, A give A, B and A again, and because the item lookup selects every
                ' row of an order, the second A detail gets the same items as the first.
                For Each xlsRow As DataRow In dtXls.Rows
                    If bFirstRecord Then
                        bFound = True
                        bFirstRecord = False
                        sPrevCustomerOrderRef = xlsRow("Cust#Ord#No#") & ""
                    Else
                        If sPrevCustomerOrderRef <> xlsRow("Cust#Ord#No#") & "" Then
                            bFound = True
                            sPrevCustomerOrderRef = xlsRow("Cust#Ord#No#") & ""
                        Else
                            bFound = False
                        End If
                    End If

                    If bFound Then
                        ' A blank order number still starts a group, but it adds no detail and is
                        ' recorded in sExternalNoError, which later stops the import. iCount
                        ' advances once per group, so line numbers in messages count groups, not
                        ' file rows.
                        If (xlsRow("Cust#Ord#No#") & "").ToString().Trim <> "" Then

                            Dim drDetail As DataRow = dtDetail.NewRow
                            Dim bDateFormatError As Boolean = False

                            Dim ilen As Integer = xlsRow("Cust#Ord#No#").ToString.Length

                            ' A Cust#Ord#No# longer than 45 characters makes this length negative,
                            ' so Substring throws ArgumentOutOfRangeException. That exception is
                            ' caught by the ArgumentException handler below, which ends the import
                            ' with False.
                            Dim iDifference As Integer = 45 - ilen

                            Dim strSpace As String = "                                                  "

                            strSpace = strSpace.Substring(0, iDifference)

                            ' The property read hands out a new negative ID. The AddItemsForExcel
                            ' call below links its items to the same value through the field, so
                            ' no other read of the property may happen between the two.
                            drDetail("FulfilmentDespatchImportDetailID") = FulfilmentDespatchImportDetailID
                            drDetail("FulfilmentDespatchImportID") = 0
                            drDetail("CustomerOrderNo") = IIf("" & xlsRow("Cust#Ord#No#").ToString.Trim = "", DBNull.Value, xlsRow("Cust#Ord#No#"))
                            drDetail("DealerAccountNo") = IIf("" & xlsRow("Dealer A/C No#").ToString.Trim = "", DBNull.Value, xlsRow("Dealer A/C No#"))

                            ' If the DespatchDate column cannot take the cell's value, the
                            ' assignment throws. The catch records a warning in sWebMessage,
                            ' leaves the date unset, and the import continues.
                            Try
                                drDetail("DespatchDate") = IIf("" & xlsRow("Despatch Date").ToString.Trim = "", DBNull.Value, xlsRow("Despatch Date"))
                            Catch ex As Exception
                                sWebMessage += vbCrLf & iCount & vbTab & xlsRow("Cust#Ord#No#") & vbTab & vbTab & "'Despatch Date' is not in 'DateTime' format."
                                bDateFormatError = True
                            End Try

                            drDetail("CourierReference") = IIf("" & xlsRow("Courier Reference").ToString.Trim = "", DBNull.Value, xlsRow("Courier Reference"))

                            ' Weight follows the same pattern: a value the column rejects adds a
                            ' 'Number' warning and is left unset.
                            Try
                                drDetail("Weight") = IIf("" & xlsRow("Weight").ToString.Trim = "", DBNull.Value, xlsRow("Weight"))
                            Catch ex As Exception
                                sWebMessage += vbCrLf & iCount & vbTab & xlsRow("Cust#Ord#No#") & vbTab & vbTab & "'Weight' is not in 'Number' format."
                                bDateFormatError = True
                            End Try


                            dtDetail.Rows.Add(drDetail)

                            ' Passing the whole table lets AddItemsForExcel collect every row of
                            ' this order, not just the current row.
                            AddItemsForExcel(xlsRow("Cust#Ord#No#") & "", dtXls, dtItem)

                        Else
                            ' A row with no order number cannot form a detail, so it is listed
                            ' with 'None' in place of a reference.
                            sExternalNoError += vbCrLf & iCount & vbTab & "None   " & vbTab & vbTab & "'Cust.Ord.No' cannot be empty."
                        End If

                        iCount += 1
                    End If

                Next

            ElseIf eImportMode = ImportMode.CSV Then

                Dim iCount As Integer = 1
                Dim bFirstRecord As Boolean = True
                Dim sPrevCustomerOrderRef As String = ""
                Dim bFound As Boolean = False
                ' Uses the same grouping as the Excel branch, keyed on Cust.Ord.No. The
                ' differences are the optional Weight column and AddItems, which reads the
                ' unsuffixed item columns.
                For Each csvRow As DataRow In dtXls.Rows
                    If bFirstRecord Then
                        bFound = True
                        bFirstRecord = False
                        sPrevCustomerOrderRef = csvRow("Cust.Ord.No") & ""
                    Else
                        If sPrevCustomerOrderRef <> csvRow("Cust.Ord.No") & "" Then
                            bFound = True
                            sPrevCustomerOrderRef = csvRow("Cust.Ord.No") & ""
                        Else
                            bFound = False
                        End If
                    End If

                    If bFound Then
                        If (csvRow("Cust.Ord.No") & "").ToString().Trim <> "" Then

                            Dim drDetail As DataRow = dtDetail.NewRow
                            Dim bDateFormatError As Boolean = False

                            Dim ilen As Integer = csvRow("Cust.Ord.No").ToString.Length

                            Dim iDifference As Integer = 45 - ilen

                            Dim strSpace As String = "                                                  "

                            strSpace = strSpace.Substring(0, iDifference)

                            drDetail("FulfilmentDespatchImportDetailID") = FulfilmentDespatchImportDetailID
                            drDetail("FulfilmentDespatchImportID") = 0
                            drDetail("CustomerOrderNo") = IIf("" & csvRow("Cust.Ord.No").ToString.Trim = "", DBNull.Value, csvRow("Cust.Ord.No"))
                            drDetail("DealerAccountNo") = IIf("" & csvRow("Dealer A/C No").ToString.Trim = "", DBNull.Value, csvRow("Dealer A/C No"))

                            Try
                                drDetail("DespatchDate") = IIf("" & csvRow("Despatch Date").ToString.Trim = "", DBNull.Value, csvRow("Despatch Date"))
                            Catch ex As Exception
                                sWebMessage += vbCrLf & iCount & vbTab & csvRow("Cust.Ord.No") & vbTab & vbTab & "'Despatch Date' is not in 'DateTime' format."
                                bDateFormatError = True
                            End Try

                            drDetail("CourierReference") = IIf("" & csvRow("Courier Reference").ToString.Trim = "", DBNull.Value, csvRow("Courier Reference"))
                            Try
                                ' Weight is optional in CSV files, so when the column is absent
                                ' DBNull is stored instead of failing on a missing column.
                                If dtXls.Columns.Contains("Weight") Then
                                    drDetail("Weight") = IIf("" & csvRow("Weight").ToString.Trim = "", DBNull.Value, csvRow("Weight"))
                                Else
                                    drDetail("Weight") = DBNull.Value
                                End If

                            Catch ex As Exception
                                sWebMessage += vbCrLf & iCount & vbTab & csvRow("Cust.Ord.No") & vbTab & vbTab & "'Weight' is not in 'Number' format."
                                bDateFormatError = True
                            End Try

                            dtDetail.Rows.Add(drDetail)

                            AddItems(csvRow("Cust.Ord.No") & "", dtXls, dtItem)

                        Else
                            sExternalNoError += vbCrLf & iCount & vbTab & "None   " & vbTab & vbTab & "'Cust.Ord.No' cannot be empty."
                        End If
                        iCount += 1
                    End If

                Next

            End If

            ' Only blank order numbers stop the import here. Despatch Date and Weight warnings
            ' stay in sWebMessage and are shown by btnOK_Click only when the service returns an
            ' error-table message.
            If "" & sExternalNoError <> "" Then
                sExternalNoError = "Import process terminated due to following errors..." & vbCrLf & _
                                    "*****************************************************************************" & vbCrLf & vbCrLf & _
                                    "Line Number" & vbTab & "Order Ref." & vbTab & vbTab & "Description" & vbCrLf & _
                                    "-----------" & vbTab & "----------" & vbTab & vbTab & "-----------" & sExternalNoError
                Dim frm As New frmWebSaleMessage
                frm.sText = sExternalNoError
                frm.bIsWarning = False
                frm.ShowDialog()
                frm.Dispose()
                sExternalNoError = ""
                Return False
            Else
                Return True
            End If

        Catch args As ArgumentException

            Dim sMsg As String = args.Message
            If sMsg.StartsWith("Column") Then
                sMsg = sMsg.Remove(sMsg.LastIndexOf("'") + 1)
                sMsg = IIf("" & sMsg = "", "", sMsg.Replace("Column", "column"))
                sColumnErrorr = IIf("" & sMsg = "", "", sMsg.Insert(0, "Expected ") + " was not found in the selected document.")
            Else
                sColumnErrorr = sMsg
            End If
            MsgBox("" & args.Message & "", MsgBoxStyle.Information, "calritro connect")
            Return False

        Catch ex As Exception
            MsgBox("" & ex.Message & "", MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try

    End Function

#End Region


    ''' <summary>
    ''' Checks one row of a table with ExternalOrderNo, payment and product columns. It returns
    ''' False when any required value is blank, and adds one line per problem to sWebMessage.
    ''' Customer name, OrderDate and PaymentDate are checked only when bFirstRecord is True, and
    ''' then as a chain: a missing name skips both date checks, and a missing OrderDate skips
    ''' PaymentDate. Payment and product values are checked on every row. Any exception appends its
    ''' message and returns False.
    ''' </summary>
    Private Function ValidateImportDetailRecords(ByVal dr As DataRow, ByVal bFirstRecord As Boolean, ByVal iRow As Integer) As Boolean
        Try
            Dim iLen As Integer = dr("ExternalOrderNo").ToString.Length
            ' The order number is padded with spaces to 45 characters so the description column
            ' lines up in the message. An order number longer than 45 characters makes Substring
            ' throw, which lands in the catch below.
            Dim iDifference As Integer = 45 - iLen
            Dim strSpace As String = "                                                  "
            strSpace = strSpace.Substring(0, iDifference)
            Dim bError As Boolean = False

            If bFirstRecord Then
                ' A row passes the name test if any one of CustomerFullName, FirstName or LastName
                ' has text. DBNull & "" counts as empty.
                If dr("CustomerFullName") & "" = "" AndAlso dr("FirstName") & "" = "" AndAlso dr("LastName") & "" = "" Then
                    sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "Customer's name is not given."
                    bError = True
                Else
                    If dr("OrderDate") & "" = "" Then
                        sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "'OrderDate' is not given or not in correct format."
                        bError = True
                    Else
                        If dr("PaymentDate") & "" = "" Then
                            sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "'PaymentDate' is not given  or not in correct format."
                            bError = True
                        End If
                    End If
                End If
            End If
            If dr("PaymentTotal") & "" = "" Then
                sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "'PaymentTotal' is not given or not in correct format."
                bError = True
            End If
            If dr("ProductQty") & "" = "" Then
                sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "'ProductQty' is not given or not in correct format."
                bError = True
            End If
            If dr("ProductUnitPrice") & "" = "" Then
                sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "'ProductUnitPrice' is not given or not in correct format."
                bError = True
            End If
            If dr("ProductCode") & "" = "" Then
                sWebMessage += vbCrLf & iRow & vbTab & vbTab & dr("ExternalOrderNo") & strSpace & vbTab & "'ProductCode' is not given."
                bError = True
            End If
            If bError Then
                Return False
            Else
                Return True
            End If
        Catch ex As Exception
            sWebMessage += vbCrLf & ex.Message
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Counts columns whose upper-cased name contains PNO anywhere in it, so PNO1, pno2 and a name
    ''' such as XPNO all count. Any exception gives 0.
    ''' </summary>
    Private Function ProductColumnCount(ByVal dt As DataTable) As Integer
        Try
            Dim miCount As Integer = 0
            For Each dc As DataColumn In dt.Columns
                If dc.ColumnName.ToUpper.Contains("PNO") Then
                    miCount += 1
                End If
            Next
            Return miCount
        Catch ex As Exception
            Return 0
        End Try

    End Function

    ''' <summary>
    ''' Adds one item row to dtItem for each row of the given order whose PNO1 cell has text. It
    ''' copies QTY1, Price1, Phone Number1, SIM1, IMEI1 and Serial1, and tags the item with the
    ''' detail ID last handed out by FulfilmentDespatchImportDetailID. Only the columns with suffix
    ''' 1 are read from each row. Exceptions outside the inner catches are rethrown to FillGrid.
    ''' </summary>
    Private Sub AddItemsForExcel(ByVal sCustomerOrdeRef As String, ByVal dtExcel As DataTable, ByVal dtItem As DataTable)
        Try
            ' The column name is bracketed because it contains '#'. Apostrophes in the order
            ' number are doubled so that a value like AB'12 stays one string literal in the filter
            ' expression.
            Dim drItems() As DataRow = dtExcel.Select("[Cust#Ord#No#] = '" & sCustomerOrdeRef.Replace("'", "''") & "'", Nothing, DataViewRowState.CurrentRows)
            If drItems IsNot Nothing AndAlso drItems.Length > 0 Then
                Dim iCount As Integer = 1
                For Each dr As DataRow In drItems
                    If dr.Table.Columns.Contains("PNO" & iCount.ToString) Then
                        ' DBNull is mapped to an empty string first, so a row whose PNO1 is null
                        ' or empty adds no item.
                        If Not IIf(IsDBNull(dr("PNO" & iCount.ToString)), "", dr("PNO" & iCount.ToString).ToString) = "" Then
                            Dim drItem As DataRow = dtItem.NewRow
                            drItem("FulfilmentDespatchImportDetailID") = iFulfilmentDespatchImportDetailID
                            drItem("ProductNo") = IIf(IsDBNull(dr("PNO" & iCount.ToString)), "", dr("PNO" & iCount.ToString).ToString)
                            ' Quantity, Price and PhoneNumber are set inside empty catches. If the
                            ' item table rejects a value, that field is left at its default and
                            ' the item is still added.
                            Try
                                drItem("Quantity") = IIf(IsDBNull(dr("QTY" & iCount.ToString)), "", dr("QTY" & iCount.ToString))
                            Catch ex As Exception

                            End Try

                            Try
                                drItem("Price") = IIf(IsDBNull(dr("Price" & iCount.ToString)), "", dr("Price" & iCount.ToString))
                            Catch ex As Exception

                            End Try
                            Try
                                drItem("PhoneNumber") = IIf(IsDBNull(dr("Phone Number" & iCount.ToString)), "", dr("Phone Number" & iCount.ToString))
                            Catch ex As Exception

                            End Try
                            ' SIM, IMEI and Serial are stored as text, with DBNull turned into an
                            ' empty string.
                            drItem("SIM") = IIf(IsDBNull(dr("SIM" & iCount.ToString)), "", dr("SIM" & iCount.ToString).ToString)
                            drItem("IMEI") = IIf(IsDBNull(dr("IMEI" & iCount.ToString)), "", dr("IMEI" & iCount.ToString).ToString)
                            drItem("Serial") = IIf(IsDBNull(dr("Serial" & iCount.ToString)), "", dr("Serial" & iCount.ToString).ToString)
                            drItem("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            dtItem.Rows.Add(drItem)

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' CSV counterpart of AddItemsForExcel. It adds one item for each row of the order whose PNO
    ''' cell has text, reads the unsuffixed PNO, QTY, Price, Phone Number, SIM, IMEI and Serial
    ''' columns, and tags each item with the current detail ID. Exceptions outside the inner catches
    ''' are rethrown to FillGrid.
    ''' </summary>
    Private Sub AddItems(ByVal sCustomerOrdeRef As String, ByVal dtExcel As DataTable, ByVal dtItem As DataTable)
        Try
            Dim drItems() As DataRow = dtExcel.Select("[Cust.Ord.No]='" & sCustomerOrdeRef.Replace("'", "''") & "'", Nothing, DataViewRowState.CurrentRows)
            If Not drItems Is Nothing AndAlso drItems.Length > 0 Then
                For Each dr As DataRow In drItems
                    If dr.Table.Columns.Contains("PNO") Then
                        If Not IIf(IsDBNull(dr("PNO")), "", dr("PNO").ToString) = "" Then
                            Dim drItem As DataRow = dtItem.NewRow
                            drItem("FulfilmentDespatchImportDetailID") = iFulfilmentDespatchImportDetailID
                            drItem("ProductNo") = IIf(IsDBNull(dr("PNO")), "", dr("PNO").ToString)
                            Try
                                drItem("Quantity") = IIf(IsDBNull(dr("QTY")), "", dr("QTY"))
                            Catch ex As Exception

                            End Try
                            Try
                                Dim decPrice As Decimal
                                If Not IsDBNull(dr("Price")) Then
                                    ' When the value is not numeric, its first character is dropped
                                    ' before conversion, so "£12.50" is stored as 12.50. An empty
                                    ' cell (DBNull) gives a price of 0. A value that still fails
                                    ' to convert leaves Price unassigned because the catch is
                                    ' empty.
                                    If dr("Price").ToString.Length > 0 AndAlso IsNumeric(dr("Price").ToString) Then
                                        decPrice = CDec(dr("Price"))
                                    Else
                                        decPrice = CDec(dr("Price").ToString.Substring(1))
                                    End If
                                Else
                                    decPrice = 0D
                                End If
                                drItem("Price") = decPrice
                            Catch ex As Exception

                            End Try
                            Try
                                drItem("PhoneNumber") = IIf(IsDBNull(dr("Phone Number")), "", dr("Phone Number").ToString)
                            Catch ex As Exception

                            End Try
                            drItem("SIM") = IIf(IsDBNull(dr("SIM")), "", dr("SIM").ToString)
                            drItem("IMEI") = IIf(IsDBNull(dr("IMEI")), "", dr("IMEI").ToString)
                            drItem("Serial") = IIf(IsDBNull(dr("Serial")), "", dr("Serial").ToString)
                            drItem("CreatedEmployeeID") = cSession.LogedInEmployeeID
                            dtItem.Rows.Add(drItem)

                        End If
                    End If
                Next
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#Region "Form Event Handlers"

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Resets the form for another file: the file name, the parsed rows and the prepared import
    ''' rows are dropped, and OK is enabled again. dsAllData keeps its tables because Clear removes
    ''' only rows.
    ''' </summary>
    Private Sub btnDisCard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisCard.Click
        Try
            txtFilePath.Text = ""
            DtSet = Nothing
            dsAllData.Clear()
            bFileImported = False
            btnOK.Enabled = True

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the chosen file into DtSet and prepares it for btnOK_Click. A supplier must already be
    ''' shown. The empty import table set is fetched from the web service before the dialog opens,
    ''' so it is replaced even if the user then cancels. CSV files go through ReadTextFile and .xls
    ''' or .xlsx files through ReadExcelFile. Blank rows are then removed and, when the
    ''' delivery-method box is ticked, CourierID values become extra item rows before the CourierID
    ''' column is dropped.
    ''' </summary>
    Private Sub btnFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Try
            If txtSupplier.Text.Trim = "" Then
                MsgBox("Select a supplier", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            dsAllData = Common.oWS.FulfilmentDespatchImportEmptyList(cSession.DealerCode)
            Dim dlg As OpenFileDialog = New OpenFileDialog()

            dlg.Title = "Select File To Import"
            dlg.Filter = "Excel Files (*.xls;*.xlsx;*.csv)|*.xls;*.xlsx;*.csv"
            If dlg.ShowDialog <> Windows.Forms.DialogResult.OK Then
                Exit Sub
            End If

            btnOK.Enabled = True

            Me.Cursor = cSession.BusyMousePointer
            Application.DoEvents()
            sXlsFilepath = dlg.FileName
            ' Only the file's name is shown, so "C:\in\desp.csv" displays as
            ' "desp.csv". sXlsFilepath keeps the full path for reading.
            txtFilePath.Text = IO.Path.GetFileName(dlg.FileName)
            ' sFilter keeps the extension without its dot, so desp.csv gives csv. A name without a
            ' dot gives the whole name, because LastIndexOf returns -1 and the substring starts at
            ' 0.
            sFilter = txtFilePath.Text.Substring(txtFilePath.Text.LastIndexOf(".") + 1)

            Application.DoEvents()
            Dim sFileExtension As String = IO.Path.GetExtension(dlg.FileName).TrimStart(".")
            If sFileExtension.ToLower = "csv" Then
                ' When ReadTextFile returns False, the file name and DtSet are cleared, so
                ' btnOK_Click then asks for a file. eImportMode is still set to CSV.
                If Not ReadTextFile() Then
                    txtFilePath.Text = ""
                    DtSet = Nothing
                End If
                eImportMode = ImportMode.CSV
            ElseIf sFileExtension.ToLower = "xls" Or sFileExtension.ToLower = "xlsx" Then
                ' ReadExcelFile reports its own errors, and the mode is set after the read whether
                ' or not it succeeded.
                ReadExcelFile()
                eImportMode = ImportMode.Excel
            End If

            If DtSet IsNot Nothing Then

                ' Blank rows are removed before the CourierID merge, so they neither add
                ' delivery-method items nor reach FillGrid's grouping.
                RemoveEmptyRows(DtSet.Tables("XlsData"))

                ' Ticking the delivery-method box requires a CourierID column. Without it the file
                ' is rejected, DtSet is cleared, and the user must pick the file again.
                If chkIncludeDeliveryMethod.Checked = True Then
                    Dim XlsDs As New DataSet
                    ' The rows are walked on a copy because new rows are added to DtSet's table
                    ' inside the loop, and a collection cannot change while For Each enumerates
                    ' it.
                    XlsDs = DtSet.Copy
                    If XlsDs.Tables("XlsData").Columns.Contains("CourierID") = False Then
                        Me.Cursor = Cursors.Default
                        MsgBox("‘CourierID’ column missing" & Environment.NewLine & Environment.NewLine & "To import ‘Delivery Method’ as a column, import file should contain a column named as ‘CourierID’.", MsgBoxStyle.Information, "calritro connect")
                        txtFilePath.Text = ""
                        DtSet = Nothing
                        Exit Sub
                    End If
                    If eImportMode = ImportMode.Excel Then
                        If XlsDs.Tables("XlsData").Columns.Contains("Cust#Ord#No#") = False Then
                            Me.Cursor = Cursors.Default
                            MsgBox("‘Cust.Ord.No.’ column missing!" & Environment.NewLine & Environment.NewLine & "To import ‘Delivery Method’ as a column, Import file should contain a column named as ‘Cust.Ord.No.’.", MsgBoxStyle.Information, "calritro connect")

                            txtFilePath.Text = ""
                            Exit Sub
                        End If
                        For Each dr As DataRow In XlsDs.Tables("XlsData").Rows
                            If dr("CourierID").ToString <> "" Then
                                ' A CourierID becomes an item of its order, with that ID as PNO1,
                                ' quantity 1 and price 0, unless the order already has a row with
                                ' that PNO1. Example: order A with CourierID 7 on two rows adds
                                ' one row, because the second lookup finds the first addition. The
                                ' values are positional: order, dealer, date, empty courier
                                ' reference, weight, then PNO1, QTY1, Price1 and Phone Number1,
                                ' and the later columns keep their defaults.
                                If DtSet.Tables("XlsData").Select("[Cust#Ord#No#] = '" & dr("Cust#Ord#No#").ToString.Replace("'", "''") & "' and PNO1 = '" & dr("CourierID").ToString.Replace("'", "''") & "'").Length = 0 Then
                                    DtSet.Tables("XlsData").Rows.Add(dr("Cust#Ord#No#"), dr("Dealer A/C No#"), dr("Despatch Date"), "", dr("Weight"), dr("CourierID"), 1, 0.0, "")
                                End If
                            End If
                        Next
                    Else
                        For Each dr As DataRow In XlsDs.Tables("XlsData").Rows
                            If dr("CourierID") <> "" Then
                                ' The order-number column is checked inside the loop, at the first
                                ' row that has a CourierID.
                                If XlsDs.Tables("XlsData").Columns.Contains("Cust.Ord.No") = False Then
                                    Me.Cursor = Cursors.Default
                                    MsgBox("‘Cust.Ord.No’ column missing!" & Environment.NewLine & Environment.NewLine & "To import ‘Delivery Method’ as a column, Import file should contain a column named as ‘Cust.Ord.No’.", MsgBoxStyle.Information, "calritro connect")
                                    txtFilePath.Text = ""
                                    Exit Sub
                                End If
                                If DtSet.Tables("XlsData").Select("[Cust.Ord.No] = '" & dr("Cust.Ord.No").ToString.Replace("'", "''") & "' and PNO = '" & dr("CourierID").ToString.Replace("'", "''") & "'").Length = 0 Then
                                    ' The positional values must follow the CSV column order. When
                                    ' Weight exists an extra empty Weight value is included, and
                                    ' when it does not the value is omitted; either way the
                                    ' CourierID lands in PNO.
                                    If DtSet.Tables("XlsData").Columns.Contains("Weight") Then
                                        DtSet.Tables("XlsData").Rows.Add(dr("Cust.Ord.No"), dr("Dealer A/C No"), dr("Despatch Date"), "", "", dr("CourierID"), 1, 0.0, "")
                                    Else
                                        DtSet.Tables("XlsData").Rows.Add(dr("Cust.Ord.No"), dr("Dealer A/C No"), dr("Despatch Date"), "", dr("CourierID"), 1, 0.0, "")
                                    End If
                                End If
                            End If

                        Next
                    End If
                    ' CourierID is dropped after the merge, so FillGrid's checks see only the
                    ' template columns and the merged values reach the import only as item rows.
                    DtSet.Tables("XlsData").Columns.Remove("CourierID")

                End If

            End If



            Me.Cursor = cSession.NormalMousePointer
            bFileImported = False

        Catch ex As Exception
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs the import from start to finish. FillGrid builds dsAllData,
    ''' SaveFulfilmentDespatchImport stores it and returns the saved set, flag columns are added to
    ''' that set's header, one of the two processing services runs, and the first tblError message
    ''' decides what the user sees. OK is disabled at the start and re-enabled here only when there
    ''' is no file or no rows. After a run it stays disabled until a new file is chosen or the
    ''' import is discarded.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click

        Try
            btnOK.Enabled = False
            dsAllData.Clear()
            sColumnErrorr = ""
            sWebMessage = ""
            ' An empty sheet or file reaches the "No records found" branch, and a cleared DtSet
            ' with an empty file name reaches the "Please select a file" branch.
            If Not (DtSet Is Nothing) AndAlso DtSet.Tables.Count > 0 AndAlso DtSet.Tables(0).Rows.Count > 0 Then
                Me.Cursor = cSession.BusyMousePointer
                If FillGrid(DtSet.Tables("XlsData")) Then

                    Dim ds As New DataSet
                    Me.Cursor = cSession.BusyMousePointer

                    ' The save returns its own DataSet. From here on the method works on that
                    ' returned set, not on dsAllData.
                    ds = Common.oWS.SaveFulfilmentDespatchImport(dsAllData, cSession.DealerCode)
                    bFileImported = True

                    Dim dtHeaderTable As DataTable = ds.Tables("tblFulfilmentDespatchImport")
                    Dim dr As DataRow = dtHeaderTable.Rows(0)
                    ' Each of the four flag columns is added to the saved header when missing,
                    ' before its value is set. The values come from the two checkboxes,
                    ' bPurchaseOrderFulfilmentProcess and intSupplierID, and all of them go on the
                    ' header's first row.
                    If Not dtHeaderTable.Columns.Contains("bIncludeDeliveryMethod") Then
                        Dim dc As New DataColumn("bIncludeDeliveryMethod", Type.GetType("System.Boolean"))
                        dtHeaderTable.Columns.Add(dc)
                    End If
                    dr("bIncludeDeliveryMethod") = chkIncludeDeliveryMethod.Checked

                    If Not dtHeaderTable.Columns.Contains("bCreateDespatchWithImport") Then
                        Dim dc As New DataColumn("bCreateDespatchWithImport", Type.GetType("System.Boolean"))
                        dtHeaderTable.Columns.Add(dc)
                    End If
                    dr("bCreateDespatchWithImport") = chkCreateDespatchwithImport.Checked

                    If Not dtHeaderTable.Columns.Contains("bPurchaseOrderFulfilmentProcess") Then
                        Dim dc As New DataColumn("bPurchaseOrderFulfilmentProcess", Type.GetType("System.Boolean"))
                        dtHeaderTable.Columns.Add(dc)
                    End If
                    dr("bPurchaseOrderFulfilmentProcess") = bPurchaseOrderFulfilmentProcess

                    If Not dtHeaderTable.Columns.Contains("SupplierID") Then
                        Dim dc As New DataColumn("SupplierID", Type.GetType("System.Int32"))
                        dtHeaderTable.Columns.Add(dc)
                    End If
                    dr("SupplierID") = intSupplierID
                    dtHeaderTable.AcceptChanges()

                    Dim dsReturn As DataSet

                    If bPurchaseOrderFulfilmentProcess Then
                        dsReturn = Common.oWS.ProcessFulfillmentDespatchOrdersForWithoutEbusinessProcess(ds, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, Calritro.View.Common.cSession.ShiftID, cSession.DealerCode)
                    Else
                        dsReturn = Common.oWS.ProcessFulfillmentDespatchOrders(ds, cSession.LogedInEmployeeID, cSession.LogedInSiteID, cSession.LogedInWorkstationID, Calritro.View.Common.cSession.ShiftID, cSession.DealerCode)
                    End If

                    Dim sError As String = ""
                    ' Only the Error value of the first tblError row is used. Text containing
                    ' 'Despatche(s) successfully imported' means success and any other text means
                    ' failure. An empty or missing table leaves sError empty, and then neither
                    ' branch below runs and nothing is shown.
                    If dsReturn IsNot Nothing AndAlso dsReturn.Tables("tblError") IsNot Nothing AndAlso dsReturn.Tables("tblError").Rows.Count > 0 Then
                        sError = dsReturn.Tables("tblError").Rows(0)("Error").ToString
                    End If

                    Me.Cursor = cSession.NormalMousePointer

                    ' On the failure path the mail controls are hidden and reset, and the form
                    ' returns to its compact height of 240. The row warnings collected by FillGrid
                    ' are shown under a column heading, followed by the service's message.
                    If Not (sError & "" = "" OrElse sError.Contains("Despatche(s) successfully imported")) Then
                        pbMail.Visible = False
                        pbMail.Enabled = False
                        lblMsg.Visible = False
                        lblMsg.Text = ""
                        Me.Height = 240
                        pbMail.Value = 0

                        sWebMessage = "Line No." & vbTab & "Purchase Order-SO No." & vbTab & "Description" & vbCrLf & _
                                      "---------" & vbTab & "----------------------------" & vbTab & "-------------" & _
                                      sWebMessage
                        sWebMessage &= sError
                        Dim frm As New frmWebSaleMessage
                        frm.sText = sWebMessage
                        frm.bIsWarning = False
                        frm.ShowDialog()
                        frm.Dispose()

                    ElseIf sError.Contains("Despatche(s) successfully imported") Then

                        Me.Height = 240


                        Me.Cursor = Cursors.WaitCursor
                        ' Mails are sent only when the reply has rows in both the file-import
                        ' header table and the detail table. The progress bar's maximum is the
                        ' header count, and it advances only on successful sends.
                        If dsReturn IsNot Nothing AndAlso dsReturn.Tables("tblFulfilmentDespatchFileImportHeader") IsNot Nothing AndAlso dsReturn.Tables("tblFulfilmentDespatchFileImportDetail") IsNot Nothing AndAlso dsReturn.Tables("tblFulfilmentDespatchFileImportHeader").Rows.Count > 0 AndAlso dsReturn.Tables("tblFulfilmentDespatchFileImportDetail").Rows.Count > 0 Then
                            pbMail.Visible = True
                            pbMail.Enabled = True
                            lblMsg.Visible = True
                            lblMsg.Text = ""
                            pbMail.Value = 0
                            pbMail.Minimum = 0
                            Dim imHeader As Integer = dsReturn.Tables("tblFulfilmentDespatchFileImportHeader").Rows.Count
                            pbMail.Maximum = imHeader
                            Dim calritroMail As New cMail
                            ' Clone copies the reply's schema without rows. The set is cleared and
                            ' refilled for each header, so each mail carries one despatch header
                            ' and only the detail rows with its DespatchID.
                            Dim dsMailData As DataSet = dsReturn.Clone
                            Dim sbFailmsg As New Text.StringBuilder
                            Dim bMailFailedRecordExists As Boolean = False
                            Dim iMailSuccessCount As Integer = 0
                            ' dr, declared above for the saved header row, is reused here as the
                            ' loop variable over the reply's headers.
                            For Each dr In dsReturn.Tables("tblFulfilmentDespatchFileImportHeader").Rows
                                dsMailData.Clear()
                                Dim drHeader As DataRow = dsMailData.Tables("tblFulfilmentDespatchFileImportHeader").NewRow
                                drHeader.ItemArray = dr.ItemArray
                                dsMailData.Tables("tblFulfilmentDespatchFileImportHeader").Rows.Add(drHeader)

                                ' The header's DespatchID text is inserted into the filter
                                ' unquoted, so it is compared as a number.
                                For Each drDetail As DataRow In dsReturn.Tables("tblFulfilmentDespatchFileImportDetail").Select("DespatchID=" & dr("DespatchID").ToString)
                                    Dim drDetailRow As DataRow = dsMailData.Tables("tblFulfilmentDespatchFileImportDetail").NewRow
                                    drDetailRow.ItemArray = drDetail.ItemArray
                                    dsMailData.Tables("tblFulfilmentDespatchFileImportDetail").Rows.Add(drDetailRow)
                                Next

                                If calritroMail.Send(cMail.enumMailType.SaleInvoice, dsMailData, False) Then
                                    pbMail.Value += 1
                                    iMailSuccessCount += 1
                                Else
                                    ' The heading of the failure list is written once, before the
                                    ' first failed order. Each failure then adds its
                                    ' CustomerSaleOrderRef and CustomerName.
                                    If Not bMailFailedRecordExists Then
                                        sbFailmsg.Append("Mail Sending failed for following ++++++++++++++" & vbCrLf & vbCrLf & _
                                                         "Sale Order No." & vbTab & "Customer Name" & vbCrLf & _
                                                         "--------------" & vbTab & "-------------" & vbCrLf)
                                    End If
                                    sbFailmsg.Append(vbCrLf & dr("CustomerSaleOrderRef").ToString & vbTab & dr("CustomerName").ToString & vbTab)
                                    bMailFailedRecordExists = True
                                End If
                                ' The label counts successes against all headers. After 2
                                ' successful sends and 1 failure out of 5 headers, it reads 2 of 5
                                ' mail(s) sent.
                                lblMsg.Text = String.Format("{0} of {1} mail(s) sent.", iMailSuccessCount.ToString, pbMail.Maximum.ToString)
                            Next

                            ' sError always holds the success text in this branch, so this summary
                            ' is always shown after mailing. It lists any row warnings, the
                            ' service message and any mail failures.
                            If sbFailmsg.ToString <> "" Or sError.ToString <> "" Then
                                Me.Height = 240
                                pbMail.Value = 0
                                pbMail.Visible = False

                                sWebMessage = "Line No." & vbTab & "Purchase Order-SO No." & vbTab & "Description" & vbCrLf & _
                                              "---------" & vbTab & "----------------------------" & vbTab & "-------------" & _
                                              sWebMessage
                                sWebMessage &= sError & vbCrLf & sbFailmsg.ToString
                                Dim frm As New frmWebSaleMessage
                                frm.sText = sWebMessage
                                frm.bIsWarning = False
                                frm.ShowDialog()
                                frm.Dispose()

                            End If


                        Else
                            ' No mail data came back. sError is not empty in this branch, so the
                            ' summary with the row warnings and the service message is shown.
                            If sError.ToString <> "" Or sError.ToString <> "" Then
                                Me.Height = 240
                                pbMail.Value = 0
                                pbMail.Visible = False

                                sWebMessage = "Line No." & vbTab & "Purchase Order-SO No." & vbTab & "Description" & vbCrLf & _
                                              "---------" & vbTab & "----------------------------" & vbTab & "-------------" & _
                                              sWebMessage
                                sWebMessage &= sError & vbCrLf
                                Dim frm As New frmWebSaleMessage
                                frm.sText = sWebMessage
                                frm.bIsWarning = False
                                frm.ShowDialog()
                                frm.Dispose()

                            End If
                        End If

                        Me.Cursor = Cursors.Default

                    End If

                Else
                    Me.Cursor = cSession.NormalMousePointer
                End If
                Me.Cursor = cSession.NormalMousePointer
            ElseIf txtFilePath.Text.Trim = "" Then
                MsgBox("Please select a file to import.", MsgBoxStyle.Information, "calritro connect")
                btnOK.Enabled = True
            Else
                MsgBox("No records found to import.", MsgBoxStyle.Information, "calritro connect")
                btnOK.Enabled = True

            End If
        Catch ex As Exception
            ' On any exception the prepared rows are cleared. The Finally block restores the
            ' normal pointer on every exit, including the early ones.
            dsAllData.Clear()
            Me.Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try

    End Sub

    Private Enum ImportMode As Short
        Excel = 1
        CSV = 2
    End Enum

#End Region

    ''' <summary>
    ''' Sets the form up from the e-business process list. When the fulfilment despatch import
    ''' process has a non-zero SupplierID, that supplier's name is fetched and shown, despatch
    ''' creation is ticked and locked, the delivery-method box follows bSendDeliveryMethodasColumn,
    ''' and processing uses the e-business service. Without that process, or with a SupplierID of
    ''' DBNull or 0, both boxes start unticked and editable and bPurchaseOrderFulfilmentProcess is
    ''' True. The mail progress controls start hidden, with the form at a height of 240.
    ''' </summary>
    Private Sub frmImportFulfilmentDespatchOrder_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        pbMail.Visible = False
        pbMail.Enabled = False
        Me.Height = 240
        lblMsg.Visible = False
        lblMsg.Text = ""
        If cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = " & cSession.miEBusinessProcessID.FulfillmentDespatchOrderImport).Length > 0 Then
            ' A DBNull SupplierID is read as 0, which sends the setup to the non-e-business
            ' branch.
            intSupplierID = IIf(IsDBNull(cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = " & cSession.miEBusinessProcessID.FulfillmentDespatchOrderImport)(0)("SupplierID")), 0, cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = " & cSession.miEBusinessProcessID.FulfillmentDespatchOrderImport)(0)("SupplierID"))
            If Not intSupplierID = 0 Then
                bSendDeliveryMethodasColumn = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID = " & cSession.miEBusinessProcessID.FulfillmentDespatchOrderImport)(0)("bSendDeliveryMethodasColumn")
                intEBusinessSupplierID = intSupplierID
                Dim ds As DataSet = Common.oWS.SupplierList(intSupplierID, cSession.DealerCode)
                ' The supplier name is read from the first tblSupplier row, and DBNull is shown as
                ' empty.
                If Not ds Is Nothing Then txtSupplier.Text = IIf(IsDBNull(ds.Tables("tblSupplier").Rows(0)("Name")), "", ds.Tables("tblSupplier").Rows(0)("Name"))

                chkCreateDespatchwithImport.Checked = True
                chkCreateDespatchwithImport.Enabled = False
                If bSendDeliveryMethodasColumn Then
                    chkIncludeDeliveryMethod.Checked = True
                Else
                    chkIncludeDeliveryMethod.Checked = False
                End If
                chkIncludeDeliveryMethod.Enabled = True
                bPurchaseOrderFulfilmentProcess = False
            Else
                chkCreateDespatchwithImport.Checked = False
                chkCreateDespatchwithImport.Enabled = True
                chkIncludeDeliveryMethod.Checked = False
                chkIncludeDeliveryMethod.Enabled = True
                bPurchaseOrderFulfilmentProcess = True
            End If
        Else
            chkCreateDespatchwithImport.Checked = False
            chkCreateDespatchwithImport.Enabled = True
            chkIncludeDeliveryMethod.Checked = False
            chkIncludeDeliveryMethod.Enabled = True
            bPurchaseOrderFulfilmentProcess = True
        End If

    End Sub

    ''' <summary>
    ''' Applies the supplier picked in frmSupplierSearchNew only when its ID is non-zero and differs
    ''' from the current one, so picking the same supplier again changes nothing. Picking the
    ''' e-business supplier ticks and locks despatch creation, restores the configured
    ''' delivery-method choice and selects the e-business path. Any other supplier unlocks and
    ''' unticks both boxes and switches to the purchase-order path. When no e-business supplier is
    ''' configured, intEBusinessSupplierID is 0, and because a zero pick is ignored the first branch
    ''' never runs.
    ''' </summary>
    Private Sub btnSelectSupplier_Click(sender As System.Object, e As System.EventArgs) Handles btnSelectSupplier.Click
        Try
            Dim objfrmSearchBox As New frmSupplierSearchNew
            objfrmSearchBox.CalritroOwner = Me
            objfrmSearchBox.StartPosition = FormStartPosition.CenterScreen
            objfrmSearchBox.WindowState = FormWindowState.Normal
            objfrmSearchBox.ShowDialog()

            If Not objfrmSearchBox.miSupplierId = 0 AndAlso Not objfrmSearchBox.miSupplierId = intSupplierID Then
                intSupplierID = objfrmSearchBox.miSupplierId
                txtSupplier.Text = objfrmSearchBox.strSupplierName
                If objfrmSearchBox.miSupplierId = intEBusinessSupplierID Then
                    chkCreateDespatchwithImport.Enabled = False
                    chkCreateDespatchwithImport.Checked = True
                    If bSendDeliveryMethodasColumn Then
                        chkIncludeDeliveryMethod.Checked = True
                    Else
                        chkIncludeDeliveryMethod.Checked = False
                    End If
                    bPurchaseOrderFulfilmentProcess = False
                Else
                    chkCreateDespatchwithImport.Enabled = True
                    chkCreateDespatchwithImport.Checked = False
                    chkIncludeDeliveryMethod.Enabled = True
                    chkIncludeDeliveryMethod.Checked = False
                    bPurchaseOrderFulfilmentProcess = True
                End If
            End If
            ' The dialog is disposed only after its miSupplierId and strSupplierName have been
            ' read.
            objfrmSearchBox.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
