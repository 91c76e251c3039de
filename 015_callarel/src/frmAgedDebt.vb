' Lists customers' aged debt in a grid and prints an aged-debt report for the customers the user
' ticks. Search turns the days box into a cutoff date, fetches rows through oWS into the
' form-level ds and binds its tblAgeddebt table to the grid through a DataView. The tick column,
' select-all and select-none all write the Selecting field of that same table, which printing
' later filters on. Printing joins the chosen CustomerID values, fetches report rows and company
' details, and shows a Crystal report with five parameters. ds stays Nothing until a search
' succeeds and is reset when one fails.
Option Compare Text
Imports Calritro.View.Common
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common

Public Class frmAgedDebt
    ''' <summary>
    ''' Shared by every handler: holds tblAgeddebt, whose Selecting flags carry the user's choice
    ''' from the grid to printing.
    ''' </summary>
    Dim ds As DataSet
  
    ''' <summary>
    ''' Rebuilds the five grid columns from scratch; Clear lets this run on load and again on every
    ''' bind without duplicating columns. AutoGenerateColumns is off, so only these columns show,
    ''' and each data property name must match a column of tblAgeddebt.
    ''' </summary>
    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = False)
        Try
            With dgvAgedDebt
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both

                mCommon.GridStyling(dgvAgedDebt)
            End With

            With dgvAgedDebt.Columns
                .Clear()
                ' Bound to Selecting, so ticking a box writes 1 or 0 straight into the table row
                ' that CustomerIds and the print check filter on.
                .Add(AddDataGridViewColumn("Select", "Selecting", 60, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Customer Name", "CustomerName", 200, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' The money columns use the session currency symbol as a literal prefix in the
                ' numeric format string.
                .Add(AddDataGridViewColumn("Credit Amount", "CreditAmount", 120, DataGridViewContentAlignment.BottomRight, True, GridColumnType.TextColumn, [cSession].CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Credit Limit", "CreditLimit", 120, DataGridViewContentAlignment.BottomRight, True, GridColumnType.TextColumn, [cSession].CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Account Balance", "OutstandingAmount", 150, DataGridViewContentAlignment.BottomRight, True, GridColumnType.TextColumn, [cSession].CurrencySymbol & "##0.#0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With

        Catch excep As Exception
            mCommon.MsgBox(excep.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub Binddataset(ByVal dsBind As DataSet)
        CreateGridColumnStyle()
        ' If the result has no tblAgeddebt table, this throws, and Search's catch clears the grid
        ' and shows the error.
        Dim dv As DataView = dsBind.Tables("tblAgeddebt").DefaultView
        dgvAgedDebt.DataSource = dv
    End Sub

    Private Sub Search()
        ' Now keeps the time of day, so the cutoff is an exact moment rather than midnight.
        Dim dtDate As DateTime = Now()
        Try
            ' Text is converted implicitly, so non-numeric input throws, and the catch clears the
            ' previous rows and shows the error.
            Dim days As Integer = nddDays.Text
            ' For example, 30 in the days box gives the moment exactly 30 days before now.
            dtDate = dtDate.AddDays(-1 * days)
            ' An empty amount box is sent as 0; any other text is passed unchanged.
            ds = oWS.AgedDebtorGridSelect(0, IIf(txtAgedDebtOver.Text = "", 0, txtAgedDebtOver.Text), dtDate, [cSession].DealerCode)
            Binddataset(ds)
        Catch ex As Exception
            ' Clearing ds as well as the grid keeps later handlers from acting on rows from an
            ' earlier search.
            ds = Nothing
            dgvAgedDebt.DataSource = Nothing
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Exceptions are passed on to PrintReport, whose catch shows the message, so no viewer opens
    ''' when fetching fails.
    ''' </summary>
    Private Function GetRptDS() As DataSet
        Try
            Dim CustomerID As String = CustomerIds()
            Return oWS.AgedDebtorReportPrint(CustomerID, [cSession].DealerCode)
        Catch excep As Exception
            Throw excep
        End Try
    End Function

    ''' <summary>
    ''' Returns the ticked rows; on an exception the catch ends without a Return, so the function
    ''' returns Nothing.
    ''' </summary>
    Private Function SelectRows() As DataRow()
        Try
            Dim foundRows() As DataRow
            foundRows = ds.Tables("tblAgeddebt").Select("Selecting=" & 1)
            Return foundRows
        Catch excep As Exception

        End Try
    End Function

    ''' <summary>
    ''' Builds the comma-separated customer list for the report from ticked rows, or, when none are
    ''' ticked, from every row whose Selecting is 0. Each ID is prefixed with a comma and the first
    ''' character is then removed: IDs 12 and 40 give ",12,40", then "12,40". If neither filter
    ''' matches a row, the string is empty and Remove throws.
    ''' </summary>
    Private Function CustomerIds() As String
        Dim strCustomerIDS As String = ""
        ' When called from the print button this branch is always taken, because that handler only
        ' prints when a row is ticked.
        If ds.Tables("tblAgeddebt").Select("Selecting=" & 1).Length > 0 Then
            Dim RowsWithAggrement As DataRow() = ds.Tables("tblAgeddebt").Select("Selecting=" & 1)
            For Each agree As DataRow In RowsWithAggrement
                strCustomerIDS &= "," & agree("CustomerID")
            Next
        Else
            Dim RowsWithAggrement As DataRow() = ds.Tables("tblAgeddebt").Select("Selecting=" & 0)
            For Each agree As DataRow In RowsWithAggrement
                strCustomerIDS &= "," & agree("CustomerID")
            Next
        End If
        Return strCustomerIDS.Remove(0, 1)
    End Function

    ''' <summary>
    ''' Fills the three ByRef outputs from the first row of the first table in the company list,
    ''' using an empty string for each null field or when no row is returned.
    ''' </summary>
    Private Sub GetComapnyDetails(ByRef CompanyName As String, ByRef CompanyAddress As String, ByRef Registration As String)
        Try
            Dim dstComp As DataSet = oWS.CompanyList([cSession].DealerCode)
            Dim drComp As DataRow

            If dstComp.Tables(0).Rows.Count > 0 Then
                drComp = dstComp.Tables(0).Rows(0)
                CompanyName = IIf(IsDBNull(drComp.Item("TradingName")), "", drComp.Item("TradingName"))
                CompanyAddress = IIf(IsDBNull(drComp.Item("FullAddress")), "", drComp.Item("FullAddress"))
                Registration = IIf(IsDBNull(drComp.Item("RegisteredName")), "", drComp.Item("RegisteredName"))
            Else
                CompanyName = ""
                CompanyAddress = ""
                Registration = ""
            End If
        Catch excep As Exception
            Throw excep
        End Try
    End Sub
    ''' <summary>
    ''' Builds the viewer and report, passes company details and other values as report parameters,
    ''' then binds the report data and shows it modally.
    ''' </summary>
    Private Sub PrintReport()
        Dim dsInv As DataSet
        Try
            Dim frmReport As New frmReportViewer
            Dim doc As New Calritro.Reports.rptAgedDebt

            Dim CompName, CompAddress, CompRegistration As String
            GetComapnyDetails(CompName, CompAddress, CompRegistration)

            ' The arrays have six slots, but only indices 0 to 4 are created and added below.
            Dim myParameterFields(5) As CrystalDecisions.Shared.ParameterField
            Dim myParameterDiscreteValue(5) As CrystalDecisions.Shared.ParameterDiscreteValue
            Dim myParameterFieldDefinitions As New CrystalDecisions.Shared.ParameterFields()

            myParameterFields(0) = New CrystalDecisions.Shared.ParameterField()
            myParameterDiscreteValue(0) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            myParameterFields(1) = New CrystalDecisions.Shared.ParameterField()
            myParameterDiscreteValue(1) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            myParameterFields(2) = New CrystalDecisions.Shared.ParameterField()
            myParameterDiscreteValue(2) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            myParameterFields(3) = New CrystalDecisions.Shared.ParameterField()
            myParameterDiscreteValue(3) = New CrystalDecisions.Shared.ParameterDiscreteValue()
            myParameterFields(4) = New CrystalDecisions.Shared.ParameterField()
            myParameterDiscreteValue(4) = New CrystalDecisions.Shared.ParameterDiscreteValue()

            ' Each ParameterFieldName must match a parameter defined in rptAgedDebt, or the value
            ' will not reach the report.
            myParameterFields(0).ParameterFieldName = ("CompanyName")
            myParameterDiscreteValue(0).Value = CompName
            myParameterFields(0).CurrentValues.Add(myParameterDiscreteValue(0))

            myParameterFields(1).ParameterFieldName = ("CompanyAddress")
            myParameterDiscreteValue(1).Value = CompAddress
            myParameterFields(1).CurrentValues.Add(myParameterDiscreteValue(1))

            myParameterFields(2).ParameterFieldName = ("CompanyRegistration")
            myParameterDiscreteValue(2).Value = CompRegistration
            myParameterFields(2).CurrentValues.Add(myParameterDiscreteValue(2))

            myParameterFields(3).ParameterFieldName = ("Version")
            ' Adds the running application's product version to the report's version text.
            myParameterDiscreteValue(3).Value = "salestar connect " & System.Windows.Forms.Application.ProductVersion.ToString
            myParameterFields(3).CurrentValues.Add(myParameterDiscreteValue(3))

            myParameterFields(4).ParameterFieldName = ("Currency")
            myParameterDiscreteValue(4).Value = [cSession].CurrencySymbol
            myParameterFields(4).CurrentValues.Add(myParameterDiscreteValue(4))

            myParameterFieldDefinitions.Add(myParameterFields(0))
            myParameterFieldDefinitions.Add(myParameterFields(1))
            myParameterFieldDefinitions.Add(myParameterFields(2))
            myParameterFieldDefinitions.Add(myParameterFields(3))
            myParameterFieldDefinitions.Add(myParameterFields(4))
            ' Parameters are attached to the viewer before the report source is set.
            frmReport.crvReport.ParameterFieldInfo = myParameterFieldDefinitions

            dsInv = GetRptDS()

            ' Only the first table of the report result is bound to the report.
            doc.SetDataSource(dsInv.Tables(0))

            frmReport.crvReport.ReportSource = doc
            ' ShowDialog blocks until the viewer closes, so the viewer and report are disposed
            ' only after the user has finished with them.
            frmReport.ShowDialog()
            frmReport.Dispose()
            doc.Close()
            doc.Dispose()
        Catch excep As Exception
            mCommon.MsgBox(excep.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    ''' <summary>
    ''' Runs the search, then shows the select-all and select-none links only when the grid has
    ''' rows.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Search()
        If dgvAgedDebt.Rows.Count > 0 Then
            lnkSelectAll.Visible = True
            lnkSelectNone.Visible = True
        Else
            lnkSelectAll.Visible = False
            lnkSelectNone.Visible = False
        End If
    End Sub

    Private Sub frmAgedDebt_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        ' The title is the product name plus the translated phrase.
        Me.Text = "salestar connect - " & TranslateText("account statement", "")
        CreateGridColumnStyle()
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click
        Try
            ' Printing needs at least one ticked row. If no search has succeeded, ds is Nothing,
            ' this throws, and the empty catch ends the click with no message.
            If ds.Tables("tblAgeddebt").Select("Selecting=" & 1).Length > 0 Then
                If ds.Tables("tblAgeddebt").Rows.Count > 0 Then Me.PrintReport()
            Else
                MessageBox.Show("Please select customer.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return
            End If

        Catch excep As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Ticks every row by writing to the table; the grid updates through its bound DataView rather
    ''' than through its cells.
    ''' </summary>
    Private Sub lnkSelectAll_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectAll.LinkClicked
        Try
            If dgvAgedDebt.Rows.Count = 0 Then Return
            ' Stops when the grid has no current row.
            If dgvAgedDebt.CurrentRow.Index = -1 Then
                Return
            End If
            Dim i As Integer
            For i = 0 To ds.Tables("tblAgeddebt").Rows.Count - 1
                ds.Tables("tblAgeddebt").Rows(i).Item("Selecting") = 1
            Next
            dgvAgedDebt.Focus()
        Catch excep As Exception
            MessageBox.Show(excep.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Mirror of select-all: clears every row's Selecting flag, after which printing reports that
    ''' no customer is selected.
    ''' </summary>
    Private Sub lnkSelectNone_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkSelectNone.LinkClicked
        Try
            If dgvAgedDebt.Rows.Count = 0 Then Return
            If dgvAgedDebt.CurrentRow.Index = -1 Then
                Return
            End If
            Dim i As Integer
            For i = 0 To ds.Tables("tblAgeddebt").Rows.Count - 1
                ds.Tables("tblAgeddebt").Rows(i).Item("Selecting") = 0
            Next
            dgvAgedDebt.Focus()
        Catch excep As Exception
            MessageBox.Show(excep.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
