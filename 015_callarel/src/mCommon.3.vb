' Shared helpers for a Windows Forms client. They build DataGrid and DataGridView column styles
' from a header, a mapping name and a column-type selector, and copy a login DataSet's tables into
' session properties. They also check permissions, either through the oWS web service or against
' the cached employee-function table, load site and channel tables, and show data in a modal
' viewer. Most state passes through cSession: LoadGlobalInformation reads cSession.LoggedInSite
' and LoggedInLanguage and fills currency, company, brand and lookup lists. EmployeeAccessPermited
' and CheckUserRight read cSession.EmployeeFunction, so LoadEmployeeFunctions must run before
' them, and currency column formats read cSession.CurrencySymbol. Option Compare Text makes every
' string comparison in the module case-insensitive.
Option Compare Text

Imports System.Web
Imports System.Web.Mail
Imports System.Web.Mail.SmtpMail
Imports System.Data.SqlTypes
Imports System.Drawing.Printing
Imports mobile
Imports Calritro.Controls
Imports Calritro.View.Common
Imports Calritro.View.Common.SessionVariables
Imports Calritro.View.Common.TabInformation

Partial Public Module mCommon

    ''' <summary>
    ''' Returns a DataGrid column style picked by gcsColumnType. The declared return type is Object,
    ''' and a type the Select Case does not match falls through and returns Nothing. Every branch
    ''' sets the translated header, the mapping name, the width (default -1 is passed on unchanged),
    ''' ReadOnly and an empty NullText. If any step throws, a message box is shown and the function
    ''' also returns Nothing.
    ''' </summary>
    Public Function AddGridColumnStyle(ByVal sHeaderText As String, ByVal sMappingName As String, Optional ByVal iWidth As Integer = -1, Optional ByVal iAlignment As HorizontalAlignment = HorizontalAlignment.Left, Optional ByVal bReadOnly As Boolean = True, Optional ByVal gcsColumnType As GridColumnType = GridColumnType.TextColumn, Optional ByVal sFormat As String = "", Optional ByVal ilIcons As System.Windows.Forms.ImageList = Nothing, Optional ByVal isDate As Boolean = False)
        Try
            Dim oDateTextCol As New DataGridTextBoxColumn
            Dim oCheckBoxCol As New DataGridBoolColumn
            Dim odgccComboBox As New DataGridComboBoxColumn
            Dim oTextColor As New DataGridColoredTextBoxColumn
            ' All five column objects are built on every call, whichever one is returned, so the
            ' icon column is constructed with ilIcons even when it is Nothing and unused.
            Dim oIcon As New DataGridIconOnlyColumn(ilIcons)

            ' The header is translated once here, so every branch below gets the translated text.
            sHeaderText = TranslateText(sHeaderText)

            Select Case gcsColumnType

                Case GridColumnType.ValidateColumn
                    With oCheckBoxCol
                        .HeaderText = sHeaderText
                        .MappingName = sMappingName
                        ' Left (the default) means "no preference": the column keeps its own
                        ' Alignment. Any other value replaces it, e.g. Right gives a right-aligned
                        ' column.
                        .Alignment = IIf(iAlignment = System.Windows.Forms.HorizontalAlignment.Left, .Alignment, iAlignment)
                        .Width = iWidth
                        .ReadOnly = bReadOnly
                        ' With AllowNull False the check box only toggles between checked and
                        ' unchecked, without a null third state.
                        .AllowNull = False
                        .NullText = ""
                    End With
                    Return oCheckBoxCol
                Case GridColumnType.TextColumn

                    ' Builds an invariant culture whose currency format uses the session symbol, 2
                    ' decimals and negative pattern 2 (symbol, minus, number). With symbol "£", -5
                    ' prints as "£-5.00" and 12.3 as "£12.30".
                    Dim culEnglishUgland = New System.Globalization.CultureInfo("", True)
                    Dim numfInfo = New System.Globalization.NumberFormatInfo

                    numfInfo.CurrencySymbol = cSession.CurrencySymbol
                    numfInfo.CurrencyDecimalDigits = 2
                    numfInfo.CurrencyNegativePattern = 2
                    culEnglishUgland.NumberFormat = numfInfo

                    With oDateTextCol
                        .HeaderText = sHeaderText
                        .MappingName = sMappingName
                        .Alignment = IIf(iAlignment = System.Windows.Forms.HorizontalAlignment.Left, .Alignment, iAlignment)
                        .Width = iWidth
                        .ReadOnly = bReadOnly
                        .NullText = ""
                        ' The content of sFormat is only used as a pattern for dates; otherwise
                        ' any non-empty value just switches the column to the "c" currency format
                        ' with the culture above. For example, "dd/MM/yyyy" with isDate True shows
                        ' dates that way, while "N2" with isDate False still gives "£12.30". An
                        ' empty sFormat leaves the column unformatted.
                        If Not sFormat = "" Then
                            If isDate Then
                                .Format = sFormat
                            Else
                                .FormatInfo = culEnglishUgland
                                .Format = "c"
                            End If
                        End If
                    End With

                    Return oDateTextCol

                Case GridColumnType.ComboBoxColumn
                    With odgccComboBox
                        .HeaderText = sHeaderText
                        .MappingName = sMappingName
                        .Alignment = IIf(iAlignment = System.Windows.Forms.HorizontalAlignment.Left, .Alignment, iAlignment)
                        .Width = iWidth
                        .ReadOnly = bReadOnly
                        .NullText = ""
                        .Format = sFormat
                        ' DropDownList stops typing into the cell's combo box, so values can only
                        ' be picked from its list.
                        .ColumnComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                    End With
                    Return odgccComboBox

                Case GridColumnType.IDComboBoxColumn
                    ' This branch passes sMappingName & "ID" to the column's constructor (e.g.
                    ' "Colour" gives "ColourID"), while MappingName below still binds to
                    ' sMappingName itself.
                    Dim odgccComboBoxID As New DataGridComboBoxColumn(sMappingName & "ID")

                    With odgccComboBoxID
                        .HeaderText = sHeaderText
                        .MappingName = sMappingName
                        .Alignment = IIf(iAlignment = System.Windows.Forms.HorizontalAlignment.Left, .Alignment, iAlignment)
                        .Width = iWidth
                        .ReadOnly = bReadOnly
                        .NullText = ""
                        .Format = sFormat
                        .ColumnComboBox.DropDownStyle = ComboBoxStyle.DropDownList
                    End With
                    Return odgccComboBoxID

                Case GridColumnType.ColoredTextColumn
                    Dim culEnglishUgland = New System.Globalization.CultureInfo("", True)
                    Dim numfInfo = New System.Globalization.NumberFormatInfo

                    numfInfo.CurrencySymbol = cSession.CurrencySymbol
                    numfInfo.CurrencyDecimalDigits = 2
                    numfInfo.CurrencyNegativePattern = 2
                    culEnglishUgland.NumberFormat = numfInfo

                    With oTextColor
                        .HeaderText = sHeaderText
                        .MappingName = sMappingName
                        .Alignment = IIf(iAlignment = System.Windows.Forms.HorizontalAlignment.Left, .Alignment, iAlignment)
                        .Width = iWidth
                        .ReadOnly = bReadOnly
                        .NullText = ""
                        ' Unlike TextColumn there is no date option here: any non-empty sFormat
                        ' gives the currency format.
                        If Not sFormat = "" Then
                            .FormatInfo = culEnglishUgland
                            .Format = "c"
                        End If
                    End With

                    Return oTextColor
                Case GridColumnType.IconColumn
                    With oIcon
                        .HeaderText = sHeaderText
                        .MappingName = sMappingName
                        .Alignment = IIf(iAlignment = System.Windows.Forms.HorizontalAlignment.Left, .Alignment, iAlignment)
                        .Width = iWidth
                        .ReadOnly = bReadOnly
                        .NullText = ""
                        ' The icon column receives sFormat as given, with no currency culture.
                        .Format = sFormat
                    End With
                    Return oIcon
            End Select

        Catch ERR As Exception
            ' The error is not rethrown, so callers must expect Nothing back after the message.
            MsgBox(ERR.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Function

    ''' <summary>
    ''' DataGridView version of AddGridColumnStyle. It handles only the check box, text and combo
    ''' box types and returns Nothing for any other. Alignment is applied to DefaultCellStyle every
    ''' time, with no "keep default" case, and DataPropertyName binds the column to the source
    ''' field. As above, an exception shows a message box and the function returns Nothing.
    ''' </summary>
    Public Function AddGridViewColumnStyle(ByVal sHeaderText As String, ByVal sMappingName As String, Optional ByVal iWidth As Integer = -1, Optional ByVal bReadOnly As Boolean = True, Optional ByVal bVisible As Boolean = True, Optional ByVal enAlignment As DataGridViewContentAlignment = DataGridViewContentAlignment.MiddleLeft, Optional ByVal gcsColumnType As GridColumnType = GridColumnType.TextColumn)
        Try
            Dim oDateTextCol As New DataGridViewTextBoxColumn
            Dim oCheckBoxCol As New DataGridViewCheckBoxColumn
            Dim odgccComboBox As New DataGridViewComboBoxColumn
            sHeaderText = TranslateText(sHeaderText)

            Select Case gcsColumnType
                Case GridColumnType.ValidateColumn
                    With oCheckBoxCol
                        .HeaderText = sHeaderText
                        .DataPropertyName = sMappingName
                        .Width = iWidth

                        .ReadOnly = bReadOnly
                        .DefaultCellStyle.Alignment = enAlignment
                    End With
                    Return oCheckBoxCol
                Case GridColumnType.TextColumn
                    With oDateTextCol
                        .HeaderText = sHeaderText
                        .DataPropertyName = sMappingName
                        .Width = iWidth

                        .ReadOnly = bReadOnly
                        .DefaultCellStyle.Alignment = enAlignment
                    End With
                    Return oDateTextCol
                Case GridColumnType.ComboBoxColumn
                    With odgccComboBox
                        .HeaderText = sHeaderText
                        .DataPropertyName = sMappingName
                        .Width = iWidth

                        .ReadOnly = bReadOnly
                        .DefaultCellStyle.Alignment = enAlignment
                    End With
                    Return odgccComboBox
                Case Else
                    Return Nothing
            End Select

        Catch ERR As Exception
            MsgBox(ERR.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
    End Function
    ''' <summary>
    ''' Hit-tests the mouse position. Only a click that lands on a cell moves the current cell there
    ''' and selects its whole row, so clicks on headers or empty grid space change nothing.
    ''' </summary>
    Public Sub FullRowSelect(ByVal dg As DataGrid, ByVal e As MouseEventArgs)
        Dim MyPoint As New Point(e.X, e.Y)
        Dim MyTag As Object = MyPoint
        Dim MyHitTest As DataGrid.HitTestInfo = dg.HitTest(MyTag)
        If (MyHitTest.Type() = DataGrid.HitTestType.Cell) Then
            dg.CurrentCell = New DataGridCell(MyHitTest.Row, MyHitTest.Column)
            dg.Select(MyHitTest.Row)
        End If
    End Sub
    ''' <summary>
    ''' Thin wrapper that adds cSession.DealerCode to the web service call. Any failure goes back to
    ''' the caller.
    ''' </summary>
    Public Function GetNextReference(ByVal SiteID As Integer, ByVal WorkstationID As Integer, ByVal ObjectTypeID As Integer)
        Try
            Return oWS.GetNextReference(SiteID, WorkstationID, ObjectTypeID, cSession.DealerCode)
        Catch ERR As Exception
            Throw ERR
        End Try
    End Function
    ''' <summary>
    ''' Copies the login DataSet's tables into session properties. It works on a copy of ds, so the
    ''' logo columns added to tblCompany below do not change the caller's DataSet. ds must hold
    ''' tblEmployee, tblCompany, tblCountry, tblChannel, tblLocation, tblCampaignCode and
    ''' tblSiteIntegrationSupplierDetails; if one is missing, the Copy on it throws and the
    ''' exception is rethrown. Site and language data come from cSession, not from ds, so those
    ''' session values must be set first.
    ''' </summary>
    Public Sub LoadGlobalInformation(ByVal ds As DataSet)
        Try
            'Set Employee information
            Dim dsTemp As DataSet
            Dim dsLoadGlobalInformation As DataSet
            dsTemp = ds.Copy()

            Dim dsEmployee As New DataSet
            dsEmployee.Tables.Add(dsTemp.Tables("tblEmployee").Copy())
            cSession.EmployeeData = dsEmployee

            ' The display name is "FirstName LastName" from the first employee row only. With no
            ' rows, UserFullName keeps its earlier value.
            If dsEmployee.Tables(0).Rows.Count > 0 Then cSession.UserFullName = dsEmployee.Tables(0).Rows(0)("FirstName") + " " + dsEmployee.Tables(0).Rows(0)("LastName")

            'Set Site
            Dim dsSite As New DataSet
            ' The site table comes from the session. The language table is added only when the
            ' session's language DataSet has at least one table.
            dsSite.Tables.Add(cSession.LoggedInSite.Tables(0).Copy())
            If cSession.LoggedInLanguage.Tables.Count > 0 Then dsSite.Tables.Add(cSession.LoggedInLanguage.Tables(0).Copy())
            ' Tables(0) is the copied site table. The lookups below by the name "tblSite" rely on
            ' that copy carrying that table name.
            If dsSite.Tables(0).Rows.Count > 0 Then

                cSession.LogedInCountryID = dsSite.Tables("tblSite").Rows(0)("CountryID")
                cSession.CountryID = cSession.LogedInCountryID
                cSession.LogedInSiteName = dsSite.Tables("tblSite").Rows(0)("SiteName")

                ' Language name and ID are only updated when a language table with a row exists;
                ' otherwise the previous session values remain.
                If Not dsSite.Tables("tblLanguage") Is Nothing AndAlso dsSite.Tables("tblLanguage").Rows.Count > 0 Then
                    cSession.LogedInLanguageName = dsSite.Tables("tblLanguage").Rows(0)("Name")
                    cSession.LogedInLanguageID = dsSite.Tables("tblLanguage").Rows(0)("LanguageID")
                End If

                cSession.CurrencyID = dsSite.Tables("tblSite").Rows(0)("DefaultCurrencyID")
                cSession.CurrencySymbol = dsSite.Tables("tblSite").Rows(0)("DefaultCurrencySymbol")
                cSession.CurrencyName = dsSite.Tables("tblSite").Rows(0)("DefaultCurrencyName")
                ' Null values fall back to defaults: an empty ISO code and 0 for the
                ' refresh-after-sale flag.
                cSession.ISOCurrencyCode = IIf(IsDBNull(dsSite.Tables("tblSite").Rows(0)("DefaultISOCurrencyCode")), "", dsSite.Tables("tblSite").Rows(0)("DefaultISOCurrencyCode"))
                cSession.bRefreshDataAfterSale = IIf(IsDBNull(dsSite.Tables("tblSite").Rows(0)("bRefreshDataAfterSale")), 0, dsSite.Tables("tblSite").Rows(0)("bRefreshDataAfterSale"))
            End If

            'set company information
            dsLoadGlobalInformation = New DataSet

            ' bUseSiteLogo is added without a type, so it is a String column and the flag is
            ' stored as its text. SiteLogo is a byte-array column, so it can hold the site's
            ' Picture.
            dsTemp.Tables("tblCompany").Columns.Add("bUseSiteLogo")
            dsTemp.Tables("tblCompany").Columns.Add("SiteLogo", System.Type.GetType("System.Byte[]"))
            For Each rCompany As DataRow In dsTemp.Tables("tblCompany").Rows
                ' When the site table has no bUseSiteLogoInDespatchDocuments column or no row, every
                ' company row gets False and no logo. Otherwise every company row takes the first site
                ' row's flag and Picture.
                If dsSite.Tables("tblSite").Columns("bUseSiteLogoInDespatchDocuments") Is Nothing OrElse dsSite.Tables("tblSite").Rows.Count = 0 Then
                    rCompany("bUseSiteLogo") = False
                    rCompany("SiteLogo") = DBNull.Value
                Else
                    rCompany("bUseSiteLogo") = dsSite.Tables("tblSite").Rows(0)("bUseSiteLogoInDespatchDocuments")
                    rCompany("SiteLogo") = dsSite.Tables("tblSite").Rows(0)("Picture")
                End If
            Next
            ' The copy is taken after the loop, so CompanyData carries the site logo columns
            ' filled above.
            dsLoadGlobalInformation.Tables.Add(dsTemp.Tables("tblCompany").Copy())
            cSession.CompanyData = dsLoadGlobalInformation

            ' Search mode and brand values are taken from the first company row only.
            If dsLoadGlobalInformation.Tables(0).Rows.Count > 0 Then
                cSession.SearchCustomerFirst = dsLoadGlobalInformation.Tables("tblCompany").Rows(0)("SearchCustomerFirst")
                If Not IsNothing(dsLoadGlobalInformation.Tables("tblCompany").Rows(0).Item("BrandID")) Then
                    cSession.BrandID = dsLoadGlobalInformation.Tables("tblCompany").Rows(0).Item("BrandID")
                End If
                If Not IsNothing(dsLoadGlobalInformation.Tables("tblCompany").Rows(0).Item("BrandName")) Then
                    cSession.BrandName = dsLoadGlobalInformation.Tables("tblCompany").Rows(0).Item("BrandName")
                End If
                ' Settings are written to disk only when the brand differs from the saved one.
                ' sBrandName is refreshed only in that case too.
                If My.Settings.BrandID <> cSession.BrandID Then
                    My.Settings.BrandID = cSession.BrandID
                    My.Settings.BrandName = cSession.BrandName
                    My.Settings.Save()
                    sBrandName = My.Settings.BrandName
                End If

            End If

            ' The DB version is trimmed. When the column or the rows are missing,
            ' cSession.DBVersion keeps its earlier value.
            Dim SDBVersion As String = ""
            If Not dsLoadGlobalInformation.Tables("tblCompany").Columns("VersionDB") Is Nothing AndAlso dsLoadGlobalInformation.Tables("tblCompany").Rows.Count > 0 Then
                SDBVersion = Trim(dsLoadGlobalInformation.Tables("tblCompany").Rows(0).Item("VersionDB"))
                cSession.DBVersion = SDBVersion
            End If

            'Set Country
            Dim dsCountry As New DataSet
            ' Each lookup list is wrapped in its own new DataSet holding a copy of one table.
            dsCountry.Tables.Add(dsTemp.Tables("tblCountry").Copy())
            cSession.CountryList = dsCountry

            'Set Channels
            Dim dsChannel As New DataSet
            dsChannel.Tables.Add(dsTemp.Tables("tblChannel").Copy())
            cSession.ChannelList = dsChannel

            'Set Locations
            Dim dsLocation As New DataSet
            dsLocation.Tables.Add(dsTemp.Tables("tblLocation").Copy())
            cSession.LocationList = dsLocation

            ''Set Campaign
            Dim dsCampaign As New DataSet
            dsCampaign.Tables.Add(dsTemp.Tables("tblCampaignCode").Copy())
            cSession.CampaignList = dsCampaign

            ''Set Site Integration Suppliers
            Dim dsSiteIntegrationSuppliers As New DataSet
            dsSiteIntegrationSuppliers.Tables.Add(dsTemp.Tables("tblSiteIntegrationSupplierDetails").Copy())
            cSession.SiteIntegrationSuppliers = dsSiteIntegrationSuppliers

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Asks the web service whether the employee holds the permission, adding the session dealer
    ''' code. Errors go back to the caller.
    ''' </summary>
    Public Function AccessPermited(ByVal PermissionID As Integer, ByVal ApplicationID As Integer, ByVal EmployeeID As Integer) As Boolean
        Try
            Return oWS.AccessPermited(PermissionID, ApplicationID, EmployeeID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Same check, but the caller's bIsOverride variable is handed to the service call together
    ''' with the dealer code.
    ''' </summary>
    Public Function AccessPermited(ByVal PermissionID As Integer, ByVal ApplicationID As Integer, ByVal EmployeeID As Integer, ByRef bIsOverride As Boolean) As Boolean
        Try
            Return oWS.AccessPermited(PermissionID, ApplicationID, EmployeeID, bIsOverride, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Separate web service check used for sale returns, with the same arguments and error
    ''' handling.
    ''' </summary>
    Public Function AccessPermitedForSaleReturn(ByVal PermissionID As Integer, ByVal ApplicationID As Integer, ByVal EmployeeID As Integer) As Boolean
        Try
            Return oWS.AccessPermitedForSaleReturn(PermissionID, ApplicationID, EmployeeID, cSession.DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Local check with no service call: any row in cSession.EmployeeFunction matching FunctionID
    ''' grants access. For example, FunctionID 15 builds the filter "FunctionID=15". When nothing
    ''' matches, the not-permitted message is shown unless MsgShow is False. If the lookup throws,
    ''' the error is shown and the function ends with the Boolean default, False. OkOnly + OkOnly is
    ''' just OkOnly.
    ''' </summary>
    Public Function EmployeeAccessPermited(ByVal FunctionID As Integer, Optional ByVal MsgShow As Boolean = True) As Boolean
        Try
            Dim rowEmployeeAccess() As DataRow
            rowEmployeeAccess = cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & FunctionID.ToString)
            If rowEmployeeAccess.Length > 0 Then
                Return True
            Else
                If MsgShow Then MsgBox(mstrNotPermitedMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
                Return False
            End If
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
        End Try
    End Function
    ''' <summary>
    ''' True only when VerifyUserRight returns True for the fixed arguments 1027 and 2 and the
    ''' logged-in employee. The final False argument is passed to it unchanged.
    ''' </summary>
    Public Function IsCostShow() As Boolean
        Dim bIsCostShow As Boolean = False
        If (frmUserRightsValidate.VerifyUserRight(1027, 2, cSession.LogedInEmployeeID, False) = True) Then
            bIsCostShow = True
        End If
        Return bIsCostShow
    End Function
    ''' <summary>
    ''' Same lookup as EmployeeAccessPermited, but on a match it also returns the first matching
    ''' row's bIsOverride, treating null as False. When nothing matches, bIsOverride is left as the
    ''' caller passed it.
    ''' </summary>
    Public Function CheckUserRight(ByVal FunctionID As Integer, ByRef bIsOverride As Boolean, Optional ByVal MsgShow As Boolean = True) As Boolean
        Try
            Dim rowEmployeeAccess() As DataRow
            rowEmployeeAccess = cSession.EmployeeFunction.Tables(0).Select("FunctionID=" & FunctionID.ToString)
            If rowEmployeeAccess.Length > 0 Then

                bIsOverride = IIf(IsDBNull(rowEmployeeAccess(0)("bIsOverride")), False, rowEmployeeAccess(0)("bIsOverride"))
                Return True
            Else
                If MsgShow Then MsgBox(mstrNotPermitedMessage, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
                Return False
            End If
        Catch ex As Exception
            'This Function is used In some places in Common level. Throwing exceptions breaks Current functionality. Cause a full redesign 
            MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
        End Try
    End Function
    ''' <summary>
    ''' Merges the session site table into a fresh table, so inserting the "All" row does not change
    ''' cSession.SiteList. With AddAll, a row with SiteID 0 and the translated "&lt;&lt; All
    ''' &gt;&gt;" text goes to the top. The combo box then returns SiteID 0 as SelectedValue for
    ''' that choice.
    ''' </summary>
    Public Sub LoadSites(ByRef ComboBox As ComboBox, ByVal AddAll As Boolean)
        Try
            Dim dtSites As New DataTable
            Dim drSite As DataRow
            dtSites.Merge(cSession.SiteList.Tables("tblSite"))
            If AddAll Then
                drSite = dtSites.NewRow()
                drSite("SiteID") = 0
                drSite("Name") = TranslateText("<< All >>")
                dtSites.Rows.InsertAt(drSite, 0)
            End If
            With ComboBox
                .DataSource = dtSites
                .DisplayMember = "Name"
                .ValueMember = "SiteID"
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Gets the site's channels from the service (passing 0 as the second argument) and keeps the
    ''' rows whose bActive matches Active. The Boolean turns into text, giving the filter "bActive =
    ''' True" or "bActive = False".
    ''' </summary>
    Public Function SiteChannels(ByVal siteID As Integer, Optional ByVal Active As Boolean = True) As DataTable
        Try
            Dim dsSiteChannels As New DataSet
            Dim dtSiteChannels As DataTable
            dtSiteChannels = oWS.SiteChannelList(siteID, 0, cSession.DealerCode).Tables(0) ''EAT-273
            Dim drSiteChannels() As DataRow
            drSiteChannels = dtSiteChannels.Select("bActive = " & Active)
            dsSiteChannels.Merge(drSiteChannels)
            ' Merging an empty row array adds no table. In that case a Clone with the same columns
            ' and no rows is returned instead of Nothing.
            If dsSiteChannels.Tables.Count = 0 Then Return dtSiteChannels.Clone()
            Return dsSiteChannels.Tables(0)
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    'added for stop sale of Repackaged phones of the original channel
    Public Function AllSiteChannels(ByVal siteID As Integer, Optional ByVal Active As Boolean = True, Optional ByVal AllChannel As Integer = 1, Optional ByVal bWithoutFilter As Boolean = False) As DataTable
        Try
            Dim dsAllSiteChannels As New DataSet
            Dim dtAllSiteChannels As DataTable
            Dim drAllSiteChannels() As DataRow
            ' Works on a copy of the session's all-channel table, so filtering does not touch the
            ' session data. The AllChannel argument is passed in but not read by the code below.
            dtAllSiteChannels = cSession.AllChannelList.Tables("tblAllChannelList").Copy

            Dim dsSiteChannels As DataSet = New DataSet
            ' Side effect: when the copy has rows, cSession.dsSiteChannels is rebuilt from
            ' channels with ChannelID below 7 plus the service's report site channel list for the
            ' site.
            If Not dtAllSiteChannels Is Nothing AndAlso dtAllSiteChannels.Rows.Count > 0 Then
                dsSiteChannels.Merge(dtAllSiteChannels.Select("ChannelID < 7"))
                ' The table is renamed because DataSet.Merge matches tables by name, so a service
                ' table called tblSiteChannel merges into these rows instead of being added
                ' alongside them.
                dsSiteChannels.Tables(0).TableName = "tblSiteChannel"

                Dim dsRepackagesAndHoldingSites As DataSet = oWS.CustomizableReportSiteChannelList(siteID, cSession.DealerCode)
                dsSiteChannels.Merge(dsRepackagesAndHoldingSites)
                cSession.dsSiteChannels = dsSiteChannels
            End If
            ' bWithoutFilter returns every channel, active or not. Otherwise the result is
            ' filtered by bActive, and Nothing comes back when no row matches, unlike
            ' SiteChannels, which returns an empty clone.
            If bWithoutFilter = True Then
                Return dtAllSiteChannels
            End If
            drAllSiteChannels = dtAllSiteChannels.Select("bActive = " & Active)
            dsAllSiteChannels.Merge(drAllSiteChannels)
            If dsAllSiteChannels.Tables.Count > 0 Then
                Return dsAllSiteChannels.Tables(0)
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Fills cSession.EmployeeFunction for the logged-in employee, passing 2 as the second
    ''' argument, the same value IsCostShow passes. EmployeeAccessPermited and CheckUserRight read
    ''' this table. On failure the message is shown and the previous table is left in place.
    ''' </summary>
    Public Sub LoadEmployeeFunctions()
        Try
            Dim dsEmployeeFunction As DataSet = oWS.EmployeeFunctionList(cSession.LogedInEmployeeID, 2, cSession.DealerCode)
            cSession.EmployeeFunction = dsEmployeeFunction
        Catch ex As Exception
            MsgBox(ex.Message.ToString, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Shows the table in a modal frmDataView and disposes the form once it closes. Errors are
    ''' shown, not rethrown.
    ''' </summary>
    Public Sub DataViewer(ByVal dt As DataTable)
        Try
            Dim DataViewer As New frmDataView(dt)
            DataViewer.ShowDialog()
            DataViewer.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' DataSet overload, with the same modal show-then-dispose flow.
    ''' </summary>
    Public Sub DataViewer(ByVal ds As DataSet)
        Try
            Dim DataViewer As New frmDataView(ds)
            DataViewer.ShowDialog()
            DataViewer.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' DataView overload, with the same modal show-then-dispose flow.
    ''' </summary>
    Public Sub DataViewer(ByVal dv As DataView)
        Try
            Dim DataViewer As New frmDataView(dv)
            DataViewer.ShowDialog()
            DataViewer.Dispose()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.OkOnly, sApplicationName)
        End Try
    End Sub
    ''' <summary>
    ''' Loads site defaults and the payment method list from the service and sets country, site
    ''' name, currency ID and symbol from the first tblSite row. It sets fewer fields than
    ''' LoadGlobalInformation. There is no Try block, so a service error or an empty site table goes
    ''' straight to the caller.
    ''' </summary>
    Private Sub LoadSiteDefaults(ByVal SiteID As Integer)
        Dim dsSiteDefaults As DataSet = oWS.SiteDefultList(SiteID, cSession.DealerCode)
        cSession.PaymentMethod = oWS.PaymentMethodList(0, cSession.DealerCode)
        cSession.LogedInCountryID = dsSiteDefaults.Tables("tblSite").Rows(0)("CountryID")
        cSession.CountryID = cSession.LogedInCountryID
        cSession.LogedInSiteName = dsSiteDefaults.Tables("tblSite").Rows(0)("SiteName")
        cSession.CurrencyID = dsSiteDefaults.Tables("tblSite").Rows(0)("DefaultCurrencyID")
        cSession.CurrencySymbol = dsSiteDefaults.Tables("tblSite").Rows(0)("DefaultCurrencySymbol")
    End Sub
End Module
