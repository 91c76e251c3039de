' Provides a modal search dialog for outstanding stock returns: it loads results and lookup lists
' from the web service into the shared dsMain, and lets the user filter by reference, region,
' return site, status and trackable number. On Load, LoadData fills dsMain, BindData fills the
' filter combos and setDataGridStyles binds the grid, in that order. Clicking a grid row enables
' the "select new" or "select continue" button according to the row's status columns. Either
' button copies the chosen return's IDs and courier details into read-only properties and sets
' DialogResult to OK, so the caller reads those properties after the dialog closes.
Option Compare Text
Option Explicit On 

Imports calritro.cardtransaction
Imports Calritro.Reports
Imports Calritro.View.Common
Imports System.Math
Imports Calritro.PDFGenarator
Imports System.Drawing
Imports System.Drawing.Printing
Imports System.Drawing.Text
Imports Spire.Pdf
Imports Spire.Pdf.Graphics

Public Class frmStockReturnOutstandingSearch
    ''' <summary>
    ''' Because this constant is True, the two-argument ShowError always appends the error detail;
    ''' its Else branch runs only if the constant is changed.
    ''' </summary>
    Private Const SHOW_ERROR As Boolean = True
    ''' <summary>
    ''' Holds the search table and the three lookup tables; LoadData replaces it through its ByRef
    ''' parameter, so it is Nothing until the form has loaded.
    ''' </summary>
    Public dsMain As DataSet
    Private ofrmOwner As Form

    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "Information", MessageBoxButtons.OK, MessageBoxIcon.Asterisk, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "Confirm", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Function ShowWarn(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "Warning", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    Public Function ShowError(ByVal Msg As String) As DialogResult
        Return MessageBox.Show("Error: " + Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
    End Function

    ''' <summary>
    ''' Joins the message and detail with a colon and carriage return, e.g. ("Load failed",
    ''' "timeout") shows "Load failed:" then "timeout" on the next line.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, ByVal Err As String) As DialogResult
        If (SHOW_ERROR) Then
            Return MessageBox.Show(Msg & ":" & vbCr & Err, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        Else
            Return MessageBox.Show(Msg, "Error", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1, MessageBoxOptions.DefaultDesktopOnly)
        End If
    End Function

    Public Sub New()
        MyBase.New()

        'This call is required by the windows form designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' The stored site ID is passed as a fixed filter on every button search; the parameterless
    ''' constructor leaves it 0, and the initial LoadData query passes 0 regardless.
    ''' </summary>
    Public Sub New(ByVal ReceivingSiteID As Integer)
        MyBase.New()

        'This call is required by the windows form designer.
        InitializeComponent()

        fReceivingSiteID = ReceivingSiteID
    End Sub

#Region "Variables"

#End Region

#Region "Properties"
    ''' <summary>
    ''' The selection fields below are written only by the two select buttons and are meant to be
    ''' read once DialogResult is OK.
    ''' </summary>
    Private fHeadOfficeReturnID As Integer

    Public ReadOnly Property HeadOfficeReturnID() As Integer
        Get
            Return fHeadOfficeReturnID
        End Get
    End Property

    ''' <summary>
    ''' Stays -1 when "select new" is used or the row has no GRN; only "select continue" copies a
    ''' real GRN ID.
    ''' </summary>
    Private fGRNID As Integer

    Public ReadOnly Property GRNID() As Integer
        Get
            Return fGRNID
        End Get
    End Property

    Private fReceivingSiteID As Integer

    Public ReadOnly Property ReceivingSiteID() As Integer
        Get
            Return fReceivingSiteID
        End Get
    End Property

    ''' <summary>
    ''' Records the grid's CurrentRowIndex at the moment a select button is clicked, so it is -1
    ''' when no row is current.
    ''' </summary>
    Private fDataRowIndex As Integer

    Public ReadOnly Property DataRowIndex() As Integer
        Get
            Return fDataRowIndex
        End Get
    End Property

    Private fCourierID As String
    Public ReadOnly Property CourierID() As String
        Get
            Return fCourierID
        End Get
    End Property

    Private fcourierName As String
    Public ReadOnly Property CourierName() As String
        Get
            Return fcourierName
        End Get
    End Property

    Private fCourierTrackingNumber As String
    Public ReadOnly Property CourierTrackingNumber() As String
        Get
            Return fCourierTrackingNumber
        End Get
    End Property

#End Region

#Region "Local Functions"


    ''' <summary>
    ''' Runs the unfiltered search (-1 return ID, no reference, zero filters) for the session dealer
    ''' and replaces ds with the returned DataSet before merging the lookups into it.
    ''' </summary>
    Protected Sub LoadData(ByRef ds As DataSet)
        Try
            ds = Common.oWS.StockReturnOutstandingSearch(-1, Nothing, 0, 0, 0, 0, 0, cSession.DealerCode)
            MergeLookUpData(ds)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Adds the site, region and return-status lists to the same DataSet; BindData reads them as
    ''' tblSite, tblRegion and tblHeadOfficeReturnStatus, so this must run before it.
    ''' </summary>
    Protected Sub MergeLookUpData(ByRef ds As DataSet)
        Try
            ds.Merge(oWS.SiteList(0, cSession.DealerCode))
            ds.Merge(oWS.RegionList(-1, cSession.DealerCode))
            ds.Merge(oWS.HeadOfficeReturnStatusList(0, cSession.DealerCode))
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Builds one table style mapped to tblStockReturnOutstandingSearch; the mapping name must
    ''' match the bound table for the five column styles to take effect.
    ''' </summary>
    Private Sub setDataGridStyles()
        Dim stStockReturnSearch As New DataGridTableStyle
        Try

            GridStyling(dgOSRSearch, "Search results", stStockReturnSearch, "tblStockReturnOutstandingSearch")

            With dgOSRSearch
                With .TableStyles
                    ' Existing styles are cleared first so a repeated call does not leave a second
                    ' style for the same table.
                    .Clear()
                End With
                With stStockReturnSearch
                    With .GridColumnStyles
                        .Add(AddGridColumnStyle("Reference", "Reference", 150, HorizontalAlignment.Left, True, GridColumnType.TextColumn, "", Nothing, False))
                        .Add(AddGridColumnStyle("Date", "ReturnDate", 80, HorizontalAlignment.Left, False, GridColumnType.TextColumn, "dd-MMM-yyyy", Nothing, False))
                        .Add(AddGridColumnStyle("Return Site", "ReturnSite", 150, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                        .Add(AddGridColumnStyle("Transfer Status", "ReceivingStatus", 120, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                        .Add(AddGridColumnStyle("GRN Status", "GRNStatus", 120, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))

                    End With
                End With
                .TableStyles.Add(stStockReturnSearch)
                'setup DefaultView
                With dsMain.Tables("tblStockReturnOutstandingSearch").DefaultView
                    ' Making the view read-only stops the grid from adding, editing or deleting
                    ' rows in dsMain.
                    .AllowNew = False
                    .AllowEdit = False
                    .AllowDelete = False
                End With
                ' The handlers below look rows up by index in this same DefaultView, so the grid
                ' must stay bound to it.
                .DataSource = dsMain.Tables("tblStockReturnOutstandingSearch").DefaultView()
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Each combo is bound to a copy of its lookup table with an extra "All" row at the top whose
    ''' ID is 0; copying leaves the lookup tables in dsMain without that row.
    ''' </summary>
    Protected Sub BindData(ByVal ds As DataSet)
        Try
            Dim dtSite As DataTable = ds.Tables("tblSite").Copy
            With cmbReturnSite
                Dim row As DataRow = dtSite.NewRow()
                row("SiteID") = 0
                row("Name") = mCommon.TranslateText("<< All >>", "")
                dtSite.Rows.InsertAt(row, 0)
                .DataSource = dtSite
                .ValueMember = "SiteID"
                .DisplayMember = "Name"
            End With

            Dim dtRegion As DataTable = ds.Tables("tblRegion").Copy
            With cmbRegion
                Dim row As DataRow = dtRegion.NewRow()
                row("RegionID") = 0
                row("RegionName") = mCommon.TranslateText("<< All >>", "")
                dtRegion.Rows.InsertAt(row, 0)
                .DataSource = dtRegion
                .ValueMember = "RegionID"
                .DisplayMember = "RegionName"
            End With

            Dim dt As DataTable = ds.Tables("tblHeadOfficeReturnStatus").Copy
            With cmbStatus
                Dim row As DataRow = dt.NewRow()
                row("HeadOfficeReturnStatusID") = 0
                row("Name") = mCommon.TranslateText("<< All >>", "")
                dt.Rows.InsertAt(row, 0)
                .DataSource = dt
                .ValueMember = "HeadOfficeReturnStatusID"
                .DisplayMember = "Name"
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Clears the result table before merging because Merge only adds or updates rows, so rows from
    ''' the previous search would otherwise stay beside the new ones.
    ''' </summary>
    Protected Sub MergeSTSearch( _
                            ByRef ds As DataSet, _
                            ByVal HeadOfficeReturnID As Integer, _
                            ByVal Reference As String, _
                            ByVal ReturnRegionID As Integer, _
                            ByVal ReturnSiteID As Integer, _
                            ByVal ReceivingSiteID As Integer, _
                            ByVal HeadOfficeReturnStatusID As Integer, _
                            ByVal TrackableItemID As Integer)
        Try
            ds.Tables("tblStockReturnOutstandingSearch").Clear()
            Dim dsSearch As DataSet = oWS.StockReturnOutstandingSearch(HeadOfficeReturnID, Reference, ReturnRegionID, ReturnSiteID, ReceivingSiteID, HeadOfficeReturnStatusID, TrackableItemID, cSession.DealerCode)
            ds.Merge(dsSearch, True)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns 0 for blank input, -1 when nothing matches, otherwise the TrackableItemID of the
    ''' first row whose TrackableNo contains the text; e.g. "AB12" matches "XAB123".
    ''' </summary>
    Private Function ScanedTracakbleItem(ByVal TrackableNo As String) As Integer
        Dim dr() As DataRow
        Dim dt As DataTable
        Try
            If TrackableNo.Trim.Length <> 0 Then
                ' Fetches the whole trackable-number list on every search and filters it locally.
                dt = oWS.TrackableNumberList(0, 0, 0, 11, cSession.DealerCode).Tables("tblTrackableNumber")
                ' Single quotes are doubled so the typed text cannot end the quoted literal inside
                ' the Select filter expression.
                dr = dt.Select("TrackableNo like '%" & TrackableNo.Replace("'", "''") & "%'")
                If dr.Length > 0 Then
                    Return CInt(dr(0)("TrackableItemID"))
                Else
                    Return -1
                End If
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Page Control Event Handlers"
    ''' <summary>
    ''' The order is required: BindData needs the lookup tables LoadData merges, and
    ''' setDataGridStyles needs the search table.
    ''' </summary>
    Private Sub frmHeadOfficeReturnSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        LoadData(dsMain)
        BindData(dsMain)
        setDataGridStyles()

    End Sub

    ''' <summary>
    ''' The head office return ID filter is always 0 here; both select buttons are disabled until a
    ''' row of the new results is clicked.
    ''' </summary>
    Private Sub btnSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Dim HeadOfficeReturnID As Integer = 0
        Try
            btnSelectNew.Enabled = False
            btnSelectContinue.Enabled = False
            ' When no combo item is selected, 0 is passed, the same ID as the "All" rows added in
            ' BindData; a nonzero receiving site from the constructor always narrows the search.
            MergeSTSearch(dsMain, _
                            HeadOfficeReturnID, _
                            Trim(txtReference.Text), _
                             IIf(cmbRegion.SelectedValue > -1, cmbRegion.SelectedValue, 0), _
                             IIf(cmbReturnSite.SelectedIndex > -1, cmbReturnSite.SelectedValue, 0), _
                             ReceivingSiteID, _
                             IIf(cmbStatus.SelectedValue > -1, cmbStatus.SelectedValue, 0), _
                             ScanedTracakbleItem(txtTrackableNo.Text.ToString.Trim))
            ' Rebinds the grid to the refreshed view so it shows the merged results.
            dgOSRSearch.DataSource = dsMain.Tables("tblStockReturnOutstandingSearch").DefaultView()
        Catch ex As InvalidCastException
            ShowError("Invalid Stock Transfer Number: ", ex.Message)
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Enables at most one select button: "new" needs ReturnStatusID of 3 or more with GRNStatusID
    ''' 0 or of 3 or more, while "continue" needs ReceivingStatusID of 3 or more with GRNStatusID 1
    ''' or 2.
    ''' </summary>
    Private Sub dgSTSearch_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles dgOSRSearch.MouseUp
        FullRowSelect(dgOSRSearch, e)
        If e.Button = MouseButtons.Left And e.Clicks > 0 Then
            Dim iCurrentRow As Integer = dgOSRSearch.CurrentRowIndex
            ' Any exception here is swallowed, leaving both buttons in their previous state.
            Try
                If iCurrentRow > -1 AndAlso dsMain.Tables("tblStockReturnOutstandingSearch").Rows.Count > iCurrentRow Then
                    Dim row As DataRow = dsMain.Tables("tblStockReturnOutstandingSearch").DefaultView(iCurrentRow).Row
                    Dim GRNStatus As Integer
                    Dim StatusID As Integer
                    Dim StatusID2 As Integer


                    ' A null status is left as 0, which fails the "3 or more" tests; e.g. statuses
                    ' 3, 4 and GRN 2 enable only "continue".
                    If Not IsDBNull(row("ReturnStatusID")) Then
                        StatusID = row("ReturnStatusID")
                    End If

                    If Not IsDBNull(row("ReceivingStatusID")) Then
                        StatusID2 = row("ReceivingStatusID")
                    End If

                    If Not IsDBNull(row("GRNStatusID")) Then
                        GRNStatus = row("GRNStatusID")
                    End If

                    btnSelectNew.Enabled = StatusID >= 3 And (GRNStatus = 0 Or GRNStatus >= 3)
                    btnSelectContinue.Enabled = StatusID2 >= 3 And (GRNStatus > 0 And GRNStatus < 3)
                Else
                    btnSelectNew.Enabled = False
                    btnSelectContinue.Enabled = False
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Sets DialogResult to OK even when no valid row is current; in that case HeadOfficeReturnID
    ''' is -1 and the courier fields keep their earlier values, so the caller must check the ID.
    ''' </summary>
    Private Sub btnSelect_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectNew.Click
        fDataRowIndex = dgOSRSearch.CurrentRowIndex
        Try
            fGRNID = -1
            If DataRowIndex > -1 AndAlso dsMain.Tables("tblStockReturnOutstandingSearch").Rows.Count > DataRowIndex Then
                Dim cm As CurrencyManager = Me.BindingContext(dgOSRSearch.DataSource, dgOSRSearch.DataMember)
                Dim drv As DataRowView = dsMain.Tables("tblStockReturnOutstandingSearch").DefaultView(dgOSRSearch.CurrentRowIndex)
                fHeadOfficeReturnID = CInt(drv("HeadOfficeReturnID"))
                ' Null courier columns become empty strings, so CourierID, CourierName and
                ' CourierTrackingNumber are never DBNull.
                If Not IsDBNull(drv("CourierID")) Then
                    fCourierID = drv("CourierID")
                Else
                    fCourierID = ""
                End If

                If Not IsDBNull(drv("CourierName")) Then
                    fcourierName = drv("CourierName")
                Else
                    fcourierName = ""
                End If

                If Not IsDBNull(drv("CourierTrackingNumber")) Then
                    fCourierTrackingNumber = drv("CourierTrackingNumber")
                Else
                    fCourierTrackingNumber = ""
                End If

            Else
                fHeadOfficeReturnID = -1
            End If
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub

    ''' <summary>
    ''' Does the same as "select new" but also copies GRNID, using -1 when the row's GRNID is null.
    ''' </summary>
    Private Sub btnSelectContinue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSelectContinue.Click
        fDataRowIndex = dgOSRSearch.CurrentRowIndex
        Try
            If DataRowIndex > -1 AndAlso dsMain.Tables("tblStockReturnOutstandingSearch").Rows.Count > DataRowIndex Then
                Dim cm As CurrencyManager = Me.BindingContext(dgOSRSearch.DataSource, dgOSRSearch.DataMember)
                Dim drv As DataRowView = dsMain.Tables("tblStockReturnOutstandingSearch").DefaultView(dgOSRSearch.CurrentRowIndex)
                Dim dr As DataRow = drv.Row
                fHeadOfficeReturnID = CInt(dr("HeadOfficeReturnID"))
                If Not IsDBNull(drv("CourierID")) Then
                    fCourierID = drv("CourierID")
                Else
                    fCourierID = ""
                End If

                If Not IsDBNull(drv("CourierName")) Then
                    fcourierName = drv("CourierName")
                Else
                    fcourierName = ""
                End If

                If Not IsDBNull(drv("CourierTrackingNumber")) Then
                    fCourierTrackingNumber = drv("CourierTrackingNumber")
                Else
                    fCourierTrackingNumber = ""
                End If
                If IsDBNull(dr("GRNID")) Then
                    fGRNID = -1
                Else
                    fGRNID = CInt(dr("GRNID"))
                End If
            Else
                ' Only the return ID is reset here; GRNID and the courier fields keep whatever an
                ' earlier selection stored.
                fHeadOfficeReturnID = -1
            End If
            ' Setting DialogResult closes the dialog when it was shown with ShowDialog.
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            ShowError(ex.Message)
        End Try
    End Sub


#End Region
End Class
