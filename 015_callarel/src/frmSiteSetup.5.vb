' Fills the general tab of the site setup form from server data for the site held in iSiteID.
' DisplaySiteGeneralTab fetches a fresh site dataset into the shared mdsSite field and calls
' LoadAddress. For a saved site it also calls ListLocation, then copies the first tblSite row into
' the form's text boxes, check boxes and combo boxes, turning database nulls into blanks, zero or
' False. Default locations are read from flags in the tblLocation table of mdsSiteLocation, and
' the address panel is filled from the single or default tblAddress row. When no site row comes
' back the form is only retitled for adding a new site, and any exception is shown in a message
' box rather than passed to the caller.
Option Compare Text
Option Explicit On
Imports System.Data
Imports System.Drawing
Imports System.Windows.Forms
Imports System.IO
Imports Calritro.View.Common

Partial Public Class frmSiteSetup
    Inherits callarel.frmBase

    ''' <summary>
    ''' Reads the site ID from the iSiteID field, so iSiteID must be set before this is called.
    ''' </summary>
    Private Sub DisplaySiteGeneralTab(ByVal SupplierID As Integer)
        Try

            Dim drAddress As DataRow
            Dim bisRentalLocationUser As Boolean

            ' Drops the previous dataset first, so a failed SiteData call leaves mdsSite as
            ' Nothing rather than still holding the last site shown.
            mdsSite = Nothing

            mdsSite = oWS.SiteData(iSiteID, cSession.DealerCode)
            Call LoadAddress()

            ' Locations are listed only for a saved site; an ID of zero or less is treated as a
            ' site not yet created.
            If iSiteID > 0 Then
                ListLocation()
            End If

            ' A site row means an existing site is being edited; otherwise the Else branch only
            ' sets the title for a new site.
            If mdsSite.Tables("tblSite").Rows.Count > 0 Then

                LoadLicenseState(iSiteID)

                ' The title joins the translated word with the lowercased name, so a site named
                ' "North Depot" shows as the translated "site" followed by " - north depot".
                Me.Text = mCommon.TranslateText("site", "") & " - " & LCase(mdsSite.Tables("tblSite").Rows(0).Item("Name").ToString)

                txtSiteName.Text = mdsSite.Tables("tblSite").Rows(0).Item("Name")
                ' IIf evaluates both branches and returns Object, so the DBNull check picks ""
                ' before the late-bound assignment to Text.
                txtSiteCode.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("SiteCode")), "", mdsSite.Tables("tblSite").Rows(0).Item("SiteCode"))
                txtDescription.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("Description")), "", mdsSite.Tables("tblSite").Rows(0).Item("Description"))
                txtMargin.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("MarginWarning")), "", mdsSite.Tables("tblSite").Rows(0).Item("MarginWarning"))
                ' Combo values are set only when the column has a value; on null the combo keeps
                ' whatever it held before this call.
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("SiteTypeID")) Then
                    cmbSiteType.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("SiteTypeID")
                End If
                ' These two flags are assigned without a DBNull check, so a null in either column
                ' makes the conversion throw and the Catch below reports it.
                chkActive.Checked = mdsSite.Tables("tblSite").Rows(0).Item("bIsActive")
                chkViewSiteLogo.Checked = mdsSite.Tables("tblSite").Rows(0).Item("bUseSiteLogoInDespatchDocuments")
                ' A null column falls back to 0, which converts to an unchecked box.
                chkShift.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("BshiftNotUse")), 0, mdsSite.Tables("tblSite").Rows(0).Item("BshiftNotUse"))
                txtAccountsCode.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("AccountsCode")), "", mdsSite.Tables("tblSite").Rows(0).Item("AccountsCode"))
                txtExternalDescription.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("ExternalDescription")), "", mdsSite.Tables("tblSite").Rows(0).Item("ExternalDescription"))
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("SiteCategoryID")) Then
                    cmbSiteCategory.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("SiteCategoryID")
                End If
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("RegionID")) Then
                    cmbRegion.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("RegionID")
                End If
                chkStockTakeMandetory.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bStockTakeMandatory")), False, mdsSite.Tables("tblSite").Rows(0).Item("bStockTakeMandatory"))
                chkUseSiteDetailsOnPO.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bUseSiteDetailsonPO")), False, mdsSite.Tables("tblSite").Rows(0).Item("bUseSiteDetailsonPO"))
                ' The stored bytes are decoded into an image through a memory stream; on null the
                ' picture box keeps its previous image.
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("Picture")) Then
                    imgLogoImageBasic.Image = Image.FromStream(New IO.MemoryStream(CType(mdsSite.Tables("tblSite").Rows(0).Item("Picture"), Byte())))
                End If

                ' Each default-location lookup filters tblLocation with the same flag twice, once
                ' to count and once to take the first match's LocationID; with two rows flagged,
                ' only the first in Select order is used.
                If mdsSiteLocation.Tables("tblLocation").Select("isDefault=True").Length > 0 Then
                    cmbSaleLocation.SelectedValue = mdsSiteLocation.Tables("tblLocation").Select("isDefault=True")(0).Item("LocationID")

                Else
                    ' Zero is used when no location carries the flag; it matches no item unless
                    ' the combo's list holds a LocationID of 0.
                    cmbSaleLocation.SelectedValue = 0
                End If
                If mdsSiteLocation.Tables("tblLocation").Select("isDefaultSaleReturn=True").Length > 0 Then
                    cmbSaleReturnLocation.SelectedValue = mdsSiteLocation.Tables("tblLocation").Select("isDefaultSaleReturn=True")(0).Item("LocationID")

                Else
                    cmbSaleReturnLocation.SelectedValue = 0
                End If
                If mdsSiteLocation.Tables("tblLocation").Select("isDefaultGRNReceive=True").Length > 0 Then
                    cmbGRNReceiveLocation.SelectedValue = mdsSiteLocation.Tables("tblLocation").Select("isDefaultGRNReceive=True")(0).Item("LocationID")

                Else
                    cmbGRNReceiveLocation.SelectedValue = 0
                End If
                If mdsSiteLocation.Tables("tblLocation").Select("isDefaultGRNReturn=True").Length > 0 Then
                    cmbGRNReturnLocation.SelectedValue = mdsSiteLocation.Tables("tblLocation").Select("isDefaultGRNReturn=True")(0).Item("LocationID")

                Else
                    cmbGRNReturnLocation.SelectedValue = 0
                End If
                If mdsSiteLocation.Tables("tblLocation").Select("isDefaultRepairLocationID=True").Length > 0 Then
                    cmbRepairLocation.SelectedValue = mdsSiteLocation.Tables("tblLocation").Select("isDefaultRepairLocationID=True")(0).Item("LocationID")

                Else
                    cmbRepairLocation.SelectedValue = 0
                End If
                ' The rental location follows the same pattern; whether its combo is shown is
                ' decided further down by the user's rights.
                If mdsSiteLocation.Tables("tblLocation").Select("isRentalLocation=True").Length > 0 Then
                    cmbRentalLocation.SelectedValue = mdsSiteLocation.Tables("tblLocation").Select("isRentalLocation=True")(0).Item("LocationID")
                Else
                    cmbRentalLocation.SelectedValue = 0
                End If
                'Start Code for Display the Data into Address Panel 
                If mdsSite.Tables("tblAddress").Rows.Count > 0 Then

                    ' With one address row it is used whatever its bDefault value; with several,
                    ' the first row whose bDefault equals 1 is used.
                    If mdsSite.Tables("tblAddress").Rows.Count = 1 Then
                        drAddress = mdsSite.Tables("tblAddress").Rows(0)
                    Else
                        ' If several rows exist but none has bDefault = 1, indexing the empty
                        ' result throws, and the Catch below shows the message with the rest of
                        ' the tab left unfilled.
                        drAddress = mdsSite.Tables("tblAddress").Select("bDefault = 1")(0)
                    End If

                    ' The null check reads "postCode" while the value reads "PostCode"; DataRow
                    ' column lookup falls back to a case-insensitive match, so both resolve to the
                    ' same column when only one spelling exists.
                    UcAddressPanel1.txtPostCode.Text = IIf(IsDBNull(drAddress("postCode")), "", drAddress("PostCode"))
                    UcAddressPanel1.cboAddressType.SelectedValue = IIf(IsDBNull(drAddress("PremisesTypeID")), 0, drAddress("PremisesTypeID"))
                    UcAddressPanel1.txtAddressLine1.Text = IIf(IsDBNull(drAddress("AddressLine1")), "", drAddress("AddressLine1"))
                    UcAddressPanel1.txtAddressLine2.Text = IIf(IsDBNull(drAddress("AddressLine2")), "", drAddress("AddressLine2"))
                    UcAddressPanel1.txtAddressLine3.Text = IIf(IsDBNull(drAddress("AddressLine3")), "", drAddress("AddressLine3"))
                    UcAddressPanel1.txtAddressLine4.Text = IIf(IsDBNull(drAddress("AddressLine4")), "", drAddress("AddressLine4"))
                    UcAddressPanel1.txtAddressLine5.Text = IIf(IsDBNull(drAddress("AddressLine5")), "", drAddress("AddressLine5"))
                    UcAddressPanel1.txtCity.Text = IIf(IsDBNull(drAddress("City")), "", drAddress("City"))
                    UcAddressPanel1.cboCountry.SelectedValue = IIf(IsDBNull(drAddress("CountryID")), 1, drAddress("CountryID"))

                End If
                'End Code for Display the Data into Address Panel 

                txtPhone.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("Phone")), "", mdsSite.Tables("tblSite").Rows(0).Item("Phone"))
                txtAlternatePhone.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("AlternativePhone")), "", mdsSite.Tables("tblSite").Rows(0).Item("AlternativePhone"))
                txtEmail.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("Email")), "", mdsSite.Tables("tblSite").Rows(0).Item("Email"))
                txtFax.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("Fax")), "", mdsSite.Tables("tblSite").Rows(0).Item("Fax"))

                txtWeb.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("WebSite")), "", mdsSite.Tables("tblSite").Rows(0).Item("WebSite"))

                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("InvoiceFormatID")) Then
                    cmbInvoiceFormat.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("InvoiceFormatID")
                End If
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("ReceiptFormatID")) Then
                    cmbReceiptFormat.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("ReceiptFormatID")
                End If
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("DespatchNoteFormatID")) Then
                    cmbDespatchNoteFormat.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("DespatchNoteFormatID")
                End If
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("EBusinessInvoiceFormatID")) Then
                    cmbEBusinessInvoiceFormat.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("EBusinessInvoiceFormatID")
                End If
                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("EBusinessDespatchFormatID")) Then
                    cmbEBusinessDespatchNoteFormat.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("EBusinessDespatchFormatID")
                End If

                If Not IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("ClockInMethodID")) Then
                    cmbClockInMethod.SelectedValue = mdsSite.Tables("tblSite").Rows(0).Item("ClockInMethodID")
                End If

                ' This flag defaults to True when null, unlike the other flags here, which default
                ' to False.
                chkRefreshDataAfterSale.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bRefreshDataAfterSale")), True, mdsSite.Tables("tblSite").Rows(0).Item("bRefreshDataAfterSale"))
                chkbVirtualWarehouse.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bVirtualWarehouse")), False, mdsSite.Tables("tblSite").Rows(0).Item("bVirtualWarehouse"))
                chkAllowHOTransfer.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bHeadOfficeSiteTransferOnly")), False, mdsSite.Tables("tblSite").Rows(0).Item("bHeadOfficeSiteTransferOnly"))
                txtGenericSiteCode.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("GenericSiteCode")), "", mdsSite.Tables("tblSite").Rows(0).Item("GenericSiteCode"))
                txtVatRegNo.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("VatRegNumber")), "", mdsSite.Tables("tblSite").Rows(0).Item("VatRegNumber"))
                chkAny.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bAnyLoanPhoneLocation")), False, mdsSite.Tables("tblSite").Rows(0).Item("bAnyLoanPhoneLocation"))
                txtFirewallIPAddress.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("FirewallIPAddress")), "", mdsSite.Tables("tblSite").Rows(0).Item("FirewallIPAddress"))
                txtSquareFoot.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("SquareFoot")), "", mdsSite.Tables("tblSite").Rows(0).Item("SquareFoot"))

                txtNameOnInvoice.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("NameOnInvoiceView")), "", mdsSite.Tables("tblSite").Rows(0).Item("NameOnInvoiceView"))

                txtUtilityURL.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("UtilityURL")), "", mdsSite.Tables("tblSite").Rows(0).Item("UtilityURL"))
                chkTextToAppearOnInvoice.Checked = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("bTextAppearOnInvoice")), False, mdsSite.Tables("tblSite").Rows(0).Item("bTextAppearOnInvoice"))
                ' The invoice text box is editable only while its check box is ticked, so its
                ' state here follows the stored flag.
                If chkTextToAppearOnInvoice.Checked = True Then
                    txtTextOnInvoice.Enabled = True
                Else
                    txtTextOnInvoice.Enabled = False
                End If
                txtTextOnInvoice.Text = IIf(IsDBNull(mdsSite.Tables("tblSite").Rows(0).Item("TextonInvoice")), "", mdsSite.Tables("tblSite").Rows(0).Item("TextonInvoice"))
                ' Rental location controls are shown or hidden by this rights check; the number is
                ' passed as it stands, and the check runs only for an existing site.
                bisRentalLocationUser = mCommon.ValidateUserRights(396)
                If bisRentalLocationUser = True Then
                    cmbRentalLocation.Visible = True
                    lblRentalLocation.Visible = True
                Else
                    cmbRentalLocation.Visible = False
                    lblRentalLocation.Visible = False
                End If
            Else
                ' For a new site the fields are left as they were before this call, and only the
                ' title changes.
                Me.Text = mCommon.TranslateText("add new site", "")
            End If
        Catch ex As Exception
            ' Every error from loading or binding ends here; it is shown to the user and not
            ' rethrown, so callers carry on with a partly filled form.
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
