' Loads and resets a form that shows one connection's components and lets them be added or
' removed. IniSettings runs first: it binds the form's product and connection-definition tables
' from the session cache, resets every id to -1 and, when cSession.isTabbedMain is non-zero, opens
' the current connection. LoadConnectionData reads the first row of dtConnection, looks up
' customer and dealer names through the web service, and ticks each active component in the
' tariff-option and service lists. ListServiceItem fills those lists from the products a
' connection definition allows. ClearControls empties the tables, controls and ids again, and each
' method shows any exception in a message box instead of passing it on.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Partial Public Class frmAddRemoveConnectionComponent
    Inherits frmBase

#Region "Functions"


    ''' <summary>
    ''' Needs dtConnection to hold at least one row and dtConnectionComponent to be loaded. It uses
    ''' iConnectionID as already set, because this method never assigns it.
    ''' </summary>
    Private Sub LoadConnectionData()
        Try
            ' A DBNull id becomes 0, so the name lookups below are skipped for that party.
            iCustomerID = IIf(IsDBNull(dtConnection.Rows(0).Item("CustomerID")), 0, dtConnection.Rows(0).Item("CustomerID"))
            miDealerID = IIf(IsDBNull(dtConnection.Rows(0).Item("DealerID")), 0, dtConnection.Rows(0).Item("DealerID"))

            'get customer name
            If (iCustomerID > 0) Then
                ' The credentials are placed on the shared web service object before each call, so
                ' each lookup runs as the session user.
                Dim oAuth As New cCalritroAuthentication
                oAuth.UserName = cSession.UserName
                oAuth.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = oAuth

                Dim dsCustomer As DataSet = Common.oWS.CustomerList(iCustomerID, cSession.DealerCode)

                ' The table is checked for Nothing and for rows, so a customer id with no match
                ' leaves lnkCustomer unchanged.
                If Not dsCustomer.Tables(0) Is Nothing Then
                    If dsCustomer.Tables(0).Rows.Count > 0 Then
                        Dim drw As DataRow = dsCustomer.Tables(0).Rows(0)
                        ' Rows with CustomerTypeID 2 show the organisation name. Every other type
                        ' shows first and last name joined by a space.
                        If drw.Item("CustomerTypeID") = 2 Then
                            lnkCustomer.Text = drw("OrganisationName") & ""
                        Else
                            lnkCustomer.Text = drw("FirstName") & " " & drw("LastName")
                        End If
                    End If
                End If
            End If

            'get Dealer name
            If (miDealerID > 0) Then
                Dim oSelectAuthentication As New cCalritroAuthentication
                oSelectAuthentication.UserName = cSession.UserName
                oSelectAuthentication.Password = cSession.Password
                Common.oWS.cCalritroAuthenticationValue = oSelectAuthentication

                ' The dealer is looked up through the same CustomerList call as the customer,
                ' keyed by miDealerID. The dealer label and link stay hidden unless a row comes
                ' back.
                Dim dsDealer As DataSet = Common.oWS.CustomerList(miDealerID, cSession.DealerCode)

                If Not dsDealer.Tables(0) Is Nothing Then
                    If dsDealer.Tables(0).Rows.Count > 0 Then
                        Dim drw As DataRow = dsDealer.Tables(0).Rows(0)
                        lnkDealer.Text = drw("OrganisationName") & ""
                        lblDealer.Visible = True
                        lnkDealer.Visible = True
                    End If
                End If
            End If



            Dim drwConnection As DataRow = dtConnection.Rows(0)

            iConnectionDefinitionID = drwConnection.Item("ConnectionDefinitionID")

            ' If the connection definition cannot be applied, the whole form is reset and nothing
            ' below runs. That also means dtConnection is set to Nothing.
            If Not SetConnectionDefinitionDetail(iConnectionDefinitionID) Then
                ClearControls()
                Exit Sub

            End If

            txtPhoneNumber.Text = drwConnection.Item("PhoneNumber") & ""

            If IsDBNull(drwConnection.Item("ActivatedDate")) Then
                txtConnectionDate.Text = ""
            Else
                ' Shows the day, the abbreviated month name and the four-digit year, separated by
                ' slashes.
                txtConnectionDate.Text = Format(drwConnection.Item("ActivatedDate"), "dd/MMM/yyyy")
            End If
            ' The phone number becomes editable only once a connection has loaded. ClearControls
            ' makes it read-only again.
            txtPhoneNumber.ReadOnly = False
            txtPhoneNumber.BackColor = SystemColors.Window

            BindAdditionalCommisionProduct()

            CreateGridColumnStyle()

            ' The mandatory marker shows only when the connection has a dealer.
            If miDealerID > 0 Then
                lblMandatoryStar.Visible = True
            Else
                lblMandatoryStar.Visible = False
            End If

            Dim DrwComponents As DataRow
            Dim drwComps() As DataRow

            ' Takes only active components, where a null bActive counts as inactive. They are
            ' sorted by ConnectionComponentID, so later rows of the same type overwrite the text
            ' boxes set by earlier ones.
            drwComps = dtConnectionComponent.Select("isnull(bActive,0) =1 and ConnectionID=" & iConnectionID, "ConnectionComponentID")

            For Each DrwComponents In drwComps
                Dim drwProduct() As DataRow

                Dim bItemExistsOnContract As Boolean
                ' Tariff options and services start as not found and become found only when their
                ' product is already in the matching check list. Every other product type counts
                ' as found, so it never reaches the add-missing-item block.
                If (DrwComponents.Item("ProductTypeID") = ProductType.Tariffoptions) Or (DrwComponents.Item("ProductTypeID") = ProductType.Supplementary) Then
                    bItemExistsOnContract = False
                Else
                    bItemExistsOnContract = True
                End If

                Select Case DrwComponents.Item("ProductTypeID")
                    Case ProductType.Handset 'txthandsetname
                        txtHandsetName.Text = DrwComponents.Item("ComponentName") & "  (" & DrwComponents.Item("TrackableInfo") & ")"
                    Case ProductType.PremiumRental, ProductType.Connection
                        txtTariff.Text = DrwComponents.Item("ComponentName")
                    Case ProductType.Tariffoptions
                        Dim iInd As Integer = 0
                        ' A For Each does not give a position, so iInd counts items to get the
                        ' index that SetItemChecked needs.
                        For Each li As cListItems In chkTariffOptions.Items
                            If li.ID = DrwComponents.Item("ProductID") Then
                                chkTariffOptions.SetItemChecked(iInd, True)
                                bItemExistsOnContract = True
                                Exit For
                            End If
                            iInd = iInd + 1
                        Next
                    Case ProductType.Simcard 'txtSimCard
                        txtSimCard.Text = DrwComponents.Item("ComponentName") & "  (" & DrwComponents.Item("TrackableInfo") & ")"
                    Case ProductType.Supplementary
                        Dim iInd As Integer = 0
                        For Each li As cListItems In chkServices.Items
                            If li.ID = DrwComponents.Item("ProductID") Then
                                chkServices.SetItemChecked(iInd, True)
                                bItemExistsOnContract = True
                                Exit For
                            End If
                            iInd = iInd + 1
                        Next

                    Case ProductType.AdditionalCommission

                        ' The commission product is shown but locked, so it cannot be changed on
                        ' an existing connection.
                        cmdAddtionalCommission.SelectedValue = DrwComponents.Item("ProductID")
                        cmdAddtionalCommission.Enabled = False

                        txtCommissionreference.Text = "" & DrwComponents.Item("CommissionReference")

                End Select

                ' A tariff option or service that is on the connection but not offered by the
                ' definition is added to its list and ticked. It is added only if dtProduct still
                ' has the product; otherwise it is silently left out.
                If Not bItemExistsOnContract Then
                    CheckInactiveProduct(DrwComponents.Item("ProductID"))
                    drwProduct = dtProduct.Select("ProductID = " & DrwComponents.Item("ProductID"))
                    If drwProduct.Length > 0 Then
                        Dim decSalePrice As Decimal
                        Dim tLi As cListItems
                        Dim drwBuyPrice() As DataRow
                        drwBuyPrice = dtProduct.Select("ProductID=" & drwProduct(0).Item("ProductID"))
                        decSalePrice = drwBuyPrice(0).Item("RetailPrice")

                        Dim sText As String
                        ' For example, a product named "Data Pack" with a RetailPrice of 12.345
                        ' and a symbol of "$" gives "Data Pack $12.34". Decimal.Round rounds a
                        ' midpoint to the even digit.
                        sText = drwProduct(0).Item("Name") & " " & cSession.CurrencySymbol & Decimal.Round(decSalePrice, 2)
                        tLi = New cListItems(sText, drwProduct(0).Item("ProductID"))

                        If DrwComponents.Item("ProductTypeID") = ProductType.Tariffoptions Then
                            chkTariffOptions.Items.Add(tLi)
                            chkTariffOptions.SetItemChecked(chkTariffOptions.Items.Count - 1, True)
                        ElseIf DrwComponents.Item("ProductTypeID") = ProductType.Supplementary Then
                            chkServices.Items.Add(tLi)
                            chkServices.SetItemChecked(chkServices.Items.Count - 1, True)

                        End If
                    End If
                End If
            Next
        Catch ex As Exception
            ' A failure part-way leaves the controls filled up to that point.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds both check lists from scratch, so any ticks from a previous connection are lost.
    ''' </summary>
    Private Sub ListServiceItem(ByVal ConnectionDefinitionID As Integer)
        Try
            Dim sCriteria As String = ""
            Dim decTotalTariff As Decimal
            Dim drwTariff() As DataRow
            Dim DrwProduct As DataRow


            Dim dRw As DataRow
            Dim dRws() As DataRow

            ' Each product class linked to the definition adds one "ProductClassID=n OR " term.
            dRws = dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & ConnectionDefinitionID)
            For Each dRw In dRws
                sCriteria = sCriteria & "ProductClassID=" & dRw.Item("ProductClassID") & " OR "
            Next

            If sCriteria.Length > 0 Then
                ' Cuts the trailing "OR " so the criteria can sit inside the brackets.
                ' "ProductClassID=3 OR ProductClassID=7 OR " becomes "ProductClassID=3 OR
                ' ProductClassID=7 ". With no product classes, the criteria match no product and
                ' both lists end up empty.
                sCriteria = sCriteria.Remove(sCriteria.Length - 3, 3)
            Else
                sCriteria = "1=0"
            End If

            ' Only products with a supplier are listed, restricted to the definition's classes and
            ' sorted by name.
            drwTariff = dtProduct.Select("bHasSupplier=1 and ProductTypeID=" & ProductType.Tariffoptions & " AND (" & sCriteria & ")", "Name")

            chkTariffOptions.Items.Clear()
            For Each DrwProduct In drwTariff
                Dim tLi As cListItems
                ' The price comes from the first dtProduct row with the same ProductID, and is
                ' shown rounded to two places.
                decTotalTariff = dtProduct.Select("ProductID=" & DrwProduct("ProductID"))(0).Item("RetailPrice")
                Dim iProductName As String = DrwProduct.Item("Name") & " " & cSession.CurrencySymbol & Decimal.Round(decTotalTariff, 2)
                tLi = New cListItems(iProductName, DrwProduct("ProductID"))
                chkTariffOptions.Items.Add(tLi)
            Next

            ' Services use the same filter and text format as tariff options, with only the
            ' product type changed.
            drwTariff = dtProduct.Select("bHasSupplier=1 and ProductTypeID=" & ProductType.Supplementary & " AND (" & sCriteria & ")", "Name")
            chkServices.Items.Clear()
            For Each DrwProduct In drwTariff
                Dim tLi As cListItems
                decTotalTariff = dtProduct.Select("ProductID=" & DrwProduct("ProductID"))(0).Item("RetailPrice")
                Dim iProductName As String = DrwProduct.Item("Name") & " " & cSession.CurrencySymbol & Decimal.Round(decTotalTariff, 2)
                tLi = New cListItems(iProductName, DrwProduct("ProductID"))
                chkServices.Items.Add(tLi)
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


    ''' <summary>
    ''' Must run before the other methods here, because it binds the data tables they select from
    ''' and puts the ids into their empty state of -1.
    ''' </summary>
    Private Sub IniSettings()

        Try


            Me.Text = GetResourceString("frmAddRemoveConnectionComponent_Text")

            dtProduct = cSession.dsCache.Tables("tblProduct")
            dtProductClass = cSession.dsCache.Tables("tblProductClass")
            dtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            dtConnectionDefinitionComponentProductClass = cSession.dsCache.Tables("tblConnectionDefinitionComponentProductClass")
            dtConnectionDefinitionComponent = cSession.dsCache.Tables("tblConnectionDefinitionComponent")

            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtProductPrice = cSession.dsCache.Tables("tblProductPrice")
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")

            ' Disposing the tab page takes it off the form, so the insurance tab is never shown
            ' here.
            tpInsuarance.Dispose()

            lnkCustomer.Text = ""
            lnkDealer.Text = ""
            dtpEffectiveDate.Value = Now().Date
            dtpEffectiveDate.Enabled = False
            btnSave.Enabled = False
            btnCancel.Enabled = False
            lblDealer.Visible = False
            lnkDealer.Visible = False
            chkRemainExistingCashback.Enabled = False
            iCustomerID = -1
            miDealerID = -1
            iConnectionDefinitionID = -1
            iConnectionID = -1
            iConnectionTypeID = -1

            ' The button for changing the connection date is shown only when the logged-in
            ' employee passes this rights check.
            If frmUserRightsValidate.VerifyUserRight(1057, 2, cSession.LogedInEmployeeID, False) Then
                btnChangeConnectionDate.Visible = True
            Else
                btnChangeConnectionDate.Visible = False
            End If
            If Not cSession.isTabbedMain = 0 Then
                ' When isTabbedMain is non-zero, the connection given by CurrentConnectionID is
                ' opened straight away.
                SetConnection(CurrentConnectionID, Nothing)
            End If

            ' AndAlso stops the Select from running when the settings table is missing. A missing
            ' table or row leaves mbUseActualCost False.
            If (Not cSession.SystemSettings.Tables("tblSystemSetting") Is Nothing) AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & enumSystemSettings.UseActualcost_5_26).Length > 0 Then
                ' Only a stored value of "2" turns mbUseActualCost on. Option Compare Text makes
                ' this comparison case-insensitive.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=" & enumSystemSettings.UseActualcost_5_26)(0).Item("Value") = "2" Then
                    mbUseActualCost = True
                Else
                    mbUseActualCost = False
                End If
            Else
                mbUseActualCost = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Puts the form back into the same empty state that IniSettings sets up. It also drops the
    ''' connection's tables, so LoadConnectionData cannot run again until they are reloaded.
    ''' </summary>
    Private Sub ClearControls()
        Try

            dtConnection = Nothing
            dtConnectionComponent = Nothing
            dtConnectionComponentCommission = Nothing
            dtConnectionComponentCashBack = Nothing
            dtInsurance = Nothing

            lnkCustomer.Text = ""
            lnkDealer.Text = ""
            txtNetwork.Text = ""
            txtServiceProvider.Text = ""
            txtTariff.Text = ""
            txtHandsetName.Text = ""
            txtSimCard.Text = ""
            txtPhoneNumber.Text = ""
            txtConnectionDate.Text = ""
            dtpEffectiveDate.Value = Now().Date
            dtpEffectiveDate.Enabled = False
            chkTariffOptions.Items.Clear()
            chkServices.Items.Clear()
            chkInsurance.Items.Clear()
            btnSave.Enabled = False
            btnCancel.Enabled = False
            ' Open stays available so that another connection can be chosen.
            btnOpen.Enabled = True
            lblDealer.Visible = False
            lnkDealer.Visible = False
            iCustomerID = -1
            miDealerID = -1
            iConnectionDefinitionID = -1
            iConnectionID = -1
            iConnectionTypeID = -1
            txtPhoneNumber.ReadOnly = True
            ' The read-only back colour comes from application settings, matching the locked
            ' state.
            txtPhoneNumber.BackColor = My.Settings.TextBoxBackColorReadOnly


            btnChangeTarrif.Enabled = True

            ' The selection is reset before the combo's data source is removed.
            cmdAddtionalCommission.SelectedValue = 0
            dtConnectionComponentCommission = Nothing
            dgvAddtionalcommission.DataSource = Nothing
            txtCommissionreference.Text = ""
            dtAdditionalCommissionProduct = Nothing
            cmdAddtionalCommission.DataSource = Nothing

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub


#End Region

End Class
