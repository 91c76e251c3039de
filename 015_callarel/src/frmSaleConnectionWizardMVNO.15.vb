' Builds the customer's address history for a network credit check: it sends the entered current,
' previous and previous-previous address details to the integration web service and turns the
' reply into one table. The reply's step value decides how many address levels are resolved, in
' the order current, previous, previous-previous, with each accepted level appended as one row.
' For each level, one real match is copied, one match with an empty postcode asks whether to keep
' the typed address, and several matches open a pick list. The chosen row is read back from
' drMacthedAddress and pushed into the customer panel. Refusals call Cancle3Sale with "NOTRQ", and
' the method then yields Nothing. Option Compare Text makes the = and Select Case string
' comparisons below case-insensitive.
Option Compare Text

Imports Salestar.Reports
Imports CrystalDecisions.CrystalReports.Engine
Imports Calritro.View.Common
Imports CrystalDecisions.Shared
Imports System.Drawing.Printing
Imports SALESTAR.CardTransaction

Imports System
Imports System.Web.Services.Protocols
Imports System.Web.Services

Partial Public Class frmSaleConnectionWizardMVNO
    Inherits frmBase
    ''' <summary>
    ''' Returns a table named tblAddressHistory, with the tblUkAddress columns and one row per
    ''' resolved level, or Nothing when the user declines or cancels, no match comes back, or
    ''' anything throws. Every address value it sends or stores comes from this form's mstr, mint
    ''' and mbool fields, so those must already hold the entered addresses when it is called. A
    ''' caller must treat Nothing as "stop here", because by then Cancle3Sale or the error message
    ''' has already run.
    ''' </summary>
    Private Function CreateAddressHistory(ByVal intNetworkID As Integer) As DataTable
        ' A new proxy is created on each call; only its Url is changed before the single service
        ' request below.
        Dim ws As New wsi.wsIntegration
        Dim dsResult As DataSet
        ' Each of these datasets receives the reply rows for one address level, filtered by
        ' SucsessLevel. Only one Case runs per call, so dsCurrent starts empty whether the
        ' PREVIOUS or the PREVIOUSPREVIOUS branch uses it.
        Dim dsCurrent, dsPrevious, dsPreviousPrevious As New DataSet
        Dim strStep As String
        Dim intAnswer As Integer
        ' One row variable per level. Rows are created from tblAddress so they share its cloned
        ' schema and can be added to it.
        Dim drCurrent, drPrevious, drPreviousPrevious As DataRow
        Try

            ' The server path is upper-cased first so the case-sensitive String.Replace finds
            ' "WSMAIN" whatever case it was stored in. The rest of the path stays upper-case, so a
            ' path ending "wsMain.asmx" becomes one ending "wsIntegration.ASMX".
            ws.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ' The service receives total months per address, overseas flags, the three house
            ' name/number/postcode sets and the account values. The rows built below store years
            ' and months from separate fields rather than these totals.
            dsResult = ws.CreateCustomerAddressHistory(intNetworkID, mstrNetworkSaleID, mintTotalMonthsatCurrentAddress, mboolPreviuosAddressOverSeas, mintTotalMonthsatPreviousAddress, mintTotalMonthsatPreviousPreviousAddress, mboolPreviousPreviousAddressOverSeas, mstrCurrentHouseName, mstrCurrentHouseNumber, mstrCurrentPostCode, mstrPreviousHouseName, mstrPreviousHouseNumber, mstrPreviousPostCode, mstrPreviousPreviousHouseName, mstrPreviousPreviousHouseNumber, mstrPreviousPreviousPostCode, mstrEbuisnessUID, mstrEbuisnessPass, mstrEBuisnessUrl)

            ' Clone copies only the schema of the reply's tblUkAddress, with no rows, so every row
            ' in the result is added explicitly below. A reply without that table makes Clone
            ' throw, which lands in the Catch.
            Dim tblAddress As DataTable = dsResult.Tables("tblUkAddress").Clone
            tblAddress.TableName = "tblAddressHistory"
            ' The step is read from the first row of the reply's first table. An empty first table
            ' throws here and also ends in the Catch.
            strStep = dsResult.Tables(0).Rows(0)("step").ToString.ToUpper
            ' Only the three step values below are handled. Any other value matches no Case, so
            ' the function reaches its end and returns Nothing without calling Cancle3Sale.
            Select Case strStep
                ' CURRENT resolves one level and works on the whole tblUkAddress table, without
                ' filtering by SucsessLevel.
                Case "CURRENT"
                    ' A single row with an empty postcode is the reply's "not found" case. The
                    ' user is asked whether to keep the typed address instead.
                    If dsResult.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsResult.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        ' The shared flag is set before every modal prompt or pick list in this
                        ' method, and again in the Catch.
                        gbAbortPregressThread = True
                        ' MsgBox returns the button pressed. Only Yes keeps the address; No goes
                        ' to Cancle3Sale.
                        intAnswer = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & ControlChars.CrLf & "Do you want to continue with this address entered?" & ControlChars.CrLf & "Click ‘NO’ to change the address information." & ControlChars.CrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intAnswer = MsgBoxResult.Yes Then
                            ' The row is built from the typed fields. locality is False, and
                            ' flatNumber and county are blank because the network supplied
                            ' nothing.
                            drCurrent = tblAddress.NewRow
                            drCurrent.Item("town") = mstrCurrentTown
                            drCurrent.Item("streetName") = mstrCurrentStreetName
                            drCurrent.Item("postcode") = mstrCurrentPostCode
                            drCurrent.Item("locality") = False
                            drCurrent.Item("houseNumber") = mstrCurrentHouseNumber
                            drCurrent.Item("houseName") = mstrCurrentHouseName
                            drCurrent.Item("flatNumber") = ""
                            drCurrent.Item("county") = ""
                            drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                            drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                            ' IIf turns the boolean into "Yes"/"No". In this CURRENT-only branch
                            ' the previous-previous column is fixed at "NA" instead of using its
                            ' flag.
                            drCurrent.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas = True, "Yes", "No")
                            drCurrent.Item("PreviousPreviousAddOverseas") = "NA"
                            tblAddress.Rows.Add(drCurrent)
                            ' Returns a one-row table holding the typed current address.
                            Return tblAddress
                        Else
                            ' After the sale is cancelled, control leaves the Select and falls off
                            ' the end of the function, so the caller gets Nothing.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                        End If
                    ElseIf dsResult.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsResult.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        ' A single real match is copied column by column from the reply. Only
                        ' years and months come from the form, because the reply row's own values
                        ' are not used for them.
                        drCurrent = tblAddress.NewRow
                        drCurrent.Item("town") = dsResult.Tables("tblUkAddress").Rows(0).Item("town")
                        drCurrent.Item("streetName") = dsResult.Tables("tblUkAddress").Rows(0).Item("streetName")
                        drCurrent.Item("postcode") = dsResult.Tables("tblUkAddress").Rows(0).Item("postcode")
                        drCurrent.Item("locality") = dsResult.Tables("tblUkAddress").Rows(0).Item("locality")
                        drCurrent.Item("houseNumber") = dsResult.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        drCurrent.Item("houseName") = dsResult.Tables("tblUkAddress").Rows(0).Item("houseName")
                        drCurrent.Item("flatNumber") = dsResult.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        drCurrent.Item("county") = dsResult.Tables("tblUkAddress").Rows(0).Item("county")
                        drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                        drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                        drCurrent.Item("PreviousAddOverseas") = dsResult.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        drCurrent.Item("PreviousPreviousAddOverseas") = dsResult.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        tblAddress.Rows.Add(drCurrent)
                        Return tblAddress
                    ElseIf dsResult.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        ' The caption shows the candidate count; three rows give "Current address
                        ' matching 3  Addresse(s) found".
                        frmAddressList.FrmCaption = "Current address matching " & dsResult.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' SearchAddressType is 0 for current, 1 for previous and 2 for
                        ' previous-previous throughout this method.
                        frmAddressList.SearchAddressType = 0
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.SalestarOwner = Me
                        ' In the CURRENT case the whole reply dataset is handed to the list. The
                        ' other cases pass a dataset filtered to one level.
                        frmAddressList.AddressData = dsResult
                        ' This method only reads drMacthedAddress. It must hold the chosen row by
                        ' the time the dialog returns OK, or the copies below read whatever it
                        ' held before.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drCurrent = tblAddress.NewRow
                            drCurrent.Item("town") = drMacthedAddress.Item("town")
                            drCurrent.Item("streetName") = drMacthedAddress.Item("streetName")
                            drCurrent.Item("postcode") = drMacthedAddress.Item("postcode")
                            drCurrent.Item("locality") = drMacthedAddress.Item("locality")
                            drCurrent.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            drCurrent.Item("houseName") = drMacthedAddress.Item("houseName")
                            drCurrent.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            drCurrent.Item("county") = drMacthedAddress.Item("county")
                            drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                            drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                            drCurrent.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            drCurrent.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            tblAddress.Rows.Add(drCurrent)
                            ' MapAddressLines receives the chosen house number, flat, house name,
                            ' street and town under the "Current" key. The customer panel is
                            ' refreshed only when mboolCurrentAddress is set.
                            MapAddressLines("Current", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())
                            If mboolCurrentAddress = True Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            ' The dialog is disposed on both the OK and the cancel paths, after
                            ' drMacthedAddress has been read.
                            frmAddressList.Dispose()
                            Return tblAddress
                        Else
                            ' Cancelling the pick list cancels the sale; the function then ends
                            ' without a Return and yields Nothing.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                        End If



                    Else
                        ' Zero rows for the current address: the sale is cancelled and the
                        ' function yields Nothing.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                ' PREVIOUS resolves the current level first and then the previous level. A
                ' successful result has two rows in that order.
                Case "PREVIOUS"
                    ' Merging the cloned schema first guarantees that dsCurrent has a tblUkAddress
                    ' table even when the Select below finds no rows, because merging an empty row
                    ' array adds no table.
                    dsCurrent.Merge(dsResult.Tables("tblUkAddress").Clone)
                    ' Only rows whose SucsessLevel is Current are merged into that table. The
                    ' filter's case handling follows the source table's CaseSensitive setting.
                    dsCurrent.Merge(dsResult.Tables("tblUkAddress").Select("SucsessLevel='Current'"))
                    ' Same three-way test as the CURRENT case, but here the accepted row is kept
                    ' and processing moves on to the previous level instead of returning.
                    If dsCurrent.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsCurrent.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        gbAbortPregressThread = True
                        intAnswer = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & ControlChars.CrLf & "Do you want to continue with this address entered?" & ControlChars.CrLf & "Click ‘NO’ to change the address information." & ControlChars.CrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intAnswer = MsgBoxResult.Yes Then
                            drCurrent = tblAddress.NewRow
                            drCurrent.Item("town") = mstrCurrentTown
                            drCurrent.Item("streetName") = mstrCurrentStreetName
                            drCurrent.Item("postcode") = mstrCurrentPostCode
                            drCurrent.Item("locality") = False
                            drCurrent.Item("houseNumber") = mstrCurrentHouseNumber
                            drCurrent.Item("houseName") = mstrCurrentHouseName
                            drCurrent.Item("flatNumber") = ""
                            drCurrent.Item("county") = ""
                            drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                            drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                            ' Unlike the CURRENT case, both overseas columns are filled from their
                            ' flags here.
                            drCurrent.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas = True, "Yes", "No")
                            drCurrent.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas = True, "Yes", "No")
                            ' The current row is added and control continues to the previous-level
                            ' section below.
                            tblAddress.Rows.Add(drCurrent)

                        Else
                            ' Declining here returns Nothing at once, so the previous level is
                            ' never examined and no previous-address prompt appears.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Return Nothing
                        End If
                    ElseIf dsCurrent.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsCurrent.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        ' The single current match is copied and kept; control continues to the
                        ' previous level.
                        drCurrent = tblAddress.NewRow
                        drCurrent.Item("town") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("town")
                        drCurrent.Item("streetName") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("streetName")
                        drCurrent.Item("postcode") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("postcode")
                        drCurrent.Item("locality") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("locality")
                        drCurrent.Item("houseNumber") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        drCurrent.Item("houseName") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("houseName")
                        drCurrent.Item("flatNumber") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        drCurrent.Item("county") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("county")
                        drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                        drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                        drCurrent.Item("PreviousAddOverseas") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        drCurrent.Item("PreviousPreviousAddOverseas") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        tblAddress.Rows.Add(drCurrent)

                    ElseIf dsCurrent.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & dsCurrent.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = 0
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsCurrent
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drCurrent = tblAddress.NewRow
                            drCurrent.Item("town") = drMacthedAddress.Item("town")
                            drCurrent.Item("streetName") = drMacthedAddress.Item("streetName")
                            drCurrent.Item("postcode") = drMacthedAddress.Item("postcode")
                            drCurrent.Item("locality") = drMacthedAddress.Item("locality")
                            drCurrent.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            drCurrent.Item("houseName") = drMacthedAddress.Item("houseName")
                            drCurrent.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            drCurrent.Item("county") = drMacthedAddress.Item("county")
                            drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                            drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                            drCurrent.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            drCurrent.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")

                            ' Here the panel mapping runs before the row is added. If either call
                            ' throws, the Catch returns Nothing, so the order does not change the
                            ' returned table.
                            MapAddressLines("Current", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())
                            If mboolCurrentAddress = True Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If

                            tblAddress.Rows.Add(drCurrent)
                            frmAddressList.Dispose()
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            ' Cancelling the current pick list returns Nothing before the previous
                            ' level is looked at.
                            Return Nothing
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                    ' The same clone-then-filter pattern isolates the previous-level rows; the
                    ' filter value is written 'previous' here.
                    dsPrevious.Merge(dsResult.Tables("tblUkAddress").Clone)
                    dsPrevious.Merge(dsResult.Tables("tblUkAddress").Select("SucsessLevel='previous'"))
                    ' The previous-address prompt quotes the previous postcode and address line
                    ' instead of the current ones.
                    If dsPrevious.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsPrevious.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        gbAbortPregressThread = True
                        intAnswer = MsgBox("Address you have entered (Postcode: " & mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & ControlChars.CrLf & "Do you want to continue with this address entered?" & ControlChars.CrLf & "Click ‘NO’ to change the address information." & ControlChars.CrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intAnswer = MsgBoxResult.Yes Then
                            ' The typed previous address fills the row, with years and months
                            ' taken from the previous-address fields.
                            drPrevious = tblAddress.NewRow
                            drPrevious.Item("town") = mstrPreviousTown
                            drPrevious.Item("streetName") = mstrPreviousStreetName
                            drPrevious.Item("postcode") = mstrPreviousPostCode
                            drPrevious.Item("locality") = False
                            drPrevious.Item("houseNumber") = mstrPreviousHouseNumber
                            drPrevious.Item("houseName") = mstrPreviousHouseName
                            drPrevious.Item("flatNumber") = ""
                            drPrevious.Item("county") = ""
                            drPrevious.Item("years") = mintYearsTimeatPreviousAddress
                            drPrevious.Item("months") = mintMonthsTimeatPreviousAddress
                            drPrevious.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas = True, "Yes", "No")
                            drPrevious.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas = True, "Yes", "No")
                            tblAddress.Rows.Add(drPrevious)
                            ' Returns two rows, the current row added above followed by this
                            ' previous row.
                            Return tblAddress
                        Else
                            ' Declining the previous address cancels the sale. The current row
                            ' already added is discarded, because the function then ends without a
                            ' Return and yields Nothing.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                        End If
                    ElseIf dsPrevious.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsPrevious.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        ' A single previous match is copied from the filtered reply.
                        drPrevious = tblAddress.NewRow
                        drPrevious.Item("town") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("town")
                        drPrevious.Item("streetName") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("streetName")
                        drPrevious.Item("postcode") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("postcode")
                        drPrevious.Item("locality") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("locality")
                        drPrevious.Item("houseNumber") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        drPrevious.Item("houseName") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("houseName")
                        drPrevious.Item("flatNumber") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        drPrevious.Item("county") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("county")
                        drPrevious.Item("years") = mintYearsTimeatPreviousAddress
                        drPrevious.Item("months") = mintMonthsTimeatPreviousAddress
                        drPrevious.Item("PreviousAddOverseas") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        drPrevious.Item("PreviousPreviousAddOverseas") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        tblAddress.Rows.Add(drPrevious)
                        ' Example: one current match and one previous match give a two-row table:
                        ' current first, previous second.
                        Return tblAddress
                    ElseIf dsPrevious.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Several previous candidates: the pick list is shown with
                        ' SearchAddressType 1 and only previous-level rows.
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Previous address matching " & dsPrevious.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = 1
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPrevious
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drPrevious = tblAddress.NewRow
                            drPrevious.Item("town") = drMacthedAddress.Item("town")
                            drPrevious.Item("streetName") = drMacthedAddress.Item("streetName")
                            drPrevious.Item("postcode") = drMacthedAddress.Item("postcode")
                            drPrevious.Item("locality") = drMacthedAddress.Item("locality")
                            drPrevious.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            drPrevious.Item("houseName") = drMacthedAddress.Item("houseName")
                            drPrevious.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            drPrevious.Item("county") = drMacthedAddress.Item("county")
                            drPrevious.Item("years") = mintYearsTimeatPreviousAddress
                            drPrevious.Item("months") = mintMonthsTimeatPreviousAddress
                            drPrevious.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            drPrevious.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            tblAddress.Rows.Add(drPrevious)

                            ' The chosen previous address is mapped under the "Previous" key. The
                            ' panel is refreshed only when mboolPreviousAddress is set.
                            MapAddressLines("Previous", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())
                            If mboolPreviousAddress = True Then
                                UcCustomerPanel2.SetPreviousAddress()
                            End If
                            frmAddressList.Dispose()
                            ' Returns the current row plus the chosen previous row.
                            Return tblAddress
                        Else
                            ' Cancelling the previous pick list cancels the sale; the function
                            ' then yields Nothing by falling off its end.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                        End If
                    Else
                        ' Zero previous rows: the sale is cancelled and the function yields
                        ' Nothing.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                ' PREVIOUSPREVIOUS resolves all three levels in order. The current and previous
                ' sections mirror the PREVIOUS case, except that the previous section does not
                ' return, so a successful result has three rows.
                Case "PREVIOUSPREVIOUS"
                    ' The same clone-then-filter pattern isolates the current-level rows for this
                    ' case.
                    dsCurrent.Merge(dsResult.Tables("tblUkAddress").Clone)
                    dsCurrent.Merge(dsResult.Tables("tblUkAddress").Select("SucsessLevel='Current'"))
                    ' A single current row with an empty postcode again prompts the user to keep
                    ' the typed current address.
                    If dsCurrent.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsCurrent.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        gbAbortPregressThread = True
                        intAnswer = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & ControlChars.CrLf & "Do you want to continue with this address entered?" & ControlChars.CrLf & "Click ‘NO’ to change the address information." & ControlChars.CrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intAnswer = MsgBoxResult.Yes Then
                            drCurrent = tblAddress.NewRow
                            drCurrent.Item("town") = mstrCurrentTown
                            drCurrent.Item("streetName") = mstrCurrentStreetName
                            drCurrent.Item("postcode") = mstrCurrentPostCode
                            drCurrent.Item("locality") = False
                            drCurrent.Item("houseNumber") = mstrCurrentHouseNumber
                            drCurrent.Item("houseName") = mstrCurrentHouseName
                            drCurrent.Item("flatNumber") = ""
                            drCurrent.Item("county") = ""
                            drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                            drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                            drCurrent.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas = True, "Yes", "No")
                            drCurrent.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas = True, "Yes", "No")
                            ' The typed current row is kept, and control moves on to the previous
                            ' level.
                            tblAddress.Rows.Add(drCurrent)
                        Else
                            ' Declining returns Nothing here, which stops the remaining two
                            ' levels.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Return Nothing
                        End If
                    ElseIf dsCurrent.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsCurrent.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        ' The single current match is copied and kept.
                        drCurrent = tblAddress.NewRow
                        drCurrent.Item("town") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("town")
                        drCurrent.Item("streetName") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("streetName")
                        drCurrent.Item("postcode") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("postcode")
                        drCurrent.Item("locality") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("locality")
                        drCurrent.Item("houseNumber") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        drCurrent.Item("houseName") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("houseName")
                        drCurrent.Item("flatNumber") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        drCurrent.Item("county") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("county")
                        drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                        drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                        drCurrent.Item("PreviousAddOverseas") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        drCurrent.Item("PreviousPreviousAddOverseas") = dsCurrent.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        tblAddress.Rows.Add(drCurrent)
                    ElseIf dsCurrent.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Several current candidates: the pick list is shown with
                        ' SearchAddressType 0.
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & dsCurrent.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = 0
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsCurrent
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drCurrent = tblAddress.NewRow
                            drCurrent.Item("town") = drMacthedAddress.Item("town")
                            drCurrent.Item("streetName") = drMacthedAddress.Item("streetName")
                            drCurrent.Item("postcode") = drMacthedAddress.Item("postcode")
                            drCurrent.Item("locality") = drMacthedAddress.Item("locality")
                            drCurrent.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            drCurrent.Item("houseName") = drMacthedAddress.Item("houseName")
                            drCurrent.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            drCurrent.Item("county") = drMacthedAddress.Item("county")
                            drCurrent.Item("years") = mintYearsTimeatCurrentAddress
                            drCurrent.Item("months") = mintMonthsTimeatCurrentAddress
                            drCurrent.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            drCurrent.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            ' The row is added before MapAddressLines here, the opposite of the
                            ' PREVIOUS case.
                            tblAddress.Rows.Add(drCurrent)

                            MapAddressLines("Current", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())
                            If mboolCurrentAddress = True Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            frmAddressList.Dispose()

                        Else
                            ' Cancelling the current pick list cancels the sale and returns
                            ' Nothing immediately.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Return Nothing
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                    ' The previous-level rows are isolated exactly as in the PREVIOUS case.
                    dsPrevious.Merge(dsResult.Tables("tblUkAddress").Clone)
                    dsPrevious.Merge(dsResult.Tables("tblUkAddress").Select("SucsessLevel='previous'"))
                    ' A single previous row with an empty postcode prompts for the typed previous
                    ' address.
                    If dsPrevious.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsPrevious.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        gbAbortPregressThread = True
                        intAnswer = MsgBox("Address you have entered (Postcode: " & mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & ControlChars.CrLf & "Do you want to continue with this address entered?" & ControlChars.CrLf & "Click ‘NO’ to change the address information." & ControlChars.CrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intAnswer = MsgBoxResult.Yes Then
                            drPrevious = tblAddress.NewRow
                            drPrevious.Item("town") = mstrPreviousTown
                            drPrevious.Item("streetName") = mstrPreviousStreetName
                            drPrevious.Item("postcode") = mstrPreviousPostCode
                            drPrevious.Item("locality") = False
                            drPrevious.Item("houseNumber") = mstrPreviousHouseNumber
                            drPrevious.Item("houseName") = mstrPreviousHouseName
                            drPrevious.Item("flatNumber") = ""
                            drPrevious.Item("county") = ""
                            drPrevious.Item("years") = mintYearsTimeatPreviousAddress
                            drPrevious.Item("months") = mintMonthsTimeatPreviousAddress
                            drPrevious.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas = True, "Yes", "No")
                            drPrevious.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas = True, "Yes", "No")
                            ' The typed previous row is added. Unlike the PREVIOUS case, there is
                            ' no Return, so the third level is still processed.
                            tblAddress.Rows.Add(drPrevious)
                        Else
                            ' Declining returns Nothing here so the previous-previous level is
                            ' never examined.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Return Nothing
                        End If
                    ElseIf dsPrevious.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsPrevious.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        ' The single previous match is copied, and control continues to the third
                        ' level.
                        drPrevious = tblAddress.NewRow
                        drPrevious.Item("town") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("town")
                        drPrevious.Item("streetName") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("streetName")
                        drPrevious.Item("postcode") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("postcode")
                        drPrevious.Item("locality") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("locality")
                        drPrevious.Item("houseNumber") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        drPrevious.Item("houseName") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("houseName")
                        drPrevious.Item("flatNumber") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        drPrevious.Item("county") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("county")
                        drPrevious.Item("years") = mintYearsTimeatPreviousAddress
                        drPrevious.Item("months") = mintMonthsTimeatPreviousAddress
                        drPrevious.Item("PreviousAddOverseas") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        drPrevious.Item("PreviousPreviousAddOverseas") = dsPrevious.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        tblAddress.Rows.Add(drPrevious)
                    ElseIf dsPrevious.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Several previous candidates: the pick list is shown with
                        ' SearchAddressType 1.
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Previous address matching " & dsPrevious.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = 1
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPrevious
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drPrevious = tblAddress.NewRow
                            drPrevious.Item("town") = drMacthedAddress.Item("town")
                            drPrevious.Item("streetName") = drMacthedAddress.Item("streetName")
                            drPrevious.Item("postcode") = drMacthedAddress.Item("postcode")
                            drPrevious.Item("locality") = drMacthedAddress.Item("locality")
                            drPrevious.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            drPrevious.Item("houseName") = drMacthedAddress.Item("houseName")
                            drPrevious.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            drPrevious.Item("county") = drMacthedAddress.Item("county")
                            drPrevious.Item("years") = mintYearsTimeatPreviousAddress
                            drPrevious.Item("months") = mintMonthsTimeatPreviousAddress
                            drPrevious.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            drPrevious.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            tblAddress.Rows.Add(drPrevious)
                            ' The chosen previous address is mapped under "Previous", and
                            ' SetPreviousAddress runs only when mboolPreviousAddress is set.
                            MapAddressLines("Previous", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())
                            If mboolPreviousAddress = True Then
                                UcCustomerPanel2.SetPreviousAddress()
                            End If
                            ' The dialog is disposed without returning, so processing continues to
                            ' the previous-previous level.
                            frmAddressList.Dispose()
                        Else
                            ' Cancelling the previous pick list returns Nothing before the third
                            ' level.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Return Nothing
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' The third level uses the filter value 'previousprevious' on a fresh dataset
                    ' built by the same clone-then-filter pattern.
                    dsPreviousPrevious.Merge(dsResult.Tables("tblUkAddress").Clone)
                    dsPreviousPrevious.Merge(dsResult.Tables("tblUkAddress").Select("SucsessLevel='previousprevious'"))
                    ' A single previous-previous row with an empty postcode prompts with the
                    ' previous-previous postcode and address line.
                    If dsPreviousPrevious.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then

                        gbAbortPregressThread = True
                        intAnswer = MsgBox("Address you have entered (Postcode: " & mstrPreviousPreviousPostCode & " Address Line1: " & mPreviousPreviousAddressLine1 & ") is not found by the network." & ControlChars.CrLf & "Do you want to continue with this address entered?" & ControlChars.CrLf & "Click ‘NO’ to change the address information." & ControlChars.CrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information Or MsgBoxStyle.YesNo, "salestar connect")
                        If intAnswer = MsgBoxResult.Yes Then
                            drPreviousPrevious = tblAddress.NewRow
                            drPreviousPrevious.Item("town") = mstrPreviousPreviousTown
                            drPreviousPrevious.Item("streetName") = mstrPreviousPreviousStreetName
                            drPreviousPrevious.Item("postcode") = mstrPreviousPreviousPostCode
                            drPreviousPrevious.Item("locality") = False
                            drPreviousPrevious.Item("houseNumber") = mstrPreviousPreviousHouseNumber
                            drPreviousPrevious.Item("houseName") = mstrPreviousPreviousHouseName
                            drPreviousPrevious.Item("flatNumber") = ""
                            drPreviousPrevious.Item("county") = ""
                            ' Years and months come from the previous-previous fields; the
                            ' overseas columns come from the same two flags as the other levels.
                            drPreviousPrevious.Item("years") = mintYearsTimeatPreviousPreviousAddress
                            drPreviousPrevious.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                            drPreviousPrevious.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas = True, "Yes", "No")
                            drPreviousPrevious.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas = True, "Yes", "No")
                            tblAddress.Rows.Add(drPreviousPrevious)
                            ' Returns three rows in the order current, previous,
                            ' previous-previous.
                            Return tblAddress
                        Else
                            ' Declining discards the two rows already added: after Cancle3Sale the
                            ' function falls off its end and yields Nothing.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                        End If
                    ElseIf dsPreviousPrevious.Tables("tblUkAddress").Rows.Count = 1 AndAlso dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        ' The single previous-previous match is copied from the filtered reply.
                        drPreviousPrevious = tblAddress.NewRow
                        drPreviousPrevious.Item("town") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("town")
                        drPreviousPrevious.Item("streetName") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("streetName")
                        drPreviousPrevious.Item("postcode") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("postcode")
                        drPreviousPrevious.Item("locality") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("locality")
                        drPreviousPrevious.Item("houseNumber") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        drPreviousPrevious.Item("houseName") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("houseName")
                        drPreviousPrevious.Item("flatNumber") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        drPreviousPrevious.Item("county") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("county")
                        drPreviousPrevious.Item("years") = mintYearsTimeatPreviousPreviousAddress
                        drPreviousPrevious.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                        drPreviousPrevious.Item("PreviousAddOverseas") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        drPreviousPrevious.Item("PreviousPreviousAddOverseas") = dsPreviousPrevious.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        tblAddress.Rows.Add(drPreviousPrevious)
                        ' Example: one match at each level gives three rows, one each for current,
                        ' previous and previous-previous, returned in that order.
                        Return tblAddress
                    ElseIf dsPreviousPrevious.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Several previous-previous candidates: the pick list is shown with
                        ' SearchAddressType 2.
                        gbAbortPregressThread = True
                        ' The caption carries the count; two candidates give "Previous Previous
                        ' address matching 2  Addresse(s) found".
                        frmAddressList.FrmCaption = "Previous Previous address matching " & dsPreviousPrevious.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = 2
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousPrevious
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drPreviousPrevious = tblAddress.NewRow
                            drPreviousPrevious.Item("town") = drMacthedAddress.Item("town")
                            drPreviousPrevious.Item("streetName") = drMacthedAddress.Item("streetName")
                            drPreviousPrevious.Item("postcode") = drMacthedAddress.Item("postcode")
                            drPreviousPrevious.Item("locality") = drMacthedAddress.Item("locality")
                            drPreviousPrevious.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            drPreviousPrevious.Item("houseName") = drMacthedAddress.Item("houseName")
                            drPreviousPrevious.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            drPreviousPrevious.Item("county") = drMacthedAddress.Item("county")
                            drPreviousPrevious.Item("years") = mintYearsTimeatPreviousPreviousAddress
                            drPreviousPrevious.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                            drPreviousPrevious.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            drPreviousPrevious.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            tblAddress.Rows.Add(drPreviousPrevious)
                            ' The chosen address is mapped under the "PreviousPrevious" key. The
                            ' panel is refreshed only when mboolPreviousPreviousAddress is set.
                            MapAddressLines("PreviousPrevious", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())
                            If mboolPreviousPreviousAddress = True Then
                                UcCustomerPanel2.SetPreviousPreviousAddress()
                            End If
                            frmAddressList.Dispose()
                            ' Returns the full three-row history including the chosen
                            ' previous-previous address.
                            Return tblAddress
                        Else
                            ' Cancelling the third pick list cancels the sale and returns Nothing,
                            ' discarding the two earlier rows.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Return Nothing
                        End If

                    Else
                        ' Zero previous-previous rows: the sale is cancelled and Nothing is
                        ' returned explicitly.
                        Cancle3Sale(intNetworkID, "NOTRQ")
                        Return Nothing
                    End If
            End Select
        Catch ex As Exception
            ' Any exception in the service call or the table handling ends here, for example a
            ' missing tblUkAddress table, an empty first table or a missing column. The same
            ' shared flag is set as before the prompts.
            gbAbortPregressThread = True
            ' mstrNetworkSaleID was one of the values sent to the service. Clearing it leaves no
            ' sale id for later code after a failed attempt.
            mstrNetworkSaleID = ""
            ' A single generic message covers every failure. The exception text is not shown, and
            ' Cancle3Sale is not called on this path.
            MsgBox("One or more addresses you have entered are invalid." & ControlChars.CrLf & "The online credit check process cannot continue." & ControlChars.CrLf & "Please re-check the address details.", MsgBoxStyle.Information, "salestar connect")
            ' Nothing signals the caller that no address history could be built.
            Return Nothing
        End Try


    End Function

End Class
