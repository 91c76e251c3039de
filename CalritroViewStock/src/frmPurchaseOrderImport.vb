' Option Compare Text makes = and <> on strings in this file ignore case, so header names match in
' any letter case. Import takes the site table from the service and the products from the session
' cache, then hands both to ReadFile. ReadFile reads the whole file in one pass, rebuilds the
' three public tables, fills the order number, date and key, and returns the lines it left out.
' Import closes the form with OK only when at least one line was mapped.
Option Compare Text
Imports System.IO
Imports Calritro.View.Common

''' <summary>
''' Reads a supplier's advance shipping notice (ASN) file into the global purchase order
''' (frmGlobalPurchaseOrder's Import from file). The file is comma separated text with a header
''' row naming its columns: StoreCode, ProductCode, Quantity, Cost, and optionally OrderNumber and
''' Date. A store is the site whose SiteCode it is, a product the one whose ProductCode it is;
''' lines of an unknown store or product are listed and left out. What is read is handed back in
''' dtLocation (the sites, bActive), dtProducts (the products, bActive) and dtMap (a line per
''' product and site: PID, SiteID, TotQuantity, SupplierCost, SupplierSiteCode, ASNFileKey,
''' ProductCode, ASNOrderNumber), with the file's order number, date and key (its name).
''' </summary>
Public Class frmPurchaseOrderImport
    Inherits Calritro.View.Common.frmBase

    Public sASNFileKey As String = ""
    Public sOrderNum As String = ""
    Public sDate As String = ""
    Public dtLocation As DataTable
    Public dtProducts As DataTable
    Public dtMap As DataTable

    Friend WithEvents lblFile As Label
    Friend WithEvents txtFile As TextBox
    Friend WithEvents btnBrowse As Button
    Friend WithEvents btnImport As Button
    Friend WithEvents btnClose As Button

    Public Sub New()
        MyBase.New()
        lblFile = New Label With {.Text = "ASN File", .Location = New Point(12, 17), .AutoSize = True}
        txtFile = New TextBox With {.Name = "txtFile", .Location = New Point(80, 14), .Width = 330}
        btnBrowse = New Button With {.Name = "btnBrowse", .Text = "...", .Location = New Point(416, 12), .Size = New Size(32, 24)}
        btnImport = New Button With {.Name = "btnImport", .Text = "Import", .Location = New Point(272, 50), .Size = New Size(85, 26)}
        ' Close carries Cancel as its DialogResult and is the CancelButton, so Escape or Close
        ' ends the dialog with Cancel; AcceptButton makes Enter run Import.
        btnClose = New Button With {.Name = "btnClose", .Text = "Close", .Location = New Point(363, 50), .Size = New Size(85, 26), .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {lblFile, txtFile, btnBrowse, btnImport, btnClose})
        ClientSize = New Size(460, 88)
        FormBorderStyle = FormBorderStyle.FixedDialog
        MaximizeBox = False
        MinimizeBox = False
        Name = "frmPurchaseOrderImport"
        Text = "Import Purchase Order"
        AcceptButton = btnImport
        CancelButton = btnClose
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnBrowse.Click
        Using ofd As New OpenFileDialog With {.Filter = "CSV files (*.csv)|*.csv|Text files (*.txt)|*.txt|All files (*.*)|*.*"}
            If ofd.ShowDialog(Me) = DialogResult.OK Then txtFile.Text = ofd.FileName
        End Using
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnImport.Click
        Try
            ' An empty path or one that does not exist stops here, before any service call.
            If txtFile.Text.Trim = "" OrElse Not File.Exists(txtFile.Text.Trim) Then
                MessageBox.Show("Please select the file to import.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            ' Stores are looked up in the tblSite table returned by the service, and products in
            ' the session's cached tblProduct table.
            Dim dtSites As DataTable = Common.oWS.SiteList(0, cSession.DealerCode).Tables("tblSite")
            Dim sMissing As String = ReadFile(txtFile.Text.Trim, dtSites, cSession.dsCache.Tables("tblProduct"))
            If sMissing <> "" Then
                MessageBox.Show("These lines were left out:" & vbCrLf & sMissing, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
            ' An empty file, or one whose every line was left out, leaves dtMap with no rows, and
            ' the form stays open.
            If dtMap.Rows.Count = 0 Then
                MessageBox.Show("No purchase lines were found in the file.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            DialogResult = DialogResult.OK
            Close()
        Catch ex As Exception
            ' A file missing a required column throws from ReadFile and lands here, with the form
            ' still open.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Fills dtLocation, dtProducts and dtMap from the file; returns the lines left out (an unknown
    ''' store or product, or a quantity that is not a number), one per line.
    ''' </summary>
    Public Function ReadFile(ByVal sFileName As String, ByVal dtSites As DataTable, ByVal dtProductList As DataTable) As String
        sASNFileKey = Path.GetFileNameWithoutExtension(sFileName)
        ' Clone copies the site columns but no rows, so ImportRow below can copy matching site
        ' rows across; bActive is added only if the site table lacks it.
        dtLocation = dtSites.Clone()
        If Not dtLocation.Columns.Contains("bActive") Then dtLocation.Columns.Add("bActive", GetType(Boolean))
        dtProducts = New DataTable("tblProduct")
        dtProducts.Columns.Add("ProductID", GetType(Integer))
        dtProducts.Columns.Add("ProductCode", GetType(String))
        dtProducts.Columns.Add("bActive", GetType(Boolean))
        dtMap = New DataTable("tblMap")
        For Each sColumn As String In New String() {"PID", "SiteID", "TotQuantity", "SupplierCost", "SupplierSiteCode", "ASNFileKey", "ProductCode", "ASNOrderNumber"}
            ' PID, SiteID and TotQuantity are Integer, SupplierCost is Decimal and the rest are
            ' String, in the column order that Rows.Add below relies on.
            dtMap.Columns.Add(sColumn, If(sColumn = "PID" OrElse sColumn = "SiteID" OrElse sColumn = "TotQuantity", GetType(Integer), If(sColumn = "SupplierCost", GetType(Decimal), GetType(String))))
        Next

        Dim sMissing As New System.Text.StringBuilder
        Dim aLines() As String = File.ReadAllLines(sFileName)
        ' An empty file returns no missing lines, leaving the three tables empty and the key
        ' already set.
        If aLines.Length = 0 Then Return ""
        Dim aHeader() As String = aLines(0).Split(","c)
        ' Each column is found by header name, so columns can come in any order; an absent one
        ' gives -1, and only StoreCode, ProductCode and Quantity are required.
        Dim iStore As Integer = Array.FindIndex(aHeader, Function(s) s.Trim = "StoreCode")
        Dim iProduct As Integer = Array.FindIndex(aHeader, Function(s) s.Trim = "ProductCode")
        Dim iQty As Integer = Array.FindIndex(aHeader, Function(s) s.Trim = "Quantity")
        Dim iCost As Integer = Array.FindIndex(aHeader, Function(s) s.Trim = "Cost")
        Dim iOrder As Integer = Array.FindIndex(aHeader, Function(s) s.Trim = "OrderNumber")
        Dim iDate As Integer = Array.FindIndex(aHeader, Function(s) s.Trim = "Date")
        If iStore < 0 OrElse iProduct < 0 OrElse iQty < 0 Then Throw New InvalidDataException("The file needs the columns StoreCode, ProductCode and Quantity.")

        For iLine As Integer = 1 To aLines.Length - 1
            If aLines(iLine).Trim = "" Then Continue For
            Dim aValues() As String = aLines(iLine).Split(","c)
            ' Value returns the trimmed field, or an empty string when the column is absent (-1)
            ' or the line is short; for example, OrderNumber missing from the header gives an
            ' empty ASNOrderNumber.
            Dim Value = Function(i As Integer) If(i >= 0 AndAlso i < aValues.Length, aValues(i).Trim, "")
            ' Single quotes are doubled so a code containing one still forms a valid filter
            ' literal.
            Dim drSite() As DataRow = dtSites.Select("SiteCode = '" & Value(iStore).Replace("'", "''") & "'")
            Dim drProduct() As DataRow = dtProductList.Select("ProductCode = '" & Value(iProduct).Replace("'", "''") & "'")
            Dim iQuantity As Integer
            ' A line is left out, and copied whole into the message, when its store or product is
            ' unknown or its quantity is not a whole number; 2.5 fails Integer.TryParse.
            If drSite.Length = 0 OrElse drProduct.Length = 0 OrElse Not Integer.TryParse(Value(iQty), iQuantity) Then
                sMissing.AppendLine(aLines(iLine))
                Continue For
            End If
            ' Each of these keeps the first non-empty value met on an accepted line, and later
            ' lines cannot change it.
            If sOrderNum = "" Then sOrderNum = Value(iOrder)
            If sDate = "" Then sDate = Value(iDate)
            Dim iSiteID As Integer = CInt(drSite(0)("SiteID"))
            Dim iProductID As Integer = CInt(drProduct(0)("ProductID"))
            ' Each site and product is added once and marked active, however many lines name it.
            If dtLocation.Select("SiteID = " & iSiteID).Length = 0 Then
                dtLocation.ImportRow(drSite(0))
                dtLocation.Rows(dtLocation.Rows.Count - 1)("bActive") = True
            End If
            If dtProducts.Select("ProductID = " & iProductID).Length = 0 Then dtProducts.Rows.Add(iProductID, Value(iProduct), True)
            Dim decCost As Decimal
            ' A blank or unreadable cost leaves decCost at 0 rather than rejecting the line.
            Decimal.TryParse(Value(iCost), decCost)
            Dim drMap() As DataRow = dtMap.Select("PID = " & iProductID & " AND SiteID = " & iSiteID)
            ' Lines for the same product and site are merged: for S1,P1,5 followed by S1,P1,3 the
            ' map row totals 8 and keeps the cost and order number of the first line.
            If drMap.Length > 0 Then
                drMap(0)("TotQuantity") = CInt(drMap(0)("TotQuantity")) + iQuantity
            Else
                dtMap.Rows.Add(iProductID, iSiteID, iQuantity, decCost, Value(iStore), sASNFileKey, Value(iProduct), Value(iOrder))
            End If
        Next
        Return sMissing.ToString
    End Function

End Class
