' Builds the customer's address history for a network credit check. The wizard's stored current,
' previous and previous-previous address fields go to the integration web service, and the step
' value in the reply decides how many address levels must be resolved. For each level the reply
' holds one row with a blank postcode, one matched row, or several candidate rows. A blank
' postcode asks the user whether to keep the typed address, a single match is copied as is, and
' several matches open frmAddressList so the user can pick one, which is then read from
' drMacthedAddress. Declining any prompt or dialog calls Cancle3Sale and the function returns
' Nothing; any exception is caught, clears mstrNetworkSaleID and also returns Nothing. Option
' Compare Text makes the string comparisons and the Select Case in this file case-insensitive.
Option Compare Text

#Region "Imports"

Imports Salestar.PDFGenarator.basPDFXMl
Imports System.Web.UI
Imports System.Web.UI.HtmlTextWriter
Imports System.Web.UI.WebControls
Imports System.Data.SqlClient
Imports Calritro.View.Customer.frmCreditAgreementCancellation
Imports Calritro.View.Common
Imports Calritro.View.StaffCommission
Imports salestar.Reports
Imports callarel.wsi.wsIntegration
Imports Calritro.View.Sale.ucUpgradeCustomerDetails
Imports Calritro.View.UserControls


#End Region

Partial Public Class frmSaleConnectionWizardEE
    Inherits frmBase


