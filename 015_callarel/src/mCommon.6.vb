' Shared helpers for a Windows Forms client: they pick printer settings, read company details,
' find open forms, and pack or unpack DataSets for web service transfer. Most of them read or fill
' state held on cSession, such as the company data, the product cache and system settings. The
' product cache is built by SaleInitialDataList and then grown one product at a time through
' UpdateProductCache and SaleProductDataList, each fetching deflated binary DataSets and unpacking
' them with DecompressDataSet. Option Compare Text makes every string comparison here
' case-insensitive, including the printer name, paper name and path segment checks.
Option Compare Text
Imports System.IO
Imports System.Runtime.Serialization.Formatters.Binary
Imports Calritro.View.Common

Partial Public Module mCommon

#Region " Printer "
    ''' <summary>
    ''' Builds settings with zero margins, the requested copies and A4 paper for each installed
    ''' printer in turn, returning the first one that matches. When cSession.UseDefaultPrinter is
    ''' False and system setting 82 holds a value, the match is the printer with that name;
    ''' otherwise it is the system default printer. If nothing matches, the settings of the last
    ''' printer enumerated are returned, or Nothing when no printers are installed.
    ''' </summary>
    Public Function GetDefaultPrinterSetting(ByVal NumberOfCopies As Integer) As System.Drawing.Printing.PrinterSettings
        Dim objPrinterSettings As System.Drawing.Printing.PrinterSettings = Nothing
        Dim objPrinter As String

        For Each objPrinter In System.Drawing.Printing.PrinterSettings.InstalledPrinters() 'get default printer name
            objPrinterSettings = New System.Drawing.Printing.PrinterSettings()
            objPrinterSettings.PrinterName = objPrinter

            objPrinterSettings.DefaultPageSettings.Margins.Left = 0
            objPrinterSettings.DefaultPageSettings.Margins.Top = 0
            objPrinterSettings.DefaultPageSettings.Margins.Bottom = 0
            objPrinterSettings.DefaultPageSettings.Margins.Right = 0
            objPrinterSettings.Copies = NumberOfCopies

            'Set the Paper Size to A4
            For Each paperS As Drawing.Printing.PaperSize In objPrinterSettings.PaperSizes
                ' If several paper sizes are named A4, the last one listed wins.
                If paperS.PaperName = "A4" Then
                    objPrinterSettings.DefaultPageSettings.PaperSize = paperS
                End If
            Next

            If Not cSession.UseDefaultPrinter Then
                ' Assumes a row with SystemSettingID 82 exists; indexing the empty Select result
                ' would throw otherwise.
                If Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")) Then
                    Dim sPrinterName As String = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=82")(0)("Value")
                    If sPrinterName = objPrinterSettings.PrinterName Then
                        Return objPrinterSettings
                    End If
                Else
                    If objPrinterSettings.IsDefaultPrinter Then
                        Return objPrinterSettings
                    End If
                End If
            Else
                If objPrinterSettings.IsDefaultPrinter Then
                    Return objPrinterSettings
                End If
            End If
        Next
        Return objPrinterSettings
    End Function

#End Region

#Region " Company Details "

#Region " Connection proof "
    Private Function GetConnectionPrintDataForDespatch(ByVal SaleOrderID As Integer, ByVal DespatchID As Integer) As DataSet
        Try
            ' Passes the call to the web service, adding the session dealer code.
            Return Common.oWS.ConnectionProofApplicationPrintSelectByDespatch(SaleOrderID, DespatchID, cSession.DealerCode)
        Catch er As Exception
            Throw er
        End Try
    End Function
    Private Function GetConnectionPrintData(ByVal SaleOrderID As Integer, ByVal ConnectionID As Integer) As DataSet

        Try
            Return Common.oWS.ConnectionProofApplicationPrintSelect(SaleOrderID, ConnectionID, cSession.DealerCode)

        Catch er As Exception
            Throw er
        End Try

    End Function
#End Region

    ''' <summary>
    ''' Fills the ByRef arguments from the first row of the company list. DBNull fields become empty
    ''' strings, or True for the breakdown flag.
    ''' </summary>
    Friend Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String, Optional ByRef WithBreakdown As Boolean = True, Optional ByRef sCachBackClaimProcedure As String = "")

        Try
            Dim dr As DataRow

            Dim dsPrintCompany As DataSet
            ' The company list is fetched from the web service once and kept on cSession, so later
            ' calls reuse it without a round trip.
            If cSession.CompanyData Is Nothing Then
                dsPrintCompany = Common.oWS.CompanyList(cSession.DealerCode)
                cSession.CompanyData = dsPrintCompany
            Else
                dsPrintCompany = cSession.CompanyData
            End If

            If dsPrintCompany.Tables(0).Rows.Count > 0 Then
                dr = dsPrintCompany.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(dr.Item("TradingName")) = True, "", dr.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(dr.Item("FullAddressLines")) = True, "", dr.Item("FullAddressLines"))
                Registration = IIf(IsDBNull(dr.Item("RegisteredName")) = True, "", dr.Item("RegisteredName"))
                WithBreakdown = IIf(IsDBNull(dr.Item("bWithCashBackBreakdown")) = True, True, dr.Item("bWithCashBackBreakdown"))
                sCachBackClaimProcedure = IIf(IsDBNull(dr.Item("CashBackClaimProcedure")) = True, "", dr.Item("CashBackClaimProcedure"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
                WithBreakdown = True
            End If
        Catch ex As Exception
            Throw
        End Try

    End Sub
#End Region

#Region " for retail applications"
    ''' <summary>
    ''' Rebuilds the lowercased base directory up to, but not including, the bin folder. For example
    ''' "c:\app\bin\debug\" splits into "c:", "app", "bin", ...; the loop builds "c:\app\", stops at
    ''' "bin" and trims the trailing backslash to give "c:\app".
    ''' </summary>
    Public Function GetAppPath() As String
        Try
            Dim s As String = System.AppDomain.CurrentDomain.BaseDirectory.ToLower
            Dim str() As String = s.Split("\")
            Dim sTemp As String = ""

            ' Without a bin segment the whole path is rebuilt, with a backslash added after every
            ' segment, the empty last one included.
            For Each s In str
                If s = "bin" Then
                    sTemp = sTemp.Remove(sTemp.Length - 1)
                    Exit For
                End If
                sTemp = sTemp + s + "\"

            Next
            Return sTemp
        Catch er As Exception
            Throw er
        End Try
    End Function
#End Region

#Region " Check for form objects loaded and returns the form object "
    ''' <summary>
    ''' Passing Nothing as the parent type matches only forms with no owner, because
    ''' Object.Equals(Nothing, Nothing) is True.
    ''' </summary>
    Public Function IsFormObjectLoaded(ByVal frmParentType As Type, ByVal frmObjectType As Type) As Boolean
        Try
            Dim oForm As Form
            Dim FormName As Type
            Dim Ownername As Type

            For Each oForm In Application.OpenForms
                FormName = oForm.GetType()
                If IsNothing(oForm.Owner) Then
                    Ownername = Nothing
                Else
                    Ownername = oForm.Owner.GetType
                End If

                ' Types are compared exactly, so a form derived from frmObjectType does not match.
                If Object.Equals(FormName, frmObjectType) And Object.Equals(Ownername, frmParentType) Then
                    ' A matching form is restored from minimized and focused before True is
                    ' returned, so callers can skip opening a second copy.
                    If oForm.WindowState = FormWindowState.Minimized Then oForm.WindowState = FormWindowState.Normal
                    oForm.Focus()
                    Return True
                End If
            Next
            Return False
        Catch er As Exception
            Throw er
        End Try
    End Function
    ''' <summary>
    ''' Returns the first open form of exactly this type, whatever its owner, or Nothing.
    ''' </summary>
    Public Function GetLoadedFormObject(ByVal frmObjectType As Type) As Form
        Try
            Dim oForm As Form
            Dim FormName As Type

            For Each oForm In Application.OpenForms
                FormName = oForm.GetType()
                If Object.Equals(FormName, frmObjectType) Then
                    Return oForm
                End If
            Next
            Return Nothing
        Catch er As Exception
            Throw er
        End Try
    End Function
#End Region

    ''' <summary>
    ''' Serializes the DataSet in binary remoting format, then deflates the bytes. Any failure
    ''' returns Nothing instead of throwing.
    ''' </summary>
    Public Function CompressDataset(ByVal ds As DataSet) As Byte()
        ds.RemotingFormat = SerializationFormat.Binary
        Dim f As New BinaryFormatter
        Dim oMemoryStream As New MemoryStream()
        Try
            f.Serialize(oMemoryStream, ds)
            Dim Buffer As Byte() = oMemoryStream.ToArray()
            Dim oMemoryStream2 As New MemoryStream
            Dim oDeflateStream As New System.IO.Compression.DeflateStream(oMemoryStream2, System.IO.Compression.CompressionMode.Compress)
            oDeflateStream.Write(Buffer, 0, Buffer.Length)
            oDeflateStream.Flush()
            ' The deflate stream must be closed before reading the target stream so its final
            ' compressed block is written.
            oDeflateStream.Close()
            Return oMemoryStream2.ToArray()
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Reverses CompressDataset: inflates the bytes, then deserializes them into a DataSet using a
    ''' DataSetBinder. On return len holds the inflated byte count.
    ''' </summary>
    Public Function DecompressDataSet(ByVal bytDs As Byte(), ByRef len As Integer) As DataSet
        Dim DS As New DataSet
        Dim oMemoryStream2 As New MemoryStream(bytDs)
        Try
            Debug.Write(bytDs.Length.ToString())
            oMemoryStream2.Seek(0, SeekOrigin.Begin)
            ' The True argument leaves the source memory stream open when the deflate stream is
            ' closed.
            Dim oDeflateStream As New System.IO.Compression.DeflateStream(oMemoryStream2, System.IO.Compression.CompressionMode.Decompress, True)
            Dim Buff As Byte() = ReadFullStream(oDeflateStream)
            oDeflateStream.Flush()
            oDeflateStream.Close()
            Dim oMemoryStream As New MemoryStream(Buff)
            oMemoryStream.Seek(0, SeekOrigin.Begin)
            DS.RemotingFormat = SerializationFormat.Binary
            Dim f As New BinaryFormatter()
            f.Binder = New DataSetBinder()
            len = oMemoryStream.Length
            DS = CType(f.Deserialize(oMemoryStream), DataSet)
            Return DS
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Copies the stream into memory in chunks until Read returns zero.
    ''' </summary>
    Private Function ReadFullStream(ByVal s As System.IO.Stream) As Byte()
        Dim ChunkLen As Integer = 32768
        ' A VB array bound is the upper index, so this buffer holds 32769 bytes.
        Dim FullStreamBuffer As Byte() = New Byte(ChunkLen) {}
        Dim oMemoryStream As New MemoryStream()

        Try
            While True
                Dim iCount As Integer = s.Read(FullStreamBuffer, 0, FullStreamBuffer.Length)
                If iCount <= 0 Then
                    Return oMemoryStream.ToArray()
                End If
                oMemoryStream.Write(FullStreamBuffer, 0, iCount)
            End While
            Return oMemoryStream.ToArray()
        Catch ex As Exception
            Throw
        End Try
    End Function

    ''' <summary>
    ''' Makes sure every product in the rows is in the cache, fetching only IDs with no current row
    ''' in tblProduct. It stops and returns False at the first fetch that fails, and also on any
    ''' exception, such as a missing cache or table. A Nothing or empty array returns True.
    ''' </summary>
    Public Function UpdateProductCache(ByVal ProductID() As DataRow) As Boolean
        Try
            If Not ProductID Is Nothing AndAlso ProductID.Length > 0 Then
                Dim arr As DataRow()
                Dim oDR As DataRow
                Dim iProductID As Integer
                For Each oDR In ProductID
                    ' Each row must have a ProductID column holding an integer.
                    iProductID = oDR("ProductID")
                    arr = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & iProductID, Nothing, DataViewRowState.CurrentRows)
                    If arr Is Nothing OrElse arr.Length <= 0 Then
                        If Not mCommon.SaleProductDataList(iProductID) Then
                            Return False
                        End If
                    End If
                Next

            End If
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Same check as the DataRow overload, taking the IDs directly.
    ''' </summary>
    Public Function UpdateProductCache(ByVal ProductID() As Integer) As Boolean
        Try
            If Not ProductID Is Nothing AndAlso ProductID.Length > 0 Then
                Dim arr As DataRow()
                Dim Prdid As Integer
                For Each Prdid In ProductID
                    arr = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & Prdid, Nothing, DataViewRowState.CurrentRows)
                    If arr Is Nothing OrElse arr.Length <= 0 Then
                        If Not mCommon.SaleProductDataList(Prdid) Then
                            Return False
                        End If
                    End If
                Next

            End If
            Return True
        Catch
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Single-ID form of the cache check; a product already cached needs no web service call.
    ''' </summary>
    Public Function UpdateProductCache(ByVal ProductID As Integer) As Boolean
        Try
            Dim arr As DataRow() = cSession.dsCache.Tables("tblProduct").Select("ProductID =" & ProductID, Nothing, DataViewRowState.CurrentRows)
            If arr Is Nothing OrElse arr.Length <= 0 Then
                If Not mCommon.SaleProductDataList(ProductID) Then
                    Return False
                End If
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    ''' <summary>
    ''' Fetches one product's compressed data for the session country, site and dealer, and unpacks
    ''' it. The result either becomes the whole cache or is merged into the existing one. Errors
    ''' return False.
    ''' </summary>
    Public Function SaleProductDataList(ByVal ProductID As Integer) As Boolean
        Try
            Dim bytDS = Common.oWS.SaleProductDataByteList(ProductID, cSession.LogedInCountryID, cSession.LogedInSiteID, cSession.DealerCode)
            Dim len As Integer
            If cSession.dsCache Is Nothing Then
                cSession.dsCache = mCommon.DecompressDataSet(bytDS, len)
            Else
                cSession.dsCache.Merge(mCommon.DecompressDataSet(bytDS, len))
            End If
            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Replaces the whole product cache with the initial sale data and loads the empty sale order
    ''' template. A failure part way returns False, with whatever session fields were already set
    ''' left in place.
    ''' </summary>
    Public Function SaleInitialDataList() As Boolean
        Dim dRes As DataRow()
        Try

            Dim bytDS = Common.oWS.SaleInitialDataByteList(cSession.LogedInCountryID, cSession.LogedInSiteID, 0, True, cSession.DealerCode)
            Dim len As Integer
            cSession.dsCache = mCommon.DecompressDataSet(bytDS, len)

            cSession.dsSaleEmptyCache = Common.oWS.SaleOrderDataList(-1, Calritro.View.Common.cSession.DealerCode)
            ' Promotion items are refreshed only when the session already holds a promotion table
            ' and the new cache has one.
            If Not cSession.dtPromotionItems Is Nothing Then
                If cSession.dsCache.Tables.Contains("tblPromotionItems") Then
                    cSession.dtPromotionItems = cSession.dsCache.Tables("tblPromotionItems").Copy()
                End If
            End If
            Dim dsRCloseCall As New DataSet()
            ' The table is copied because a DataTable can belong to only one DataSet.
            dsRCloseCall.Tables.Add(cSession.dsCache.Tables("tblProductClassTracking").Copy)
            cSession.ProductClassTrackingList = dsRCloseCall
            cSession.ReferenceData = Nothing

            dRes = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 13")
            Dim dResDrop() = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 11")
            Dim dResExchange() = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 14")
            Dim dResExchangeDrop() = cSession.dsCache.Tables("tblProduct").Select("ebusinessprocessid = 15")

            ' bAllManualSale is True only when no cached product has business process 13, 11, 14
            ' or 15. For example, one product with process 14 makes it False.
            If dRes.Length = 0 AndAlso dResDrop.Length = 0 AndAlso dResExchange.Length = 0 AndAlso dResExchangeDrop.Length = 0 Then
                cSession.bAllManualSale = True
            Else
                cSession.bAllManualSale = False
            End If

            Return True

        Catch ex As Exception
            Return False
        End Try

    End Function
#Region "For Show Progress while LoadCache()"
    ''' <summary>
    ''' Shows the loading form modally, blocking the caller until it closes, then disposes it.
    ''' Errors are shown to the user instead of being raised.
    ''' </summary>
    Public Sub ShowProgressWindow()
        Try
            Dim frm As New frmLoadingProgress()
            frm.StartPosition = FormStartPosition.CenterScreen
            frm.ShowDialog()
            frm.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, sApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

End Module
