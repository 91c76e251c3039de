' Fills the sale connection wizard's services grid from a list of supplier service options. Each
' option's rate is grossed up by VAT and the option is matched to a cached product within the
' connection definition's product classes, then added as a dtService row; unmatched options marked
' to be enabled are also logged in dtServiceCodeStatus. Rows are then pre-ticked by their
' optional, enabled, deposit and charge flags, bound to dgvServices, shaded and locked. OK is
' enabled only when no shown row lacks a product, and CalCulateMRC runs last. Option Compare Text
' makes string comparisons in this file case-insensitive, so the lowercase "s" tests also match
' "S".
Option Compare Text

Imports Salestar.Reports.cReports
Imports Calritro.View.Common.cSession
Imports Calritro.View.Common.wsNetworkIntegration
Imports calritro.cardtransaction.cDTO
Imports Calritro.View.Common.cFunctions
Imports Salestar.PDFGenarator

Imports System.Web
Imports BarTender
Imports Spire.Pdf

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase

    ''' <summary>
    ''' Relies on iConnectionDefinitionID, dtConnectionDefinitionComponentProductClass and dtService
    ''' being set beforehand. Rows are appended to dtService, which this method does not clear, and
    ''' any exception is shown in a message box rather than raised.
    ''' </summary>
    Sub SetServiceGridViewData(ByVal listServiceOption As List(Of Calritro.View.Common.wsNetworkIntegration.ServiceOption))
        Try
            SetServiceGridStyles()
            ' A new table is made on each call, but its columns are added only once a non-null
            ' option is seen, so an empty list leaves it with no columns.
            dtServiceCodeStatus = New DataTable("tblServiceCodeStatus")

            Dim bIsProductExist As Boolean = False

            For Each so In listServiceOption
                If Not so Is Nothing Then
                    ' Changes the caller's object in place. A rate of 10 with GenaricVatRate 20
                    ' becomes 10 * 120 / 100 = 12, and calling again with the same objects would
                    ' add VAT twice.
                    so.Rate = so.Rate * ((100 + GenaricVatRate) / 100)
                    If Not dtServiceCodeStatus.Columns.Contains("ServiceCode") Then
                        dtServiceCodeStatus.Columns.Add("ServiceCode", Type.GetType("System.String"))
                    End If
                    If Not dtServiceCodeStatus.Columns.Contains("Status") Then
                        dtServiceCodeStatus.Columns.Add("Status", Type.GetType("System.String"))
                    End If
                    If Not dtServiceCodeStatus.Columns.Contains("ProductExist") Then
                        dtServiceCodeStatus.Columns.Add("ProductExist", Type.GetType("System.String"))
                    End If
                    If Not dtServiceCodeStatus.Columns.Contains("ServiceType") Then
                        dtServiceCodeStatus.Columns.Add("ServiceType", Type.GetType("System.String"))
                    End If
                    If Not dtServiceCodeStatus.Columns.Contains("ServiceTypeDescription") Then
                        dtServiceCodeStatus.Columns.Add("ServiceTypeDescription", Type.GetType("System.String"))
                    End If

                    Dim drSysSettingGetMissingServiceMapping As DataRow
                    ' Setting 137 decides whether options with no matching product still get a
                    ' row, flagged NotExist. When the setting is missing, the flag keeps the value
                    ' from an earlier iteration, which starts as False.
                    If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=137").Length > 0 Then
                        drSysSettingGetMissingServiceMapping = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=137")(0)
                        bIsProductExist = If(IsDBNull(drSysSettingGetMissingServiceMapping("Value")), False, CBool(drSysSettingGetMissingServiceMapping("Value")))
                    End If

                    Dim sProductClassSelectStr As String = ""
                    sProductClassSelectStr += "ProductClassID in ("
                    Dim drConnectionDefinitionComponentProductClass As DataRow
                    ' Builds a filter such as "ProductClassID in (5 ,7  )". The Remove below drops
                    ' the trailing comma left after the last ID; with no class, no product matches.
                    For Each drConnectionDefinitionComponentProductClass In dtConnectionDefinitionComponentProductClass.Select("ConnectionDefinitionID=" & iConnectionDefinitionID)
                        sProductClassSelectStr = sProductClassSelectStr & drConnectionDefinitionComponentProductClass("ProductClassID") & " ,"
                    Next

                    If sProductClassSelectStr.EndsWith(",") Then
                        sProductClassSelectStr = sProductClassSelectStr.Remove(sProductClassSelectStr.Length - 1, 1) & " )"
                    Else
                        sProductClassSelectStr = "False"
                    End If

                    If Not cSession.dsCache.Tables("tblProduct") Is Nothing Then
                        ' The product class filter limits matches to products of the current
                        ' connection definition, and only the first match is used below.
                        Dim drProduct() As DataRow = cSession.dsCache.Tables("tblProduct").Select("IntegSupplierProductCode = '" & so.Code & "' AND  " & sProductClassSelectStr)

                        If Not drProduct Is Nothing Then
                            If drProduct.Length > 0 Then
                                ' The 17 values are positional and must follow dtService's column
                                ' order. For a matched product the charge column takes the
                                ' product's monthlycharge (0 when null) instead of the
                                ' VAT-adjusted so.Rate, NotExist is False and the product's ID is
                                ' kept.
                                dtService.Rows.Add(New Object() {False, so.Code, so.Name, so.Type, _
                                                        IIf(so.Type = "S", "Service", "Feature"), _
                                                        so.IsFreeBooster, so.IsChargeableBooster, so.IsOptional.ToString, so.IsToBeEnabled.ToString, so.DepositAmount, _
                                                        IIf(IsDBNull(drProduct(0)!monthlycharge), 0, drProduct(0)!monthlycharge), so.OnOffCost, False, _
                                                        drProduct(0)("ProductID").ToString, _
                                                        IIf(so.IsFreeBooster, "Yes", "No"), IIf(so.IsOptional, "Yes", "No"), IIf(so.IsToBeEnabled, "Yes", "No")})
                            Else
                                If bIsProductExist Then
                                    ' An unmatched option is shown only when setting 137 is on. It
                                    ' keeps the VAT-adjusted rate, NotExist True and ProductID
                                    ' "0", which later paints it gray and keeps OK disabled.
                                    dtService.Rows.Add(New Object() {False, so.Code, so.Name, so.Type, _
                                                        IIf(so.Type = "s", "service", "feature"), so.IsFreeBooster, _
                                                        so.IsChargeableBooster, so.IsOptional.ToString, _
                                                        so.IsToBeEnabled.ToString, so.DepositAmount, so.Rate, so.OnOffCost, True, "0", _
                                                        IIf(so.IsFreeBooster, "yes", "no"), IIf(so.IsOptional, "yes", "no"), IIf(so.IsToBeEnabled, "yes", "no")})
                                    ' Only unmatched options meant to be enabled are logged, with
                                    ' Status "false" and ProductExist "0".
                                    If so.IsToBeEnabled Then
                                        dtServiceCodeStatus.Rows.Add(New Object() {so.Code, "false", "0", so.Type, _
                                                                                   IIf(so.Type = "s", "service", "feature")})
                                    End If
                                End If
                            End If
                        Else
                            If so.IsToBeEnabled Then
                                dtServiceCodeStatus.Rows.Add(New Object() {so.Code, "False", "0", so.Type, IIf(so.Type = "S", "Service", "Feature")})
                            End If
                        End If
                    Else
                        ' With no cached product table at all, every option counts as unmatched,
                        ' and unlike the branch above nothing is written to dtServiceCodeStatus.
                        If bIsProductExist Then
                            dtService.Rows.Add(New Object() {False, so.Code, so.Name, so.Type, _
                                                        IIf(so.Type = "S", "Service", "Feature"), so.IsFreeBooster, _
                                                        so.IsChargeableBooster, so.IsOptional.ToString, _
                                                        so.IsToBeEnabled.ToString, so.DepositAmount, so.Rate, so.OnOffCost, True, "0", _
                                                        IIf(so.IsFreeBooster, "Yes", "No"), IIf(so.IsOptional, "Yes", "No"), IIf(so.IsToBeEnabled, "Yes", "No")})
                        End If
                    End If
                End If
            Next

            ' Pre-selection pass. The outer test picks rows that map to a product and are
            ' mandatory, or are enabled optional services or features with no deposit and no
            ' charge, or are optional features not to be enabled. IsOptional and IsToBeEnabled
            ' were stored via ToString, so they are compared as "True"/"False" text.
            For Each dr As DataRow In dtService.Rows
                If (IIf(IsDBNull(dr!NotExist), False, dr!NotExist) = False AndAlso IIf(IsDBNull(dr!IsOptional), False, dr!IsOptional) = False) _
                    OrElse (IIf(IsDBNull(dr!NotExist), False, dr!NotExist) = False AndAlso IIf(IsDBNull(dr!Type), "", dr!Type) = "S" AndAlso IIf(IsDBNull(dr!IsToBeEnabled), False, dr!IsToBeEnabled) = True AndAlso IIf(IsDBNull(dr!IsOptional), False, dr!IsOptional) = True AndAlso IIf(IsDBNull(dr!DepositAmount), 0, dr!DepositAmount) = 0 AndAlso IIf(IsDBNull(dr!Rate), 0, dr!Rate) = 0) _
                    OrElse (IIf(IsDBNull(dr!NotExist), False, dr!NotExist) = False AndAlso IIf(IsDBNull(dr!Type), "", dr!Type) = "F" AndAlso IIf(IsDBNull(dr!IsToBeEnabled), False, dr!IsToBeEnabled) = True AndAlso IIf(IsDBNull(dr!IsOptional), False, dr!IsOptional) = True AndAlso IIf(IsDBNull(dr!DepositAmount), 0, dr!DepositAmount) = 0 AndAlso IIf(IsDBNull(dr!Rate), 0, dr!Rate) = 0) _
                    OrElse (IIf(IsDBNull(dr!NotExist), False, dr!NotExist) = False AndAlso IIf(IsDBNull(dr!Type), "", dr!Type) = "F" AndAlso IIf(IsDBNull(dr!IsToBeEnabled), False, dr!IsToBeEnabled) = False AndAlso IIf(IsDBNull(dr!IsOptional), False, dr!IsOptional) = True) Then
                    ' Mandatory rows and rows marked to be enabled are ticked, so an optional
                    ' feature not to be enabled passes the outer test but stays unticked.
                    If (IIf(IsDBNull(dr!IsOptional), "", dr!IsOptional) = "False" Or IIf(IsDBNull(dr!IsToBeEnabled), "", dr!IsToBeEnabled) = "True") AndAlso dr!NotExist = "False" Then
                        dr!Selected = True
                    End If
                    If IIf(IsDBNull(dr!Type), "", dr!Type) = "S" And IIf(IsDBNull(dr!IsOptional), "", dr!IsOptional) = "True" And IIf(IsDBNull(dr!IsToBeEnabled), "", dr!IsToBeEnabled) = "True" And dr!DepositAmount = 0 And dr!Rate = 0 AndAlso dr!NotExist = "False" Then
                        dr!Selected = True
                    ElseIf IIf(IsDBNull(dr!Type), "", dr!Type) = "F" And IIf(IsDBNull(dr!IsOptional), "", dr!IsOptional) = "True" And IIf(IsDBNull(dr!IsToBeEnabled), "", dr!IsToBeEnabled) = "True" And dr!DepositAmount = 0 And dr!Rate = 0 AndAlso dr!NotExist = "False" Then
                        dr!Selected = True
                    End If
                Else
                    'check CurrentCode reserved
                    If lstServiceOptionCode Is Nothing OrElse lstServiceOptionCode.Count = 0 Then
                        ' Rows failing the outer test get the same ticking rules only when
                        ' lstServiceOptionCode is unset or empty; otherwise their Selected value
                        ' stays False as added. Rows flagged NotExist are never ticked, since
                        ' every rule needs NotExist "False".
                        If (IIf(IsDBNull(dr!IsOptional), "", dr!IsOptional) = "False" Or IIf(IsDBNull(dr!IsToBeEnabled), "", dr!IsToBeEnabled) = "True") AndAlso dr!NotExist = "False" Then
                            dr!Selected = True
                        End If
                        If IIf(IsDBNull(dr!Type), "", dr!Type) = "S" And IIf(IsDBNull(dr!IsOptional), "", dr!IsOptional) = "True" And IIf(IsDBNull(dr!IsToBeEnabled), "", dr!IsToBeEnabled) = "True" And dr!DepositAmount = 0 And dr!Rate = 0 AndAlso dr!NotExist = "False" Then
                            dr!Selected = True
                        ElseIf IIf(IsDBNull(dr!Type), "", dr!Type) = "F" And IIf(IsDBNull(dr!IsOptional), "", dr!IsOptional) = "True" And IIf(IsDBNull(dr!IsToBeEnabled), "", dr!IsToBeEnabled) = "True" And dr!DepositAmount = 0 And dr!Rate = 0 AndAlso dr!NotExist = "False" Then
                            dr!Selected = True
                        End If
                    End If
                End If
            Next

            ' Binding happens only after all rows are built and ticked, so the grid shows the
            ' final Selected values.
            dgvServices.DataSource = dtService
            SetServiceGrirdColumnOrder()
            For i As Integer = 0 To dgvServices.Columns.Count - 1
                ' With Programmatic sort mode, clicking a header does not reorder the rows by
                ' itself.
                dgvServices.Columns(i).SortMode = DataGridViewColumnSortMode.Programmatic
            Next
            dgvServices.Columns("NotExist").Visible = False
            dgvServices.Columns("Type").Visible = False
            Dim strCodeNeedToAddMapping As String = ""
            bAllServiceExist = True
            '#########################################Set ViewMode##############################
            Dim dgvr As DataGridViewRow
            For Each dgvr In dgvServices.Rows
                ' Gray rows are unmapped options. Their codes are joined with a trailing pipe, for
                ' example "A1|B2|", ready for the clipboard.
                If dgvr.Cells("NotExist").Value = "True" Then
                    dgvr.DefaultCellStyle.BackColor = Drawing.Color.Gray
                    bAllServiceExist = False
                    strCodeNeedToAddMapping += dgvr.Cells("Code").Value.ToString() & "|"
                ElseIf (dgvr.Cells("NotExist").Value = "False" AndAlso dgvr.Cells("IsOptional").Value = "False") _
                    OrElse (dgvr.Cells("NotExist").Value = "False" AndAlso dgvr.Cells("Type").Value = "S" AndAlso dgvr.Cells("IsToBeEnabled").Value = "True" AndAlso dgvr.Cells("IsOptional").Value = "True" AndAlso dgvr.Cells("DepositAmount").Value = 0 AndAlso dgvr.Cells("Rate").Value = 0) _
                    OrElse (dgvr.Cells("NotExist").Value = "False" AndAlso dgvr.Cells("Type").Value = "F" AndAlso dgvr.Cells("IsToBeEnabled").Value = "True" AndAlso dgvr.Cells("IsOptional").Value = "True" AndAlso dgvr.Cells("DepositAmount").Value = 0 AndAlso dgvr.Cells("Rate").Value = 0) _
                    OrElse (dgvr.Cells("NotExist").Value = "False" AndAlso dgvr.Cells("Type").Value = "F" AndAlso dgvr.Cells("IsToBeEnabled").Value = "False" AndAlso dgvr.Cells("IsOptional").Value = "True") Then
                    ' Silver rows meet the same conditions as the pre-selection test and are made
                    ' read-only, so their ticks cannot be changed by the user.
                    dgvr.DefaultCellStyle.BackColor = Drawing.Color.Silver
                    dgvr.ReadOnly = True
                End If
            Next
            '###########################################################################################################
            'Ask if want to copy CodeNeedToAddMapping
            If Not bAllServiceExist Then
                If MessageBox.Show("The services indicated in dark gray are not available in the system, and you must map these services in order to proceed." & vbCrLf & vbCrLf & "Do you want to copy the unmapped services to clipboard?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                    CopyToClipBoard(strCodeNeedToAddMapping)
                End If
                ' Any unmapped row puts the form in read-only mode, shows all rows and keeps OK
                ' disabled.
                bReadOnlyAll = True
                rbtAll.Checked = True
                btnOK.Enabled = False
            Else
                ' The filter handler runs with rbtAll as sender before rbtFreeBoosters is checked,
                ' and only then is OK enabled.
                rbtFreeBoosters.Select()
                rbtFilter_CheckedChanged(rbtAll, New EventArgs)
                btnOK.Enabled = True
                rbtFreeBoosters.Checked = True
            End If
            ' Runs after binding and ticking, so CalCulateMRC sees the grid's final selection in
            ' both branches.
            CalCulateMRC()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
