' Lists a shift's card payments in a grid, lets the user add debit or card items through a child
' dialog, and on OK asks for a reason when uncountered card amounts remain. It keeps no data of
' its own: the data set, shift, site and employee all come from the owning shift-end form, which
' Load takes from SalestarOwner. Load styles the grid and then binds it to the default view of
' tblShiftCardDetail. Each add handler writes one masked row into that view. OK checks method 3
' first and then method 4.
Option Compare Text
Option Explicit On

Imports System.Data.SqlClient

Public Class frmShiftCard
    Inherits frmBase

    ''' <summary>
    ''' Set only in Load, so the delegating properties below fail on a Nothing owner if they are
    ''' read before the form loads.
    ''' </summary>
    Public ofrmOwner As frmShiftEnd

    ''' <summary>
    ''' Reads and writes go straight to the owner's data set, so rows added here are visible to the
    ''' owner and saved by it.
    ''' </summary>
    Public Property dsMain() As DataSet
        Get
            Return ofrmOwner.dsMain
        End Get
        Set(ByVal value As DataSet)
            ofrmOwner.dsMain = value
        End Set
    End Property

    Public Const SHOW_ERROR As Boolean = True
    Private sTruncatedCardnumber As String
    ''' <summary>
    ''' This is the table's DefaultView and is shared by the bind and add handlers; rebinding hands
    ''' back the same view object.
    ''' </summary>
    Private DVcard As DataView

    Public Property ShiftID() As Integer
        Get
            Return ofrmOwner.ShiftID
        End Get
        Set(ByVal Value As Integer)
            ofrmOwner.ShiftID = Value
        End Set
    End Property

    Public ReadOnly Property SiteID() As Integer
        Get
            Return ofrmOwner.SiteID
        End Get
    End Property

    Public ReadOnly Property EmployeeID() As Integer
        Get
            Return ofrmOwner.EmployeeID
        End Get

    End Property

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Shows at most two reason dialogs, one per payment method with a nonzero uncountered total,
    ''' and returns True only if every dialog shown closes with OK. A zero total for a method skips
    ''' its dialog and counts as handled.
    ''' </summary>
    Private Function DiscrepancyReasonHandled() As Boolean
        With Me

            ' Both totals are computed up front, before any dialog is shown, so a reason dialog
            ' sees totals from the same moment.
            Dim decDigital As Decimal = .CalculateDiscrepancyTotal(dsMain, 3)
            'Credit
            Dim decCredit As Decimal = .CalculateDiscrepancyTotal(dsMain, 4)

            If decDigital <> 0 Then
                Try
                    Dim ofrmShiftDiscrepancyReason As New frmShiftDiscrepancyReason(3, decDigital)
                    ofrmShiftDiscrepancyReason.SalestarOwner = ofrmOwner
                    DiscrepancyReasonHandled = ofrmShiftDiscrepancyReason.ShowDialog() = Windows.Forms.DialogResult.OK
                    ofrmShiftDiscrepancyReason.Dispose()
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                DiscrepancyReasonHandled = True
            End If

            ' Stops before the method 4 check, so cancelling the first dialog leaves the return
            ' value False and the second dialog never opens.
            If Not DiscrepancyReasonHandled Then Exit Function

            If decCredit <> 0 Then
                Try
                    Dim ofrmShiftDiscrepancyReason As New frmShiftDiscrepancyReason(4, decCredit)
                    ofrmShiftDiscrepancyReason.SalestarOwner = ofrmOwner
                    DiscrepancyReasonHandled = ofrmShiftDiscrepancyReason.ShowDialog() = Windows.Forms.DialogResult.OK
                    ofrmShiftDiscrepancyReason.Dispose()
                Catch ex As Exception
                    Throw ex
                End Try
            Else
                DiscrepancyReasonHandled = True
            End If

        End With
    End Function

    ''' <summary>
    ''' Sums Amount over rows whose IsCounterfoilExist is False or null and whose PaymentMethodID
    ''' equals the argument. The result builds up in the function's own return variable, which
    ''' starts at 0, so an empty table returns 0. For example, rows (False, 3, 10.00), (null, 3,
    ''' 5.50) and (True, 3, 99.00) give 15.50 for method 3.
    ''' </summary>
    Private Function CalculateDiscrepancyTotal(ByRef ds As DataSet, ByVal PaymentMethodID As Integer) As Decimal
        Dim blnExists As Boolean
        Dim dec As Decimal
        Dim tbl As DataTable = ds.Tables("tblShiftCardDetail")
        Dim row As DataRow

        Try
            For Each row In tbl.Rows
                ' A null flag counts as "no counterfoil", so that row is included in the
                ' discrepancy.
                blnExists = If(IsDBNull(row("IsCounterfoilExist")), False, CBool(row("IsCounterfoilExist")))
                ' AndAlso short-circuits, so CInt is never called on a null PaymentMethodID; such
                ' rows are skipped.
                If (Not blnExists) AndAlso _
                    (Not IsDBNull(row("PaymentMethodID"))) AndAlso _
                    CInt(row("PaymentMethodID")) = PaymentMethodID Then
                    ' A null Amount adds 0 rather than failing on CDec.
                    dec = If(IsDBNull(row("Amount")), 0D, CDec(row("Amount")))
                    CalculateDiscrepancyTotal = CalculateDiscrepancyTotal + dec
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds one table style mapped to tblShiftCardDetail and replaces any styles already on the
    ''' grid.
    ''' </summary>
    Private Sub SetDataGridStyles()
        ' Configures the DataGrid's TableStyle
        Dim TS1 As New DataGridTableStyle
        Try
            mCommon.GridStyling(dgCard, "Card details", TS1, "tblShiftCardDetail")
            With dgCard
                ' Clearing first keeps repeated calls from adding a second style with the same
                ' mapping name.
                .TableStyles.Clear()
                With TS1
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("  ", "IsCounterfoilExist", 20, Windows.Forms.HorizontalAlignment.Left, False, mCommon.GridColumnType.BoolColumn, "#0", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Payment Method", "PaymentMethod", 100, Windows.Forms.HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Card No.", "CardNumber", 100, Windows.Forms.HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Amount", "Amount", 100, Windows.Forms.HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Sale Reference", "SaleOrderRef", 150, Windows.Forms.HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Customer Reference", "Customer", 150, Windows.Forms.HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Comments", "Comments", 300, Windows.Forms.HorizontalAlignment.Left, False, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, False))
                End With
                .TableStyles.Add(TS1)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' The view forbids adding and deleting from the grid, so rows can only be added through the
    ''' add buttons below.
    ''' </summary>
    Private Sub BindDetailData(ByVal ds As DataSet)
        Try
            DVcard = ds.Tables("tblShiftCardDetail").DefaultView
            DVcard.AllowNew = False
            DVcard.AllowDelete = False
            dgCard.DataSource = DVcard

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmShiftCard_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' This must run before the other calls, because dsMain and the IDs all read through
        ' ofrmOwner.
        ofrmOwner = Me.SalestarOwner
        Call SetDataGridStyles()
        Call BindDetailData(dsMain)
    End Sub


    ''' <summary>
    ''' Saves through the owner with a False flag and then rebinds the grid to the owner's data set.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call ofrmOwner.Save(dsMain, False)
        Call BindDetailData(dsMain)
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        ' The form closes with OK only when every needed reason dialog was accepted; otherwise it
        ' stays open.
        If (DiscrepancyReasonHandled()) Then Me.DialogResult = Windows.Forms.DialogResult.OK
    End Sub


    ''' <summary>
    ''' Adds a method 3 row labelled "Debit Card" after the add dialog returns OK. Any exception is
    ''' shown to the user rather than passed on, and the dialog is disposed in every case.
    ''' </summary>
    Private Sub btnAddDebit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddDebit.Click

        Dim ofrmShiftAddPaymentItem As New frmShiftAddPaymentItem(3)

        Try
            With ofrmShiftAddPaymentItem
                .SalestarOwner = ofrmOwner
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim dvShiftItemRow As DataRowView
                    ' AllowNew is opened only around AddNew and closed again afterwards, so the
                    ' grid itself never offers a new row.
                    DVcard.AllowNew = True
                    dvShiftItemRow = DVcard.AddNew()
                    With dvShiftItemRow
                        .BeginEdit()
                        ' The flag is set to True, so rows added here are left out of the
                        ' discrepancy totals.
                        .Item("IsCounterfoilExist") = True
                        .Item("ShiftID") = ofrmShiftAddPaymentItem.ShiftID
                        .Item("PaymentMethodID") = 3
                        .Item("PaymentMethod") = "Debit Card"
                        .Item("CreatedEmployeeID") = ofrmShiftAddPaymentItem.EmployeeID
                        With ofrmShiftAddPaymentItem.ItemNo
                            Dim i As Integer

                            ' Masks all but the last five characters. For example, "1234567890"
                            ' (length 10) keeps "67890" and gets five asterisks, giving
                            ' "*****67890". Numbers of five characters or fewer are stored
                            ' unmasked.
                            If .Length > 5 Then
                                sTruncatedCardnumber = .Remove(0, .Length - 5)
                                Dim m As String = ""
                                For i = 1 To .Length - 5
                                    m += "*"
                                Next
                                sTruncatedCardnumber = m + sTruncatedCardnumber
                            Else
                                sTruncatedCardnumber = .ToString()
                            End If


                        End With

                        .Item("CardNumber") = sTruncatedCardnumber
                        .Item("Amount") = ofrmShiftAddPaymentItem.Amount
                        .Item("Comments") = ofrmShiftAddPaymentItem.Comment
                        ' EndEdit commits the new row into tblShiftCardDetail through the view.
                        .EndEdit()
                    End With
                    DVcard.AllowNew = False
                Else
                End If
            End With
        Catch ex As Exception
            ' Errors from the dialog or the row edit are reported here, so the caller never sees
            ' an exception.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            ofrmShiftAddPaymentItem.Dispose()
        End Try
    End Sub



    ''' <summary>
    ''' Mirrors the debit handler but uses method 4 and the label "Card". The masking and the
    ''' AllowNew toggling follow the same rules.
    ''' </summary>
    Private Sub btnAddCredit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCredit.Click
        Dim ofrmShiftAddPaymentItem As New frmShiftAddPaymentItem(4)
        Try
            With ofrmShiftAddPaymentItem
                .SalestarOwner = ofrmOwner
                If .ShowDialog() = Windows.Forms.DialogResult.OK Then
                    Dim dvShiftItemRow As DataRowView
                    DVcard.AllowNew = True
                    dvShiftItemRow = DVcard.AddNew()
                    With dvShiftItemRow
                        .BeginEdit()
                        .Item("IsCounterfoilExist") = True
                        .Item("ShiftID") = ofrmShiftAddPaymentItem.ShiftID
                        .Item("PaymentMethodID") = 4
                        .Item("PaymentMethod") = "Card"
                        .Item("CreatedEmployeeID") = ofrmShiftAddPaymentItem.EmployeeID

                        With ofrmShiftAddPaymentItem.ItemNo
                            Dim i As Integer

                            ' The same five-character rule applies here, so "9876543" becomes
                            ' "**76543".
                            If .Length > 5 Then
                                sTruncatedCardnumber = .Remove(0, .Length - 5)
                                Dim m As String = ""
                                For i = 1 To .Length - 5
                                    m += "*"
                                Next
                                sTruncatedCardnumber = m + sTruncatedCardnumber
                            Else
                                sTruncatedCardnumber = .ToString()
                            End If


                        End With

                        .Item("CardNumber") = sTruncatedCardnumber
                        .Item("Amount") = ofrmShiftAddPaymentItem.Amount
                        .Item("Comments") = ofrmShiftAddPaymentItem.Comment
                        .EndEdit()
                    End With
                    ' The view is closed to new rows again, matching the binding set in
                    ' BindDetailData.
                    DVcard.AllowNew = False
                Else
                End If
            End With
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "salestar connect")
        Finally
            ofrmShiftAddPaymentItem.Dispose()
        End Try
    End Sub

End Class
