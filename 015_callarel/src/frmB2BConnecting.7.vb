' Saves or discards edits to a sale's B2B connections, opens notes and customer details for the
' selected connection, and exports or connects the connections shown in the tvMap tree. Each root
' node's tag is a HeaderNodeInfo whose ConnectionID keys rows in dtConnection and
' dtConnectionComponent, and each child node's tag is a ChildNodeInfo carrying the same ID. The
' root checkboxes record the user's selection, which SelectUnselectAll sets and which ExportData,
' GetExportData and ConnectData read. For an export, ExportData checks the selection,
' GetExportData builds the rows, GetExportFileName asks for a path, and a template fetched from
' the utility web service is handed to the Excel helper. The helper routines rethrow errors to
' their callers, while the event handlers and SaveConenction show them in a message box.
Option Compare Text
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO
Imports System.Runtime.InteropServices
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.ws

Partial Public Class frmB2BConnecting
    Inherits frmBase


#Region "Declarations:"

#End Region
#Region "Methods:"

    ''' <summary>
    ''' ForConnecting True means the connection is being confirmed, so the form closes only when
    ''' dtConnection holds pending changes. False means the form is being left, and the user may be
    ''' asked whether to save pending edits from any of the sale-order and connection tables.
    ''' </summary>
    Private Sub SaveConenction(ByVal ForConnecting As Boolean)

        Try

            If Not dtConnection Is Nothing AndAlso dtConnection.Rows.Count > 0 Then

                Dim row As DataRow

                row = dtConnection.Rows(0)

                ' The picker only overwrites a date that already exists; a row whose ActivatedDate
                ' is null keeps it null.
                If row("ActivatedDate") Is DBNull.Value Then

                Else
                    ' The date is written only when it differs from the stored value, so an
                    ' unchanged picker adds nothing to the GetChanges snapshot taken next.
                    If row("ActivatedDate") <> dtpConnectionDate.Value Then
                        row("ActivatedDate") = dtpConnectionDate.Value
                    End If

                End If
            End If

            ' This snapshot is taken after the date write, so a changed activation date alone is
            ' enough for the connect path to proceed.
            Dim dtConnectionChanges As DataTable = dtConnection.GetChanges()

            Dim bHasEditRight As Boolean = False

            bHasEditRight = EmployeeAccessPermited(Enums.Permission.AllowHandsetChangePermission, False)

            ' Edit rights count only when the owner is a sale form, so a manager-owned dialog
            ' always takes the prompting path below.
            If Not TypeOf (SalestarOwner) Is frmSaleBase Then
                bHasEditRight = False
            End If

            If ForConnecting Then

                If Not dtConnectionChanges Is Nothing AndAlso dtConnectionChanges.Rows.Count > 0 Then

                    Me.Update()

                    ' The OK result reaches the owner in one of two ways: a manager owner reads
                    ' DialogResult, while a sale owner gets its own DialogResultOK flag set.
                    If TypeOf (SalestarOwner) Is frmManager Then

                        Me.DialogResult = Windows.Forms.DialogResult.OK

                    ElseIf TypeOf (SalestarOwner) Is frmSaleBase Then

                        CType(SalestarOwner, frmSaleBase).DialogResultOK = True

                    End If

                    Me.Close()
                Else
                    MsgBox("No connections found to connect.", MsgBoxStyle.Information, "salestar connect")
                    Exit Sub
                End If
            Else

                Dim dtConnectionComponentChanges As DataTable = dtConnectionComponent.GetChanges()

                ' VB binds AndAlso tighter than Or, so this reads as (connection changes exist) Or
                ' (component changes exist), and each null check guards its own Count.
                If Not dtConnectionChanges Is Nothing AndAlso dtConnectionChanges.Rows.Count > 0 Or Not dtConnectionComponentChanges Is Nothing AndAlso dtConnectionComponentChanges.Rows.Count > 0 Then
                    'Changes in server components 488
                    If Not bHasEditRight Then
                        ' Without edit rights, RemoveAllConnetRelatedChanges receives the snapshot
                        ' taken above, and the six tables are then re-checked live below.
                        RemoveAllConnetRelatedChanges(dtConnectionChanges)
                    End If
                    'Changes in server components End 488

                    Dim conn As Boolean = False
                    Dim result As MsgBoxResult

                    If Not (dtSaleOrder.GetChanges Is Nothing) Then conn = True
                    If Not (dtSaleOrderDetail.GetChanges Is Nothing) Then conn = True
                    If Not (dtSaleOrderItem.GetChanges Is Nothing) Then conn = True
                    If Not (dtConnection.GetChanges Is Nothing) Then conn = True
                    If Not (dtConnectionComponent.GetChanges Is Nothing) Then conn = True
                    If Not (dtConnectionComponentCommission.GetChanges Is Nothing) Then conn = True

                    ' If nothing is left pending after the removal, no branch runs and the form
                    ' stays open.
                    If conn Then
                        ' Users with edit rights save without being asked.
                        If bHasEditRight Then
                            result = MsgBoxResult.Yes
                        Else
                            result = CType(MsgBox(GetResourceString("SaveChanges_msg"), MsgBoxStyle.YesNoCancel + MsgBoxStyle.Information, "salestar connect"), MsgBoxResult)
                        End If

                        If result = MsgBoxResult.Yes Then
                            Me.Update()
                            Me.Close()
                        ElseIf result = MsgBoxResult.No Then
                            Me.Close()
                        Else
                            ' Cancel keeps the form open and reloads the tree for the current
                            ' network and the pending-only filter.
                            LoadConenction(cboNetworks.SelectedValue, chkPendingConnection.Checked)
                        End If
                    End If
                Else
                    Me.Close()
                End If
            End If

        Catch e As Exception
            MsgBox(e.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
#End Region
#Region "EventsHandlers:"

    Private Sub btnNote_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNote.Click
        Try
            ' Child nodes carry ChildNodeInfo rather than HeaderNodeInfo, so the cast below
            ' depends on the node's level: level 0 is a header and every deeper level is treated
            ' as a child.
            If tvMap.SelectedNode Is Nothing Then
                MsgBox("Please select a connection.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If


            Dim ConnectionID As Integer = 0
            If tvMap.SelectedNode.Level = 0 Then
                Dim HeaderNode As HeaderNodeInfo
                HeaderNode = CType(tvMap.SelectedNode.Tag, HeaderNodeInfo)
                ConnectionID = HeaderNode.ConnectionID
            Else
                Dim ChildNode As ChildNodeInfo
                ChildNode = CType(tvMap.SelectedNode.Tag, ChildNodeInfo)
                ConnectionID = ChildNode.ConnectionID
            End If
            ' An ID of 0 opens nothing. The note form gets the same dtConnection instance, and it
            ' is disposed right after its modal run.
            If ConnectionID > 0 Then
                Dim frmViewNote As New frmViewNote(dtConnection, ConnectionID)
                frmViewNote.SalestarOwner = Me
                frmViewNote.StartPosition = FormStartPosition.CenterScreen
                frmViewNote.ShowDialog()
                frmViewNote.Dispose()
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub


    Private Sub btnCustomer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCustomer.Click
        Try
            ' Rows(0) assumes the sale order has a header row. An empty table raises an exception
            ' that the Catch below reports.
            Dim dr As DataRow = dtSaleOrder.Rows(0)
            Dim bCustomerOK As Boolean = True
            Dim customerTypeID As Integer = 0
            If Not IsDBNull(dr("CustomerID")) AndAlso dr("CustomerID") > 0 Then
                ' Credentials are set on the shared oWS client before each CustomerList call.
                Dim AuthWs As New cSalestarAuthentication
                AuthWs.UserName = cSession.UserName
                AuthWs.Password = cSession.Password
                oWS.cSalestarAuthenticationValue = AuthWs
                Dim objCustomer As DataSet = oWS.CustomerList(dr("CustomerID"), cSession.DealerCode)
                If Not IsNothing(objCustomer) AndAlso objCustomer.Tables.Count > 0 Then
                    If objCustomer.Tables(0).Rows.Count > 0 Then
                        If Not IsNothing(objCustomer.Tables(0).Rows(0).Item("CustomerTypeID")) Then
                            If IsNumeric(objCustomer.Tables(0).Rows(0).Item("CustomerTypeID")) Then
                                ' customerTypeID stays 0 unless the first returned row has a
                                ' numeric CustomerTypeID, so a missing or non-numeric value falls
                                ' through to the desktop customer form.
                                customerTypeID = objCustomer.Tables(0).Rows(0).Item("CustomerTypeID")
                            End If
                        End If
                    End If
                End If
                'If the customer is B2B customer then this customer should be opened in the Web Application not the winapplication
                If customerTypeID = 2 Then
                    OpenB2BCustomerFromWebApplication(dr("CustomerID"), Me)
                    Exit Sub
                End If
                Dim bfrmCustomer As New frmCustomer
                bfrmCustomer.CustomerID = CInt(dr("CustomerID"))
                bfrmCustomer.SalestarOwner = Me
                bfrmCustomer.StartPosition = FormStartPosition.CenterParent
                bfrmCustomer.ShowDialog()
                bfrmCustomer.Dispose()
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#Region "functions"
    Private Sub HideCheckBox(ByVal node As TreeNode)
        Try
            ' The checkbox lives in the node's state image, so clearing only the state-image bits
            ' removes the box and leaves the node's text and icon unchanged.
            Dim tvItem As New TVITEM()
            ' Assign handle of node
            tvItem.hItem = node.Handle
            ' Specify that you are going to change the StateImageIndex 
            tvItem.mask = 8
            ' Specify which state you are going to change
            tvItem.stateMask = TVIS_STATEIMAGEMASK
            ' hide checkbox of this state 
            tvItem.state = 0

            ' The structure is copied into unmanaged memory because the window message takes a
            ' pointer. fDeleteOld is False because the buffer is freshly allocated.
            Dim LPARAM As IntPtr = Marshal.AllocHGlobal(Marshal.SizeOf(tvItem))
            Marshal.StructureToPtr(tvItem, LPARAM, False)

            ' SendMessage is synchronous, so the buffer is no longer in use when it is freed on
            ' the next line.
            SendMessage(tvMap.Handle, 4415, IntPtr.Zero, LPARAM)
            Marshal.FreeHGlobal(LPARAM)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Only the direct children of root nodes lose their checkbox. Roots keep theirs because they
    ''' carry the selection, and deeper nodes are left untouched.
    ''' </summary>
    Private Sub FormatNodeDisplay()

        Try
            For Each pNode As TreeNode In tvMap.Nodes
                For Each node As TreeNode In pNode.Nodes
                    HideCheckBox(node)
                Next
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Example: selecting all with connection 12 active and connection 15 inactive checks 12 and
    ''' unchecks 15. A header with no current row in dtConnection is still set to bIsSelect.
    ''' </summary>
    Private Sub SelectUnselectAll(ByVal bIsSelect As Boolean)
        Try
            For Each pNode As TreeNode In tvMap.Nodes()

                Dim HeaderNode As HeaderNodeInfo
                HeaderNode = CType(pNode.Tag, HeaderNodeInfo)
                Dim nConnectionID As Integer = HeaderNode.ConnectionID
                ' CurrentRows excludes deleted rows, so a header whose connection row was deleted
                ' in this session counts as having no row.
                Dim drA As DataRow() = dtConnection.Select("ConnectionID =" & nConnectionID, Nothing, DataViewRowState.CurrentRows)
                If Not ((drA IsNot Nothing AndAlso drA.Length > 0) AndAlso (Not drA(0).Item("bActive") = True)) Then
                    pNode.Checked = bIsSelect
                Else
                    pNode.Checked = False
                End If
            Next

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Function ExportData(ByVal bIsAllExported As Boolean) As Boolean
        Try
            ' The check for a ticked root applies only to a partial export. An export of
            ' everything goes straight to building the data.
            If bIsAllExported = False Then
                Dim bIsAnyConnection As Boolean = False
                For Each node As TreeNode In tvMap.Nodes
                    If node.Checked = True Then
                        bIsAnyConnection = True
                        Exit For
                    End If
                Next
                If bIsAnyConnection = False Then
                    MsgBox(TranslateText("No connection selected for export", String.Empty), MsgBoxStyle.Exclamation, "salestar connect")
                    Exit Function
                End If
            End If
            
            Dim ExportDS As DataSet = GetExportData(bIsAllExported)
            ' The data set is built before the file dialog opens, so the user is asked for a path
            ' only when there is at least one row to write.
            If Not ExportDS Is Nothing AndAlso Not ExportDS.Tables("B2BConnectExportData") Is Nothing AndAlso ExportDS.Tables("B2BConnectExportData").Rows.Count > 0 Then

                Dim fileName As String = GetExportFileName()
                ' Cancelling the dialog yields String.Empty and the export ends silently.
                If Not fileName.Equals(String.Empty) Then
                    Dim excelFile As New ImportExportExcel
                    Dim template() As Byte = Nothing
                    Dim retval As Boolean = False
                    Dim template_o As New ImportExportTemplates
                    ' The template is chosen by ObjectID 7 through the utility service, and only
                    ' the first returned template is used. A service error or an empty list both
                    ' end with the no-template message.
                    template_o.ObjectID = 7
                    Dim oBOTemp As BusinessObjectOutOfImportExportTemplates = oWsUtilityAPI.ImportExportTemplatesSelect(template_o, AuthWsUtility)
                    If Not oBOTemp.IsError AndAlso Not oBOTemp.BusinessObjectList Is Nothing AndAlso oBOTemp.BusinessObjectList.Length > 0 Then
                        template = oBOTemp.BusinessObjectList(0).Template
                    End If
                    If template Is Nothing Then
                        MsgBox(TranslateText("No template found!, cannot export without a template", String.Empty), MsgBoxStyle.Exclamation, "salestar connect")
                        Exit Function
                    End If
                    excelFile.GetExcelFromByteArray(fileName, template)
                    ' The same file name is passed to both helper calls: first with the template
                    ' bytes, then with ExportDS. The Boolean result picks the success or failure
                    ' message.
                    retval = excelFile.ExportB2BConnectTreeTemplate(fileName, ExportDS)

                    If retval Then
                        MsgBox(TranslateText("Successfully exported", String.Empty), MsgBoxStyle.Information, "salestar connect")
                    Else
                        MsgBox(TranslateText("Failed to export", String.Empty), MsgBoxStyle.Critical, "salestar connect")
                    End If
                End If
            Else
                MsgBox(TranslateText("No connections for export", String.Empty), MsgBoxStyle.Exclamation, "salestar connect")
                Exit Function
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function GetExportData(ByVal bIsAll As Boolean) As DataSet
        Try
            Dim dsExport As New DataSet
            dsExport.Tables.Add("B2BConnectExportData")
            With dsExport.Tables("B2BConnectExportData").Columns
                .Add("ConnectionID", GetType(Integer))
                .Add("Tariff", GetType(String))
                .Add("PhoneNumber", GetType(String))
                .Add("User", GetType(String))
                .Add("PackNo", GetType(String))
                .Add("AgreementReference", GetType(String))
                .Add("UpgradeReference", GetType(String))
                .Add("Handset", GetType(String))
                .Add("SimCard", GetType(String))
                .Add("SelectedToConnect", GetType(String))
            End With
            For Each pNode As TreeNode In tvMap.Nodes
                ' bIsAll exports every root regardless of its checkbox. Otherwise only checked
                ' roots are considered.
                If (Not pNode Is Nothing) AndAlso (bIsAll OrElse pNode.Checked = True) Then
                    Dim HeaderNode As HeaderNodeInfo = CType(pNode.Tag, HeaderNodeInfo)
                    Dim nConnectionID As Integer = HeaderNode.ConnectionID


                    Dim dr As DataRow()
                    dr = dtConnection.Select("ConnectionID =" & nConnectionID, Nothing, DataViewRowState.CurrentRows)


                    ' This follows the rule of SelectUnselectAll, so connections that are not
                    ' active never reach the sheet. Headers without a current row are skipped.
                    If (dr IsNot Nothing AndAlso dr.Length > 0) AndAlso (Not ((dr IsNot Nothing AndAlso dr.Length > 0) AndAlso Not dr(0).Item("bActive") = True)) Then

                        ' Example: checked root 12 whose current row has bActive True yields one
                        ' export row. Columns come from the first matching row, so duplicate
                        ' ConnectionID rows contribute only their first.
                        Dim ExportRow As DataRow = dsExport.Tables("B2BConnectExportData").NewRow
                        ExportRow("ConnectionID") = nConnectionID
                        ExportRow("Tariff") = dr(0).Item("TariffNameWithProductCode")
                        ExportRow("PhoneNumber") = dr(0).Item("PhoneNumber")
                        ExportRow("User") = dr(0).Item("UserName")
                        ExportRow("PackNo") = dr(0).Item("PACNumber")
                        ExportRow("AgreementReference") = dr(0).Item("Reference")
                        ExportRow("UpgradeReference") = dr(0).Item("AlternativeReference")
                        ' Handset and SimCard default to an empty string when no current component
                        ' row of product type 1 or 5 exists for the connection. Otherwise each
                        ' takes the TrackableInfo of the first matching component.
                        ExportRow("Handset") = ""
                        If Not dtConnectionComponent Is Nothing Then
                            Dim drConnectionComponent As DataRow() = dtConnectionComponent.Select("ProductTypeID = 1 and ConnectionID =" & nConnectionID, Nothing, DataViewRowState.CurrentRows)
                            If drConnectionComponent IsNot Nothing AndAlso drConnectionComponent.Length > 0 Then
                                ExportRow("Handset") = drConnectionComponent(0).Item("TrackableInfo")
                            End If
                        End If
                        ExportRow("SimCard") = ""
                        If Not dtConnectionComponent Is Nothing Then
                            Dim drConnectionComponent As DataRow() = dtConnectionComponent.Select("ProductTypeID = 5 and ConnectionID =" & nConnectionID, Nothing, DataViewRowState.CurrentRows)
                            If drConnectionComponent IsNot Nothing AndAlso drConnectionComponent.Length > 0 Then
                                ExportRow("SimCard") = drConnectionComponent(0).Item("TrackableInfo")
                            End If
                        End If
                        dsExport.Tables("B2BConnectExportData").Rows.Add(ExportRow)
                    End If
                End If

            Next

            ' A renamed copy of dtConnection1 is merged in as a second table. Because the names
            ' differ, Merge adds it beside the export table rather than combining rows.
            Dim dtConnectionData As New DataTable
            dtConnectionData = dtConnection1.Copy
            dtConnectionData.TableName = "B2BConnectExportData1"

            dsExport.Merge(dtConnectionData)
            Return dsExport
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function GetExportFileName() As String
        Try
            Dim dlg As New SaveFileDialog
            dlg.Title = "Save excel file"
            ' The filter offers both .xls and .xlsx. The chosen name is returned as typed, and the
            ' extension then determines which format the template helper receives.
            dlg.Filter = "Excel 97-2003 WorkBook|*.xls|Excel WorkBook|*.xlsx"
            dlg.FilterIndex = 0
            If dlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                ' The result is assigned through the function name and returned by Exit Function.
                ' Cancel returns String.Empty, which ExportData treats as no file.
                GetExportFileName = dlg.FileName
                dlg.RestoreDirectory = True
                dlg.Reset()
                dlg.Dispose()
                Exit Function
            Else
                Return String.Empty
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Private Function ConnectData(ByVal bIsAllConnected As Boolean) As Boolean
        Try

            If bIsAllConnected = False Then
                ' The selection check runs only when dtConnection has no pending edits. With
                ' unsaved edits, GetConnectData is called even if no root is ticked.
                If (dtConnection.GetChanges() Is Nothing) Then
                    Dim bIsAnyConnection As Boolean = False
                    For Each node As TreeNode In tvMap.Nodes
                        ' A root counts as selected when it is checked or when its text contains
                        ' the SELECTEDTEXT marker. String.Contains compares ordinally, so Option
                        ' Compare Text does not make this match case-insensitive.
                        If node.Checked = True Or node.Text.Contains(SELECTEDTEXT) Then
                            bIsAnyConnection = True
                            Exit For
                        End If
                    Next
                    If bIsAnyConnection = False Then
                        MsgBox(TranslateText("No connection selected for connect", String.Empty), MsgBoxStyle.Exclamation, "salestar connect")
                        Exit Function
                    End If
                End If
            End If

            GetConnectData(bIsAllConnected)

        Catch ex As Exception
            Throw ex
        End Try
    End Function
#End Region

#End Region

End Class
