' Shows a table of fee items in a grid so the user can pick one, then passes the chosen row to the
' owning wizard form and closes. The caller assigns EuFeeItemData before the form loads. Load
' styles the grid, binds it to that table and, when the table holds exactly one row, selects it
' without user input. SelectEUItem is reached from the OK button or directly from Load, and it
' decides which wizard property receives the row from the owner's type.
Imports Calritro.View.Common

Public Class frmEuFeeItemSelect
    Private dtEuFeeItems As DataTable
    Private sCaption As String = "calritro connect - " & mCommon.TranslateText("Eu Fee", "")

    Public Property EuFeeItemData() As DataTable
        Get
            Return Me.dtEuFeeItems
        End Get
        Set(ByVal value As DataTable)
            Me.dtEuFeeItems = value
        End Set
    End Property

    Private Sub frmEuFeeItemSelect_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Passing True makes a single-row table be chosen by clicking OK in code, which runs
        ' through the button's Click handler.
        Call Load(True)
    End Sub

    Public Sub Load(ByVal FormLoaded As Boolean)
        ''set the grid column styles
        Dim myGridTableStyle As DataGridTableStyle = mCommon.AddGridTableStyle("tblProduct")
        With myGridTableStyle.GridColumnStyles
            .Add(mCommon.AddGridColumnStyle("Product Code", "ProductCode", 90, _
               HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("Product Name", "name", 150, _
              HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
        End With
        Me.Text = Me.sCaption
        ''set the grid styles 
        Me.dgDepItems.TableStyles.Clear()
        Me.dgDepItems.TableStyles.Add(myGridTableStyle)
        mCommon.GridStyling(Me.dgDepItems, "Early Upgrade Item list")
        ' EuFeeItemData must already be set, because the row count of this table is read next.
        Me.dgDepItems.DataSource = Me.dtEuFeeItems
        If FormLoaded Then
            If dtEuFeeItems.Rows.Count = 1 Then
                Me.btnOK.PerformClick()
            End If
        Else
            ' With False, the single row is selected directly instead of through the OK button.
            If dtEuFeeItems.Rows.Count = 1 Then
                Me.SelectEUItem()
            End If
        End If

    End Sub


    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.SelectEUItem()
    End Sub

    Public Sub SelectEUItem()
        ' CurrentRowIndex is -1 when the grid has no current row, for example with an empty table,
        ' so the user gets a message instead.
        If Me.dgDepItems.CurrentRowIndex <> -1 Then
            Dim cmDepItems As CurrencyManager
            cmDepItems = Me.BindingContext(dgDepItems.DataSource, dgDepItems.DataMember)
            Dim drvMatchedEuItem As DataRowView
            ' The grid index is looked up in the table's DefaultView, so it follows the order the
            ' grid shows rather than the raw row order.
            drvMatchedEuItem = dtEuFeeItems.DefaultView.Item(dgDepItems.CurrentRowIndex)
            If TypeOf Me.CalritroOwner Is frmSaleConnectionWizardEE Then
                CType(Me.CalritroOwner, frmSaleConnectionWizardEE).MatchedEuItem = drvMatchedEuItem.Row
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            If TypeOf Me.CalritroOwner Is frmSaleConnectionWizardMVNO Then
                CType(Me.CalritroOwner, frmSaleConnectionWizardMVNO).MatchedAdvancePaymentItem = drvMatchedEuItem.Row
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
            ' The form closes whatever the owner's type, but DialogResult is set to OK only for
            ' the two wizard types.
            Me.Close()
        Else
            mCommon.MsgBox("Please select Eu Fee Item", MsgBoxStyle.OkOnly, "calritro connect")
        End If
    End Sub
End Class