#Region "CreateAddressHistory"

    ''' <summary>
    ''' Returns a table of resolved addresses for the given network, or Nothing when the user
    ''' declines, the step is not recognised, or anything throws. When every level resolves, the row
    ''' count follows the step: one for CURRENT, two for PREVIOUS and three for PREVIOUSPREVIOUS,
    ''' always in the order current, previous, previous-previous. Every row takes its years and
    ''' months from the wizard's own fields for that level and never from the service reply, so the
    ''' time-at-address the user typed survives address matching.
    ''' </summary>
    Private Function CreateAddressHistory(ByVal intNetworkID As Integer) As DataTable

        ' A fresh proxy is created on each call, and only its Url is changed before the request is
        ' sent.
        Dim wsCreditCheck As New callarel.wsi.wsIntegration
        Dim dsAddress As New DataSet
        ' These three start empty, and each later receives through Merge only the reply rows for
        ' one address level. The row counts tested below are therefore per level, not for the
        ' whole reply.
        Dim dsCurrentaddress As DataSet = New DataSet
        Dim dsPreviousaddress As DataSet = New DataSet
        Dim dsPreviousPreviousaddress As DataSet = New DataSet
        Try
            ' The server path is upper-cased first so the case-sensitive String.Replace finds
            ' WSMAIN however it was typed. Every occurrence becomes wsIntegration, and the rest of
            ' the path stays in upper case.
            wsCreditCheck.Url = Calritro.View.Common.cSession.ServerPath.ToUpper().Replace("WSMAIN", "wsIntegration")
            ' Sends every stored address part together with the total months at each address, both
            ' overseas flags and the stored account fields. The reply must contain a tblUkAddress
            ' table, and its first table must have a first row with a step column, or the next
            ' lines throw into the Catch.
            dsAddress = wsCreditCheck.CreateCustomerAddressHistory(intNetworkID, _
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

            ' Clone copies the columns of tblUkAddress but none of its rows. Every column name
            ' assigned below must therefore exist in the service's schema, or Item throws and the
            ' Catch takes over. Renaming the table keeps the result apart from the source table.
            Dim dtAddressHistory As DataTable = dsAddress.Tables("tblUkAddress").Clone()
            dtAddressHistory.TableName = "tblAddressHistory"

            ' The step decides how many levels are processed: CURRENT one, PREVIOUS two and
            ' PREVIOUSPREVIOUS three. Any other value matches no Case, so control falls out of the
            ' Select and the function returns Nothing. An empty first table makes Rows(0) throw,
            ' which lands in the Catch.
            Dim mstrLastSuccessLevel As String = dsAddress.Tables(0).Rows(0).Item("step").ToString.ToUpper()
            ' dr is shared by the branches that keep a typed current address; the other branches
            ' use a local r.
            Dim dr As DataRow
            Select Case mstrLastSuccessLevel


                ' Only the current address is checked in this case, and every successful branch
                ' returns straight away with one row.
                Case "CURRENT"

                    ' A single row with a blank postcode means the network found no match for the
                    ' typed current address. And evaluates both operands, so a table with no rows
                    ' throws at Rows(0) and the Catch handles it.
                    If dsAddress.Tables("tblUkAddress").Rows.Count = 1 And dsAddress.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        ' The shared flag is raised before any message box or dialog is shown. The
                        ' same happens in every branch that needs user input, and in the Catch.
                        gbAbortPregressThread = True
                        ' The prompt quotes the typed postcode and first address line so the user
                        ' can judge them. Yes keeps the typed address; No cancels the sale.
                        Dim result As Integer = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & _
                                                        "Do you want to continue with this address entered?" & vbCrLf & _
                                                        "Click ‘NO’ to change the address information." & vbCrLf & _
                                                        "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")

                        ' Only an explicit Yes keeps the address; closing the box any other way
                        ' takes the cancel path.
                        If result = MsgBoxResult.Yes Then
                            'add current
                            dr = dtAddressHistory.NewRow
                            ' With no network match, the row is filled from the wizard's typed
                            ' current-address fields. Locality is set to False and flatNumber and
                            ' county are left blank, since no matched row supplies them.
                            dr.Item("town") = mstrCurrentTown
                            dr.Item("streetName") = mstrCurrentStreetName
                            dr.Item("postcode") = mstrCurrentPostCode
                            dr.Item("locality") = False
                            dr.Item("houseNumber") = mstrCurrentHouseNumber
                            dr.Item("houseName") = mstrCurrentHouseName
                            dr.Item("flatNumber") = ""
                            dr.Item("county") = ""
                            ' Years and months come from the split form fields, not from the total
                            ' months sent to the service.
                            dr.Item("years") = mintYearsTimeatCurrentAddress
                            dr.Item("months") = mintMonthsTimeatCurrentAddress
                            ' The previous overseas flag is turned into Yes or No. The
                            ' previous-previous column gets NA in this single-level case, whereas
                            ' the deeper cases fill it from its own flag.
                            dr.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            dr.Item("PreviousPreviousAddOverseas") = "NA"
                            dtAddressHistory.Rows.Add(dr)
                            ' Returns with the one typed row. On the No path the function instead
                            ' reaches its end after Cancle3Sale and returns Nothing.
                            Return dtAddressHistory
                        Else

                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                        End If

                    ElseIf dsAddress.Tables("tblUkAddress").Rows.Count = 1 And dsAddress.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        'add current 
                        Dim r = dtAddressHistory.NewRow
                        ' A single row with a postcode is a confirmed match. Its address columns,
                        ' locality and both overseas values are copied unchanged from the reply;
                        ' only years and months come from the form.
                        r.Item("town") = dsAddress.Tables("tblUkAddress").Rows(0).Item("town")
                        r.Item("streetName") = dsAddress.Tables("tblUkAddress").Rows(0).Item("streetName")
                        r.Item("postcode") = dsAddress.Tables("tblUkAddress").Rows(0).Item("postcode")
                        r.Item("locality") = dsAddress.Tables("tblUkAddress").Rows(0).Item("locality")
                        r.Item("houseNumber") = dsAddress.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        r.Item("houseName") = dsAddress.Tables("tblUkAddress").Rows(0).Item("houseName")
                        r.Item("flatNumber") = dsAddress.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        r.Item("county") = dsAddress.Tables("tblUkAddress").Rows(0).Item("county")
                        r.Item("years") = mintYearsTimeatCurrentAddress
                        r.Item("months") = mintMonthsTimeatCurrentAddress
                        r.Item("PreviousAddOverseas") = dsAddress.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        r.Item("PreviousPreviousAddOverseas") = dsAddress.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(r)
                        ' Returns with the one matched row.
                        Return dtAddressHistory

                    ElseIf dsAddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Raised before the selection dialog opens, as in the prompt branches.
                        gbAbortPregressThread = True
                        ' The caption carries the match count. For example, three rows give
                        ' "Current address matching 3  Addresse(s) found".
                        frmAddressList.FrmCaption = "Current address matching " & dsAddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' SearchAddressType tells the list which level the candidates belong to.
                        ' SalestarOwner points back at this form.
                        frmAddressList.SearchAddressType = callarel.ValidateAddress.AddressSerchType.Current
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.SalestarOwner = Me
                        ' This case hands the dialog the whole reply dataset, whereas the deeper
                        ' cases pass only the rows filtered for one level.
                        frmAddressList.AddressData = dsAddress

                        ' OK means the user picked an address, which is then read from this form's
                        ' drMacthedAddress field. That field must hold a row by the time OK is
                        ' returned, or the Item calls throw into the Catch.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            'add customer selected address
                            Dim r = dtAddressHistory.NewRow
                            ' Every address column, locality and both overseas values are copied
                            ' from the chosen row, with years and months from the form as in the
                            ' other branches.
                            r.Item("town") = drMacthedAddress.Item("town")
                            r.Item("streetName") = drMacthedAddress.Item("streetName")
                            r.Item("postcode") = drMacthedAddress.Item("postcode")
                            r.Item("locality") = drMacthedAddress.Item("locality")
                            r.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            r.Item("houseName") = drMacthedAddress.Item("houseName")
                            r.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            r.Item("county") = drMacthedAddress.Item("county")
                            r.Item("years") = mintYearsTimeatCurrentAddress
                            r.Item("months") = mintMonthsTimeatCurrentAddress
                            r.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            r.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(r)
                            ' Hands the chosen parts to MapAddressLines under the Current level
                            ' name. ToString turns a DBNull column into an empty string before the
                            ' call.
                            MapAddressLines("Current", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())

                            ' The customer panel's current address is refreshed only when
                            ' mboolCurrentAddress is set.
                            If mboolCurrentAddress Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            ' The dialog is disposed only after the selection has been read and
                            ' mapped, then the single row is returned.
                            frmAddressList.Dispose()
                            Return dtAddressHistory
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' The dialog is disposed on the cancel path too. Control then leaves
                            ' the Select and the function ends, returning Nothing.
                            frmAddressList.Dispose()
                        End If
                    Else
                        'Abot Credit Check
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If


                ' Two levels. The current address is resolved first without returning, then the
                ' previous address decides the result. For example, a reply with one matched
                ' Current row and two previous rows adds the current row, then opens the list
                ' captioned "Previous address matching 2  Addresse(s) found"; OK returns two rows.
                Case "PREVIOUS"

                    ' Banking ID Team Indicates That Customer Registred Current Address with Network
                    dsCurrentaddress.Merge(dsAddress.Tables("tblUkAddress").Select("SucsessLevel='Current'"))

                    ' The Select filter returns the reply rows whose SucsessLevel is Current, and
                    ' Merge copies them into dsCurrentaddress under their own table name,
                    ' tblUkAddress. That is why the tests read tblUkAddress from the filtered set.
                    ' DataTable filters ignore case unless the table's CaseSensitive is set.
                    If dsCurrentaddress.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        ' Flag raised before prompting about the unmatched current address.
                        gbAbortPregressThread = True
                        ' Same prompt as in the CURRENT case, built from the typed current
                        ' postcode and first line.
                        Dim result As Integer = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & _
                                                        "Do you want to continue with this address entered?" & vbCrLf & _
                                                        "Click ‘NO’ to change the address information." & vbCrLf & _
                                                        "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        ' Yes adds the typed current address and, unlike the CURRENT case, carries
                        ' on to the previous level without returning.
                        If result = MsgBoxResult.Yes Then
                            'add current 
                            dr = dtAddressHistory.NewRow
                            dr.Item("town") = mstrCurrentTown
                            dr.Item("streetName") = mstrCurrentStreetName
                            dr.Item("postcode") = mstrCurrentPostCode
                            dr.Item("locality") = False
                            dr.Item("houseNumber") = mstrCurrentHouseNumber
                            dr.Item("houseName") = mstrCurrentHouseName
                            dr.Item("flatNumber") = ""
                            dr.Item("county") = ""
                            dr.Item("years") = mintYearsTimeatCurrentAddress
                            dr.Item("months") = mintMonthsTimeatCurrentAddress
                            ' Here both overseas columns are filled from the form flags, so a
                            ' typed row holds Yes or No in each.
                            dr.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            dr.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(dr)

                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Declining stops at the first level: the previous address is never
                            ' examined and the function returns Nothing.
                            Exit Function
                        End If
                    ElseIf dsCurrentaddress.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        'add current 
                        Dim r = dtAddressHistory.NewRow
                        ' The single matched current row is copied from the filtered set. No
                        ' return follows, so the previous level is still checked.
                        r.Item("town") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("town")
                        r.Item("streetName") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("streetName")
                        r.Item("postcode") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("postcode")
                        r.Item("locality") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("locality")
                        r.Item("houseNumber") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        r.Item("houseName") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("houseName")
                        r.Item("flatNumber") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        r.Item("county") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("county")
                        ' Years and months again come from the current-address fields, not from
                        ' the reply.
                        r.Item("years") = mintYearsTimeatCurrentAddress
                        r.Item("months") = mintMonthsTimeatCurrentAddress
                        r.Item("PreviousAddOverseas") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        r.Item("PreviousPreviousAddOverseas") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        ' The current row goes in first, which keeps the current, previous order
                        ' of the result.
                        dtAddressHistory.Rows.Add(r)

                    ElseIf dsCurrentaddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Flag raised before offering the current-address candidates.
                        gbAbortPregressThread = True
                        ' The count here is the number of filtered Current rows only, not the
                        ' whole reply.
                        frmAddressList.FrmCaption = "Current address matching " & dsCurrentaddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = callarel.ValidateAddress.AddressSerchType.Current
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' The dialog receives only the Current rows, so its list cannot show
                        ' candidates from other levels.
                        frmAddressList.AddressData = dsCurrentaddress

                        ' An OK result means drMacthedAddress holds the chosen current row.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            'add customer selected address
                            Dim r = dtAddressHistory.NewRow
                            r.Item("town") = drMacthedAddress.Item("town")
                            r.Item("streetName") = drMacthedAddress.Item("streetName")
                            r.Item("postcode") = drMacthedAddress.Item("postcode")
                            r.Item("locality") = drMacthedAddress.Item("locality")
                            r.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            r.Item("houseName") = drMacthedAddress.Item("houseName")
                            r.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            r.Item("county") = drMacthedAddress.Item("county")
                            r.Item("years") = mintYearsTimeatCurrentAddress
                            r.Item("months") = mintMonthsTimeatCurrentAddress
                            r.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            r.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            ' Here the mapping and panel refresh run before the row is added, the
                            ' reverse of the CURRENT case. The row still lands first because
                            ' nothing else has been added yet.
                            MapAddressLines("Current", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())

                            ' The panel's current address is refreshed only when
                            ' mboolCurrentAddress is set.
                            If mboolCurrentAddress Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            ' The current row is added now, before the previous level adds its
                            ' own.
                            dtAddressHistory.Rows.Add(r)
                            ' Disposed after use; processing continues with the previous level.
                            frmAddressList.Dispose()
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Disposed before leaving on the cancel path.
                            frmAddressList.Dispose()
                            ' Cancelling the current choice leaves at once, so the previous level
                            ' is never offered.
                            Exit Function
                        End If
                    Else
                        'Abot Credit Check
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' Do Not compare Currnt address here becz Its already registred with network 
                    ' Now Compare previous address Here
                    dsPreviousaddress.Merge(dsAddress.Tables("tblUkAddress").Select("SucsessLevel='previous'"))

                    ' Previous-level rows are filtered into their own dataset the same way. This
                    ' point is also reached after the branch that found neither one nor several
                    ' current rows, which cancels the sale without exiting. A single
                    ' blank-postcode row here means the typed previous address was not matched.
                    If dsPreviousaddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        ' Flag raised before prompting about the previous address.
                        gbAbortPregressThread = True
                        ' The prompt quotes the typed previous postcode and first line, not the
                        ' current ones.
                        Dim result As Integer = MsgBox("Address you have entered (Postcode: " & mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & vbCrLf & _
                                                        "Do you want to continue with this address entered?" & vbCrLf & _
                                                        "Click ‘NO’ to change the address information." & vbCrLf & _
                                                        "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        ' Yes keeps the typed previous address and returns at once. No cancels the
                        ' sale and returns Nothing.
                        If result = MsgBoxResult.Yes Then
                            'add previous 
                            Dim r = dtAddressHistory.NewRow
                            ' Filled from the wizard's typed previous-address fields, with
                            ' locality False and blank flat and county, as for a typed current
                            ' row.
                            r.Item("town") = mstrPreviousTown
                            r.Item("streetName") = mstrPreviousStreetName
                            r.Item("postcode") = mstrPreviousPostCode
                            r.Item("locality") = False
                            r.Item("houseNumber") = mstrPreviousHouseNumber
                            r.Item("houseName") = mstrPreviousHouseName
                            r.Item("flatNumber") = ""
                            r.Item("county") = ""
                            ' Years and months come from the previous-address fields, so each row
                            ' keeps its own time-at-address.
                            r.Item("years") = mintYearsTimeatPreviousAddress
                            r.Item("months") = mintMonthsTimeatPreviousAddress
                            r.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            r.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(r)
                            ' Returns with two rows: the current row added above, then this typed
                            ' previous row.
                            Return dtAddressHistory
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Leaves with Nothing even though a current row was already built.
                            Exit Function
                        End If
                    ElseIf dsPreviousaddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        'add previous 
                        Dim r = dtAddressHistory.NewRow
                        ' The single matched previous row is copied from the filtered set, with
                        ' its locality and overseas values unchanged.
                        r.Item("town") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("town")
                        r.Item("streetName") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("streetName")
                        r.Item("postcode") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode")
                        r.Item("locality") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("locality")
                        r.Item("houseNumber") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        r.Item("houseName") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("houseName")
                        r.Item("flatNumber") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        r.Item("county") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("county")
                        ' Years and months come from the previous-address form fields.
                        r.Item("years") = mintYearsTimeatPreviousAddress
                        r.Item("months") = mintMonthsTimeatPreviousAddress
                        r.Item("PreviousAddOverseas") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        r.Item("PreviousPreviousAddOverseas") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(r)
                        ' Returns with the current row and this matched previous row.
                        Return dtAddressHistory

                    ElseIf dsPreviousaddress.Tables("tblUkAddress").Rows.Count > 1 Then

                        ' Flag raised before offering the previous-address candidates.
                        gbAbortPregressThread = True
                        ' The caption counts only the filtered previous rows; for example, two
                        ' rows give "Previous address matching 2  Addresse(s) found".
                        frmAddressList.FrmCaption = "Previous address matching " & dsPreviousaddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' The Previous search type tells the list which level the candidates
                        ' belong to.
                        frmAddressList.SearchAddressType = callarel.ValidateAddress.AddressSerchType.Previous
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' Only the previous-level rows are handed to the dialog.
                        frmAddressList.AddressData = dsPreviousaddress

                        ' OK means drMacthedAddress now holds the chosen previous row.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            'add customer selected address
                            Dim r = dtAddressHistory.NewRow
                            r.Item("town") = drMacthedAddress.Item("town")
                            r.Item("streetName") = drMacthedAddress.Item("streetName")
                            r.Item("postcode") = drMacthedAddress.Item("postcode")
                            r.Item("locality") = drMacthedAddress.Item("locality")
                            r.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            r.Item("houseName") = drMacthedAddress.Item("houseName")
                            r.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            r.Item("county") = drMacthedAddress.Item("county")
                            ' Time at address comes from the previous-address form fields, not
                            ' from the chosen row.
                            r.Item("years") = mintYearsTimeatPreviousAddress
                            r.Item("months") = mintMonthsTimeatPreviousAddress
                            r.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            r.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(r)
                            ' The chosen parts are mapped under the Previous level name, with
                            ' DBNull columns turned into empty strings.
                            MapAddressLines("Previous", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())

                            ' The panel's previous address is refreshed only when
                            ' mboolPreviousAddress is set.
                            If mboolPreviousAddress Then
                                UcCustomerPanel2.SetPreviousAddress()
                            End If
                            frmAddressList.Dispose()
                            ' Returns with two rows, current then the chosen previous address.
                            Return dtAddressHistory
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' After cancel and dispose, control leaves the Select and the function
                            ' returns Nothing.
                            frmAddressList.Dispose()
                        End If
                    Else
                        'Abot Credit Check
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If


                ' Three levels. Current and previous are each resolved and added without
                ' returning, then the previous-previous level decides the result.
                Case "PREVIOUSPREVIOUS"
                    ' Banking ID Team Indicates That Customer Registred Current Address with Network
                    dsCurrentaddress.Merge(dsAddress.Tables("tblUkAddress").Select("SucsessLevel='Current'"))

                    ' The current level is handled exactly as in the PREVIOUS case, using the
                    ' Current rows merged just above.
                    If dsCurrentaddress.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        gbAbortPregressThread = True
                        Dim result As Integer = MsgBox("Address you have entered (Postcode: " & mstrCurrentPostCode & " Address Line1: " & mCurrentAddressLine1 & ") is not found by the network." & vbCrLf & _
                                                        "Do you want to continue with this address entered?" & vbCrLf & _
                                                        "Click ‘NO’ to change the address information." & vbCrLf & _
                                                        "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        ' Yes adds the typed current address and continues to the previous level.
                        If result = MsgBoxResult.Yes Then
                            'add current 
                            dr = dtAddressHistory.NewRow
                            dr.Item("town") = mstrCurrentTown
                            dr.Item("streetName") = mstrCurrentStreetName
                            dr.Item("postcode") = mstrCurrentPostCode
                            dr.Item("locality") = False
                            dr.Item("houseNumber") = mstrCurrentHouseNumber
                            dr.Item("houseName") = mstrCurrentHouseName
                            dr.Item("flatNumber") = ""
                            dr.Item("county") = ""
                            dr.Item("years") = mintYearsTimeatCurrentAddress
                            dr.Item("months") = mintMonthsTimeatCurrentAddress
                            ' Both overseas columns are filled from the form flags for a typed
                            ' row.
                            dr.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            dr.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(dr)

                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Declining the current address ends the whole check with Nothing.
                            Exit Function
                        End If
                    ElseIf dsCurrentaddress.Tables("tblUkAddress").Rows.Count = 1 And dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        'add current 
                        Dim r = dtAddressHistory.NewRow
                        ' The single matched current row is copied, and processing continues to
                        ' the previous level.
                        r.Item("town") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("town")
                        r.Item("streetName") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("streetName")
                        r.Item("postcode") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("postcode")
                        r.Item("locality") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("locality")
                        r.Item("houseNumber") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        r.Item("houseName") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("houseName")
                        r.Item("flatNumber") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        r.Item("county") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("county")
                        r.Item("years") = mintYearsTimeatCurrentAddress
                        r.Item("months") = mintMonthsTimeatCurrentAddress
                        r.Item("PreviousAddOverseas") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        r.Item("PreviousPreviousAddOverseas") = dsCurrentaddress.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(r)

                    ElseIf dsCurrentaddress.Tables("tblUkAddress").Rows.Count > 1 Then

                        ' Flag raised before offering the current-address candidates.
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Current address matching " & dsCurrentaddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = callarel.ValidateAddress.AddressSerchType.Current
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' The dialog receives only the filtered Current rows.
                        frmAddressList.AddressData = dsCurrentaddress

                        ' An OK result means drMacthedAddress holds the chosen current row.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            'add customer selected address
                            Dim r = dtAddressHistory.NewRow
                            r.Item("town") = drMacthedAddress.Item("town")
                            r.Item("streetName") = drMacthedAddress.Item("streetName")
                            r.Item("postcode") = drMacthedAddress.Item("postcode")
                            r.Item("locality") = drMacthedAddress.Item("locality")
                            r.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            r.Item("houseName") = drMacthedAddress.Item("houseName")
                            r.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            r.Item("county") = drMacthedAddress.Item("county")
                            r.Item("years") = mintYearsTimeatCurrentAddress
                            r.Item("months") = mintMonthsTimeatCurrentAddress
                            r.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            r.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            ' In this case the row is added before mapping and the panel refresh,
                            ' as in the CURRENT case.
                            dtAddressHistory.Rows.Add(r)
                            ' The chosen parts are mapped under the Current level name.
                            MapAddressLines("Current", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())

                            ' The panel's current address is refreshed only when
                            ' mboolCurrentAddress is set.
                            If mboolCurrentAddress Then
                                UcCustomerPanel2.SetCurrentAddress()
                            End If
                            ' Disposed after use; processing goes on to the previous level.
                            frmAddressList.Dispose()
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            ' Cancelling here leaves before either deeper level is offered.
                            Exit Function
                        End If
                    Else
                        'Abot Credit Check
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' Do Not compare Current address here becz Its already registred with network 
                    ' Now Compare previous address Here
                    dsPreviousaddress.Merge(dsAddress.Tables("tblUkAddress").Select("SucsessLevel='previous'"))

                    ' Previous-level rows are filtered as before. Unlike the PREVIOUS case, every
                    ' successful branch here adds its row and carries on to the previous-previous
                    ' level instead of returning.
                    If dsPreviousaddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        gbAbortPregressThread = True
                        Dim result As Integer = MsgBox("Address you have entered (Postcode: " & mstrPreviousPostCode & " Address Line1: " & mPreviousAddressLine1 & ") is not found by the network." & vbCrLf & _
                                                        "Do you want to continue with this address entered?" & vbCrLf & _
                                                        "Click ‘NO’ to change the address information." & vbCrLf & _
                                                        "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        ' Yes adds the typed previous address and continues; No cancels and exits.
                        If result = MsgBoxResult.Yes Then
                            'add previous 
                            Dim r = dtAddressHistory.NewRow
                            r.Item("town") = mstrPreviousTown
                            r.Item("streetName") = mstrPreviousStreetName
                            r.Item("postcode") = mstrPreviousPostCode
                            r.Item("locality") = False
                            r.Item("houseNumber") = mstrPreviousHouseNumber
                            r.Item("houseName") = mstrPreviousHouseName
                            r.Item("flatNumber") = ""
                            r.Item("county") = ""
                            ' Years and months come from the previous-address form fields.
                            r.Item("years") = mintYearsTimeatPreviousAddress
                            r.Item("months") = mintMonthsTimeatPreviousAddress
                            r.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            r.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            ' The second row, for the previous address, is added here.
                            dtAddressHistory.Rows.Add(r)

                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Declining the previous address leaves with Nothing, discarding the
                            ' current row already built.
                            Exit Function
                        End If
                    ElseIf dsPreviousaddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        'add previous 
                        Dim r = dtAddressHistory.NewRow
                        ' The single matched previous row is copied, and processing continues to
                        ' the previous-previous level.
                        r.Item("town") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("town")
                        r.Item("streetName") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("streetName")
                        r.Item("postcode") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode")
                        r.Item("locality") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("locality")
                        r.Item("houseNumber") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        r.Item("houseName") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("houseName")
                        r.Item("flatNumber") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        r.Item("county") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("county")
                        r.Item("years") = mintYearsTimeatPreviousAddress
                        r.Item("months") = mintMonthsTimeatPreviousAddress
                        r.Item("PreviousAddOverseas") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        r.Item("PreviousPreviousAddOverseas") = dsPreviousaddress.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(r)

                    ElseIf dsPreviousaddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Flag raised before offering the previous-address candidates.
                        gbAbortPregressThread = True
                        frmAddressList.FrmCaption = "Previous address matching " & dsPreviousaddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        frmAddressList.SearchAddressType = callarel.ValidateAddress.AddressSerchType.Previous
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        ' Only the filtered previous rows go to the dialog.
                        frmAddressList.AddressData = dsPreviousaddress

                        ' An OK result means drMacthedAddress holds the chosen previous row.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            'add customer selected address
                            Dim r = dtAddressHistory.NewRow
                            r.Item("town") = drMacthedAddress.Item("town")
                            r.Item("streetName") = drMacthedAddress.Item("streetName")
                            r.Item("postcode") = drMacthedAddress.Item("postcode")
                            r.Item("locality") = drMacthedAddress.Item("locality")
                            r.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            r.Item("houseName") = drMacthedAddress.Item("houseName")
                            r.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            r.Item("county") = drMacthedAddress.Item("county")
                            ' Time at address comes from the previous-address form fields.
                            r.Item("years") = mintYearsTimeatPreviousAddress
                            r.Item("months") = mintMonthsTimeatPreviousAddress
                            r.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            r.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(r)
                            ' The chosen parts are mapped under the Previous level name.
                            MapAddressLines("Previous", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())

                            ' The panel's previous address is refreshed only when
                            ' mboolPreviousAddress is set.
                            If mboolPreviousAddress Then
                                UcCustomerPanel2.SetPreviousAddress()
                            End If
                            ' Disposed after use; processing goes on to the previous-previous
                            ' level.
                            frmAddressList.Dispose()
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            frmAddressList.Dispose()
                            ' Cancelling the previous choice leaves before the previous-previous
                            ' level is offered.
                            Exit Function
                        End If
                    Else
                        'Abot Credit Check
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If

                    ' Rows whose SucsessLevel is previousprevious are merged into their own
                    ' dataset under the tblUkAddress name, like the other levels.
                    dsPreviousPreviousaddress.Merge(dsAddress.Tables("tblUkAddress").Select("SucsessLevel='previousprevious'"))

                    ' A single blank-postcode row here means the typed previous-previous address
                    ' was not matched.
                    If dsPreviousPreviousaddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode") = "" Then
                        ' Flag raised before prompting about the previous-previous address.
                        gbAbortPregressThread = True
                        ' The prompt quotes the typed previous-previous postcode and first line.
                        Dim result As Integer = MsgBox("Address you have entered (Postcode: " & mstrPreviousPreviousPostCode & " Address Line1: " & mPreviousPreviousAddressLine1 & ") is not found by the network." & vbCrLf & _
                                                        "Do you want to continue with this address entered?" & vbCrLf & _
                                                        "Click ‘NO’ to change the address information." & vbCrLf & _
                                                        "Click ‘YES’ to continue with the address entered.", MsgBoxStyle.Information + MsgBoxStyle.YesNo, "salestar connect")
                        ' Yes keeps the typed address and returns; No cancels the sale and returns
                        ' Nothing.
                        If result = MsgBoxResult.Yes Then
                            'add previous 
                            Dim r = dtAddressHistory.NewRow
                            ' Filled from the wizard's typed previous-previous fields, with
                            ' locality False and blank flat and county.
                            r.Item("town") = mstrPreviousPreviousTown
                            r.Item("streetName") = mstrPreviousPreviousStreetName
                            r.Item("postcode") = mstrPreviousPreviousPostCode
                            r.Item("locality") = False
                            r.Item("houseNumber") = mstrPreviousPreviousHouseNumber
                            r.Item("houseName") = mstrPreviousPreviousHouseName
                            r.Item("flatNumber") = ""
                            r.Item("county") = ""
                            ' Years and months come from the previous-previous form fields.
                            r.Item("years") = mintYearsTimeatPreviousPreviousAddress
                            r.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                            r.Item("PreviousAddOverseas") = IIf(mboolPreviuosAddressOverSeas, "Yes", "No")
                            r.Item("PreviousPreviousAddOverseas") = IIf(mboolPreviousPreviousAddressOverSeas, "Yes", "No")
                            dtAddressHistory.Rows.Add(r)
                            ' Returns with three rows: current, previous, then this typed
                            ' previous-previous row.
                            Return dtAddressHistory
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' Declining at the last level still returns Nothing, discarding both
                            ' rows already built.
                            Exit Function
                        End If
                    ElseIf dsPreviousPreviousaddress.Tables("tblUkAddress").Rows.Count = 1 And dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode") <> "" Then
                        'add previous 
                        Dim r = dtAddressHistory.NewRow
                        ' The single matched previous-previous row is copied with its locality and
                        ' overseas values unchanged.
                        r.Item("town") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("town")
                        r.Item("streetName") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("streetName")
                        r.Item("postcode") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("postcode")
                        r.Item("locality") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("locality")
                        r.Item("houseNumber") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("houseNumber")
                        r.Item("houseName") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("houseName")
                        r.Item("flatNumber") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("flatNumber")
                        r.Item("county") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("county")
                        r.Item("years") = mintYearsTimeatPreviousPreviousAddress
                        r.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                        r.Item("PreviousAddOverseas") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("PreviousAddOverseas")
                        r.Item("PreviousPreviousAddOverseas") = dsPreviousPreviousaddress.Tables("tblUkAddress").Rows(0).Item("PreviousPreviousAddOverseas")
                        dtAddressHistory.Rows.Add(r)
                        ' Returns with all three rows.
                        Return dtAddressHistory

                    ElseIf dsPreviousPreviousaddress.Tables("tblUkAddress").Rows.Count > 1 Then
                        ' Flag raised before offering the previous-previous candidates.
                        gbAbortPregressThread = True
                        ' The caption counts the filtered rows; for example, two rows give
                        ' "Previous Previous address matching 2  Addresse(s) found".
                        frmAddressList.FrmCaption = "Previous Previous address matching " & dsPreviousPreviousaddress.Tables("tblUkAddress").Rows.Count & "  Addresse(s) found"
                        ' The PreviousPrevious search type tells the list which level the
                        ' candidates belong to.
                        frmAddressList.SearchAddressType = callarel.ValidateAddress.AddressSerchType.PreviousPrevious
                        frmAddressList.SalestarOwner = Me
                        frmAddressList.StartPosition = FormStartPosition.CenterScreen
                        frmAddressList.AddressData = dsPreviousPreviousaddress

                        ' An OK result means drMacthedAddress holds the chosen previous-previous
                        ' row.
                        If frmAddressList.ShowDialog = Windows.Forms.DialogResult.OK Then
                            'add customer selected address
                            Dim r = dtAddressHistory.NewRow
                            r.Item("town") = drMacthedAddress.Item("town")
                            r.Item("streetName") = drMacthedAddress.Item("streetName")
                            r.Item("postcode") = drMacthedAddress.Item("postcode")
                            r.Item("locality") = drMacthedAddress.Item("locality")
                            r.Item("houseNumber") = drMacthedAddress.Item("houseNumber")
                            r.Item("houseName") = drMacthedAddress.Item("houseName")
                            r.Item("flatNumber") = drMacthedAddress.Item("flatNumber")
                            r.Item("county") = drMacthedAddress.Item("county")
                            ' Time at address comes from the previous-previous form fields.
                            r.Item("years") = mintYearsTimeatPreviousPreviousAddress
                            r.Item("months") = mintMonthsTimeatPreviousPreviousAddress
                            r.Item("PreviousAddOverseas") = drMacthedAddress.Item("PreviousAddOverseas")
                            r.Item("PreviousPreviousAddOverseas") = drMacthedAddress.Item("PreviousPreviousAddOverseas")
                            dtAddressHistory.Rows.Add(r)
                            ' The chosen parts are mapped under the PreviousPrevious level name.
                            MapAddressLines("PreviousPrevious", drMacthedAddress.Item("houseNumber").ToString(), drMacthedAddress.Item("flatNumber").ToString(), drMacthedAddress.Item("houseName").ToString(), drMacthedAddress.Item("streetName").ToString(), drMacthedAddress.Item("town").ToString())

                            ' The panel's previous-previous address is refreshed only when
                            ' mboolPreviousPreviousAddress is set.
                            If mboolPreviousPreviousAddress Then
                                UcCustomerPanel2.SetPreviousPreviousAddress()
                            End If
                            frmAddressList.Dispose()
                            ' Returns with three rows, the last being the user's choice.
                            Return dtAddressHistory
                        Else
                            'Abot Credit Check
                            Cancle3Sale(intNetworkID, "NOTRQ")
                            ' After cancel and dispose, control leaves the Select and the function
                            ' returns Nothing.
                            frmAddressList.Dispose()
                        End If
                    Else
                        'Abot Credit Check
                        Cancle3Sale(intNetworkID, "NOTRQ")
                    End If


            End Select
        Catch ex As Exception
            ' Any failure ends here: the service call, a missing table or column, Rows(0) on an
            ' empty table, or a null selected row. The flag is raised as in the prompting
            ' branches.
            gbAbortPregressThread = True
            ' The network sale id is cleared, so later code reading mstrNetworkSaleID gets an
            ' empty string instead of the id from before the call.
            mstrNetworkSaleID = ""
            ' The same address message is shown whatever the cause, so a failed service call reads
            ' as invalid address details.
            MsgBox("One or more addresses you have entered are invalid." & vbCrLf & "The online credit check process cannot continue." & vbCrLf & "Please re-check the address details.", MsgBoxStyle.Information, "salestar connect")
            ' Nothing is also what the decline paths return, so callers cannot tell a failure from
            ' a cancelled check by the return value alone.
            Return Nothing
        End Try
    End Function

#End Region

End Class
