' Records the identity check result for one customer's sale order, either entered by hand or
' worked out from a remote scoring service. Before the form is shown, the caller sets CustomerID,
' SaleOrderID and DefaultProfileID. Load then binds the result and profile lists, pre-fills any
' stored result, and decides whether a supplier and service address exist. Each profile change
' reloads that profile's fields into the property grid, and Check sends the grid values to the
' integration service and reads the score from its reply. Save stores a result row and writes the
' outcome into the caller's sale order table; UserClosed tells the caller whether this happened.
' Text comparison makes every string "=" test in the form case-insensitive, so a status of
' "exception" or a field named "score" still matches.
Option Compare Text

Imports Calritro.View.Common

Public Class frmIdentityCheck
    Private mCustomerID As Integer
    Private dtSaleOrder As DataTable
    Private dsURUProfile As DataSet
    Private dsURUProfileDetails As DataSet
    Private dsCustomerInfo As DataSet
    ''' <summary>
    ''' Holds the grid values for the selected profile, keyed by FieldDisplayName; Check reads it
    ''' back into the detail rows before sending them.
    ''' </summary>
    Private prTable As callarel.PropertyTable
    Private URUResult As String
    Private mSaleOrderID As Integer
    Private mDefaultProfileID As Integer
    ''' <summary>
    ''' Stays empty when no supplier is configured or its ServiceAddress is blank, and an empty
    ''' value selects the manual path in both Check and Save.
    ''' </summary>
    Private uruCheckURL As String = ""
    Private dsExternalSupplier As DataSet
    ''' <summary>
    ''' Starts True so that closing by any route other than a successful Save counts as cancelled.
    ''' </summary>
    Private bUserClosed As Boolean = True
    ''' <summary>
    ''' Cleared in Load when the company has no IdentityCheckSupplierID; Check then skips its
    ''' profile-required test.
    ''' </summary>
    Private bIdentitySupplierExists As Boolean = True
    Private oWi As New wsi.wsIntegration

    Private BandText As String = ""
    ''' <summary>
    ''' Score and passMarkForm are filled only by a successful Check, and Save compares them on the
    ''' service path.
    ''' </summary>
    Private Score As Integer
    Private inputXml As String = ""
    Private response As String = ""
    Private userName As String = ""
    Private password As String = ""
    Private customerReference As String = ""

    Private passMarkForm As Integer
    ''' <summary>
    ''' Overwritten by the Status field of each service reply.
    ''' </summary>
    Private status As String = "NotChecked"
    Private message As String
    Private reference As String

    ''' <summary>
    ''' Save is blocked until this is set, either by a service check or when no identity supplier or
    ''' service address is configured.
    ''' </summary>
    Private bIdentityChecked As Boolean = False

    ''' <summary>
    ''' The table passed in is the caller's sale order; its first row's IdentityCheckApprovedID is
    ''' changed in place by Load and Save.
    ''' </summary>
    Sub New(ByVal dtSale As DataTable)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        dtSaleOrder = dtSale

    End Sub

    WriteOnly Property CustomerID() As Integer
        Set(ByVal value As Integer)
            mCustomerID = value
        End Set
    End Property

    WriteOnly Property SaleOrderID() As Integer
        Set(ByVal value As Integer)
            mSaleOrderID = value
        End Set
    End Property

    WriteOnly Property DefaultProfileID() As Integer
        Set(ByVal value As Integer)
            mDefaultProfileID = value
        End Set
    End Property

    ''' <summary>
    ''' Is False only after Save has inserted the result and updated the sale order row.
    ''' </summary>
    Public ReadOnly Property UserClosed() As Boolean
        Get
            Return bUserClosed
        End Get
    End Property

    Private Sub loadResultcomboData()
        Try
            ' IDs 1 and 2 match the IdentityCheckResultTypeID values that Check and Save write for
            ' a pass and a fail, and 1 is preselected.
            Dim dtResultType As New DataTable("tblResultType")
            Dim drNewRow As DataRow

            dtResultType.Columns.Clear()
            dtResultType.Columns.Add("ResultTypeID", System.Type.GetType("System.Int32"))
            dtResultType.Columns.Add("Name", System.Type.GetType("System.String"))

            'insert new row.
            drNewRow = dtResultType.NewRow()
            dtResultType.Rows.Add(drNewRow)
            drNewRow.Item("ResultTypeID") = 1
            drNewRow.Item("Name") = Calritro.View.Common.mCommon.TranslateText("Approved", "")

            'insert new row.
            drNewRow = dtResultType.NewRow()
            dtResultType.Rows.Add(drNewRow)
            drNewRow.Item("ResultTypeID") = 2
            drNewRow.Item("Name") = Calritro.View.Common.mCommon.TranslateText("Rejected", "")

            With cmbResultType
                .DisplayMember = "Name"
                .ValueMember = "ResultTypeID"
                .DataSource = dtResultType.DefaultView
                .SelectedValue = 1
            End With

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    'create a datatable
    Private Function CreateDataTable(ByVal tableName As String, ByVal arrCol() As String, ByVal arrVal() As String) As DataTable
        ' Every column is typed as String and exactly one row is added from arrVal, so arrVal may
        ' not hold more values than arrCol has names.
        Dim dtParent As New DataTable
        dtParent.TableName = tableName

        Dim ln As Integer = 0
        For Each col As String In arrCol
            dtParent.Columns.Add(arrCol(ln), System.Type.GetType("System.String"))
            ln += 1
        Next

        dtParent.Rows.Add(arrVal)
        Return dtParent
    End Function

    Private Sub LoadProfile()
        Try
            ' Filled once per Load, and BindProfile then adds its placeholder row to this same
            ' dataset.
            dsURUProfile = Common.oWS.URUProfileList(cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadProfileDetails(ByVal ProfileID As Integer)
        Try
            dsURUProfileDetails = Common.oWS.URUProfileDeatailList(ProfileID, cSession.DealerCode)
            ' The customer data is fetched only on the first profile change and reused afterwards,
            ' while the profile details are refetched for each selection.
            If dsCustomerInfo Is Nothing Then
                dsCustomerInfo = Common.oWS.CustomerList(mCustomerID, cSession.DealerCode)
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub BindProfile()
        Try
            ' The placeholder row goes in at index 0 with ID 0, so SelectedIndex 0 and
            ' SelectedValue 0 both mean no profile, and Save relies on this.
            Dim drSelect As DataRow = dsURUProfile.Tables("tblURUProfile").NewRow
            drSelect("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            drSelect("URUProfileID") = 0
            dsURUProfile.Tables("tblURUProfile").Rows.InsertAt(drSelect, 0)

            With cmbProfile
                .DisplayMember = "Name"
                .ValueMember = "URUProfileID"
                .DataSource = dsURUProfile.Tables("tblURUProfile")
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub BindPropertyGrid()
        Try

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The first pass declares one string property per detail row, and the second fills values from
    ''' the customer data. Rows with a null TableName, CalritroFieldName or FieldDisplayName stay
    ''' blank. If anything throws, the message is shown and the function returns Nothing, so the
    ''' grid is left empty.
    ''' </summary>
    Private Function CreatePropertyTable() As PropertyBag
        Try
            prTable = New PropertyTable

            For Each dr As DataRow In dsURUProfileDetails.Tables("tblURUProfileDetail").Rows
                prTable.Properties.Add(New PropertySpec(dr.Item("FieldDisplayName"), "System.String", dr.Item("CategoryName"), dr.Item("FieldDisplayName")))

            Next

            For Each dr As DataRow In dsURUProfileDetails.Tables("tblURUProfileDetail").Rows
                If Not IsDBNull(dr.Item("TableName")) AndAlso Not IsDBNull(dr.Item("CalritroFieldName")) AndAlso _
                    Not IsDBNull(dr.Item("FieldDisplayName")) Then
                    If IsDBNull(dr.Item("FilteringFieldName")) Then
                        prTable.Item(dr.Item("FieldDisplayName")) = dsCustomerInfo.Tables(dr.Item("TableName")).Rows(0).Item(dr.Item("CalritroFieldName")) 'must set
                    Else
                        ' Builds a filter such as "TypeID=2" from the two columns and uses the
                        ' first matching row; if no row matches, the property keeps no value.
                        Dim rows() As DataRow = dsCustomerInfo.Tables(dr.Item("TableName")).Select(dr.Item("FilteringFieldName").ToString & "=" & dr.Item("FilteringValue").ToString)
                        If rows.Length > 0 Then
                            prTable.Item(dr.Item("FieldDisplayName")) = dsCustomerInfo.Tables(dr.Item("TableName")).Select(dr.Item("FilteringFieldName").ToString & "=" & dr.Item("FilteringValue").ToString)(0).Item(dr.Item("CalritroFieldName"))
                        End If
                    End If
                End If
            Next

            Return prTable
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Returns the text after the first "=" on the first line whose name matches; for
    ''' "Status=OK\r\nScore=85" and "Score" this gives "85", "Message=a=b" gives "a=b", and a
    ''' missing name gives "".
    ''' </summary>
    Public Function FindField(ByVal FieldName As String, ByVal ThisResponse As String) As String
        Dim strResult As String = ""
        Dim sep1() As String = {FieldName + "="}
        Dim separators() As String = {vbCr, vbLf}

        Dim arrRow As String() = ThisResponse.Split(separators, StringSplitOptions.RemoveEmptyEntries)
        For i As Integer = 0 To arrRow.Length - 1
            ' Under text comparison the name match ignores case.
            If arrRow(i).Split("=")(0) = FieldName Then
                strResult = arrRow(i).Substring(arrRow(i).IndexOf("="c) + 1)
                Exit For
            End If
        Next
        Return strResult
    End Function

    Private Function GetIPAddress() As String
        Dim strHostName As String = System.Net.Dns.GetHostName()
        ' Takes the first address that DNS lists for the local host name, and Check passes it to
        ' the service.
        Return System.Net.Dns.GetHostByName(strHostName).AddressList(0).ToString()
    End Function

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            bUserClosed = True
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' bIdentityChecked becomes True after a successful Check, or in Load when there is no
            ' supplier or service address; a profile change clears it again.
            If Not bIdentityChecked Then
                mCommon.MsgBox("Please complete the URU check.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            ' The returned table supplies the schema for the new result row, which is appended and
            ' sent whole to IdentityCheckResultInsert.
            Dim dsIdentityCheckResult As DataSet = Common.oWS.IdentityCheckResultList(mCustomerID, -1, mSaleOrderID, cSession.DealerCode)
            Dim dr As DataRow = dsIdentityCheckResult.Tables("tblIdentityCheckResult").NewRow
            dsIdentityCheckResult.Tables("tblIdentityCheckResult").Rows.Add(dr)

            dr("CustomerID") = mCustomerID
            ' With no service address or no profile, the typed reference and the chosen result are
            ' used; otherwise the service reference is used, and a score of 72 against a pass mark
            ' of 70 gives type 1, while 69 gives 2.
            If uruCheckURL.Trim = "" OrElse cmbProfile.SelectedValue = 0 Then
                dr("Reference") = txtRefernece.Text.Trim
            Else
                dr("Reference") = reference
            End If

            If uruCheckURL.Trim = "" OrElse cmbProfile.SelectedValue = 0 Then
                dr("IdentityCheckResultTypeID") = cmbResultType.SelectedValue
            Else
                If Score >= passMarkForm Then
                    dr("IdentityCheckResultTypeID") = 1
                Else
                    dr("IdentityCheckResultTypeID") = 2
                End If
            End If

            dr("SaleOrderID") = mSaleOrderID
            dr("Comment") = txtComment.Text
            dr("URUProfileID") = cmbProfile.SelectedValue

            Common.oWS.IdentityCheckResultInsert(dsIdentityCheckResult, cSession.DealerCode)

            ' On the manual path the combo value sets the sale order status; on the service path
            ' the score decides both the status and the combo shown.
            If (uruCheckURL = "" OrElse cmbProfile.SelectedIndex = 0) Then
                If cmbResultType.SelectedValue = 0 Then
                    dtSaleOrder.Rows(0).Item("IdentityCheckApprovedID") = mCommon.SaleOrderCommonStatus.NotCompleted
                ElseIf cmbResultType.SelectedValue = 1 Then
                    dtSaleOrder.Rows(0).Item("IdentityCheckApprovedID") = mCommon.SaleOrderCommonStatus.Completed
                ElseIf cmbResultType.SelectedValue = 2 Then
                    dtSaleOrder.Rows(0).Item("IdentityCheckApprovedID") = mCommon.SaleOrderCommonStatus.Failed
                End If
            Else
                If Score >= passMarkForm Then
                    dtSaleOrder.Rows(0).Item("IdentityCheckApprovedID") = mCommon.SaleOrderCommonStatus.Completed
                    cmbResultType.SelectedValue = 1 'approved
                Else
                    dtSaleOrder.Rows(0).Item("IdentityCheckApprovedID") = mCommon.SaleOrderCommonStatus.Failed
                    cmbResultType.SelectedValue = 2 'rejected
                End If

                ' Only service checks are logged, with the customer XML and raw reply kept from
                ' the last successful Check.
                Common.oWS.URUCheckLogInsert(inputXml, response, cSession.LogedInEmployeeID, cSession.DealerCode)
            End If
            ' Set after the insert and status update, so an exception above leaves the form open
            ' and UserClosed still True.
            bUserClosed = False
            mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information, "calritro connect")
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub frmIdentityCheck_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.FormBorderStyle = Windows.Forms.FormBorderStyle.FixedSingle

        ' The lists must be bound before a stored result or the default profile can be selected in
        ' them.
        loadResultcomboData()
        LoadProfile()
        BindProfile()

        'Load existing data
        Dim dsIdentityCheckResult As DataSet = Common.oWS.IdentityCheckResultList(mCustomerID, 0, mSaleOrderID, cSession.DealerCode)
        ' An existing result pre-fills the controls, and a null profile ID falls back to the
        ' placeholder 0.
        If dsIdentityCheckResult.Tables("tblIdentityCheckResult").Rows.Count > 0 Then
            txtRefernece.Text = dsIdentityCheckResult.Tables("tblIdentityCheckResult").Rows(0).Item("Reference") & ""
            cmbResultType.SelectedValue = dsIdentityCheckResult.Tables("tblIdentityCheckResult").Rows(0).Item("IdentityCheckResultTypeID")
            cmbProfile.SelectedValue = IIf(IsDBNull(dsIdentityCheckResult.Tables("tblIdentityCheckResult").Rows(0).Item("URUProfileID")), 0, dsIdentityCheckResult.Tables(0).Rows(0).Item("URUProfileID"))
        Else
            ' With no stored result, the sale order is marked NotCompleted until Save records an
            ' outcome.
            dtSaleOrder.Rows(0).Item("IdentityCheckApprovedID") = mCommon.SaleOrderCommonStatus.NotCompleted
            cmbProfile.SelectedValue = mDefaultProfileID 'Default Profile
        End If

        ' A null or zero supplier ID turns off profiles and Check, so only manual entry remains.
        If IsDBNull(cSession.CompanyData.Tables(0).Rows(0).Item("IdentityCheckSupplierID")) OrElse cSession.CompanyData.Tables(0).Rows(0).Item("IdentityCheckSupplierID") = 0 Then
            bIdentitySupplierExists = False
            cmbProfile.SelectedValue = 0
            cmbProfile.Enabled = False
            btnCheck.Enabled = False
            ' This comes after the profile is set to 0, because the selection-change handler
            ' clears bIdentityChecked, and setting it earlier would be undone.
            bIdentityChecked = True ' if supplier does not exists, ignore identity check
        Else

            Dim IdentityCheckSupplierID As Integer = CInt(cSession.CompanyData.Tables(0).Rows(0).Item("IdentityCheckSupplierID"))
            dsExternalSupplier = Common.oWS.ExternalSupplierList(IdentityCheckSupplierID, cSession.DealerCode)
            ' Only the first supplier row is read, and its UserName and Password are later passed
            ' to the service by Check.
            uruCheckURL = dsExternalSupplier.Tables(0).Rows(0).Item("ServiceAddress").ToString

            If uruCheckURL.Trim = "" Then 'Using own defined check
                cmbProfile.SelectedValue = 0
                cmbProfile.Enabled = False
                bIdentityChecked = True
            End If

            ' Builds the grid from the detail and customer data that LoadProfileDetails loaded
            ' when the profile selection changed.
            PropertyGrid1.SelectedObject = CreatePropertyTable()
        End If
    End Sub

    Private Sub cmbProfile_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbProfile.SelectedIndexChanged
        Try
            ' Any change, including the ones made in Load, reloads the details, rebuilds the grid
            ' and forces a new Check before Save.
            LoadProfileDetails(cmbProfile.SelectedValue)
            PropertyGrid1.SelectedObject = CreatePropertyTable()

            'Reset Data
            txtRefernece.Text = ""
            bIdentityChecked = False

            ' A real profile locks the manual result and reference fields because the service
            ' supplies them, and the placeholder unlocks them and disables the grid.
            If Not cmbProfile.SelectedValue = 0 Then
                cmbResultType.Enabled = False
                txtRefernece.Enabled = False
                PropertyGrid1.Enabled = True
            Else
                cmbResultType.Enabled = True
                txtRefernece.Enabled = True
                txtComment.Enabled = True
                PropertyGrid1.Enabled = False
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheck.Click
        Try
            'check external supplier
            If uruCheckURL.Trim = "" Then
                mCommon.MsgBox("Thr URU service address is empty.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If bIdentitySupplierExists AndAlso cmbProfile.SelectedValue = 0 Then
                mCommon.MsgBox("Please select profile to continue the process.", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If

            If uruCheckURL.Trim = "" OrElse cmbProfile.SelectedValue = 0 Then
                If txtRefernece.Text.Length = 0 Then 'reference won't empty
                    mCommon.MsgBox(mCommon.GetResourceString("Unavailable_Common_Msg") & " Reference.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Else
                'check profile selection
                If cmbProfile.SelectedValue = 0 Then
                    mCommon.MsgBox("Please select profile to continue the process.", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If

                Me.Cursor = Cursors.WaitCursor
                ' Edits made in the grid are copied into each detail row's DataValue, because the
                ' detail dataset is what the service receives.
                For Each dr As DataRow In dsURUProfileDetails.Tables("tblURUProfileDetail").Rows
                    dr("DataValue") = prTable(dr("FieldDisplayName"))
                Next

                Dim sw As System.IO.StringWriter = New System.IO.StringWriter()
                ' Only the first customer table is serialised, and it is kept for the log that
                ' Save writes.
                dsCustomerInfo.Tables(0).WriteXml(sw)
                inputXml = sw.ToString()
                sw.Close()
                sw.Dispose()

                userName = dsExternalSupplier.Tables(0).Rows(0).Item("UserName")
                password = dsExternalSupplier.Tables(0).Rows(0).Item("Password")
                customerReference = dsCustomerInfo.Tables(0).Rows(0).Item("CustomerReference")

                ' The server path is upper-cased so that "WSMAIN" matches whatever its case, and
                ' that segment is then swapped for the integration service path.
                oWi.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
                URUResult = oWi.URUCheck(dsURUProfileDetails, uruCheckURL, userName, password, GetIPAddress, customerReference)
                'validate the response status
                status = FindField("Status", URUResult)
                ' An error status leaves Score, the reference and bIdentityChecked unchanged, and
                ' the cursor is reset here because Exit Sub skips the reset at the end.
                If status = "Exception" OrElse status = "ValidationError" Then
                    message = FindField("Message", URUResult)
                    mCommon.MsgBox("URU service error : " & message, MsgBoxStyle.Information, "calritro connect")
                    Me.Cursor = cSession.NormalMousePointer
                    Exit Sub
                Else
                    response = URUResult
                    ' The Score text is converted to Integer implicitly, so "85" becomes 85.
                    Score = FindField("Score", URUResult)
                    BandText = FindField("BandText", URUResult)
                    reference = FindField("Reference", URUResult)
                    ' The pass mark comes from the profile list row whose ID matches the
                    ' selection, and the first match is used.
                    passMarkForm = dsURUProfile.Tables(0).Select("URUProfileID=" & cmbProfile.SelectedValue.ToString())(0).Item("PassMarkFrom")
                    ' Set only once a successful reply has given the score and pass mark.
                    bIdentityChecked = True 'use to ensure that they have done the URU check, otherwise, don't let them to complete the process.

                    txtRefernece.Text = reference
                    txtComment.Text = BandText

                    If Score >= passMarkForm Then
                        mCommon.MsgBox("URU check passed.", MsgBoxStyle.Information, "calritro connect")
                        cmbResultType.SelectedValue = 1
                    Else
                        mCommon.MsgBox("URU check failed.", MsgBoxStyle.Information, "calritro connect")
                        cmbResultType.SelectedValue = 2
                    End If
                End If
            End If

            Me.Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
