Option Compare Text

Imports System.IO
Imports System.Management
Imports System.Runtime.Serialization.Formatters.Binary
Imports AxWMPLib
Imports BarTenderHandler
Imports Microsoft.Office.Interop
Imports Microsoft.Office.Interop.Word
Imports BelraTix
Imports Salestar.Dataaccess
Imports Calritro.View.Common
Imports Calritro.View.Commission
Imports Calritro.View.Customer
Imports callarel.wsi
Imports Calritro.View.Presenter
Imports System.Web
Imports System.Web.Services
Imports System.Web.Services.Protocols
Imports System.ComponentModel.Design

Partial Public Class frmSaleConectionWizardNEW
    Inherits frmBase

#Region " Functions"

#Region "Create RegisterProductDetails xml file "


    '''''''''''''''''' function for create address history and return table 
    Private Function CreateAddressHistory(ByVal intNetworkID As Integer) As DataTable
        ' Sends the entered addresses to the integration service and builds one history row per
        ' address level the service reports in "step". Returns the table. Returns Nothing when the
        ' user cancels, when the step is unknown or when anything fails. Every user cancel also
        ' cancels the sale with "NOTRQ".
        Dim ws As New callarel.wsi.wsIntegration
        ' Not created here; it holds whatever the service call returns. If that is Nothing, the
        ' Clone below throws and the Catch handles it.
        Dim dsUkAddress As DataSet
        ' These three start empty and are each filled at most once by a Merge of one level's rows,
        ' so each ends up with a single table named "tblUkAddress". They are local, so nothing
        ' carries over from one call to the next.
        Dim dsCurrentAddressList As New DataSet
        Dim dsPreviousAddress As New DataSet
        Dim dsPreviousPreviousAddress As New DataSet
        ' The result table. It is local, so only this function adds rows to it and no other method
        ' sees it until it is returned.
        Dim dtAddressHistory As DataTable
        ' One row variable per level: dtr for the current address, dtrPrevious and
        ' dtrPreviousPrevious for the older ones. Each comes from dtAddressHistory.NewRow and is
        ' added to that table at most once per call.
        Dim dtr As DataRow
        Dim dtrPrevious As DataRow
        Dim dtrPreviousPrevious As DataRow
        Try
            ws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ' Arguments are positional and must stay in the service's parameter order. The month
            ' totals and overseas flags go to the service. The years and months split is used only
            ' in the rows built here.
            dsUkAddress = ws.CreateCustomerAddressHistory(intNetworkID, mstrNetworkSaleID, UcCustomerPanel2.mintTotalMonthsatCurrentAddress, UcCustomerPanel2.mboolPreviuosAddressOverSeas, UcCustomerPanel2.mintTotalMonthsatPreviousAddress, UcCustomerPanel2.mintTotalMonthsatPreviousPreviousAddress, UcCustomerPanel2.mboolPreviousPreviousAddressOverSeas, _
                                               UcCustomerPanel2.mCurrentHouseName, UcCustomerPanel2.mstrCurrentHouseNumber, UcCustomerPanel2.mstrCurrentPostCode, UcCustomerPanel2.mPreviousHouseName, UcCustomerPanel2.mstrPreviousHouseNumber, UcCustomerPanel2.mstrPreviousPostCode, _
                                               UcCustomerPanel2.mPreviousPreviousHouseName, UcCustomerPanel2.mstrPreviousPreviousHouseNumber, UcCustomerPanel2.mstrPreviousPreviousPostCode,
                                               mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)
            ' Clone copies only the columns, so the history table starts empty with the service's
            ' address schema. Every row added below must use those column names.
            dtAddressHistory = dsUkAddress.Tables("tblUkAddress").Clone
            ' Renaming changes only the clone. The service table keeps the name "tblUkAddress",
            ' which every lookup below still uses.
            dtAddressHistory.TableName = "tblAddressHistory"

            ' The first row of the first table carries "step", the deepest address level the
            ' service handled. On full success CURRENT yields one row, PREVIOUS two and
            ' PREVIOUSPREVIOUS three. Any other value matches no Case, and the function returns
            ' Nothing with no cancel and no message.
            Select Case dsUkAddress.Tables(0).Rows(0)("step").ToString.ToUpper
                ' The upper-case literals match because of the ToUpper above. Option Compare Text
                ' would also make this match ignore case.
                Case "CURRENT"
                    ' A single row with an empty postcode is how the service reports an address it
                    ' could not match. And evaluates both sides, so Rows(0) is read even when the
                    ' table has no rows; that throws and ends in the Catch below.
                    If dsUkAddress.Tables("tblUkAddress").Rows.Count = 1 And dsUkAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then

                        ' Set on every path that is about to show a message or a modal list, and
                        ' in the Catch. The single-match paths, which show nothing, leave it
                        ' unchanged.
                        gbAbortPregressThread = True
                        ' The prompt quotes the entered current postcode and mCurrentAddressLine1.
                        ' Only Yes keeps the typed-in address; the other answer cancels the sale.
                        Dim intSelection As Integer = MsgBox("Address you have entered (Postcode: " & UcCustomerPanel2.mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        ' MsgBox returns a MsgBoxResult, held here as an Integer and compared with
                        ' vbYes, which has the same value as MsgBoxResult.Yes.
                        If intSelection = vbYes Then
                            dtr = dtAddressHistory.NewRow
                            ' Town, street and postcode are the values the user entered on the
                            ' panel, because the service found nothing to copy from.
                            dtr("town") = UcCustomerPanel2.mstrCurrentTown
                            dtr("streetName") = UcCustomerPanel2.mstrCurrentStreetName
                            dtr("postcode") = UcCustomerPanel2.mstrCurrentPostCode
                            ' The entered address has no locality, flat number or county to copy,
                            ' so these columns get False and empty strings.
                            dtr("locality") = False
                            dtr("houseNumber") = UcCustomerPanel2.mstrCurrentHouseNumber
                            dtr("houseName") = UcCustomerPanel2.mCurrentHouseName
                            dtr("flatNumber") = ""
                            dtr("county") = ""
                            ' On every path, years and months come from the form's fields, never
                            ' from the service row.
                            dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                            dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                            ' IIf gives "Yes" when the panel's previous-overseas flag is True and
                            ' "No" otherwise. Both results are constants, so IIf evaluating both
                            ' of them does no harm.
                            dtr("PreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviuosAddressOverSeas, "Yes", "No")
                            ' Only this CURRENT-step branch writes "NA" here. The other typed-in
                            ' rows take Yes or No from the form flag.
                            dtr("PreviousPreviousAddOverseas") = "NA"
                            ' NewRow only gives a detached row with the table's schema. The row
                            ' becomes part of the result only once it is added here.
                            dtAddressHistory.Rows.Add(dtr)
                            ' Returned with one row. At the CURRENT step no older address level is
                            ' examined.
                            Return dtAddressHistory
                        Else
                            ' No Return follows the cancel, so the function ends and returns
                            ' Nothing, the same value the Catch returns.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                        End If
                    ElseIf dsUkAddress.Tables("tblUkAddress").Rows.Count = 1 And dsUkAddress.Tables("tblUkAddress").Rows(0)("postcode") <> ("") Then
                        ' A single match is copied straight from the service row with no prompt.
                        ' Unlike the list path, it does not write the address back onto the form.
                        dtr = dtAddressHistory.NewRow
                        ' Each address value is copied exactly as the service row holds it, with
                        ' no trimming or conversion.
                        dtr("town") = dsUkAddress.Tables("tblUkAddress").Rows(0)("town")
                        dtr("streetName") = dsUkAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        dtr("postcode") = dsUkAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        dtr("locality") = dsUkAddress.Tables("tblUkAddress").Rows(0)("locality")
                        dtr("houseNumber") = dsUkAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        dtr("houseName") = dsUkAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        dtr("flatNumber") = dsUkAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        dtr("county") = dsUkAddress.Tables("tblUkAddress").Rows(0)("county")
                        dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                        dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                        ' Both overseas columns come from the service row here, not from the panel
                        ' flags that the typed-in path uses.
                        dtr("PreviousAddOverseas") = dsUkAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        dtr("PreviousPreviousAddOverseas") = dsUkAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(dtr)
                        ' Returned with the single matched row.
                        Return dtAddressHistory
                    ElseIf dsUkAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        ' The caption includes the match count: with 4 rows it reads "Current
                        ' address matching 4  Addresse(s) found".
                        frmAddressList.FrmCaption = "Current address matching " & dsUkAddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' The search type, the owner, the position and the data are all set again
                        ' before ShowDialog, because the same frmAddressList is set up this way
                        ' for every level.
                        frmAddressList.SearchAddressType = ValidateAddress.AddressSerchType.Current
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.SalestarOwner = Me
                        ' The whole reply is handed to the list at this step. The later steps each
                        ' hand over one filtered level.
                        frmAddressList.AddressData = dsUkAddress
                        ' drMacthedAddress is read only after OK and must hold the row picked in
                        ' the list by then.
                        If frmAddressList.ShowDialog() = DialogResult.OK Then

                            dtr = dtAddressHistory.NewRow
                            dtr("town") = drMacthedAddress("town")
                            dtr("streetName") = drMacthedAddress("streetName")
                            dtr("postcode") = drMacthedAddress("postcode")
                            dtr("locality") = drMacthedAddress("locality")
                            dtr("houseNumber") = drMacthedAddress("houseNumber")
                            dtr("houseName") = drMacthedAddress("houseName")
                            dtr("flatNumber") = drMacthedAddress("flatNumber")
                            dtr("county") = drMacthedAddress("county")
                            dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                            dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                            dtr("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            dtr("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            ' The row is added before the write-back. The table is local, so the
                            ' calls below cannot see it and the order does not change the result.
                            dtAddressHistory.Rows.Add(dtr)
                            ' ToString turns DBNull fields into empty strings before they are
                            ' mapped onto the Current address lines.
                            MapAddressLines("Current", drMacthedAddress("houseNumber").ToString, drMacthedAddress("flatNumber").ToString, drMacthedAddress("houseName").ToString, drMacthedAddress("streetName").ToString, drMacthedAddress("town").ToString)
                            ' Runs only when the panel's mboolCurrentAddress flag is set, and only
                            ' after MapAddressLines has received the picked values.
                            If UcCustomerPanel2.mboolCurrentAddress Then UcCustomerPanel2.SetCurrentAddress()
                            ' The list is disposed on both outcomes before the function leaves.
                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            ' Cancelling or closing the list cancels the sale, and the history
                            ' table is dropped.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Return Nothing

                        End If
                    Else
                        ' Reached only when none of the three tests above holds. The sale is
                        ' cancelled, and with no Return the function returns Nothing.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                ' Two levels. The current row is worked out first and kept in the table, then the
                ' previous level decides whether the table is returned.
                Case "PREVIOUS"
                    ' Select compares using the table's CaseSensitive setting, so 'Current'
                    ' matches whatever case the service sends unless that setting is on. Merging
                    ' the selected rows into an empty DataSet keeps the table name "tblUkAddress",
                    ' which the checks below and the address list read.
                    dsCurrentAddressList.Merge(dsUkAddress.Tables("tblUkAddress").Select("SucsessLevel='Current'"))

                    ' Assumes the service returned at least one row tagged Current. With none,
                    ' Merge adds no table, this lookup fails and control goes to the Catch.
                    If dsCurrentAddressList.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' Same prompt as at the CURRENT step, about the entered current address.
                        Dim intSelection As Integer = MsgBox("Address you have entered (Postcode: " & UcCustomerPanel2.mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        ' On Yes the typed-in current row is added but not returned, and the
                        ' function goes on to the previous level.
                        If intSelection = vbYes Then
                            dtr = dtAddressHistory.NewRow
                            dtr("town") = UcCustomerPanel2.mstrCurrentTown
                            dtr("streetName") = UcCustomerPanel2.mstrCurrentStreetName
                            dtr("postcode") = UcCustomerPanel2.mstrCurrentPostCode
                            dtr("locality") = False
                            dtr("houseNumber") = UcCustomerPanel2.mstrCurrentHouseNumber
                            dtr("houseName") = UcCustomerPanel2.mCurrentHouseName
                            dtr("flatNumber") = ""
                            dtr("county") = ""
                            dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                            dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                            ' At the PREVIOUS and PREVIOUSPREVIOUS steps both overseas columns
                            ' come from the form flags, not "NA".
                            dtr("PreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviuosAddressOverSeas, "Yes", "No")
                            dtr("PreviousPreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            ' No Return here, so this row waits in the table until the previous
                            ' level has been handled.
                            dtAddressHistory.Rows.Add(dtr)
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Declining the current address stops before the previous level is
                            ' checked; Exit Function returns Nothing.
                            Exit Function
                        End If
                    ElseIf dsCurrentAddressList.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        dtr = dtAddressHistory.NewRow
                        dtr("town") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("town")
                        dtr("streetName") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("streetName")
                        dtr("postcode") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("postcode")
                        dtr("locality") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("locality")
                        dtr("houseNumber") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("houseNumber")
                        dtr("houseName") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("houseName")
                        dtr("flatNumber") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("flatNumber")
                        dtr("county") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("county")
                        dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                        dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                        dtr("PreviousAddOverseas") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        dtr("PreviousPreviousAddOverseas") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        ' Added without returning. The previous level below still decides the
                        ' result.
                        dtAddressHistory.Rows.Add(dtr)
                    ElseIf dsCurrentAddressList.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        ' The caption counts only the Current-tagged rows. With two of them it
                        ' reads "Current address matching 2  Addresse(s) found".
                        frmAddressList.FrmCaption = "Current address matching " & dsCurrentAddressList.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = ValidateAddress.AddressSerchType.Current
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' Only the Current-tagged rows are offered here, not the whole service
                        ' result as in the CURRENT step.
                        frmAddressList.AddressData = dsCurrentAddressList
                        ' ShowDialog without parentheses is the same call as the ShowDialog() used
                        ' at the other levels.
                        If frmAddressList.ShowDialog = DialogResult.OK Then

                            ' The picked current row. Here MapAddressLines and the panel setter
                            ' run before the row is added to the table.
                            dtr = dtAddressHistory.NewRow
                            dtr("town") = drMacthedAddress("town")
                            dtr("streetName") = drMacthedAddress("streetName")
                            dtr("postcode") = drMacthedAddress("postcode")
                            dtr("locality") = drMacthedAddress("locality")
                            dtr("houseNumber") = drMacthedAddress("houseNumber")
                            dtr("houseName") = drMacthedAddress("houseName")
                            dtr("flatNumber") = drMacthedAddress("flatNumber")
                            dtr("county") = drMacthedAddress("county")
                            dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                            dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                            dtr("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            dtr("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            MapAddressLines("Current", drMacthedAddress("houseNumber").ToString, drMacthedAddress("flatNumber").ToString, drMacthedAddress("houseName").ToString, drMacthedAddress("streetName").ToString, drMacthedAddress("town").ToString)
                            If UcCustomerPanel2.mboolCurrentAddress Then UcCustomerPanel2.SetCurrentAddress()
                            ' dtAddressHistory is local, so neither call above can see it. Adding
                            ' the row after them, unlike the CURRENT step, gives the same table.
                            dtAddressHistory.Rows.Add(dtr)
                            frmAddressList.Dispose()
                        Else
                            ' Here a cancelled list ends the function, so the previous level is
                            ' never checked.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function

                        End If

                    Else
                        ' This branch does not leave the function, so the previous-level lookup
                        ' below still runs after the sale is cancelled.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' The current row is already in the table. Each outcome at this level either
                    ' returns it with the previous row second, or cancels the sale. The filter is
                    ' an equality test, so 'previous' never picks up previousprevious rows.
                    dsPreviousAddress.Merge(dsUkAddress.Tables("tblUkAddress").Select("SucsessLevel='previous'"))

                    ' Same four-way check as for the current address, now on the rows tagged
                    ' previous, with the previous address's prompt and panel fields. If no row
                    ' carries that tag, the Tables lookup fails and control goes to the Catch.
                    If dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' The prompt quotes mstrPreviousPostCode and mPreviousAddressLine1, so the
                        ' user can tell which entered address was not found.
                        Dim intSelection As Integer = MsgBox("Address you have entered (Postcode: " & UcCustomerPanel2.mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intSelection = vbYes Then
                            ' Fallback row built from the panel's previous-address fields.
                            dtrPrevious = dtAddressHistory.NewRow
                            dtrPrevious("town") = UcCustomerPanel2.mstrPreviousTown
                            dtrPrevious("streetName") = UcCustomerPanel2.mstrPreviousStreetName
                            dtrPrevious("postcode") = UcCustomerPanel2.mstrPreviousPostCode
                            dtrPrevious("locality") = False
                            dtrPrevious("houseNumber") = UcCustomerPanel2.mstrPreviousHouseNumber
                            dtrPrevious("houseName") = UcCustomerPanel2.mPreviousHouseName
                            dtrPrevious("flatNumber") = ""
                            dtrPrevious("county") = ""
                            ' Years and months come from the previous-address fields, not the
                            ' current ones used for dtr.
                            dtrPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousAddress
                            dtrPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousAddress
                            dtrPrevious("PreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviuosAddressOverSeas, "Yes", "No")
                            dtrPrevious("PreviousPreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(dtrPrevious)
                            ' Returned with two rows: the current row worked out above, then this
                            ' one.
                            Return dtAddressHistory
                        Else
                            ' Declining the previous address cancels the sale and drops the
                            ' current row already in the table.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single previous match, copied with no prompt and not written back to
                        ' the form.
                        dtrPrevious = dtAddressHistory.NewRow
                        dtrPrevious("town") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("town")
                        dtrPrevious("streetName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        dtrPrevious("postcode") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        dtrPrevious("locality") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("locality")
                        dtrPrevious("houseNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        dtrPrevious("houseName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        dtrPrevious("flatNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        dtrPrevious("county") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("county")
                        dtrPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousAddress
                        dtrPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousAddress
                        dtrPrevious("PreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        dtrPrevious("PreviousPreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(dtrPrevious)
                        ' Two rows are returned, as on every success at this level.
                        Return dtAddressHistory
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        ' With three previous matches the caption reads "Previous address matching
                        ' 3  Addresse(s) found".
                        frmAddressList.FrmCaption = "Previous address matching " & dsPreviousAddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' Only the previous-tagged rows are handed to the list, with the Previous
                        ' search type.
                        frmAddressList.SearchAddressType = ValidateAddress.AddressSerchType.Previous
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousAddress
                        If frmAddressList.ShowDialog() = DialogResult.OK Then

                            ' Whichever row is picked, years and months below come from the
                            ' panel's previous-address fields.
                            dtrPrevious = dtAddressHistory.NewRow
                            dtrPrevious("town") = drMacthedAddress("town")
                            dtrPrevious("streetName") = drMacthedAddress("streetName")
                            dtrPrevious("postcode") = drMacthedAddress("postcode")
                            dtrPrevious("locality") = drMacthedAddress("locality")
                            dtrPrevious("houseNumber") = drMacthedAddress("houseNumber")
                            dtrPrevious("houseName") = drMacthedAddress("houseName")
                            dtrPrevious("flatNumber") = drMacthedAddress("flatNumber")
                            dtrPrevious("county") = drMacthedAddress("county")
                            dtrPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousAddress
                            dtrPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousAddress
                            dtrPrevious("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            dtrPrevious("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(dtrPrevious)
                            MapAddressLines("Previous", drMacthedAddress("houseNumber").ToString, drMacthedAddress("flatNumber").ToString, drMacthedAddress("houseName").ToString, drMacthedAddress("streetName").ToString, drMacthedAddress("town").ToString)
                            ' The panel's previous-address setter runs only when
                            ' mboolPreviousAddress is set.
                            If UcCustomerPanel2.mboolPreviousAddress Then UcCustomerPanel2.SetPreviousAddress()
                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            ' No Exit Function follows. After the cancel, control leaves the
                            ' Select and the function ends, so it still returns Nothing.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                        End If
                    Else
                        ' Cancels and falls through to the end of the function, returning Nothing
                        ' even though a current row may already be in the table.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                ' Three levels, handled in turn. Only the previous-previous level returns the
                ' table; the first two only add rows or stop the function.
                Case "PREVIOUSPREVIOUS"

                    ' Same Current-tagged filter as at the PREVIOUS step, applied to the same
                    ' service reply.
                    dsCurrentAddressList.Merge(dsUkAddress.Tables("tblUkAddress").Select("SucsessLevel='Current'"))
                    ' The current level here works as at the PREVIOUS step. Yes or a single match
                    ' adds a row and goes on; declining or cancelling the list returns Nothing.
                    If dsCurrentAddressList.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        Dim intSelection As Integer = MsgBox("Address you have entered (Postcode: " & UcCustomerPanel2.mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intSelection = vbYes Then
                            dtr = dtAddressHistory.NewRow
                            dtr("town") = UcCustomerPanel2.mstrCurrentTown
                            dtr("streetName") = UcCustomerPanel2.mstrCurrentStreetName
                            dtr("postcode") = UcCustomerPanel2.mstrCurrentPostCode
                            dtr("locality") = False
                            dtr("houseNumber") = UcCustomerPanel2.mstrCurrentHouseNumber
                            dtr("houseName") = UcCustomerPanel2.mCurrentHouseName
                            dtr("flatNumber") = ""
                            dtr("county") = ""
                            dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                            dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                            dtr("PreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviuosAddressOverSeas, "Yes", "No")
                            dtr("PreviousPreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            ' Added without returning; two more levels follow.
                            dtAddressHistory.Rows.Add(dtr)
                        Else
                            ' Declining the current address returns before the two older levels
                            ' are checked.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsCurrentAddressList.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single current match is copied and kept while the older levels are
                        ' worked out.
                        dtr = dtAddressHistory.NewRow
                        dtr("town") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("town")
                        dtr("streetName") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("streetName")
                        dtr("postcode") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("postcode")
                        dtr("locality") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("locality")
                        dtr("houseNumber") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("houseNumber")
                        dtr("houseName") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("houseName")
                        dtr("flatNumber") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("flatNumber")
                        dtr("county") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("county")
                        dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                        dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                        dtr("PreviousAddOverseas") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        dtr("PreviousPreviousAddOverseas") = dsCurrentAddressList.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(dtr)
                    ElseIf dsCurrentAddressList.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & dsCurrentAddressList.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = ValidateAddress.AddressSerchType.Current
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsCurrentAddressList
                        ' When more than one current row matches, the list shows only the
                        ' Current-tagged rows, as at the PREVIOUS step.
                        If frmAddressList.ShowDialog = DialogResult.OK Then

                            dtr = dtAddressHistory.NewRow
                            dtr("town") = drMacthedAddress("town")
                            dtr("streetName") = drMacthedAddress("streetName")
                            dtr("postcode") = drMacthedAddress("postcode")
                            dtr("locality") = drMacthedAddress("locality")
                            dtr("houseNumber") = drMacthedAddress("houseNumber")
                            dtr("houseName") = drMacthedAddress("houseName")
                            dtr("flatNumber") = drMacthedAddress("flatNumber")
                            dtr("county") = drMacthedAddress("county")
                            dtr("years") = UcCustomerPanel2.mintYearsTimeatCurrentAddress
                            dtr("months") = UcCustomerPanel2.mintMonthsTimeatCurrentAddress
                            dtr("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            dtr("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(dtr)
                            ' Writes the picked values to the Current address lines, as at the
                            ' PREVIOUS step.
                            MapAddressLines("Current", drMacthedAddress("houseNumber").ToString, drMacthedAddress("flatNumber").ToString, drMacthedAddress("houseName").ToString, drMacthedAddress("streetName").ToString, drMacthedAddress("town").ToString)
                            If UcCustomerPanel2.mboolCurrentAddress Then UcCustomerPanel2.SetCurrentAddress()
                            frmAddressList.Dispose()
                        Else
                            ' A cancelled current list ends the function before the previous and
                            ' previous-previous levels.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function

                        End If

                    Else
                        ' This branch does not leave the function, so the previous-level lookup
                        ' below still runs after the sale is cancelled.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' Unlike the PREVIOUS step, no outcome at this level returns, so after a
                    ' previous row is added the previous-previous lookup below still runs.
                    dsPreviousAddress.Merge(dsUkAddress.Tables("tblUkAddress").Select("SucsessLevel='previous'"))
                    ' The previous level of this step has the same checks as at the PREVIOUS step,
                    ' but every success here goes on instead of returning.
                    If dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        Dim intSelection As Integer = MsgBox("Address you have entered (Postcode: " & UcCustomerPanel2.mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intSelection = vbYes Then
                            ' Fallback row from the panel's previous-address fields; it becomes
                            ' the second row of the table.
                            dtrPrevious = dtAddressHistory.NewRow
                            dtrPrevious("town") = UcCustomerPanel2.mstrPreviousTown
                            dtrPrevious("streetName") = UcCustomerPanel2.mstrPreviousStreetName
                            dtrPrevious("postcode") = UcCustomerPanel2.mstrPreviousPostCode
                            dtrPrevious("locality") = False
                            dtrPrevious("houseNumber") = UcCustomerPanel2.mstrPreviousHouseNumber
                            dtrPrevious("houseName") = UcCustomerPanel2.mPreviousHouseName
                            dtrPrevious("flatNumber") = ""
                            dtrPrevious("county") = ""
                            dtrPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousAddress
                            dtrPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousAddress
                            dtrPrevious("PreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviuosAddressOverSeas, "Yes", "No")
                            dtrPrevious("PreviousPreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            ' Added without returning. The previous-previous level below decides
                            ' the result.
                            dtAddressHistory.Rows.Add(dtrPrevious)
                        Else
                            ' Declining the previous address ends the function with Nothing and
                            ' drops the current row already built.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single previous match, copied and kept. No Return follows.
                        dtrPrevious = dtAddressHistory.NewRow
                        dtrPrevious("town") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("town")
                        dtrPrevious("streetName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        dtrPrevious("postcode") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        dtrPrevious("locality") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("locality")
                        dtrPrevious("houseNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        dtrPrevious("houseName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        dtrPrevious("flatNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        dtrPrevious("county") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("county")
                        dtrPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousAddress
                        dtrPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousAddress
                        dtrPrevious("PreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        dtrPrevious("PreviousPreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(dtrPrevious)
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Previous address matching " & dsPreviousAddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = ValidateAddress.AddressSerchType.Previous
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousAddress
                        ' With more than one previous match the list opens again, now with the
                        ' previous-only DataSet and the Previous search type.
                        If frmAddressList.ShowDialog() = DialogResult.OK Then

                            ' The picked previous row, which becomes the second row of the table.
                            dtrPrevious = dtAddressHistory.NewRow
                            dtrPrevious("town") = drMacthedAddress("town")
                            dtrPrevious("streetName") = drMacthedAddress("streetName")
                            dtrPrevious("postcode") = drMacthedAddress("postcode")
                            dtrPrevious("locality") = drMacthedAddress("locality")
                            dtrPrevious("houseNumber") = drMacthedAddress("houseNumber")
                            dtrPrevious("houseName") = drMacthedAddress("houseName")
                            dtrPrevious("flatNumber") = drMacthedAddress("flatNumber")
                            dtrPrevious("county") = drMacthedAddress("county")
                            dtrPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousAddress
                            dtrPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousAddress
                            dtrPrevious("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            dtrPrevious("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(dtrPrevious)
                            MapAddressLines("Previous", drMacthedAddress("houseNumber").ToString, drMacthedAddress("flatNumber").ToString, drMacthedAddress("houseName").ToString, drMacthedAddress("streetName").ToString, drMacthedAddress("town").ToString)
                            If UcCustomerPanel2.mboolPreviousAddress Then UcCustomerPanel2.SetPreviousAddress()
                            frmAddressList.Dispose()
                        Else
                            ' Cancelling the previous list ends the function before the
                            ' previous-previous level.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If
                    Else
                        ' This branch does not leave the function, so the previous-previous lookup
                        ' below still runs after the sale is cancelled.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' The third filter takes only the rows tagged previousprevious.
                    ' dsPreviousPreviousAddress is used for nothing else.
                    dsPreviousPreviousAddress.Merge(dsUkAddress.Tables("tblUkAddress").Select("SucsessLevel='previousprevious'"))
                    ' The last level. Each success adds the third row and returns the table; each
                    ' other outcome cancels the sale and ends with Nothing.
                    If dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' The prompt quotes the entered previous-previous postcode and
                        ' mPreviousPreviousAddressLine1.
                        Dim intSelection As Integer = MsgBox("Address you have entered (Postcode: " & UcCustomerPanel2.mstrPreviousPreviousPostCode & " Address Line1: " & mPreviousPreviousAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intSelection = vbYes Then
                            ' Fallback row from the panel's previous-previous fields.
                            dtrPreviousPrevious = dtAddressHistory.NewRow
                            dtrPreviousPrevious("town") = UcCustomerPanel2.mstrPreviousPreviousTown
                            dtrPreviousPrevious("streetName") = UcCustomerPanel2.mstrPreviousPreviousStreetName
                            dtrPreviousPrevious("postcode") = UcCustomerPanel2.mstrPreviousPreviousPostCode
                            dtrPreviousPrevious("locality") = False
                            dtrPreviousPrevious("houseNumber") = UcCustomerPanel2.mstrPreviousPreviousHouseNumber
                            dtrPreviousPrevious("houseName") = UcCustomerPanel2.mPreviousPreviousHouseName
                            dtrPreviousPrevious("flatNumber") = ""
                            dtrPreviousPrevious("county") = ""
                            ' Years and months at the previous-previous address come from their
                            ' own panel fields.
                            dtrPreviousPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousPreviousAddress
                            dtrPreviousPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousPreviousAddress
                            dtrPreviousPrevious("PreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviuosAddressOverSeas, "Yes", "No")
                            dtrPreviousPrevious("PreviousPreviousAddOverseas") = IIf(UcCustomerPanel2.mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(dtrPreviousPrevious)
                            ' The table goes back with three rows in order: current, previous,
                            ' previous-previous.
                            Return dtAddressHistory
                        Else
                            ' Declining the oldest address drops the rows already built and
                            ' cancels the sale.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single previous-previous match, copied with no prompt.
                        dtrPreviousPrevious = dtAddressHistory.NewRow
                        dtrPreviousPrevious("town") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("town")
                        dtrPreviousPrevious("streetName") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        dtrPreviousPrevious("postcode") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        dtrPreviousPrevious("locality") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("locality")
                        dtrPreviousPrevious("houseNumber") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        dtrPreviousPrevious("houseName") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        dtrPreviousPrevious("flatNumber") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        dtrPreviousPrevious("county") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("county")
                        dtrPreviousPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousPreviousAddress
                        dtrPreviousPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousPreviousAddress
                        dtrPreviousPrevious("PreviousAddOverseas") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        dtrPreviousPrevious("PreviousPreviousAddOverseas") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(dtrPreviousPrevious)
                        ' Returns the table with its third row. This return and the two other
                        ' successes at this level are the only returns at the PREVIOUSPREVIOUS
                        ' step.
                        Return dtAddressHistory
                    ElseIf dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        ' The caption names the level in full. With two matches it reads "Previous
                        ' Previous address matching 2  Addresse(s) found".
                        frmAddressList.FrmCaption = "Previous Previous address matching " & dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' The PreviousPrevious search type goes with the DataSet that holds only
                        ' previous-previous rows.
                        frmAddressList.SearchAddressType = ValidateAddress.AddressSerchType.PreviousPrevious
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousPreviousAddress
                        If frmAddressList.ShowDialog() = DialogResult.OK Then

                            ' The picked previous-previous row, which becomes the last row of the
                            ' table.
                            dtrPreviousPrevious = dtAddressHistory.NewRow
                            dtrPreviousPrevious("town") = drMacthedAddress("town")
                            dtrPreviousPrevious("streetName") = drMacthedAddress("streetName")
                            dtrPreviousPrevious("postcode") = drMacthedAddress("postcode")
                            dtrPreviousPrevious("locality") = drMacthedAddress("locality")
                            dtrPreviousPrevious("houseNumber") = drMacthedAddress("houseNumber")
                            dtrPreviousPrevious("houseName") = drMacthedAddress("houseName")
                            dtrPreviousPrevious("flatNumber") = drMacthedAddress("flatNumber")
                            dtrPreviousPrevious("county") = drMacthedAddress("county")
                            dtrPreviousPrevious("years") = UcCustomerPanel2.mintYearsTimeatPreviousPreviousAddress
                            dtrPreviousPrevious("months") = UcCustomerPanel2.mintMonthsTimeatPreviousPreviousAddress
                            dtrPreviousPrevious("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            dtrPreviousPrevious("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(dtrPreviousPrevious)
                            ' Writes the picked values to the PreviousPrevious address lines. The
                            ' panel setter below runs only when mboolPreviousPreviousAddress is
                            ' set.
                            MapAddressLines("PreviousPrevious", drMacthedAddress("houseNumber").ToString, drMacthedAddress("flatNumber").ToString, drMacthedAddress("houseName").ToString, drMacthedAddress("streetName").ToString, drMacthedAddress("town").ToString)
                            If UcCustomerPanel2.mboolPreviousPreviousAddress Then UcCustomerPanel2.SetPreviousPreviousAddress()
                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            ' No Exit Function follows. After the cancel and the dispose, control
                            ' leaves the Select and the function returns Nothing.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                        End If

                    Else
                        ' Cancels when none of the tests holds and falls through to return
                        ' Nothing, dropping any rows already built.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

            End Select

        Catch ex As Exception
            ' Any exception in the service call or the lookups ends here, including a failed
            ' request. The sale ID is cleared, the same invalid-address message is shown and
            ' Nothing is returned.
            gbAbortPregressThread = True
            ' Only this path clears mstrNetworkSaleID in this function. The user-cancel paths
            ' leave it unchanged here.
            mstrNetworkSaleID = ""
            ' One message covers every failure, whether the service call, a missing table or a
            ' missing row caused it. The exception's own text is not shown.
            MsgBox("One or more addresses you have entered are invalid." & vbCrLf & "The online credit check process cannot continue." & vbCrLf & "Please re-check the address details.", MsgBoxStyle.Information, "salestar connect")
            Return Nothing
        End Try

    End Function

#End Region

#End Region

End Class
