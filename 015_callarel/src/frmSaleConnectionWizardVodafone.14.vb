' Looks up a customer's current, previous and previous-previous addresses through the integration
' web service and turns the reply into a one-table address history for a network sale's credit
' check. CreateAddressHistory sends the form's address fields, then reads a step value from the
' reply to decide how many address levels to resolve. For each level it accepts a single match,
' lets the user keep the typed address when the one returned row has an empty postcode, or opens
' frmAddressList to choose among several matches and reads the choice back from drMacthedAddress.
' Resolved rows are appended in level order to a copy of the reply's tblUkAddress schema named
' tblAddressHistory. A declined prompt cancels the sale through Cancle3Sale with "NOTRQ" and
' returns Nothing, and any exception empties mstrNetworkSaleID, raises gbAbortPregressThread and
' also returns Nothing.
Option Compare Text
#Region "Impoted Namespaces"

Imports callarel.wsi.wsIntegration
Imports Calritro.View.Common
Imports Salestar.Presenter.DataControllers
Imports Salestar.Presenter.UserControls
Imports Salestar.Presenter.Sales
Imports Salestar.Presenter.Commissions
Imports Salestar.Presenter.Utility
Imports Salestar.Presenter.Stock
Imports Salestar.Presenter.Customer


#End Region
Partial Public Class frmSaleConnectionWizardVodafone
    Inherits frmBase

#Region "Functions"

#Region "Save credit history details"

