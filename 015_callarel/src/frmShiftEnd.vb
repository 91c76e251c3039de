' Drives the end-of-shift reconciliation screen. The constructor loads the shift dataset from the
' web service into dsMain, and BindMasterData and BindDetailData show the shift row and a summary
' grid with one row per payment method. Each count button opens a child form owned by this one; on
' OK, Save recalculates that method's expected, counted and discrepancy amounts, stamps the shift
' row in AssignMasterData, and has UpdateData send only pending changes and merge the server's
' reply back. Closing checks that every summary row is reconciled, saves with IsClosed set,
' optionally prints, and clears the session shift. In single-shift-per-site mode, the site shift
' ID captured on load is compared with a fresh one before closing.
Option Compare Text
Imports System.Web.Services.Protocols
Imports System.Data.SqlClient
Imports callarel.frmMain
Imports Calritro.View.Common
Imports Calritro.View.Common.ws
Public Class frmShiftEnd

    ''' <summary>
    ''' Form state values. View is 4, not 3, so do not treat these as a contiguous range.
    ''' </summary>
    Public Enum TMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 4
    End Enum

    ''' <summary>
    ''' Values match the PaymentMethodID filters used on tblShiftDetail and the detail tables: 1
    ''' cash, 2 cheque, 3 debit card, 4 credit card, 7 gift voucher. None matches no case in
    ''' AssignCalculatedTotals, so a None save recalculates nothing.
    ''' </summary>
    Public Enum TPaymentMethod As Short
        None = 0
        Cash = 1
        Cheque = 2
        DebitCard = 3
        CreditCard = 4
        GiftVoucher = 7
    End Enum


    ''' <summary>
    ''' Because this is True, ShowError always appends the exception text to the message.
    ''' </summary>
    Public Const SHOW_EXCEPTION As Boolean = True
    Public ofrmOwner As frmMain
    ''' <summary>
    ''' Shift dataset returned by ShiftEndSelect_Au. Every save, bind and child form button works on
    ''' this dataset, and UpdateData refreshes its shift tables in place.
    ''' </summary>
    Public dsMain As DataSet
    ''' <summary>
    ''' -1 when the session has no open shift. BindMasterData later overwrites it with the ShiftID
    ''' of the loaded shift row.
    ''' </summary>
    Public ShiftID As Integer
    Public SiteID As Integer
    Public EmployeeID As Integer
    ''' <summary>
    ''' Cash total saved before the cash count form opens, so that Cancel can restore
    ''' CashCountedAmount.
    ''' </summary>
    Public CashPrevCountedAmount As Decimal
    Private mdsPettyCash As DataSet
    ''' <summary>
    ''' Set only after a successful close, so FormClosing lets the form close even while Cancel is
    ''' disabled.
    ''' </summary>
    Private bCloseForm As Boolean
    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
        Try
            ' A session shift ID of zero or less becomes -1, which AssignMasterData treats as "no
            ' shift yet" (ShiftID < 1).
            ShiftID = IIf(cSession.ShiftID > 0, cSession.ShiftID, -1)
            SiteID = cSession.LogedInSiteID
            EmployeeID = cSession.LogedInEmployeeID
            ' LoadData returns Nothing after showing a message on an authentication SOAP fault.
            ' The constructor then stops before binding or setting the print checkbox.
            dsMain = LoadData(ShiftID, cSession.LogedInSiteID, WorkstationID)
            If dsMain Is Nothing Then
                Exit Sub
            End If
            Me.Mode = TMode.Start
            ' Master data is bound before detail data, and BindDetailData recalculates the cash
            ' expected amount from the shift row's opening balance and petty cash.
            BindMasterData(dsMain)
            BindDetailData(dsMain)
            ' The print checkbox is ticked only when system setting 132 exists and its Value is
            ' greater than zero. A missing row leaves it unticked.
            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132").Length > 0 Then
                Dim iCheck As Integer = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=132")(0)("Value")
                If iCheck > 0 Then
                    Me.chkCashDrawerShiftEndPrint.Checked = True
                Else
                    Me.chkCashDrawerShiftEndPrint.Checked = False
                End If
            Else
                Me.chkCashDrawerShiftEndPrint.Checked = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Public Function ShowInfo(ByVal Info As String) As DialogResult
        Return MessageBox.Show(Info, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information, MessageBoxDefaultButton.Button1)
    End Function
    Public Function ShowConfirm(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question, MessageBoxDefaultButton.Button1)
    End Function
    Public Function ShowExclamation(ByVal Msg As String) As DialogResult
        Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation, MessageBoxDefaultButton.Button1)
    End Function
    Public Function ShowWarning(ByVal Warning As String) As DialogResult
        Return MessageBox.Show(Warning, "calritro connect", MessageBoxButtons.OKCancel, MessageBoxIcon.Warning, MessageBoxDefaultButton.Button1)
    End Function
    ''' <summary>
    ''' Msg and Exception are joined by a colon and a carriage return, for example "Save failed:"
    ''' then the exception text on the next line.
    ''' </summary>
    Public Function ShowError(ByVal Msg As String, Optional ByVal Exception As String = "") As DialogResult
        If SHOW_EXCEPTION Then
            Return MessageBox.Show(Msg & ":" & vbCr & Exception, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        Else
            Return MessageBox.Show(Msg, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error, MessageBoxDefaultButton.Button1)
        End If
    End Function
    ''' <summary>
    ''' Looks up the employee by primary key with Rows.Find, so tblEmployee must have a key and the
    ''' ID must exist. Null name parts become empty strings. A first name alone gives that name
    ''' followed by a trailing space.
    ''' </summary>
    Public Function GetEmployeeFullName(ByVal EmployeeID As Integer) As String
        Dim drEmployee As DataRow
        drEmployee = dsMain.Tables("tblEmployee").Rows.Find(EmployeeID)
        GetEmployeeFullName = IIf(IsDBNull(drEmployee.Item("FirstName")) = True, "", drEmployee.Item("FirstName") & " ") _
                & IIf(IsDBNull(drEmployee.Item("LastName")) = True, "", drEmployee.Item("LastName"))
    End Function

    ''' <summary>
    ''' Returns 0 in single-shift-per-site mode, so LoadData asks for the site-wide shift rather
    ''' than this workstation's.
    ''' </summary>
    Public ReadOnly Property WorkstationID() As Integer
        Get
            If cSession.bSingleShiftForSite Then
                Return 0
            Else
                Return cSession.LogedInWorkstationID
            End If
        End Get
    End Property

    Public ReadOnly Property CountryID() As Integer
        Get
            Return cSession.LogedInCountryID
        End Get
    End Property

    Private fPettyCashAmount As Decimal
    Private fCashCountedAmount As Decimal
    Private fChequeCountedAmount As Decimal
    Private fCreditCardCountedAmount As Decimal
    Private fDebitCardCountedAmount As Decimal
    ''' <summary>
    ''' The setter keeps the backing field and the petty cash text box in step.
    ''' </summary>
    Public Property PettyCashAmount() As Decimal
        Get
            PettyCashAmount = fPettyCashAmount
        End Get
        Set(ByVal Value As Decimal)
            fPettyCashAmount = Value
            txtPettyCash.Amount = Value
        End Set
    End Property
    ''' <summary>
    ''' Has no backing field: reads the put-away text box. The setter recomputes the closing balance
    ''' as counted cash minus put-away, for example 500 - 300 = 200.
    ''' </summary>
    Public Property PutAwayCashAmount() As Decimal
        Get
            PutAwayCashAmount = txtCashPutAway.Amount
        End Get
        Set(ByVal Value As Decimal)
            txtCashPutAway.Amount = Value
            txtClosingBalance.Amount = CashCountedAmount - Value
        End Set
    End Property
    ''' <summary>
    ''' The setter also recomputes the closing balance, using the put-away amount currently in the
    ''' text box.
    ''' </summary>
    Public Property CashCountedAmount() As Decimal
        Get
            CashCountedAmount = fCashCountedAmount
        End Get
        Set(ByVal Value As Decimal)
            fCashCountedAmount = Value
            txtClosingBalance.Amount = Value - PutAwayCashAmount
        End Set
    End Property
    ''' <summary>
    ''' Holds the cheque total from the last AssignChequeTotals run. AssignMasterData writes it to
    ''' ChequePutAway.
    ''' </summary>
    Public ReadOnly Property PutAwayChequeAmount() As Decimal
        Get
            PutAwayChequeAmount = fChequeCountedAmount
        End Get
    End Property
    Private fGiftVoucherCountedCountedAmount As Decimal
    Public ReadOnly Property PutAwayGiftVoucherAmount() As Decimal
        Get
            PutAwayGiftVoucherAmount = fGiftVoucherCountedCountedAmount
        End Get
    End Property
    ''' <summary>
    ''' Sum of the last debit and credit card totals, for example 120 + 80 = 200, written to
    ''' CardPutAway.
    ''' </summary>
    Public ReadOnly Property PutAwayCardAmount() As Decimal
        Get
            PutAwayCardAmount = fDebitCardCountedAmount + fCreditCardCountedAmount
        End Get
    End Property

    Private fMode As TMode
    Public Property Mode() As TMode
        Get
            Mode = fMode
        End Get
        Set(ByVal Value As TMode)
            fMode = Value
        End Set
    End Property
    Private fSiteShiftID As Integer
    ''' <summary>
    ''' Site shift ID captured in the Load handler in single-shift mode, or 0 otherwise.
    ''' btnClose_Click compares it with a fresh value.
    ''' </summary>
    Private ReadOnly Property _SiteShiftID() As Integer
        Get
            _SiteShiftID = fSiteShiftID
        End Get
    End Property

    Protected Function ValidateInputs() As Boolean
        ' Returns True unconditionally, so both Save overloads go straight on to recalculating and
        ' saving.
        Return True
    End Function
    ''' <summary>
    ''' Sends only the rows changed since the last accept to ShiftEndUpdate. When nothing has
    ''' changed, the function returns False, so callers neither rebind nor switch mode. A failed
    ''' call shows an error and also returns False.
    ''' </summary>
    Protected Function UpdateData(ByRef ds As DataSet) As Boolean

        Dim dsChanges As DataSet
        dsChanges = ds.GetChanges
        If Not dsChanges Is Nothing Then
            Try
                Dim dsTemp As DataSet
                dsTemp = oWS.ShiftEndUpdate(dsChanges, cSession.DealerCode)

                ' Clearing before the merge leaves each table holding only the server's copy.
                ' Merging onto the old rows would keep any local row that the reply does not match
                ' by key.
                ds.Tables("tblShiftCardDetail").Clear()
                ds.Tables("tblShiftChequeDetail").Clear()
                ds.Tables("tblShiftCashDetail").Clear()
                ds.Tables("tblShiftDetail").Clear()
                ds.Tables("tblShift").Clear()
                ds.Tables("tblShiftDiscrepancyReason").Clear()
                ds.Tables("tblShiftDiscrepancyReasonCode").Clear()
                ds.Tables("tblShitPaymentVoucherDetail").Clear()
                ' preserveChanges False lets the server's values win. Tables or columns missing
                ' from the local schema are dropped.
                ds.Merge(dsTemp, False, MissingSchemaAction.Ignore)

                Dim dtLastShift As DataTable
                ' The saved shift row is copied under the name tblLastShift into the main form's
                ' shift dataset, replacing the previous last-shift rows.
                dtLastShift = dsTemp.Tables("tblShift").Copy
                dtLastShift.TableName = "tblLastShift"
                frmMain.mdsShift.Tables("tblLastShift").Clear()
                frmMain.mdsShift.Merge(dtLastShift)
                Return True
            Catch ex As Exception
                ShowError("Error Saving: ", ex.Message)
            End Try

        End If

    End Function
    ''' <summary>
    ''' Same steps as the closing Save, but without ValidateInputs. On success it also clears the
    ''' session shift and disables the shift on the owner form. Exceptions propagate to the caller.
    ''' </summary>
    Public Function SaveInBackground(ByRef ds As DataSet, ByVal IsClosed As Boolean) As Boolean

        Try
            AssignCalculatedTotals(ds)
            AssignMasterData(ds, IsClosed)
            If UpdateData(ds) Then
                BindMasterData(ds)
                BindDetailData(ds)
                cSession.ShiftID = 0
                Me.ofrmOwner.ShiftEnable(False)
                Return True
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Function
    ''' <summary>
    ''' Order matters: totals are recalculated first, so that AssignMasterData reads the fresh
    ''' cheque, card and voucher put-away fields. The UI is rebound only after the server accepts
    ''' the save.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, ByVal IsClosed As Boolean) As Boolean
        If ValidateInputs() Then
            AssignCalculatedTotals(ds)
            AssignMasterData(ds, IsClosed)
            If UpdateData(ds) Then
                BindMasterData(ds)
                BindDetailData(ds)
                Return True
            End If
        End If

    End Function
    ''' <summary>
    ''' Recalculates just one payment method before saving, and never closes the shift.
    ''' </summary>
    Public Function Save(ByRef ds As DataSet, ByVal PaymentMethod As TPaymentMethod) As Boolean
        If ValidateInputs() Then
            AssignCalculatedTotals(ds, PaymentMethod)
            AssignMasterData(ds, False)
            If UpdateData(ds) Then
                BindMasterData(ds)
                BindDetailData(ds)
                Return True
            End If
        End If
    End Function
    ''' <summary>
    ''' The session credentials are attached as the SOAP authentication header before the select
    ''' call.
    ''' </summary>
    Protected Function LoadData(ByVal ShiftID As Integer, ByVal SiteID As Integer, ByVal WorkstationID As Integer) As DataSet
        Dim oCalritroAuthentication As New cCalritroAuthentication
        Try
            oCalritroAuthentication.UserName = cSession.UserName
            oCalritroAuthentication.Password = cSession.Password

            oWS.cCalritroAuthenticationValue = oCalritroAuthentication
            Return oWS.ShiftEndSelect_Au(ShiftID, SiteID, WorkstationID, cSession.DealerCode)

        Catch ex As SoapException
            ' Only the two known authentication messages are shown. Any other SoapException still
            ' returns Nothing, without a message.
            If ex.Message.Contains("Authentication failed") Then
                MessageBox.Show("Authentication failed", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            ElseIf ex.Message.Contains("Please supply credentials") Then
                MessageBox.Show("Please supply credentials", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return Nothing
        Catch ex As Exception
            Throw ex

        End Try

    End Function
    ''' <summary>
    ''' Fills the header text boxes from the first tblShift row. Null numeric columns show as 0.
    ''' </summary>
    Protected Sub BindMasterData(ByVal ds As DataSet)
        Dim dr As DataRow
        Try
            If ds.Tables("tblShift").Rows.Count > 0 Then
                dr = ds.Tables("tblShift").Rows(0)
                ' Reads from dsMain, not from the ds parameter.
                ShiftID = dsMain.Tables("tblShift").Rows(0).Item("ShiftID")
                txtSite.Text = IIf(IsDBNull(dr.Item("Site")) = True, "", dr.Item("Site"))
                txtWorkstation.Text = IIf(IsDBNull(dr.Item("Workstation")) = True, "", dr.Item("Workstation"))
                ' Reads ShiftStartedTime without a null check. It is shown as day-month-year with
                ' 24-hour time.
                txtOpeningTime.Text = Format(CDate(dr.Item("ShiftStartedTime")), "dd-MMM-yy HH:mm")
                txtOpenedBy.Text = IIf(IsDBNull(dr.Item("EmployeeFullName")) = True, "", dr.Item("EmployeeFullName"))
                If Not IsDBNull(dr.Item("PettyCash")) Then
                    txtPettyCash.Amount = Convert.ToDecimal(dr.Item("PettyCash"))
                Else
                    txtPettyCash.Amount = 0
                End If
                If Not IsDBNull(dr.Item("OpeningBalanceActual")) Then
                    txtOpeningBalance.Amount = Convert.ToDecimal(dr.Item("OpeningBalanceActual"))
                Else
                    txtOpeningBalance.Amount = 0
                End If
                If Not IsDBNull(dr.Item("CashPutAway")) Then
                    ' Goes through the property setter, which also recomputes the closing balance.
                    ' The stored ClosingBalance below then overwrites that value, so this order
                    ' lets the saved figure win.
                    PutAwayCashAmount = Convert.ToDecimal(dr.Item("CashPutAway"))
                Else
                    PutAwayCashAmount = 0
                End If
                If Not IsDBNull(dr.Item("ClosingBalance")) Then
                    txtClosingBalance.Amount = Convert.ToDecimal(dr.Item("ClosingBalance"))
                Else
                    txtClosingBalance.Amount = 0
                End If
                ' The close comment takes precedence. If both comments are null, the text box
                ' keeps whatever text it already had.
                If IsDBNull(dr.Item("ShiftCloseComment")) Then
                    If Not IsDBNull(dr.Item("ShiftOpenComment")) Then
                        txtComment.Text = dr.Item("ShiftOpenComment")
                    End If
                Else
                    txtComment.Text = dr.Item("ShiftCloseComment")
                End If
            Else
                ' With no shift row, only the opening balance and time are blanked. Other fields
                ' keep their previous text.
                txtOpeningBalance.Text = ""
                txtOpeningTime.Text = ""
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try


    End Sub
    ''' <summary>
    ''' Adjusts the cash summary row's ExpectedAmount from the shift row and loads the counted cash.
    ''' It needs tblShift row 0 and a PaymentMethodID=1 detail row; otherwise the indexing throws
    ''' and the error is shown in the catch.
    ''' </summary>
    Private Sub SetCalculatedAmounts(ByVal ds As DataSet)
        Dim OpeningBalance As Decimal
        Dim PettyCash As Decimal
        Dim decCashBankedSinceLastShift As Decimal
        decCashBankedSinceLastShift = 0
        Dim drShift, drShiftDetailCash As DataRow

        Try
            drShift = ds.Tables("tblShift").Rows(0)
            drShiftDetailCash = ds.Tables("tblShiftDetail").Select("PaymentMethodID=1")(0)
            'Get OpeningBalance
            If Not IsDBNull(drShift.Item("OpeningBalanceActual")) Then
                OpeningBalance = drShift.Item("OpeningBalanceActual")
            Else
                OpeningBalance = 0
            End If
            'Get PettyCash
            If Not IsDBNull(drShift.Item("PettyCash")) Then
                PettyCash = drShift.Item("PettyCash")
            Else
                PettyCash = 0
            End If

            ' Banked cash is subtracted only when a single shift per site is used and put-away is
            ' turned off. Example: opening 100, petty cash 20, banked 30.004 rounded to 30.00
            ' gives ExpectedAmount += 50.
            If cSession.bSingleShiftForSite AndAlso cSession.bDoNotUsePutAway Then
                If Not IsDBNull(drShift.Item("CashBankedSinceLastShift")) Then
                    decCashBankedSinceLastShift = Decimal.Round(drShift.Item("CashBankedSinceLastShift"), 2)
                    ' The adjustment is added to whatever ExpectedAmount already holds, so each
                    ' call shifts the value again.
                    drShiftDetailCash.Item("ExpectedAmount") += (OpeningBalance - PettyCash - decCashBankedSinceLastShift)
                Else
                    drShiftDetailCash.Item("ExpectedAmount") += (OpeningBalance - PettyCash)
                End If
            Else

                drShiftDetailCash.Item("ExpectedAmount") += (OpeningBalance - PettyCash)
            End If

            If IsDBNull(drShiftDetailCash.Item("CountedAmount")) Then
                CashCountedAmount = 0
            Else
                ' Assigned through the property, which also updates the closing balance text box.
                CashCountedAmount = drShiftDetailCash.Item("CountedAmount")
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")

        End Try
    End Sub
    ''' <summary>
    ''' Amounts are calculated before the grid is bound, so the grid shows the adjusted cash row.
    ''' </summary>
    Private Sub BindDetailData(ByVal ds As DataSet)
        Try
            SetCalculatedAmounts(ds)
            ' Stops the grid from offering a new summary row.
            ds.Tables("tblShiftDetail").DefaultView.AllowNew = False
            ' Unbound first: Mono's grid keeps the row count it had when the rows were cleared for a
            ' save and is not refreshed by binding the same view again.
            dgDetail.DataSource = Nothing
            dgDetail.DataSource = ds.Tables("tblShiftDetail").DefaultView
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Writes the header figures and audit fields to the shift row. A new row is created only when
    ''' there is no shift ID and the table is empty; otherwise row 0 is updated.
    ''' </summary>
    Protected Sub AssignMasterData(ByRef ds As DataSet, ByVal IsClosed As Boolean)
        Dim dr As DataRow
        Try
            If ShiftID < 1 AndAlso ds.Tables("tblShift").Rows.Count < 1 Then
                dr = ds.Tables("tblShift").NewRow
                dr.Item("ShiftStartedEmployeeID") = EmployeeID
                dr.Item("CreatedEmployeeID") = EmployeeID
                ds.Tables("tblShift").Rows.Add(dr)
            Else
                dr = ds.Tables("tblShift").Rows(0)
                dr.Item("UpdatedEmployeeID") = EmployeeID
            End If
            ' The closing balance is taken from the text box, which reflects counted cash minus
            ' put-away or the stored value bound last.
            dr.Item("ClosingBalance") = txtClosingBalance.Amount
            dr.Item("CashPutAway") = PutAwayCashAmount
            dr.Item("ChequePutAway") = PutAwayChequeAmount

            dr.Item("CardPutAway") = PutAwayCardAmount
            ' A comment that is blank or only spaces is stored as DBNull.
            dr.Item("ShiftCloseComment") = IIf(Trim(txtComment.Text) <> "", txtComment.Text, DBNull.Value)
            dr.Item("IsClosed") = IsClosed
            If IsClosed Then
                dr.Item("ShiftCloseEmployeeID") = EmployeeID
                ' The close time is the workstation's local clock, recorded only when the shift is
                ' closed.
                dr.Item("ShiftClosedTime") = Now
            End If
            dr.Item("GiftVoucherPutAway") = PutAwayGiftVoucherAmount
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Recalculates cash, cheque, credit card and gift voucher rows. The debit card row is not
    ''' included, so callers that need it call AssignDebitCardTotals as well.
    ''' </summary>
    Private Sub AssignCalculatedTotals(ByRef ds As DataSet)

        AssignCashTotals(ds)
        AssignChequeTotals(ds)
        AssignCreditCardTotals(ds)
        AssignGiftVoucherTotals(ds)
    End Sub
    Private Sub AssignCalculatedTotals(ByRef ds As DataSet, ByVal PaymentMethod As TPaymentMethod)

        Select Case PaymentMethod
            Case TPaymentMethod.Cash
                AssignCashTotals(ds)
            Case TPaymentMethod.Cheque
                AssignChequeTotals(ds)
            Case TPaymentMethod.CreditCard
                AssignCreditCardTotals(ds)
            Case TPaymentMethod.DebitCard
                ' A debit card save, which the Cards button uses, recalculates both card rows. A
                ' CreditCard save recalculates only the credit row.
                AssignDebitCardTotals(ds)
                AssignCreditCardTotals(ds)
            Case TPaymentMethod.GiftVoucher
                AssignGiftVoucherTotals(ds)
        End Select
    End Sub
    ''' <summary>
    ''' Stamps the denomination rows and writes the cash summary row. The counted figure comes from
    ''' CashCountedAmount, not from summing tblShiftCashDetail.
    ''' </summary>
    Private Sub AssignCashTotals(ByRef ds As DataSet)
        Dim drShiftCashDetail, drShiftDetailCash As DataRow
        Dim ExpectedAmount As Decimal
        Dim QuantityCounted As Integer
        Dim CountedAmount As Decimal
        With ds.Tables("tblShiftCashDetail")
            CountedAmount = 0
            Try
                For Each drShiftCashDetail In .Rows
                    If IsDBNull(drShiftCashDetail.Item("QuantityCounted")) Then
                        QuantityCounted = 0
                    Else
                        QuantityCounted = drShiftCashDetail.Item("QuantityCounted")
                    End If
                    ' Only denominations with a positive quantity are stamped. A null quantity
                    ' counts as 0 and the row is left untouched.
                    If QuantityCounted > 0 Then
                        ' A null or zero ShiftID marks a row not yet tied to the shift: it
                        ' receives the current shift ID and a creator. Otherwise only the updater
                        ' is set. The detail methods below use the same rule.
                        If IIf(IsDBNull(drShiftCashDetail.Item("ShiftID")), 0, drShiftCashDetail.Item("ShiftID")) = 0 Then
                            drShiftCashDetail.Item("ShiftID") = ShiftID
                            drShiftCashDetail.Item("CreatedEmployeeID") = EmployeeID
                        Else
                            drShiftCashDetail.Item("UpdatedEmployeeID") = EmployeeID
                        End If
                    End If
                Next

                ' Requires a cash summary row. If none exists, the (0) index throws and the error
                ' is shown.
                drShiftDetailCash = ds.Tables("tblShiftDetail").Select("PaymentMethodID=1")(0)
                If IsDBNull(drShiftDetailCash.Item("ExpectedAmount")) Then
                    ExpectedAmount = 0
                Else
                    ExpectedAmount = drShiftDetailCash.Item("ExpectedAmount")
                End If
                If IIf(IsDBNull(drShiftDetailCash.Item("ShiftID")), 0, drShiftDetailCash.Item("ShiftID")) = 0 Then
                    drShiftDetailCash.Item("ShiftID") = ShiftID
                    drShiftDetailCash.Item("CreatedEmployeeID") = EmployeeID
                Else
                    drShiftDetailCash.Item("UpdatedEmployeeID") = EmployeeID
                End If
                drShiftDetailCash.Item("CountedAmount") = CashCountedAmount
                ' Discrepancy is expected minus counted, for example 250 - 240 = 10. A negative
                ' value means more cash was counted than expected.
                drShiftDetailCash.Item("DiscrepancyAmount") = ExpectedAmount - CashCountedAmount
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Finally
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Every cheque row is stamped, but only rows flagged IsExist count toward the total. A null
    ''' flag counts as not present.
    ''' </summary>
    Private Sub AssignChequeTotals(ByRef ds As DataSet)
        Dim drChequeDetail, drDetailCheque As DataRow
        Dim IsExist As Boolean
        Dim Amount, Expectedamount, CountedAmount As Decimal

        With ds.Tables("tblShiftChequeDetail")
            CountedAmount = 0
            Try
                For Each drChequeDetail In .Rows
                    If Not IsDBNull(drChequeDetail.Item("IsExist")) AndAlso CType(drChequeDetail.Item("IsExist"), Boolean) Then
                        IsExist = True
                    Else
                        IsExist = False
                    End If
                    If IIf(IsDBNull(drChequeDetail.Item("ShiftID")), 0, drChequeDetail.Item("ShiftID")) = 0 Then
                        drChequeDetail.Item("ShiftID") = ShiftID
                        drChequeDetail.Item("CreatedEmployeeID") = EmployeeID
                    Else
                        drChequeDetail.Item("UpdatedEmployeeID") = EmployeeID
                    End If
                    If IsExist Then
                        If IsDBNull(drChequeDetail.Item("Amount")) Then
                            Amount = 0
                        Else
                            Amount = drChequeDetail.Item("Amount")
                        End If
                        CountedAmount = CountedAmount + Amount
                    End If
                Next
                drDetailCheque = ds.Tables("tblShiftDetail").Select("PaymentMethodID=2")(0)
                If IsDBNull(drDetailCheque.Item("ExpectedAmount")) Then
                    Expectedamount = 0
                Else
                    Expectedamount = drDetailCheque.Item("ExpectedAmount")
                End If
                If IIf(IsDBNull(drDetailCheque.Item("ShiftID")), 0, drDetailCheque.Item("ShiftID")) = 0 Then
                    drDetailCheque.Item("ShiftID") = ShiftID
                    drDetailCheque.Item("CreatedEmployeeID") = EmployeeID
                Else
                    drDetailCheque.Item("UpdatedEmployeeID") = EmployeeID
                End If
                drDetailCheque.Item("CountedAmount") = CountedAmount
                drDetailCheque.Item("DiscrepancyAmount") = Expectedamount - CountedAmount
                ' Stored for PutAwayChequeAmount, which AssignMasterData writes to ChequePutAway.
                fChequeCountedAmount = CountedAmount
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Finally
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Totals debit card rows (PaymentMethodID 3) whose counterfoil flag is set. Rows without the
    ''' flag are still stamped with the shift and employee.
    ''' </summary>
    Private Sub AssignDebitCardTotals(ByRef ds As DataSet)
        Dim drCardDetail, drShiftDetailCard As DataRow
        Dim Amount, ExpectedAmount, CountedAmount As Decimal
        Dim IsExist As Boolean
        Dim PaymentMethodID As Integer
        With ds.Tables("tblShiftCardDetail")
            CountedAmount = 0
            Try
                For Each drCardDetail In .Select("PaymentMethodID=3")
                    If Not IsDBNull(drCardDetail.Item("IsCounterfoilExist")) AndAlso CType(drCardDetail.Item("IsCounterfoilExist"), Boolean) Then
                        IsExist = True
                    Else
                        IsExist = False
                    End If
                    If IIf(IsDBNull(drCardDetail.Item("ShiftID")), 0, drCardDetail.Item("ShiftID")) = 0 Then
                        drCardDetail.Item("ShiftID") = ShiftID
                        drCardDetail.Item("CreatedEmployeeID") = EmployeeID
                    Else
                        drCardDetail.Item("UpdatedEmployeeID") = EmployeeID
                    End If
                    If IsExist Then
                        If IsDBNull(drCardDetail.Item("Amount")) Then
                            Amount = 0
                        Else
                            Amount = drCardDetail.Item("Amount")
                        End If
                        If Not IsDBNull(drCardDetail.Item("PaymentMethodID")) Then
                            PaymentMethodID = drCardDetail.Item("PaymentMethodID")
                            If PaymentMethodID = 3 Then ' Debit Card
                                CountedAmount += Amount
                            End If
                        End If

                    End If

                Next
                drShiftDetailCard = ds.Tables("tblShiftDetail").Select("PaymentMethodID=3")(0)
                If IsDBNull(drShiftDetailCard.Item("ExpectedAmount")) Then
                    ExpectedAmount = 0
                Else
                    ExpectedAmount = drShiftDetailCard.Item("ExpectedAmount")
                End If
                If IIf(IsDBNull(drShiftDetailCard.Item("ShiftID")), 0, drShiftDetailCard.Item("ShiftID")) = 0 Then
                    drShiftDetailCard.Item("ShiftID") = ShiftID
                    drShiftDetailCard.Item("CreatedEmployeeID") = EmployeeID
                Else
                    drShiftDetailCard.Item("UpdatedEmployeeID") = EmployeeID
                End If

                drShiftDetailCard.Item("CountedAmount") = CountedAmount
                drShiftDetailCard.Item("DiscrepancyAmount") = ExpectedAmount - CountedAmount
                ' Together with the credit total, this forms PutAwayCardAmount.
                fDebitCardCountedAmount = CountedAmount
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Finally
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Mirrors AssignDebitCardTotals for credit cards (PaymentMethodID 4), feeding the credit half
    ''' of PutAwayCardAmount.
    ''' </summary>
    Private Sub AssignCreditCardTotals(ByRef ds As DataSet)
        Dim drCardDetail, drShiftDetailCard As DataRow
        Dim Amount, ExpectedAmount, CountedAmount As Decimal
        Dim IsExist As Boolean
        Dim PaymentMethodID As Integer
        With ds.Tables("tblShiftCardDetail")
            CountedAmount = 0
            Try
                For Each drCardDetail In .Select("PaymentMethodID=4")
                    If Not IsDBNull(drCardDetail.Item("IsCounterfoilExist")) AndAlso CType(drCardDetail.Item("IsCounterfoilExist"), Boolean) Then
                        IsExist = True
                    Else
                        IsExist = False
                    End If
                    If IIf(IsDBNull(drCardDetail.Item("ShiftID")), 0, drCardDetail.Item("ShiftID")) = 0 Then
                        drCardDetail.Item("ShiftID") = ShiftID
                        drCardDetail.Item("CreatedEmployeeID") = EmployeeID
                    Else
                        drCardDetail.Item("UpdatedEmployeeID") = EmployeeID
                    End If

                    If IsExist Then
                        If IsDBNull(drCardDetail.Item("Amount")) Then
                            Amount = 0
                        Else
                            Amount = drCardDetail.Item("Amount")
                        End If
                        If Not IsDBNull(drCardDetail.Item("PaymentMethodID")) Then
                            PaymentMethodID = drCardDetail.Item("PaymentMethodID")
                            If PaymentMethodID = 4 Then ' Credit Card
                                CountedAmount = CountedAmount + Amount
                            End If
                        End If

                    End If

                Next
                drShiftDetailCard = ds.Tables("tblShiftDetail").Select("PaymentMethodID=4")(0)
                If IsDBNull(drShiftDetailCard.Item("ExpectedAmount")) Then
                    ExpectedAmount = 0
                Else
                    ExpectedAmount = drShiftDetailCard.Item("ExpectedAmount")
                End If
                If IIf(IsDBNull(drShiftDetailCard.Item("ShiftID")), 0, drShiftDetailCard.Item("ShiftID")) = 0 Then
                    drShiftDetailCard.Item("ShiftID") = ShiftID
                    drShiftDetailCard.Item("CreatedEmployeeID") = EmployeeID
                Else
                    drShiftDetailCard.Item("UpdatedEmployeeID") = EmployeeID
                End If

                drShiftDetailCard.Item("CountedAmount") = CountedAmount
                drShiftDetailCard.Item("DiscrepancyAmount") = ExpectedAmount - CountedAmount
                fCreditCardCountedAmount = CountedAmount
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Finally
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Builds the summary grid's table style: one text column for the method and three
    ''' right-aligned amount columns. The "#0.00" format shows 12.5 as 12.50.
    ''' </summary>
    Private Sub SetDataGridStyles()
        Dim ts As New DataGridTableStyle
        Try

            mCommon.GridStyling(dgDetail, "Summary", ts, "tblShiftDetail")


            With dgDetail
                ' Existing styles are cleared so that repeated calls do not stack duplicate table
                ' styles.
                .TableStyles.Clear()


                With ts

                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Payment Method ", "PaymentMethod", 105, _
                    HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Expected ", "ExpectedAmount", 110, _
                    HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Counted ", "CountedAmount", 110, _
                    HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Discrepancy ", "DiscrepancyAmount", 110, _
                    HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, False))

                End With
                .TableStyles.Add(ts)
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Runs on load. It totals the petty cash issued for this shift from the web service and moves
    ''' the difference from the stored petty cash into the cash row, then recalculates every method
    ''' and saves.
    ''' </summary>
    Private Sub LoadPettyCashDetails()
        Dim drPettyCash, drShift, drShiftCashDetail As DataRow
        Dim PettyCashIssued As Decimal = 0
        Dim OldPettyCash As Decimal = 0
        mdsPettyCash = oWS.ShiftPettyCashList(ShiftID, cSession.DealerCode)

        If Not mdsPettyCash Is Nothing Then
            For Each drPettyCash In mdsPettyCash.Tables("tblShiftPettyCash").Rows
                ' Deleted rows are skipped and null amounts are ignored. If the service returns
                ' Nothing, the issued total stays 0.
                If drPettyCash.RowState <> DataRowState.Deleted Then
                    If Not IsDBNull(drPettyCash.Item("Amount")) Then
                        PettyCashIssued = PettyCashIssued + CDec(drPettyCash.Item("Amount"))
                    End If
                End If
            Next
        End If

        drShift = dsMain.Tables("tblShift").Rows(0)
        drShiftCashDetail = dsMain.Tables("tblShiftDetail").Select("PaymentMethodID=1")(0)

        If Not IsDBNull(drShift.Item("PettyCash")) Then
            OldPettyCash = drShift.Item("PettyCash")
        Else
            OldPettyCash = 0
        End If

        ' Example: stored petty cash 50 and issued 80 shift both expected and discrepancy by -30.
        ' PettyCash then becomes 80, so a second run with the same list adds 0.
        drShiftCashDetail.Item("ExpectedAmount") += (OldPettyCash - PettyCashIssued)
        drShiftCashDetail.Item("DiscrepancyAmount") += (OldPettyCash - PettyCashIssued)

        drShift.Item("PettyCash") = PettyCashIssued
        ' The debit card call fills the gap left by AssignCalculatedTotals. Save with None then
        ' recalculates nothing further before sending.
        AssignCalculatedTotals(dsMain)
        AssignDebitCardTotals(dsMain)
        If Save(dsMain, TPaymentMethod.None) Then
            Me.Mode = TMode.View
        End If
    End Sub
    ''' <summary>
    ''' Prints only when the checkbox is ticked. It first checks the printer setting that applies:
    ''' the receipt printer for non-direct printing, or the COM port for direct printing. The user
    ''' may open system settings. The box is unticked if the setting is still empty or the user
    ''' declines.
    ''' </summary>
    Private Sub PrintShiftEnd(ByVal dsShiftEnd As DataSet)
        If chkCashDrawerShiftEndPrint.Checked Then
            If Not cSession.bIsDirectPrinting Then
                If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim() = "" Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        Dim frmSettings As New frmSystem
                        frmSettings.CalritroOwner = Me
                        frmSettings.StartPosition = FormStartPosition.CenterParent
                        frmSettings.ShowDialog()
                        frmSettings.Dispose()
                        If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim() = "" Then
                            chkCashDrawerShiftEndPrint.Checked = False
                        End If
                    Else
                        chkCashDrawerShiftEndPrint.Checked = False
                    End If
                End If
            Else
                If cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim() = "" Then
                    If mCommon.MsgBox(mCommon.GetResourceString("frmSale_Printers_Not_Setup"), MsgBoxStyle.YesNo Or MsgBoxStyle.Question, "calritro connect") = DialogResult.Yes Then
                        Dim frmSettings As New frmSystem
                        frmSettings.CalritroOwner = Me
                        frmSettings.ShowDialog()
                        frmSettings.Dispose()
                        ' The settings dialog may have switched the printing mode, so the check is
                        ' repeated against whichever mode is now active.
                        If Not cSession.bIsDirectPrinting Then
                            If cSession.ReceiptPrinter Is Nothing OrElse cSession.ReceiptPrinter.Trim() = "" Then chkCashDrawerShiftEndPrint.Checked = False
                        ElseIf cSession.ComPort Is Nothing OrElse cSession.ComPort.Trim() = "" Then
                            chkCashDrawerShiftEndPrint.Checked = False
                        End If
                    Else
                        chkCashDrawerShiftEndPrint.Checked = False
                    End If
                End If
            End If
            If Not dsShiftEnd Is Nothing Then
                ' Printing also needs at least one row in the dataset's first table and the box
                ' still being ticked after the checks above.
                If dsShiftEnd.Tables(0).Rows.Count > 0 And chkCashDrawerShiftEndPrint.Checked Then
                    mInvoicePrinting.PrintCashDrawerShiftEnd(True, -1, dsShiftEnd, Nothing, False)
                End If
            End If
        End If
    End Sub
    Private Sub frmShiftEnd_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' While Cancel is disabled, the user cannot close the form until btnClose_Click has set
        ' bCloseForm.
        If btnCancel.Enabled = False AndAlso bCloseForm = False Then
            e.Cancel = True
        End If
    End Sub


    ''' <summary>
    ''' Order on load: in single-shift mode, record the site shift and leave at once if it is
    ''' already closed; then style the grid, lock put-away if it is not used, and run the petty cash
    ''' reconciliation, which saves.
    ''' </summary>
    Private Sub frmShiftEnd_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Text = "calritro connect - " & Calritro.View.Common.mCommon.TranslateText(Me.Text, "")
        Try
            ofrmOwner = CType(Me.CalritroOwner, frmMain)
            If cSession.bSingleShiftForSite Then
                ' A result of 0 means no open shift for the site, so the form is dismissed before
                ' any data is saved.
                fSiteShiftID = cSession.ShiftID(True)
                If _SiteShiftID = 0 Then
                    mCommon.MsgBox("The shift is already closed for the site at one of the other workstations", MsgBoxStyle.Information, "calritro connect")
                    ofrmOwner.EnableShiftMenuItems()
                    If Me.Modal Then
                        Me.DialogResult = DialogResult.OK
                    Else
                        Me.Close()
                    End If
                    Exit Sub
                End If
            Else
                fSiteShiftID = 0
            End If
            SetDataGridStyles()
            txtCashPutAway.Enabled = Not cSession.bDoNotUsePutAway
            LoadPettyCashDetails()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Opens the petty cash dialog and then treats decPettyCash as the new petty cash figure. The
    ''' cash row is adjusted by old minus new, the shift row and text box are updated, and the form
    ''' saves.
    ''' </summary>
    Private Sub btnPettyCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPettyCash.Click
        Dim drShift, drShiftCashDetail As DataRow
        Dim decPettyCash As Decimal = 0

        ' decPettyCash is always 0 at this point, so only the row count decides.
        If dsMain.Tables("tblShift").Rows.Count > 0 And decPettyCash >= 0 Then
            frmPettyCash.ShowPettyCash(IIf(ShiftID > 0, ShiftID, -1), decPettyCash, 0, 0, True)
            drShift = dsMain.Tables("tblShift").Rows(0)
            drShiftCashDetail = dsMain.Tables("tblShiftDetail").Select("PaymentMethodID=1")(0)
            Dim decOldPettyCash As Decimal
            If Not IsDBNull(drShift.Item("PettyCash")) Then
                decOldPettyCash = drShift.Item("PettyCash")
            Else
                decOldPettyCash = 0
            End If
            drShiftCashDetail.Item("ExpectedAmount") += (decOldPettyCash - decPettyCash)
            drShiftCashDetail.Item("DiscrepancyAmount") += (decOldPettyCash - decPettyCash)
            drShift.Item("PettyCash") = decPettyCash
            PettyCashAmount = decPettyCash
            If Save(dsMain, TPaymentMethod.None) Then
                Me.Mode = TMode.View
            End If
        End If
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        If Save(dsMain, False) Then
            Me.Mode = TMode.View
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Checks each summary row for payment methods 1 to 7: the stored discrepancy must equal
    ''' expected minus counted, with nulls read as 0. Failing methods are listed, for example
    ''' "Please reconcile Cash, Cheque before closing shift".
    ''' </summary>
    Private Function AllMethodsReconciled(ByVal ds As DataSet) As Boolean
        Dim ExpectedAmount, CountedAmount, DiscrepancyAmount As Decimal
        Dim ErrorMsg As String = "Please reconcile "
        For Each drShiftDetailCash As DataRow In ds.Tables("tblShiftDetail").Select("(PaymentMethodID>=1)AND(PaymentMethodID<=7)")
            If IsDBNull(drShiftDetailCash.Item("ExpectedAmount")) Then
                ExpectedAmount = 0
            Else
                ExpectedAmount = drShiftDetailCash.Item("ExpectedAmount")
            End If
            If IsDBNull(drShiftDetailCash.Item("CountedAmount")) Then
                CountedAmount = 0
            Else
                CountedAmount = drShiftDetailCash.Item("CountedAmount")
            End If
            If IsDBNull(drShiftDetailCash.Item("DiscrepancyAmount")) Then
                DiscrepancyAmount = 0
            Else
                DiscrepancyAmount = drShiftDetailCash.Item("DiscrepancyAmount")
            End If

            If DiscrepancyAmount <> (ExpectedAmount - CountedAmount) Then
                ErrorMsg += drShiftDetailCash.Item("PaymentMethod") & ", "
            End If
        Next

        ' A trailing ", " appears only if at least one method failed. It is trimmed before the
        ' suffix is added.
        If ErrorMsg.EndsWith(", ") Then
            ErrorMsg = ErrorMsg.Remove(ErrorMsg.Length - 2) + " before closing shift"
            ShowInfo(ErrorMsg)
            Return False
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Closes the shift. In single-shift mode it first rereads the site shift. If the shift changed
    ''' at another workstation, it shows why and closes the form without saving. Otherwise it must
    ''' pass reconciliation and the closing save, or the form stays open.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Dim _ShiftID As Integer = 0
        Try


            If cSession.bSingleShiftForSite Then
                _ShiftID = cSession.ShiftID(True)
            End If
            ' Outside single-shift mode both values are 0, so this check is passed. A fresh ID
            ' that differs but is neither 0 nor greater closes the form without a message.
            If _ShiftID <> _SiteShiftID Then
                If _ShiftID = 0 Then
                    mCommon.MsgBox("The shift is already closed for the site at one of the other workstations", MsgBoxStyle.Information, "calritro connect")
                ElseIf _ShiftID > _SiteShiftID Then
                    mCommon.MsgBox("A new shift is already opened for the site at one of the other workstations", MsgBoxStyle.Information, "calritro connect")
                    ofrmOwner.EnableShiftMenuItems()
                End If
            ElseIf AllMethodsReconciled(dsMain) AndAlso Save(dsMain, True) Then
                ' Printing happens after the save succeeds, so a failed print does not undo the
                ' close.
                PrintShiftEnd(dsMain)
                Me.Mode = TMode.View
                ofrmOwner.ShiftEnable(False)
                cSession.ShiftID = 0
            Else
                Exit Sub
            End If
            ' Set before closing, so FormClosing does not cancel the close.
            bCloseForm = True
            If Me.Modal Then
                Me.DialogResult = DialogResult.OK
            Else
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The previous cash total is kept so Cancel can restore it. The denomination edits are undone
    ''' with RejectChanges.
    ''' </summary>
    Private Sub btnCountCash_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCountCash.Click
        Dim frmShiftCash As frmShiftCash
        Try
            frmShiftCash = New frmShiftCash
            frmShiftCash.CalritroOwner = Me
            CashPrevCountedAmount = CashCountedAmount
            Select Case frmShiftCash.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    If Save(dsMain, TPaymentMethod.Cash) Then
                        Me.Mode = TMode.View
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    CashCountedAmount = CashPrevCountedAmount
                    ' Returns the denomination rows to their last accepted state, which is the
                    ' state after the last successful save or load.
                    dsMain.Tables("tblShiftCashDetail").RejectChanges()

            End Select
            frmShiftCash.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' On OK, only the cheque totals are recalculated and saved. On Cancel, unsaved cheque row
    ''' edits are rejected.
    ''' </summary>
    Private Sub btnCheques_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCheques.Click
        Dim frmShiftCheque As frmShiftCheque
        Try
            frmShiftCheque = New frmShiftCheque
            frmShiftCheque.CalritroOwner = Me
            Select Case frmShiftCheque.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    If Save(dsMain, TPaymentMethod.Cheque) Then
                        Me.Mode = TMode.View
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    dsMain.Tables("tblShiftChequeDetail").RejectChanges()
            End Select
            frmShiftCheque.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCards.Click
        Dim frmShiftCard As frmShiftCard
        Try
            frmShiftCard = New frmShiftCard
            frmShiftCard.CalritroOwner = Me
            Select Case frmShiftCard.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    ' Saving as DebitCard recalculates both debit and credit rows. Cancel rejects
                    ' all card detail edits.
                    If Save(dsMain, TPaymentMethod.DebitCard) Then
                        Me.Mode = TMode.View
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    dsMain.Tables("tblShiftCardDetail").RejectChanges()
            End Select
            frmShiftCard.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Recomputes the closing balance after the user edits put-away, for example counted 500 minus
    ''' put-away 150 gives 350.
    ''' </summary>
    Private Sub txtCashPutAway_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCashPutAway.Validated
        txtClosingBalance.Amount = CashCountedAmount - PutAwayCashAmount
    End Sub


    ''' <summary>
    ''' Same OK/Cancel pattern as the other count buttons, using the voucher detail table and
    ''' PaymentMethodID 7.
    ''' </summary>
    Private Sub btnGiftVouchers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGiftVouchers.Click
        Dim frmVoucher As frmShiftVoucher
        Try
            frmVoucher = New frmShiftVoucher
            frmVoucher.CalritroOwner = Me

            Select Case frmVoucher.ShowDialog
                Case Windows.Forms.DialogResult.OK
                    If Save(dsMain, TPaymentMethod.GiftVoucher) Then
                        Me.Mode = TMode.View
                    End If
                Case Windows.Forms.DialogResult.Cancel
                    dsMain.Tables("tblShitPaymentVoucherDetail").RejectChanges()
            End Select
            frmVoucher.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Every voucher row is stamped, but only rows flagged IsExist are summed into the counted
    ''' amount. The result feeds GiftVoucherPutAway.
    ''' </summary>
    Private Sub AssignGiftVoucherTotals(ByRef ds As DataSet)
        Dim drPaymentVoucherDetail, drDetailVoucher As DataRow
        Dim IsExist As Boolean
        Dim Amount, Expectedamount, CountedAmount As Decimal

        With ds.Tables("tblShitPaymentVoucherDetail")
            CountedAmount = 0
            Try
                For Each drPaymentVoucherDetail In .Rows
                    If Not IsDBNull(drPaymentVoucherDetail.Item("IsExist")) AndAlso CType(drPaymentVoucherDetail.Item("IsExist"), Boolean) Then
                        IsExist = True
                    Else
                        IsExist = False
                    End If
                    If IIf(IsDBNull(drPaymentVoucherDetail.Item("ShiftID")), 0, drPaymentVoucherDetail.Item("ShiftID")) = 0 Then
                        drPaymentVoucherDetail.Item("ShiftID") = ShiftID
                        drPaymentVoucherDetail.Item("CreatedEmployeeID") = EmployeeID
                    Else
                        drPaymentVoucherDetail.Item("UpdatedEmployeeID") = EmployeeID
                    End If
                    If IsExist Then
                        If IsDBNull(drPaymentVoucherDetail.Item("Amount")) Then
                            Amount = 0
                        Else
                            Amount = drPaymentVoucherDetail.Item("Amount")
                        End If
                        CountedAmount = CountedAmount + Amount
                    End If
                Next
                ' Requires a summary row for PaymentMethodID 7. If it is missing, the index throws
                ' and the error is shown.
                drDetailVoucher = ds.Tables("tblShiftDetail").Select("PaymentMethodID=7")(0)
                If IsDBNull(drDetailVoucher.Item("ExpectedAmount")) Then
                    Expectedamount = 0
                Else
                    Expectedamount = drDetailVoucher.Item("ExpectedAmount")
                End If
                If IIf(IsDBNull(drDetailVoucher.Item("ShiftID")), 0, drDetailVoucher.Item("ShiftID")) = 0 Then
                    drDetailVoucher.Item("ShiftID") = ShiftID
                    drDetailVoucher.Item("CreatedEmployeeID") = EmployeeID
                Else
                    drDetailVoucher.Item("UpdatedEmployeeID") = EmployeeID
                End If
                drDetailVoucher.Item("CountedAmount") = CountedAmount
                drDetailVoucher.Item("DiscrepancyAmount") = Expectedamount - CountedAmount
                fGiftVoucherCountedCountedAmount = CountedAmount
            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Finally
            End Try
        End With
    End Sub

End Class
