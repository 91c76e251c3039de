' Fills the import-map form's lookup controls from web service data and turns date text from
' import files into Date values. LoadLookUp binds the tariff, network and commission-option combo
' boxes, stores the fetched data in form fields, and sets default dates. SetValidDateFormat reads
' the month first when miServiceProviderID is 6 and falls back to today on any unusable input.
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.IO
Imports System.Data.OleDb

Partial Public Class frmConnectionImportMap
    Inherits callarel.frmBase

    Private Sub LoadLookUp()
        Try
            dSTariff = oWS.PrePayTariffs(0, cSession.DealerCode)

            ' ADDED FOR DEFAULT <NOT SET>
            Dim NewRowTariff As DataRow
            'load dataset
            NewRowTariff = dSTariff.Tables(0).NewRow()
            ' The row is already in the table when its values are set below, so it shows up as the
            ' first entry of the DefaultView.
            dSTariff.Tables(0).Rows.InsertAt(NewRowTariff, 0)
            'add the new values into it
            NewRowTariff.Item("ProductID") = 0
            ' ProductID 0 marks this placeholder, so SelectedValue = 0 below selects "<Not set>"
            ' by default.
            NewRowTariff.Item("Name") = "<Not set>"

            cmbTariff.ValueMember = "ProductID"

            cmbTariff.DisplayMember = "Name"
            cmbTariff.DataSource = dSTariff.Tables(0).DefaultView
            cmbTariff.SelectedValue = 0
            dtNetworkSelect = oWS.NetworkSelect(0, cSession.DealerCode).Tables(0)
            mdsLookUp = New DataSet
            mdsLookUp = oWS.ConnectionImportMapList(cSession.DealerCode)

            mdsDropDown = New DataSet
            mdsDropDown = oWS.NetworkSelect(0, cSession.DealerCode)

            cmbNetwork.ValueMember = "networkID"
            cmbNetwork.DisplayMember = "Name"

            'BEGIN FOR REMOVING THREE ROWS
            Dim dvNetworkDealer As DataView = mdsDropDown.Tables(0).DefaultView
            ' DefaultView returns the same view object each time, so this filter also applies to
            ' the binding below, and networks 1, 2 and 6 are hidden from cmbNetwork.
            dvNetworkDealer.RowFilter = "NetworkId <> 2 and NetworkId <> 1 and NetworkId <> 6"
            cmbNetwork.DataSource = mdsDropDown.Tables(0).DefaultView

            Dim dtCommissionOption As New DataTable
            dtCommissionOption.Columns.Clear()
            dtCommissionOption.Columns.Add("OptionID", Type.GetType("System.Int32"))
            dtCommissionOption.Columns.Add("Name", Type.GetType("System.String"))


            Dim dr As DataRow = dtCommissionOption.NewRow()
            ' The row is added first and then filled, which gives three fixed options with IDs 1
            ' to 3.
            dtCommissionOption.Rows.Add(dr)
            dr("OptionID") = 1
            dr("Name") = "Do not import commission"

            dr = dtCommissionOption.NewRow()
            dtCommissionOption.Rows.Add(dr)
            dr("OptionID") = 2
            dr("Name") = "Commission is mapped in the file"

            dr = dtCommissionOption.NewRow()
            dtCommissionOption.Rows.Add(dr)
            dr("OptionID") = 3
            dr("Name") = "Commission is not mapped in the file"

            cmbCommissionIMPOpt.ValueMember = "OptionID"
            cmbCommissionIMPOpt.DisplayMember = "Name"
            cmbCommissionIMPOpt.DataSource = dtCommissionOption.DefaultView
            ' Option 1, "Do not import commission", is the default.
            cmbCommissionIMPOpt.SelectedValue = 1

            dtpBillingDate.Value = Date.Now
            dtpCutoffDate.Value = Date.Now
            ' The period defaults to the last month, for example from 10 February up to today, 10
            ' March.
            dtpPFromDate.Value = DateAdd(DateInterval.Month, -1, Date.Now)
            dtpPToDate.Value = Date.Now


        Catch ex As Exception
            ' If any step fails, the steps after it are skipped, so later combo boxes and dates
            ' stay unset.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Function SetValidDateFormat(ByVal sFileDate As String) As Date
        Try
            ' The text is split on a space, slash or hyphen, so "03/15/2024" gives
            ' {"03","15","2024"}.
            Dim sdate() As String = sFileDate.Split(New [Char]() {Chr(32), Chr(47), Chr(45)})
            Dim bdate As Date
            If miServiceProviderID = 6 Then
                Dim sday As String = sdate(1).ToString()
                Dim smonth As String = sdate(0).ToString()
                Dim syear As String = sdate(2).ToString()
                ' Month comes first in the text, so {"03","15","2024"} becomes 15 March 2024.
                bdate = DateSerial(CInt(syear), CInt(smonth), CInt(sday))
            Else
                bdate = Date.Parse(sFileDate)
            End If
            ' Years outside 1801 to 9997 are treated as invalid and replaced with the current
            ' date.
            If bdate.Year > 1800 And bdate.Year < 9998 Then
                Return bdate
            Else
                Return Date.Now
            End If

        Catch ex As Exception
            ' Too few parts, non-numeric text or an unparsable string all end here.
            Return Date.Now
        End Try
    End Function

End Class
