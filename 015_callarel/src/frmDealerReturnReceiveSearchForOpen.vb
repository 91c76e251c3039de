' Shows dealer return receive records from the web service in a grid and passes the chosen record
' back to the form that opened it. On load it builds fixed grid columns, fetches results with
' empty GRA and RO filters, and fills the dealer combo with a blank first entry. Search fetches
' again using the typed filters, and every fetch adds a Boolean Selected column and rebinds the
' grid to the table's default view. Select marks the current row and writes an ID into the owner
' form, chosen by the owner's name.
Option Compare Text
Imports calritro.Common
Imports callarel.Common
Imports Calritro.View.Common
Imports Calritro.Print

Public Class frmDealerReturnReceiveSearchForOpen
    Inherits frmBase
    Private dsResult As DataSet
    ''' <summary>
    ''' Name of the table in the web service result; every method reaches dsResult through it.
    ''' </summary>
    Private tblName As String = "tblDealerReturnReceiveSelect"
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True)
        Try
            With dgvSearchResults
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = True
                .AllowUserToAddRows = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                With .Columns
                    .Clear()
                    .Add(AddDataGridViewColumn("GRA Number", "GRANumber", 180, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True))
                    .Add(AddDataGridViewColumn("Sale Order Ref", "SaleOrderRef", 180, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True))
                    .Add(AddDataGridViewColumn("Dealer", "OrganisationName", 180, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, False))
                    .Add(AddDataGridViewColumn("Received Date", "ReceivedDate", 150, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "dd/MMM/yyy"))
                    .Add(AddDataGridViewColumn("Status", "Status", 150, System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft, True))
                End With
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    Private Sub CreateSlectColumn()

        ' The column is added only when the table lacks it, so adding it never fails as a
        ' duplicate; the default of 0 becomes False.
        If dsResult.Tables(tblName).Columns("Selected") Is Nothing Then
            Dim clm As DataColumn = New DataColumn("Selected", Type.GetType("System.Boolean"))
            clm.DefaultValue = 0
            dsResult.Tables(tblName).Columns.Add(clm)
        End If
        ' Rows can't be added or deleted through the view, but edits stay allowed so Selected can
        ' be set.
        dsResult.Tables(tblName).DefaultView.AllowNew = False
        dsResult.Tables(tblName).DefaultView.AllowEdit = True
        dsResult.Tables(tblName).DefaultView.AllowDelete = False
        dgvSearchResults.DataSource = dsResult.Tables(tblName).DefaultView

    End Sub
    ''' <summary>
    ''' With DefaultLoad True the GRA and RO filters go as empty strings; otherwise the trimmed
    ''' textbox text is sent.
    ''' </summary>
    Private Sub LoadResults(Optional ByVal DefaultLoad As Boolean = True)
        If DefaultLoad Then
            dsResult = Common.oWS.DealerReturnReceiveSelect(0, "", cmbDealer.SelectedValue, cSession.DealerCode, "")
        Else
            dsResult = Common.oWS.DealerReturnReceiveSelect(0, txtGraNumber.Text.Trim, cmbDealer.SelectedValue, cSession.DealerCode, txtRoNo.Text.Trim)
        End If
        CreateSlectColumn()
    End Sub

    Private Sub ListDealer()
        Dim dsDealer As DataSet
        Dim drNew As DataRow
        dsDealer = Common.oWS.ListDealerSimple(0, cSession.DealerCode)
        drNew = dsDealer.Tables(0).NewRow
        ' A placeholder row with CustomerID -1 and a single-space name. The space sorts ahead of
        ' names that start with a letter or digit, so index 0 lands on it.
        drNew("CustomerID") = -1
        drNew("OrganisationName") = " "
        dsDealer.Tables(0).Rows.InsertAt(drNew, 0)
        dsDealer.Tables(0).DefaultView.Sort = "OrganisationName"
        With cmbDealer
            .DisplayMember = "OrganisationName"
            .ValueMember = "CustomerID"
            .DataSource = dsDealer.Tables(0).DefaultView
            .SelectedIndex = 0
        End With
    End Sub

    Private Sub BindData()
        LoadResults()
        ListDealer()
    End Sub

    Private Sub frmDealerReturnReceiveSearchForOpen_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        CreateGridColumnStyle()
        GridStyling(dgvSearchResults)
        BindData()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' The owner type is matched by its form name. This owner's DealerReturnReciveID is set to
        ' -1 when the dialog closes without a choice.
        If CalritroOwner.Name = "frmDealerReturnReceiveNew" Then
            CType(CalritroOwner, frmDealerReturnReceiveNew).DealerReturnReciveID = -1
        End If
        Me.Close()

    End Sub

    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        Dim cm As CurrencyManager
        Dim rowArray() As DataRow
        If dsResult.Tables(tblName).DefaultView Is Nothing Then
            Return
        End If

        If dsResult.Tables(tblName).Rows.Count = 0 Then
            MsgBox("Please select a record.", MsgBoxStyle.Information, "calritro connect")
            Return
        End If

        ' The form's CurrencyManager for the bound view gives the row that is current in the grid.
        cm = CType(Me.BindingContext(dsResult.Tables(tblName).DefaultView), CurrencyManager)
        CType(cm.Current, DataRowView).Item("Selected") = 1
        ' Setting an item through a DataRowView leaves the row in edit. AcceptChanges ends that
        ' edit, so the Select filter below sees the True value.
        dsResult.AcceptChanges()
        rowArray = dsResult.Tables(tblName).Select("Selected=True")
        ' frmDealerReturnReceive receives the row's saleOrderID, while frmDealerReturnReceiveNew
        ' receives its DealerReturnID.
        If CalritroOwner.Name = "frmDealerReturnReceive" Then
            CType(CalritroOwner, frmDealerReturnReceive).DealerReturnReciveRef = rowArray(0).Item("saleOrderID")
        ElseIf CalritroOwner.Name = "frmDealerReturnReceiveNew" Then
            CType(CalritroOwner, frmDealerReturnReceiveNew).DealerReturnID = rowArray(0).Item("DealerReturnID")
        End If
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        LoadResults(False)
    End Sub
End Class
