' Shows the commission change history for one staff commission setup in a grid. On load,
' Com.FunctionID picks the mode. With 1, four columns are built and filled from
' ProductStaffCommissionList for ProductIDForProductCommissionSetup. With 2, three columns are
' built and filled from HandsetTariffStaffCommissionListSearch for the handset and tariff category
' IDs. The caller must set Com and the matching ID fields before the form loads, because Load
' reads them.
Imports System.Data
Imports System.Data.SqlClient
Imports Calritro.View.Common

Public Class frmHistory
    ''' <summary>
    ''' Load reads FunctionID, DealerCode, Username and Password from this object.
    ''' </summary>
    Public Com As cCommon = New cCommon
    Public ProductIDForProductCommissionSetup As Integer
    Public HandsetProductCategoryIDForTariffCommissionSetup As Integer
    Public TariffProductCategoryIDForTariffCommissionSetup As Integer

    Public Sub New()
        InitializeComponent()
        Common.SetBusinessServiceURL(1)
        Me.StartPosition = FormStartPosition.CenterParent
    End Sub

    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Cursor = Cursors.WaitCursor
            ' Columns are built before filling because Rows.Add places values by column position.
            ' A FunctionID other than 1 or 2 leaves the grid with no columns and no rows.
            If Com.FunctionID = 1 Then
                CreateGridColumnStyleForProductCommissionSetup()
                FillGridProductCommissionSetup()
            ElseIf Com.FunctionID = 2 Then
                CreateColumnStyleForTariffCommissionSetup()
                FillGridTariffCommissionSetup()
            End If
        Catch ex As Exception
            ' A service failure or cast error in either fill lands here. Rows already added stay
            ' in the grid.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            ' The Finally block restores the cursor even when loading fails.
            Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub FillGridTariffCommissionSetup()
        ' The tariff path builds new credentials on every call, unlike the product path, which
        ' reuses the shared object on frmProductCommissionSetup.
        Dim auth_wsStaff As New wsCommission.Authentication
        auth_wsStaff.DealerCode = Com.DealerCode
        auth_wsStaff.UserName = Com.Username
        auth_wsStaff.Password = Com.Password
        Dim obj As Object
        obj = Common.oWsCommission.HandsetTariffStaffCommissionListSearch(0, HandsetProductCategoryIDForTariffCommissionSetup, TariffProductCategoryIDForTariffCommissionSetup, "01/01/1800", True, auth_wsStaff).BusinessObjectList

        Dim objCommission As wsCommission.HandsetTariffStaffCommission
        ' Each element must be a HandsetTariffStaffCommission. If one is not, the cast throws, the
        ' fill ends, and the error surfaces through Load's handler.
        For Each objCommission In obj

            ' This prefers the last updater and falls back to the creator. In Visual Basic a
            ' Nothing string equals "", so a missing UpdatedEmployee also falls back.
            If objCommission.UpdatedEmployee <> "" Then
                ' The three values fill Effective Date, Commission and Updated By in order. The
                ' date uses a day/abbreviated-month/four-digit-year pattern with month names from
                ' the current culture.
                dgvHistory.Rows.Add(objCommission.EffectiveDate.ToString("dd/MMM/yyyy"), mCommon.formatStringToCurrency(CDec(objCommission.ConnectionCommission.ToString)), objCommission.UpdatedEmployee)
            Else
                dgvHistory.Rows.Add(objCommission.EffectiveDate.ToString("dd/MMM/yyyy"), mCommon.formatStringToCurrency(CDec(objCommission.ConnectionCommission.ToString)), objCommission.CreatedEmployee)
            End If
        Next
    End Sub

    Private Sub FillGridProductCommissionSetup()
        ' The shared credentials on frmProductCommissionSetup are created only when absent. If
        ' they already exist, their values are used even when Com holds different ones.
        If frmProductCommissionSetup.auth_wsStaff Is Nothing Then
            frmProductCommissionSetup.auth_wsStaff = New wsCommission.Authentication
            frmProductCommissionSetup.auth_wsStaff.DealerCode = Com.DealerCode
            frmProductCommissionSetup.auth_wsStaff.UserName = Com.Username
            frmProductCommissionSetup.auth_wsStaff.Password = Com.Password
        End If

        'search
        Dim obj As Object
        obj = Common.oWsCommission.ProductStaffCommissionList(0, ProductIDForProductCommissionSetup, 0, 0, "", False, "01/01/1800", True, frmProductCommissionSetup.auth_wsStaff)
        Dim oTempProductStaffCommission As Object
        oTempProductStaffCommission = obj.BusinessObjectList
        ' Each record has its own Try, so one whose date won't parse or whose amounts fail
        ' formatting is skipped silently, and the loop moves on.
        For Each objCommission As wsCommission.ProductStaffCommission In oTempProductStaffCommission
            Try
                ' EffectiveDate is parsed with the current culture and then reformatted for
                ' display.
                Dim EffectiveDate As DateTime = DateTime.Parse(objCommission.EffectiveDate)
                Dim cutStartDate As String = Format(EffectiveDate, "dd/MMM/yyyy")
                If objCommission.UpdatedEmployee <> "" Then
                    ' The four values match the column order set in
                    ' CreateGridColumnStyleForProductCommissionSetup.
                    dgvHistory.Rows.Add(cutStartDate, mCommon.formatStringToCurrency(objCommission.NonConnectionCommission), mCommon.formatStringToCurrency(objCommission.ConnectionCommission), objCommission.UpdatedEmployee)
                Else
                    dgvHistory.Rows.Add(cutStartDate, mCommon.formatStringToCurrency(objCommission.NonConnectionCommission), mCommon.formatStringToCurrency(objCommission.ConnectionCommission), objCommission.CreatedEmployee)
                End If
            Catch ex As Exception

            End Try
        Next
    End Sub

    ''' <summary>
    ''' Builds the product-mode layout. Columns are cleared first so that only these four remain, in
    ''' the order the fill depends on.
    ''' </summary>
    Private Sub CreateGridColumnStyleForProductCommissionSetup()
        Try
            mCommon.GridStyling(dgvHistory)
            dgvHistory.AutoGenerateColumns = False
            dgvHistory.EnableHeadersVisualStyles = False
            dgvHistory.RowHeadersVisible = True
            dgvHistory.RowHeadersWidth = 22
            dgvHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvHistory.ScrollBars = System.Windows.Forms.ScrollBars.Both
            With dgvHistory
                .Columns.Clear()
                .Columns.Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 100, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(mCommon.AddDataGridViewColumn("Non Connection Commission", "NonConnectionCommission", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(mCommon.AddDataGridViewColumn("Connection Commission", "ConnectionCommission", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Columns.Add(mCommon.AddDataGridViewColumn("Updated By", "UpdatedBy", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' When the setting row with SystemSettingID 119 has Value 'True', the
                ' non-connection column is hidden. The fill still writes values into it.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=119 AND Value='True'").Length > 0 Then
                    .Columns("NonConnectionCommission").Visible = False
                Else
                    .Columns("NonConnectionCommission").Visible = True
                End If
            End With

        Catch ex As Exception
            ' The error is shown and Load goes on to fill. Rows.Add may then fail if fewer columns
            ' were created.
            MessageBox.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The middle column keeps the name NonConnectionCommission but receives ConnectionCommission
    ''' values. The setting 119 check is not applied in this mode.
    ''' </summary>
    Private Sub CreateColumnStyleForTariffCommissionSetup()
        Try
            mCommon.GridStyling(dgvHistory)
            dgvHistory.AutoGenerateColumns = False
            dgvHistory.EnableHeadersVisualStyles = False
            dgvHistory.RowHeadersVisible = True
            dgvHistory.RowHeadersWidth = 22
            dgvHistory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvHistory.ScrollBars = System.Windows.Forms.ScrollBars.Both
            With dgvHistory.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Effective Date", "EffectiveDate", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Commission", "NonConnectionCommission", 150, DataGridViewContentAlignment.MiddleRight, True, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Updated By", "UpdatedBy", 150, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch ex As Exception
            MessageBox.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub bttClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles bttClose.Click
        ' The form is disposed right after closing, so it cannot be shown again.
        Me.Close()
        Me.Dispose()
    End Sub
End Class
