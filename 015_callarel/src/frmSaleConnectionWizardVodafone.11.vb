' Narrows a table of tariffs to those that fit the device chosen on the form and the current
' connection type, then binds the result to cmbTariffSearch with a blank first choice. With a
' device selected, the filter walks from the device's product class through connection-definition
' components and connection definitions to tariff components and their product classes. Each step
' joins the IDs it finds into a comma list and feeds that list to the next DataTable.Select as an
' IN clause. Without a device, tariffs are filtered on their own ConnectionTypeID and bprepay
' columns. RemoveTariffRestriction drops tariffs whose product class is tied to the device's
' product category, and a helper counts a reference list, treating Nothing as zero.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.Reports
Imports callarel.mCommon

Partial Public Class frmSaleConnectionWizardVodafone
    Inherits callarel.frmBase

    ''' <summary>
    ''' Returns nothing; its whole result is the new DataSource of cmbTariffSearch, rebuilt on every
    ''' call from dtTariffs, dtProduct, the connection-definition tables and the form's
    ''' tConnectionType.
    ''' </summary>
    Private Sub FilterTariffsByConnectionDefintions(ByVal dtTariffs As DataTable)
        Dim dsTariffs As DataSet
        Dim ConnectionType As Integer
        Dim ProductClassID As Integer
        Dim bPrepay As Boolean

        ' The definition-based path needs a non-empty tariff table and a selected device whose Tag
        ' holds a Product. Otherwise the simpler column filter in the Else branch at the end is
        ' used.
        If dtTariffs IsNot Nothing AndAlso dtTariffs.Rows.Count > 0 AndAlso txtSelectedDevice.Tag IsNot Nothing Then

            ' dsTariffs starts with no tables, and Merge below creates its table from the matched
            ' tariff rows. The device's ProductID must exist in dtProduct, because the next line
            ' indexes the first Select result with (0).
            dsTariffs = New DataSet

            '-------------find out the connectiontype ---------
            ProductClassID = dtProduct.Select("ProductID = " & CType(txtSelectedDevice.Tag, Product).pProductID)(0)("ProductClassID")

            ' NEW_ and PREPAY both map to 1 and differ only in bPrepay. UPGRADE maps to 2 and
            ' MIGRATE to 3, the numbers later compared with ConnectionTypeID in dtProductClass.
            ' ALL, or a value none of the branches match, keeps 0 with bPrepay False.
            ConnectionType = 0
            If tConnectionType = mCommon.ConnectionTypes.NEW_ Then
                ConnectionType = 1
                bPrepay = False

            ElseIf tConnectionType = mCommon.ConnectionTypes.PREPAY Then
                ConnectionType = 1
                bPrepay = True

            ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                ConnectionType = 2
                bPrepay = False

            ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
                ConnectionType = 3
                bPrepay = False

            ElseIf tConnectionType = mCommon.ConnectionTypes.ALL Then
                ConnectionType = 0
                bPrepay = False

            End If

            ' With type 0 the chain applies no prepay or ConnectionTypeID step, so every tariff
            ' class reachable through the device's connection definitions is kept.
            If ConnectionType = 0 Then 'This is where the user chooses NU other than at the TP level in Calritro, e.g. TP, SM or SE
                'Here an IP Sat product has been chosen for the handset etc. so we connection type has to be all

                If dtConnectionDefinitionComponentProductClass IsNot Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then

                    ' The loop builds a comma list without a trailing comma by re-running the same
                    ' Select each pass to learn when the last row is reached. For example, matched
                    ' IDs 4, 7 and 9 give "4,7,9". No match leaves the string empty, which the
                    ' checks below use to stop the chain.
                    Dim iRowCount As Integer = 0
                    Dim strConnectionDefinitionComponentID As String = ""

                    For Each dr In dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID)
                        iRowCount += 1
                        If iRowCount <> dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID).Length Then
                            strConnectionDefinitionComponentID = strConnectionDefinitionComponentID & dr("ConnectionDefinitionComponentID") & ","
                        Else
                            strConnectionDefinitionComponentID = strConnectionDefinitionComponentID & dr("ConnectionDefinitionComponentID")
                        End If
                    Next

                    ' An empty component list would produce "in()", so the chain continues only
                    ' when at least one ID was found.
                    If dtConnectionDefinitionComponent IsNot Nothing AndAlso dtConnectionDefinitionComponent.Rows.Count > 0 AndAlso strConnectionDefinitionComponentID.Trim.Length > 0 Then
                        Dim iRowCount2 As Integer = 0
                        Dim strConnectionDefinitionID As String = ""

                        ' Only components with ProductTypeID 1 contribute their
                        ' ConnectionDefinitionID. Duplicate IDs may appear in the list, which an
                        ' IN clause tolerates.
                        For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentID & ")")
                            iRowCount2 += 1
                            If iRowCount2 <> dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentID & ")").Length Then
                                strConnectionDefinitionID = strConnectionDefinitionID & dr("ConnectionDefinitionID") & ","
                            Else
                                strConnectionDefinitionID = strConnectionDefinitionID & dr("ConnectionDefinitionID")
                            End If
                        Next

                        Dim iRowCount3 As Integer = 0
                        Dim strConnectionDefinitionComponentIDtariff As String = ""

                        If strConnectionDefinitionID.Trim.Length > 0 Then
                            ' Within the connection definitions found, only components with
                            ' ProductTypeID 2 or 3 are taken, matching the ProductTypeID filter
                            ' later applied to the tariff rows.
                            For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & strConnectionDefinitionID & ")")
                                iRowCount3 += 1
                                If iRowCount3 <> dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & strConnectionDefinitionID & ")").Length Then
                                    strConnectionDefinitionComponentIDtariff = strConnectionDefinitionComponentIDtariff & dr("ConnectionDefinitionComponentID") & ","
                                Else
                                    strConnectionDefinitionComponentIDtariff = strConnectionDefinitionComponentIDtariff & dr("ConnectionDefinitionComponentID")
                                End If
                            Next

                        End If

                        Dim iRowCount4 As Integer = 0
                        Dim strProductClassID As String = ""

                        If strConnectionDefinitionComponentIDtariff.Trim.Length > 0 Then
                            ' The tariff components are mapped back through the same link table to
                            ' the product classes they belong to.
                            For Each dr In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentIDtariff & ")")
                                iRowCount4 += 1
                                If iRowCount4 <> dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentIDtariff & ")").Length Then
                                    strProductClassID = strProductClassID & dr("ProductClassID") & ","
                                Else
                                    strProductClassID = strProductClassID & dr("ProductClassID")
                                End If
                            Next


                        End If

                        ' For example, strProductClassID "3,5" selects tariffs with ProductTypeID
                        ' 2 or 3 and ProductClassID 3 or 5. If none match, Merge receives an empty
                        ' array.
                        If strProductClassID.Length > 0 Then
                            Dim drarrTariff As DataRow() = dtTariffs.Select("ProductTypeID in(2,3) and ProductClassID in(" & strProductClassID & ")")

                            dsTariffs.Merge(drarrTariff)
                        End If

                    End If
                End If

            ElseIf (ConnectionType = 1 AndAlso bPrepay = True) Or (ConnectionType = 1 AndAlso bPrepay = False) Then

                ' Both prepay values take this branch. It repeats the type-0 chain but adds a
                ' prepay filter on connection definitions and a ConnectionTypeID filter on product
                ' classes.
                If dtConnectionDefinitionComponentProductClass IsNot Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then
                    Dim iRowCount As Integer = 0
                    Dim strConnectionDefinitionComponentID As String = ""

                    For Each dr In dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID)
                        iRowCount += 1
                        If iRowCount <> dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID).Length Then
                            strConnectionDefinitionComponentID = strConnectionDefinitionComponentID & dr("ConnectionDefinitionComponentID") & ","
                        Else
                            strConnectionDefinitionComponentID = strConnectionDefinitionComponentID & dr("ConnectionDefinitionComponentID")
                        End If
                    Next

                    If dtConnectionDefinitionComponent IsNot Nothing AndAlso dtConnectionDefinitionComponent.Rows.Count > 0 AndAlso strConnectionDefinitionComponentID.Trim.Length > 0 Then
                        Dim iRowCount2 As Integer = 0
                        Dim strConnectionDefinitionID As String = ""

                        ' This is the same ProductTypeID 1 step as in the type-0 branch, giving
                        ' the connection definitions linked to the device's product class.
                        For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentID & ")")
                            iRowCount2 += 1
                            If iRowCount2 <> dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentID & ")").Length Then
                                strConnectionDefinitionID = strConnectionDefinitionID & dr("ConnectionDefinitionID") & ","
                            Else
                                strConnectionDefinitionID = strConnectionDefinitionID & dr("ConnectionDefinitionID")
                            End If
                        Next

                        Dim iRowCount5 As Integer = 0
                        Dim strConnectionDefinitionIDPrepay As String = ""

                        If strConnectionDefinitionID.Trim.Length > 0 Then

                            ' The Boolean is concatenated as text, giving an expression such as
                            ' "bPrepay = True and ConnectionDefinitionID in(5,8)". DataTable
                            ' expressions accept True and False as literals. Only definitions
                            ' whose bPrepay matches the chosen connection type go forward.
                            For Each dr In dtConnectionDefinition.Select("bPrepay = " & bPrepay & " and ConnectionDefinitionID in(" & strConnectionDefinitionID & ")")
                                iRowCount5 += 1
                                If iRowCount5 <> dtConnectionDefinition.Select("bPrepay = " & bPrepay & " and ConnectionDefinitionID in(" & strConnectionDefinitionID & ")").Length Then
                                    strConnectionDefinitionIDPrepay = strConnectionDefinitionIDPrepay & dr("ConnectionDefinitionID") & ","
                                Else
                                    strConnectionDefinitionIDPrepay = strConnectionDefinitionIDPrepay & dr("ConnectionDefinitionID")
                                End If
                            Next
                        End If

                        Dim iRowCount3 As Integer = 0
                        Dim strConnectionDefinitionComponentIDtariff As String = ""

                        ' The prepay-filtered list replaces the full definition list here. If no
                        ' definition has the wanted bPrepay value, the chain stops and no tariffs
                        ' are merged.
                        If strConnectionDefinitionIDPrepay.Trim.Length > 0 Then
                            For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & strConnectionDefinitionIDPrepay & ")")
                                iRowCount3 += 1
                                If iRowCount3 <> dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & strConnectionDefinitionIDPrepay & ")").Length Then
                                    strConnectionDefinitionComponentIDtariff = strConnectionDefinitionComponentIDtariff & dr("ConnectionDefinitionComponentID") & ","
                                Else
                                    strConnectionDefinitionComponentIDtariff = strConnectionDefinitionComponentIDtariff & dr("ConnectionDefinitionComponentID")
                                End If
                            Next

                        End If

                        Dim iRowCount4 As Integer = 0
                        Dim strProductClassID As String = ""

                        If strConnectionDefinitionComponentIDtariff.Trim.Length > 0 Then
                            For Each dr In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentIDtariff & ")")
                                iRowCount4 += 1
                                If iRowCount4 <> dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentIDtariff & ")").Length Then
                                    strProductClassID = strProductClassID & dr("ProductClassID") & ","
                                Else
                                    strProductClassID = strProductClassID & dr("ProductClassID")
                                End If
                            Next


                        End If

                        Dim iRowCount6 As Integer = 0
                        Dim strConnectionTypeID As String = ""

                        If strProductClassID.Trim.Length > 0 Then

                            ' Keeps only product classes whose ConnectionTypeID equals 1. The
                            ' resulting list holds ProductClassID values despite the variable's
                            ' name.
                            For Each dr In dtProductClass.Select("ConnectionTypeID = " & ConnectionType & " and ProductClassID in(" & strProductClassID & ")")
                                iRowCount6 += 1
                                If iRowCount6 <> dtProductClass.Select("ConnectionTypeID = " & ConnectionType & " and ProductClassID in(" & strProductClassID & ")").Length Then
                                    strConnectionTypeID = strConnectionTypeID & dr("ProductClassID") & ","
                                Else
                                    strConnectionTypeID = strConnectionTypeID & dr("ProductClassID")
                                End If
                            Next
                        End If

                        ' Tariffs survive only if their class passed every earlier step and the
                        ' ConnectionTypeID step.
                        If strConnectionTypeID.Length > 0 Then
                            Dim drarrTariff As DataRow() = dtTariffs.Select("ProductTypeID in(2,3) and ProductClassID in(" & strConnectionTypeID & ")")

                            dsTariffs.Merge(drarrTariff)
                        End If
                    End If

                End If
            Else
                ' This branch is reached for UPGRADE (2) and MIGRATE (3). It follows the same
                ' chain as the type-1 branch without the prepay step, because bPrepay is False for
                ' both.
                If dtConnectionDefinitionComponentProductClass IsNot Nothing AndAlso dtConnectionDefinitionComponentProductClass.Rows.Count > 0 Then
                    Dim iRowCount As Integer = 0
                    Dim strConnectionDefinitionComponentID As String = ""

                    For Each dr In dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID)
                        iRowCount += 1
                        If iRowCount <> dtConnectionDefinitionComponentProductClass.Select("ProductClassID=" & ProductClassID).Length Then
                            strConnectionDefinitionComponentID = strConnectionDefinitionComponentID & dr("ConnectionDefinitionComponentID") & ","
                        Else
                            strConnectionDefinitionComponentID = strConnectionDefinitionComponentID & dr("ConnectionDefinitionComponentID")
                        End If
                    Next

                    If dtConnectionDefinitionComponent IsNot Nothing AndAlso dtConnectionDefinitionComponent.Rows.Count > 0 AndAlso strConnectionDefinitionComponentID.Trim.Length > 0 Then
                        Dim iRowCount2 As Integer = 0
                        Dim strConnectionDefinitionID As String = ""

                        For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentID & ")")
                            iRowCount2 += 1
                            If iRowCount2 <> dtConnectionDefinitionComponent.Select("ProductTypeID in(1) and ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentID & ")").Length Then
                                strConnectionDefinitionID = strConnectionDefinitionID & dr("ConnectionDefinitionID") & ","
                            Else
                                strConnectionDefinitionID = strConnectionDefinitionID & dr("ConnectionDefinitionID")
                            End If
                        Next

                        Dim iRowCount3 As Integer = 0
                        Dim strConnectionDefinitionComponentIDtariff As String = ""

                        If strConnectionDefinitionID.Trim.Length > 0 Then
                            For Each dr In dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & strConnectionDefinitionID & ")")
                                iRowCount3 += 1
                                If iRowCount3 <> dtConnectionDefinitionComponent.Select("ProductTypeID in(2,3) and ConnectionDefinitionID in(" & strConnectionDefinitionID & ")").Length Then
                                    strConnectionDefinitionComponentIDtariff = strConnectionDefinitionComponentIDtariff & dr("ConnectionDefinitionComponentID") & ","
                                Else
                                    strConnectionDefinitionComponentIDtariff = strConnectionDefinitionComponentIDtariff & dr("ConnectionDefinitionComponentID")
                                End If
                            Next

                        End If

                        Dim iRowCount4 As Integer = 0
                        Dim strProductClassID As String = ""

                        If strConnectionDefinitionComponentIDtariff.Trim.Length > 0 Then
                            For Each dr In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentIDtariff & ")")
                                iRowCount4 += 1
                                If iRowCount4 <> dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionComponentID in(" & strConnectionDefinitionComponentIDtariff & ")").Length Then
                                    strProductClassID = strProductClassID & dr("ProductClassID") & ","
                                Else
                                    strProductClassID = strProductClassID & dr("ProductClassID")
                                End If
                            Next


                        End If

                        Dim iRowCount6 As Integer = 0
                        Dim strConnectionTypeID As String = ""

                        If strProductClassID.Trim.Length > 0 Then

                            ' The ConnectionTypeID is 2 or 3 here, so an upgrade keeps only tariff
                            ' classes marked for connection type 2.
                            For Each dr In dtProductClass.Select("ConnectionTypeID = " & ConnectionType & " and ProductClassID in(" & strProductClassID & ")")
                                iRowCount6 += 1
                                If iRowCount6 <> dtProductClass.Select("ConnectionTypeID = " & ConnectionType & " and ProductClassID in(" & strProductClassID & ")").Length Then
                                    strConnectionTypeID = strConnectionTypeID & dr("ProductClassID") & ","
                                Else
                                    strConnectionTypeID = strConnectionTypeID & dr("ProductClassID")
                                End If
                            Next
                        End If

                        If strConnectionTypeID.Length > 0 Then
                            Dim drarrTariff As DataRow() = dtTariffs.Select("ProductTypeID in(2,3) and ProductClassID in(" & strConnectionTypeID & ")")

                            dsTariffs.Merge(drarrTariff)
                        End If

                    End If
                End If
            End If

            ' Binding happens only when the merge produced a table with at least one row.
            ' Otherwise the combo is emptied below.
            If dsTariffs IsNot Nothing AndAlso dsTariffs.Tables.Count > 0 AndAlso dsTariffs.Tables(0).Rows.Count > 0 Then

                ' Whether or not the tariff held in the combo's Tag is among the filtered rows,
                ' every sub-branch adds the same blank row and resets SelectedValue to -1. The Tag
                ' itself is left as it was.
                If cmbTariffSearch.Tag IsNot Nothing Then
                    If dsTariffs.Tables(0).Select("ProductID=" & CType(cmbTariffSearch.Tag, Product).pProductID).Length = 0 Then
                        If dsTariffs.Tables(0).Select("ProductID=-1").Length = 0 Then
                            ' A row with empty Name and ProductID -1 acts as the "nothing chosen"
                            ' entry. It is added only once, since the check above looks for an
                            ' existing -1 row.
                            Dim drNewMSISDN As DataRow = dsTariffs.Tables(0).NewRow()
                            drNewMSISDN("Name") = ""
                            drNewMSISDN("ProductID") = -1
                            dsTariffs.Tables(0).Rows.Add(drNewMSISDN)
                        End If

                        Me.cmbTariffSearch.DataSource = dsTariffs.Tables(0).DefaultView
                        Me.cmbTariffSearch.DisplayMember = "Name"
                        Me.cmbTariffSearch.ValueMember = "ProductID"
                        ' Setting -1 after the DataSource selects the blank row, so the combo
                        ' opens with no tariff chosen.
                        Me.cmbTariffSearch.SelectedValue = -1
                    Else
                        If dsTariffs.Tables(0).Select("ProductID=-1").Length = 0 Then
                            Dim drNewMSISDN As DataRow = dsTariffs.Tables(0).NewRow()
                            drNewMSISDN("Name") = ""
                            drNewMSISDN("ProductID") = -1
                            dsTariffs.Tables(0).Rows.Add(drNewMSISDN)
                        End If

                        Me.cmbTariffSearch.DataSource = dsTariffs.Tables(0).DefaultView
                        Me.cmbTariffSearch.DisplayMember = "Name"
                        Me.cmbTariffSearch.ValueMember = "ProductID"
                        Me.cmbTariffSearch.SelectedValue = -1
                    End If

                Else
                    If dsTariffs.Tables(0).Select("ProductID=-1").Length = 0 Then
                        Dim drNewMSISDN As DataRow = dsTariffs.Tables(0).NewRow()
                        drNewMSISDN("Name") = ""
                        drNewMSISDN("ProductID") = -1
                        dsTariffs.Tables(0).Rows.Add(drNewMSISDN)
                    End If

                    Me.cmbTariffSearch.DataSource = dsTariffs.Tables(0).DefaultView
                    Me.cmbTariffSearch.DisplayMember = "Name"
                    Me.cmbTariffSearch.ValueMember = "ProductID"
                    Me.cmbTariffSearch.SelectedValue = -1
                End If
            Else
                ' When no tariff survives the chain, the combo is unbound, so no blank row is
                ' shown. Display and value members are still set so a later binding uses the same
                ' columns.
                cmbTariffSearch.DataSource = Nothing
                Me.cmbTariffSearch.DisplayMember = "Name"
                Me.cmbTariffSearch.ValueMember = "ProductID"
                Me.cmbTariffSearch.SelectedValue = -1
            End If

        Else
            'Image: New or MNP or Upgrade

            Dim dsTariffs1 As DataSet
            Dim drarrTariffs As DataRow()

            ' This path filters the tariff rows by their own columns rather than by connection
            ' definitions. dtTariffs must not be Nothing here, because Select is called on it
            ' directly.
            dsTariffs1 = New DataSet

            ' NEW_, UPGRADE and MIGRATE require bprepay = 0 with ConnectionTypeID 1, 2 or 3.
            ' PREPAY uses ConnectionTypeID 1 with bprepay = 1, and ALL keeps every row with
            ' ProductTypeID 2 or 3.
            If tConnectionType = mCommon.ConnectionTypes.ALL Then
                drarrTariffs = dtTariffs.Select("ProductTypeID in(2,3)")
            ElseIf tConnectionType = mCommon.ConnectionTypes.NEW_ Then
                drarrTariffs = dtTariffs.Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 0")
            ElseIf tConnectionType = mCommon.ConnectionTypes.UPGRADE Then
                drarrTariffs = dtTariffs.Select("ProductTypeID in(2,3) And ConnectionTypeID = 2 And bprepay = 0")
            ElseIf tConnectionType = mCommon.ConnectionTypes.MIGRATE Then
                drarrTariffs = dtTariffs.Select("ProductTypeID in(2,3) And ConnectionTypeID = 3 And bprepay = 0")
            ElseIf tConnectionType = mCommon.ConnectionTypes.PREPAY Then
                drarrTariffs = dtTariffs.Select("ProductTypeID in(2,3) And ConnectionTypeID = 1 And bprepay = 1")
            Else
                ' A connection type none of the branches match gets the same unfiltered
                ' ProductTypeID 2 or 3 list as ALL.
                drarrTariffs = dtTariffs.Select("ProductTypeID in(2,3)")
            End If

            dsTariffs1.Merge(drarrTariffs)
            ' If the merge produced no table, an empty copy of dtTariffs' schema is added. This
            ' ensures Tables(0) exists and can hold the blank row, so the combo is always bound on
            ' this path.
            If dsTariffs1.Tables.Count = 0 Then
                dsTariffs1.Tables.Add(dtTariffs.Clone())
            End If

            ' As in the device path, the -1 row is added only if absent, so the combo always
            ' offers a blank choice first.
            If dsTariffs1.Tables(0).Select("ProductID=-1").Length = 0 Then
                Dim drNewMSISDN As DataRow = dsTariffs1.Tables(0).NewRow()
                drNewMSISDN("Name") = ""
                drNewMSISDN("ProductID") = -1
                dsTariffs1.Tables(0).Rows.Add(drNewMSISDN)
            End If

            Me.cmbTariffSearch.DataSource = dsTariffs1.Tables(0).DefaultView
            Me.cmbTariffSearch.DisplayMember = "Name"
            Me.cmbTariffSearch.ValueMember = "ProductID"
            Me.cmbTariffSearch.SelectedValue = -1

        End If

    End Sub

    ''' <summary>
    ''' Returns either a filtered copy of the tariffs or dtTariffs itself. The filtered table
    ''' belongs to a new DataSet built by Merge, not to dtTariffs.
    ''' </summary>
    Private Function RemoveTariffRestriction(ByVal dtTariffs As DataTable) As DataTable
        Dim dTariffFil As DataSet
        ' The restriction rules come from the session cache table linking product categories to
        ' product classes. If the table is absent or empty, no restriction is applied.
        Dim dttariffProductCat As DataTable = cSession.dsCache.Tables("tblProductClassProductCategoryProductSearch")
        dTariffFil = New DataSet

        ' Ticking chkOverrideHTRestrictions skips the restriction entirely, and so does having no
        ' selected device.
        If Not chkOverrideHTRestrictions.Checked AndAlso dttariffProductCat IsNot Nothing AndAlso dttariffProductCat.Rows.Count > 0 AndAlso txtSelectedDevice.Tag IsNot Nothing Then

            Dim i As Integer
            Dim ProductCategoryID As Integer
            Dim strProductClassId As String
            Dim drProductCat As DataRow

            If dtProduct IsNot Nothing AndAlso dtProduct.Rows.Count > 0 Then
                ' The device's ProductID must be in dtProduct, or indexing the first Select result
                ' with (0) fails.
                ProductCategoryID = dtProduct.Select("ProductID = " & CType(txtSelectedDevice.Tag, Product).pProductID)(0)("ProductCategoryID")
                strProductClassId = ""
                i = 0
                ' The comma list is built the same way as in FilterTariffsByConnectionDefintions.
                ' Category 12 linked to classes 3 and 5 gives "3,5".
                For Each drProductCat In dttariffProductCat.Select("ProductCategoryID=" & ProductCategoryID)
                    i += 1
                    If i <> dttariffProductCat.Select("ProductCategoryID=" & ProductCategoryID).Length Then
                        strProductClassId = strProductClassId & drProductCat("ProductClassID") & ","
                    Else
                        strProductClassId = strProductClassId & drProductCat("ProductClassID")
                    End If
                Next

                If strProductClassId.Length > 0 Then
                    ' NOT IN removes the restricted classes. With "3,5" and tariffs of classes 3,
                    ' 5 and 6, only the class 6 rows are kept.
                    Dim dtT As DataRow() = dtTariffs.Select("ProductClassID not in(" & strProductClassId & ")")
                    dTariffFil.Merge(dtT)
                End If
            End If
        End If

        ' An empty result is never returned. If every tariff is restricted, or no filter ran, the
        ' original dtTariffs comes back unchanged.
        If dTariffFil.Tables.Count > 0 AndAlso dTariffFil.Tables(0).Rows.Count > 0 Then
            Return dTariffFil.Tables(0)
        Else
            Return dtTariffs
        End If

    End Function
#Region "Array Functions"

    ''' <summary>
    ''' Gives the count of a reference list, treating Nothing as an empty list, so Nothing returns
    ''' 0.
    ''' </summary>
    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of Calritro.View.Common.wsReference.ReferenceData)) As Integer
        Try
            Return If(value Is Nothing, 0, value.Count)
        Catch ex As Exception
            ' After the message box the function ends without a Return, so Visual Basic returns
            ' Integer's default of 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function
#End Region
End Class
