' A dialog for reviewing and changing a currency's exchange rate. The caller sets the write-only
' properties before showing it, and Load then formats the given rate into txtRate. On OK, an
' unchanged rate just closes the dialog. A changed rate is handed back to the owning form through
' its SetExchangeRate property, either as a one-off or, after a rights check, after first saving
' it as today's rate through Common.oWS. The History button opens frmCurrencyExchangeRateHistory
' for the same currency.
Imports Calritro.View.Common

Public Class frmSaleExchangeRate

    Private mdExchangeRate As Decimal
    Private mStrExchangeCurrencySymbol As String
    Private mbDisplayInFC As Boolean = False
    Private mCurrencyID As Integer
    Private mEffictiveDate As Date
    Private mEmployeeID As Integer

    Public WriteOnly Property EmployeeID() As Integer
        Set(ByVal value As Integer)
            mEmployeeID = value
        End Set
    End Property

    Public WriteOnly Property ExchangeRate() As Decimal
        Set(ByVal value As Decimal)
            mdExchangeRate = value
        End Set
    End Property

    Public WriteOnly Property ExchaneCurrecySymbol() As String
        Set(ByVal value As String)
            mStrExchangeCurrencySymbol = value
        End Set
    End Property
   
    Public WriteOnly Property CurrencyID() As Integer
        Set(ByVal value As Integer)
            mCurrencyID = value
        End Set
    End Property

    Public WriteOnly Property EffictiveDate() As Date
        Set(ByVal value As Date)
            mEffictiveDate = value
        End Set
    End Property

    ''' <summary>
    ''' Fills txtRate from mdExchangeRate, so ExchangeRate must be set before the form loads or the
    ''' box shows zero.
    ''' </summary>
    Private Sub display()
        Try
            Me.txtRate.Symbol = " "
            Me.txtRate.RoundingValue = 4
            ' Rounds to four places and always prints four decimals with at least one integer
            ' digit, so 1.23456 shows as "1.2346" and 0.5 as "0.5000".
            Me.txtRate.Text = Format(Math.Round(mdExchangeRate, 4), "#0.0000")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

   
    ''' <summary>
    ''' Outcomes: a zero rate is refused and the dialog stays open; an unchanged rate closes it; a
    ''' changed rate is passed to the owner and may also be saved. Any failure, including
    ''' non-numeric text or an unexpected owner type, lands in the Catch and leaves the dialog open.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' The text is converted implicitly for the comparison, so "0.0000" counts as zero,
            ' while text that is not a number throws and is reported by the Catch.
            If Me.txtRate.Text = 0 Then
                mCommon.MsgBox("Exchange rate unable to set as zero.", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            ' Compares against the same four-place rounding used in display. If the caller passed
            ' 1.23456 and the user leaves "1.2346", the values match and the dialog closes without
            ' calling the owner's SetExchangeRate.
            If Convert.ToDouble(Math.Round(Me.mdExchangeRate, 4)) <> Me.txtRate.Text Then
                Dim iChoice As Integer
                ' The returned DialogResult is kept as an Integer and compared with
                ' DialogResult.Yes. Yes means the new rate should also be stored as today's rate.
                iChoice = MessageBox.Show("Do you want to update exchange rate effected from " & Format(Date.Now, "dd/MMM/yyyy") & " Permanently ?", "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information)
                If iChoice = DialogResult.Yes Then

                    ' The rate is only saved when this rights check passes. Otherwise the user is
                    ' told and the dialog stays open with the edited value.
                    If frmUserRightsValidate.VerifyUserRight(1081, 2, mEmployeeID, True) = True Then
                        Dim dExchangeRateDTS As DataSet
                        ' Loads the stored rates for this currency as of today for the session's
                        ' dealer. Only the first returned row is examined below.
                        dExchangeRateDTS = Common.oWS.CurrencyRatelist(mCurrencyID, Date.Today(), cSession.DealerCode)
                        Dim dExchangeRateDOW As DataRow
                        If Not dExchangeRateDTS Is Nothing AndAlso dExchangeRateDTS.Tables.Count > 0 AndAlso dExchangeRateDTS.Tables("tblCurrencyExchangeRates").Rows.Count > 0 Then
                            ' Equals on the boxed Date matches only when the stored EffectiveDate
                            ' is exactly today's date at midnight. In that case the existing row's
                            ' Rate is overwritten; any other date leads to a new row.
                            If dExchangeRateDTS.Tables("tblCurrencyExchangeRates").Rows(0)("EffectiveDate").Equals(Date.Today) Then
                                dExchangeRateDOW = dExchangeRateDTS.Tables("tblCurrencyExchangeRates").Rows(0)
                                dExchangeRateDOW("Rate") = Me.txtRate.Text
                            Else
                                'add new for effective date
                                dExchangeRateDOW = dExchangeRateDTS.Tables("tblCurrencyExchangeRates").NewRow
                                ' The row is added before its fields are filled, so it is in the
                                ' Added state. GetChanges below then picks it up.
                                dExchangeRateDTS.Tables("tblCurrencyExchangeRates").Rows.Add(dExchangeRateDOW)
                                dExchangeRateDOW("CurrencyID") = mCurrencyID
                                dExchangeRateDOW("EffectiveDate") = Date.Today
                                dExchangeRateDOW("Rate") = Me.txtRate.Text
                                dExchangeRateDOW("CreatedEmployeeID") = mEmployeeID
                                dExchangeRateDOW("CreatedDate") = Date.Now
                            End If
                        Else
                            'add new for effective date
                            dExchangeRateDOW = dExchangeRateDTS.Tables("tblCurrencyExchangeRates").NewRow
                            dExchangeRateDTS.Tables("tblCurrencyExchangeRates").Rows.Add(dExchangeRateDOW)
                            dExchangeRateDOW("CurrencyID") = mCurrencyID
                            dExchangeRateDOW("EffectiveDate") = Date.Today
                            dExchangeRateDOW("Rate") = Me.txtRate.Text
                            dExchangeRateDOW("CreatedEmployeeID") = mEmployeeID
                            dExchangeRateDOW("CreatedDate") = Date.Now
                        End If

                        Dim dExchangeRateChanges As DataSet = New DataSet()
                        ' GetChanges returns only the added or modified row, so just that single
                        ' change is sent to ExchangeCurrencyRateSave rather than the whole rate
                        ' list.
                        dExchangeRateChanges.Merge(dExchangeRateDTS.Tables("tblCurrencyExchangeRates").GetChanges())
                        Common.oWS.ExchangeCurrencyRateSave(dExchangeRateChanges, cSession.DealerCode)
                        MessageBox.Show("Successfully saved.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)

                        ' SetExchangeRate is reached through a cast to each concrete owner type.
                        ' Any owner that is none of the listed forms is cast to frmSaleBase, and
                        ' if that cast fails the Catch reports it. Here today's date is passed as
                        ' the argument.
                        If TypeOf SalestarOwner Is frmInvoice Then
                            CType(SalestarOwner, frmInvoice).SetExchangeRate(Date.Today) = CDec(Me.txtRate.Text)
                            Me.Close()
                        ElseIf TypeOf SalestarOwner Is frmCustomerPayment Then
                            CType(SalestarOwner, frmCustomerPayment).SetExchangeRate(Date.Today) = CDec(Me.txtRate.Text)
                            Me.Close()
                        ElseIf TypeOf SalestarOwner Is frmAdjustment Then
                            CType(SalestarOwner, frmAdjustment).SetExchangeRate(Date.Today) = CDec(Me.txtRate.Text)
                            Me.Close()
                        ElseIf TypeOf SalestarOwner Is frmDealerReturnReceive Then
                            CType(SalestarOwner, frmDealerReturnReceive).SetExchangeRate(Date.Today) = CDec(Me.txtRate.Text)
                            Me.Close()
                        ElseIf TypeOf SalestarOwner Is frmSaleQtyAdjustment Then
                            CType(SalestarOwner, frmSaleQtyAdjustment).SetExchangeRate(Date.Today) = CDec(Me.txtRate.Text)
                            Me.Close()
                        Else
                            CType(SalestarOwner, frmSaleBase).SetExchangeRate(Date.Today) = CDec(Me.txtRate.Text)
                            Me.Close()
                        End If
                        Me.Close()
                    Else
                        mCommon.MsgBox("You don't have rights to change exchange rates permanently.", MsgBoxStyle.Information, "salestar connect")
                        Exit Sub
                    End If
                Else
                    ' The user declined the permanent update, so nothing is saved. The new rate
                    ' goes only to the owner, with a fixed 1 Jan 1800 date passed instead of
                    ' today.
                    If TypeOf SalestarOwner Is frmInvoice Then
                        CType(SalestarOwner, frmInvoice).SetExchangeRate(New Date(1800, 1, 1)) = CDec(Me.txtRate.Text)
                        Me.Close()
                    ElseIf TypeOf SalestarOwner Is frmCustomerPayment Then
                        CType(SalestarOwner, frmCustomerPayment).SetExchangeRate(New Date(1800, 1, 1)) = CDec(Me.txtRate.Text)
                        Me.Close()
                    ElseIf TypeOf SalestarOwner Is frmAdjustment Then
                        CType(SalestarOwner, frmAdjustment).SetExchangeRate(New Date(1800, 1, 1)) = CDec(Me.txtRate.Text)
                        Me.Close()
                    ElseIf TypeOf SalestarOwner Is frmDealerReturnReceive Then
                        CType(SalestarOwner, frmDealerReturnReceive).SetExchangeRate(New Date(1800, 1, 1)) = CDec(Me.txtRate.Text)
                        Me.Close()
                    ElseIf TypeOf SalestarOwner Is frmSaleQtyAdjustment Then
                        CType(SalestarOwner, frmSaleQtyAdjustment).SetExchangeRate(New Date(1800, 1, 1)) = CDec(Me.txtRate.Text)
                        Me.Close()
                    Else
                        CType(SalestarOwner, frmSaleBase).SetExchangeRate(New Date(1800, 1, 1)) = CDec(Me.txtRate.Text)
                        Me.Close()
                    End If
                End If
            Else
                ' The rate was not changed, so the owner is not notified.
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Wraps display so any formatting error is shown in a message box instead of stopping the form
    ''' from opening.
    ''' </summary>
    Private Sub frmSaleExchangeRate_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            display()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnHistory_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnHistory.Click
        Try
            ' Opens the history for the current currency, passing the same fixed 1800 date and
            ' this form as owner. ShowDialog blocks until the history form closes, and it is then
            ' disposed.
            Dim dEffictiveDate As New Date(1800, 1, 1)
            Dim frmEx As New frmCurrencyExchangeRateHistory(mCurrencyID, dEffictiveDate)
            frmEx.SalestarOwner = Me
            frmEx.ShowDialog()
            frmEx.Dispose()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
