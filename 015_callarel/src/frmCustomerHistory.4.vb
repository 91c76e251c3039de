' Fills the customer history form's grids. LoadAllDetails fetches a compressed payload from the
' customer web service, inflates and deserializes it through Decompress and ReadFullStream, splits
' the resulting text into pipe-delimited rows and binds them to the detail grid. The
' Create…GridColumns methods each clear and rebuild the shared summary grid's columns for one kind
' of record: sales, connections or campaigns. SetGridImage walks that same grid and picks an icon
' per row, so it relies on img, CommunicationMediaTypeID, CallTypeID and BPlayButton columns being
' present there. Option Compare Text makes every string comparison below case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports Microsoft.Office.Interop
Imports System.IO


Partial Public Class frmCustomerHistory
    Inherits frmBase

    ''' <summary>
    ''' Builds the detail grid's columns first, then fills an all-text table from the service reply,
    ''' so dates and IDs arrive exactly as the server formatted them.
    ''' </summary>
    Private Sub LoadAllDetails()
        Try
            CreateAllDetailGridColumns()
            Dim dt As New DataTable
            dt.Columns.Add("ID", GetType(System.String))
            dt.Columns.Add("Date", GetType(System.String))
            dt.Columns.Add("Reference", GetType(System.String))
            dt.Columns.Add("Description", GetType(System.String))
            dt.Columns.Add("OtherID", GetType(System.String))
            dt.Columns.Add("TypeID", GetType(System.String))
            dt.Columns.Add("Type", GetType(System.String))
            Dim Msg As String
            Dim objResponse As wsCustomerAPI.BusinessObjectOutOfArrayOfByte = oWsCustomerAPI.CustomerHistoryAllDetailSearch(GetSearchParams, auth_wsCustomerAPI)
            ' On a service error or an empty list, the table keeps only its column headers and is
            ' still bound, which clears any earlier rows.
            If (objResponse.IsError = False AndAlso Not objResponse.BusinessObjectList Is Nothing AndAlso objResponse.BusinessObjectList.Length > 0) Then
                ' Only the first byte array is used, and the Object that Decompress returns is
                ' converted to String. If Decompress returns Nothing, the Split below throws and
                ' the catch shows the message.
                Msg = Decompress(objResponse.BusinessObjectList(0))


                For Each args As String In Msg.Split(Environment.NewLine)
                    ' Fields map to the seven columns by position. A line with fewer fields leaves
                    ' the trailing columns null, while one with more makes Rows.Add throw, so the
                    ' catch runs and the grid is never rebound.
                    If args.Trim <> "" Then dt.Rows.Add(args.Split("|"))
                Next

            End If
            dgvDetail.DataSource = dt

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Inflates a raw deflate byte array and deserializes the result with BinaryFormatter. Any
    ''' failure along the way, such as bad compressed data or a Nothing buffer from ReadFullStream,
    ''' makes the function return Nothing instead of throwing.
    ''' </summary>
    Public Shared Function Decompress(ByVal pData() As Byte) As Object
        Dim oret = New Object
        Dim ms As New IO.MemoryStream(pData)

        Try
            ms.Seek(0, IO.SeekOrigin.Begin)
            ' The True argument leaves ms open when the deflate stream is closed, so closing ds
            ' does not dispose the caller's buffer stream.
            Dim ds As New IO.Compression.DeflateStream(ms, IO.Compression.CompressionMode.Decompress, True)
            Dim b() As Byte = ReadFullStream(ds)
            ds.Flush()
            ds.Close()
            Dim m As New IO.MemoryStream(b)
            m.Seek(0, IO.SeekOrigin.Begin)
            Dim f As New System.Runtime.Serialization.Formatters.Binary.BinaryFormatter
            ' Type resolution during deserialization goes through DataSetBinder rather than the
            ' formatter's default lookup.
            f.Binder = New DataSetBinder()
            oret = f.Deserialize(m)
            Decompress = oret
        Catch ex As Exception
            Decompress = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Drains a stream to its end and returns every byte read, or Nothing if any Read throws.
    ''' </summary>
    Private Shared Function ReadFullStream(ByVal s As System.IO.Stream) As Byte()
        Dim bReturn() As Byte
        Dim BytesReadLength As Integer
        ' A VB array bound of 32768 gives 32,769 bytes, so each Read asks for up to that many. For
        ' example, 70,000 bytes might arrive as 32,769, 32,769 and 4,462.
        Dim Stemp(32768) As Byte
        Dim MS As New System.IO.MemoryStream()
        Try
            Do
                BytesReadLength = s.Read(Stemp, 0, Stemp.Length)
                ' A Read returning zero marks the end of the stream. Only then is the accumulated
                ' buffer copied out, so partial data is never returned.
                If BytesReadLength <= 0 Then
                    bReturn = MS.ToArray
                    Exit Do
                End If
                MS.Write(Stemp, 0, BytesReadLength)
            Loop While True
        Catch ex As Exception
            bReturn = Nothing
        End Try
        Return bReturn
    End Function

    ''' <summary>
    ''' The order of the tests sets priority. A media type of .wav, 4 or 5 always gives the wav
    ''' icon, 3 gives word, and 1 or 2 gives email. Only when none of these match does the call type
    ''' decide. The Tag keeps the chosen icon's name as text alongside the image.
    ''' </summary>
    Private Sub SetGridImage()
        Dim dr As DataGridViewRow
        For Each dr In dgvSummaryDetail.Rows
            Dim img As DataGridViewImageCell
            img = dr.Cells("img")
            ' OrElse matters here: when the value is ".wav", the first test succeeds and CInt is
            ' never applied to that text. Any other non-numeric value reaches CInt, and nothing in
            ' this method catches the resulting exception.
            If CStr(dr.Cells("CommunicationMediaTypeID").Value) = ".wav" OrElse CInt(dr.Cells("CommunicationMediaTypeID").Value) = 4 OrElse CInt(dr.Cells("CommunicationMediaTypeID").Value) = 5 Then
                img.Value = wav
                img.Tag = "wav"
            ElseIf CInt(dr.Cells("CommunicationMediaTypeID").Value) = 3 Then
                img.Value = word
                img.Tag = "word"
            ElseIf CInt(dr.Cells("CommunicationMediaTypeID").Value) = 1 Or CInt(dr.Cells("CommunicationMediaTypeID").Value) = 2 Then
                img.Value = email
                img.Tag = "email"
            ElseIf CInt(dr.Cells("CallTypeID").Value) = 1 Then
                If CInt(dr.Cells("BPlayButton").Value) > 0 Then
                    img.Value = wav
                    img.Tag = "wav"
                Else
                    img.Value = outBound
                    img.Tag = "outBound"
                End If
            ElseIf CInt(dr.Cells("CallTypeID").Value) = 2 Then
                If CInt(dr.Cells("BPlayButton").Value) > 0 Then
                    img.Value = wav
                    img.Tag = "wav"
                Else
                    img.Value = inBound
                    img.Tag = "inBound"
                End If
            Else
                ' This branch covers rows whose media type is none of 1 to 5 and whose call type
                ' is neither 1 nor 2.
                img.Value = noFile
                img.Tag = "noFile"
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the summary grid's columns with a sale-order layout. The ID and type columns are
    ''' added but hidden, so their values stay readable from each row without being shown.
    ''' </summary>
    Private Sub CreateSaleDetailGridColumns()
        Try

            'Set Datagrid property
            dgvSummaryDetail.AutoGenerateColumns = False
            ' Turning off the visual header styles lets the styling from mCommon.GridStyling show
            ' on the headers.
            dgvSummaryDetail.EnableHeadersVisualStyles = False
            dgvSummaryDetail.RowHeadersVisible = False
            dgvSummaryDetail.AllowUserToAddRows = False
            dgvSummaryDetail.AllowUserToDeleteRows = False
            dgvSummaryDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSummaryDetail.ScrollBars = ScrollBars.Both

            'Create grid columns
            mCommon.GridStyling(dgvSummaryDetail)
            With dgvSummaryDetail.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("SaleOrderID", "SaleOrderID", 50))
                .Add(mCommon.AddDataGridViewColumn("ChannelID", "ChannelID", 50))
                .Add(mCommon.AddDataGridViewColumn("TypeID", "TypeID", 50))
                .Add(mCommon.AddDataGridViewColumn("Sale Date", "SaleDate", 140, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm:ss tt"))
                .Add(mCommon.AddDataGridViewColumn("Reference", "SaleOrderRef", 90, , True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("Channel", "Channel", 90, , True))
                .Add(mCommon.AddDataGridViewColumn("Order Type", "OrderType", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Product Code", "ProductCode", 110, , True))
                .Add(mCommon.AddDataGridViewColumn("Description", "ProductName", 200, , True))
                .Add(mCommon.AddDataGridViewColumn("Quantity", "Quantity", 70, DataGridViewContentAlignment.MiddleCenter, True))
                ' The session's currency symbol is prefixed to a format that shows at least one
                ' integer digit and two decimals.
                .Add(mCommon.AddDataGridViewColumn("Selling Price", "SellingPrice", 100, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.TextColumn, cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Sale Order Status", "SaleOrderStatus", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Note", "Note", 200, , True))

            End With
            ' These names must match the columns added above. An unmatched name yields Nothing,
            ' the property set throws, and the catch reports it.
            dgvSummaryDetail.Columns("SaleOrderID").Visible = False
            dgvSummaryDetail.Columns("ChannelID").Visible = False
            dgvSummaryDetail.Columns("TypeID").Visible = False
            dgvSummaryDetail.Columns("Note").Visible = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub

    ''' <summary>
    ''' Rebuilds the summary grid for connection records. The phone number is the link column here,
    ''' and ConnectionID and Note are kept but hidden.
    ''' </summary>
    Private Sub CreateConnectionDetailGridColumns()
        Try

            'Set Datagrid property
            dgvSummaryDetail.AutoGenerateColumns = False
            dgvSummaryDetail.EnableHeadersVisualStyles = False
            dgvSummaryDetail.RowHeadersVisible = False
            dgvSummaryDetail.AllowUserToAddRows = False
            dgvSummaryDetail.AllowUserToDeleteRows = False
            dgvSummaryDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSummaryDetail.ScrollBars = ScrollBars.Both

            'Create grid columns
            mCommon.GridStyling(dgvSummaryDetail)
            With dgvSummaryDetail.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("ConnectionID", "ConnectionID", 50))
                .Add(mCommon.AddDataGridViewColumn("Connection Date", "ConnectionDate", 140, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy hh:mm:ss tt"))
                .Add(mCommon.AddDataGridViewColumn("Reference", "Reference", 100, , True))
                .Add(mCommon.AddDataGridViewColumn("Service Provider", "ServiceProvider", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Connection Type", "ConnectionType", 100, , True))
                .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 160, , True))
                .Add(mCommon.AddDataGridViewColumn("Handset", "HandSet", 160, , True))
                .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleCenter, True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("Contract End Date", "ContractEndDate", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Status", "ConnectionStatus", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Sale Order Ref", "SaleOrderRef", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Note", "Note", 200, , True))


            End With
            dgvSummaryDetail.Columns("ConnectionID").Visible = False

            dgvSummaryDetail.Columns("Note").Visible = False

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub


    ''' <summary>
    ''' Rebuilds the summary grid for campaign records, with the campaign code as the link column
    ''' and CampaignID hidden.
    ''' </summary>
    Private Sub CreateCampaignDetailGridColumns()
        Try

            'Set Datagrid property
            dgvSummaryDetail.AutoGenerateColumns = False
            dgvSummaryDetail.EnableHeadersVisualStyles = False
            dgvSummaryDetail.RowHeadersVisible = False
            dgvSummaryDetail.AllowUserToAddRows = False
            dgvSummaryDetail.AllowUserToDeleteRows = False
            dgvSummaryDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvSummaryDetail.ScrollBars = ScrollBars.Both

            'Create grid columns
            mCommon.GridStyling(dgvSummaryDetail)
            With dgvSummaryDetail.Columns
                .Clear()

                .Add(mCommon.AddDataGridViewColumn("CampaignID", "CampaignID", 50))
                .Add(mCommon.AddDataGridViewColumn("Name", "CampaignName", 140, , True))
                .Add(mCommon.AddDataGridViewColumn("Code", "CampaignCode", 100, , True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("Campaign Category", "CampaignCategory", 140, , True))
                .Add(mCommon.AddDataGridViewColumn("Campaign Group", "CampaignGroup", 140, , True))
                .Add(mCommon.AddDataGridViewColumn("Status", "CampaignStatus", 120, , True))
                .Add(mCommon.AddDataGridViewColumn("Campaign Channel", "Channel", 120, , True))


            End With
            dgvSummaryDetail.Columns("CampaignID").Visible = False
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


End Class
