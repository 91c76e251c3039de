' Keeps the session's cached inventory and trackable-item tables current, and holds smaller
' helpers used across the client: navigation-bar caption translation, the choice of retail screen,
' opening document bytes in an external viewer, VAT arithmetic, list lookups through Common.oWS,
' an email-template existence check and a MsgBox replacement.
' GetLatestInventoryAndTrackableItelList reads and rewrites cSession.dsCache. It fetches only rows
' newer than the latest timestamp already cached, merges them in, and replaces the trackable items
' of every product the server returned. Option Compare Text makes the string comparisons below
' case-insensitive, including the Select Case on file extensions and the type-name checks.
Option Compare Text
Imports System.Collections.Generic
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports System.IO
Imports System.Data.OleDb
Imports AxWMPLib
Imports System.Drawing.Imaging
Imports Calritro.View.Presenter
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.Shared
Imports System.Net.Mail
Imports Calritro.View.Common
Imports Calritro.View.Common.wsExternalUtilityServiceAPI

Partial Public Module mCommon

    Public Sub GetLatestInventoryAndTrackableItelList()
        Dim StartAt As Date = Nothing
        Dim OldDateTime As Date = Nothing
        Dim NewestDateTime As Date = Nothing
        Dim UpdateInventoryTrackableItemDs As New DataSet
        Dim TrackableItems As New DataSet
        Dim tblTrakableItem As DataRow()
        Dim counter As Integer
        Dim tempTrackable As DataSet
        Dim updateInventoryTrackableItemTickDs As DataSet
        Dim trackableItemRow As DataRow
        Dim ProductIDTracked As String = ""
        Try
            ' Works on a copy so that reading the cached inventory cannot change cSession.dsCache.
            ' A missing cache or an empty tblInventory falls back to SaleInitialDataList instead
            ' of an incremental fetch.
            tempTrackable = If(cSession.dsCache IsNot Nothing, cSession.dsCache.Copy(), Nothing)
            If ((tempTrackable Is Nothing) OrElse (tempTrackable.Tables("tblInventory") Is Nothing) OrElse (tempTrackable.Tables("tblInventory").Rows.Count <= 0)) Then
                SaleInitialDataList()
            Else
                UpdateInventoryTrackableItemDs.Tables.Add(tempTrackable.Tables("tblInventory").Copy)
                ' Compute returns an Object that is turned into text and parsed back, so this
                ' expects at least one non-null CreatedDate in the cached inventory.
                OldDateTime = Convert.ToDateTime(UpdateInventoryTrackableItemDs.Tables("tblInventory").Compute("MAX(CreatedDate)", "").ToString())
                ' MAX(UpdatedDate) is only read when some row has an UpdatedDate; otherwise the
                ' creation maximum stands in, so both values are always valid dates.
                If (UpdateInventoryTrackableItemDs.Tables("tblInventory").Select("UpdatedDate IS NOT NULL").Length() > 0) Then
                    NewestDateTime = Convert.ToDateTime(UpdateInventoryTrackableItemDs.Tables("tblInventory").Compute("MAX(UpdatedDate)", "").ToString())
                Else

                    NewestDateTime = OldDateTime
                End If
                ' The fetch starts at the later of the two maxima. If some row was updated after
                ' the newest row was created, the update time is used, so changes already cached
                ' are not requested again.
                If (NewestDateTime > OldDateTime) Then
                    StartAt = NewestDateTime
                Else
                    StartAt = OldDateTime
                End If
                updateInventoryTrackableItemTickDs = DecompressDataSet(Common.oWS.GetLatestInventoryAndTrackableItems(cSession.LogedInSiteID, StartAt, cSession.DealerCode), counter)
                If ((updateInventoryTrackableItemTickDs IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblInventory") IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblInventory").Rows.Count > 0)) Then
                    ' Merges into the live cache, not the copy. DataSet.Merge matches rows by
                    ' primary key where the table has one, so changed inventory rows update in
                    ' place rather than being added twice.
                    cSession.dsCache.Merge(updateInventoryTrackableItemTickDs.Tables("tblInventory").Copy)
                End If

                If ((updateInventoryTrackableItemTickDs IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblProduct") IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblProduct").Rows.Count > 0)) Then
                    ' Builds an unquoted comma list of the returned ProductIDs, e.g. rows with 5
                    ' and 12 give "5,12", which is inserted directly into the NOT IN filter below.
                    For Each trackableItemRow In updateInventoryTrackableItemTickDs.Tables("tblProduct").Rows
                        If trackableItemRow("ProductID") IsNot Nothing Then
                            If ProductIDTracked = "" Then
                                ProductIDTracked = trackableItemRow("ProductID").ToString.Trim
                            Else
                                ProductIDTracked += "," & trackableItemRow("ProductID").ToString.Trim
                            End If
                        End If
                    Next
                End If
                If Not ProductIDTracked = "" Then
                    ' Clone copies only the schema, giving an empty table to collect the trackable
                    ' items that are kept.
                    TrackableItems.Tables.Add(cSession.dsCache.Tables("tblTrackableItem").Clone)
                    ' Keeps trackable items whose product is not in the server's list. The rows
                    ' for listed products are dropped here and replaced by the server's rows at
                    ' the final merge. Select returns an empty array, not Nothing, when no row
                    ' matches, so the cache table may be replaced by an empty one.
                    tblTrakableItem = cSession.dsCache.Tables("tblTrackableItem").Select(String.Format("ProductID Not in ({0})", ProductIDTracked))
                    If tblTrakableItem IsNot Nothing Then
                        For Each trackableItemRow In tblTrakableItem
                            TrackableItems.Tables(0).ImportRow(trackableItemRow)
                        Next
                        tempTrackable = cSession.dsCache.Copy()
                        ' Constraints are cleared first so they cannot block removing the table
                        ' from the copied set. The rebuilt table is then put in its place and the
                        ' whole set is assigned back to the session.
                        tempTrackable.Tables("tblTrackableItem").Constraints.Clear()
                        tempTrackable.Tables.Remove("tblTrackableItem")
                        tempTrackable.Tables.Add(TrackableItems.Tables(0).Copy())
                        cSession.dsCache = tempTrackable.Copy()
                    End If
                End If
                If ((updateInventoryTrackableItemTickDs IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblTrackableItem") IsNot Nothing) AndAlso (updateInventoryTrackableItemTickDs.Tables("tblTrackableItem").Rows.Count > 0)) Then
                    ' Runs even when no products came back. In that case nothing was removed
                    ' above, and the server's trackable rows are only merged into the existing
                    ' table.
                    cSession.dsCache.Merge(updateInventoryTrackableItemTickDs.Tables("tblTrackableItem").Copy)
                End If
            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
    ''' <summary>
    ''' Walks the control tree depth-first, translating captions in place. Types are matched by
    ''' their name string, so any control whose class is called NaviBar, NaviBand or NaviGroup is
    ''' translated, whatever its namespace.
    ''' </summary>
    Public Sub TranslateNaviBars(ByVal control As Control)
        For Each ctrl As Control In control.Controls
            If (ctrl.GetType.Name = "NaviBar") Then
                ctrl.Text = Calritro.View.Common.mCommon.TranslateText(ctrl.Text)
            End If
            If (ctrl.GetType.Name = "NaviBand") Then
                ctrl.Text = Calritro.View.Common.mCommon.TranslateText(ctrl.Text)
            End If
            If (ctrl.GetType.Name = "NaviGroup") Then
                ' NaviGroup shows its Caption property rather than Text, so that property is the
                ' one translated.
                CType(ctrl, Guifreaks.NavigationBar.NaviGroup).Caption = Calritro.View.Common.mCommon.TranslateText(CType(ctrl, Guifreaks.NavigationBar.NaviGroup).Caption)
            End If
            ' Recurses into every control with children, so groups nested inside bands and bars
            ' are reached.
            If ctrl.Controls.Count > 0 Then
                TranslateNaviBars(ctrl)
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns True only when setting 1006 is true and the logged-in site's bUseOldRetailScreen
    ''' flag is also true, or when setting 1006 is absent altogether. A false, null or empty setting
    ''' returns False whatever the site flag says.
    ''' </summary>
    Public Function UseOldRetailScreen() As Boolean
        Dim mUseOldRetailScreen As Boolean
        Dim mIsLoggedInSiteIDUsingOldRetailScreen As Boolean
        Dim mtblSystemSetting As DataTable
        Dim mSystemSettingNewRetailScreenForSelectedSiteIDsRows As DataRow()
        Try
            mtblSystemSetting = cSession.SystemSettings.Tables("tblSystemSetting")
            mSystemSettingNewRetailScreenForSelectedSiteIDsRows = IIf(IsDBNull(mtblSystemSetting), Nothing, mtblSystemSetting.Select("SystemSettingID=1006"))
            mUseOldRetailScreen = False
            If (Not mSystemSettingNewRetailScreenForSelectedSiteIDsRows Is Nothing AndAlso mSystemSettingNewRetailScreenForSelectedSiteIDsRows.Length > 0 AndAlso Not mSystemSettingNewRetailScreenForSelectedSiteIDsRows(0) Is Nothing) Then
                ' A null or empty value counts as False; any other value is converted implicitly
                ' to Boolean.
                mUseOldRetailScreen = If(Common.IsNullOrEmpty(mSystemSettingNewRetailScreenForSelectedSiteIDsRows(0)("value")), False, mSystemSettingNewRetailScreenForSelectedSiteIDsRows(0)("value"))
            Else
                ' A missing setting row returns at once, before the site flag is read.
                Return True
            End If
            mIsLoggedInSiteIDUsingOldRetailScreen = False
            ' Each guard short-circuits, so a missing site dataset, table or row leaves the site
            ' flag False rather than throwing.
            If (Not cSession.LoggedInSite Is Nothing AndAlso Not cSession.LoggedInSite.Tables.Count <= 0 AndAlso Not cSession.LoggedInSite.Tables(0) Is Nothing AndAlso Not cSession.LoggedInSite.Tables(0).Rows.Count <= 0) Then
                mIsLoggedInSiteIDUsingOldRetailScreen = IIf(IsDBNull(cSession.LoggedInSite.Tables(0).Rows(0).Item("bUseOldRetailScreen")), False, cSession.LoggedInSite.Tables(0).Rows(0).Item("bUseOldRetailScreen"))
            End If
            If Not mUseOldRetailScreen Then
                Return False
            Else
                If mIsLoggedInSiteIDUsingOldRetailScreen Then
                    Return True
                Else
                    Return False
                End If
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Writes the bytes to a fixed file name in the temp folder, one per supported extension, and
    ''' opens it with the program Windows associates with that extension. Extensions other than the
    ''' five listed do nothing.
    ''' </summary>
    Public Sub ViewDocs(ByVal pdfData As Byte(), ByVal bytesLength As Long, ByVal sExtension As String)
        Dim FS As FileStream
        Try
            Select Case sExtension
                Case "PDF"
                    ' The old file is deleted first because FileMode.OpenOrCreate does not
                    ' truncate, and a shorter document would otherwise keep trailing bytes of the
                    ' previous one. If the earlier file is still held open, Delete throws and the
                    ' exception reaches the caller.
                    If File.Exists(System.IO.Path.GetTempPath() & "Temp.pdf") Then
                        File.Delete(System.IO.Path.GetTempPath() & "Temp.pdf")
                    End If
                    FS = New FileStream(System.IO.Path.GetTempPath() & "Temp.pdf", FileMode.OpenOrCreate, FileAccess.Write)
                    ' Writes the first bytesLength bytes, which must not exceed the array length;
                    ' the Long is narrowed to Integer for Write.
                    FS.Write(pdfData, 0, bytesLength)
                    FS.Close()
                    FS = Nothing
                    ' Process.Start on a document path uses the shell association, so the file
                    ' opens in whatever program is registered for that extension.
                    System.Diagnostics.Process.Start(System.IO.Path.GetTempPath() & "Temp.pdf")
                Case "DOC"
                    If File.Exists(System.IO.Path.GetTempPath() & "Temp.doc") Then
                        File.Delete(System.IO.Path.GetTempPath() & "Temp.doc")
                    End If
                    FS = New FileStream(System.IO.Path.GetTempPath() & "Temp.doc", FileMode.OpenOrCreate, FileAccess.Write)
                    FS.Write(pdfData, 0, bytesLength)
                    FS.Close()
                    FS = Nothing
                    System.Diagnostics.Process.Start(System.IO.Path.GetTempPath() & "Temp.doc")
                Case "DOCX"
                    If File.Exists(System.IO.Path.GetTempPath() & "Temp.docx") Then
                        File.Delete(System.IO.Path.GetTempPath() & "Temp.docx")
                    End If
                    FS = New FileStream(System.IO.Path.GetTempPath() & "Temp.docx", FileMode.OpenOrCreate, FileAccess.Write)
                    FS.Write(pdfData, 0, bytesLength)
                    FS.Close()
                    FS = Nothing
                    System.Diagnostics.Process.Start(System.IO.Path.GetTempPath() & "Temp.docx")
                Case "XLS"
                    If File.Exists(System.IO.Path.GetTempPath() & "Temp.xls") Then
                        File.Delete(System.IO.Path.GetTempPath() & "Temp.xls")
                    End If
                    FS = New FileStream(System.IO.Path.GetTempPath() & "Temp.xls", FileMode.OpenOrCreate, FileAccess.Write)
                    FS.Write(pdfData, 0, bytesLength)
                    FS.Close()
                    FS = Nothing
                    System.Diagnostics.Process.Start(System.IO.Path.GetTempPath() & "Temp.xls")
                Case "XLSX"
                    If File.Exists(System.IO.Path.GetTempPath() & "Temp.xlsx") Then
                        File.Delete(System.IO.Path.GetTempPath() & "Temp.xlsx")
                    End If
                    FS = New FileStream(System.IO.Path.GetTempPath() & "Temp.xlsx", FileMode.OpenOrCreate, FileAccess.Write)
                    FS.Write(pdfData, 0, bytesLength)
                    FS.Close()
                    FS = Nothing
                    System.Diagnostics.Process.Start(System.IO.Path.GetTempPath() & "Temp.xlsx")
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the VAT amount as the gross total minus the net total. Price, discount and
    ''' restocking fee are each rounded to 2 places away from zero, both gross and net, before the
    ''' subtraction. Example: price 9.99, rate 20, discount 1.00, fee 0 gives gross 11.99 - 1.20 =
    ''' 10.79 and net 8.99, so the result is 1.80.
    ''' </summary>
    Public Function GetUnitVAT(ByVal pPriceExcludingVAT As Decimal, ByVal pVATRate As Decimal, ByVal DiscoutnExVat As Decimal, ByVal RestockingFeeExVat As Decimal) As Decimal
        Dim VATWithoutRoundOFF As Decimal
        Dim VATWithRoundOff As Decimal
        Dim Difference As Decimal
        Try
            VATWithoutRoundOFF = (Math.Round(pPriceExcludingVAT * (100 + pVATRate) / 100, 2, MidpointRounding.AwayFromZero) _
                     - Math.Round(DiscoutnExVat * (100 + pVATRate) / 100, 2, MidpointRounding.AwayFromZero) _
                     - Math.Round(RestockingFeeExVat * (100 + pVATRate) / 100, 2, MidpointRounding.AwayFromZero))
            VATWithRoundOff = (Math.Round(pPriceExcludingVAT, 2, MidpointRounding.AwayFromZero) _
                     - Math.Round(DiscoutnExVat, 2, MidpointRounding.AwayFromZero) _
                     - Math.Round(RestockingFeeExVat, 2, MidpointRounding.AwayFromZero))

            Difference = VATWithoutRoundOFF - VATWithRoundOff
            Return Difference
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' Computes the same difference with no rounding at any step. For price 9.99, rate 20, discount
    ''' 1.00, fee 0 it gives 10.788 - 8.99 = 1.798, where GetUnitVAT gives 1.80.
    ''' </summary>
    Public Function GetUnitVATwithoutRoundOff(ByVal pPriceExcludingVAT As Decimal, ByVal pVATRate As Decimal, ByVal DiscoutnExVat As Decimal, ByVal RestockingFeeExVat As Decimal) As Decimal
        Dim VATWithoutRoundOFF As Decimal
        Dim VATWithRoundOff As Decimal
        Dim Difference As Decimal
        Try
            VATWithoutRoundOFF = ((pPriceExcludingVAT * (100 + pVATRate) / 100 _
                     - DiscoutnExVat * (100 + pVATRate) / 100 _
                     - RestockingFeeExVat * (100 + pVATRate) / 100))
            VATWithRoundOff = (pPriceExcludingVAT _
                       - DiscoutnExVat _
                       - RestockingFeeExVat)

            Difference = VATWithoutRoundOFF - VATWithRoundOff
            Return Difference
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ListStatementFormat() As DataSet
        Dim ds As DataSet
        Try
            ' Returns the service's dataset unchanged for the fixed report type 4 and the
            ' session's dealer.
            ds = Common.oWS.CustomizableReportTemplateByCustomizableReportTypeList(4, cSession.DealerCode)

            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    Public Function ListSource(ByVal mCustomerType As Integer) As DataSet
        Dim ds As DataSet
        Dim dr As DataRow
        Try
            ' Requests sources for the given customer type. The service's first table is assumed
            ' to have SourceID and Name columns, which the next lines fill.
            ds = Common.oWS.SourceList(0, mCustomerType, cSession.DealerCode)
            dr = ds.Tables(0).NewRow
            dr("SourceID") = 0
            dr("Name") = Calritro.View.Common.mCommon.TranslateText("<< Any >>")
            ' Inserts a SourceID 0 row with a translated "<< Any >>" label at index 0, so a list
            ' bound to this table offers it first.
            ds.Tables(0).Rows.InsertAt(dr, 0)

            Return ds
        Catch ex As Exception
            Throw ex
        End Try
    End Function
    ''' <summary>
    ''' True only when a cached template matches all four keys exactly and has non-null
    ''' TemplateContent. The default pSiteID of 0 matches only templates stored with SiteID 0, not
    ''' every site.
    ''' </summary>
    Public Function IsEmailTemplateExists(ByVal pEmailTypeID As Integer, ByVal pApplicationID As Integer, _
                                            Optional ByVal pLangCode As String = "en", _
                                            Optional ByVal pSiteID As Integer = 0) As Boolean


        Dim lPredicate1 As Predicate(Of EmailTemplate)

        ' The language comparison uses VB string equality, so under Option Compare Text "EN"
        ' matches "en".
        lPredicate1 = Function(template As EmailTemplate) _
            template.LanguageCode = pLangCode AndAlso _
            template.ApplicationID = pApplicationID AndAlso _
            template.SiteID = pSiteID AndAlso _
            template.EmailTypeID = pEmailTypeID


        Dim _objEmailtemplate As List(Of wsExternalUtilityServiceAPI.EmailTemplate)
        Dim _emailtemplate As wsExternalUtilityServiceAPI.EmailTemplate

        Try
            _objEmailtemplate = Calritro.View.Common.mCommon.GetEmailTemplateList()
            If Not _objEmailtemplate Is Nothing Then
                ' List.Find returns the first matching template, or Nothing when none matches.
                _emailtemplate = _objEmailtemplate.Find(lPredicate1)
                If Not _emailtemplate Is Nothing AndAlso _
                    Not _emailtemplate.TemplateContent Is Nothing Then
                    Return True
                End If
            End If
        Catch ex As Exception
            ' Errors are shown to the user and the function then returns False, so callers cannot
            ' tell a failure from a missing template.
            MsgBox(ex.Message, MsgBoxStyle.Critical, sApplicationName)
        End Try
        Return False

    End Function

    ''' <summary>
    ''' Declared in this module, so unqualified MsgBox calls that resolve here come to this wrapper
    ''' rather than to Interaction.MsgBox. Each branch tests for one exact MsgBoxStyle sum. For
    ''' example, YesNo (4) + Question (32) = 36 gives a Yes/No box with a question icon. Any sum not
    ''' listed, such as YesNo + Critical, falls through to the last branch.
    ''' </summary>
    Function MsgBox(Prompt As Object, Optional Buttons As MsgBoxStyle = MsgBoxStyle.OkOnly, Optional Title As Object = Nothing) As System.Windows.Forms.DialogResult
        If Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Question) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
        ElseIf Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Information) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Information)
        ElseIf Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
        ElseIf Buttons = (MsgBoxStyle.Information) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        ElseIf Buttons = (MsgBoxStyle.Exclamation) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf Buttons = (MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question)
        ElseIf Buttons = (MsgBoxStyle.AbortRetryIgnore) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.AbortRetryIgnore, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf Buttons = (MsgBoxStyle.OkOnly) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.None)
        ElseIf Buttons = (MsgBoxStyle.Critical) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
        ElseIf Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton2) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button2)
        ElseIf Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Information + MsgBoxStyle.DefaultButton2) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Asterisk, System.Windows.Forms.MessageBoxDefaultButton.Button2)
        ElseIf Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button3)
        ElseIf Buttons = (MsgBoxStyle.YesNoCancel + MsgBoxStyle.Question + MsgBoxStyle.DefaultButton3) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Question, System.Windows.Forms.MessageBoxDefaultButton.Button3)
        ElseIf Buttons = (MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf Buttons = (MsgBoxStyle.OkCancel + MsgBoxStyle.Information) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Information)
        ElseIf Buttons = (MsgBoxStyle.YesNoCancel + MsgBoxStyle.Information) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNoCancel, System.Windows.Forms.MessageBoxIcon.Information)
        ElseIf Buttons = (MsgBoxStyle.Exclamation) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf Buttons = (MsgBoxStyle.Information) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
        ElseIf Buttons = (MsgBoxStyle.MsgBoxHelp) Then
            ' MsgBoxHelp alone is shown as an OK/Cancel box with a question icon; no help button
            ' is added.
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OKCancel, System.Windows.Forms.MessageBoxIcon.Question)
        ElseIf Buttons = (MsgBoxStyle.OkCancel) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OKCancel)
        ElseIf Buttons = (MsgBoxStyle.OkOnly) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.OK)
        ElseIf Buttons = (MsgBoxStyle.Question) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo, System.Windows.Forms.MessageBoxIcon.Question)
        ElseIf Buttons = (MsgBoxStyle.RetryCancel) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.RetryCancel, System.Windows.Forms.MessageBoxIcon.Exclamation)
        ElseIf Buttons = (MsgBoxStyle.SystemModal) Then
            Return MessageBox.Show(Prompt, Title)
        ElseIf Buttons = (MsgBoxStyle.YesNo) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNo)
        ElseIf Buttons = (MsgBoxStyle.YesNoCancel) Then
            Return MessageBox.Show(Prompt, Title, System.Windows.Forms.MessageBoxButtons.YesNoCancel)
        Else
            ' Only this fallback translates the prompt, looking it up with the "MSG_" prefix. The
            ' branches above show the prompt text as passed. The MsgBoxResult returned is
            ' converted to DialogResult by value.
            Return Interaction.MsgBox(Calritro.View.Common.mCommon.TranslateText(Prompt, "MSG_"), Buttons, Title)
        End If

    End Function

    ''' <summary>
    ''' Maps 1 to 7, 3 to 9 and 6 to 6; every other input, including 0 and negative numbers, returns
    ''' 0.
    ''' </summary>
    Public Function GetEmailTemplateTypeForCustomerTransactions(ByVal type As Integer) As Integer
        Try
            Select Case type
                Case 1
                    Return 7
                Case 3
                    Return 9
                Case 6
                    Return 6
                Case Else
                    Return 0
            End Select
        Catch ex As Exception
            Throw ex
        End Try
    End Function

End Module
