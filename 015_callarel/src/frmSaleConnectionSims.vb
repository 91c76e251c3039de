' Loads the SIM stock a connection definition allows from the web service when the form opens, and
' works out which column holds each SIM's serial number. It then shows the SIMs in a read-only
' grid, filtered by SIM product and by a typed serial fragment, and hands the chosen serial to the
' owning screen. LoadSims fills mdtSims and msSerialColumn once; ShowSims and SelectSim only read
' them. Find re-runs ShowSims; a double-click or Select runs SelectSim, which calls HandOn and
' then closes with OK. Option Compare Text makes this file's = and <> string tests ignore case.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' Picks the SIM card of a connection from the SIM stock its connection definition allows
''' (SimCardTrackableItemList), optionally of one SIM product. The chosen SIM's serial number goes
''' to the screen that opened it: the contract wizards' SelectedSIMInformation, the retail
''' screen's PrepaySIMSerialNo, or the deal item screen's SIM box
''' (txtSIMTrackableItemID); that screen then looks the SIM up by its serial as a scan does.
''' </summary>
Public Class frmSaleConnectionSims
    Inherits frmBase

    Friend WithEvents txtFind As TextBox
    Friend WithEvents btnFind As Button
    Friend WithEvents dgvSims As DataGridView
    Friend WithEvents btnSelect As Button
    Friend WithEvents btnClose As Button

    ''' <summary>Only this SIM product is listed (0: every SIM the definition allows).</summary>
    Public Property SIMProductID As Integer
    ''' <summary>The stock site (0: the signed-in site).</summary>
    Public Property FulfillmentSiteID As Integer

    Private ReadOnly miConnectionDefinitionID As Integer
    Private ReadOnly mfrmOwner As Form
    ''' <summary>
    ''' Stays Nothing when the service returns no tblTrackableItem table, which is why btnFind_Click
    ''' checks it before filtering.
    ''' </summary>
    Private mdtSims As DataTable
    ''' <summary>
    ''' An empty value means no serial column was found: typed find text is then ignored, and
    ''' SelectSim refuses every row.
    ''' </summary>
    Private msSerialColumn As String = ""

    ''' <summary>
    ''' The controls are built in code here. Because AcceptButton is btnFind, pressing Enter in
    ''' txtFind searches rather than selecting.
    ''' </summary>
    Public Sub New(ByVal iConnectionDefinitionID As Integer, Optional ByVal iSIMProductID As Integer = 0, Optional ByVal frmOwner As Form = Nothing)
        miConnectionDefinitionID = iConnectionDefinitionID
        SIMProductID = iSIMProductID
        mfrmOwner = frmOwner
        Text = "salestar connect - " & mCommon.TranslateText("SIM cards")
        ClientSize = New Size(600, 400)
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Serial:"), .Location = New Point(12, 14), .AutoSize = True})
        txtFind = New TextBox With {.Name = "txtFind", .Location = New Point(70, 10), .Width = 300}
        btnFind = New Button With {.Name = "btnFind", .Text = mCommon.TranslateText("Find"), .Location = New Point(380, 8), .Width = 96}
        dgvSims = New DataGridView With {.Name = "dgvSims", .Location = New Point(12, 40), .Size = New Size(576, 310), .ReadOnly = True, .AllowUserToAddRows = False, .SelectionMode = DataGridViewSelectionMode.FullRowSelect, .MultiSelect = False, .Anchor = AnchorStyles.Top Or AnchorStyles.Bottom Or AnchorStyles.Left Or AnchorStyles.Right}
        btnSelect = New Button With {.Name = "btnSelect", .Text = mCommon.TranslateText("Select"), .Location = New Point(386, 360), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(492, 360), .Width = 96, .Anchor = AnchorStyles.Bottom Or AnchorStyles.Right, .DialogResult = DialogResult.Cancel}
        Controls.AddRange(New Control() {txtFind, btnFind, dgvSims, btnSelect, btnClose})
        AcceptButton = btnFind
        CancelButton = btnClose
    End Sub

    Private Sub frmSaleConnectionSims_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        LoadSims()
    End Sub

    Private Sub LoadSims()
        Try
            ' FulfillmentSiteID must be set before the form loads; with 0, the signed-in site is
            ' used.
            Dim iSiteID As Integer = IIf(FulfillmentSiteID <> 0, FulfillmentSiteID, cSession.LogedInSiteID)
            Dim ds As DataSet = Common.oWS.SimCardTrackableItemList(iSiteID, 0, miConnectionDefinitionID, cSession.DealerCode)
            ' A missing table leaves the grid empty without any message.
            mdtSims = If(ds IsNot Nothing AndAlso ds.Tables.Contains("tblTrackableItem"), ds.Tables("tblTrackableItem"), Nothing)
            If mdtSims Is Nothing Then Exit Sub
            ' The serial is the column of the format whose type is 2 (serial number), "Format" & its ID.
            If ds.Tables.Contains("tblTrackableFormatID") Then
                ' The first type-2 format whose column exists wins. For example, format ID 7 gives
                ' column "Format7".
                For Each drFormat As DataRow In ds.Tables("tblTrackableFormatID").Select("TrackableFormatTypeID=2")
                    If mdtSims.Columns.Contains("Format" & drFormat("TrackableFormatID").ToString) Then
                        msSerialColumn = "Format" & drFormat("TrackableFormatID").ToString
                        Exit For
                    End If
                Next
            End If
            ' Else as the wizards find it: the product class tracking of the SIMs' classes.
            Dim dtTracking As DataTable = If(cSession.dsCache IsNot Nothing, cSession.dsCache.Tables("tblProductClassTracking"), Nothing)
            ' This fallback runs only when the format table gave no usable column.
            If msSerialColumn = "" AndAlso dtTracking IsNot Nothing AndAlso mdtSims.Columns.Contains("ProductClassID") Then
                For Each drSim As DataRow In mdtSims.Select("ProductClassID IS NOT NULL")
                    For Each drFormat As DataRow In dtTracking.Select("ProductClassID=" & CInt(drSim("ProductClassID")) & " AND TrackableFormatTypeID=2")
                        ' The inner loop keeps going, so the last matching format of a class wins.
                        ' The outer loop stops at the first SIM whose class yields a column.
                        If mdtSims.Columns.Contains("Format" & drFormat("TrackableFormatID").ToString) Then msSerialColumn = "Format" & drFormat("TrackableFormatID").ToString
                    Next
                    If msSerialColumn <> "" Then Exit For
                Next
            End If
            ShowSims()
        Catch ex As Exception
            ' Any failure is only reported; the form stays open with whatever was loaded.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ShowSims()
        Dim sFilter As String = ""
        ' The product filter applies only to a positive SIMProductID and only when the table has
        ' ProductID.
        If SIMProductID > 0 AndAlso mdtSims.Columns.Contains("ProductID") Then sFilter = "ProductID=" & SIMProductID
        If txtFind.Text.Trim <> "" AndAlso msSerialColumn <> "" Then
            ' Single quotes are doubled so a typed apostrophe stays inside the literal. For
            ' example, 89'1 gives Format7 LIKE '%89''1%'.
            sFilter &= If(sFilter = "", "", " AND ") & msSerialColumn & " LIKE '%" & txtFind.Text.Trim.Replace("'", "''") & "%'"
        End If
        ' A new view is bound on each search, so the grid rebuilds its columns and the hiding
        ' below must run again.
        Dim dv As New DataView(mdtSims, sFilter, "", DataViewRowState.CurrentRows)
        dgvSims.DataSource = dv
        For Each col As DataGridViewColumn In dgvSims.Columns
            ' Serial columns such as "Format7" don't end in "ID", so the serial stays visible
            ' while the ID columns are hidden.
            col.Visible = Not col.Name.EndsWith("ID")
        Next
    End Sub

    Private Sub btnFind_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnFind.Click
        If mdtSims IsNot Nothing Then ShowSims()
    End Sub

    Private Sub dgvSims_CellDoubleClick(ByVal sender As Object, ByVal e As DataGridViewCellEventArgs) Handles dgvSims.CellDoubleClick
        ' The header row has index -1, so double-clicking a header selects nothing.
        If e.RowIndex >= 0 Then SelectSim()
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSelect.Click
        SelectSim()
    End Sub

    Private Sub SelectSim()
        ' CurrentRow is Nothing when the filter leaves no rows.
        If dgvSims.CurrentRow Is Nothing Then
            mCommon.MsgBox("Please select a SIM card.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        ' The grid is bound to a DataView, so each bound item is a DataRowView.
        Dim drSim As DataRow = CType(dgvSims.CurrentRow.DataBoundItem, DataRowView).Row
        Dim sSerial As String = If(msSerialColumn <> "" AndAlso Not IsDBNull(drSim(msSerialColumn)), drSim(msSerialColumn).ToString, "")
        If sSerial = "" Then
            mCommon.MsgBox("This SIM card has no serial number.", MsgBoxStyle.Information, "salestar connect")
            Exit Sub
        End If
        ' The serial reaches the owner before the dialog returns OK.
        HandOn(sSerial)
        DialogResult = DialogResult.OK
        Close()
    End Sub

    Private Sub HandOn(ByVal sSerial As String)
        ' An owner passed to the constructor takes precedence; otherwise CalritroOwner is used,
        ' and SalestarOwner only when that is Nothing.
        Dim oOwner As Object = If(mfrmOwner, If(CalritroOwner IsNot Nothing, CalritroOwner, SalestarOwner))
        If oOwner Is Nothing Then Exit Sub
        Dim tOwner As Type = oOwner.GetType()
        ' The owner is matched by property name through reflection. The first of the two
        ' properties found receives the serial.
        If tOwner.GetProperty("SelectedSIMInformation") IsNot Nothing Then
            tOwner.GetProperty("SelectedSIMInformation").SetValue(oOwner, sSerial, Nothing)
        ElseIf tOwner.GetProperty("PrepaySIMSerialNo") IsNot Nothing Then
            tOwner.GetProperty("PrepaySIMSerialNo").SetValue(oOwner, sSerial, Nothing)
        ElseIf TypeOf oOwner Is Control Then
            ' The search covers nested controls, and only the first match is set. If no box is
            ' found, nothing is set, yet SelectSim still closes with OK.
            Dim aBox() As Control = CType(oOwner, Control).Controls.Find("txtSIMTrackableItemID", True)
            If aBox.Length > 0 Then aBox(0).Text = sSerial
        End If
    End Sub

End Class
