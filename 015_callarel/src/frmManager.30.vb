' Handles the status-update part of the manager screen: refreshing the state list while keeping
' ticked rows ticked, and marking ticked despatches as collected. A refresh records the ticked
' IDs, rebuilds the list through DisplayState, then re-ticks matching rows by ID, with
' mBeingRefreshed raised throughout. Collecting sends the ticked rows to the web service with the
' logged-in employee. For each despatch it then either queues a templated email or mails directly,
' attaching a CSV of despatched trackable numbers that is written to the application folder and
' deleted after sending. Option Compare Text makes the state-name Select Case matches
' case-insensitive.
Option Compare Text

Imports System.Reflection
Imports System.Net.Mail
Imports System.IO
Imports System.Runtime.InteropServices
Imports salestar.UniversalPos
Imports salestar.UniversalPos.cEWay
Imports salestar.movement
Imports Salestar.communication
Imports callarel.EmailPreview
Imports callarel.cPrintTrackableLabels
Imports Salestar.Business
Imports callarel.DefinitionScreen
Imports Calritro.View.Common
Imports System.Data.SqlClient
Imports System.Drawing.Printing
Imports callarel.VehicleAllotmentModule
Imports Salestar.Depreciation
Imports callarel.PictureUpload
Imports callarel.cDepartmentCodeAssign
Imports Calritro.View.Stock
Imports callarel.SalesOrderStatusModule
Imports Calritro.View.Common.s2kPrintSchemePrint
Imports Calritro.View.Common.ws

Partial Public Class frmManager
    Inherits ReportPageBase

#Region "Variable Declaration"

#End Region

