' Finds the details of the chosen tariff and loads that tariff's available services from a network
' integration web service into the services grid. The web service client and its two
' authentication objects are built from dealer settings on first use and then kept in form fields
' for later calls. Service options fetched for a tariff code are cached in
' listDictionaryServiceOption, so picking that tariff again fills the grid from the cache instead
' of calling the service. A progress window runs on a separate thread, which is stopped through
' the shared gbAbortPregressThread flag. Option Compare Text makes the tariff-code comparison
' case-insensitive.
Option Compare Text

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    Private Sub SetTariffComboEE()

        Dim sel() As DataRow
        Dim dt As DataTable
        Dim prolist As String
        Dim bSimOnly As Boolean
        Dim pm As Decimal

        ' Runs only when the product combo is shown, has a selection and is bound; the DirectCast
        ' to DataView throws if the combo is bound to any other type.
        If Me.cboProductInformation.Visible = True AndAlso Me.cboProductInformation.SelectedValue IsNot Nothing AndAlso Me.cboProductInformation.DataSource IsNot Nothing Then

            prolist = Me.cboProductInformation.SelectedValue

            dt = DirectCast(Me.cboProductInformation.DataSource, DataView).ToTable

            ' The selected value goes into the filter without quotes, so it is compared as a
            ' number; for product 17 the filter reads "ProductID =17".
            sel = dt.Select("ProductID =" & prolist)

            If sel IsNot Nothing AndAlso sel.Length > 0 Then

                bSimOnly = IIf(IsDBNull(sel(0)("bSimOnly")) = True, False, sel(0)("bSimOnly"))

                pm = IIf(IsDBNull(sel(0)("MaxMrc")) = True, 0D, sel(0)("MaxMrc"))

            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns True when the grid holds services for the current tariff, whether already shown,
    ''' cached or just fetched. It returns False on a service error, when ContractInfo is Nothing,
    ''' when the upgrade check below skips the call, or after a caught exception, because the
    ''' function then ends without Return.
    ''' </summary>
    Private Function GetServices(ByVal bShowProgress As Boolean) As Boolean

        Try

            If bShowProgress Then
                bGetServicesMethodCalled = True
            End If

            ' Only the first process row is read; its address becomes the service URL and its
            ' login feeds serAuth below.
            If service Is Nothing Then
                Dim ds As DataSet = Calritro.View.Common.Common.oWS.EBusinessProcessList(EE_EBUSINESS_PROCESS_ID, Calritro.View.Common.cSession.DealerCode)
                strWsTPointNetwrokServiceURL = ds.Tables("tblEBusinessProcess").Rows(0)("AddressToSend").ToString
                strWsTPointNetwrokServiceUserName = ds.Tables("tblEBusinessProcess").Rows(0)("LoginID").ToString
                strWsTPointNetwrokServicePassword = ds.Tables("tblEBusinessProcess").Rows(0)("Password").ToString

                service = New Calritro.View.Common.wsNetworkIntegration.NetworkService
                ' The timeout is in milliseconds, so 600000 allows ten minutes per call.
                service.Timeout = 600000
                service.Url = strWsTPointNetwrokServiceURL
            End If

            If netAuth Is Nothing Then

                Dim ds As System.Data.DataSet = Calritro.View.Common.Common.oWS.GetNetworkIntegratePassword(EE_NETWORK_ID, Calritro.View.Common.cSession.DealerCode)
                netAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication
                netAuth.UserName = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName")) = True, "", ds.Tables("tblNetworkIntegDetail").Rows(0)("UserName"))
                netAuth.Password = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("Password")) = True, "", ds.Tables("tblNetworkIntegDetail").Rows(0)("Password"))
                netAuth.DealerCode = IIf(IsDBNull(ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID")) = True, "", ds.Tables("tblNetworkIntegDetail").Rows(0)("DealerID"))

            End If

            ' This is built after the service block so that it can reuse the login read there.
            If serAuth Is Nothing Then
                serAuth = New Calritro.View.Common.wsNetworkIntegration.Authentication()
                serAuth.DealerCode = Calritro.View.Common.cSession.DealerCode
                serAuth.UserName = strWsTPointNetwrokServiceUserName
                serAuth.Password = strWsTPointNetwrokServicePassword
            End If

            Dim pricePlan As New Calritro.View.Common.wsNetworkIntegration.PricePlan
            Dim dt As DataTable = DirectCast(Me.cmbTariffSearch.DataSource, DataView).ToTable


            ' Uses the selected tariff's row when its ISDeal is null or False.
            Dim strTariffCode As String = (From r As DataRow In dt.AsEnumerable() Where r.Field(Of Integer)("ProductID") = CInt(cmbTariffSearch.SelectedValue) AndAlso (r.Field(Of Boolean?)("ISDeal") Is Nothing OrElse r.Field(Of Boolean?)("ISDeal") = False) Select r.Field(Of String)("CustomerCode")).FirstOrDefault

            ' FirstOrDefault leaves the code Nothing when no non-deal row matches the selected
            ' product.
            pricePlan.Code = strTariffCode

            ' The reload is skipped when the code is unchanged and the grid already has rows.
            ' Otherwise the grid is cleared, so services from the old tariff are never shown.
            If strTariffCode = strSelectedTariffCode AndAlso dgvServices.DataSource IsNot Nothing AndAlso DirectCast(dgvServices.DataSource, DataTable).Rows.Count > 0 Then
                Return True
            Else
                dgvServices.DataSource = Nothing
            End If

            ' The first load of an edited connection keeps the existing option ticks. Every other
            ' load clears them, because they belong to the previous tariff.
            If (bIsEditConnection = True AndAlso bLoadServicesFirstTimeInEdit = True) Then

            Else
                For Each Item As Integer In chkTariffOptions.CheckedIndices
                    chkTariffOptions.SetItemChecked(Item, False)
                Next
            End If

            ' The code is saved before the fetch, so a later call with the same code and a filled
            ' grid returns early.
            strSelectedTariffCode = strTariffCode
            Dim objBusObjOutOfServiceOption As New Calritro.View.Common.wsNetworkIntegration.BusinessObjectOutOfServiceOption

            If ContractInfo IsNot Nothing Then
                If listDictionaryServiceOption Is Nothing OrElse (Not listDictionaryServiceOption.ContainsKey(pricePlan.Code)) Then
                    ' The flag is reset before the progress thread starts, and the window stays up
                    ' until the flag is set True again.
                    gbAbortPregressThread = False
                    gsProgressMessage = "Getting available services..."
                    gbShowTPointLog = False

                    If (bShowProgress) Then
                        Dim oProgress As New System.Threading.Thread(AddressOf ShowProgressWindow)
                        oProgress.Start()
                    End If

                    EECreditCheck(True)

                    Dim intUpgradeType As Integer = cmbUpgradeType.SelectedValue

                    ' The service is skipped only for an upgrade whose upgrade type equals
                    ' EE_NETWORK_ID; that case falls through to the final False.
                    If (tConnectionType = ConnectionTypes.UPGRADE AndAlso intUpgradeType <> EE_NETWORK_ID) Or (tConnectionType <> ConnectionTypes.UPGRADE) Then


                        objBusObjOutOfServiceOption = service.GetAvailableServices(EE_NETWORK_ID, pricePlan, ContractInfo, serAuth, netAuth)


                        Me.objBusObjOutOfServiceOption = objBusObjOutOfServiceOption

                        gbAbortPregressThread = True

                        If objBusObjOutOfServiceOption.IsError Then
                            MessageBox.Show(objBusObjOutOfServiceOption.Status, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                            Return False
                        End If

                        If objBusObjOutOfServiceOption IsNot Nothing Then
                            If objBusObjOutOfServiceOption.IsError = False Then
                                For Each serviceOption As Calritro.View.Common.wsNetworkIntegration.ServiceOption In objBusObjOutOfServiceOption.BusinessObjectList
                                    ' Each option is added under its tariff code, and the list is
                                    ' created with the first one. For example, three options for
                                    ' code X end up as one list of three.
                                    If listDictionaryServiceOption.ContainsKey(pricePlan.Code) = False Then
                                        listDictionaryServiceOption.Add(pricePlan.Code, New List(Of Calritro.View.Common.wsNetworkIntegration.ServiceOption))
                                    End If
                                    listDictionaryServiceOption(pricePlan.Code).Add(serviceOption)
                                Next

                                listDictionaryServiceOption.TryGetValue(pricePlan.Code, listServiceOption)
                                SetServiceGridViewData(listServiceOption)
                                lstServiceOptionCode = New List(Of String)
                                Return True
                            End If
                        End If

                    End If

                Else
                    ' On a cache hit, the grid is bound from the stored options without calling
                    ' the service.
                    listDictionaryServiceOption.TryGetValue(pricePlan.Code, listServiceOption)
                    SetServiceGridViewData(listServiceOption)

                    ' On the first load of an edited connection, the grid is rebound to
                    ' dtServiceEdit and the MRC is recalculated. The flag is cleared so that later
                    ' calls take the normal path.
                    If (bIsEditConnection = True) AndAlso (bLoadServicesFirstTimeInEdit = True) Then
                        bLoadServicesFirstTimeInEdit = False
                        dtService = dtServiceEdit
                        dgvServices.DataSource = dtService
                        CalCulateMRC()
                    End If
                    Return True
                End If
            End If

            gbAbortPregressThread = True

            Return False

        Catch ex As Exception
            ' Any progress thread is stopped before the error message is shown, so the window does
            ' not stay on screen.
            gbAbortPregressThread = True
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function
End Class
