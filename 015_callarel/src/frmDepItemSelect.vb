' Shows the deposit items from a caller-supplied DataTable in a grid with product code and name
' columns, and passes the chosen row back to the owning sale wizard. The caller must set
' DepositItemData before the form loads, because Load binds the grid to it. On OK, the selected
' row goes to the owner's MatchedDepositItem when the owner is one of three wizard forms, and the
' form then closes.
Option Compare Text

Imports Calritro.View.Common

Public Class frmDepItemSelect

    Dim dtdepItems As DataTable
    Dim sCaption As String = "calritro connect - " & mCommon.TranslateText("deposit", "")
    Public Property DepositItemData() As DataTable
        Get
            Return dtdepItems
        End Get
        Set(ByVal value As DataTable)
            dtdepItems = value
        End Set
    End Property

    Private Sub frmDepItemSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Dim tblRateServiceCharge As DataGridTableStyle
        tblRateServiceCharge = mCommon.AddGridTableStyle("tblProduct")

        With tblRateServiceCharge.GridColumnStyles
            .Add(mCommon.AddGridColumnStyle("Product Code", "ProductCode", 90, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
            .Add(mCommon.AddGridColumnStyle("Product Name", "name", 150, HorizontalAlignment.Left, True, mCommon.GridColumnType.TextColumn, "", Nothing, False))
        End With

        Me.Text = sCaption

        Me.dgDepItems.TableStyles.Clear()
        Me.dgDepItems.TableStyles.Add(tblRateServiceCharge)
        mCommon.GridStyling(Me.dgDepItems, "Deposit Item list")
        Me.dgDepItems.DataSource = dtdepItems

    End Sub

    Private Sub btnOK_Click(sender As Object, e As EventArgs) Handles btnOK.Click
        ' CurrentRowIndex is -1 when the grid has no current row, for example when the table is
        ' empty.
        If dgDepItems.CurrentRowIndex <> -1 Then
            Dim CurrencyMgr As CurrencyManager = DirectCast(BindingContext(dgDepItems.DataSource, dgDepItems.DataMember), CurrencyManager)
            Dim dtview As DataRowView
            ' The row is taken from the table's DefaultView by the grid's current index, so the
            ' index follows the view's sort and filter order, which is the order the bound grid
            ' shows.
            dtview = dtdepItems.DefaultView(dgDepItems.CurrentRowIndex)

            If TypeOf CalritroOwner Is frmSaleConnectionWizard Then
                DirectCast(CalritroOwner, frmSaleConnectionWizard).MatchedDepositItem = dtview.Row
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

            If TypeOf CalritroOwner Is frmSaleConectionWizardNEW Then
                DirectCast(CalritroOwner, frmSaleConectionWizardNEW).MatchedDepositItem = dtview.Row
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

            If TypeOf CalritroOwner Is frmSaleConnectionWizardMVNO Then
                DirectCast(CalritroOwner, frmSaleConnectionWizardMVNO).MatchedDepositItem = dtview.Row
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If

            ' If the owner is none of the three wizards, the form closes without setting
            ' DialogResult or handing back a row.
            Me.Close()

        Else
            mCommon.MsgBox("Please select Deposit Item", MsgBoxStyle.OkOnly, "calritro connect")
        End If
    End Sub

End Class
