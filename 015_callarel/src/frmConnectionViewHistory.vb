' Shows the sold and returned or exchanged history of one connection in two grids: handsets in
' one, tariffs and bolt-ons in the other. On load the form fetches the history DataSet from a web
' service, builds the grid columns, then copies each history row into the grid that matches its
' product type. The caller sets ConnectionID before the form loads, and also
' DealerConnectionHistory when a dealer views its own connection, because the load reads both.
' Clicking a handset product link looks up the trackable item and opens its details form, unless
' one is already open in the owner chain. Option Compare Text makes string comparisons here
' case-insensitive, including the column and form name tests.
Option Compare Text

Imports Calritro.View.Common

Public Class frmConnectionViewHistory

#Region "Member Variables"

    ''' <summary>
    ''' The connection whose history is fetched; it is read only in LoadDetails, so it must be set
    ''' before the form's Load event.
    ''' </summary>
    Private miConnectionID As Integer
    ''' <summary>
    ''' Replaced on each LoadDetails call and read by LoadHistoryToGrids through its
    ''' tblConnectionViewHistory table.
    ''' </summary>
    Private mdsHistory As DataSet
    Private mdsConnectionDetail As DataSet

    'parameters if dealer is viewing its own connection
    Dim bDealerConnection As Boolean = False
    Dim msDealerConnectionURL As String
    Dim msDealerCode As String
    Dim msUser As String
    Dim msPassword As String

#End Region

#Region "Constructor"

    'constructor
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#End Region

#Region "Properties"

    Public Property ConnectionID() As Integer
        Get
            Return miConnectionID
        End Get
        Set(ByVal Value As Integer)
            miConnectionID = Value
        End Set
    End Property

    'additional properties to view dealer connections
    Public Property DealerConnectionHistory(ByVal sDealerConnectionURL As String, _
                                            ByVal sDealerCode As String, _
                                            ByVal sUser As String, _
                                            ByVal sPassword As String) As String
        Set(ByVal Value As String)
            ' The string value goes through VB's implicit String-to-Boolean conversion, so "True"
            ' turns dealer mode on and "False" leaves it off; the four index arguments are stored
            ' alongside for LoadDetails to use.
            bDealerConnection = Value
            msDealerConnectionURL = sDealerConnectionURL
            msDealerCode = sDealerCode
            msUser = sUser
            msPassword = sPassword
        End Set
        Get
            ' The getter hands the flag back converted to a string, "True" or "False".
            Return bDealerConnection
        End Get
    End Property