#Region "StatusUpdate Procedures"

    ''' <summary>
    ''' Refresh handler that restores the previous selection afterwards; the state index and ticked
    ''' IDs are captured first because DisplayState rebinds the list and grid. mBeingRefreshed is
    ''' cleared again in Finally even when an exception is swallowed.
    ''' </summary>
    Private Sub tsSplitbtnStop_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tsSplitbtnStop.ButtonClick
        Try

            Dim Rowv As DataView
            Dim intState As Integer
            Dim bChecked As Boolean
            Dim CurrentListIDs() As Integer
            Dim strState As String
            mBeingRefreshed = True
            Rowv = dgvDetails.DataSource
            ' The same state text is used both to collect and to re-apply ticks, so the same ID
            ' and tick columns apply before and after the rebind.
            strState = lvwState.SelectedItems(0).Text
            bChecked = chkSelectAll.Checked
            intState = 0

            If lvwState.SelectedItems.Count > 0 Then

                'to make it select the next state before refreshing
                intState = lvwState.SelectedItems(0).Index
            Else
                intState = 0
            End If

            If Not Rowv Is Nothing Then
                CurrentListIDs = GetSelectedItemIDs(Rowv, strState)
            End If

            ' The grid's view is read again below instead of reusing Rowv captured before this
            ' call.
            DisplayState(True, True)

            ' Reselects by position, not by text; if the list now has fewer items than the old
            ' index, no state is selected and ticks are not restored.
            If lvwState.Items.Count > intState Then
                lvwState.Items.Item(intState).Selected = True
            End If


            If lvwState.SelectedItems.Count > 0 Then
                Rowv = dgvDetails.DataSource
                If Not Rowv Is Nothing Then
                    If CurrentListIDs IsNot Nothing AndAlso CurrentListIDs.Length > 0 Then
                        SelectItems(CurrentListIDs, Rowv, strState)
                    End If
                End If
            End If

            ' Select-all is restored only when at least one row was ticked before the refresh;
            ' otherwise it is cleared.
            Dim bTmp As Boolean = CurrentListIDs IsNot Nothing AndAlso CurrentListIDs.Length > 0
            If (bTmp) Then
                chkSelectAll.Checked = bChecked
            Else
                chkSelectAll.Checked = False
            End If
            mBeingRefreshed = False

            If CInt(lviCurrentItem.Tag) = enumFilters.DespatchPending Then
                ListFulfilmentDespatchPending()
            End If

        Catch ex As Exception

        Finally
            mBeingRefreshed = False
        End Try
    End Sub

    ''' <summary>
    ''' Returns the distinct IDs of ticked rows for the given state, or Nothing for an unrecognised
    ''' state, when no row is ticked, or when an exception is swallowed.
    ''' </summary>
    Private Function GetSelectedItemIDs(ByVal dv As DataView, ByVal StateName As String) As Integer()
        Try
            If Not StateName Is Nothing Then

                Dim bTempArray() As Integer = Nothing
                Dim iIdValue As Integer = 0
                Dim sIdFieldName As String = ""
                Dim sCheckFieldName As String = ""

                ' Each known state maps to an ID column and a tick column; SelectItems repeats
                ' this mapping and the two must stay in step.
                Select Case StateName
                    Case "Pick list pending"
                        sIdFieldName = "SaleOrderID"
                        sCheckFieldName = "bActionSelect"

                    Case "Despatch collection pending"
                        sIdFieldName = "DespatchID"
                        sCheckFieldName = "BSelect"

                    Case "Connection pending"
                        sIdFieldName = "ConnectionID"
                        sCheckFieldName = "IsSelected"

                    Case Else
                        Return Nothing
                End Select

                ' The filter is just the boolean tick column name, so it keeps rows where that
                ' column is True, sorted by the ID column; it reads the underlying table, so any
                ' filter on the view is ignored.
                Dim drSourceRow() As DataRow = dv.Table.Select(sCheckFieldName, sIdFieldName)

                For index As Integer = 0 To drSourceRow.Length - 1 Step 1
                    Dim row As DataRow = drSourceRow(index)
                    ' Sorting makes repeated IDs adjacent, so only the first of each is kept:
                    ' sorted IDs 5, 5, 8 give {5, 8}.
                    If iIdValue <> row(sIdFieldName) Then


                        iIdValue = row(sIdFieldName)
                        If bTempArray Is Nothing Then
                            ' The array grows one element at a time and stays Nothing if no row
                            ' matched.
                            ReDim Preserve bTempArray(0)
                        Else
                            ReDim Preserve bTempArray(bTempArray.GetUpperBound(0) + 1)
                        End If
                        bTempArray(bTempArray.Length - 1) = iIdValue

                    End If

                Next
                Return bTempArray
            End If

            Return Nothing
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Ticks every row in the view's table whose ID is in ids; other rows are left unchanged, and
    ''' unknown state names return without change.
    ''' </summary>
    Private Sub SelectItems(ByVal ids() As Integer, ByVal dv As DataView, ByVal StateName As String)
        Try
            Dim sIdFieldName As String = ""
            Dim sCheckFieldName As String = ""

            Select Case StateName
                Case "Pick list pending"
                    sIdFieldName = "SaleOrderID"
                    sCheckFieldName = "bActionSelect"

                Case "Despatch collection pending"
                    sIdFieldName = "DespatchID"
                    sCheckFieldName = "BSelect"

                Case "Connection pending"
                    sIdFieldName = "ConnectionID"
                    sCheckFieldName = "IsSelected"

                Case Else
                    Return
            End Select

            ' Scans the whole table for each ID, so several rows sharing an ID are all ticked.
            For iCount As Integer = 0 To ids.Length - 1 Step 1
                For Each rw As DataRow In dv.Table.Rows
                    If rw(sIdFieldName) = ids(iCount) Then
                        rw(sCheckFieldName) = True
                    End If
                Next
            Next
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Marks the ticked despatches as collected on the server, sends or queues collection emails
    ''' for them, then refreshes the lists.
    ''' </summary>
    Private Sub BtnCollectSelected_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles BtnCollectSelected.Click
        Try

            Dim sDespatchStatusData As New DataSet
            Dim dv As DataView = dgvDetails.DataSource


            If dv.Table Is Nothing OrElse dv.Table.Select("bSelect").Length <= 0 Then
                mCommon.MsgBox("Please select the records you want to collect.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' Merging the selected rows into the empty DataSet creates a new table, so Tables(0)
            ' below is that copy, not dsStatusUpdate's table.
            sDespatchStatusData.Merge(dsStatusUpdate.Tables(0).Select("bSelect=1"))
            ' UpdatedEmployeeID is added with the logged-in employee as default, and every row is
            ' then also set explicitly.
            Dim dcColData As New DataColumn
            dcColData.ColumnName = "UpdatedEmployeeID"
            dcColData.DataType = System.Type.GetType("System.Int64")
            dcColData.DefaultValue = cSession.LogedInEmployeeID
            sDespatchStatusData.Tables(0).Columns.Add(dcColData)
            If sDespatchStatusData.Tables(0).Rows.Count = 0 Then
                mCommon.MsgBox("Please select the records you want to collect.", MsgBoxStyle.Information, "salestar connect")
            Else
                For Each dr As DataRow In sDespatchStatusData.Tables(0).Rows
                    dr("UpdatedEmployeeID") = cSession.LogedInEmployeeID
                Next

                ' The server update happens before any email work, so a later email failure does
                ' not undo it.
                Common.oWS.DespatchStatusUpdate(sDespatchStatusData, cSession.DealerCode)
                Dim objMail As cMail
                ' Template existence is checked once for all rows; when a template exists the
                ' email is queued by DespatchID instead of being sent here.
                Dim bEmailTemplateExists As Boolean = mCommon.IsEmailTemplateExists(mCommon.EmailType.enumEmailTypes.DespatchCollectionPending, 0, "en", 0)

                For Each row As DataRow In sDespatchStatusData.Tables(0).Select("bSelect = 1")
                    ' Email sending For Licensing Module
                    Dim dsDespatchCollectionPendingEmailData As DataSet = Common.oWS.DeapatchCollectionPendingEmailDataList(CInt(row("DespatchID")), CInt(row("SaleOrderID")), cSession.DealerCode)

                    ' Emails are produced only for despatches with at least one detail line whose
                    ' despatched quantity is above zero.
                    If dsDespatchCollectionPendingEmailData.Tables("tblDespatchDetail").Select("QtyDespatched > 0").Length > 0 Then
                        If bEmailTemplateExists Then
                            mCommon.SaveEmailPendingQueue(CInt(row("DespatchID")), mCommon.EmailType.enumEmailTypes.DespatchCollectionPending, "", "", "", 0, 0, 0, 0, 0, 0, 0, 0, 0D, 0D, 0D, 0D, 0, 0, 0, 0, True)
                        Else
                            objMail = New cMail
                            ' Distribution-channel orders use the sale-order-table mail layout and
                            ' other channels the despatch-table layout; both branches otherwise
                            ' behave the same.
                            If dsDespatchCollectionPendingEmailData.Tables("tblSaleOrder").Rows(0)("ChannelID") = mCommon.SaleOrderChannel.Distribution Then


                                ' When the CSV is written it is attached, then deleted with Kill
                                ' right after sending, so each despatch reuses the same fixed file
                                ' name.
                                If ExportData(dsDespatchCollectionPendingEmailData) = True Then

                                    objMail.Send(cMail.enumMailType.enumDespatchCollectionPendingMail_SaleOrderTable, dsDespatchCollectionPendingEmailData, False, App_Path() & "DespatchedTrackables.csv", "", Nothing, "", Nothing, "", True, False, "", False)
                                    Kill(App_Path() & "DespatchedTrackables.csv")
                                Else
                                    objMail.Send(cMail.enumMailType.enumDespatchCollectionPendingMail_SaleOrderTable, dsDespatchCollectionPendingEmailData, False, "", "", Nothing, "", Nothing, "", False, False, "", False)

                                End If

                            Else


                                If ExportData(dsDespatchCollectionPendingEmailData) = True Then

                                    objMail.Send(cMail.enumMailType.enumDespatchCollectionPendingMail_DespatchTable, dsDespatchCollectionPendingEmailData, False, App_Path() & "DespatchedTrackables.csv", "", Nothing, "", Nothing, "", True, False, "", False)
                                    Kill(App_Path() & "DespatchedTrackables.csv")
                                Else
                                    objMail.Send(cMail.enumMailType.enumDespatchCollectionPendingMail_DespatchTable, dsDespatchCollectionPendingEmailData, False, "", "", Nothing, "", Nothing, "", False, False, "", False)

                                End If
                            End If
                            objMail = Nothing
                        End If
                    Else

                    End If
                Next row

                ' After all rows, the pending-collection list, the state list and the current
                ' status selection are refreshed in that order.
                ListPendingDespatchCollection()
                DisplayState(True, True)
                SelectCurrentStatus()

            End If
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Writes strData to FullPath, replacing any existing file; returns True on success, or shows
    ''' the error and returns False.
    ''' </summary>
    Public Function SaveTextToFile(ByVal strData As String, ByVal FullPath As String) As Boolean
        Dim bAns As Boolean = False
        Try
            Using objReader As New StreamWriter(FullPath)
                objReader.Write(strData)
                objReader.Close()
            End Using
            bAns = True
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
        Return bAns
    End Function
    ''' <summary>
    ''' Callers append a file name directly to this value, relying on the base directory ending with
    ''' a separator.
    ''' </summary>
    Public Function App_Path() As String
        Return System.AppDomain.CurrentDomain.BaseDirectory
    End Function
    ''' <summary>
    ''' Builds comma-separated text from tblDespatchedTrackableNumbers and saves it as
    ''' DespatchedTrackables.csv in the application folder; returns False when that table is missing
    ''' or empty, or on an exception.
    ''' </summary>
    Private Function ExportData(ByVal dsData As DataSet, Optional ByVal bNotForEmails As Boolean = False) As Boolean
        Try
            Dim sDetails As String = ""
            Dim bTrackableExport As Boolean = False
            Dim bBatchableExport As Boolean = False
            Dim iCnt As Integer
            If Not dsData.Tables.Contains("tblDespatchedTrackableNumbers") Then
                Return False
            Else

                iCnt = 0
                If dsData.Tables("tblDespatchedTrackableNumbers").Rows.Count > 0 Then
                    For Each dr As DataRow In dsData.Tables("tblDespatchedTrackableNumbers").Rows
                        'Export Header


                        If iCnt = 0 Then

                            ' iCnt counts header columns, so the header is written only before the
                            ' first data row.
                            For Each dc As DataColumn In dr.Table.Columns
                                sDetails &= dc.ColumnName.ToString & ","

                                iCnt += 1
                            Next
                        End If

                        ' Each data row starts on a new line, and every value, header or data, is
                        ' followed by a comma without quoting: columns Serial and Qty with one row
                        ' (A1, 2) give "Serial,Qty," then a new line and "A1,2,".
                        sDetails &= vbNewLine

                        For Each dc As DataColumn In dr.Table.Columns

                            sDetails = sDetails & dr(dc.ColumnName) & ","

                        Next
                    Next
                Else

                    Return False

                End If

            End If

            ' Session credentials are assigned to the shared web service proxy before the file is
            ' written.
            Dim saut As New Calritro.View.Common.ws.cSalestarAuthentication
            saut.UserName = cSession.UserName
            saut.Password = cSession.Password
            Common.oWS.cSalestarAuthenticationValue = saut

            SaveTextToFile(sDetails, App_Path() & "DespatchedTrackables.csv")

            Return True

        Catch Ex As Exception
            Return False
        End Try
    End Function

#End Region

End Class
