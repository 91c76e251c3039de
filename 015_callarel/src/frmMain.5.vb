' Fills a form's four key indicator panels (company, site, account management and employee) from
' web service results and from the session's employee and company data. One Function does all the
' work. It resets panel visibility and flags, reads the employee's level and notification flags,
' and asks ShowTargetConnections which of two display modes applies. It then fetches each shown
' level's tables into the single mdsKeyIndicatorData dataset and writes headings, target
' sentences, setup links and best-employee pictures from it. The state it shares with the rest of
' the form is mdsKeyIndicatorData, the blShow* and notification flags, bShowConnectionTargetes,
' bTargetSetupAllowed and blKeyIndicatorsLoaded, which turns True only after every shown level has
' loaded. Option Compare Text makes = and Like comparisons between strings in this file ignore
' case.
Option Compare Text
Imports BarTender
Imports System.Data.SqlClient
Imports System.Drawing.Drawing2D
Imports System.Security.Cryptography
Imports System.IO
Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports System.Web.Services.Protocols


Partial Public Class frmMain
    Inherits callarel.frmBase

#Region "frmMain Functions"

    ''' <summary>
    ''' Fills the key indicator panels for every level the logged-in employee may see, in one of two
    ''' modes: connections only, or gross profit with the connection figures added as a second line.
    ''' The return value follows only the employee lookup. It becomes True when GetEmployee
    ''' succeeds, and it is False whenever the employee level is hidden, even if every other panel
    ''' loaded. Any exception other than the handled SOAP faults ends the load and is discarded by
    ''' the outer Catch, so the caller sees the failure only through blKeyIndicatorsLoaded staying
    ''' False.
    ''' </summary>
    Private Function LoadKeyIndicatorData() As Boolean
        Dim bRet As Boolean
        bRet = False
        ' Everything below runs inside one Try whose Catch is empty. An exception at any step
        ' skips the remaining levels and leaves the shown panels with whatever text they had
        ' reached, while the return value stays as last set.
        Try
            'Key indicators
            blKeyIndicatorsLoaded = False
            ' mdsKeyIndicatorData stays Nothing until the employee flags have been read. A failure
            ' in between leaves no dataset, and blKeyIndicatorsLoaded False marks that state.
            mdsKeyIndicatorData = Nothing
            ' The level 1 to 3 headings are blanked before any level is decided, so a heading
            ' lookup that fails later does not leave a name from an earlier load in these labels.
            SetText(lblLevel1Heading, "")
            SetText(lblLevel2Heading, "")
            SetText(lblLevel3Heading, "") 'blank out employee name
            ' These panels start hidden and are shown again only after the employee flags are
            ' read. A failure while reading those flags therefore leaves them hidden.
            SetVisible(pnlKeyIndicatorsLevel1, False) 'hide all levels initially
            SetVisible(pnlKeyIndicatorsLevel2, False)
            SetVisible(pnlKeyIndicatorsLevel3, False)

            ' These buttons are hidden again after each shown level is filled, and no path in this
            ' method makes them visible.
            SetVisible(btnLevel1Day, False)
            SetVisible(btnLevel1Month, False)
            SetVisible(btnLevel2Day, False)
            SetVisible(btnLevel2Month, False)
            SetVisible(btnLevel3Day, False)
            SetVisible(btnLevel3Month, False)


            ' Resetting these before the read means that an empty tblEmployee table shows none of
            ' the levels instead of keeping the previous call's choice.
            blShowCompanyLevel = False
            blShowAccountManagementLevel = False
            blShowSiteLevel = False
            blShowEmployeeLevel = False
            blSupplierReturnsNotify = False
            blCreditNotesNotify = False
            blNoProofNotify = False

            CheckPolicyForShowGPValues()

            Dim dsEmployee As DataSet = cSession.EmployeeData
            ' Without a tblEmployee table this line throws, and the outer Catch returns False with
            ' mdsKeyIndicatorData still Nothing. With zero rows every level stays hidden and only
            ' the best employee data is fetched below.
            If dsEmployee.Tables("tblEmployee").Rows.Count > 0 Then
                ' IIf evaluates both arguments, so the item is read even when it is null. That
                ' read does not throw, and the Object result is converted to Boolean at run time.
                blShowCompanyLevel = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bCompanyManagement")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bCompanyManagement"))
                ' A False or null bSiteManagement hides the site level. bSaleStaff on the next
                ' line sets the employee level, but the account management rule below can still
                ' switch the employee level on when bSaleStaff is False.
                blShowSiteLevel = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bSiteManagement")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bSiteManagement"))
                blShowEmployeeLevel = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bSaleStaff")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bSaleStaff"))
                ' bAccountManagement is the only flag column checked for existence. The other
                ' columns are read directly, and a missing one throws and ends the load.
                If dsEmployee.Tables("tblEmployee").Columns.Contains("bAccountManagement") Then
                    blShowAccountManagementLevel = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bAccountManagement")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bAccountManagement"))
                    If blShowAccountManagementLevel Then
                        ' With an account management list of zero or one rows, the account
                        ' management panel is swapped for the employee panel. The employee panel
                        ' is then shown even if bSaleStaff is False. When mdsAccountManagement is
                        ' Nothing, the account management flag is kept as read.
                        If mdsAccountManagement IsNot Nothing AndAlso mdsAccountManagement.Tables(0).Rows.Count <= 1 Then
                            blShowAccountManagementLevel = False
                            blShowEmployeeLevel = True
                        End If
                    End If
                End If

                ' These notification flags are set here and are not read again in this method.
                ' Their null-as-False rule matters only to code that reads the fields afterwards.
                blSupplierReturnsNotify = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bSupplierReturnsNotification")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bSupplierReturnsNotification"))
                blCreditNotesNotify = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bPendingSupplierCreditNotes")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bPendingSupplierCreditNotes"))
                blStockAgeNotify = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bStockAgeNortification")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bStockAgeNortification"))
                blNoProofNotify = IIf(IsDBNull(dsEmployee.Tables("tblEmployee").Rows(0).Item("bNoProofNotification")), False, dsEmployee.Tables("tblEmployee").Rows(0).Item("bNoProofNotification"))
            End If
            ' A new dataset is made on each call, so the merged tables below hold only this call's
            ' results and never mix with an earlier load.
            mdsKeyIndicatorData = New DataSet

            ' Visibility is applied before any data is fetched, so a panel whose load fails stays
            ' visible with partial or blank content.
            SetVisible(pnlKeyIndicatorsLevel1, blShowCompanyLevel) 'show or hide company level
            SetVisible(pnlKeyIndicatorsLevel2, blShowSiteLevel) 'show or hide site level
            SetVisible(pnlKeyIndicatorsLevel3, blShowEmployeeLevel) 'show or hide employeelevel
            SetVisible(pnlKeyIndicatorsLevel4, blShowAccountManagementLevel) 'show or hide Account Management level

            ' Both values are reset before asking again, so if either call throws, the outer Catch
            ' leaves both False.
            bShowConnectionTargetes = False
            bTargetSetupAllowed = False
            ' ShowTargetConnections picks the mode for the whole load, and only one of the two
            ' branches below runs per call. Either Connection* tables or GP* tables decide whether
            ' each panel shows its figures, never a mix of both.
            bShowConnectionTargetes = ShowTargetConnections()
            ' TargetSetupAllowed is read once here and reused by every level's setup link below,
            ' so all shown levels agree on whether the link offers setup or points to the
            ' administrator.
            bTargetSetupAllowed = TargetSetupAllowed()

            ' Connection-only mode fills the panels from the Connection* tables alone. The Else
            ' branch reads the GP* tables and appends connection figures wherever a connection
            ' table exists.
            If bShowConnectionTargetes Then

                If blShowCompanyLevel Then  'only load the data if it's required as it takes a while
                    ' CompanyData comes from the session rather than the web service. It must
                    ' contain a tblCompany table with at least one row, or the heading line throws
                    ' before any indicator data is merged.
                    Dim dsCompanyInfo As DataSet = cSession.CompanyData
                    ' Only the first company row supplies the heading; any further rows are
                    ' ignored.
                    SetText(lblLevel1Heading, dsCompanyInfo.Tables("tblCompany").Rows(0).Item("TradingName"))
                    ' Merge matches tables by name, so each service call must return its own table
                    ' name. Two calls returning the same name would combine their rows, and
                    ' Rows(0) would pick whichever came first.
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForCompanyList(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' The table must be in the merged data; if the service returned none, Tables
                    ' gives Nothing and the exception ends the load. AndAlso keeps Rows(0) from
                    ' being read when the table is empty. A missing or zero month target counts as
                    ' targets not defined.
                    If mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonth")) > 0 Then

                        ' The date is joined to the fixed text before TranslateText is called, so
                        ' the translation step receives the whole sentence, today's date included.
                        ' The pattern gives the current culture's full day and month names, the
                        ' day without a leading zero and a four-digit year.
                        SetText(lblLevel1HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        ' The month heading uses the full month name and four-digit year of the
                        ' current culture. As with the day heading, it is joined to the text
                        ' before translation.
                        SetText(lblLevel1HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))

                        ' The "{0:N0}" format rounds to a whole number and adds the culture's
                        ' group separators, so a day count of 1234 shows as "1,234" in an English
                        ' culture. Only row 0 of ConnectionCompanyLevel is read for any figure in
                        ' this panel.
                        SetText(lblLevel1DayTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("CurrConnectionofDay")))
                        ' The inner String.Format produces the number text first and the outer one
                        ' places it in the sentence. With a day target of 12, the label reads
                        ' "connection(s) achieved out of 12 today's target".
                        SetText(lblLevel1DayTarget, String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofDay"))))
                        SetText(lblLevel1MonthTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("CurrConnectionofMonth")))
                        ' The month name comes from the current culture and the day is always two
                        ' digits, so on the 5th the text ends "(up to <month> 05)".
                        SetText(lblLevel1MonthTarget, String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")))
                        ' The period is appended outside the format call. With a month target of
                        ' 1500, the label reads "1,500 is the month connection target."
                        SetText(lblLevel1MonthTargetFixed, String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonth"))) & ".")
                        If mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonth") = 0 Then
                            SetEnable(lnkLevel1SetupTarget, True)
                            ' A user allowed to set targets gets a hover-underlined link with
                            ' setup wording; any other user gets the same link with a message
                            ' about the administrator. The link was just enabled, so in both cases
                            ' a click still reaches the link's handler.
                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If

                        Else
                            ' With a month target in place, the link is disabled, never underlined
                            ' and given a single space as its text, so it shows nothing and cannot
                            ' be clicked.
                            SetEnable(lnkLevel1SetupTarget, False)
                            SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel1SetupTarget, " ")
                        End If


                    Else
                        ' With no month target, the target texts and headings are cleared, but the
                        ' achieved-figure labels keep whatever they showed before.
                        SetText(lblLevel1DayTarget, "")
                        SetText(lblLevel1MonthTarget, "")
                        SetText(lblLevel1MonthTargetFixed, "")
                        SetText(lblLevel1HeadingDay, "")
                        SetText(lblLevel1HeadingMonth, "")

                        ' The link is enabled in both cases; bTargetSetupAllowed changes only its
                        ' text and underline.
                        SetEnable(lnkLevel1SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If
                End If


                If blShowSiteLevel Then
                    ' SiteList must return a tblSite row for the logged-in site. An empty result
                    ' throws and ends the load after the company panel has already been filled.
                    Dim dsSiteInfo As DataSet = oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
                    ' As with the company heading, only the first tblSite row supplies the name.
                    SetText(lblLevel2Heading, dsSiteInfo.Tables("tblSite").Rows(0).Item("Name"))
                    ' The site ID comes from the session, so this panel always shows the logged-in
                    ' site, whatever other levels the employee may see.
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForSiteList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' Nothing in this method reads the best-sites result. Its tables are only
                    ' added to mdsKeyIndicatorData.
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsBestSites(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' The site gate applies the company rule to ConnectionSiteLevel: at least one
                    ' row and a non-null month target above zero. Otherwise the headings and
                    ' target sentences are cleared and the setup link appears.
                    If mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonth")) > 0 Then

                        SetText(lblLevel2HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel2HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))
                        SetText(lblLevel2DayTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("CurrConnectionofDay")))
                        SetText(lblLevel2DayTarget, String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofDay"))))
                        SetText(lblLevel2MonthTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("CurrConnectionofMonth")))
                        SetText(lblLevel2MonthTarget, String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")))
                        SetText(lblLevel2MonthTargetFixed, String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonth"))) & ".")
                        If mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonth") = 0 Then
                            SetEnable(lnkLevel2SetupTarget, True)

                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If

                        Else
                            SetEnable(lnkLevel2SetupTarget, False)
                            SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel2SetupTarget, "")
                        End If


                    Else
                        ' As at company level, only the target sentences and headings are cleared
                        ' here. lblLevel2DayTargetGPachieved and lblLevel2MonthTargetGPachieved
                        ' keep the figures they showed before.
                        SetText(lblLevel2DayTarget, "")
                        SetText(lblLevel2MonthTarget, "")
                        SetText(lblLevel2MonthTargetFixed, "")
                        SetText(lblLevel2HeadingDay, "")
                        SetText(lblLevel2HeadingMonth, "")
                        SetEnable(lnkLevel2SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If
                End If

                If blShowAccountManagementLevel Then
                    ' The account management heading shows the logged-in site's name, fetched with
                    ' a second SiteList call.
                    Dim dsSiteInfo As DataSet = oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
                    ' The level 4 heading uses the same SiteList arguments as the site heading, so
                    ' it names the logged-in site rather than anything specific to account
                    ' management.
                    SetText(lblLevel4Heading, dsSiteInfo.Tables("tblSite").Rows(0).Item("Name"))
                    ' The account management indicators take both the logged-in site ID and the
                    ' logged-in employee ID. Like best sites, the best account management result
                    ' merged next is not read in this method.
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForAccountManagementList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsBestAccountManagement(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' The account management panel uses the same gate as the other levels, applied
                    ' to ConnectionAccountManagementLevel. Without that table in the merged data,
                    ' the Rows access throws and the load ends here.
                    If mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonth")) > 0 Then

                        SetText(lblLevel4HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel4HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))
                        SetText(lblLevel4DayTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("CurrConnectionofDay")))
                        SetText(lblLevel4DayTarget, String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofDay"))))
                        SetText(lblLevel4MonthTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("CurrConnectionofMonth")))
                        SetText(lblLevel4MonthTarget, String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")))
                        SetText(lblLevel4MonthTargetFixed, String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonth"))) & ".")
                        If mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonth") = 0 Then
                            SetEnable(lnkLevel4SetupTarget, True)

                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel4SetupTarget, "Targets not defined. Please contact your system administrator.")
                            End If
                        Else
                            SetEnable(lnkLevel4SetupTarget, False)
                            SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel4SetupTarget, " ")
                        End If
                    Else
                        SetText(lblLevel4DayTarget, "")
                        SetText(lblLevel4MonthTarget, "")
                        SetText(lblLevel4MonthTargetFixed, "")
                        SetText(lblLevel4HeadingDay, "")
                        SetText(lblLevel4HeadingMonth, "")

                        SetEnable(lnkLevel4SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If
                End If


                If blShowEmployeeLevel Then
                    Dim dsEmployeeInfo As DataSet
                    ' A new authentication object is built from the session's user name and
                    ' password on every load, so later calls in this run carry the credentials the
                    ' session holds at this moment.
                    Dim oCalritroAuthentication As New Calritro.View.Common.ws.cCalritroAuthentication
                    Try
                        oCalritroAuthentication.UserName = cSession.UserName
                        oCalritroAuthentication.Password = cSession.Password
                        ' The credentials are set on oWS itself, so every later service call in
                        ' this method goes out with them, including the employee indicators and
                        ' best employees. Calls made before this point for company, site and
                        ' account management use whatever oWS already held.
                        oWS.cCalritroAuthenticationValue = oCalritroAuthentication
                        ' GetEmployee is the only call whose SOAP faults are handled here. A SOAP
                        ' fault from any other service call goes to the outer Catch instead and
                        ' shows no message.
                        dsEmployeeInfo = oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)
                        ' This is the only place bRet becomes True, and nothing later sets it
                        ' back. An exception thrown after this point is swallowed and the method
                        ' still returns True, with blKeyIndicatorsLoaded left False.
                        bRet = True
                    Catch SoapEx As SoapException
                        ' The fault text is matched with String.Contains, which is ordinal and
                        ' case-sensitive; Option Compare Text does not apply to it. Any other SOAP
                        ' fault shows no message but still returns False.
                        If SoapEx.Message.Contains("Authentication failed") Then
                            MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf SoapEx.Message.Contains("Please supply credentials") Then
                            MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        bRet = False
                        ' Returning here leaves blKeyIndicatorsLoaded False and draws no
                        ' indicators. Panels filled earlier in this call keep the texts they were
                        ' given.
                        Return bRet
                    Catch ex As Exception
                        ' Rethrowing here does not reach the caller: the outer Catch discards it
                        ' and the method returns bRet, which is still False at this point.
                        Throw ex
                    End Try

                    ' dsEmployeeInfo is always assigned by here, because both Catch paths leave
                    ' the method. GetEmployee must return a tblEmployee table with at least one
                    ' row, or the load ends.
                    SetText(lblLevel3Heading, dsEmployeeInfo.Tables("tblEmployee").Rows(0).Item("FullName"))

                    ' The logged-in employee ID fills both employee arguments, with the logged-in
                    ' site ID before them. The result must contain a ConnectionEmployeeLevel
                    ' table, or the gate below throws.
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForEmployeeList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInEmployeeID, cSession.DealerCode))

                    ' The employee gate follows the same rule as the other levels. Even when the
                    ' gate fails and the sentences are cleared, the best-employee block further
                    ' down still runs for this level.
                    If mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonth")), 0, mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonth")) > 0 Then

                        SetText(lblLevel3HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel3HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))

                        SetText(lblLevel3DayTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("CurrConnectionofDay")))
                        SetText(lblLevel3DayTarget, String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofDay"))))


                        SetText(lblLevel3MonthTargetGPachieved, String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("CurrConnectionofMonth")))
                        SetText(lblLevel3MonthTarget, String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")))
                        SetText(lblLevel3MonthTargetFixed, String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonth"))) & ".")
                        If mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonth") = 0 Then
                            SetEnable(lnkLevel3SetupTarget, True)

                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If

                        Else
                            SetEnable(lnkLevel3SetupTarget, False)
                            SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel3SetupTarget, "")
                        End If
                    Else
                        SetText(lblLevel3DayTarget, "")
                        SetText(lblLevel3MonthTarget, "")
                        SetText(lblLevel3MonthTargetFixed, "")
                        SetText(lblLevel3HeadingDay, "")
                        SetText(lblLevel3HeadingMonth, "")

                        SetEnable(lnkLevel3SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If

                End If

                ' This is fetched whether or not any level is shown, but read only below. When a
                ' level is shown, ConnectionBestEmployees must hold at least one row, or Rows(0)
                ' throws and the load ends.
                mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsBestEmployees(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))

                If blShowEmployeeLevel Then
                    ' A non-null day ID also requires a row in ConnectionBestEmployees1 for the
                    ' picture. When the ID is null, only the name and count are cleared; the
                    ' picture box keeps its previous image.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        ' The name and count come from row 0 of ConnectionBestEmployees. The count
                        ' is formatted with "{0:N0}", so 1234 connections show as
                        ' "connection(s):1,234".
                        SetText(lblLevel3Day_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel3Day_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayConnection"))))
                        Dim pic As System.Drawing.Image

                        ' A null picture falls back to the built-in placeholder, which is then
                        ' resized like any stored photo.
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            ' The stored value must be a byte array that Image.FromStream can
                            ' decode. A value of another type fails the CType, and bytes that are
                            ' not an image make FromStream throw; either one ends the load.
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        ' ResizeImage is given the box's size at load time, so boxes resized later
                        ' show the image scaled for the old size. Image.FromStream needs its
                        ' stream kept open for the life of the image, so this MemoryStream must
                        ' not be disposed while the picture is shown.
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel3Day_TopSalePerson.Size.Width, picLevel3Day_TopSalePerson.Size.Height, True)))
                        ' The image handed to SetImage is decoded from the bytes ResizeImage
                        ' returns, not pic itself; pic serves only as the input to the resize.
                        SetImage(picLevel3Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel3Day_TopSalePersonName, "")
                        SetText(lblLevel3Day_TopSalePersonGP, "")
                    End If
                    ' The month entry reads its picture from ConnectionBestEmployees2, a separate
                    ' table from the day picture, which also needs a row whenever the month ID is
                    ' non-null.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        ' The month name and count are read from row 0 of ConnectionBestEmployees,
                        ' the same row that holds the day entry.
                        SetText(lblLevel3Month_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel3Month_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthConnection"))))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        ' The month picture is scaled to its own box's size, which can differ from
                        ' the day box's size.
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel3Month_TopSalePerson.Size.Width, picLevel3Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel3Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel3Month_TopSalePersonName, "")
                        SetText(lblLevel3Month_TopSalePersonGP, "")
                    End If

                    SetVisible(btnLevel3Day, False)
                    SetVisible(btnLevel3Month, False)

                End If

                If blShowSiteLevel Then
                    ' The site, account management and company panels show the same best-employee
                    ' row as the employee panel; only the labels and picture boxes written to
                    ' differ.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel2Day_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel2Day_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayConnection"))))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel2Day_TopSalePerson.Size.Width, picLevel2Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel2Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel2Day_TopSalePersonName, "")
                        SetText(lblLevel2Day_TopSalePersonGP, "")
                    End If
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        SetText(lblLevel2Month_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel2Month_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthConnection"))))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel2Month_TopSalePerson.Size.Width, picLevel2Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel2Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel2Month_TopSalePersonName, "")
                        SetText(lblLevel2Month_TopSalePersonGP, "")
                    End If
                    SetVisible(btnLevel2Day, False)
                    SetVisible(btnLevel2Month, False)

                End If
                If blShowAccountManagementLevel Then
                    ' Each panel reads and decodes the picture bytes from ConnectionBestEmployees1
                    ' and ConnectionBestEmployees2 again, rather than reusing the image built for
                    ' an earlier panel. A bad picture therefore ends the load at the first panel
                    ' that reaches it.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel4Day_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel4Day_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayConnection"))))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel4Day_TopSalePerson.Size.Width, picLevel4Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel4Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel4Day_TopSalePersonName, "")
                        SetText(lblLevel4Day_TopSalePersonGP, "")
                    End If
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        SetText(lblLevel4Month_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel4Month_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthConnection"))))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel4Month_TopSalePerson.Size.Width, picLevel4Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel4Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel4Month_TopSalePersonName, "")
                        SetText(lblLevel4Month_TopSalePersonGP, "")
                    End If
                    SetVisible(btnLevel4Day, False)
                    SetVisible(btnLevel4Month, False)

                End If


                If blShowCompanyLevel Then
                    ' The company panel's best-employee block runs last, after the employee, site
                    ' and account management blocks. If one of those throws, these labels and
                    ' pictures keep what they showed before.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel1Day_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel1Day_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofDayConnection"))))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel1Day_TopSalePerson.Size.Width, picLevel1Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel1Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel1Day_TopSalePersonName, "")
                        SetText(lblLevel1Day_TopSalePersonGP, "")
                    End If
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        SetText(lblLevel1Month_TopSalePersonName, mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel1Month_TopSalePersonGP, String.Format("connection(s):{0}", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionBestEmployees").Rows(0).Item("BestEmployeeofMonthConnection"))))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("ConnectionBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel1Month_TopSalePerson.Size.Width, picLevel1Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel1Month_TopSalePerson, mpic)

                    Else
                        SetText(lblLevel1Month_TopSalePersonName, "")
                        SetText(lblLevel1Month_TopSalePersonGP, "")
                    End If
                    SetVisible(btnLevel1Day, False)
                    SetVisible(btnLevel1Month, False)

                End If
                ' This is reached only when every shown level loaded without an exception.
                ' AcceptChanges marks the merged rows unchanged before the flag is raised and the
                ' indicators are drawn.
                mdsKeyIndicatorData.AcceptChanges()
                blKeyIndicatorsLoaded = True
                ' Drawing is the last step of connection mode, so by this point every table this
                ' call merged into mdsKeyIndicatorData is present and has been accepted.
                DrawConnectionIndicators()

            Else

                If blShowCompanyLevel Then  'only load the data if it's required as it takes a while
                    Dim dsCompanyInfo As DataSet = cSession.CompanyData
                    lblLevel1Heading.Text = dsCompanyInfo.Tables("tblCompany").Rows(0).Item("TradingName")
                    ' Both GP and connection data are merged here. The connection table is read
                    ' below only as an addition to the GP lines.
                    mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsForCompanyList(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForCompanyList(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' In this mode only the GP month target decides whether figures or the setup
                    ' link appear; connection targets never gate the panel.
                    If mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("TargetGPofMonth")) > 0 Then
                        SetText(lblLevel1HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel1HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))
                        Dim strTargetConnectionofMonth As String = ""
                        Dim strTargetConnectionofMonthAsOfDay As String = ""
                        Dim strTargetConnectionofDay As String = ""
                        Dim strCurrConnectionofDay As String = ""
                        Dim strCurrConnectionofMonth As String = ""
                        ' Unlike the gate above, the connection table is optional here. Tables
                        ' returns Nothing when the service sent none, and the five strings then
                        ' stay empty.
                        If Not mdsKeyIndicatorData.Tables("ConnectionCompanyLevel") Is Nothing AndAlso mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows.Count > 0 Then
                            ' These strings become the second lines of the GP labels. Each is
                            ' built like the matching label text in connection mode, except that
                            ' the month-target sentence gets its period later, when the GP
                            ' sentence is joined to it.
                            strTargetConnectionofDay = String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofDay")))
                            strTargetConnectionofMonthAsOfDay = String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd"))
                            strTargetConnectionofMonth = String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("TargetConnectionofMonth")))

                            strCurrConnectionofDay = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("CurrConnectionofDay"))
                            strCurrConnectionofMonth = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionCompanyLevel").Rows(0).Item("CurrConnectionofMonth"))
                        End If

                        ' Format with "N0" rounds to whole units and groups thousands by the
                        ' current culture. For example, with symbol "£", a GP of 1234.6 and 7
                        ' connections, the label reads "£1,235" above "7". Without connection data
                        ' the second line is empty.
                        SetText(lblLevel1DayTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("CurrGPofDay"), "N0")) & vbCrLf & strCurrConnectionofDay)
                        ' The GP sentence and the connection sentence are separated by vbCrLf.
                        ' With a day GP target of 2500, a connection target of 12 and symbol "£",
                        ' the two lines read "GP achieved out of £2,500 today's target" and
                        ' "connection(s) achieved out of 12 today's target".
                        SetText(lblLevel1DayTarget, String.Format("GP achieved out of {0} today's target", (cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("TargetGPofDay"), "N0"))) & vbCrLf & strTargetConnectionofDay)
                        ' The month figures follow the day layout: the GP total with the currency
                        ' symbol on the first line, and the month connection count or an empty
                        ' string on the second.
                        SetText(lblLevel1MonthTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("CurrGPofMonth"), "N0")) & vbCrLf & strCurrConnectionofMonth)
                        ' The "up to" part names the current month and the two-digit day, as in
                        ' connection mode. The connection line beneath it repeats the same month
                        ' and day, taken from its own reading of the clock.
                        SetText(lblLevel1MonthTarget, String.Format("GP achieved out of {0} current target (up to {1} {2})", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("TargetGPofMonthAsOfDay"), "N0"), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")) & vbCrLf & strTargetConnectionofMonthAsOfDay)
                        ' With both tables this reads, for example, "£5,000 is the month GP
                        ' target. 40 is the month connection target." Without connection data the
                        ' GP sentence is followed by a lone " ." because the empty string sits
                        ' between the two dots.
                        SetText(lblLevel1MonthTargetFixed, String.Format("{0} is the month GP target", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("TargetGPofMonth"), "N0")) & ". " & strTargetConnectionofMonth & ".")
                        If mdsKeyIndicatorData.Tables("GPCompanyLevel").Rows(0).Item("TargetGPofMonth") = 0 Then

                            SetEnable(lnkLevel1SetupTarget, True)
                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If
                        Else
                            ' With a GP month target above zero, the link is disabled and shows a
                            ' single space, whatever the connection targets are.
                            SetEnable(lnkLevel1SetupTarget, False)
                            SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel1SetupTarget, " ")
                        End If

                    Else
                        ' Missing GP targets clear the sentences and headings but leave both
                        ' achieved-figure labels unchanged, including any connection line they
                        ' held from an earlier load.
                        SetText(lblLevel1DayTarget, "")
                        SetText(lblLevel1MonthTarget, "")
                        SetText(lblLevel1MonthTargetFixed, "")
                        SetText(lblLevel1HeadingDay, "")
                        SetText(lblLevel1HeadingMonth, "")

                        SetEnable(lnkLevel1SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel1SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel1SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If
                End If


                If blShowSiteLevel Then
                    ' The heading needs a tblSite row for the logged-in site. Without one, the
                    ' load ends here, after the company panel has been filled.
                    Dim dsSiteInfo As DataSet = oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
                    lblLevel2Heading.Text = dsSiteInfo.Tables("tblSite").Rows(0).Item("Name")
                    ' Three results are merged for the site: GP indicators, GP best sites and
                    ' connection indicators. Connection best sites are not fetched in this mode,
                    ' and the GP best-sites tables are not read in this method.
                    mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsForSiteList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsBestSites(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForSiteList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' Only GPSiteLevel decides whether the site panel shows figures. Its month
                    ' target is checked with the same null-as-zero rule as at company level.
                    If mdsKeyIndicatorData.Tables("GPSiteLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("TargetGPofMonth")) > 0 Then
                        SetText(lblLevel2HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel2HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))
                        Dim strTargetConnectionofMonth As String = ""
                        Dim strTargetConnectionofMonthAsOfDay As String = ""
                        Dim strTargetConnectionofDay As String = ""
                        Dim strCurrConnectionofDay As String = ""
                        Dim strCurrConnectionofMonth As String = ""
                        ' ConnectionSiteLevel is optional here, so a site without connection data
                        ' still shows its GP lines, with empty second lines.
                        If Not mdsKeyIndicatorData.Tables("ConnectionSiteLevel") Is Nothing AndAlso mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows.Count > 0 Then
                            strTargetConnectionofDay = String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofDay")))
                            strTargetConnectionofMonthAsOfDay = String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd"))
                            strTargetConnectionofMonth = String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("TargetConnectionofMonth")))
                            strCurrConnectionofDay = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("CurrConnectionofDay"))
                            strCurrConnectionofMonth = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionSiteLevel").Rows(0).Item("CurrConnectionofMonth"))
                        End If
                        SetText(lblLevel2DayTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("CurrGPofDay"), "N0")) & vbCrLf & strCurrConnectionofDay)
                        SetText(lblLevel2DayTarget, String.Format("GP achieved out of {0} today's target", (cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("TargetGPofDay"), "N0"))) & vbCrLf & strTargetConnectionofDay)

                        SetText(lblLevel2MonthTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("CurrGPofMonth"), "N0")) & vbCrLf & strCurrConnectionofMonth)
                        SetText(lblLevel2MonthTarget, String.Format("GP achieved out of {0} current target (up to {1} {2})", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("TargetGPofMonthAsOfDay"), "N0"), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")) & vbCrLf & strTargetConnectionofMonthAsOfDay)
                        SetText(lblLevel2MonthTargetFixed, String.Format("{0} is the month GP target", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("TargetGPofMonth"), "N0")) & ". " & strTargetConnectionofMonth & ".")
                        If mdsKeyIndicatorData.Tables("GPSiteLevel").Rows(0).Item("TargetGPofMonth") = 0 Then

                            SetEnable(lnkLevel2SetupTarget, True)
                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If


                        Else
                            SetEnable(lnkLevel2SetupTarget, False)
                            SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel2SetupTarget, "")
                        End If


                    Else
                        SetText(lblLevel2DayTarget, "")
                        SetText(lblLevel2MonthTarget, "")
                        SetText(lblLevel2MonthTargetFixed, "")
                        SetText(lblLevel2HeadingDay, "")
                        SetText(lblLevel2HeadingMonth, "")
                        SetEnable(lnkLevel2SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel2SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel2SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If


                    End If
                End If

                If blShowAccountManagementLevel Then
                    ' The account management heading again uses the logged-in site's name, fetched
                    ' with its own SiteList call separate from the site level's.
                    Dim dsSiteInfo As DataSet = oWS.SiteList(cSession.LogedInSiteID, cSession.DealerCode)
                    SetText(lblLevel4Heading, dsSiteInfo.Tables("tblSite").Rows(0).Item("Name"))
                    ' GP indicators, GP best account management and connection indicators are
                    ' merged for this level. As with sites, the best result is merged but not read
                    ' below.
                    mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsForAccountManagementList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsBestAccountManagement(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForAccountManagementList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' GPAccountManagementLevel decides whether this panel shows figures. If the
                    ' service returned no such table, Tables gives Nothing, the Rows access throws
                    ' and the load ends.
                    If mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("TargetGPofMonth")) > 0 Then

                        SetText(lblLevel4HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel4HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))

                        Dim strTargetConnectionofMonth As String = ""
                        Dim strTargetConnectionofMonthAsOfDay As String = ""
                        Dim strTargetConnectionofDay As String = ""
                        Dim strCurrConnectionofDay As String = ""
                        Dim strCurrConnectionofMonth As String = ""
                        If Not mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel") Is Nothing AndAlso mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows.Count > 0 Then
                            strTargetConnectionofDay = String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofDay")))
                            strTargetConnectionofMonthAsOfDay = String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd"))
                            strTargetConnectionofMonth = String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("TargetConnectionofMonth")))
                            strCurrConnectionofDay = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("CurrConnectionofDay"))
                            strCurrConnectionofMonth = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionAccountManagementLevel").Rows(0).Item("CurrConnectionofMonth"))
                        End If


                        ' Each level 4 label pairs its GP line with the account management
                        ' connection line, in the same way as the company panel.
                        SetText(lblLevel4DayTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("CurrGPofDay"), "N0")) & vbCrLf & strCurrConnectionofDay)
                        SetText(lblLevel4DayTarget, String.Format("GP achieved out of {0} today's target", (cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("TargetGPofDay"), "N0"))) & vbCrLf & strTargetConnectionofDay)

                        SetText(lblLevel4MonthTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("CurrGPofMonth"), "N0")) & vbCrLf & strCurrConnectionofMonth)
                        SetText(lblLevel4MonthTarget, String.Format("GP achieved out of {0} current target (up to {1} {2})", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("TargetGPofMonthAsOfDay"), "N0"), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")) & vbCrLf & strTargetConnectionofMonthAsOfDay)

                        SetText(lblLevel4MonthTargetFixed, String.Format("{0} is the month GP target", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("TargetGPofMonth"), "N0")) & ". " & strTargetConnectionofMonth & ".")
                        If mdsKeyIndicatorData.Tables("GPAccountManagementLevel").Rows(0).Item("TargetGPofMonth") = 0 Then

                            SetEnable(lnkLevel4SetupTarget, True)
                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If
                        Else
                            SetEnable(lnkLevel4SetupTarget, False)
                            SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel4SetupTarget, " ")
                        End If
                    Else
                        SetText(lblLevel4DayTarget, "")
                        SetText(lblLevel4MonthTarget, "")
                        SetText(lblLevel4MonthTargetFixed, "")
                        SetText(lblLevel4HeadingDay, "")
                        SetText(lblLevel4HeadingMonth, "")

                        SetEnable(lnkLevel4SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel4SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel4SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If
                End If

                If blShowEmployeeLevel Then
                    Dim dsEmployeeInfo As DataSet
                    ' The credentials and fault handling match the connection branch's employee
                    ' block, including the early return of False on a SOAP fault from GetEmployee.
                    Dim oCalritroAuthentication As New Calritro.View.Common.ws.cCalritroAuthentication
                    Try
                        oCalritroAuthentication.UserName = cSession.UserName
                        oCalritroAuthentication.Password = cSession.Password
                        oWS.cCalritroAuthenticationValue = oCalritroAuthentication
                        dsEmployeeInfo = oWS.GetEmployee(cSession.LogedInEmployeeID, cSession.DealerCode)
                        bRet = True
                    Catch SoapEx As SoapException
                        If SoapEx.Message.Contains("Authentication failed") Then
                            MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        ElseIf SoapEx.Message.Contains("Please supply credentials") Then
                            MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
                        End If
                        bRet = False
                        Return bRet
                    Catch ex As Exception
                        Throw ex
                    End Try
                    ' The heading comes from the first tblEmployee row of the fresh GetEmployee
                    ' result, not from the session's EmployeeData read at the start of the method.
                    SetText(lblLevel3Heading, dsEmployeeInfo.Tables("tblEmployee").Rows(0).Item("FullName"))
                    mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsForEmployeeList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInEmployeeID, cSession.DealerCode)) ' get data for employee to show as well
                    ' The employee's connection figures are fetched with the same arguments as the
                    ' GP call on the line above.
                    mdsKeyIndicatorData.Merge(oWS.ConnectionKeyIndicatorsForEmployeeList(System.DateTime.Now, 0, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.LogedInEmployeeID, cSession.DealerCode))
                    ' As at company level, only the GP month target gates the employee panel;
                    ' missing connection data just leaves the second lines empty.
                    If mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows.Count > 0 AndAlso IIf(IsDBNull(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("TargetGPofMonth")), 0, mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("TargetGPofMonth")) > 0 Then

                        SetText(lblLevel3HeadingDay, TranslateText("Today - " & System.DateTime.Now.ToString("dddd, MMMM d, yyyy")))
                        SetText(lblLevel3HeadingMonth, TranslateText("This month - " & System.DateTime.Now.ToString("MMMM yyyy")))

                        Dim strTargetConnectionofMonth As String = ""
                        Dim strTargetConnectionofMonthAsOfDay As String = ""
                        Dim strTargetConnectionofDay As String = ""
                        Dim strCurrConnectionofDay As String = ""
                        Dim strCurrConnectionofMonth As String = ""
                        If Not mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel") Is Nothing AndAlso mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows.Count > 0 Then
                            strTargetConnectionofDay = String.Format("connection(s) achieved out of {0} today's target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofDay")))
                            strTargetConnectionofMonthAsOfDay = String.Format("connection(s) achieved out of {0} current target (up to {1} {2})", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonthAsOfDay")), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd"))
                            strTargetConnectionofMonth = String.Format("{0} is the month connection target", String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("TargetConnectionofMonth")))
                            strCurrConnectionofDay = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("CurrConnectionofDay"))
                            strCurrConnectionofMonth = String.Format("{0:N0}", mdsKeyIndicatorData.Tables("ConnectionEmployeeLevel").Rows(0).Item("CurrConnectionofMonth"))
                        End If

                        SetText(lblLevel3DayTargetGPachieved, String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("CurrGPofDay"), "N0")) & vbCrLf & strCurrConnectionofDay)
                        SetText(lblLevel3DayTarget, String.Format("GP achieved out of {0} today's target", (cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("TargetGPofDay"), "N0"))) & vbCrLf & strTargetConnectionofDay)

                        SetText(lblLevel3MonthTargetGPachieved, mCommon.TranslateText(String.Format("{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("CurrGPofMonth"), "N0")) & vbCrLf & strCurrConnectionofMonth))
                        SetText(lblLevel3MonthTarget, String.Format("GP achieved out of {0} current target (up to {1} {2})", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("TargetGPofMonthAsOfDay"), "N0"), System.DateTime.Now.ToString("MMMM"), System.DateTime.Now.ToString("dd")) & vbCrLf & strTargetConnectionofMonthAsOfDay)

                        SetText(lblLevel3MonthTargetFixed, String.Format("{0} is the month GP target", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("TargetGPofMonth"), "N0")) & ". " & strTargetConnectionofMonth & ".")
                        If mdsKeyIndicatorData.Tables("GPEmployeeLevel").Rows(0).Item("TargetGPofMonth") = 0 Then

                            SetEnable(lnkLevel3SetupTarget, True)
                            If bTargetSetupAllowed Then
                                SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.HoverUnderline)
                                SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                            Else
                                SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.NeverUnderline)
                                SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                            End If
                        Else
                            SetEnable(lnkLevel3SetupTarget, False)
                            SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel3SetupTarget, "")
                        End If

                    Else
                        SetText(lblLevel3DayTarget, "")
                        SetText(lblLevel3MonthTarget, "")
                        SetText(lblLevel3MonthTargetFixed, "")
                        SetText(lblLevel3HeadingDay, "")
                        SetText(lblLevel3HeadingMonth, "")

                        SetEnable(lnkLevel3SetupTarget, True)
                        If bTargetSetupAllowed Then
                            SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.HoverUnderline)
                            SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Click here to set up"))
                        Else
                            SetLinkBehaviour(lnkLevel3SetupTarget, LinkBehavior.NeverUnderline)
                            SetText(lnkLevel3SetupTarget, TranslateText("Targets not defined. Please contact your system administrator."))

                        End If

                    End If

                End If

                ' In this mode this replaces the connection best-employee data. GPBestEmployees,
                ' GPBestEmployees1 and GPBestEmployees2 follow the same layout and must meet the
                ' same row rules: a row in the first whenever a level is shown, and a picture row
                ' wherever the matching ID is non-null.
                mdsKeyIndicatorData.Merge(oWS.GPKeyIndicatorsBestEmployees(System.DateTime.Now, 0, cSession.LogedInEmployeeID, cSession.DealerCode))

                If blShowEmployeeLevel Then
                    ' The day entry needs a non-null BestEmployeeofDayID in row 0 of
                    ' GPBestEmployees. When the ID is null, the name and GP labels are emptied and
                    ' the picture box keeps its image.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel3Day_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        ' For example, a BestEmployeeofDayGP of 980.2 with "£" shows "GP:£980".
                        SetText(lblLevel3Day_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayGP"), "N0")))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel3Day_TopSalePerson.Size.Width, picLevel3Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel3Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel3Day_TopSalePersonName, "")
                        SetText(lblLevel3Day_TopSalePersonGP, "")
                    End If
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        ' The month GP amount uses the same currency prefix and "N0" rounding as
                        ' the day amount. A month GP of 12345.7 with "£" shows as "GP:£12,346".
                        SetText(lblLevel3Month_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel3Month_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthGP"), "N0")))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel3Month_TopSalePerson.Size.Width, picLevel3Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel3Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel3Month_TopSalePersonName, "")
                        SetText(lblLevel3Month_TopSalePersonGP, "")
                    End If

                End If

                ' The site panel's best-employee entries are filled after the employee panel's. An
                ' exception in the employee block leaves these labels and pictures as they were.
                If blShowSiteLevel Then
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel2Day_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel2Day_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayGP"), "N0")))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel2Day_TopSalePerson.Size.Width, picLevel2Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel2Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel2Day_TopSalePersonName, "")
                        SetText(lblLevel2Day_TopSalePersonGP, "")
                    End If
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        SetText(lblLevel2Month_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel2Month_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthGP"), "N0")))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel2Month_TopSalePerson.Size.Width, picLevel2Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel2Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel2Month_TopSalePersonName, "")
                        SetText(lblLevel2Month_TopSalePersonGP, "")
                    End If

                End If

                ' Level 4 receives the same best-employee texts as the other panels. The day and
                ' month pictures are scaled to the level 4 boxes.
                If blShowAccountManagementLevel Then
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel4Day_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel4Day_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayGP"), "N0")))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel4Day_TopSalePerson.Size.Width, picLevel4Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel4Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel4Day_TopSalePersonName, "")
                        SetText(lblLevel4Day_TopSalePersonGP, "")
                    End If
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        SetText(lblLevel4Month_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel4Month_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthGP"), "N0")))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel4Month_TopSalePerson.Size.Width, picLevel4Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel4Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel4Month_TopSalePersonName, "")
                        SetText(lblLevel4Month_TopSalePersonGP, "")
                    End If

                End If

                If blShowCompanyLevel Then
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayID")) Then
                        SetText(lblLevel1Day_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayName"))
                        SetText(lblLevel1Day_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofDayGP"), "N0")))
                        Dim pic As System.Drawing.Image

                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees1").Rows(0).Item("BestEmployeeofDayPicture"), Byte())))
                        End If
                        Dim dpic As System.Drawing.Image
                        dpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel1Day_TopSalePerson.Size.Width, picLevel1Day_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel1Day_TopSalePerson, dpic)
                    Else
                        SetText(lblLevel1Day_TopSalePersonName, "")
                        SetText(lblLevel1Day_TopSalePersonGP, "")
                    End If
                    ' The company month entry takes its picture from GPBestEmployees2, like every
                    ' other panel's month entry in this mode.
                    If Not IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthID")) Then
                        SetText(lblLevel1Month_TopSalePersonName, mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthName"))
                        SetText(lblLevel1Month_TopSalePersonGP, String.Format("GP:{0}", cSession.CurrencySymbol & Format(mdsKeyIndicatorData.Tables("GPBestEmployees").Rows(0).Item("BestEmployeeofMonthGP"), "N0")))
                        Dim pic As System.Drawing.Image
                        If IsDBNull(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture")) Then
                            pic = callarel.WinResourceFile.NoPictureAvailable
                        Else
                            pic = System.Drawing.Image.FromStream(New MemoryStream(CType(mdsKeyIndicatorData.Tables("GPBestEmployees2").Rows(0).Item("BestEmployeeofMonthPicture"), Byte())))

                        End If
                        Dim mpic As System.Drawing.Image
                        mpic = System.Drawing.Image.FromStream(New MemoryStream(BelraTix.Images.ResizeImage(pic, picLevel1Month_TopSalePerson.Size.Width, picLevel1Month_TopSalePerson.Size.Height, True)))
                        SetImage(picLevel1Month_TopSalePerson, mpic)
                    Else
                        SetText(lblLevel1Month_TopSalePersonName, "")
                        SetText(lblLevel1Month_TopSalePersonGP, "")
                    End If

                End If
                ' As in connection mode, this is reached only if every shown level loaded; an
                ' earlier exception leaves the flag False and nothing is drawn.
                mdsKeyIndicatorData.AcceptChanges()
                blKeyIndicatorsLoaded = True
                ' This branch calls DrawIndicators and the connection branch calls
                ' DrawConnectionIndicators, so the drawing routine follows the same
                ' ShowTargetConnections choice as the data.
                DrawIndicators()

            End If ' End main If
        Catch ex As Exception
        End Try
        ' The value returned here is False unless GetEmployee succeeded during this call. The
        ' SOAP-fault paths have already returned False on their own.
        Return bRet
    End Function
#End Region

End Class
