' Steps through a table of dealer connections one row at a time, fetching each dealer's connection
' records from that dealer's own web service and showing them in a grid with a check box per row.
' The constructor stores the dealer table, network and date range. Load reads the first row, runs
' a search, fills the status combo and shows the header fields. The navigation buttons move
' miCurrentElement, rebind the header and search again, and any change to the status combo also
' searches again. Checked rows are passed to a connection view form, and two product buttons open
' a supplier-product form modally. Option Compare Text makes every string comparison here
' case-insensitive, including the Select Case on combo text and the form-name matching.
Option Compare Text

Imports System.Web
Imports callarel.mCommon

Partial Public Class frmDealerConnectionDetails
    ''' <summary>
    ''' Index of the dealer row in mdtDealerConnections being shown. Every header field, web service
    ''' URL, dealer code and credential is read from the row at this index. It starts at 0 and the
    ''' navigation handlers keep it within 0 to Rows.Count - 1.
    ''' </summary>
    Private miCurrentElement As Int32 = 0
    ''' <summary>
    ''' Assigned from column 0 of the current row, but only in Load, so it keeps the first dealer's
    ''' value after navigation.
    ''' </summary>
    Private miCurrentDealerID As Int32
    ''' <summary>
    ''' Replaced with a new DataSet on every search. It is read as holding tblConnection, with its
    ''' bSelect column, and a second table that the undefined-product button uses. DisplayCount
    ''' reaches it through Tables(0), while the other methods use the name tblConnection.
    ''' </summary>
    Private mdsConnectionSearch As DataSet
    Private mdtDealerConnections As DataTable
    ''' <summary>
    ''' The network and date range from the constructor are passed unchanged to every search of
    ''' every dealer.
    ''' </summary>
    Private iNetwork As Integer
    Private dDateFrom As Date
    Private dDateTo As Date
    ''' <summary>
    ''' The default view of tblConnection that is bound to the grid. Select-all walks this view, so
    ''' only rows visible through it get checked.
    ''' </summary>
    Private mdvSearchData As DataView
    Private miCountSelect As Int32
    Private mbLoading As Boolean

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub

    ''' <summary>
    ''' A date of 01/01/1800 marks a missing bound. Because its day and month are both 01, it parses
    ''' the same under either day/month order.
    ''' </summary>
    Public Sub New(ByVal dsDealers As DataSet, ByVal DateFrom As Date, ByVal DateTo As Date, ByVal NetworkID As Integer, ByVal NetworkName As String)

        ' This call is required by the designer.
        mbLoading = True
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

        mdtDealerConnections = dsDealers.Tables(0)
        txtNetwork.Text = NetworkName
        iNetwork = NetworkID

        dDateFrom = DateFrom
        dDateTo = DateTo

        ' Worked cases: both bounds at the marker shows "All". From at the marker and To =
        ' 31/03/2020 shows the translated "Upto" followed by " : 31/03/2020". Only To at the
        ' marker shows DateFrom followed by today's date.
        If DateFrom = CDate("01/01/1800") And DateTo = CDate("01/01/1800") Then
            txtPeriod.Text = "All"
        ElseIf DateFrom = CDate("01/01/1800") Then
            txtPeriod.Text = Calritro.View.Common.mCommon.TranslateText("Upto") & " : " & DateTo
        ElseIf DateTo = CDate("01/01/1800") Then
            ' Only the display uses today's date. dDateTo still holds the 1800 marker and is sent
            ' that way to the web service.
            txtPeriod.Text = DateFrom & " - " & Date.Today
        Else
            txtPeriod.Text = DateFrom & " - " & DateTo
        End If

    End Sub

    Private Sub frmDealerConnectionDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmDealerConnectionDetails_Text"))
            mbLoading = True

            ' Throws if the dealer table is empty. The Catch below turns that into a message box,
            ' and the rest of Load is skipped.
            miCurrentDealerID = mdtDealerConnections.Rows(miCurrentElement)(0)

            ' This first search runs before the combo has any items, so ExportingStatusID stays 0
            ' unless one of the Case values matches an unselected combo.
            SearchConnection()

            ' Add "All" Option to Connection Status Combobox
            cmbImportingStatus.Items.AddRange(New Object() {Calritro.View.Common.mCommon.TranslateText("<< All >>"), "Pending", "Imported"})

            ' BindLookups selects "Pending", which raises SelectedIndexChanged and so runs a
            ' second search with status 1.
            BindLookups()

            mbLoading = False
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Copies the header text boxes from the current dealer row. Selecting "Pending" raises
    ''' SelectedIndexChanged only if the selection actually changes. When navigating with "Pending"
    ''' already chosen, only the caller's explicit SearchConnection call queries the server. If
    ''' "Imported" was chosen, the reset to "Pending" searches once and the explicit call searches a
    ''' second time.
    ''' </summary>
    Private Sub BindLookups()
        Try

            txtDealersName.Text = mdtDealerConnections.Rows(miCurrentElement)("OrganisationName").ToString
            txtImportedExported.Text = mdtDealerConnections.Rows(miCurrentElement)("ImportExport").ToString
            txtPending.Text = mdtDealerConnections.Rows(miCurrentElement)("Pending").ToString
            cmbImportingStatus.SelectedItem = "Pending"

        Catch ex As Exception

            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")


        End Try
    End Sub

    ''' <summary>
    ''' Maps the combo text to a status id passed to the web service: translated "&lt;&lt; All
    ''' &gt;&gt;" gives 0, "Pending" gives 1 and "Imported" gives 2. Text matching none of these
    ''' leaves 0.
    ''' </summary>
    Private Sub SearchConnection()
        Try
            Me.Cursor = Cursors.WaitCursor
            lblCount.Text = ""

            Dim ExportingStatusID As Integer = 0
            Select Case cmbImportingStatus.SelectedItem
                Case Calritro.View.Common.mCommon.TranslateText("<< All >>")
                    ExportingStatusID = 0
                Case "Pending"
                    ExportingStatusID = 1
                Case "Imported"
                    ExportingStatusID = 2
            End Select

            ' The row value is late-bound to Integer for the service provider parameter.
            SearchConnection(iNetwork, mdtDealerConnections.Rows(miCurrentElement)("ServiceProviderID"), dDateFrom, dDateTo, ExportingStatusID)

            SetNavigationButton()

            BindSerchData()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
            DisplayCount()
        End Try

    End Sub
    ''' <summary>
    ''' Does nothing when the grid has no rows or no current row.
    ''' </summary>
    Private Sub chkSelectAll_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkSelectAll.CheckedChanged
        Try
            If dgResult.RowCount = 0 Then
                Exit Sub
            ElseIf dgResult.CurrentRow.Index = -1 Then
                Exit Sub
            Else
                If chkSelectAll.Checked Then
                    ' Checking sets bSelect = 1 only on rows reachable through the view.
                    ' Unchecking clears bSelect on every row of the table.
                    For i As Integer = 0 To mdvSearchData.Count - 1
                        mdvSearchData(i)("bSelect") = 1
                    Next
                Else
                    For Each dr As DataRow In mdsConnectionSearch.Tables("tblConnection").Rows
                        dr("bSelect") = 0
                    Next

                End If
                DisplayCount()
            End If
            ' Commits the bSelect changes so the rows go back to the Unchanged state.
            mdsConnectionSearch.Tables("tblConnection").AcceptChanges()
            dgResult.Focus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Recounts the rows whose bSelect is true in Tables(0). For example, three checked rows give
    ''' "3 " followed by the translated "connection(s) selected". When nothing is checked, the else
    ''' branch gives 0, the same result the filter would give.
    ''' </summary>
    Private Sub DisplayCount()
        Dim s As String
        Try
            miCountSelect = 0
            s = ""
            mdsConnectionSearch.Tables(0).AcceptChanges()


            If mdsConnectionSearch.Tables(0).Select("bSelect=True").Length > 0 Then
                miCountSelect = mdsConnectionSearch.Tables(0).Select("bSelect=True").Length
            Else
                miCountSelect = 0
            End If

            lblCount.Text = miCountSelect & " " & Calritro.View.Common.mCommon.TranslateText("connection(s) selected")

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Any exception from the recount is swallowed here without a message.
    ''' </summary>
    Private Sub dgResult_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgResult.CellValueChanged
        Try
            DisplayCount()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The date parameters shadow the fields of the same names. The web service URL is set to the
    ''' current dealer's ServerURL, so each dealer is queried on its own server. The result is
    ''' merged into a freshly created DataSet, so nothing from the previous dealer or status
    ''' survives. Exceptions go back to the parameterless SearchConnection, which shows them.
    ''' </summary>
    Private Function SearchConnection(ByVal iNetworkID As Integer, ByVal iServiceProviderID As Integer, ByVal dDateFrom As Date, ByVal dDateTo As Date, ByVal iExportingStatusID As Integer) As Boolean
        Try
            mdsConnectionSearch = New DataSet

            Dim oWS As New Calritro.View.Common.ws.wsMain

            oWS.Url = mdtDealerConnections.Rows(miCurrentElement)("ServerURL")
            mdsConnectionSearch.Merge(oWS.ConnectionDetailsForExporting(iNetworkID, iServiceProviderID, dDateFrom, dDateTo, iExportingStatusID, mdtDealerConnections.Rows(miCurrentElement)("DealerCode")))

        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the grid columns on every bind. With AutoGenerateColumns off, only these ten bound
    ''' columns appear, whatever the search tables contain.
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(dgResult)

            dgResult.AllowUserToAddRows = False
            dgResult.AllowUserToDeleteRows = True
            dgResult.AutoGenerateColumns = False
            dgResult.MultiSelect = False
            dgResult.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgResult.AllowUserToResizeColumns = True
            dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgResult.Columns
                .Clear()

                ' The fifth argument is False only for the bSelect column and True for every other
                ' column.
                .Add(mCommon.AddDataGridViewColumn("Select", "bSelect", 45, DataGridViewContentAlignment.TopCenter, False, GridColumnType.BoolColumn))
                .Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Connection Date", "ActivatedDate", 75, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd-MMM-yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Disconnection Date", "DisconnectedDate", 90, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd-MMM-yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Tariff", "Tariff", 175, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Handset", "Handset", 125, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Customer", "Customer", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                .Add(mCommon.AddDataGridViewColumn("Employee", "Employee", 160, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn))
                ' Commission is formatted with the session currency symbol in front of a pattern
                ' with two decimal places.
                .Add(mCommon.AddDataGridViewColumn("Expected Commission ", "ExpectedCommission", 85, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "##0.#0"))
                .Add(mCommon.AddDataGridViewColumn("Direct Import", "bfromDirectImport", 45, DataGridViewContentAlignment.TopCenter, True, GridColumnType.BoolColumn))
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Returns False if any row of the first table has a SupplierProductCode that is null or equal
    ''' to mstrEmptyGuid while also meeting one of four conditions. These are: type 1 with an IMEI,
    ''' type 2 or 3, type 5 or 1 with a SIMSerial, or any type outside 1, 2, 3 and 5. For example, a
    ''' type 1 row with null code, no IMEI and no SIMSerial passes all four filters, so the method
    ''' returns True. Any filter error is shown as a message and also returns False.
    ''' </summary>
    Private Function ValidateSupplierProductCode(ByRef ds As DataSet) As Boolean
        Try
            Dim mstrEmptyGuid As String = ""


            If (ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & mstrEmptyGuid & "') AND (ProductTypeID=1 AND IMEI IS NOT NULL)").Length > 0) Then
                Return False
            ElseIf (ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & mstrEmptyGuid & "') AND (ProductTypeID=2 OR ProductTypeID=3)").Length > 0) Then
                Return False
            ElseIf (ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & mstrEmptyGuid & "') AND ((ProductTypeID=5 OR ProductTypeID=1) AND (SIMSerial IS NOT NULL))").Length > 0) Then
                Return False
            ElseIf (ds.Tables(0).Select("(SupplierProductCode IS NULL OR SupplierProductCode='" & mstrEmptyGuid & "') AND (ProductTypeID NOT IN (1,2,3,5))").Length > 0) Then
                Return False
            Else
                Return True
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function



    ''' <summary>
    ''' On the last row the click does nothing. Otherwise it moves one row forward, rebinds the
    ''' header and searches, and that search also resets the navigation buttons.
    ''' </summary>
    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If miCurrentElement = mdtDealerConnections.Rows.Count - 1 Then
            Else
                miCurrentElement += 1

                BindLookups()
                SearchConnection()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Sub LoadDetails()

    End Sub

    ''' <summary>
    ''' The mirror of Next. On row 0 the click does nothing.
    ''' </summary>
    Private Sub btnNavigatePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigatePrevious.Click
        Try
            Me.Cursor = Cursors.WaitCursor
            If miCurrentElement = 0 Then
            Else
                miCurrentElement -= 1


                BindLookups()

                SearchConnection()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Try

            If dgResult.CurrentRow Is Nothing Then
                Exit Sub
            ElseIf Not (dgResult.CurrentRow.Index = -1) Then

                ' Looking up a table by name finds tblConnection despite the different letter
                ' case, because DataTableCollection lookup ignores case when there is only one
                ' match.
                Dim lRowSelect As DataRow() = mdsConnectionSearch.Tables("tblCOnnection").Select("bSelect = True")
                If lRowSelect.Length = 0 Then
                    MessageBox.Show("No connections selected.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    Dim iaSelectedConnectionIDs() As Integer = GetSelected()
                    ' Only one connection view may be open. If one is found among this form's
                    ' owned forms or up to three CalritroOwner levels up, the click does nothing.
                    If FormLoaded("frmConnectionView") Then
                        Exit Sub
                    End If
                    Dim oConnectionView As New frmConnectionView
                    oConnectionView.CalritroOwner = Me
                    oConnectionView.ConnectionIDs = iaSelectedConnectionIDs
                    ' The current dealer's server URL, dealer code, login name and password are
                    ' passed through the form's parameterised property. The view is then shown
                    ' modelessly.
                    oConnectionView(mdtDealerConnections.Rows(miCurrentElement)("ServerURL"), mdtDealerConnections.Rows(miCurrentElement)("DealerCode"), mdtDealerConnections.Rows(miCurrentElement)("LoginName"), mdtDealerConnections.Rows(miCurrentElement)("Password")) = True
                    oConnectionView.Show()
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' A single dealer disables both buttons. Otherwise the first row enables only Next, the last
    ''' row enables only Previous, and any middle row enables both. For example, with 3 rows, index
    ''' 1 enables both buttons.
    ''' </summary>
    Private Sub SetNavigationButton()

        Try

            If mdtDealerConnections.Rows.Count = 1 Then
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = False
            ElseIf miCurrentElement = 0 Then
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = False
            ElseIf miCurrentElement = mdtDealerConnections.Rows.Count - 1 Then
                btnNavigateNext.Enabled = False
                btnNavigatePrevious.Enabled = True
            Else
                btnNavigateNext.Enabled = True
                btnNavigatePrevious.Enabled = True
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Runs on every status change, including the one BindLookups makes in code. The mbLoading flag
    ''' is not checked here.
    ''' </summary>
    Private Sub cmbImportingStatus_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbImportingStatus.SelectedIndexChanged
        SearchConnection()
    End Sub


    ''' <summary>
    ''' Binds the default view of tblConnection with edits allowed but adding and deleting blocked.
    ''' Columns are rebuilt first, so they always match the fields listed in CreateGridStyle.
    ''' </summary>
    Private Function BindSerchData() As Boolean
        Try
            CreateGridStyle()
            ' Bind data to datagrid
            If mdsConnectionSearch IsNot Nothing Then

                mdvSearchData = mdsConnectionSearch.Tables("tblConnection").DefaultView
                With mdvSearchData
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With
                dgResult.DataSource = mdvSearchData

            End If

        Catch ex As Exception
            Throw ex

        End Try


    End Function

    Private Function GetSelected() As Int32()
        ' Retrieve the seledted ConnectionIDs

        Try
            ' The array bound in the Dim is an upper index, so 3 selected rows give a 4-element
            ' array whose last element stays 0.
            Dim lRowSelect As DataRow() = mdsConnectionSearch.Tables("tblConnection").Select("bSelect = 1 ")
            Dim iaConnectionID(lRowSelect.Length) As Int32
            Dim i As Integer
            For Each dr As DataRow In lRowSelect
                iaConnectionID(i) = dr("ConnectionID")
                i = i + 1
            Next
            Return iaConnectionID

        Catch ex As Exception
            Throw ex

        End Try
    End Function

    ''' <summary>
    ''' Matches by form Name, case-insensitively under Option Compare Text. Each CalritroOwner in
    ''' the chain must be a frmBase or the DirectCast throws. OwnedForms lists only forms whose
    ''' WinForms Owner is that form.
    ''' </summary>
    Private Function FormLoaded(ByVal FormName As String) As Boolean
        For Each frm As Form In Me.OwnedForms
            If FormName = frm.Name Then
                Return True
            End If
        Next
        If CalritroOwner Is Nothing Then
            Return False
        ElseIf Not CalritroOwner Is Nothing Then
            For Each frm As Form In CalritroOwner.OwnedForms
                If FormName = frm.Name Then
                    Return True
                End If
            Next
            If DirectCast(CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                Return False
            ElseIf Not DirectCast(CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                For Each frm As Form In DirectCast(CalritroOwner, frmBase).CalritroOwner.OwnedForms
                    If FormName = frm.Name Then
                        Return True
                    End If
                Next

                If DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                    Return False
                ElseIf Not DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner Is Nothing Then
                    For Each frm As Form In DirectCast(DirectCast(CalritroOwner, frmBase).CalritroOwner, frmBase).CalritroOwner.OwnedForms
                        If FormName = frm.Name Then
                            Return True
                        End If
                    Next
                End If


            End If
        End If
        Return False
    End Function


    ''' <summary>
    ''' Takes the second table of the latest search, renamed tblProductSupplier, and opens the
    ''' supplier-product form modally with scope 1 for the current dealer. The form is disposed once
    ''' it closes.
    ''' </summary>
    Private Sub btnUndefinedProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndefinedProduct.Click
        Try
            Dim ds As New DataSet
            ds.Merge(mdsConnectionSearch.Tables(1))
            ds.Tables(0).TableName = "tblProductSupplier"

            Dim oForm As New frmConnectionExportSupplierProduct
            oForm.CalritroOwner = Me
            oForm.StartPosition = FormStartPosition.CenterScreen

            oForm.dsData = ds

            oForm.iSupplierID = mdtDealerConnections.Rows(miCurrentElement)("ServiceProviderID")
            oForm.iScope = 1
            oForm.sSupplier = mdtDealerConnections.Rows(miCurrentElement)("ServiceProvider")
            oForm.DealerConnection(mdtDealerConnections.Rows(miCurrentElement)("ServerURL"), mdtDealerConnections.Rows(miCurrentElement)("DealerCode")) = True

            oForm.ShowDialog()
            oForm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the undefined-product button, this one fetches fresh data from the dealer's server,
    ''' with status 0 and a final argument of 2. It then sends that data through the session's own
    ''' web service, together with the session dealer code and user name. The dataset that service
    ''' returns is what opens in the supplier-product form, with scope 2.
    ''' </summary>
    Private Sub btnUnmatchedProduct_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUnmatchedProduct.Click
        Try

            Dim ds As New DataSet
            Dim dsForSupplierDB As New DataSet
            Dim oWS As New Calritro.View.Common.ws.wsMain
            oWS.Url = mdtDealerConnections.Rows(miCurrentElement)("ServerURL")
            ds.Merge(oWS.ConnectionDetailsForDirectExporting(iNetwork, mdtDealerConnections.Rows(miCurrentElement)("LoginName"), mdtDealerConnections.Rows(miCurrentElement)("Password"), dDateFrom, dDateTo, 0, mdtDealerConnections.Rows(miCurrentElement)("DealerCode"), 2))

            dsForSupplierDB = Calritro.View.Common.Common.oWS.TempProductIDInsert(ds, Calritro.View.Common.cSession.DealerCode, Calritro.View.Common.cSession.UserName)

            Dim oForm As New frmConnectionExportSupplierProduct
            oForm.CalritroOwner = Me
            oForm.StartPosition = FormStartPosition.CenterScreen

            oForm.dsData = dsForSupplierDB

            oForm.iSupplierID = mdtDealerConnections.Rows(miCurrentElement)("ServiceProviderID")
            oForm.iScope = 2
            oForm.sSupplier = mdtDealerConnections.Rows(miCurrentElement)("ServiceProvider")
            oForm.DealerConnection(mdtDealerConnections.Rows(miCurrentElement)("ServerURL"), mdtDealerConnections.Rows(miCurrentElement)("DealerCode")) = True


            oForm.ShowDialog()
            oForm.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

End Class
