' Drives the main window's dealer, invoice, payment, self-bill, report and set-up screens end to
' end against a server started on the shipped data.xml. Each test passes a lambda to
' OnShippedData, which does the setup in order: it starts the server, signs in and fills the
' shared cSession fields. It then runs the lambda with the server's call log and the recorded
' message-box texts, and in Finally it clears those fields, stops the server and signs out. Inside
' a job, forms are created, shown and driven by setting control texts and clicking buttons, with
' Application.DoEvents after showing and clicking so the form's handlers run before anything is
' checked. The dialogs a click opens are filled in by lambdas passed to WhenOpen, set up before
' that click. Checks read the forms' controls, the messages recorded and the calls in the log;
' Option Compare Text makes = between strings in this code ignore case.
Option Compare Text

Imports System.IO
Imports Calritro.View.Common

''' <summary>
''' The dealer and account jobs as the main window opens them, on the stand-in's shipped data
''' (data.xml with data.dealers.xml), signed in as frmLogin leaves the session.
''' </summary>
Public Class DealerJobsTests

    ''' <summary>Runs oJob signed in on the shipped data; the stand-in's call log goes to oLog and the message boxes' texts (answered eAnswer) to lstMessages.</summary>
    Private Shared Sub OnShippedData(ByVal oJob As Action(Of StringWriter, List(Of String)), Optional ByVal eAnswer As DialogResult = DialogResult.No)
        ' Receives the server's call log; the jobs check the calls and arguments written there,
        ' such as "CustomerList iID=", with Contains, Matches and IndexOf.
        Dim oLog As New StringWriter
        Dim iPort As Integer
        ' The folder of the assembly that defines CalritroServices.Server, where data.xml is
        ' looked for; CodeBase is a file URI, so it goes through Uri.LocalPath to become a plain
        ' path.
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        ' Started on data.xml with oLog as its call log; iPort is then handed to SignedIn, so the
        ' sign-in below uses the port given here.
        Dim oServer As CalritroServices.Server = DealersTests.StartOn(Path.Combine(sFolder, "data.xml"), oLog, iPort)
        Dim lstMessages As New List(Of String)
        ' The returned Timer is kept so Finally can dispose it; with the default answer No,
        ' confirmation prompts are declined, and only the self-bill Finish job passes
        ' DialogResult.Yes.
        Dim oTimer As Timer = DealersTests.AnswerMessages(lstMessages, eAnswer)
        Try
            ' Signed in first; the session fields set next then replace whatever the sign-in left,
            ' so the jobs see the same rights, country, company, channels and currency.
            DealersTests.SignedIn(iPort)
            ' May view (275) and edit (128) dealers; the countries and company the main window keeps.
            cSession.EmployeeFunction = New DataSet
            ' Table returns the table it added with these columns, so rows go in as (FunctionID,
            ' bIsOverride); the invoice jobs add right 10031 later through
            ' EmployeeFunction.Tables(0), which is this same table.
            Dim tblRights As DataTable = Table(cSession.EmployeeFunction, "tblEmployeeFunction", "FunctionID", "bIsOverride")
            tblRights.Rows.Add(275, False)
            tblRights.Rows.Add(128, False)
            cSession.CountryList = New DataSet
            ' One country, ID 1, whose bPostcodeNotMandatory is False, so the postcode is not
            ' marked optional; the new-dealer jobs type a postcode accordingly.
            Table(cSession.CountryList, "tblCountry", "CountryID", "bPostcodeNotMandatory", "Name").Rows.Add(1, False, "United Kingdom")
            ' Company and channel lists are fetched from the running server for D1, the same code
            ' the self-bill search later sends as strDealerCode, so they come from the shipped
            ' data rather than being built here.
            cSession.CompanyData = Common.oWS.CompanyList("D1")
            cSession.ChannelList = Common.oWS.ChannelList("D1")
            cSession.CurrencyID = 1
            ' The job runs inside Try, so the Finally below resets the session and stops the
            ' server even when one of the job's asserts throws.
            oJob(oLog, lstMessages)
        Finally
            ' Disposed first, so the Timer stops answering message boxes before the shared session
            ' fields are cleared.
            oTimer.Dispose()
            ' The shared session fields go back to empty, dsSiteChannels included although only
            ' some jobs set it, so the next test cannot see this one's rights, lists or currency.
            cSession.EmployeeFunction = Nothing
            cSession.CountryList = Nothing
            cSession.CompanyData = Nothing
            cSession.ChannelList = Nothing
            cSession.dsSiteChannels = Nothing
            ' Zero, not Nothing, since CurrencyID is numeric; the setup above sets it to 1.
            cSession.CurrencyID = 0
            oServer.Stop()
            ' Console output is pointed back at a new writer over the process's standard output,
            ' AutoFlush keeping lines unbuffered, so no writer set during the run remains
            ' Console's target.
            Console.SetOut(New StreamWriter(Console.OpenStandardOutput()) With {.AutoFlush = True})
            ' The sign-in from the top of the Try is undone last, after the server has stopped.
            DealersTests.SignedOut()
        End Try
    End Sub

    ''' <summary>A new dealer, from the dealer search's New, is saved with its trading address and main contact and reloads under its new number.</summary>
    <Fact>
    Public Sub Dealer_ANewDealerIsSavedWithItsAddressAndContact()
        ' A new dealer is frmDealer with ID 0 and True; frmSearch is given to it only as its owner
        ' and is never shown.
        OnShippedData(Sub(oLog, lstMessages)
                          Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(0, True)
                              frm.SalestarOwner = frmSearch
                              frm.Show()
                              ' DoEvents after Show lets the form's load and queued messages run
                              ' before its boxes are filled; the same step follows each Show and
                              ' click below.
                              Application.DoEvents()
                              DealersTests.Control(Of TextBox)(frm, "txtOrganisationName").Text = "Mobile World Ltd"
                              DealersTests.Control(Of TextBox)(frm, "txtAddressLine1").Text = "12"
                              DealersTests.Control(Of TextBox)(frm, "txtAddressLine4").Text = "Market Street"
                              DealersTests.Control(Of TextBox)(frm, "txtCity").Text = "Leeds"
                              DealersTests.Control(Of TextBox)(frm, "txtPostCode").Text = "LS1 4AB"
                              DealersTests.Control(Of TextBox)(frm, "txtFirstName").Text = "John"
                              DealersTests.Control(Of TextBox)(frm, "txtLastName").Text = "Carter"
                              ' A VAT number no other dealer holds: saved with no warning.
                              DealersTests.Control(Of TextBox)(frm, "txtCompanyVatNo").Text = "GB123456789"
                              ' PerformClick raises the Save button's Click as a user's click
                              ' would; the message box that ends the save is answered by
                              ' OnShippedData's Timer and its text recorded.
                              DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()

                              ' Exactly one message, the save confirmation, so no validation error
                              ' or VAT warning came before it.
                              Assert.Equal({"Successfully saved dealer's information."}, lstMessages.ToArray())
                              ' Matches takes a regular expression, hence the escaped brackets;
                              ' the save sends one customer, one contact and one address row, and
                              ' the trailing comma leaves later tables unchecked.
                              Assert.Matches("CustomerSavewithTransection dsChanges=DataSet\[tblCustomer\(1\),Contact\(1\),tblAddress\(1\),", oLog.ToString())
                              ' A CustomerList call with a nonzero ID, ended by a space so no
                              ' longer number slips through, shows the dealer was loaded again
                              ' under the number the save gave it rather than 0.
                              Assert.Matches("CustomerList iID=[1-9][0-9]* ", oLog.ToString())
                              ' The caption is built from the organisation name just saved.
                              Assert.Equal("dealer - Mobile World Ltd", frm.Text)
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Two new dealers saved in turn are two dealers, both found by the dealer search; a VAT number another dealer holds, the first's or
    ''' Phone Shack's (GB420101), is warned of, and answered No the dealer is not saved.</summary>
    <Fact>
    Public Sub Dealer_TwoNewDealersAreTwoAndAVatNumberHeldIsWarnedOf()
        OnShippedData(Sub(oLog, lstMessages)
                          ' A main window owns the search and the search owns each new dealer
                          ' form; the search is shown only at the end, to list what was saved.
                          Using frmOwner As New callarel.frmMain, frmSearch As New callarel.frmDealerSearch()
                              frmSearch.SalestarOwner = frmOwner
                              ' Each array is a dealer name followed by the VAT numbers tried in
                              ' turn, one Save per number. The first dealer saves at once. The
                              ' second first tries the first dealer's number, then one a shipped
                              ' dealer holds; each brings the warning, answered No, so nothing is
                              ' saved. Its third number is free and saves, giving two warnings and
                              ' two saves in all.
                              For Each arrDealer As String() In {({"Harbour Phones", "GB111222333"}), ({"Quay Mobiles", "GB111222333", "GB420101", "GB555666777"})}
                                  ' A fresh form per dealer, disposed by Using after its saves, so
                                  ' the second dealer starts from an empty form.
                                  Using frm As New callarel.frmDealer(0, True)
                                      frm.SalestarOwner = frmSearch
                                      frm.Show()
                                      Application.DoEvents()
                                      ' Each pair is a text box name and the text typed into it;
                                      ' both dealers get the same address and contact and differ
                                      ' only in name and VAT numbers.
                                      For Each arrField As String() In {({"txtOrganisationName", arrDealer(0)}), ({"txtAddressLine4", "Quay Street"}), ({"txtCity", "Plymouth"}), ({"txtPostCode", "PL1 2AB"}), ({"txtFirstName", "Eve"}), ({"txtLastName", "Stone"})}
                                          DealersTests.Control(Of TextBox)(frm, arrField(0)).Text = arrField(1)
                                      Next
                                      ' Skip(1) passes over the name; only the VAT box is
                                      ' overwritten before each retry, so the other fields stay as
                                      ' typed between attempts.
                                      For Each sVatNumber As String In arrDealer.Skip(1)
                                          DealersTests.Control(Of TextBox)(frm, "txtCompanyVatNo").Text = sVatNumber
                                          DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
                                          Application.DoEvents()
                                      Next
                                  End Using
                              Next
                              ' Under Option Compare Text this = ignores case, so the count is of
                              ' the warning text whatever its capitals.
                              Assert.Equal(2, lstMessages.Where(Function(m) m = "VAT number is already used for other dealer. Do you want to proceed?").Count())
                              Assert.Equal(2, lstMessages.Where(Function(m) m = "Successfully saved dealer's information.").Count())
                              ' The two new dealers are loaded under consecutive numbers in the
                              ' order saved; [\s\S]* spans the line breaks in the log between the
                              ' two calls.
                              Assert.Matches("CustomerList iID=4203 [\s\S]*CustomerList iID=4204 ", oLog.ToString())
                              frmSearch.Show()
                              DealersTests.Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Dim dgv As DataGridView = DealersTests.Control(Of DataGridView)(frmSearch, "dgvDetails")
                              ' The search lists the four shipped dealers first, so Skip(4) leaves
                              ' only the new ones; exactly two names shows the refused retries
                              ' added no third dealer.
                              Assert.Equal({"Harbour Phones", "Quay Mobiles"}, dgv.Rows.Cast(Of DataGridViewRow).Skip(4).Select(Function(r) CStr(r.Cells("OrganisationName").Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>A free-text invoice to the dealer picked, of two products as the product search hands them, is saved alone with its two lines and printed.</summary>
    <Fact>
    Public Sub FreeTextInvoice_TwoProductsAreSaved()
        ' The printer names serve the print after saving; ReceiptPrinter and dsCache are cleared
        ' by the job itself at its end, as OnShippedData's Finally does not reset them.
        OnShippedData(Sub(oLog, lstMessages)
                          cSession.ReportPrinter = "PDF Printer"
                          cSession.ReceiptPrinter = "PDF Printer"
                          ' Right 10031 joins the rights OnShippedData granted, in the same table.
                          cSession.EmployeeFunction.Tables(0).Rows.Add(10031, False)
                          ' The invoices' server printer (setting 82), no professional print (63).
                          cSession.SystemSettings.Tables(0).Rows.Add(82, "PDF Printer")
                          ' Rows of SystemSettings' first table are (setting number, value), the
                          ' value given as text even for a flag.
                          cSession.SystemSettings.Tables(0).Rows.Add(63, "False")
                          ' The product table the product search would hand back: ID, code and
                          ' name from Table, with SellingPrice and TotalTax added as Decimal
                          ' columns so the rows below keep their decimal values.
                          Dim tblProduct As DataTable = Table(New DataSet, "tblProduct", "ProductID", , "ProductCode,Name")
                          tblProduct.Columns.Add("SellingPrice", GetType(Decimal))
                          tblProduct.Columns.Add("TotalTax", GetType(Decimal))
                          ' Rows are (ProductID, ProductCode, Name, SellingPrice, TotalTax); the
                          ' £30.00 gross asserted below equals 10 and 15 each with TotalTax 20
                          ' taken as a percentage: 12 + 18.
                          tblProduct.Rows.Add(7, "CHG1", "Charger", 10D, 20D)
                          tblProduct.Rows.Add(8, "CASE1", "Phone Case", 15D, 20D)
                          ' dsCache is the DataSet these rows belong to, so the form finds the
                          ' products there.
                          cSession.dsCache = tblProduct.DataSet
                          ' The site's channels: no invoice layout of their own, no discount column.
                          cSession.dsSiteChannels = New DataSet
                          ' Both site-channel tables are created with columns and no rows.
                          Table(cSession.dsSiteChannels, "tblSiteChannel", "ChannelID", "bDisplayInvoiceDiscount")
                          Table(cSession.dsSiteChannels, "tblCustomizableReportSiteChannel", "ChannelID,CustomizableReportTypeID,CustomizableReportTemplateID")
                          Using frm As New callarel.frmInvoice()
                              frm.Show()
                              Application.DoEvents()
                              ' The dealer search's handling is set up before the click that opens
                              ' it: it searches and selects the first dealer found. Using disposes
                              ' the returned Timer once the click has returned, so the handler
                              ' cannot act on a later search.
                              Using oDialog As Timer = WhenOpen("frmDealerSearch", Sub(frmSearch)
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                                                                   End Sub)
                                  DealersTests.Control(Of Button)(frm, "btnDealerSearch").PerformClick()
                              End Using
                              ' Setting SelectedProduct adds a line for that row, as a pick in the
                              ' product search would; two assignments give two lines.
                              frm.SelectedProduct = tblProduct.Rows(0)
                              frm.SelectedProduct = tblProduct.Rows(1)
                              ' The gross label carries the £ symbol and two decimals.
                              Assert.Equal("£30.00", DealersTests.Control(Of Label)(frm, "lblGross").Text)
                              ' Print-or-send saves the invoice and then prints it; the only
                              ' message expected is the save confirmation.
                              DealersTests.Control(Of Button)(frm, "btnPrtOrSend").PerformClick()
                              Application.DoEvents()

                              Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
                              ' The new invoice alone, not the held ones beside it, printed as saved.
                              Assert.Contains("InvoiceSave dsChanges=DataSet[tblInvoice(1),tblInvoiceDetail(2)]", oLog.ToString())
                              ' A nonzero invoice ID in the print call shows printing used the
                              ' number the save returned.
                              Assert.Matches("InvoicePrinting iInvoiceID=[1-9][0-9]* ", oLog.ToString())
                          End Using
                          cSession.ReceiptPrinter = Nothing
                          cSession.dsCache = Nothing
                      End Sub)
    End Sub

    ''' <summary>The invoice screen opens with no error where the invoice export folder (setting 1066) is held without a value.</summary>
    <Fact>
    Public Sub FreeTextInvoice_OpensWhereTheExportFolderSettingHasNoValue()
        OnShippedData(Sub(oLog, lstMessages)
                          ' Only the right to open the screen and a setting 1066 row whose value
                          ' is DBNull; nothing is clicked, and Assert.Empty below checks no
                          ' message box was raised while the screen loaded.
                          cSession.EmployeeFunction.Tables(0).Rows.Add(10031, False)
                          cSession.SystemSettings.Tables(0).Rows.Add(1066, DBNull.Value)
                          Using frm As New callarel.frmInvoice()
                              frm.Show()
                              Application.DoEvents()
                          End Using
                          Assert.Empty(lstMessages)
                      End Sub)
    End Sub

    ''' <summary>A new exchange rate, as the rate dialog's OK sets it on a free-text invoice with a line, converts the line's total at that rate.</summary>
    <Fact>
    Public Sub FreeTextInvoice_NewExchangeRateConvertsTheLineTotal()
        OnShippedData(Sub(oLog, lstMessages)
                          ' One product only: its line is 10 plus 20 percent, 12 in the base
                          ' currency.
                          Dim tblProduct As DataTable = Table(New DataSet, "tblProduct", "ProductID", , "ProductCode,Name")
                          tblProduct.Columns.Add("SellingPrice", GetType(Decimal))
                          tblProduct.Columns.Add("TotalTax", GetType(Decimal))
                          tblProduct.Rows.Add(7, "CHG1", "Charger", 10D, 20D)
                          cSession.dsCache = tblProduct.DataSet
                          Using frm As New callarel.frmInvoice()
                              frm.Show()
                              Application.DoEvents()
                              Using oDialog As Timer = WhenOpen("frmDealerSearch", Sub(frmSearch)
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                                                                   End Sub)
                                  DealersTests.Control(Of Button)(frm, "btnDealerSearch").PerformClick()
                              End Using
                              frm.SelectedProduct = tblProduct.Rows(0)
                              ' Member reaches the radio button by name; its Tag is given a euro
                              ' CurrencyDetails at 1.15, the currency the rate is then set for.
                              Member(Of RadioButton)(frm, "rdoCurrecyCustomer").Tag = New callarel.frmInvoice.CurrencyDetails With {.ID = 2, .Symbol = "€", .Name = "Euro", .ExchangeRate = 1.15D, .EffectiveDate = #11/1/2026#}
                              ' SetExchangeRate is a property taking a date; assigning 2 through
                              ' it sets the new rate as the rate dialog's OK would.
                              frm.SetExchangeRate(New Date(1800, 1, 1)) = 2D

                              ' €24.00 is the line's 12 times the new rate 2, not times the 1.15
                              ' in the Tag, which would give 13.80; the value starts with a space
                              ' before the symbol.
                              Assert.Equal(" €24.00", DealersTests.Control(Of DataGridView)(frm, "dgvDetail").Rows(0).Cells("ExchangeTotal").Value)
                          End Using
                          cSession.dsCache = Nothing
                      End Sub)
    End Sub

    ''' <summary>A free-text invoice of products of the shipped sale cache, each found by its name in the product search, fills each line's VAT and total and is saved.</summary>
    <Fact>
    Public Sub FreeTextInvoice_ShippedProductsFoundByNameFillTheirVatAndAreSaved()
        OnShippedData(Sub(oLog, lstMessages)
                          cSession.ReportPrinter = "PDF Printer"
                          cSession.ReceiptPrinter = "PDF Printer"
                          cSession.EmployeeFunction.Tables(0).Rows.Add(10031, False)
                          cSession.SystemSettings.Tables(0).Rows.Add(82, "PDF Printer")
                          cSession.SystemSettings.Tables(0).Rows.Add(63, "False")
                          ' The products come from SaleInitialDataList, which must return True,
                          ' rather than from a table built here as in the earlier invoice job;
                          ' dsCache and dsSaleEmptyCache are cleared at the job's end.
                          Assert.True(callarel.mCommon.SaleInitialDataList())
                          cSession.dsSiteChannels = New DataSet
                          Table(cSession.dsSiteChannels, "tblSiteChannel", "ChannelID", "bDisplayInvoiceDiscount")
                          Table(cSession.dsSiteChannels, "tblCustomizableReportSiteChannel", "ChannelID,CustomizableReportTypeID,CustomizableReportTemplateID")
                          Using frm As New callarel.frmInvoice()
                              frm.Show()
                              Application.DoEvents()
                              Using oDialog As Timer = WhenOpen("frmDealerSearch", Sub(frmSearch)
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                                                                   End Sub)
                                  DealersTests.Control(Of Button)(frm, "btnDealerSearch").PerformClick()
                              End Using
                              ' A channel is chosen before any product is added: the first in the
                              ' list.
                              DealersTests.Control(Of ComboBox)(frm, "txtChannel").SelectedIndex = 0
                              ' Visual voicemail (SRV-VMAIL, data.conn.xml) and Phone X1 (PHX1, data.stock.xml).
                              For Each sName As String In {"visual voicemail", "phone x1"}
                                  ' For each name, the product search gets it typed into its
                                  ' search box, is searched and has its first hit selected; the
                                  ' Timer is disposed after each Add click, before the next name.
                                  Using oDialog As Timer = WhenOpen("frmProductSearch", Sub(frmSearch)
                                                                                            Member(Of TextBox)(frmSearch, "txtSearch").Text = sName
                                                                                            Member(Of Button)(frmSearch, "btnSearch").PerformClick()
                                                                                            Member(Of Button)(frmSearch, "btnSelect").PerformClick()
                                                                                        End Sub)
                                      DealersTests.Control(Of Button)(frm, "btnAddFreeTextProduct").PerformClick()
                                  End Using
                              Next
                              ' Each line's total with VAT: 2.40 is 2.00 plus 0.40 and 180.00 is
                              ' 150.00 plus 30.00, both at 20%; formatting each with "0.00" makes
                              ' the comparison independent of the cell's own format.
                              Assert.Equal({"2.40", "180.00"}, DealersTests.Control(Of DataGridView)(frm, "dgvDetail").Rows.Cast(Of DataGridViewRow).Select(Function(r) CDec(r.Cells("Total").Value).ToString("0.00")).ToArray())
                              ' The VAT label adds the two lines' VAT: 0.40 + 30.00 = 30.40.
                              Assert.Equal("£30.40", DealersTests.Control(Of Label)(frm, "lblVat").Text)
                              DealersTests.Control(Of Button)(frm, "btnPrtOrSend").PerformClick()
                              Application.DoEvents()

                              Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
                              ' One invoice row and two detail rows, the two products found by
                              ' name.
                              Assert.Contains("InvoiceSave dsChanges=DataSet[tblInvoice(1),tblInvoiceDetail(2)]", oLog.ToString())
                          End Using
                          cSession.ReceiptPrinter = Nothing
                          cSession.dsCache = Nothing
                          cSession.dsSaleEmptyCache = Nothing
                      End Sub)
    End Sub

    ''' <summary>Acme, opened from the dealer search, is saved with its new registration number (no logo) and city, shown again as saved, and closes.</summary>
    <Fact>
    Public Sub Dealer_AnOpenedDealerIsEditedSavedAndClosed()
        OnShippedData(Sub(oLog, lstMessages)
                          ' Dealer 1 is opened for editing with the search as owner; no message is
                          ' raised on load.
                          Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(1, True)
                              frm.SalestarOwner = frmSearch
                              frm.Show()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' The boxes show dealer 1's shipped name and address before anything
                              ' is typed.
                              Assert.Equal("Acme Ltd", DealersTests.Control(Of TextBox)(frm, "txtOrganisationName").Text)
                              Assert.Equal("1 High St", DealersTests.Control(Of TextBox)(frm, "txtAddressLine4").Text)
                              ' Only the registration number and the city change; no logo is set.
                              DealersTests.Control(Of TextBox)(frm, "txtCompanyRegNo").Text = "12345678"
                              DealersTests.Control(Of TextBox)(frm, "txtCity").Text = "Leeds Centre"
                              DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()

                              Assert.Equal({"Successfully saved dealer's information."}, lstMessages.ToArray())
                              ' The save sends a customer row; what follows the comma is not
                              ' checked.
                              Assert.Matches("CustomerSavewithTransection dsChanges=DataSet\[tblCustomer\(1\),", oLog.ToString())
                              ' Two DefaultAddressList calls for dealer 1 show the address was
                              ' read again after the save, so the city asserted next is the one
                              ' read back.
                              Assert.Matches("DefaultAddressList iObjectTypeID=2 iOwnerID=1 [\s\S]*DefaultAddressList iObjectTypeID=2 iOwnerID=1 ", oLog.ToString())
                              Assert.Equal("Leeds Centre", DealersTests.Control(Of TextBox)(frm, "txtCity").Text)
                              ' Cleared, so only messages raised by closing are looked at.
                              lstMessages.Clear()
                              frm.Close()
                              Application.DoEvents()
                              ' Assert.All passes on an empty list, so closing may ask to save or
                              ' ask nothing, but may raise no other message; a save prompt is
                              ' answered No.
                              Assert.All(lstMessages, Sub(sMessage) Assert.Equal("Do you want to save the changes?", sMessage))
                              Assert.False(frm.Visible)
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Acme's address edited with a house name and saved reopens with it, and the site's own address stays as it was.</summary>
    <Fact>
    Public Sub Dealer_AnEditedAddressReopensWithItsHouseNameAndLeavesTheSitesAddress()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The two boxes' texts after the save and a fresh open, joined by ", ".
                          Assert.Equal("Park House, Park Row", AcmeSavedAndReopened(lstMessages, "txtHouseName", "Park House", "txtAddressLine4", "Park Row"))
                          ' SiteData(1, "") reads the site's own address back from the server,
                          ' showing the dealer's address save did not write over it.
                          Dim drSite As DataRow = Common.oWS.SiteData(1, "").Tables("tblAddress").Rows(0)
                          Assert.Equal("High Street, Demotown", drSite("AddressLine4") & ", " & drSite("City"))
                      End Sub)
    End Sub

    ''' <summary>Acme's bank address edited and saved reopens with the values typed, and the Administrator's own address stays as it was.</summary>
    <Fact>
    Public Sub Dealer_AnEditedBankAddressReopensAsTypedAndLeavesTheEmployeesAddress()
        OnShippedData(Sub(oLog, lstMessages)
                          ' Three bank boxes typed and read back in the same order, so the joined
                          ' result mirrors the typed values.
                          Assert.Equal("4, Market Street, LS2 7HY", AcmeSavedAndReopened(lstMessages, "txtBankAddress1", "4", "txtBankAddress4", "Market Street", "txtBankPostCode", "LS2 7HY"))
                          ' Employee 1's first address line is read straight from the server and
                          ' must still be as shipped.
                          Assert.Equal("10 Elm Grove", Common.oWS.GetEmployee(1, "").Tables("tblAddress").Rows(0)("AddressLine1"))
                      End Sub)
    End Sub

    ''' <summary>Acme saved with a credit limit of 1000 opens again with 1000 as its account's credit limit, not ten times it.</summary>
    <Fact>
    Public Sub Dealer_ASavedCreditLimitReopensOnTheAccountAsSaved()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The helper types 1000 into txtCreditLimit and saves; the value is then
                          ' read on a fresh open from txtCreditLimt, a CurrencyTextBox.
                          AcmeSavedAndReopened(lstMessages, "txtCreditLimit", "1000")
                          Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(1, True)
                              frm.SalestarOwner = frmSearch
                              frm.Show()
                              Application.DoEvents()
                              ' Amount must be exactly 1000, not a multiple of it.
                              Assert.Equal(1000D, DealersTests.Control(Of Calritro.View.Common.CurrencyTextBox)(frm, "txtCreditLimt").Amount)
                          End Using
                      End Sub)
    End Sub

    ''' <summary>
    ''' A dealer whose note ends with an entry left empty (its separator the last line): opening the
    ''' Notes tab puts the note back to read-only (no right 210) and the cursor back to normal.
    ''' </summary>
    <Fact>
    Public Sub Dealer_ANoteEndingInAnEmptyEntryIsLeftReadOnly()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(1, True)
                              frm.SalestarOwner = frmSearch
                              frm.Show()
                              Application.DoEvents()
                              ' Taken as TextBoxBase, so the check holds whichever text box type
                              ' the note box is.
                              Dim txtComment As TextBoxBase = DealersTests.Control(Of TextBoxBase)(frm, "txtComment")
                              ' One header line and a line of 127 dashes, with nothing after the
                              ' separator: the entry's text is empty.
                              txtComment.Text = "by Ann Smith on 01/Dec/2026 10:00" & vbLf & New String("-"c, 127) & vbLf
                              ' Tab index 8 is the Notes tab; selecting it runs the tab's handling
                              ' of the note.
                              DealersTests.Control(Of TabControl)(frm, "tcCustomer").SelectedIndex = 8
                              Application.DoEvents()
                              ' ReadOnly, since right 210 is not among the rights OnShippedData
                              ' grants.
                              Assert.True(txtComment.ReadOnly)
                              ' The cursor must be back to the session's normal pointer once the
                              ' tab's work ends.
                              Assert.Equal(cSession.NormalMousePointer, frm.Cursor)
                          End Using
                      End Sub)
    End Sub

    ''' <summary>A dealer's note of an entry whose text holds a dashed line: opening the Notes tab only bolds the headers, the text stays as saved.</summary>
    <Fact>
    Public Sub Dealer_TheNotesTabLeavesTheNoteTextAsSaved()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(1, True)
                              frm.SalestarOwner = frmSearch
                              frm.Show()
                              Application.DoEvents()
                              Dim txtComment As TextBoxBase = DealersTests.Control(Of TextBoxBase)(frm, "txtComment")
                              ' A header, the 127-dash separator, then entry text holding "Call
                              ' back", a 7-dash line and 200 x's; the shorter dashed line sits
                              ' inside the text.
                              Dim sNote As String = "By Ann Smith on 01/Dec/2026 10:00" & vbLf & New String("-"c, 127) & vbLf & "Call back" & vbLf & "-------" & vbLf & New String("x"c, 200)
                              txtComment.Text = sNote
                              DealersTests.Control(Of TabControl)(frm, "tcCustomer").SelectedIndex = 8
                              Application.DoEvents()
                              ' Compared character for character after the tab has run, so any
                              ' change to the text itself fails.
                              Assert.Equal(sNote, txtComment.Text)
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Acme opened from the dealer search, each text box named typed (name, text, ...) and saved, then opened again: those boxes' texts, joined by ", ".</summary>
    Private Shared Function AcmeSavedAndReopened(ByVal lstMessages As List(Of String), ByVal ParamArray arrTyped() As String) As String
        ' First pass: dealer 1 opened, each (name, text) pair typed and saved, and the single save
        ' confirmation required; Using disposes both forms before the reopen.
        Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(1, True)
            frm.SalestarOwner = frmSearch
            frm.Show()
            Application.DoEvents()
            ' arrTyped holds name and text pairs, so i steps by 2; the array must have an even
            ' length, or arrTyped(i + 1) reads past its end.
            For i As Integer = 0 To arrTyped.Length - 1 Step 2
                DealersTests.Control(Of TextBox)(frm, arrTyped(i)).Text = arrTyped(i + 1)
            Next
            DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
            Application.DoEvents()
            Assert.Equal({"Successfully saved dealer's information."}, lstMessages.ToArray())
        End Using
        ' Second pass on fresh forms, so the boxes show what the server returns for dealer 1
        ' rather than what was typed.
        Using frmSearch As New callarel.frmDealerSearch(), frm As New callarel.frmDealer(1, True)
            frm.SalestarOwner = frmSearch
            frm.Show()
            Application.DoEvents()
            ' arrTyped.Length \ 2 is the number of pairs and 2 * i the box name of pair i; three
            ' pairs give i = 0, 1, 2, reading boxes arrTyped(0), arrTyped(2) and arrTyped(4).
            Return String.Join(", ", Enumerable.Range(0, arrTyped.Length \ 2).Select(Function(i) DealersTests.Control(Of TextBox)(frm, arrTyped(2 * i)).Text))
        End Using
    End Function

    ''' <summary>The dealer picked in the main window's dealer search opens with Previous and Next over the dealers found, and closes unedited asking nothing.</summary>
    <Fact>
    Public Sub DealerSearch_PreviousAndNextStepThroughTheDealersFound()
        OnShippedData(Sub(oLog, lstMessages)
                          ' Filled by the handler inside the dealer form, because the asserts run
                          ' only after that form closes.
                          Dim sSeen As String = Nothing
                          Using frmOwner As New callarel.frmMain, frmSearch As New callarel.frmDealerSearch()
                              frmSearch.SalestarOwner = frmOwner
                              frmSearch.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Dim dgv As DataGridView = DealersTests.Control(Of DataGridView)(frmSearch, "dgvDetails")
                              ' The search finds the four shipped dealers.
                              Assert.Equal(4, dgv.Rows.Count)
                              ' Row 1, the second dealer, is made current, so Select opens dealer
                              ' 2 with one dealer before it and more after it.
                              dgv.CurrentCell = dgv.Rows(1).Cells("OrganisationName")
                              Using oDialog As Timer = WhenOpen("frmDealer", Sub(frm)
                                                                                 Dim btnPrevious As Button = DealersTests.Control(Of Button)(frm, "btnNavigatePrevious")
                                                                                 Dim btnNext As Button = DealersTests.Control(Of Button)(frm, "btnNavigateNext")
                                                                                 ' Recorded as Previous visible, Previous enabled,
                                                                                 ' Next enabled, before and after one step back;
                                                                                 ' after that step the first dealer is shown, so
                                                                                 ' Previous is disabled and Next stays enabled.
                                                                                 sSeen = btnPrevious.Visible & " " & btnPrevious.Enabled & " " & btnNext.Enabled
                                                                                 btnPrevious.PerformClick()
                                                                                 sSeen &= " / " & btnPrevious.Enabled & " " & btnNext.Enabled
                                                                                 ' Closed unedited from inside the handler, which
                                                                                 ' lets the Select click return; no save prompt is
                                                                                 ' expected.
                                                                                 frm.Close()
                                                                             End Sub)
                                  DealersTests.Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                              End Using
                              Assert.Equal("True True True / False True", sSeen)
                              Assert.Empty(lstMessages)
                              Dim sCalls As String = oLog.ToString()
                              ' Dealer 2's load must come before dealer 1's: the opening before
                              ' the step back.
                              Assert.True(sCalls.IndexOf("DealerAllDataLoadByte miDealerID=2 ") < sCalls.IndexOf("DealerAllDataLoadByte miDealerID=1 "), sCalls)
                              ' IndexOf gives -1 for a missing entry, which alone would satisfy
                              ' the check above, so dealer 2's load is also required to be
                              ' present.
                              Assert.True(sCalls.IndexOf("DealerAllDataLoadByte miDealerID=2 ") >= 0, sCalls)
                          End Using
                      End Sub)
    End Sub

    ''' <summary>The account statement's Dealer button opens the dealer search, whose pick shows that dealer's account.</summary>
    <Fact>
    Public Sub AccountStatement_ShowsTheAccountOfTheDealerPicked()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The Dealer button opens the dealer search, whose handler below
                          ' searches and selects the first dealer, dealer 1.
                          Using frm As New callarel.frmAccStatement()
                              frm.Show()
                              Using oDialog As Timer = WhenOpen("frmDealerSearch", Sub(frmSearch)
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSearch").PerformClick()
                                                                                       DealersTests.Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                                                                   End Sub)
                                  DealersTests.Control(Of Button)(frm, "btnDealer").PerformClick()
                              End Using
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' Account details are requested for customer 1, the dealer picked.
                              Assert.Contains("CustomerAccountDetails CustomerID=1 ", oLog.ToString())
                              Assert.Equal("Customer: Acme Ltd", DealersTests.Control(Of Label)(frm, "lblCustomer").Text)
                              ' The statement rows, in order: an invoice, a payment and a
                              ' self-bill reference.
                              Assert.Equal({"INV-31", "PAY-57", "SB-8"}, DealersTests.Control(Of DataGridView)(frm, "dgvStatement").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Reference").Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>The sale pipeline's TOTAL row adds each channel's gross profit once (Retail £10 and B2B £30 incomplete).</summary>
    <Fact>
    Public Sub SalePipeline_TheTotalRowAddsEachChannelOnce()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmSalePipeline()
                              frm.Show()
                              Application.DoEvents()
                              ' The search runs on the form's own defaults; nothing is typed
                              ' first.
                              DealersTests.Control(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              Dim drTotal As DataGridViewRow = DealersTests.Control(Of DataGridView)(frm, "dgvSummary").Rows(0)
                              ' Cells 1 to 4 and 8 of the TOTAL row, compared as formatted text
                              ' with the £ symbol and no decimals; the summary's 10 and 30 add to
                              ' the £40 among them.
                              Assert.Equal({"TOTAL", "£40", "£20", "£5", "£80"}, {drTotal.Cells(1).Value, drTotal.Cells(2).Value, drTotal.Cells(3).Value, drTotal.Cells(4).Value, drTotal.Cells(8).Value})
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Self bills: the search lists each dealer owed with its commission, VAT and total.</summary>
    <Fact>
    Public Sub SelfBill_ListsTheDealersOwed()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmSelfBill()
                              frm.Show()
                              Application.DoEvents()
                              ' This button lists the dealers owed, one row each.
                              DealersTests.Control(Of Button)(frm, "btnPrivireSelfBills").PerformClick()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              Dim dgv As DataGridView = DealersTests.Control(Of DataGridView)(frm, "dgvResults")
                              ' Each row as organisation name plus the Total cell's formatted
                              ' value, so the £ and two decimals are part of what is compared.
                              Assert.Equal({"Acme Ltd £96.00", "Phones Direct £180.00"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) r.Cells("OrganisationName").Value & " " & r.Cells("Total").FormattedValue).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Self bills: Finish raises the self-bills of the dealers ticked and prints their statements; the self-bill search lists them.</summary>
    <Fact>
    Public Sub SelfBill_FinishRaisesTheSelfBillsTicked()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmSelfBill()
                              frm.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of Button)(frm, "btnPrivireSelfBills").PerformClick()
                              Application.DoEvents()
                              ' Select All clicked: it ticks itself and every dealer listed.
                              GetType(Control).GetMethod("OnClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(DealersTests.Control(Of CheckBox)(frm, "chkSelect"), {EventArgs.Empty})
                              DealersTests.Control(Of Button)(frm, "btnFineshSend").PerformClick()
                              Application.DoEvents()
                              ' The only message is the confirmation, answered Yes by the
                              ' DialogResult.Yes this job passes to OnShippedData.
                              Assert.Equal({"Do you want to Create Self Bills"}, lstMessages.ToArray())
                              ' The save of the self-bills and the reprint of their statements
                              ' both reach the server.
                              Assert.Contains("SaveSelfBillByte ", oLog.ToString())
                              Assert.Contains("SelfBillCommissionStatmentDetailsRePrint ", oLog.ToString())
                          End Using
                          ' The self-bill search lists them, each with its own reference, its dealer and its date.
                          Using frm As New callarel.frmSelfbillSearch()
                              frm.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Dim arrRows() As DataGridViewRow = DealersTests.Control(Of DataGridView)(frm, "dgvResults").Rows.Cast(Of DataGridViewRow).ToArray()
                              ' Three rows: the shipped SB-8 first, then one new self-bill per
                              ' dealer ticked, each with its own new reference.
                              Assert.Equal({"Acme Ltd SB-8", "Acme Ltd REF1001", "Phones Direct REF1002"}, arrRows.Select(Function(r) r.Cells("Dealer").Value & " " & r.Cells("SelfBillReferance").Value).ToArray())
                              ' Every row's date cell holds a Date value, not text or DBNull.
                              Assert.All(arrRows, Sub(r) Assert.IsType(Of Date)(r.Cells("SelfBillDate").Value))
                          End Using
                      End Sub, DialogResult.Yes)
    End Sub

    ''' <summary>A received payment batch typed in its grid as a user types it, a line a customer: the reference, left with Enter or Tab (the
    ''' customer search it opens picks the customer), and the amount; validated (the check names the customers) and posted; a third line typed
    ''' and deleted (its row selected, Delete) is taken off the amount left. A batch in euros shows € and is posted converted by the held rate.</summary>
    <Theory>
    <InlineData(Keys.Enter, False, "Pound Sterling", "£", 1)>
    <InlineData(Keys.Tab, False, "Euro", "€", 1.15)>
    <InlineData(Keys.Enter, True, "Pound Sterling", "£", 1)>
    Public Sub ReceivedPaymentBatch_PostsThePaymentsTypedInItsGrid(ByVal eLeave As Keys, ByVal bThirdDeleted As Boolean, ByVal sCurrency As String, ByVal sSymbol As String, ByVal dRate As Double)
        ' Three cases: a sterling batch left with Enter, a euro batch at 1.15 left with Tab, and a
        ' sterling batch with a third line typed and then deleted.
        OnShippedData(Sub(oLog, lstMessages)
                          cSession.PaymentMethod = New DataSet
                          ' Cash as the only payment method, ID 1.
                          Table(cSession.PaymentMethod, "tblPaymentMethod", "PaymentMethodID", , "Name").Rows.Add(1, "Cash")
                          ' A plain Form serves as owner, given through SalestarOwner.
                          Using oMain As New Form, frm As New callarel.frmReceivedPaymentBatch
                              frm.SalestarOwner = oMain
                              frm.Show()
                              Application.DoEvents()
                              ' The blank line kept for the next is no line: the currency may still be chosen.
                              Dim cmbCurrency As ComboBox = DealersTests.Control(Of ComboBox)(frm, "cmbCurrency")
                              Assert.True(cmbCurrency.Enabled)
                              ' FindStringExact picks the currency by its display name; the symbol
                              ' and the conversion checked later follow from this choice.
                              cmbCurrency.SelectedIndex = cmbCurrency.FindStringExact(sCurrency)
                              DealersTests.Control(Of TextBox)(frm, "txtRefence").Text = "BATCH-1"
                              ' The batch total the typed lines are counted against: 150 - 100 -
                              ' 50 = 0.
                              DealersTests.Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Text = "150.00"
                              Dim dgv As DataGridView = DealersTests.Control(Of DataGridView)(frm, "dgvPayment")
                              ' A cell clicked, its text typed and the key pressed.
                              Dim TypeIn = Sub(iRow As Integer, sColumn As String, sText As String, eKey As Keys)
                                               ' Making a cell current and calling BeginEdit(True)
                                               ' opens its editor with the text selected, so
                                               ' setting EditingControl.Text replaces what was
                                               ' there.
                                               dgv.CurrentCell = dgv.Rows(iRow).Cells(sColumn)
                                               dgv.BeginEdit(True)
                                               dgv.EditingControl.Text = sText
                                               ' OnKeyDown is protected, so it is invoked by
                                               ' reflection; the grid then handles Enter or Tab as
                                               ' from the keyboard, ending the edit and moving on.
                                               GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv, {New KeyEventArgs(eKey)})
                                               ' DoEvents lets the grid, and any dialog the key
                                               ' opened, finish before the next cell is typed.
                                               Application.DoEvents()
                                           End Sub
                              ' Each line is (row, customer reference, the name the customer
                              ' search must select, amount); the third, taken only when
                              ' bThirdDeleted, is for the first customer again.
                              For Each arrLine As String() In {({"0", "ACME1", "Acme Ltd", "100"}), ({"1", "PD1", "Phones Direct", "50"}), ({"2", "ACME1", "Acme Ltd", "40"})}.Take(If(bThirdDeleted, 3, 2))
                                  ' Leaving the reference cell opens the customer search; the
                                  ' handler makes current the row whose OrganisationName equals
                                  ' the line's name, ignoring case under Option Compare Text, and
                                  ' presses Select.
                                  Using oDialog As Timer = WhenOpen("frmCustomerSearchAll", Sub(frmSearch)
                                                                                                Dim dgvFound As DataGridView = DealersTests.Control(Of DataGridView)(frmSearch, "dgvResults")
                                                                                                dgvFound.CurrentCell = dgvFound.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("OrganisationName").Value) = arrLine(2)).Cells("OrganisationName")
                                                                                                DealersTests.Control(Of Button)(frmSearch, "btnSelect").PerformClick()
                                                                                            End Sub)
                                      ' The reference cell is left with the key under test, Enter
                                      ' or Tab, inside the Using, so the search handler is live
                                      ' for it.
                                      TypeIn(CInt(arrLine(0)), "CustomerReference", arrLine(1), eLeave)
                                  End Using
                                  ' The amount is typed after the search has closed and ended with
                                  ' Enter in every case.
                                  TypeIn(CInt(arrLine(0)), "Amount", arrLine(3), Keys.Enter)
                              Next
                              If bThirdDeleted Then
                                  ' With the third line the amount left is 150 - (100 + 50 + 40) =
                                  ' -40.
                                  Assert.Equal(-40D, CDec(DealersTests.Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Text))
                                  ' Row 2 is made current and selected, so the Delete key acts on
                                  ' it as on a user's selected row.
                                  dgv.CurrentCell = dgv.Rows(2).Cells("CustomerReference")
                                  dgv.Rows(2).Selected = True
                                  GetType(DataGridView).GetMethod("OnKeyDown", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(dgv, {New KeyEventArgs(Keys.Delete)})
                                  Application.DoEvents()
                              End If
                              ' The amount left is 0 in every case: 150 - 100 - 50, the deleted
                              ' line's 40 given back.
                              Assert.Equal(0D, CDec(DealersTests.Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Text))
                              DealersTests.Control(Of Button)(frm, "btnValidate").PerformClick()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' The grid's DataView holds only the two lines, by customer name and
                              ' amount, which also checks the search filled in each name.
                              Assert.Equal({"Acme Ltd 100", "Phones Direct 50"}, CType(dgv.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("CustomerName") & " " & CDec(r("Amount"))).ToArray())
                              ' The amount box's symbol has a trailing space; the grid cell shows
                              ' 100 as the symbol plus two decimals, so €100.00 for the euro
                              ' batch.
                              Assert.Equal({sSymbol & " ", sSymbol & "100.00"}, {DealersTests.Control(Of callarel.CurrencyTextBox)(frm, "txtAmount").Symbol, CStr(dgv.Rows(0).Cells("Amount").FormattedValue)})
                              DealersTests.Control(Of Button)(frm, "btnPost").PerformClick()
                              Application.DoEvents()
                              Assert.Equal({"Payment details successfully saved."}, lstMessages.ToArray())
                              ' Two payment rows are sent in one call.
                              Assert.Contains("ReceiveMakePayments dsPayments=DataSet[tblPayment(2)]", oLog.ToString())
                              ' Sent in the base currency: a batch in another is divided by its rate, which each payment keeps.
                              Dim arrPaid As DataRow() = CType(frm.GetType().GetField("mdsPaymentAll", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(frm), DataSet).Tables("tblPayment").Select("", "Amount DESC")
                              ' dRate arrives as a Double, since attribute arguments cannot be
                              ' Decimal, so it is converted first; the euro case expects 100 /
                              ' 1.15 and 50 / 1.15, about 86.96 and 43.48.
                              Assert.Equal({100D / CDec(dRate), 50D / CDec(dRate)}, arrPaid.Select(Function(r) CDec(r("Amount"))).ToArray())
                              ' At rate 1 ExchangeRate stays DBNull; otherwise it holds the rate
                              ' as a Decimal, CObj making both branches of If an Object.
                              Assert.All(arrPaid, Sub(r) Assert.Equal(If(dRate = 1, DBNull.Value, CObj(CDec(dRate))), r("ExchangeRate")))
                          End Using
                          ' Cleared here, since OnShippedData's Finally does not reset it.
                          cSession.PaymentMethod = Nothing
                      End Sub)
    End Sub

    ''' <summary>The self-bill search lists the self-bills raised in the period.</summary>
    <Fact>
    Public Sub SelfbillSearch_ListsTheSelfBillsRaised()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmSelfbillSearch()
                              frm.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' Only the shipped self-bill falls in the search's default period.
                              Assert.Equal({"SB-8"}, DealersTests.Control(Of DataGridView)(frm, "dgvResults").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("SelfBillReferance").Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>The self-bill search of one day asks for that whole day: from its first second to its last.</summary>
    <Fact>
    Public Sub SelfbillSearch_AsksForTheWholeOfTheFromDay()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmSelfbillSearch()
                              frm.Show()
                              Application.DoEvents()
                              ' Both pickers get the same day at 14:00, a time that must not
                              ' narrow the search.
                              DealersTests.Control(Of DateTimePicker)(frm, "dtpFromDate").Value = New Date(2026, 12, 5, 14, 0, 0)
                              DealersTests.Control(Of DateTimePicker)(frm, "dtpTodate").Value = New Date(2026, 12, 5, 14, 0, 0)
                              DealersTests.Control(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                          End Using
                          ' Captures the two dates the search sends from the log; Success is
                          ' checked first with the log as its message, so a missing call shows
                          ' what was called instead.
                          Dim oCall As Text.RegularExpressions.Match = Text.RegularExpressions.Regex.Match(oLog.ToString(), "SelfbillSearch strDealerCode=D1 dtSelfbill=(.*) dtSelfbill2=(.*) DealerCategory=")
                          Assert.True(oCall.Success, oLog.ToString())
                          ' From is that day's midnight and To its 23:59:59, whatever time the
                          ' pickers held.
                          Assert.Equal({New Date(2026, 12, 5), New Date(2026, 12, 5, 23, 59, 59)}, {Date.Parse(oCall.Groups(1).Value), Date.Parse(oCall.Groups(2).Value)})
                      End Sub)
    End Sub

    ''' <summary>The sales and connection summary lists the server's lines for the period.</summary>
    <Fact>
    Public Sub SalesAndConnectionSummary_ListsTheLinesOfThePeriod()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmSalesAndConnectionSummary()
                              frm.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' Two lines: an all-networks line followed by one for the single
                              ' network in the shipped data.
                              Assert.Equal({"All networks", "Vodafone"}, DealersTests.Control(Of DataGridView)(frm, "dgvResults").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ColumnName").Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>A price drop added to the handset's protection and saved is listed once, beside the drop held, when the set-up opens again.</summary>
    <Fact>
    Public Sub PriceProtectSetup_ADropSavedIsListedOnceBesideTheOthers()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmPriceProtectSetup()
                              frm.Show()
                              Application.DoEvents()
                              ' Add opens the edit dialog, which the handler fills with a drop of
                              ' 15, a purchase period and a comment, then OKs.
                              Using oDialog As Timer = WhenOpen("frmPriceProtectSetupEdit", Sub(frmEdit)
                                                                                                 DealersTests.Control(Of TextBox)(frmEdit, "txtPriceDrop").Text = "15"
                                                                                                 DealersTests.Control(Of DateTimePicker)(frmEdit, "dtpPurchasedFrom").Value = #11/1/2026#
                                                                                                 DealersTests.Control(Of DateTimePicker)(frmEdit, "dtpPurchasedTo").Value = #12/1/2026#
                                                                                                 DealersTests.Control(Of TextBox)(frmEdit, "txtComments").Text = "Supplier drop"
                                                                                                 DealersTests.Control(Of Button)(frmEdit, "btnOK").PerformClick()
                                                                                             End Sub)
                                  DealersTests.Control(Of Button)(frm, "btnAdd").PerformClick()
                              End Using
                              ' The drop is only sent to the server by Save, which must end with
                              ' its single confirmation.
                              DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()
                              Assert.Equal({"Successfully Saved"}, lstMessages.ToArray())
                          End Using
                          ' A fresh form reads what the server now holds.
                          Using frm As New callarel.frmPriceProtectSetup()
                              frm.Show()
                              Application.DoEvents()
                              ' The new drop, by its comment, first and the shipped one after it;
                              ' exactly two rows means the drop was saved once.
                              Assert.Equal({"Supplier drop", "Price drop on the handset"}, DealersTests.Control(Of DataGridView)(frm, "dgvDetails").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("Comment").Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>The account code set-up lists the nominal codes with their types.</summary>
    <Fact>
    Public Sub AccountCodeSetup_ListsTheNominalCodes()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmAccountCodeSetup()
                              frm.Show()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' Every row except the grid's blank new-entry row; the shipped data
                              ' has two codes.
                              Assert.Equal({"1200", "4000"}, DealersTests.Control(Of DataGridView)(frm, "dgvAccCodes").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>A dealer source renamed in its grid and saved is listed once under its new name when the set-up opens again.</summary>
    <Fact>
    Public Sub DealerSource_ARenamedSourceIsSavedInPlace()
        OnShippedData(Sub(oLog, lstMessages)
                          ' SourceNames reads the first cell of every row except the grid's
                          ' new-entry row.
                          Dim SourceNames = Function(frm As Form) DealersTests.Control(Of DataGridView)(frm, "dgvResults").Rows.Cast(Of DataGridViewRow).Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells(0).Value)).ToArray()
                          Using frm As New callarel.frmDealerSource()
                              frm.Show()
                              Application.DoEvents()
                              Assert.Equal({"Walk-in", "Referral"}, SourceNames(frm))
                              Dim dgv As DataGridView = DealersTests.Control(Of DataGridView)(frm, "dgvResults")
                              ' Row 1 is renamed in place.
                              dgv.CurrentCell = dgv.Rows(1).Cells(0)
                              dgv.BeginEdit(True)
                              dgv.EditingControl.Text = "Trade show"
                              ' EndEdit commits the cell, and moving the current cell to row 0
                              ' leaves the edited row, so its change is committed before Save.
                              dgv.EndEdit()
                              dgv.CurrentCell = dgv.Rows(0).Cells(0)
                              DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()
                              ' One changed source row is sent: the rename updates the row rather
                              ' than adding one.
                              Assert.Contains("SourceUpdate oSource=DataSet[tblCustomerSource(1)]", oLog.ToString())
                          End Using
                          Using frm As New callarel.frmDealerSource()
                              frm.Show()
                              Application.DoEvents()
                              ' The rename shows in place, with the first source and the order
                              ' unchanged.
                              Assert.Equal({"Walk-in", "Trade show"}, SourceNames(frm))
                          End Using
                      End Sub)
    End Sub

    ''' <summary>A new payment term is saved with the type picked and the schedule lines typed in its grid, and shown again with them when it is opened.</summary>
    <Fact>
    Public Sub PaymentTerms_ANewTermIsSavedWithItsTypeAndSchedule()
        OnShippedData(Sub(oLog, lstMessages)
                          ' IsNewPaymentTerm is set before Show, so the form opens for a new term.
                          Using frm As New callarel.frmPaymentTermsSchedule With {.IsNewPaymentTerm = True}
                              frm.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of TextBox)(frm, "txtName").Text = "60 days"
                              DealersTests.Control(Of ComboBox)(frm, "cmbPaymentTermType").Text = "End of month"
                              ' Each cell of the two lines clicked, typed and left, as a user types them.
                              Dim dgv As DataGridView = DealersTests.Control(Of DataGridView)(frm, "dgvSchedule")
                              ' Each entry is (row, column, text): two schedule lines, 30 days for
                              ' 40 and 60 days for 60, the portions adding to 100.
                              For Each arrCell As String() In {({"0", "Period", "30"}), ({"0", "PaymentPortion", "40"}), ({"1", "Period", "60"}), ({"1", "PaymentPortion", "60"})}
                                  dgv.CurrentCell = dgv.Rows(CInt(arrCell(0))).Cells(arrCell(1))
                                  dgv.BeginEdit(True)
                                  dgv.EditingControl.Text = arrCell(2)
                                  ' EndEdit commits each cell, and DoEvents lets the grid process
                                  ' it before the next cell is chosen.
                                  dgv.EndEdit()
                                  Application.DoEvents()
                              Next
                              DealersTests.Control(Of Button)(frm, "btnSave").PerformClick()
                              Application.DoEvents()
                              Assert.Equal({"Saved successfully."}, lstMessages.ToArray())
                              ' Two schedule rows are sent; later tables in the call are not
                              ' checked.
                              Assert.Contains("PaymentTermScheduleSave dsChanges=DataSet[tblPaymentTermSchedule(2),", oLog.ToString())
                          End Using
                          ' The term is looked up on the server by name; Single fails if the save
                          ' left none or more than one.
                          Dim drTerm As DataRow = Common.oWS.PaymentTermList(1, 0, "").Tables(0).Select("Name = '60 days'").Single()
                          Assert.Equal("End of month", drTerm("PaymentTermType"))
                          ' Reopened by the ID found, as an existing term.
                          Using frm As New callarel.frmPaymentTermsSchedule With {.PaymentTermID = CInt(drTerm("PaymentTermID"))}
                              frm.Show()
                              Application.DoEvents()
                              Assert.Equal("End of month", DealersTests.Control(Of ComboBox)(frm, "cmbPaymentTermType").Text)
                              ' The grid's DataTable is filtered to rows with a Period, dropping
                              ' blank ones, and each row is read as period and portion.
                              Assert.Equal({"30 40", "60 60"}, CType(DealersTests.Control(Of DataGridView)(frm, "dgvSchedule").DataSource, DataTable).Select("Period IS NOT NULL").Select(Function(r) r("Period") & " " & CDec(r("PaymentPortion"))).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>The invoice report lists the invoices of the last month.</summary>
    <Fact>
    Public Sub InvoiceReport_ListsTheInvoicesOfThePeriod()
        OnShippedData(Sub(oLog, lstMessages)
                          Using frm As New callarel.frmInvoiceReport()
                              frm.Show()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' The report asks the server for its invoices on opening, with no
                              ' search clicked.
                              Assert.Contains("InvoiceReport FromDate=", oLog.ToString())
                              ' Two invoices, in the order the grid lists them.
                              Assert.Equal({"INV71", "INV45"}, DealersTests.Control(Of DataGridView)(frm, "dgvList").Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("InvoiceReference").Value)).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>Insurance review, as the T-point selection opens it, lists the insurances of the status and supplier chosen.</summary>
    <Fact>
    Public Sub InsuranceReview_ListsTheInsurancesFound()
        OnShippedData(Sub(oLog, lstMessages)
                          ' The way in is the selection form: the insurance review option and OK
                          ' open the review window.
                          Using frmSelection As New callarel.frmTpointSelection()
                              frmSelection.Show()
                              Application.DoEvents()
                              DealersTests.Control(Of RadioButton)(frmSelection, "rbInsuranceReview").Checked = True
                              DealersTests.Control(Of Button)(frmSelection, "btnOk").PerformClick()
                              Application.DoEvents()
                          End Using
                          ' With the selection form disposed, the review window is found among the
                          ' open forms; Single requires exactly one, and Using disposes it at the
                          ' end.
                          Using frm As callarel.frmInsuranceReview = Application.OpenForms.OfType(Of callarel.frmInsuranceReview)().Single()
                              DealersTests.Control(Of Button)(frm, "btnSearch").PerformClick()
                              Application.DoEvents()
                              Assert.Empty(lstMessages)
                              ' The search is sent with ID 0.
                              Assert.Contains("InsuranceSearch ID=0 ", oLog.ToString())
                              ' An older DataGrid control, whose DataSource is a DataView of the
                              ' rows found.
                              Dim dvFound As DataView = CType(DealersTests.Control(Of DataGrid)(frm, "dgResult").DataSource, DataView)
                              ' One insurance, read as surname and IMEI.
                              Assert.Equal({"Brown 354400000000011"}, dvFound.Cast(Of DataRowView).Select(Function(r) r("pSurname") & " " & r("IMEI")).ToArray())
                          End Using
                      End Sub)
    End Sub

    ''' <summary>The price protection report shows the handsets the supplier's price drop covers.</summary>
    <Fact>
    Public Sub PriceProtectionReport_ShowsTheHandsetsCovered()
        OnShippedData(Sub(oLog, lstMessages)
                          ' Set inside the viewer handler; it stays Nothing if the viewer never
                          ' opens, which the NotNull check catches.
                          Dim sReport As String = Nothing
                          Using frm As New callarel.frmPriceProtectionReport()
                              frm.Show()
                              Application.DoEvents()
                              ' The report control's first child carries the report's text; the
                              ' viewer is closed from the handler so the Print click can return.
                              Using oViewer As Timer = WhenOpen("frmReportViewer", Sub(frmViewer)
                                                                                      sReport = DealersTests.Control(Of Control)(frmViewer, "crvReport").Controls(0).Text
                                                                                      frmViewer.Close()
                                                                                  End Sub)
                                  DealersTests.Control(Of Button)(frm, "btnPrint").PerformClick()
                              End Using
                              Assert.Empty(lstMessages)
                              ' The report is asked for supplier 1 and product 1.
                              Assert.Contains("PriceProtectionReport SupplierID=1 ProductID=1 ", oLog.ToString())
                              Assert.NotNull(sReport)
                              Assert.Contains("354400000000011", sReport)
                          End Using
                      End Sub)
    End Sub

End Class
