' Helpers for the sale connection wizard form: they build and style the services grid, copy
' pipe-separated text to the clipboard, save network integration transaction records through oWS,
' flatten address lists into a table, and map title text to TitleType. SetServiceGridStyles makes
' a new dtService, calls AddServiceGridViewColumns to give it its schema, binds it to dgvServices,
' styles the generated columns by name, then calls SetServiceGrirdColumnOrder. Both
' SaveNetworkIntegTransaction overloads pack one row into a DataSet, send it with
' cSession.DealerCode, and treat a positive return as success. Option Compare Text makes every
' string comparison here case-insensitive, including the Select Case matches on column names and
' titles.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration
Imports System.Text

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Rebuilds the services grid from nothing. Each call replaces dtService with a new empty
    ''' table, so rows loaded earlier are dropped from the binding and must be filled in after this
    ''' runs.
    ''' </summary>
    Private Sub SetServiceGridStyles()
        Try

            dtService = New DataTable
            dgvServices.AllowUserToAddRows = False
            dgvServices.AllowUserToResizeColumns = False
            dgvServices.MultiSelect = False
            dgvServices.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            GridStyling(dgvServices)

            ' The loop below styles the grid columns built from dtService's columns, so the
            ' columns must be added before it runs, or it finds nothing to style (and before the
            ' grid is bound: Mono's grid makes no columns for a bound table's later ones).
            AddServiceGridViewColumns()
            dgvServices.DataSource = dtService

            ' Columns are matched by the DataTable column names that the grid generated on
            ' binding. Because of Option Compare Text the match ignores case. NotExist has no case
            ' here, so it keeps the grid's default width and a header equal to its name.
            For Each col As DataGridViewColumn In dgvServices.Columns
                Select Case col.Name
                    ' Selected is the only column left editable, so the user can tick services
                    ' while every other cell is read-only. As a Boolean column it is generated as
                    ' a check box column.
                    Case "Selected"
                        col.Width = 25
                        col.HeaderText = ""
                        col.ReadOnly = False
                    Case "Code"
                        col.Width = 110
                        col.HeaderText = "Service Code"
                        col.ReadOnly = True
                    Case "Name"
                        col.Width = 200
                        col.HeaderText = "Description"
                        col.ReadOnly = True
                    Case "Type"
                        col.Width = 110
                        col.HeaderText = "Service Type"
                        col.ReadOnly = True
                    ' Type and TypeDescription both get the "Service Type" header; the width is
                    ' the only setting that differs between them.
                    Case "TypeDescription"
                        col.Width = 120
                        col.HeaderText = "Service Type"
                        col.ReadOnly = True
                    ' The raw flag columns IsOptional, IsToBeEnabled, IsFreeBooster and
                    ' IsChargeableBooster are hidden. The visible IsOptionalShow, IsEnabledShow
                    ' and IsFreeBoosterShow columns carry the same headers for display.
                    Case "IsOptional"
                        col.Width = 100
                        col.HeaderText = "Optional"
                        col.ReadOnly = True
                        col.Visible = False
                    Case "IsToBeEnabled"
                        col.Width = 100
                        col.HeaderText = "Enabled"
                        col.ReadOnly = True
                        col.Visible = False
                    Case "DepositAmount"
                        col.Width = 80
                        col.HeaderText = "Deposit"
                        col.ReadOnly = True
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        ' The format is the session currency symbol put in front of "#0.00". With
                        ' a symbol of "£", 1234.5 shows as "£1234.50" with no group separator, and
                        ' 0 shows as "£0.00" because of the 0 placeholder.
                        col.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                    Case "Rate"
                        col.Width = 120
                        col.HeaderText = "Recurring Price"
                        col.ReadOnly = True
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                    Case "OnOffCost"
                        col.Width = 100
                        col.HeaderText = "One off Cost"
                        col.ReadOnly = True
                        col.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                        col.DefaultCellStyle.Format = cSession.CurrencySymbol & "#0.00"
                    Case "IsFreeBooster"
                        col.Width = 120
                        col.HeaderText = "Free Booster"
                        col.ReadOnly = True
                        col.Visible = False
                    Case "IsChargeableBooster"
                        col.Width = 130
                        col.HeaderText = "Chargeable Booster"
                        col.ReadOnly = True
                        col.Visible = False
                    Case "ProductID"
                        col.Width = 130
                        col.HeaderText = "Chargeable Booster"
                        col.ReadOnly = True
                        col.Visible = False
                    Case "IsFreeBoosterShow"
                        col.Width = 100
                        col.HeaderText = "Free Booster"
                        col.ReadOnly = True
                    Case "IsOptionalShow"
                        col.Width = 100
                        col.HeaderText = "Optional"
                        col.ReadOnly = True
                    Case "IsEnabledShow"
                        col.Width = 100
                        col.HeaderText = "Enabled"
                        col.ReadOnly = True

                End Select
            Next
            ' Column order is set only after every column exists and has been styled.
            SetServiceGrirdColumnOrder()
        Catch ex As Exception
            ' An exception part-way through leaves the grid partly styled. It is reported in a
            ' critical message box and not rethrown.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Defines the dtService schema that SetServiceGridStyles binds and styles; the names here must
    ''' match its Case labels. DataColumnCollection.Add throws on a name that already exists, so
    ''' this needs a table without these columns. Any failure stops the remaining adds and is only
    ''' shown in a message box.
    ''' </summary>
    Private Sub AddServiceGridViewColumns()
        Try

            ' Boolean columns (Selected, IsChargeableBooster, NotExist) become check box columns
            ' when the grid auto-generates its columns. The String flag columns show as text.
            dtService.Columns.Add("Selected", System.Type.GetType("System.Boolean"))
            dtService.Columns.Add("Code", System.Type.GetType("System.String"))
            dtService.Columns.Add("Name", System.Type.GetType("System.String"))

            dtService.Columns.Add("Type", System.Type.GetType("System.String"))
            dtService.Columns.Add("TypeDescription", System.Type.GetType("System.String"))

            dtService.Columns.Add("IsFreeBooster", System.Type.GetType("System.String"))
            dtService.Columns.Add("IsChargeableBooster", System.Type.GetType("System.Boolean"))

            dtService.Columns.Add("IsOptional", System.Type.GetType("System.String"))
            dtService.Columns.Add("IsToBeEnabled", System.Type.GetType("System.String"))

            ' The three Decimal columns are the ones given the currency format and right alignment
            ' in SetServiceGridStyles.
            dtService.Columns.Add("DepositAmount", System.Type.GetType("System.Decimal"))
            dtService.Columns.Add("Rate", System.Type.GetType("System.Decimal"))
            dtService.Columns.Add("OnOffCost", System.Type.GetType("System.Decimal"))
            dtService.Columns.Add("NotExist", System.Type.GetType("System.Boolean"))
            dtService.Columns.Add("ProductID", System.Type.GetType("System.String"))

            dtService.Columns.Add("IsFreeBoosterShow", System.Type.GetType("System.String"))
            dtService.Columns.Add("IsOptionalShow", System.Type.GetType("System.String"))
            dtService.Columns.Add("IsEnabledShow", System.Type.GetType("System.String"))

        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Each "|"-separated piece becomes its own line. "A|B" gives "A" and "B", each followed by a
    ''' newline. An empty Content gives a single newline. Content must not be Nothing: Split is
    ''' called on it directly, and no exception handler surrounds this method.
    ''' </summary>
    Private Sub CopyToClipBoard(ByVal Content As String)
        Dim strArray() As String
        Dim copyStg As New StringBuilder
        strArray = Content.Split("|"c)
        For Each i As String In strArray
            copyStg.AppendLine(i)
        Next
        ' The clipboard is cleared first so that only the new text remains on it.
        Clipboard.Clear()
        Clipboard.SetText(copyStg.ToString())
        MessageBox.Show("Copied to the clipboard successfully.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    ''' <summary>
    ''' Builds a typed one-row table with TransactionType 1. NetworkID, CustomerID and SaleOrderID
    ''' come from the form fields, and NetworkStatus comes from the result's error code.
    ''' ConnectionID and PhoneNumber have columns but are never assigned, so they are sent as
    ''' DBNull.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal result As BusinessObjectOutOfContractInfo, ByVal strTransactionID As String) As Boolean
        Try


            Dim dsNTrnasaction As New DataSet
            dsNTrnasaction.Tables.Add(New DataTable("tblNetworkIntegTransaction"))
            Dim dcNeworkTransactionID As DataColumn = New DataColumn("NetworkTrasactionID")
            dcNeworkTransactionID.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNeworkTransactionID)

            Dim dcVendorTransactionID As DataColumn = New DataColumn("VendorTransactionID")
            dcVendorTransactionID.DataType = System.Type.GetType("System.String")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcVendorTransactionID)

            Dim dcNetworkID As DataColumn = New DataColumn("NetworkID")
            dcNetworkID.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkID)

            Dim dcTransactionType As DataColumn = New DataColumn("TransactionType")
            dcTransactionType.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcTransactionType)

            Dim dcCustomerID As DataColumn = New DataColumn("CustomerID")
            dcCustomerID.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcCustomerID)

            Dim dcConnectionID As DataColumn = New DataColumn("ConnectionID")
            dcConnectionID.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcConnectionID)

            Dim dcNetworkStatus As DataColumn = New DataColumn("NetworkStatus")
            dcNetworkStatus.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcNetworkStatus)

            Dim dcLastUpdatedBy As DataColumn = New DataColumn("LastUpdatedBy")
            dcLastUpdatedBy.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcLastUpdatedBy)

            Dim dcSaleOrderID As DataColumn = New DataColumn("SaleOrderID")
            dcSaleOrderID.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcSaleOrderID)

            Dim dcPhoneNumber As DataColumn = New DataColumn("PhoneNumber")
            dcPhoneNumber.DataType = System.Type.GetType("System.Int32")
            dsNTrnasaction.Tables("tblNetworkIntegTransaction").Columns.Add(dcPhoneNumber)

            Dim drNetworkIntegTransaction As DataRow
            drNetworkIntegTransaction = dsNTrnasaction.Tables(0).NewRow
            drNetworkIntegTransaction("NetworkTrasactionID") = -1
            drNetworkIntegTransaction("VendorTransactionID") = strTransactionID
            drNetworkIntegTransaction("TransactionType") = 1
            drNetworkIntegTransaction("NetworkID") = iNetworkID
            drNetworkIntegTransaction("CustomerID") = iCustomerID
            ' The error code is turned into text and then parsed. If that text is not an integer,
            ' Integer.Parse throws, the catch below shows the message, and the method returns
            ' False.
            drNetworkIntegTransaction("NetworkStatus") = Integer.Parse(result.ErrorCode.ToString())
            drNetworkIntegTransaction("LastUpdatedBy") = cSession.LogedInEmployeeID
            drNetworkIntegTransaction("SaleOrderID") = iSaleOrderID
            dsNTrnasaction.Tables(0).Rows.Add(drNetworkIntegTransaction)
            If Not dsNTrnasaction.Tables(0) Is Nothing Then
                Dim iResult As Integer = oWS.SaveNetworkIntegTransaction(dsNTrnasaction, cSession.DealerCode)
                ' Success is any positive integer from the service; zero or a negative value
                ' counts as failure.
                If iResult > 0 Then
                    Return True
                Else
                    Return False
                End If
            End If
            Return False
        Catch ex As Exception
            ' Failures are shown with an Information icon and reduced to False, so callers only
            ' see the Boolean.
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function
    ''' <summary>
    ''' The second overload takes its ids from parameters instead of form fields. It adds the
    ''' columns with names only, which makes them String columns, so every value is stored as text.
    ''' The row records NetworkID 5, TransactionType 0, NetworkStatus 2 and bDeleteOnly False, and
    ''' adds bDeleteOnly, a column the first overload does not have.
    ''' </summary>
    Private Function SaveNetworkIntegTransaction(ByVal intCustomerID As Integer, ByVal intSaleOrderID As Integer, ByVal result As BusinessObjectOutOfContractInfo, ByVal strTransactionID As String, ByVal intConnectionID As Integer, ByVal strPhoneNumber As String) As Boolean
        Try

            Dim tblNetworkIntegTransaction As DataTable = New DataTable("tblNetworkIntegTransaction")
            tblNetworkIntegTransaction.Columns.Add("VendorTransactionID")
            tblNetworkIntegTransaction.Columns.Add("NetworkID")
            tblNetworkIntegTransaction.Columns.Add("TransactionType")
            tblNetworkIntegTransaction.Columns.Add("CustomerID")
            tblNetworkIntegTransaction.Columns.Add("ConnectionID")
            tblNetworkIntegTransaction.Columns.Add("NetworkStatus")
            tblNetworkIntegTransaction.Columns.Add("SaleOrderID")
            tblNetworkIntegTransaction.Columns.Add("PhoneNumber")
            tblNetworkIntegTransaction.Columns.Add("LastUpdatedBy")
            tblNetworkIntegTransaction.Columns.Add("bDeleteOnly")

            ' Rows.Add assigns values by position in the order the columns were added:
            ' strTransactionID to VendorTransactionID, 5 to NetworkID, 0 to TransactionType, then
            ' on to False for bDeleteOnly. Reordering the Columns.Add calls would shift every
            ' value.
            tblNetworkIntegTransaction.Rows.Add(strTransactionID, 5, 0, intCustomerID, intConnectionID, 2, intSaleOrderID, strPhoneNumber, _
                                                                           cSession.LogedInEmployeeID, False)

            Dim dsTransaction As New DataSet
            dsTransaction.Tables.Add(tblNetworkIntegTransaction)


            Dim iResult As Integer = oWS.SaveNetworkIntegTransaction(dsTransaction, cSession.DealerCode)
            ' Uses the same positive-result test as the first overload.
            Return iResult > 0
        Catch ex As Exception
            MsgBox(ex.Message.ToString(), MsgBoxStyle.Information, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Flattens each address into one comma-joined row with AddID, Address and AddressKey. Nothing
    ''' entries are skipped without using up an id, so AddID runs 0 to n-1 over the non-null
    ''' entries. For example, HouseName "Rose Cottage", AddressLine2 "High St" and City "Leeds" give
    ''' "Rose Cottage,High St,Leeds".
    ''' </summary>
    Private Function PrepareAddressTable(ByVal ListAddress As List(Of Address)) As DataTable
        Dim tblAdds As New DataTable
        tblAdds.Columns.Add("AddID", System.Type.GetType("System.Int32"))
        tblAdds.Columns.Add("Address", System.Type.GetType("System.String"))
        tblAdds.Columns.Add("AddressKey", System.Type.GetType("System.String"))
        Dim iID As Integer
        Dim str As String = ""
        iID = 0
        For Each Ad As Address In ListAddress
            If Not Ad Is Nothing Then
                str = ""
                If Not IsNullOrEmpty(Ad.HouseName) Then
                    str = Ad.HouseName
                End If
                If Not IsNullOrEmpty(Ad.AddressLine1) Then
                    ' Only HouseName and AddressLine1 check for an empty prefix, and each later
                    ' part always adds a comma first. An address with only City "Leeds" set
                    ' therefore yields ",Leeds".
                    If str = "" Then
                        str = Ad.AddressLine1
                    Else
                        str = str + "," + Ad.AddressLine1
                    End If
                End If
                If Not IsNullOrEmpty(Ad.AddressLine2) Then
                    str = str + "," + Ad.AddressLine2
                End If
                If Not IsNullOrEmpty(Ad.AddressLine3) Then
                    str = str + "," + Ad.AddressLine3
                End If
                If Not IsNullOrEmpty(Ad.AddressLine4) Then
                    str = str + "," + Ad.AddressLine4
                End If
                If Not IsNullOrEmpty(Ad.AddressLine5) Then
                    str = str + "," + Ad.AddressLine5
                End If
                If Not IsNullOrEmpty(Ad.City) Then
                    str = str + "," + Ad.City
                End If
                If Not IsNullOrEmpty(Ad.State) Then
                    str = str + "," + Ad.State
                End If
                If Not IsNullOrEmpty(Ad.PostCode) Then
                    str = str + "," + Ad.PostCode
                End If
                If Not IsNullOrEmpty(Ad.Country) Then
                    str = str + "," + Ad.Country
                End If
                ' AddressKey is copied as given next to the built text.
                tblAdds.Rows.Add(iID, str, Ad.AddressKey)
                iID = iID + 1
            End If
        Next
        Return tblAdds
    End Function

    ''' <summary>
    ''' Option Compare Text makes these matches case-insensitive, so "mr" or "mR" also map to MR,
    ''' and each upper-case label duplicates its mixed-case twin. A Nothing argument compares equal
    ''' to "" and gives UNKNOWN. Text is not trimmed, so " Mr" falls to UNKNOWN. Of the dotted
    ''' forms, only "Ms." is recognised; "Mr." gives UNKNOWN.
    ''' </summary>
    Private Function GetTitle(ByVal strTitle As String) As TitleType
        Select Case strTitle
            Case ""
                Return TitleType.UNKNOWN
            Case "Mr", "MR"
                Return TitleType.MR
            ' "Mister" and "Mr" both map to MR, so the mapping cannot be reversed to recover the
            ' original text.
            Case "Mister", "MISTER"
                Return TitleType.MR
            Case "Mrs", "MRS"
                Return TitleType.MRS
            Case "Miss", "MISS"
                Return TitleType.MISS
            Case "Dr", "DR", "Doctor", "DOCTOR"
                Return TitleType.DR
            Case "Ms", "MS", "Ms.", "MS."
                Return TitleType.MS
            Case "Lady", "LADY"
                Return TitleType.LADY
            Case "Prof", "PROF", "Professor", "PROFESSOR"
                Return TitleType.PROFESSOR
            Case "Rev", "REV", "Reverend", "REVEREND"
                Return TitleType.REV
            Case "Sir", "SIR"
                Return TitleType.SIR
            Case Else
                Return TitleType.UNKNOWN
        End Select
    End Function

End Class
