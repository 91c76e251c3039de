' Turns a network, a tariff name, checked contract types, a business type, checked durations and
' optional minute values into a set of generated product rows for one tariff. On load it fills
' mdsLookUp and mdsTariff from Common.oWS and binds the combo boxes and checked lists to copies of
' those tables. OK validates the input, stores the manufacturer and account code in fields, builds
' one tblProduct row per combination, sends mdsTariff to the service to get product classes, maps
' the class names to categories, and then opens frmTariffView. The minute list is filled through
' frmTariffAddMinute, which gets this form as SalestarOwner. Option Compare Text makes this file's
' string comparisons with = case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmTariffAdd
    ''' <summary>
    ''' Holds the lookup tables tblNetwork, tblConnectionType, tblBusinessType, tblManufacturer and
    ''' tblAccountCode, plus tblProductCategory, which is reloaded each time the network changes.
    ''' </summary>
    Public mdsLookUp As DataSet
    ''' <summary>
    ''' Holds the tblProduct schema and, after OK, the generated product rows, which
    ''' FindProductClass replaces with the service result.
    ''' </summary>
    Public mdsTariff As DataSet
    ''' <summary>
    ''' Set by SetManufacturerID before rows are built and read by AddProductDataset; 0 means no
    ''' manufacturer matched and is stored as DBNull.
    ''' </summary>
    Private iManufacturerID As Integer
    ''' <summary>
    ''' Set by SetAccountCode; it is empty when "&lt;&lt;Not Set&gt;&gt;" is chosen or no matching
    ''' code is found.
    ''' </summary>
    Private sAccountCode As String


    Private Sub frmTariffAdd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The binding reads the tables that LoadLookUp merges, so this order is required.
            LoadLookUp()
            BindLookup()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUndo.Click
        Try
            ClearData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Try
            ' ShowDialog is modal, so Dispose runs only after the minute form has closed.
            Dim objfrmTariffAddMinutes As New frmTariffAddMinute
            objfrmTariffAddMinutes.SalestarOwner = Me
            objfrmTariffAddMinutes.StartPosition = FormStartPosition.CenterParent
            objfrmTariffAddMinutes.ShowDialog()
            objfrmTariffAddMinutes.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try
            ' With nothing selected the index is -1, and the handler returns without removing
            ' anything.
            If lstMinutes.SelectedIndex < 0 Then Exit Sub
            lstMinutes.Items.RemoveAt(lstMinutes.SelectedIndex)
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' If ValidateData throws, it shows the error and returns the default False, so OK
            ' stops here as well.
            If ValidateData() = False Then Exit Sub
            ' Clearing first stops a repeated OK from adding rows on top of the previous set.
            mdsTariff.Tables("tblProduct").Clear()
            ' Both fields must be set before GenerateCodeAndName, because AddProductDataset reads
            ' them for every row.
            SetManufacturerID()
            SetAccountCode()
            GenerateCodeAndName()
            ' FindProductClass replaces mdsTariff with the service result, so FindProductCategory
            ' must run after it to see ProductClassName.
            FindProductClass()
            FindProductCategory()
            Dim objfrmTariffview As New frmTariffView
            objfrmTariffview.SalestarOwner = Me
            objfrmTariffview.StartPosition = FormStartPosition.CenterParent
            objfrmTariffview.ShowDialog()
            objfrmTariffview.Dispose()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub cmbNetwork_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbNetwork.SelectedIndexChanged
        Try
            ' SelectedIndex is -1 while nothing is selected, for example before binding or when no
            ' network is active.
            If cmbNetwork.SelectedIndex <= -1 Then Exit Sub
            ' The table exists only after the first merge, hence the null check; clearing it keeps
            ' categories of the old network out of the lookup used by FindProductCategory.
            If Not IsNothing(mdsLookUp.Tables("tblProductCategory")) Then mdsLookUp.Tables("tblProductCategory").Clear()
            mdsLookUp.Merge(Common.oWS.ProductCategoryListForSupplier_Network(0, 0, CInt(cmbNetwork.SelectedValue), 2, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub LoadLookUp()
        Try
            ' Each merge creates or fills a table under the name the service returns; later code
            ' expects the table names used throughout this form.
            mdsLookUp = New DataSet
            mdsLookUp.Merge(Common.oWS.NetworkSelect(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.ConnectionTypeList(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.BusinessTypeList(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.ManufacturerList(0, cSession.DealerCode))
            mdsLookUp.Merge(Common.oWS.AccountCodeSelect("", CStr(7), cSession.DealerCode))
            mdsTariff = New DataSet
            mdsTariff.Merge(Common.oWS.TariffProductList(-1, cSession.DealerCode))
            mdsTariff.Merge(Common.oWS.ProductAttributeList(-1, cSession.DealerCode))
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub BindLookup()
        Try
            Dim dv As DataView
            ' The view is built on a copy, so filtering and binding never change the lookup table;
            ' the filter expression reduces to "Active=1".
            dv = New DataView(mdsLookUp.Tables("tblNetwork").Copy)
            dv.RowFilter = "" & "Active" & "=" & "1" & ""
            With cmbNetwork
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = dv
            End With

            Dim tblAccountCodeCopy As DataTable
            ' The copy keeps the added placeholder row out of mdsLookUp, so SetAccountCode's
            ' lookup there can only find real codes.
            tblAccountCodeCopy = mdsLookUp.Tables("tblAccountCode").Copy()
            Dim drAccountCode As DataRow = tblAccountCodeCopy.NewRow
            drAccountCode("Name") = Calritro.View.Common.mCommon.TranslateText("<<Not Set>>", "")
            drAccountCode("AccountCodeID") = 0
            ' Inserting at position 0 makes the placeholder index 0, which SetAccountCode treats
            ' as "not set" and ClearData selects on reset.
            tblAccountCodeCopy.Rows.InsertAt(drAccountCode, 0)
            With cmbAccountCode
                .DisplayMember = "Name"
                .ValueMember = "AccountCodeID"
                .DataSource = tblAccountCodeCopy.DefaultView
            End With
            Dim tblConnectionCopy As DataTable
            tblConnectionCopy = mdsLookUp.Tables("tblConnectionType").Copy()
            Dim drConnection As DataRow = tblConnectionCopy.NewRow
            ' Prepay is added locally with ID 0; GenerateCodeAndName turns ID 0 into code "P", and
            ' AddProductDataset stores it as DBNull.
            drConnection("Name") = "Prepay"
            drConnection("ConnectionTypeID") = 0
            tblConnectionCopy.Rows.InsertAt(drConnection, 0)

            With clstContractType
                .DataSource = tblConnectionCopy.DefaultView
                .DisplayMember = "Name"
                .ValueMember = "ConnectionTypeID"
            End With
            With cmbBusinessType
                .DisplayMember = "Name"
                .ValueMember = "BusinessTypeID"
                .DataSource = mdsLookUp.Tables("tblBusinessType").Copy.DefaultView
            End With

            ' The durations are plain strings and are used unchanged as the name part, the code
            ' part and ConnectionDuration; BindLookup runs only once on load, so they are added
            ' once.
            clstDuration.Items.Add("12")
            clstDuration.Items.Add("18")
            clstDuration.Items.Add("24")
            clstDuration.Items.Add("36")

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Checks run in a fixed order, and the first failure shows a message, focuses the control and
    ''' returns False.
    ''' </summary>
    Private Function ValidateData() As Boolean
        Try
            If cmbNetwork.SelectedIndex < 0 Then
                mCommon.MsgBox("Please select a network.", MsgBoxStyle.Exclamation, "salestar connect")
                cmbNetwork.Focus()
                Return False
            ElseIf txtName.Text.Trim = "" Then
                mCommon.MsgBox("Please enter tariff/upgrade name.", MsgBoxStyle.Exclamation, "salestar connect")
                txtName.Select()
                Return False
            Else
                Dim iCount As Integer = 0
                ' Checked items are counted only to test that at least one is checked.
                For iRow As Integer = 0 To clstContractType.Items.Count - 1

                    If clstContractType.GetItemChecked(iRow) Then iCount += 1

                Next
                If iCount = 0 Then
                    MessageBox.Show("At least one contract type should be selected.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    clstContractType.Focus()
                    Return False
                End If

                If cmbBusinessType.SelectedIndex < 0 Then
                    mCommon.MsgBox("Please select a business type.", MsgBoxStyle.Exclamation, "salestar connect")
                    cmbBusinessType.Focus()
                    Return False
                End If

                iCount = 0
                For iRow As Integer = 0 To clstDuration.Items.Count - 1
                    If clstDuration.GetItemChecked(iRow) Then iCount += 1

                Next
                If iCount = 0 Then
                    MessageBox.Show("At least one duration should be selected.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    clstDuration.Focus()
                    Return False
                End If
            End If

            Return True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    Public Sub ClearData()
        Try
            For iRow As Integer = 0 To clstContractType.Items.Count - 1
                clstContractType.SetItemChecked(iRow, False)
            Next
            For iRow As Integer = 0 To clstDuration.Items.Count - 1
                clstDuration.SetItemChecked(iRow, False)
            Next
            lstMinutes.Items.Clear()
            ' Setting index 0 needs non-empty lists; if one is empty the assignment throws, the
            ' catch shows the message and the remaining reset steps are skipped.
            cmbNetwork.SelectedIndex = 0
            cmbBusinessType.SelectedIndex = 0
            cmbAccountCode.SelectedIndex = 0
            txtName.Text = ""
            rdoMaster.Checked = True
            mdsTariff.Tables("tblProduct").Clear()
            cmbNetwork.Select()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub



    ''' <summary>
    ''' Builds a product code and name for every checked contract type × checked duration × minute
    ''' entry, or one row per pair when the minute list is empty; for example, 2 contract types, 3
    ''' durations and 2 minutes give 12 rows.
    ''' </summary>
    Private Sub GenerateCodeAndName()

        Try
            Dim sProductCode As String = ""
            Dim sProductName As String = ""
            Dim sNetwork As String = ""
            Dim sTariffName As String = ""
            Dim sContractType As String = ""
            Dim sBusinessType As String = ""
            Dim sPayMinute As String = ""
            Dim sPayDuration As String = ""
            Dim sSharer As String = ""
            Dim sNetworkCode As String = ""
            Dim sTariffCode As String = ""
            Dim sContractTypeCode As String = ""
            Dim sBusinessTypeCode As String = ""
            Dim sPayMinuteCode As String = ""
            Dim sPayDurationCode As String = ""
            Dim sSharerCode As String = ""
            Dim sChar As Char
            'Criteria 1 (3 Network digits)
            sNetwork = cmbNetwork.Text.Trim
            Dim iCount As Integer = 0

            ' Takes the first three letters or digits of the network text and skips spaces and
            ' punctuation, so "A-1 Mobile" becomes "A1M".
            For Each chChar As Char In sNetwork
                If iCount >= 3 Then
                    Exit For
                End If
                If Char.IsLetterOrDigit(chChar) Then
                    sNetworkCode = sNetworkCode & chChar
                    iCount += 1
                End If
            Next

            'Criteria 2 (2 Digits from tariff name)
            sTariffName = txtName.Text.Trim
            ' change for v4.7.0
            Dim sArr() As String 'apply for new style of MM with single tariff name
            ' A multi-word name gives the first character of each word when it is a letter or
            ' digit, so "Gold Plus 500" gives "GP5"; the length check skips the empty parts left
            ' by double spaces.
            sArr = sTariffName.Split(" ")
            If (sArr.Length > 1) Then
                For rn As Integer = 0 To sArr.Length - 1
                    If sArr(rn).Length > 0 Then
                        sChar = CChar(sArr(rn).Substring(0, 1))
                        If Char.IsLetterOrDigit(sChar) Then
                            sTariffCode = sTariffCode & sChar
                        End If
                    End If
                Next
            Else

                ' A single word gives its first two characters unfiltered, so "Silver" gives "Si";
                ' a one-character name is used as it is.
                If sArr(0).Length >= 2 Then
                    sTariffCode = sArr(0).ToString().Substring(0, 2)
                Else
                    sTariffCode = sArr(0).ToString()
                End If
            End If

            'Criteria 3 (Master/Sharer) 
            If rdoSharer.Checked Then
                ' For Master both stay empty, which leaves a double space in the product name.
                sSharerCode = "S"
                sSharer = "Sharer"
            End If


            'Criteria 4 (Business/Residence)
            Select Case cmbBusinessType.SelectedValue
                ' Any other business type ID adds nothing to the code.
                Case 1
                    sBusinessTypeCode = "C"
                Case 2
                    sBusinessTypeCode = "SB"
                Case 3
                    sBusinessTypeCode = "CO"
                Case Else
                    'DO Nothing
            End Select

            Dim iBusinessTypeID As Integer
            'Criteria 5 (Business Type)
            sBusinessType = cmbBusinessType.Text.Trim
            ' Option Strict is off here, so the object SelectedValue converts to Integer
            ' implicitly.
            iBusinessTypeID = cmbBusinessType.SelectedValue

            'Criteria 6 (Prepay/Contract)
            For ii As Integer = 0 To clstContractType.Items.Count - 1
                Dim iContractCode As Integer
                Dim sContractName As String
                ' The items are DataRowView objects because the list is bound to the table's
                ' DefaultView.
                iContractCode = CInt(CType(clstContractType.Items(ii), DataRowView).Item("ConnectionTypeID"))
                sContractName = CType(clstContractType.Items(ii), DataRowView).Item("Name")
                ' Every item is visited, but only checked ones produce rows.
                If clstContractType.GetItemChecked(ii) Then

                    Select Case iContractCode
                        Case 0
                            sContractTypeCode = "P"
                        Case 1
                            sContractTypeCode = "C"
                        Case 2
                            sContractTypeCode = "UP"
                        Case 3
                            sContractTypeCode = "M"
                        Case Else
                            'DO Nothing
                    End Select
                    sContractType = sContractName.Trim
                    For j As Integer = 0 To clstDuration.Items.Count - 1

                        If clstDuration.GetItemChecked(j) Then
                            ' The same duration string goes into both the name and the code.
                            sPayDuration = clstDuration.Items(j).ToString()
                            sPayDurationCode = clstDuration.Items(j).ToString()
                            ' CHANGE FOR V4.4.9
                            'Nothing in the minute list then just have the default parameters for the product name and product code with nothing inbetween
                            If lstMinutes.Items.Count > 0 Then
                                'For V4.4.9
                                'Tariff has a list of minutes then iterate through them also with the default parameters for the product name and code
                                For i As Integer = 0 To lstMinutes.Items.Count - 1
                                    sPayMinuteCode = lstMinutes.Items(i).ToString().Trim
                                    sPayMinute = lstMinutes.Items(i).ToString().Trim
                                    'This product name is consistent for all minutes
                                    sProductName = sNetwork & " " & sTariffName & " " & sBusinessType & " " & sSharer & " " & sContractType & " " & sPayMinute & " " & sPayDuration & " Month"
                                    'Generate product code
                                    sProductCode = sNetworkCode & sTariffCode & sBusinessTypeCode & sSharerCode & sContractTypeCode & sPayMinuteCode & sPayDurationCode
                                    ' Only the code is upper-cased. For example, with network
                                    ' "A1M", tariff "GP5", business type 2 "SB", Master "",
                                    ' contract type 1 "C", minute "500" and duration "24", the
                                    ' code is "A1MGP5SBC50024".
                                    sProductCode = sProductCode.ToUpper()
                                    'Add Product to DataSets
                                    AddProductDataset(sProductCode, sProductName, sPayDurationCode, iContractCode, iBusinessTypeID)
                                Next
                            Else
                                'For V4.5.0 for the new style MM with only a plan name and no minutes
                                sProductName = sNetwork & " " & sTariffName & " " & sBusinessType & " " & sSharer & " " & sContractType & " " & sPayMinute & " " & sPayDuration & " Month"
                                'Generate product code
                                sProductCode = sNetworkCode & sTariffCode & sBusinessTypeCode & sSharerCode & sContractTypeCode & sPayMinuteCode & sPayDurationCode
                                ' Here sPayMinute and sPayMinuteCode are still empty, because the
                                ' minute list stays empty for the whole loop, so the name has a
                                ' double space where the minutes would be.
                                sProductCode = sProductCode.ToUpper()
                                'Add Product to DataSets
                                AddProductDataset(sProductCode, sProductName, sPayDurationCode, iContractCode, iBusinessTypeID)

                            End If


                        End If

                    Next
                End If
            Next

        Catch ex As Exception
            ' Errors pass to btnOK_Click, whose handler shows the message.
            Throw ex
        End Try

    End Sub

    Private Sub AddProductDataset(ByVal sProductCode As String, ByVal sProductName As String, ByVal sConnectionDuration As String, _
                                  ByVal iConnectionTypeID As Integer, ByVal iBusinessTypeID As Integer)
        Try

            Dim drNewRow As DataRow

            ' NewRow uses the tblProduct schema that LoadLookUp merged from TariffProductList.
            drNewRow = mdsTariff.Tables("tblProduct").NewRow
            drNewRow("ProductCode") = sProductCode
            drNewRow("Description") = ""
            drNewRow("Name") = sProductName
            ' 0 is the "no match" value from SetManufacturerID and is written as DBNull instead of
            ' an ID.
            drNewRow("ManufactureID") = IIf(iManufacturerID = 0, System.DBNull.Value, iManufacturerID)
            drNewRow("Make") = cmbNetwork.Text
            ' Model gets the same text as Name.
            drNewRow("Model") = sProductName
            drNewRow("AutoRefreshProductDetail") = 1
            drNewRow("AutoRefreshFinancialDetail") = 1
            drNewRow("bIsActive") = 1
            drNewRow("AccountCode") = sAccountCode
            drNewRow("ConnectionDuration") = sConnectionDuration
            'TEXT: WE HAVE CHANGED IIF TO CHECK PREPAY AS NOT 0 SINCE PREPAY IS ASSIGNED 0 AND SERVER STORES WHETHER 
            'MM IS MONTHLY ,PREPAY ,UPGRADE AS 1,2 RESPECTIVELY
            drNewRow("ConnectionTypeID") = IIf(iConnectionTypeID = 0, System.DBNull.Value, iConnectionTypeID)
            drNewRow("BusinessTypeID") = iBusinessTypeID
            drNewRow("NetworkID") = cmbNetwork.SelectedValue
            'Text: Add 1 for Sharer Tariff
            drNewRow("IsSharerTariff") = IIf(rdoSharer.Checked, 1, 0)
            drNewRow("CreatedEmployeeID") = mCommon.LogedInEmployeeID

            mdsTariff.Tables("tblProduct").Rows.Add(drNewRow)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub SetAccountCode()
        Try
            ' Index 0 is the inserted "<<Not Set>>" row and -1 means no selection; both leave the
            ' code empty.
            If cmbAccountCode.SelectedIndex <= 0 Then
                sAccountCode = ""
                Exit Sub
            End If

            ' The search uses the original lookup table and returns its AccountCode column, not
            ' the displayed Name.
            If mdsLookUp.Tables("tblAccountCode").Select("AccountCodeID=" & cmbAccountCode.SelectedValue).Length > 0 Then
                sAccountCode = mdsLookUp.Tables("tblAccountCode").Select("AccountCodeID=" & cmbAccountCode.SelectedValue)(0).Item("AccountCode")
            Else
                sAccountCode = ""
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub SetManufacturerID()
        Try
            ' The manufacturer is found by an exact Name match with the network's display text;
            ' single quotes are doubled for the filter syntax, so "Bob's" becomes 'Bob''s'.
            If mdsLookUp.Tables("tblManufacturer").Select("Name='" & cmbNetwork.Text.Replace("'", "''") & "'").Length > 0 Then
                iManufacturerID = CInt(mdsLookUp.Tables("tblManufacturer").Select("Name='" & cmbNetwork.Text.Replace("'", "''") & "'")(0).Item("ManufacturerID"))
            Else
                iManufacturerID = 0
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub FindProductClass()
        Try
            ' The new DataSet is replaced at once by the service result.
            Dim mdsProductClass As New DataSet
            mdsProductClass = Common.oWS.TariffProductFindProductClass(mdsTariff, cSession.DealerCode)
            ' Clear empties every table in mdsTariff, including the attribute rows, before the
            ' returned data is merged in its place.
            mdsTariff.Clear()
            mdsTariff.Merge(mdsProductClass)

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    Private Sub FindProductCategory()
        Try
            ' With no rows there is nothing to categorise.
            If mdsTariff.Tables("tblProduct").Rows.Count <= 0 Then Exit Sub
            Dim iProductCategoryID As Integer
            Dim sProductClassName As String
            For Each drRow As DataRow In mdsTariff.Tables("tblProduct").Rows
                ' A DBNull class name becomes "", and such rows keep their ProductCategoryID
                ' unchanged.
                sProductClassName = IIf(IsDBNull(drRow("ProductClassName")), "", drRow("ProductClassName"))
                If Not (sProductClassName = "") Then

                    ' Like with no wildcard acts as an equality test against the categories of the
                    ' selected network, and only the first matching row is used.
                    If mdsLookUp.Tables("tblProductCategory").Select("Name Like '" & sProductClassName.Replace("'", "''") & "'").Length > 0 Then

                        iProductCategoryID = CInt(mdsLookUp.Tables("tblProductCategory").Select("Name Like '" & sProductClassName.Replace("'", "''") & "'")(0).Item("ProductCategoryID"))
                        drRow("ProductCategoryID") = iProductCategoryID
                    End If

                End If

            Next
        Catch ex As Exception
            Throw ex
        End Try


    End Sub
End Class