#End Region

    Private Sub frmConnectionViewHistory_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The order matters: LoadDetails must fill mdsHistory before LoadHistoryToGrids reads it,
        ' and BindDetails must create the named columns before rows are written by column name.
        ' Each step catches and shows its own errors, so this handler sees only what escapes them.
        Try

            'get the connection history
            LoadDetails()

            'bind the data
            BindDetails()

            'load the history data to the grids
            LoadHistoryToGrids()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click

        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub dgvHandset_CellMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellMouseEventArgs) _
       Handles dgvHandset.CellMouseClick

        Try

            Dim iColumnIndex As Integer = e.ColumnIndex
            Dim iRowIndex As Integer = e.RowIndex
            Dim bIsSoldOrExchangedTrackingFormatId As Boolean = False
            Dim trackingFormatId As Integer
            Dim trackingFormat As String

            Dim dsTractableNumber As DataSet
            ' Only the two link columns start a lookup; the companion columns on the clicked row
            ' give the trackable format text and format ID of the sold or returned handset.
            If dgvHandset.Columns(iColumnIndex).Name = "SoldProduct" Then
                trackingFormat = dgvHandset.Item("SoldFormat", iRowIndex).Value
                trackingFormatId = dgvHandset.Item("SoldTrackableFormatID", iRowIndex).Value
            ElseIf dgvHandset.Columns(iColumnIndex).Name = "ExchangedProduct" Then
                trackingFormat = dgvHandset.Item("ExchangedFormat", iRowIndex).Value
                trackingFormatId = dgvHandset.Item("ExchangedTrackableFormatID", iRowIndex).Value
            End If


            ' Only a non-empty format is looked up; an empty one makes the click do nothing.
            If trackingFormat.Length > 0 Then
                dsTractableNumber = New DataSet


                ' The four leading zeros are passed with the format text, the format ID and the
                ' session dealer code; only the first returned row is used below.
                dsTractableNumber = oWS.TrackableNumberListForNo(0, 0, 0, 0, _
                                                                trackingFormat, _
                                                                trackingFormatId, _
                                                                cSession.DealerCode)

                If Not dsTractableNumber Is Nothing Then
                    If dsTractableNumber.Tables(0).Rows.Count > 0 Then
                        ' The rights check runs only after a matching item is found, so a click
                        ' with no match shows no rights message.
                        If Not frmUserRightsValidate.VerifyUserRight(77, 2, cSession.LogedInEmployeeID, False) Then
                            MessageBox.Show("User doesn’t have rights to access this function.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If

                        'display the Tracking # detail if not already displayed
                        If FormLoaded("frmTrackableItemDetails") Then Exit Sub

                        ' open the trackable item details
                        Dim oTrackableDetail As New frmTrackableItemDetails

                        With dsTractableNumber.Tables(0).Rows(0)

                            ' An item still in the Not_Despatched status is not opened. The user
                            ' gets a message naming the item and the company's trading name
                            ' instead, and the details form created above is never shown.
                            If .Item("ItemStatusID") = eItemStatus.Not_Despatched Then
                                Dim sMessage As String
                                Dim sDealerName As String

                                ' Appending an empty string turns a DBNull trading name into an
                                ' empty string before it goes into the message.
                                sDealerName = cSession.CompanyData.Tables("tblCompany").Rows(0).Item("TradingName") & ""

                                sMessage = "Entered Item (" & .Item("Product") & "-" & vbCrLf & .Item("TrackableFormat") & " : " & .Item("TrackableNo") & " " & .Item("OtherTrackableNo") & ") not despatched by " & sDealerName & "."
                                Call mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "salestar connect")
                                Exit Sub
                            End If

                            ' Each detail property is copied from the first lookup row.
                            ' FromDiscrepancy is always False from this form, and SalestarOwner
                            ' records this form as the owner of the new one.
                            oTrackableDetail.TrackableNumber = .Item("TrackableNo")
                            oTrackableDetail.TrackableNumberID = .Item("TrackableNumberID")
                            oTrackableDetail.TrackableItemID = .Item("TrackableItemID")
                            oTrackableDetail.TrackableFormat = .Item("TrackableFormat")
                            oTrackableDetail.TrackableFormatID = .Item("TrackableFormatID")
                            oTrackableDetail.Product = .Item("Product")
                            oTrackableDetail.ProductID = .Item("ProductID")
                            oTrackableDetail.CurrentStatus = .Item("Status")
                            oTrackableDetail.CurrentLocation = .Item("Location")
                            oTrackableDetail.LocationID = .Item("LocationID")
                            oTrackableDetail.ProductCategory = .Item("ProductCategory")
                            oTrackableDetail.OtherTrackingNumbers() = .Item("OtherTrackableNo")
                            oTrackableDetail.WithDiscrepancy = .Item("bWithDiscrepancy")
                            oTrackableDetail.FromDiscrepancy = False
                            oTrackableDetail.SalestarOwner = Me
                            ' Show is non-modal, so this handler returns at once and the user can
                            ' keep working in this form.
                            oTrackableDetail.Show()

                        End With

                    End If
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadDetails()

        Try

            'create the dataset
            mdsHistory = New DataSet

            'get the connection history
            'if dealer is viewing its own connection use its page
            If bDealerConnection = True Then

                'call the dealer's method to get the data
                Dim oConnection As Calritro.View.Common.ws.wsMain
                ' A separate wsMain proxy is built here so its Url can point at the dealer's own
                ' service without touching oWS.
                oConnection = New Calritro.View.Common.ws.wsMain

                'set the dealers URL
                oConnection.Url = msDealerConnectionURL

                mdsHistory.Merge(oConnection.ConnectionViewHistory(miConnectionID, msDealerCode))

            Else
                'just use the salestar connect method for the data
                mdsHistory.Merge(oWS.ConnectionViewHistory(miConnectionID, cSession.DealerCode))
            End If

        Catch ex As Exception
            ' Errors are only shown here, so a failed fetch leaves mdsHistory empty and the Load
            ' sequence goes on to BindDetails.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub BindDetails()

        Try


            mCommon.GridStyling(dgvHandset)
            mCommon.GridStyling(dgvTariff)


            ' With AllowUserToAddRows off there is no placeholder new row. LoadHistoryToGrids
            ' relies on that when it takes Rows.Count - 1 as the index of the row it just added.
            ' AutoGenerateColumns off keeps each grid to the columns defined below.
            dgvHandset.AllowUserToAddRows = False
            dgvHandset.AllowUserToDeleteRows = False
            dgvHandset.AutoGenerateColumns = False
            dgvHandset.MultiSelect = False
            dgvHandset.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvHandset.AllowUserToResizeColumns = True
            dgvHandset.RowHeadersWidth = 22
            dgvHandset.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            dgvTariff.AllowUserToAddRows = False
            dgvTariff.AllowUserToDeleteRows = False
            dgvTariff.AutoGenerateColumns = False
            dgvTariff.MultiSelect = False
            dgvTariff.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvTariff.AllowUserToResizeColumns = True
            dgvTariff.RowHeadersWidth = 22
            dgvTariff.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' These column names are the keys that LoadHistoryToGrids writes and the click handler
            ' reads. The two product columns are link columns, and the four trailing columns with
            ' empty headers carry the format text and format ID for the sold and exchanged sides.
            With dgvHandset.Columns
                .Clear()
                ' The date columns display day, abbreviated month name and four-digit year,
                ' separated by slashes.
                .Add(mCommon.AddDataGridViewColumn("Date Sold", "SoldDate", 100, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Sold Model & IMEI ", "SoldProduct", 300, , True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("Date Returned / Exchanged", "ExchangedDate", 100, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Returned / Exchanged Model & IMEI", "ExchangedProduct", 300, , True, mCommon.GridColumnType.LinkLabelColumn))
                .Add(mCommon.AddDataGridViewColumn("", "SoldTrackableFormatID", 100, , True, mCommon.GridColumnType.TextColumn, "", , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("", "SoldFormat", 100, , True, mCommon.GridColumnType.TextColumn, "", , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("", "ExchangedTrackableFormatID", 100, , True, mCommon.GridColumnType.TextColumn, "", , , , , , , , , , False))
                .Add(mCommon.AddDataGridViewColumn("", "ExchangedFormat", 100, , True, mCommon.GridColumnType.TextColumn, "", , , , , , , , , , False))
            End With

            ' The tariff grid reuses the handset grid's column names so one set of field names
            ' fills both, but it has no link or format columns and no click handler.
            With dgvTariff.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Date Connected", "SoldDate", 100, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Sold Tariff Name", "SoldProduct", 300, , True))
                .Add(mCommon.AddDataGridViewColumn("Date Returned / Exchanged", "ExchangedDate", 100, , True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy"))
                .Add(mCommon.AddDataGridViewColumn("Returned / Exchanged Tariff Name", "ExchangedProduct", 300, , True))
            End With

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadHistoryToGrids()

        Try

            ' An empty history table leaves both grids empty but still reaches the dealer-mode
            ' step below.
            If mdsHistory.Tables("tblConnectionViewHistory").Rows.Count > 0 Then

                Dim drRow As DataRow
                Dim iProductTypeID As Integer
                For Each drRow In mdsHistory.Tables("tblConnectionViewHistory").Rows
                    iProductTypeID = drRow("ProductTypeID")

                    ' Handsets go to dgvHandset and bolt-ons and tariffs to dgvTariff; a row of
                    ' any other product type is not shown.
                    If iProductTypeID = eProductType.Handset Then
                        dgvHandset.Rows.Add(New DataGridViewRow)
                        Dim index As Integer = dgvHandset.Rows.Count - 1

                        ' The IMEI suffix is added only when the value is not null. For
                        ' ProductName "Model A" and Format "123" the cell reads "Model A
                        ' (IMEI:123)"; with a null format it reads "Model A " with a trailing
                        ' space.
                        dgvHandset("SoldProduct", index).Value = drRow("ProductName") & " " & IIf(IsDBNull(drRow("Format")), "", "(IMEI:" & drRow("Format") & ")")
                        dgvHandset("ExchangedProduct", index).Value = drRow("ExchangedProductName") & " " & IIf(IsDBNull(drRow("ExchangedTrackable")), "", "(IMEI:" & drRow("ExchangedTrackable") & ")")
                        dgvHandset("SoldFormat", index).Value = drRow("Format")
                        dgvHandset("SoldTrackableFormatID", index).Value = drRow("TrackableFormatID")
                        dgvHandset("ExchangedFormat", index).Value = drRow("ExchangedTrackable")
                        dgvHandset("ExchangedTrackableFormatID", index).Value = drRow("ExchangedTrackableFormatID")
                        dgvHandset("SoldDate", index).Value = drRow("SoldDate")
                        ' The returned/exchanged date uses ExchangedDate first, falls back to
                        ' ReturnedDate, and stays blank when both are null.
                        If Not IsDBNull(drRow("ExchangedDate")) Then
                            dgvHandset("ExchangedDate", index).Value = drRow("ExchangedDate")
                        ElseIf Not IsDBNull(drRow("ReturnedDate")) Then
                            dgvHandset("ExchangedDate", index).Value = drRow("ReturnedDate")
                        End If

                    Else

                        Select Case iProductTypeID
                            Case eProductType.Bolt_On, _
                                 eProductType.Tariff

                                dgvTariff.Rows.Add(New DataGridViewRow)
                                Dim index As Integer = dgvTariff.Rows.Count - 1

                                dgvTariff("SoldProduct", index).Value = drRow("ProductName")
                                dgvTariff("ExchangedProduct", index).Value = drRow("ExchangedProductName")
                                ' For tariffs and bolt-ons the sold date cell shows ActivatedDate,
                                ' under the "Date Connected" header.
                                dgvTariff("SoldDate", index).Value = drRow("ActivatedDate")
                                If Not IsDBNull(drRow("ExchangedDate")) Then
                                    dgvTariff("ExchangedDate", index).Value = drRow("ExchangedDate")
                                ElseIf Not IsDBNull(drRow("ReturnedDate")) Then
                                    dgvTariff("ExchangedDate", index).Value = drRow("ReturnedDate")
                                End If

                        End Select


                    End If
                Next

            End If

            'disable the cell if the form was opened in the webservice
            If bDealerConnection = True Then
                ' A disabled grid takes no mouse input, so in dealer mode the handset links cannot
                ' start a trackable lookup against the session service.
                dgvHandset.Enabled = False
                dgvTariff.Enabled = False
            End If


        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Function FormLoaded(ByVal FormName As String) As Boolean

        ' Checks the OwnedForms of this form and of up to three SalestarOwner levels above it for
        ' a form with the given Name, casting each owner to frmBase to reach the next. The name
        ' test is case-insensitive under Option Compare Text, and the walk returns False as soon
        ' as an owner is Nothing.
        Dim frm As Form

        For Each frm In Me.OwnedForms
            If FormName = frm.Name Then Return True
        Next

        If SalestarOwner Is Nothing Then
            Return False
        Else
            For Each frm In SalestarOwner.OwnedForms
                If FormName = frm.Name Then Return True
            Next

            If CType(SalestarOwner, frmBase).SalestarOwner Is Nothing Then
                Return False
            Else
                For Each frm In CType(SalestarOwner, frmBase).SalestarOwner.OwnedForms
                    If FormName = frm.Name Then Return True
                Next

                If CType(CType(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner Is Nothing Then
                    Return False
                Else
                    For Each frm In CType(CType(SalestarOwner, frmBase).SalestarOwner, frmBase).SalestarOwner.OwnedForms
                        If FormName = frm.Name Then Return True
                    Next
                    ' The search ends at the third owner level even if that owner has an owner of
                    ' its own.
                    Return False
                End If
            End If
        End If

    End Function

End Class