#Region "Create Address data table"
    ''' <summary>
    ''' Builds the history rows for network intNetworkID and returns the filled tblAddressHistory
    ''' table. It returns Nothing when the user declines a prompt, when the step value matches no
    ''' Case, or when anything inside the Try throws. The many m-prefixed fields it reads must
    ''' already hold the wizard's entries: post codes, house names and numbers, towns, street names,
    ''' years and months at each address, and the overseas flags. mstrNetworkSaleID is sent to the
    ''' service and is emptied on failure.
    ''' </summary>
    Private Function CreateAddressHistory(ByVal intNetworkID As Integer) _
                                            As DataTable
        ' A new service proxy is made on every call, and its Url is repointed below before the
        ' request is sent.
        Dim wsAddress As New callarel.wsi.wsIntegration
        Dim drAddress As DataRow
        Dim dsAddressHistory As DataSet
        ' These three DataSets start empty and receive one level's rows each through Merge, in the
        ' PREVIOUS and PREVIOUSPREVIOUS steps; the CURRENT step reads the reply directly and
        ' leaves them unused.
        Dim dsCurrentAddress As New DataSet
        Dim dsPreviousAddress As New DataSet
        Dim dsPreviousPreviousAddress As New DataSet
        Dim dtAddressHistory As DataTable
        Dim strCreditResults As String
        Dim intReply As Integer
        Try

            ' The integration endpoint is derived from the session's main service path. The whole
            ' path is upper-cased first so that any casing of wsmain matches the case-sensitive
            ' Replace. For example, a path /Svc/wsMain/Main.asmx becomes
            ' /SVC/wsIntegration/MAIN.ASMX, and every other part of the path stays upper-cased.
            wsAddress.Url = cSession.ServerPath.ToUpper.Replace("WSMAIN", "wsIntegration")
            ' One request carries all three address levels, the months spent at each, both
            ' overseas flags, the sale id and the mstrEbuisness credentials. The reply's first
            ' table supplies the step column read below. tblUkAddress holds the candidate
            ' addresses, and in the multi-level steps those candidates are told apart by their
            ' SucsessLevel column.
            dsAddressHistory = wsAddress.CreateCustomerAddressHistory(intNetworkID, _
                                                                mstrNetworkSaleID, _
                                                                mintTotalMonthsatCurrentAddress, _
                                                                mboolPreviuosAddressOverSeas, _
                                                                mintTotalMonthsatPreviousAddress, _
                                                                mintTotalMonthsatPreviousPreviousAddress, _
                                                                mboolPreviousPreviousAddressOverSeas, _
                                                                mstrCurrentHouseName, _
                                                                mstrCurrentHouseNumber, _
                                                                mstrCurrentPostCode, _
                                                                mstrPreviousHouseName, _
                                                                mstrPreviousHouseNumber, _
                                                                mstrPreviousPostCode, _
                                                                mstrPreviousPreviousHouseName, _
                                                                mstrPreviousPreviousHouseNumber, _
                                                                mstrPreviousPreviousPostCode, _
                                                                mstrEbuisnessUID, _
                                                                mstrEbuisnessPass, _
                                                                mstrEBuisnessUrl)
            ' Clone copies the columns of tblUkAddress but none of its rows. The history therefore
            ' starts empty, and every row added below shares the service's columns, which is why
            ' values such as PreviousAddOverseas can be copied straight across. Renaming the table
            ' keeps it distinct from the reply's own table.
            dtAddressHistory = dsAddressHistory.Tables("tblUkAddress").Clone
            dtAddressHistory.TableName = "tblAddressHistory"
            ' The step decides how many levels are resolved: CURRENT handles one, PREVIOUS two and
            ' PREVIOUSPREVIOUS three. If the first table has no rows, this index throws and the
            ' Catch block reports invalid addresses. There is no Case Else, so any other step
            ' value falls past the Select and the function returns Nothing.
            strCreditResults = dsAddressHistory.Tables(0).Rows(0)("step").ToString.ToUpper
            Select Case strCreditResults
                ' Only the current address is resolved in this step, read straight from
                ' tblUkAddress with no SucsessLevel filter. Each branch returns the table, leaves
                ' with Exit Function, or cancels the sale.
                Case "CURRENT"

                    ' A single returned row with an empty postcode is taken as the network not
                    ' finding the typed address. VB's And does not short-circuit, so Rows(0) is
                    ' read even when the count is not 1. With zero rows that lookup throws, and
                    ' the case ends in the Catch block.
                    If dsAddressHistory.Tables("tblUkAddress").Rows.Count = 1 And _
                                            dsAddressHistory.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        ' The shared abort flag is raised before the modal prompt, so it is
                        ' already set while this method waits on the user. Nothing in this method
                        ' clears it again.
                        gbAbortPregressThread = True
                        ' Only vbYes keeps the typed current address. Any other answer cancels the
                        ' sale with reason NOTRQ and leaves the method returning Nothing.
                        intReply = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        If intReply = vbYes Then
                            ' This row is built from the form's own fields, not from the reply:
                            ' locality is False, and the flat number and county are blank.
                            ' PreviousAddOverseas is the flag written as "Yes" or "No".
                            ' PreviousPreviousAddOverseas is the fixed text "NA" in this step,
                            ' whereas the two longer steps write Yes or No there.
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = mstrCurrentTown
                            drAddress.Item("streetName") = mstrCurrentStreetName
                            drAddress.Item("postcode") = mstrCurrentPostCode
                            drAddress.Item("locality") = False
                            drAddress.Item("houseNumber") = mstrCurrentHouseNumber
                            drAddress.Item("houseName") = mstrCurrentHouseName
                            drAddress.Item("flatNumber") = ""
                            drAddress.Item("county") = ""
                            drAddress.Item("years") = mintYearsTimeatCurrentAddress
                            drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                            drAddress.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            drAddress.Item("PreviousPreviousAddOverseas") = "NA"
                            dtAddressHistory.Rows.Add(drAddress)
                            Return dtAddressHistory
                        Else
                            ' Exit Function after the cancel returns Nothing, because no value was
                            ' ever assigned to the function result.
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If


                    ElseIf dsAddressHistory.Tables("tblUkAddress").Rows.Count = 1 And _
                                           dsAddressHistory.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single row that has a postcode is accepted without asking the user.
                        ' The address parts come from the service row, but years and months still
                        ' come from the form fields, so the stored time at address is the user's
                        ' entry.
                        drAddress = dtAddressHistory.NewRow
                        drAddress.Item("town") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("town")
                        drAddress.Item("streetName") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("streetName")
                        drAddress.Item("postcode") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("postcode")
                        drAddress.Item("locality") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("locality")
                        drAddress.Item("houseNumber") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("houseNumber")
                        drAddress.Item("houseName") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("houseName")
                        drAddress.Item("flatNumber") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("flatNumber")
                        drAddress.Item("county") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("county")
                        drAddress.Item("years") = mintYearsTimeatCurrentAddress
                        drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                        drAddress.Item("PreviousAddOverseas") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        drAddress.Item("PreviousPreviousAddOverseas") = dsAddressHistory.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(drAddress)
                        Return dtAddressHistory
                    ElseIf dsAddressHistory.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & _
                                                    dsAddressHistory.Tables("tblUkAddress").Rows.Count & _
                                                    "  Addresse(s) found"
                        frmAddressList.SearchAddressType = SearechAddress.Current
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' The list form gets a reference to this wizard form before it is shown
                        ' modally.
                        frmAddressList.SalestarOwner = Me
                        ' In this step the list receives the whole reply, whereas the PREVIOUS and
                        ' PREVIOUSPREVIOUS steps pass the filtered DataSet for one level.
                        frmAddressList.AddressData = dsAddressHistory
                        ' On OK the chosen address is read from drMacthedAddress, which this
                        ' method never assigns; it is read as the user's choice once ShowDialog
                        ' returns. Any other dialog result cancels the sale with NOTRQ.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = drMacthedAddress("town")
                            drAddress.Item("streetName") = drMacthedAddress("streetName")
                            drAddress.Item("postcode") = drMacthedAddress("postcode")
                            drAddress.Item("locality") = drMacthedAddress("locality")
                            drAddress.Item("houseNumber") = drMacthedAddress("houseNumber")
                            drAddress.Item("houseName") = drMacthedAddress("houseName")
                            drAddress.Item("flatNumber") = drMacthedAddress("flatNumber")
                            drAddress.Item("county") = drMacthedAddress("county")
                            drAddress.Item("years") = mintYearsTimeatCurrentAddress
                            drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                            drAddress.Item("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            drAddress.Item("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(drAddress)

                            ' MapAddressLines is called only for addresses chosen from the list;
                            ' single-match and typed-address rows skip it. Its level key is
                            ' "Current" here, and its address arguments follow the order house
                            ' number, flat number, house name, street name, town.
                            MapAddressLines("Current", drMacthedAddress("houseNumber").ToString, _
                                               drMacthedAddress("flatNumber").ToString, _
                                               drMacthedAddress("houseName").ToString, _
                                               drMacthedAddress("streetName").ToString, _
                                               drMacthedAddress("town").ToString)

                            ' The customer panel's current address is refreshed only while
                            ' mboolCurrentAddress is set.
                            If mboolCurrentAddress Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            ' The list form is disposed on both the OK path and the cancel path
                            ' before the method leaves.
                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                ' Two levels are resolved here, current first and then previous. The
                ' current-address branches add a row but do not return, so control always moves on
                ' to the previous-address section. Only that section returns the table, which then
                ' holds a current row followed by a previous row.
                Case "PREVIOUS"


                    ' Select filters tblUkAddress on SucsessLevel, and Merge copies the matching
                    ' rows, with their table name and columns, into the empty dsCurrentAddress. If
                    ' no row matches, Merge has nothing to add and the DataSet gets no
                    ' tblUkAddress table. The Rows access below then throws into the Catch block.
                    dsCurrentAddress.Merge(dsAddressHistory.Tables("tblUkAddress").Select("SucsessLevel='Current'"))
                    If dsCurrentAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                            dsCurrentAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' This is the same keep-or-cancel prompt as in the CURRENT step. On Yes,
                        ' however, the row is added and processing continues to the previous
                        ' address instead of returning.
                        intReply = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        If intReply = vbYes Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = mstrCurrentTown
                            drAddress.Item("streetName") = mstrCurrentStreetName
                            drAddress.Item("postcode") = mstrCurrentPostCode
                            drAddress.Item("locality") = False
                            drAddress.Item("houseNumber") = mstrCurrentHouseNumber
                            drAddress.Item("houseName") = mstrCurrentHouseName
                            drAddress.Item("flatNumber") = ""
                            drAddress.Item("county") = ""
                            drAddress.Item("years") = mintYearsTimeatCurrentAddress
                            drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                            drAddress.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            ' Unlike the CURRENT step, both overseas flags are written as Yes or
                            ' No here.
                            drAddress.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(drAddress)
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If

                    ElseIf dsCurrentAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                           dsCurrentAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single current match is copied from the filtered row, using the form's
                        ' years and months. Processing then continues with the previous address.
                        drAddress = dtAddressHistory.NewRow
                        drAddress.Item("town") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("town")
                        drAddress.Item("streetName") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        drAddress.Item("postcode") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        drAddress.Item("locality") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("locality")
                        drAddress.Item("houseNumber") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        drAddress.Item("houseName") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        drAddress.Item("flatNumber") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        drAddress.Item("county") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("county")
                        drAddress.Item("years") = mintYearsTimeatCurrentAddress
                        drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                        drAddress.Item("PreviousAddOverseas") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        drAddress.Item("PreviousPreviousAddOverseas") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(drAddress)

                    ElseIf dsCurrentAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' The abort flag is raised before the list dialog appears, just as before
                        ' the prompts.
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & _
                                                         dsCurrentAddress.Tables("tblUkAddress").Rows.Count & _
                                                   "  Addresse(s) found"
                        frmAddressList.SearchAddressType = SearechAddress.Current
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' The list is given only the rows tagged Current, so the user chooses from
                        ' current-level candidates alone.
                        frmAddressList.AddressData = dsCurrentAddress
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = drMacthedAddress("town")
                            drAddress.Item("streetName") = drMacthedAddress("streetName")
                            drAddress.Item("postcode") = drMacthedAddress("postcode")
                            drAddress.Item("locality") = drMacthedAddress("locality")
                            drAddress.Item("houseNumber") = drMacthedAddress("houseNumber")
                            drAddress.Item("houseName") = drMacthedAddress("houseName")
                            drAddress.Item("flatNumber") = drMacthedAddress("flatNumber")
                            drAddress.Item("county") = drMacthedAddress("county")
                            drAddress.Item("years") = mintYearsTimeatCurrentAddress
                            drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                            drAddress.Item("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            drAddress.Item("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            ' Here the row is added after MapAddressLines and the panel refresh
                            ' rather than before. The resulting table is the same either way.
                            MapAddressLines("Current", drMacthedAddress("houseNumber").ToString, _
                                            drMacthedAddress("flatNumber").ToString, _
                                            drMacthedAddress("houseName").ToString, _
                                            drMacthedAddress("streetName").ToString, _
                                            drMacthedAddress("town").ToString)

                            If mboolCurrentAddress Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            dtAddressHistory.Rows.Add(drAddress)
                            frmAddressList.Dispose()
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If

                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                    ' Rows tagged previous are gathered the same way into a separate DataSet. The
                    ' current-level and previous-level candidates therefore never mix in one list
                    ' or one count.
                    dsPreviousAddress.Merge(dsAddressHistory.Tables("tblUkAddress").Select("SucsessLevel='previous'"))
                    If dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                           dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' The prompt quotes the previous postcode and mPreviousAddressLine1. On
                        ' Yes, the row uses the previous-address form fields, and the table
                        ' returned holds the current row and this one.
                        intReply = MsgBox("Address you have entered (Postcode: " & mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        If intReply = vbYes Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = mstrPreviousTown
                            drAddress.Item("streetName") = mstrPreviousStreetName
                            drAddress.Item("postcode") = mstrPreviousPostCode
                            drAddress.Item("locality") = False
                            drAddress.Item("houseNumber") = mstrPreviousHouseNumber
                            drAddress.Item("houseName") = mstrPreviousHouseName
                            drAddress.Item("flatNumber") = ""
                            drAddress.Item("county") = ""
                            ' Years and months switch to the previous-address fields for this
                            ' level, while both overseas columns still carry the two flags.
                            drAddress.Item("years") = mintYearsTimeatPreviousAddress
                            drAddress.Item("months") = mintMonthsTimeatPreviousAddress
                            drAddress.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            drAddress.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(drAddress)
                            Return dtAddressHistory
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If

                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                          dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single previous match ends the PREVIOUS step: the table returned holds
                        ' two rows, the current one added above and this one.
                        drAddress = dtAddressHistory.NewRow
                        drAddress.Item("town") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("town")
                        drAddress.Item("streetName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        drAddress.Item("postcode") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        drAddress.Item("locality") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("locality")
                        drAddress.Item("houseNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        drAddress.Item("houseName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        drAddress.Item("flatNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        drAddress.Item("county") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("county")
                        drAddress.Item("years") = mintYearsTimeatPreviousAddress
                        drAddress.Item("months") = mintMonthsTimeatPreviousAddress
                        drAddress.Item("PreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        drAddress.Item("PreviousPreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(drAddress)
                        Return dtAddressHistory
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' The caption names the previous level, so two candidates read "Previous
                        ' address matching 2  Addresse(s) found".
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Previous address matching " & _
                                                   dsPreviousAddress.Tables("tblUkAddress").Rows.Count & _
                                             "  Addresse(s) found"

                        ' SearchAddressType is PreviousAddress for this list, against Current in
                        ' the current-level lists, so the list form is told which level the choice
                        ' belongs to.
                        frmAddressList.SearchAddressType = SearechAddress.PreviousAddress
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousAddress
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = drMacthedAddress("town")
                            drAddress.Item("streetName") = drMacthedAddress("streetName")
                            drAddress.Item("postcode") = drMacthedAddress("postcode")
                            drAddress.Item("locality") = drMacthedAddress("locality")
                            drAddress.Item("houseNumber") = drMacthedAddress("houseNumber")
                            drAddress.Item("houseName") = drMacthedAddress("houseName")
                            drAddress.Item("flatNumber") = drMacthedAddress("flatNumber")
                            drAddress.Item("county") = drMacthedAddress("county")
                            drAddress.Item("years") = mintYearsTimeatPreviousAddress
                            drAddress.Item("months") = mintMonthsTimeatPreviousAddress
                            drAddress.Item("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            drAddress.Item("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(drAddress)
                            ' The level key becomes "Previous", and the address arguments keep the
                            ' same order as for the current address.
                            MapAddressLines("Previous", drMacthedAddress("houseNumber").ToString, _
                                            drMacthedAddress("flatNumber").ToString, _
                                            drMacthedAddress("houseName").ToString, _
                                            drMacthedAddress("streetName").ToString, _
                                            drMacthedAddress("town").ToString)

                            ' The panel's previous address is refreshed only when
                            ' mboolPreviousAddress is set.
                            If mboolPreviousAddress Then
                                UcCustomerPanel2.SetPreviousAddress()
                            End If
                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                ' Three levels are resolved in order: current, previous, previous-previous. The
                ' first two sections add rows and fall through, and only the previous-previous
                ' section returns. For example, one clean match at every level gives a table of
                ' three rows in that order.
                Case "PREVIOUSPREVIOUS"
                    ' This uses the same current-level filter as the PREVIOUS step, on the
                    ' still-empty dsCurrentAddress, because only one Case runs per call.
                    dsCurrentAddress.Merge(dsAddressHistory.Tables("tblUkAddress").Select("SucsessLevel='Current'"))
                    If dsCurrentAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                            dsCurrentAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        intReply = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        If intReply = vbYes Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = mstrCurrentTown
                            drAddress.Item("streetName") = mstrCurrentStreetName
                            drAddress.Item("postcode") = mstrCurrentPostCode
                            drAddress.Item("locality") = False
                            drAddress.Item("houseNumber") = mstrCurrentHouseNumber
                            drAddress.Item("houseName") = mstrCurrentHouseName
                            drAddress.Item("flatNumber") = ""
                            drAddress.Item("county") = ""
                            drAddress.Item("years") = mintYearsTimeatCurrentAddress
                            drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                            drAddress.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            drAddress.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(drAddress)
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsCurrentAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                           dsCurrentAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        drAddress = dtAddressHistory.NewRow
                        drAddress.Item("town") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("town")
                        drAddress.Item("streetName") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        drAddress.Item("postcode") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        drAddress.Item("locality") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("locality")
                        drAddress.Item("houseNumber") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        drAddress.Item("houseName") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        drAddress.Item("flatNumber") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        drAddress.Item("county") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("county")
                        drAddress.Item("years") = mintYearsTimeatCurrentAddress
                        drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                        drAddress.Item("PreviousAddOverseas") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        drAddress.Item("PreviousPreviousAddOverseas") = dsCurrentAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(drAddress)
                    ElseIf dsCurrentAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & _
                                                      dsCurrentAddress.Tables("tblUkAddress").Rows.Count & _
                                                    "  Addresse(s) found"
                        ' As in the other current-address picks, this branch calls
                        ' UcCustomerPanel2.SetCurrentAddress after mapping when mboolCurrentAddress is set.
                        frmAddressList.SearchAddressType = SearechAddress.Current
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsCurrentAddress
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = drMacthedAddress("town")
                            drAddress.Item("streetName") = drMacthedAddress("streetName")
                            drAddress.Item("postcode") = drMacthedAddress("postcode")
                            drAddress.Item("locality") = drMacthedAddress("locality")
                            drAddress.Item("houseNumber") = drMacthedAddress("houseNumber")
                            drAddress.Item("houseName") = drMacthedAddress("houseName")
                            drAddress.Item("flatNumber") = drMacthedAddress("flatNumber")
                            drAddress.Item("county") = drMacthedAddress("county")
                            drAddress.Item("years") = mintYearsTimeatCurrentAddress
                            drAddress.Item("months") = mintMonthsTimeatCurrentAddress
                            drAddress.Item("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            drAddress.Item("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(drAddress)
                            MapAddressLines("Current", drMacthedAddress("houseNumber").ToString, _
                                            drMacthedAddress("flatNumber").ToString, _
                                            drMacthedAddress("houseName").ToString, _
                                            drMacthedAddress("streetName").ToString, _
                                            drMacthedAddress("town").ToString)

                            If mboolCurrentAddress Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            frmAddressList.Dispose()
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                    ' Previous-level rows are merged into dsPreviousAddress. Unlike the PREVIOUS
                    ' step, every branch below that adds a row moves on instead of returning.
                    dsPreviousAddress.Merge(dsAddressHistory.Tables("tblUkAddress").Select("SucsessLevel='previous'"))
                    If dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                            dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' The wording matches the previous-address prompt of the PREVIOUS step,
                        ' but answering Yes here leads on to the third level.
                        intReply = MsgBox("Address you have entered (Postcode: " & mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        If intReply = vbYes Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = mstrPreviousTown
                            drAddress.Item("streetName") = mstrPreviousStreetName
                            drAddress.Item("postcode") = mstrPreviousPostCode
                            drAddress.Item("locality") = False
                            drAddress.Item("houseNumber") = mstrPreviousHouseNumber
                            drAddress.Item("houseName") = mstrPreviousHouseName
                            drAddress.Item("flatNumber") = ""
                            drAddress.Item("county") = ""
                            drAddress.Item("years") = mintYearsTimeatPreviousAddress
                            drAddress.Item("months") = mintMonthsTimeatPreviousAddress
                            drAddress.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            drAddress.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(drAddress)
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                          dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single previous match is appended, and control continues to the
                        ' previous-previous section.
                        drAddress = dtAddressHistory.NewRow
                        drAddress.Item("town") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("town")
                        drAddress.Item("streetName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        drAddress.Item("postcode") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        drAddress.Item("locality") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("locality")
                        drAddress.Item("houseNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        drAddress.Item("houseName") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        drAddress.Item("flatNumber") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        drAddress.Item("county") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("county")
                        drAddress.Item("years") = mintYearsTimeatPreviousAddress
                        drAddress.Item("months") = mintMonthsTimeatPreviousAddress
                        drAddress.Item("PreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        drAddress.Item("PreviousPreviousAddOverseas") = dsPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(drAddress)
                    ElseIf dsPreviousAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Previous address matching " & _
                                                     dsPreviousAddress.Tables("tblUkAddress").Rows.Count & _
                                                   "  Addresse(s) found"
                        ' The list is tagged PreviousAddress and fed only the rows filtered to the
                        ' previous level.
                        frmAddressList.SearchAddressType = SearechAddress.PreviousAddress
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousAddress
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = drMacthedAddress("town")
                            drAddress.Item("streetName") = drMacthedAddress("streetName")
                            drAddress.Item("postcode") = drMacthedAddress("postcode")
                            drAddress.Item("locality") = drMacthedAddress("locality")
                            drAddress.Item("houseNumber") = drMacthedAddress("houseNumber")
                            drAddress.Item("houseName") = drMacthedAddress("houseName")
                            drAddress.Item("flatNumber") = drMacthedAddress("flatNumber")
                            drAddress.Item("county") = drMacthedAddress("county")
                            drAddress.Item("years") = mintYearsTimeatPreviousAddress
                            drAddress.Item("months") = mintMonthsTimeatPreviousAddress
                            drAddress.Item("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            drAddress.Item("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(drAddress)
                            ' The level key is "Previous", and the panel refresh below depends on
                            ' mboolPreviousAddress.
                            MapAddressLines("Previous", drMacthedAddress("houseNumber").ToString, _
                                           drMacthedAddress("flatNumber").ToString, _
                                           drMacthedAddress("houseName").ToString, _
                                           drMacthedAddress("streetName").ToString, _
                                           drMacthedAddress("town").ToString)

                            If mboolPreviousAddress Then
                                UcCustomerPanel2.SetPreviousAddress()
                            End If
                            frmAddressList.Dispose()

                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If
                    ' The third level is tagged previousprevious. Its branches are the only ones
                    ' in this step that hand the table back to the caller.
                    dsPreviousPreviousAddress.Merge(dsAddressHistory.Tables("tblUkAddress").Select("SucsessLevel='previousprevious'"))
                    If dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                            dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") = "" Then
                        gbAbortPregressThread = True
                        ' The prompt quotes the previous-previous postcode and
                        ' mPreviousPreviousAddressLine1. On Yes the method returns all three rows.
                        intReply = MsgBox("Address you have entered (Postcode: " & mstrPreviousPreviousPostCode & " Address Line1: " & mPreviousPreviousAddressLine1 & ") is not found by the network." & vbCrLf & "Do you want to continue with this address entered?" & vbCrLf & "Click ‘NO’ to change the address information." & vbCrLf & "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        If intReply = vbYes Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = mstrPreviousPreviousTown
                            drAddress.Item("streetName") = mstrPreviousPreviousStreetName
                            drAddress.Item("postcode") = mstrPreviousPreviousPostCode
                            drAddress.Item("locality") = False
                            drAddress.Item("houseNumber") = mstrPreviousPreviousHouseNumber
                            drAddress.Item("houseName") = mstrPreviousPreviousHouseName
                            drAddress.Item("flatNumber") = ""
                            drAddress.Item("county") = ""
                            ' The time at this address comes from the previous-previous years and
                            ' months fields.
                            drAddress.Item("years") = mintYearsTimeatPreviousPreviousAddress
                            drAddress.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                            drAddress.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            drAddress.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(drAddress)
                            Return dtAddressHistory
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            Exit Function
                        End If
                    ElseIf dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count = 1 And _
                                          dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode") <> "" Then
                        ' A single previous-previous match is copied, and the finished three-level
                        ' table is returned.
                        drAddress = dtAddressHistory.NewRow
                        drAddress.Item("town") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("town")
                        drAddress.Item("streetName") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("streetName")
                        drAddress.Item("postcode") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("postcode")
                        drAddress.Item("locality") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("locality")
                        drAddress.Item("houseNumber") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("houseNumber")
                        drAddress.Item("houseName") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("houseName")
                        drAddress.Item("flatNumber") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("flatNumber")
                        drAddress.Item("county") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("county")
                        drAddress.Item("years") = mintYearsTimeatPreviousPreviousAddress
                        drAddress.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                        drAddress.Item("PreviousAddOverseas") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousAddOverseas")
                        drAddress.Item("PreviousPreviousAddOverseas") = dsPreviousPreviousAddress.Tables("tblUkAddress").Rows(0)("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(drAddress)
                        Return dtAddressHistory
                    ElseIf dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        gbAbortPregressThread = True
                        ' For example, four candidates give "Previous Previous address matching 4
                        ' Addresse(s) found".
                        frmAddressList.FrmCaption = "Previous Previous address matching " & _
                                                    dsPreviousPreviousAddress.Tables("tblUkAddress").Rows.Count & _
                                                  "  Addresse(s) found"
                        ' SearchAddressType is PreviousPreviousAddress, and AddressData below is
                        ' the DataSet filtered to that level.
                        frmAddressList.SearchAddressType = SearechAddress.PreviousPreviousAddress
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousPreviousAddress
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            drAddress = dtAddressHistory.NewRow
                            drAddress.Item("town") = drMacthedAddress("town")
                            drAddress.Item("streetName") = drMacthedAddress("streetName")
                            drAddress.Item("postcode") = drMacthedAddress("postcode")
                            drAddress.Item("locality") = drMacthedAddress("locality")
                            drAddress.Item("houseNumber") = drMacthedAddress("houseNumber")
                            drAddress.Item("houseName") = drMacthedAddress("houseName")
                            drAddress.Item("flatNumber") = drMacthedAddress("flatNumber")
                            drAddress.Item("county") = drMacthedAddress("county")
                            drAddress.Item("years") = mintYearsTimeatPreviousPreviousAddress
                            drAddress.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                            drAddress.Item("PreviousAddOverseas") = drMacthedAddress("PreviousAddOverseas")
                            drAddress.Item("PreviousPreviousAddOverseas") = drMacthedAddress("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(drAddress)
                            ' The level key "PreviousPrevious" goes to MapAddressLines, followed
                            ' by the same five address parts in the same order.
                            MapAddressLines("PreviousPrevious", drMacthedAddress("houseNumber").ToString, _
                                          drMacthedAddress("flatNumber").ToString, _
                                          drMacthedAddress("houseName").ToString, _
                                          drMacthedAddress("streetName").ToString, _
                                          drMacthedAddress("town").ToString)

                            ' The panel's previous-previous address is refreshed only while
                            ' mboolPreviousPreviousAddress is set.
                            If mboolPreviousPreviousAddress Then
                                UcCustomerPanel2.SetPreviousPreviousAddress()
                            End If

                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            Exit Function
                        End If
                    Else
                        Cancle3Sale(intNetworkID, "NOTRQ")
                        Exit Function
                    End If
            End Select
        Catch ex As Exception
            ' Any failure lands here: the web call, a missing table, column or row, or a
            ' comparison that throws. The abort flag is raised, mstrNetworkSaleID is emptied, and
            ' the user is told to re-check the addresses. Cancle3Sale is not called on this path.
            gbAbortPregressThread = True
            mstrNetworkSaleID = ""
            MsgBox("One or more addresses you have entered are invalid." & vbCrLf & _
                   "The online credit check process cannot continue." & vbCrLf & _
                   "Please re-check the address details.", MsgBoxStyle.OkOnly + MsgBoxStyle.Information, "salestar connect")
            ' This is the same Nothing that the decline paths return. The message box and the
            ' emptied sale id are what set this path apart from them.
            Return Nothing
        End Try

    End Function

#End Region

#End Region

#End Region


End Class
