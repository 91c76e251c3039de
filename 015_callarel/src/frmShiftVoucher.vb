' Shows a shift's gift voucher detail rows in an editable grid and asks for a discrepancy reason
' before closing. It runs in one of two modes chosen by ForBanking. In shift-end mode it works on
' the shift-end owner's dataset and can save it. In banking mode it edits the banking owner's
' cheque dataset, hides Save, and keeps a copy so Cancel can restore it. Every read and write of
' data goes through dsMain, so the grid always edits the owner's own tables.
Option Compare Text
Option Explicit On

Public Class frmShiftVoucher : Inherits frmBase

    ''' <summary>
    ''' Set in Load only when ForBanking is False, and then it supplies dsMain, Save and the shift,
    ''' site and employee values.
    ''' </summary>
    Public ofrmOwner As frmShiftEnd

    Public Const SHOW_ERROR As Boolean = True

    ''' <summary>
    ''' The table's default view, bound to dgCheque, so grid edits go straight into the owner's
    ''' DataTable.
    ''' </summary>
    Private DVcheque As DataView

    Public ofrmOwnerBank As frmBanking
    Private bForBanking As Boolean = False
    ''' <summary>
    ''' A copy of the banking dataset taken at load, used only by Cancel in banking mode.
    ''' </summary>
    Private mdsTempCheque As DataSet

    Public Property ForBanking() As Boolean
        Get
            Return bForBanking
        End Get
        Set(ByVal Value As Boolean)
            bForBanking = Value
        End Set
    End Property

    ''' <summary>
    ''' Has no storage of its own: reads and writes go to whichever owner ForBanking selects, so
    ''' that owner must already be set.
    ''' </summary>
    Public Property dsMain() As DataSet
        Get
            If bForBanking = True Then
                Return ofrmOwnerBank.gdsShiftCheque
            Else
                Return ofrmOwner.dsMain
            End If
        End Get
        Set(ByVal Value As DataSet)
            If bForBanking = True Then
                ofrmOwnerBank.gdsShiftCheque = Value
            Else
                ofrmOwner.dsMain = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' These three always read the shift-end owner, whatever the ForBanking mode.
    ''' </summary>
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

    ''' <summary>
    ''' Returns True at once when nothing is missing. Otherwise it returns True only if the reason
    ''' dialog ends with OK.
    ''' </summary>
    Private Function DiscrepancyReasonHandled() As Boolean
        Dim decTotalDiscrepancy As Decimal = CalculateDiscrepancyTotal(dsMain)

        If decTotalDiscrepancy <> 0 Then
            Try
                Dim dr As DialogResult
                Dim ofrmDiscrepancyReason As New frmShiftDiscrepancyReason(mCommon.LanguageID.VoucherDiscrepancy, decTotalDiscrepancy)
                ' The reason dialog gets the shift-end owner as its CalritroOwner.
                ofrmDiscrepancyReason.CalritroOwner = ofrmOwner
                dr = ofrmDiscrepancyReason.ShowDialog()
                If dr = Windows.Forms.DialogResult.OK Then
                    DiscrepancyReasonHandled = True
                Else
                    DiscrepancyReasonHandled = False
                End If
                ' Runs only after the result has been read, so the dialog is disposed whichever
                ' button closed it.
                ofrmDiscrepancyReason.Dispose()
            Catch ex As Exception
                Throw ex
            End Try
        Else
            Return True
        End If
    End Function

    ''' <summary>
    ''' Adds up the Amount of every row not marked IsExist; a null Amount counts as 0. For example,
    ''' rows 50 (IsExist True), 20 (False) and null (IsExist null) give 20.
    ''' </summary>
    Private Function CalculateDiscrepancyTotal(ByRef ds As DataSet) As Decimal
        'get total discrepancy
        Dim drChequeCheck As DataRow
        Dim dtShitPaymentCheque As DataTable = ds.Tables("tblShitPaymentVoucherDetail")
        Dim lblnExists As Boolean
        Dim ldecAmount As Decimal
        Dim decTotalDiscrepancy As Decimal = 0

        Try
            For Each drChequeCheck In dtShitPaymentCheque.Rows
                ' A null IsExist counts the row as missing.
                If Not IsDBNull(drChequeCheck.Item("IsExist")) AndAlso CBool(drChequeCheck.Item("IsExist")) = True Then
                    lblnExists = True
                Else
                    lblnExists = False
                End If
                If lblnExists = False Then
                    If IsDBNull(drChequeCheck.Item("Amount")) Then
                        ldecAmount = 0
                    Else
                        ldecAmount = CDec(drChequeCheck("Amount"))
                    End If

                    decTotalDiscrepancy += ldecAmount
                End If
            Next
            Return decTotalDiscrepancy
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds a table style for the detail table, and each column style's second argument names the
    ''' column it shows.
    ''' </summary>
    Private Sub SetDataGridStyles()
        Dim style As New DataGridTableStyle()
        Try
            'define datagrid with paymentdetail
            mCommon.GridStyling(Me.dgCheque, "Gift Voucher details", style, "tblShitPaymentVoucherDetail")
            ' reinitialize table def
            With Me.dgCheque
                ' Clearing first leaves the grid with just this one table style, even if the
                ' method runs more than once.
                .TableStyles.Clear()
                With style.GridColumnStyles
                    .Add(mCommon.AddGridColumnStyle("  ", "IsExist", 20, HorizontalAlignment.Left, False, mCommon.GridColumnType.BoolColumn, "#0", Nothing, False))
                    .Add(mCommon.AddGridColumnStyle("Serial No.", "TrackableName", 100, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(mCommon.AddGridColumnStyle("Amount", "Amount", 100, HorizontalAlignment.Right, True, mCommon.GridColumnType.TextColumn, "#0.00", Nothing, False))
                    .Add(mCommon.AddGridColumnStyle("Sale Reference", "SaleOrderRef", 150, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(mCommon.AddGridColumnStyle("Customer Reference", "Customer", 150, HorizontalAlignment.Center, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
                    .Add(mCommon.AddGridColumnStyle("Comments", "Comments", 300, HorizontalAlignment.Left, False, mCommon.GridColumnType.ColoredTextColumn, "", Nothing, False))
                End With
                .TableStyles.Add(style)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Called again after Save, so the grid follows whichever dataset dsMain returns at that point.
    ''' </summary>
    Private Sub BindDetailData(ByVal ds As DataSet)
        Try
            DVcheque = ds.Tables("tblShitPaymentVoucherDetail").DefaultView
            ' Users can edit existing voucher rows but cannot add or delete them.
            DVcheque.AllowNew = False
            DVcheque.AllowDelete = False
            Me.dgCheque.DataSource = DVcheque
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmShiftCheque_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' ForBanking must be set before the form loads. It decides which owner CalritroOwner is
        ' cast to, and that owner must be of the matching type or the cast fails.
        If bForBanking = True Then
            ofrmOwnerBank = CType(CalritroOwner, frmBanking)
            Me.btnSave.Visible = False
            ' DataSet.Copy copies both structure and data, so later grid edits do not reach this
            ' snapshot.
            mdsTempCheque = dsMain.Copy
        Else
            ofrmOwner = CType(CalritroOwner, frmShiftEnd)
        End If
        SetDataGridStyles()    ' set datagrid styles
        Me.BindDetailData(dsMain)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ' Save is reachable only in shift-end mode because the button is hidden for banking.
        ofrmOwner.Save(dsMain, False)
        Me.BindDetailData(dsMain)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes a form shown modally; if the reason dialog is cancelled,
        ' this form stays open.
        If DiscrepancyReasonHandled() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If bForBanking = True Then
            ' Puts the load-time copy back into the banking owner and throws away the grid edits.
            ' In shift-end mode no restore happens, and edits already in the owner's dataset stay
            ' there.
            dsMain = mdsTempCheque
        End If
        Me.Close()
    End Sub

End Class
