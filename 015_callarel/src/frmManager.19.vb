Option Compare Text

Imports Calritro.View.UserControls
Imports callarel.mCommon
Imports Calritro.View.Common
Imports Save = Calritro
Imports Calritro.View.Presenter
Imports Calritro.Reports
Imports Calritro.View
Imports System.Math
Imports System.Data.SqlClient
Partial Public Class frmManager
    Inherits ReportPageBase
#Region "Local Varibales"
    'Should only be used to record the rule ID that is currently used. 
#End Region

#Region "Methods"



#Region "Local Form Cotrol"
    'This function check if printers need to be setup, and also ask user if they wnat to go to the System tab to setup printers
    Private Function SetUpPrinterIfNeeded(Optional ByVal PickLsit As Boolean = False) As Boolean
        Try

            ' Pick lists use their own printer setting; everything else checks the report printer.
            If PickLsit Then
                If cSession.PickListPrinter Is Nothing OrElse cSession.PickListPrinter.Trim = "" Then

                    'Ask user if they want to goto system tab to setup printers
                    If MsgBox(GetResourceString("frmPickList_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                        'Go to system tab
                        Dim frmSystemOpen As New frmSystem
                        frmSystemOpen.CalritroOwner = Me
                        frmSystemOpen.StartPosition = FormStartPosition.CenterParent
                        ' The setting is read again after the dialog closes, because the user may
                        ' close System without choosing a printer.
                        frmSystemOpen.ShowDialog()
                        ' ShowDialog does not dispose the form on close, so it is disposed here.
                        frmSystemOpen.Dispose()
                        If cSession.PickListPrinter Is Nothing OrElse cSession.PickListPrinter.Trim = "" Then Return False

                        Return True
                    Else
                        Return False
                    End If
                Else
                    Return True
                End If

            Else


                If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then
                    'Ask user if they want to goto system tab to setup printers
                    If MsgBox(GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.Question + MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                        'Go to system tab
                        Dim frmSystemOpen As New frmSystem
                        frmSystemOpen.CalritroOwner = Me
                        frmSystemOpen.StartPosition = FormStartPosition.CenterParent
                        frmSystemOpen.ShowDialog()
                        frmSystemOpen.Dispose()
                        If cSession.ReportPrinter Is Nothing OrElse cSession.ReportPrinter.Trim = "" Then Return False
                        Return True

                    Else
                        Return False
                    End If
                Else
                    Return True
                End If

            End If

        Catch ex As Exception
            ' After an error the function returns the default False.
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function


    ''' <summary>
    ''' This function checks if a form is loaded under the parent form of current form. If it is loaded, then bring it to front, if not, return false and let child form load it.
    ''' </summary>
    ''' <param name="FormName">Form name of the form name in the ownedForms list</param>
    ''' <returns>True - form is loaded and brought to the front. False - form is not loaded </returns>
    ''' <remarks>This function locked on the full name for the ownedForms. Bu if the parent is frmMaiNMDI, then ownes the frmLogin as well as frmMain. So we need to make sure only the fromMain is looped</remarks>


    Public Function FormLoaded(ByVal FormName As String) As Boolean
        'With Me (ParentForm) if parent is frmMainTabbed, then still check under frmMain, not  frmMain tabbed

        If Not Me.ParentForm Is Nothing Then
            ' Name matching is case-insensitive because of Option Compare Text, and only the first
            ' match is raised.
            For Each formNext As Form In Me.ParentForm.OwnedForms
                If FormName = formNext.Name Then
                    ' Restoring first makes a minimized form visible before it is brought forward.
                    formNext.WindowState = FormWindowState.Normal
                    formNext.BringToFront()
                    Return True
                End If
            Next
        ElseIf Me.Name = "frmMain" Then
            For Each formNext As Form In Me.OwnedForms
                If FormName = formNext.Name Then
                    formNext.WindowState = FormWindowState.Normal
                    formNext.BringToFront()
                    Return True
                End If
            Next
        End If

        Return False
    End Function

    Public Function FormLoadedLayaway(ByVal FormName As String) As Boolean

        ' The first open form with this name decides; a hidden one gives False and later forms are
        ' not checked. Nothing is brought forward here.
        For Each formNext As Form In My.Application.OpenForms
            If formNext.Name = FormName Then
                If formNext.Visible = True Then
                    Return True
                Else
                    Return False
                End If
            End If
        Next

        Return False
    End Function
    Public Function FormLoadedInTabbed(ByVal FormName As String) As Boolean
        ' Tab keys are form names; a window opened on its own (not in frmMainTabbed) has no tabs.
        Dim frm As frmMainTabbed = ParentForm
        If frm Is Nothing Then Return False
        If frm.tcMain.TabPages.ContainsKey(FormName) Then
            ' Selecting the tab is what brings the form forward in the tabbed layout.
            frm.tcMain.SelectedIndex = frm.tcMain.TabPages.IndexOfKey(FormName)
            Return True
        Else
            Return False
        End If

    End Function

#End Region

#Region "Javanna"

    ''' <summary>
    ''' Builds one invoice from every line of a fulfilment order, saves it and returns the new
    ''' InvoiceID. On any exception the message is shown and the function returns 0.
    ''' </summary>
    Private Function RaiseInvoice(ByVal iFulfilmentOrderID As Integer) As Integer

        Try
            Dim oInvoiceRow, oSaleOrderRow As DataRow
            Dim dblAverageCost As Decimal = 0
            Dim dsAverageCost, dsInvoice As DataSet
            dsInvoice = oWS.SaleOrderSearchForFulfilmentInvoice(iFulfilmentOrderID, cSession.LogedInSiteID, cSession.DealerCode)
            If Not IsNothing(dsInvoice.Tables("tblSaleOrderSearch")) Then
                ' Rows(0) needs at least one search row; an empty result raises and ends in the
                ' Catch. A null ChannelID is looked up as 5.
                Dim dRowTaxRule() As DataRow = cSession.ChannelList.Tables("tblChannel").Select("ChannelID = " & IIf(IsDBNull(dsInvoice.Tables("tblSaleOrderSearch").Rows(0)("ChannelID")), 5, dsInvoice.Tables("tblSaleOrderSearch").Rows(0)("ChannelID")))
                ' TaxRuleID is a form field, so if no channel row matches, the rule from the
                ' previous call is kept.
                If dRowTaxRule.Length > 0 Then TaxRuleID = IIf(IsDBNull(dRowTaxRule(0)("TaxRuleID")), 2, dRowTaxRule(0)("TaxRuleID"))
                For Each oRow As DataRow In dsInvoice.Tables("tblSaleOrderSearch").Rows
                    oSaleOrderRow = dsInvoice.Tables("tblInvoiceDetail").NewRow
                    oSaleOrderRow("SaleOrderDetailID") = oRow("SaleOrderDetailID")
                    oSaleOrderRow("DespatchDetailID") = oRow("DespatchDetailID")
                    oSaleOrderRow("ProductID") = oRow("ProductID")
                    oSaleOrderRow("ProductCode") = oRow("ProductCode")
                    oSaleOrderRow("ProductDescription") = oRow("ProductDescription")
                    oSaleOrderRow("Quantity") = oRow("Quantity")
                    oSaleOrderRow("Price") = oRow("Price")
                    oSaleOrderRow("Discount") = oRow("Discount")
                    oSaleOrderRow("Tax") = oRow("Tax")
                    oSaleOrderRow("Total") = Math.Round(oRow("Total"), 2, MidpointRounding.AwayFromZero)
                    oSaleOrderRow("RestockingFee") = 0
                    dblAverageCost = 0
                    dsAverageCost = oWS.ProductCountryAverageCostList(oRow("ProductID"), cSession.CountryID, cSession.DealerCode)
                    If Not IsNothing(dsAverageCost) Then
                        If dsAverageCost.Tables(0).Rows.Count > 0 AndAlso Not IsDBNull(dsAverageCost.Tables(0).Rows(0)("AverageCost")) Then
                            ' dblAverageCost is reset to 0 for each line and only replaced
                            ' when the lookup returns a non-null cost.
                            dblAverageCost = dsAverageCost.Tables(0).Rows(0)("AverageCost")
                        End If
                    End If
                    oSaleOrderRow("AverageCost") = dblAverageCost
                    dsInvoice.Tables("tblInvoiceDetail").Rows.Add(oSaleOrderRow)
                Next

            End If


            Dim decTotal, decTax, decDiscount, decTotalAmount As Decimal
            Dim strNotes As String
            For Each oRow As DataRow In dsInvoice.Tables("tblInvoiceDetail").Rows

                ' Rule 1 rounds each line after multiplying by quantity, rule 2 rounds the unit
                ' value first. Price 1.005 x 3 gives 3.02 under rule 1 and 1.01 x 3 = 3.03 under
                ' rule 2. Any other rule adds nothing, leaving all totals at zero.
                If TaxRuleID = 1 Then

                    decTotalAmount += Math.Round(oRow("Price") * oRow("Quantity"), 2, MidpointRounding.AwayFromZero)
                    decTax += Math.Round(oRow("Tax") * oRow("Quantity"), 2, MidpointRounding.AwayFromZero)
                    decDiscount += Math.Round(oRow("Discount") * oRow("Quantity"), 2, MidpointRounding.AwayFromZero)
                ElseIf TaxRuleID = 2 Then
                    decTotalAmount += Math.Round(oRow("Price"), 2, MidpointRounding.AwayFromZero) * oRow("Quantity")
                    decTax += Math.Round(oRow("Tax"), 2, MidpointRounding.AwayFromZero) * oRow("Quantity")
                    decDiscount += Math.Round(oRow("Discount"), 2, MidpointRounding.AwayFromZero) * oRow("Quantity")
                End If

            Next
            ' For example, 100.00 amount + 20.00 tax - 5.00 discount gives 115.00.
            decTotal = decTotalAmount + decTax - decDiscount


            strNotes = ""

            If Not IsNothing(dsInvoice.Tables("tblSaleOrderSearch")) AndAlso dsInvoice.Tables("tblSaleOrderSearch").Rows.Count > 0 Then


                For Each odRow As DataRow In dsInvoice.Tables("tblSaleOrderSearch").Rows
                    ' Each note is kept with a trailing ";", so "A" and "B" become "A;B;".
                    If Not IsDBNull(odRow("Note")) AndAlso odRow("Note") <> "" Then
                        strNotes += odRow("Note") & ";"
                    End If
                Next
            End If

            ' Notes over 500 characters are cut to 495 plus "...", 498 in all.
            If strNotes.Trim.Length > 500 Then
                strNotes = strNotes.Trim.Substring(0, 495) & "..."
            End If

            oInvoiceRow = dsInvoice.Tables("tblInvoice").NewRow
            ' Customer and invoice address come from the first fulfilment order row only.
            oSaleOrderRow = dsInvoice.Tables("tblFulfilmentOrder").Rows(0)
            oInvoiceRow.BeginEdit()
            oInvoiceRow("InvoiceReference") = GetNextReference(mCommon.LogedInSiteID, cSession.LogedInWorkstationID, ObjectType.Invoice)
            oInvoiceRow("InvoiceTypeID") = 1
            oInvoiceRow("SaleOrderID") = DBNull.Value
            oInvoiceRow("InvoiceDate") = addTimeFormat(Format(Date.Now.Date, "dd/MMM/yyyy ") & TimeOfDay.ToShortTimeString)
            oInvoiceRow("InvoiceAmount") = Val(decTotalAmount)
            oInvoiceRow("InvoiceTax") = Val(decTax)
            oInvoiceRow("InvoiceTotal") = Val(decTotal)
            oInvoiceRow("InvoiceDiscount") = Val(decDiscount)
            oInvoiceRow("CreatedEmployeeID") = cSession.LogedInEmployeeID
            oInvoiceRow("SiteID") = cSession.LogedInSiteID
            oInvoiceRow("CustomerID") = oSaleOrderRow("CustomerID")
            oInvoiceRow("InvoiceAddressID") = oSaleOrderRow("InvoiceAddressID")
            oInvoiceRow("DeliveryAddressID") = DBNull.Value

            oInvoiceRow("ContactPerson") = cSession.UserFullName
            oInvoiceRow("Note") = strNotes
            oInvoiceRow("GUID") = DBNull.Value
            oInvoiceRow("CurrencyID") = cSession.CurrencyID
            oInvoiceRow("PaymentTermID") = DBNull.Value
            oInvoiceRow("PaidAmount") = 0
            oInvoiceRow("CardProcessingFee") = DBNull.Value
            oInvoiceRow("ShippingFee") = DBNull.Value
            oInvoiceRow("InvoiceAddress") = oSaleOrderRow("InvoiceAddress")
            oInvoiceRow("InvoiceStatusID") = 1
            oInvoiceRow("DeliveryAddress") = "Various"
            dsInvoice.Tables("tblInvoice").Rows.Add(oInvoiceRow)

            dsInvoice = oWS.InvoiceSave(dsInvoice, cSession.LogedInSiteID, cSession.LogedInEmployeeID, cSession.DealerCode)

            ' The ID is read from the dataset returned by the save, not the one built here.
            Return dsInvoice.Tables("tblInvoice").Rows(0)("InvoiceID")

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try

    End Function

#End Region

#End Region

End Class
