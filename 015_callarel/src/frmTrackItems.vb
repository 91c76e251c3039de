' Shows tracking details for a list of trackable numbers pasted from the clipboard. PastToGrid
' splits the clipboard text into lines and sends them with the dealer code to the web service. It
' then decompresses the reply into a DataSet and binds the tblTrackItemsList table's default view
' to dgvResults. Load and Clear both rebuild the fixed column set before any data is bound. The
' details button reads the grid's current row through the form's BindingContext and opens a
' details form filled from that row. It relies on dsTrackItems being set by a paste and reset to
' Nothing by Clear.
Option Compare Text

Imports Calritro.View.Common

Public Class frmTrackItems

    ''' <summary>
    ''' Default view of the returned table; it is the grid's DataSource, which
    ''' btnDisplayDetails_Click reads back as a DataView.
    ''' </summary>
    Private mdvProductsView As DataView
    ''' <summary>
    ''' Nothing before the first paste and after Clear, which makes btnDisplayDetails_Click exit
    ''' early.
    ''' </summary>
    Private dsTrackItems As DataSet

    Private Sub btnPasteTrackableNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPasteTrackableNumbers.Click
        Try
            ' The button and the menu item both route here, and PastToGrid catches its own errors,
            ' so this handler's Catch seldom runs.
            Call PastToGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Sub

    Private Sub frmTrackItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Columns must exist before binding because AutoGenerateColumns is turned off inside
            ' CreateGridColumnStyle; without them the grid would show no columns.
            Call CreateGridColumnStyle()
            Call GridStyling(dgvResults)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub tsmiPastTrackableNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmiPastTrackableNumbers.Click
        Try
            Call PastToGrid()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        Try
            ' Dropping the dataset makes the details button do nothing, and unbinding makes the
            ' copy button exit early.
            dsTrackItems = Nothing
            dgvResults.DataSource = Nothing
            ' CreateGridColumnStyle clears the column collection first, so calling it again does
            ' not duplicate columns.
            Call Me.CreateGridColumnStyle()
            Call GridStyling(dgvResults)

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub

    Private Sub btnDisplayDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDisplayDetails.Click
        Dim CurrencyManager As CurrencyManager

        Dim resultsView As DataView
        Dim curRow As DataRow
        Dim showform As frmTrackableItemDetails
        Try
            ' Guards run in order: no dataset, an empty first table, then no current grid row.
            If dsTrackItems Is Nothing Then Exit Sub
            If dsTrackItems.Tables(0).Rows.Count < 1 Then Exit Sub
            If dgvResults.CurrentRow Is Nothing OrElse dgvResults.CurrentRow.Index < 0 Then Exit Sub
            showform = New frmTrackableItemDetails
            ' The DataSource is the DataView set in PastToGrid, so this late-bound assignment
            ' holds it.
            resultsView = dgvResults.DataSource
            ' The CurrencyManager for the same view tracks the grid's current position, so Current
            ' is the DataRowView of the highlighted row, even after the user sorts a column.
            CurrencyManager = Me.BindingContext(resultsView)
            curRow = CType(CurrencyManager.Current, DataRowView).Row
            ' A TrackableItemID of 0 gets the not-found message, and no details form opens.
            If curRow.Item("TrackableItemID") = 0 Then
                MsgBox("No trackable item found.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' Rows with ItemStatusID 13 get a message naming the item and the company trading
            ' name, and no details form opens.
            If curRow.Item("ItemStatusID") = 13 Then
                ' Appending an empty string turns a DBNull trading name into an empty string
                ' instead of failing the conversion.
                Dim TradingName As String = CType(cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName") & "", String)
                Dim msg As String = ("Entered Item (" & curRow.Item("ProductName") & "-") & vbCrLf & curRow.Item("TrackableFormat") & " : " & curRow.Item("TrackableItemDetails") & " " & curRow.Item("OtherTrackableNo") & ") not despatched by " & TradingName & "."
                MsgBox(msg, MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
            ' The Finally block restores the normal cursor on every path, including the early Exit
            ' Sub paths above.
            Me.Cursor = cSession.BusyMousePointer
            ' CType of a DBNull value to String throws, which lands in the Catch below and shows
            ' the message as Critical.
            showform.TrackableNumber = CType(curRow.Item("TrackableItemDetails"), String)
            showform.TrackableNumberID = curRow.Item("TrackableNumberID")
            showform.TrackableItemID = curRow.Item("TrackableItemID")
            showform.TrackableFormat = curRow.Item("TrackableFormat")
            showform.TrackableFormatID = curRow.Item("TrackableFormatID")
            showform.Product = curRow.Item("ProductCode") & " - " & curRow.Item("ProductName")
            showform.ProductID = curRow.Item("ProductID")
            showform.CurrentStatus = curRow.Item("Status")
            showform.CurrentLocation = curRow.Item("Location")
            showform.LocationID = curRow.Item("LocationID")
            showform.ProductCategory = curRow.Item("ProductCategory")
            showform.OtherTrackingNumbers = curRow.Item("OtherTrackableNo")
            showform.FromDiscrepancy = False
            ' Passes this form to the details form as its owner reference; Show is modeless, so
            ' several detail forms can be open while this grid stays usable.
            showform.CalritroOwner = Me
            showform.Show()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub btnCopytoClipBoard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCopytoClipBoard.Click
        Try
            If dgvResults.DataSource Is Nothing Then Exit Sub
            Me.Cursor = cSession.BusyMousePointer
            ' SelectAll needs MultiSelect on, and FullRowSelect makes it take every row.
            dgvResults.MultiSelect = True
            dgvResults.SelectAll()
            ' Header text is included so the pasted result keeps the column titles.
            dgvResults.ClipboardCopyMode = DataGridViewClipboardCopyMode.EnableAlwaysIncludeHeaderText
            Clipboard.SetDataObject(dgvResults.GetClipboardContent(), True) ' true for persistance
            ' Restores the single-row selection state that CreateGridColumnStyle set.
            dgvResults.ClearSelection()
            dgvResults.MultiSelect = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub


    Private Sub PastToGrid()
        Try
            Dim ItemsToTrackString As String = ""

            ' GetText returns an empty string when the clipboard holds no text, which the check
            ' below catches.
            ItemsToTrackString = Clipboard.GetText


            ' The grid is unbound first, so an empty clipboard or a failed call leaves it empty
            ' rather than showing old results.
            dgvResults.DataSource = Nothing
            If ItemsToTrackString = "" Then
                MsgBox("No selected items.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            dsTrackItems = New DataSet
            Me.Cursor = cSession.BusyMousePointer
            ' Splits on CR and LF as separate characters and drops empty pieces. For example, "A1"
            ' CR LF "B2" CR LF gives {"A1", "B2"}, and the empty piece between CR and LF is
            ' discarded. Lines holding only spaces are kept.
            Dim ListOfStrings() As String = ItemsToTrackString.Split(System.Environment.NewLine.ToCharArray(), StringSplitOptions.RemoveEmptyEntries)
            Dim startpos As Integer = 0
            Dim dataBytes() As Byte

            ' Sends every pasted line with the session dealer code; the reply is a byte array.
            dataBytes = Common.oWS.TrackItemsList(ListOfStrings, cSession.DealerCode)
            ' The byte array is rebuilt into a DataSet by DecompressDataSet, with startpos passed
            ' as 0.
            dsTrackItems = DecompressDataSet(dataBytes, startpos)

            ' The reply must contain a table named tblTrackItemsList; if it is missing, Tables
            ' returns Nothing, DefaultView throws, and the Catch reports it.
            mdvProductsView = dsTrackItems.Tables("tblTrackItemsList").DefaultView
            dgvResults.DataSource = mdvProductsView
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        Finally
            Me.Cursor = cSession.NormalMousePointer
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()
        Try
            dgvResults.AllowUserToAddRows = False
            dgvResults.AllowUserToDeleteRows = False
            ' With auto-generation off, only the thirteen columns added below appear, whatever
            ' other fields the returned table carries.
            dgvResults.AutoGenerateColumns = False
            dgvResults.EnableHeadersVisualStyles = False
            dgvResults.ScrollBars = ScrollBars.Both
            dgvResults.RowHeadersVisible = True
            dgvResults.RowHeadersWidth = 22
            dgvResults.MultiSelect = False
            dgvResults.ColumnHeadersHeight = 44
            dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            ' The collection is cleared first because both Load and Clear call this routine.
            With dgvResults.Columns
                .Clear()
                .Add(AddDataGridViewColumn("Trackable Details", "TrackableItemDetails", 130, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Code", "ProductCode", 80, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Product Name", "ProductName", 200, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Status", "Status", 80, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Price columns pass a format made of the session currency symbol followed by
                ' #0.00. With a symbol of "$", the pattern is "$#0.00".
                .Add(AddDataGridViewColumn("Sold Price", "SoldPrice", 75, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Site", "SiteName", 100, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("GRN Reference", "GRNReference", 75, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Purchased Price", "PurchasedPrice", 75, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Received Date", "ReceivedDate", 75, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Supplier ", "Supplier", 150, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Invoice Reference", "InvoiceReference", 75, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Date Sold", "DateSold", 75, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Customer", "Customer", 150, System.Windows.Forms.DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            ' Setup errors here are shown as Critical, while Load's own handler uses Exclamation.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
