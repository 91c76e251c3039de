''' <summary>
''' Shows the cheque detail rows of a shift in a grid, in either a shift-end mode or a banking mode
''' chosen by ForBanking. The dsMain property routes every read and write to the owning form's
''' dataset for the current mode, so the owner and the flag must be set before Load binds the grid.
''' In shift mode the user can add cheques and save through the owner, and closing first checks the
''' total of unticked cheques and asks for a discrepancy reason if it is not zero. In banking mode
''' adding and saving are hidden, a copy of the dataset is kept on load, and Cancel puts that copy
''' back.
''' </summary>
Public Class frmShiftCheque
    Inherits frmBase

    Public ofrmOwner As frmShiftEnd
    Public Const SHOW_ERROR As Boolean = True
    Private DVcheque As DataView
    Public ofrmOwnerBank As frmBanking
    ''' <summary>
    ''' Selects the mode: it decides which owner dsMain uses, which tick column the grid shows and
    ''' whether Load takes a snapshot.
    ''' </summary>
    Private bForBanking As Boolean = False
    ''' <summary>
    ''' Snapshot of the banking dataset taken on Load; it is only set and used in banking mode,
    ''' where Cancel restores it.
    ''' </summary>
    Private mdsTempCheque As DataSet

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#End Region

    Public Property ForBanking() As Boolean
        Get
            Return bForBanking
        End Get
        Set(ByVal Value As Boolean)
            bForBanking = Value
        End Set
    End Property

    ''' <summary>
    ''' Reads or replaces the dataset held by the owner for the current mode, so this form keeps no
    ''' dataset of its own and an assignment replaces the owner's reference.
    ''' </summary>
    Public Property dsMain() As DataSet
        Get
            If bForBanking Then
                Return ofrmOwnerBank.gdsShiftCheque
            Else
                Return ofrmOwner.dsMain
            End If
        End Get
        Set(ByVal Value As DataSet)
            If bForBanking Then
                ofrmOwnerBank.gdsShiftCheque = Value
            Else
                ofrmOwner.dsMain = Value
            End If
        End Set
    End Property

    ''' <summary>
    ''' Unlike dsMain, these identity properties always go through ofrmOwner, whatever the mode.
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
    ''' Returns True at once when the discrepancy is zero; otherwise it opens the cheque reason
    ''' dialog with the discrepancy amount and returns True only if that dialog ends with OK.
    ''' </summary>
    Private Function DiscrepancyReasonHandled() As Boolean
        Dim decDiscrepancy As Decimal = CalculateDiscrepancyTotal(dsMain)
        If decDiscrepancy <> 0 Then
            'if current amount tally less than discrepancy balance, then automatically create new shift cheque discrepancy item
            Try
                Dim ofrmTillDiscrepancyReason As New frmShiftDiscrepancyReason(ReasonType.eTypeCheque, decDiscrepancy)
                ofrmTillDiscrepancyReason.CalritroOwner = ofrmOwner
                Dim result As DialogResult = ofrmTillDiscrepancyReason.ShowDialog
                If result = Windows.Forms.DialogResult.OK Then
                    DiscrepancyReasonHandled = True
                Else
                    DiscrepancyReasonHandled = False
                End If
                ofrmTillDiscrepancyReason.Dispose()
            Catch ex As Exception
                Throw ex
            End Try
        Else
            DiscrepancyReasonHandled = True
        End If
    End Function

    ''' <summary>
    ''' Sums Amount over rows not marked IsExist, treating a null IsExist as unmarked and a null
    ''' Amount as zero. For example, a ticked row of 50, an unticked row of 20 and a row with null
    ''' IsExist and null Amount give 20.
    ''' </summary>
    Private Function CalculateDiscrepancyTotal(ByRef ds As DataSet) As Decimal
    Dim dtDetail As DataTable = ds.Tables("tblShiftChequeDetail")
    Dim drowTemp As DataRow
    Dim boolIsExist As Boolean
    Dim decAmount As Decimal
    Dim decDisAmount As Decimal = 0
        Try
            For Each drowTemp In dtDetail.Rows
                ' The 1 or 0 result converts back to Boolean, so boolIsExist is True only for a
                ' non-null True value.
                boolIsExist = If(IsDBNull(drowTemp("IsExist")) = False AndAlso CBool(drowTemp("IsExist")) = True, 1, 0)
                If boolIsExist = False Then
                    If IsDBNull(drowTemp("Amount")) = True Then
                        decAmount = 0
                    Else
                        decAmount = CDec(drowTemp("Amount"))
                    End If
                    decDisAmount = decDisAmount + decAmount
                End If
            Next
            Return decDisAmount
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Builds one table style for tblShiftChequeDetail whose narrow first check column is IsBanked
    ''' in banking mode and IsExist in shift mode, followed by cheque number, amount, sale
    ''' reference, customer and comments.
    ''' </summary>
    Private Sub SetDataGridStyles()

        Dim tsTemplate As DataGridTableStyle = New DataGridTableStyle
        Try
            mCommon.GridStyling(Me.dgCheque, "Card details", tsTemplate, "tblShiftChequeDetail")
            ' Existing styles are cleared before the new one is added, so calling this again does
            ' not leave a second style for the same table.
            dgCheque.TableStyles.Clear()

            With tsTemplate
                If bForBanking Then
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("  ", "IsBanked", 20, HorizontalAlignment.Left, False, GridColumnType.BoolColumn, "#0", Nothing, False))
                Else
                    .GridColumnStyles.Add(mCommon.AddGridColumnStyle("  ", "IsExist", 20, HorizontalAlignment.Left, False, GridColumnType.BoolColumn, "#0", Nothing, False))
                End If
                .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Cheque No.", "ChequeNo", 100, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Amount", "Amount", 100, HorizontalAlignment.Right, True, GridColumnType.TextColumn, "#0.00", Nothing, False))
                .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Sale Reference", "SaleOrderRef", 150, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Customer Reference", "Customer", 150, HorizontalAlignment.Center, True, GridColumnType.TextColumn, "", Nothing, False))
                .GridColumnStyles.Add(mCommon.AddGridColumnStyle("Comments", "Comments", 300, HorizontalAlignment.Left, False, GridColumnType.ColoredTextColumn, "", Nothing, False))
            End With
            With Me.dgCheque
                .TableStyles.Add(tsTemplate)
            End With
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub BindDetailData(ByVal ds As DataSet)
        Try
            DVcheque = ds.Tables("tblShiftChequeDetail").DefaultView
            ' The view blocks adding and deleting from the grid itself; new rows come only from
            ' btnAdd, which lifts AllowNew for just the moment it needs.
            DVcheque.AllowNew = False
            DVcheque.AllowDelete = False
            dgCheque.DataSource = DVcheque
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    Private Sub frmShiftCheque_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If bForBanking = True Then
            ' CalritroOwner must be set and ForBanking chosen before the form loads, because
            ' dsMain reads the owner picked by that flag.
            ofrmOwnerBank = CalritroOwner
            lblNote.Visible = False
            btnAdd.Visible = False
            btnSave.Visible = False
            ' DataSet.Copy takes both structure and data, so the snapshot keeps the ticks as they
            ' were when the form opened.
            mdsTempCheque = dsMain.Copy
        Else
            ofrmOwner = CalritroOwner
        End If
        ' Styles are set up before the data source is bound.
        SetDataGridStyles()
        BindDetailData(dsMain)
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        ofrmOwner.Save(dsMain, False)
        ' Rebinding picks up whatever dataset dsMain returns after the save.
        BindDetailData(dsMain)
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Setting DialogResult closes the modal form; when the reason dialog is not confirmed, the
        ' form stays open.
        If DiscrepancyReasonHandled() Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        If bForBanking Then
            ' Puts the opening snapshot back into the banking owner, discarding ticks made here;
            ' shift mode closes without restoring anything.
            dsMain = mdsTempCheque
        End If
        Me.Close()
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        Dim lrow As DataRowView
        Dim ofrmShiftAddPaymentItem As New frmShiftAddPaymentItem(ReasonType.eTypeCheque)
        Try
            ofrmShiftAddPaymentItem.CalritroOwner = ofrmOwner
            Dim result As DialogResult = ofrmShiftAddPaymentItem.ShowDialog
            If result = Windows.Forms.DialogResult.OK Then
                ' AddNew fails while AllowNew is False, so it is turned on just for this row and
                ' off again after EndEdit.
                DVcheque.AllowNew = True
                lrow = DVcheque.AddNew
                lrow.BeginEdit()
                ' New rows are marked IsExist, so they do not add to the discrepancy total.
                lrow("IsExist") = True
                lrow("ShiftID") = ofrmShiftAddPaymentItem.ShiftID
                lrow("CreatedEmployeeID") = ofrmShiftAddPaymentItem.EmployeeID
                lrow("ChequeNo") = ofrmShiftAddPaymentItem.ItemNo
                lrow("Amount") = ofrmShiftAddPaymentItem.Amount
                lrow("Comments") = ofrmShiftAddPaymentItem.Comment
                lrow.EndEdit()
                DVcheque.AllowNew = False
            Else

            End If
        Catch ex As Exception
            ' Errors are shown in a message box rather than rethrown, and the add dialog is
            ' disposed in Finally either way.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            ofrmShiftAddPaymentItem.Dispose()
        End Try
    End Sub
End Class
