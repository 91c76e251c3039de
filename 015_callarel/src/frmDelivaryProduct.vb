' Lets the user pick one delivery product from a grid filled by a web-service call, and hands the
' chosen row back to the owning form that opened it. If foreign-currency mode is set through IsFC
' before the form loads, the grid shows a foreign charge derived from each local price. In that
' mode, OK converts the foreign charges back to local prices before returning. Two return-receive
' owners get the row through a property and reject a missing or zero price. A sale owner gets it
' only after the session's cached product price is updated.
Option Compare Text
Imports callarel.mCommon
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports Calritro.View.Common

Public Class frmDelivaryProduct
    ''' <summary>
    ''' Delivery method passed to the service as its first filter; the parameterless constructor
    ''' leaves it at 0.
    ''' </summary>
    Private miDeliveryMethodID As Integer
    Private dvResults As DataView
    Private dsResults As DataSet
    ''' <summary>
    ''' Foreign-currency mode, symbol and rate are read only when columns are built and data is
    ''' loaded, so IsFC must be set before the form is shown.
    ''' </summary>
    Private mISFC As Boolean = False
    Private mcurrencySymbol As String = ""
    Private mExchangeRate As Decimal = 0

    Public Sub New()
        InitializeComponent()
        miDeliveryMethodID = 0
    End Sub

    Public Sub New(ByVal DeliveryMethodID As Integer)
        InitializeComponent()
        miDeliveryMethodID = DeliveryMethodID
    End Sub

    ''' <summary>
    ''' Write-only with extra arguments, so callers assign it as IsFC(symbol, rate) = True; the rate
    ''' multiplies local prices on load and divides them back on OK.
    ''' </summary>
    Public WriteOnly Property IsFC(ByVal currencySymbol As String, ByVal ExchangeRate As Decimal) As Boolean
        Set(ByVal value As Boolean)
            mISFC = value
            mcurrencySymbol = currencySymbol
            mExchangeRate = ExchangeRate
        End Set
    End Property

    Private Sub CreateGridColumnStyle(Optional ByVal IsEditable As Boolean = True)
        Try
            With dgvItemSelect
                ' With auto-generation off, only the two declared columns appear: Name, and either
                ' FCSeillingPrice or SellingPrice.
                .AutoGenerateColumns = False
                .EnableHeadersVisualStyles = False
                .RowHeadersVisible = True
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .ScrollBars = ScrollBars.Both
                .AllowUserToAddRows = False
                With .Columns
                    .Add(AddDataGridViewColumn("Description", "Name", 320))
                    If mISFC Then
                        ' The foreign format puts a space after the symbol, e.g. "$" shows 15 as
                        ' "$ 15.00"; the local format below has no space.
                        .Add(AddDataGridViewColumn("Delivery Charge", "FCSeillingPrice", 150, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, mcurrencySymbol & " #0.00"))
                    Else
                        .Add(AddDataGridViewColumn("Delivery Charge", "SellingPrice", 150, DataGridViewContentAlignment.MiddleRight, False, GridColumnType.TextColumn, cSession.CurrencySymbol & "#0.00"))
                    End If
                End With

            End With

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadDelivaryProdocts()
        Try
            ' The grid binds to the table's default view, so later writes to its rows, such as the
            ' foreign charges below, show in the grid without rebinding.
            dsResults = oWS.DeliveryProductDetails(miDeliveryMethodID, cSession.LogedInSiteID, 1, cSession.DealerCode)
            If Not dsResults.Tables("tblDeliveryProduct") Is Nothing Then
                dgvItemSelect.DataSource = dsResults.Tables("tblDeliveryProduct").DefaultView
            End If
            ' Runs after binding and fills FCSeillingPrice on every row, so the foreign column has
            ' a value for each product.
            If mISFC = True Then
                For Each dr As DataRow In dsResults.Tables("tblDeliveryProduct").Select
                    ' The foreign charge is the local price times the rate, e.g. 10.00 × 1.5 =
                    ' 15.00. A null price reads as 0 through the empty string it converts to.
                    dr("FCSeillingPrice") = Val(Convert.ToString(dr("SellingPrice"), System.Globalization.CultureInfo.InvariantCulture)) * mExchangeRate
                Next
            End If


        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Writes the chosen price into the session's cached product tables for every row with that
    ''' ProductID; e.g. ID 42 filters with "ProductID =42".
    ''' </summary>
    Private Sub UpdateLocalProductPrice(ByVal intProductID As Integer, ByVal decPrice As Decimal)
        Try
            Dim tblProduct As DataTable = cSession.dsCache.Tables("tblProduct")
            For Each r As DataRow In tblProduct.Select("ProductID =" & intProductID)
                r("RetailPrice") = decPrice
                r("SellingPrice") = decPrice
            Next

            ' AcceptChanges makes the new prices the rows' original values, so the cache shows no
            ' pending edits afterwards.
            tblProduct.AcceptChanges()

            For Each r As DataRow In cSession.dsCache.Tables("tblProductPrice").Select("ProductID =" & intProductID)
                r("RetailPrice") = decPrice
            Next

            cSession.dsCache.Tables("tblProductPrice").AcceptChanges()

        Catch exp As Exception
            MsgBox(exp.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#Region "Form Event"
    Private Sub frmDealerReturnReceiveDelivaryProduct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Columns must exist before the data is bound, and editable colouring is applied last,
        ' once rows are present.
        CreateGridColumnStyle()
        GridStyling(dgvItemSelect)
        LoadDelivaryProdocts()
        GridStylingSetEditableColor(dgvItemSelect)
    End Sub
#End Region

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If dsResults Is Nothing Then Exit Sub
        Dim dvResults As DataView = dsResults.Tables(0).DefaultView
        If dvResults Is Nothing Then Exit Sub
        ' The current row comes from the form's currency manager for the view, which follows the
        ' grid selection when both share that view; an empty list leaves the dialog open.
        Dim cm As CurrencyManager = BindingContext(dvResults)
        If cm.Count <= 0 Then Exit Sub
        Dim dr As DataRow = DirectCast(cm.Current, DataRowView).Row
        Dim _decDeliveryCharge As Decimal
        If TypeOf CalritroOwner Is frmDealerReturnReceive Then
            If mISFC = True Then
                ' In foreign mode every row's local price is recomputed from its foreign charge,
                ' e.g. 15.00 / 1.5 = 10.00, so a charge edited in the grid reaches SellingPrice
                ' before the check below.
                _decDeliveryCharge = IIf(IsDBNull(dr("FCSeillingPrice")), 0, dr("FCSeillingPrice"))
                For Each drr As DataRow In dsResults.Tables("tblDeliveryProduct").Select
                    drr("SellingPrice") = Val(Convert.ToString(drr("FCSeillingPrice"), System.Globalization.CultureInfo.InvariantCulture)) / mExchangeRate
                Next


            Else
                _decDeliveryCharge = IIf(IsDBNull(dr("SellingPrice")), 0, dr("SellingPrice"))
            End If
            ' A null price counts as 0, so a missing price and a zero price both show the message
            ' and keep the dialog open.
            If IIf(IsDBNull(dr("SellingPrice")), 0, dr("SellingPrice")) = 0 Then
                If mISFC = True Then
                    MsgBox(GetResourceString("Unavailable_Common_Msg") & " a " & dgvItemSelect.Columns("FCSeillingPrice").HeaderText.ToLower & ".", MsgBoxStyle.Information, "calritro connect")
                Else
                    MsgBox(GetResourceString("Unavailable_Common_Msg") & " a " & dgvItemSelect.Columns("SellingPrice").HeaderText.ToLower & ".", MsgBoxStyle.Information, "calritro connect")
                End If

                Exit Sub
            End If

            Dim DealerDelivaryProduct As frmDealerReturnReceive = CalritroOwner
            ' The owner receives the selected row wrapped in a one-element array.
            DealerDelivaryProduct.DeliveryCost = New DataRow() {dr}
        ElseIf TypeOf CalritroOwner Is frmDealerReturnReceiveNew Then
            ' Same conversion and zero check as the branch above, but the row goes to
            ' DeliveryProduct instead.
            If mISFC = True Then
                _decDeliveryCharge = IIf(IsDBNull(dr("FCSeillingPrice")), 0, dr("FCSeillingPrice"))
                For Each drr As DataRow In dsResults.Tables("tblDeliveryProduct").Select
                    drr("SellingPrice") = Val(Convert.ToString(drr("FCSeillingPrice"), System.Globalization.CultureInfo.InvariantCulture)) / mExchangeRate
                Next


            Else
                _decDeliveryCharge = IIf(IsDBNull(dr("SellingPrice")), 0, dr("SellingPrice"))
            End If
            If IIf(IsDBNull(dr("SellingPrice")), 0, dr("SellingPrice")) = 0 Then
                If mISFC = True Then
                    MsgBox(GetResourceString("Unavailable_Common_Msg") & " a " & dgvItemSelect.Columns("FCSeillingPrice").HeaderText.ToLower & ".", MsgBoxStyle.Information, "calritro connect")
                Else
                    MsgBox(GetResourceString("Unavailable_Common_Msg") & " a " & dgvItemSelect.Columns("SellingPrice").HeaderText.ToLower & ".", MsgBoxStyle.Information, "calritro connect")
                End If

                Exit Sub
            End If

            Dim DealerDelivaryProduct As frmDealerReturnReceiveNew = CalritroOwner
            DealerDelivaryProduct.DeliveryProduct = New DataRow() {dr}
        ElseIf TypeOf CalritroOwner Is frmSaleBase Then
            If Not dr Is Nothing Then
                ' Sale owners reject only a null price; a zero price is passed on.
                If IsDBNull(dr("SellingPrice")) Then
                    MsgBox(GetResourceString("Unavailable_Common_Msg") & " a " & dgvItemSelect.Columns("SellingPrice").HeaderText.ToLower & ".", MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                Else
                    ' Inventory is refreshed and the cached price updated before the row is handed
                    ' over through SelectedProducts.
                    DirectCast(CalritroOwner, frmSaleBase).RefreshInventoryDetails(False, True, "")
                    UpdateLocalProductPrice(dr("ProductID"), dr("SellingPrice"))
                    DirectCast(CalritroOwner, frmSaleBase).SelectedProducts(1, 0, 0) = New DataRow() {dr}
                End If
            Else
                Exit Sub
            End If
        End If
        ' Owners of any other type also get OK here, with no row handed over.
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        If TypeOf CalritroOwner Is frmDealerReturnReceive Then
            Dim DealerDelivaryProduct As frmDealerReturnReceive = CalritroOwner
            ' Only this owner type has its delivery cost cleared on close; other owners keep
            ' whatever they already had.
            DealerDelivaryProduct.DeliveryCost = Nothing
        End If
        Me.Close()
    End Sub

#Region "Grid Event"
    Private Sub dgvItemSelect_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles dgvItemSelect.DataError
        Try
            MessageBox.Show("Please enter data in numeric format.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ' Cancelling keeps the cell in edit mode, so the user can correct the value that
            ' failed conversion.
            e.Cancel = True
        Catch exp As Exception
            MessageBox.Show(exp.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub dgvItemSelect_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvItemSelect.Sorted
        ' Sorting reorders rows, so the editable-cell colouring applied on load is applied again.
        GridStylingSetEditableColor(dgvItemSelect)
    End Sub

    Private Sub textBox_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs)
        ' Only digits, backspace (code 8) and the decimal point get through; every other key is
        ' swallowed.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8 Or e.KeyChar = "."c)
    End Sub

    Private Sub dgvItemSelect_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgvItemSelect.EditingControlShowing
        Try
            'Try to restrict price is editable cell
            With Me.dgvItemSelect
                ' Column index 1 is the charge column, because the description column is added
                ' first.
                If .CurrentCell.ColumnIndex = 1 Then
                    If TypeOf e.Control Is TextBox Then
                        CType(e.Control, TextBox).MaxLength = 8
                        ' The editing TextBox can be reused between edits, so the handler is
                        ' removed before it is added to keep one subscription per control.
                        RemoveHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                        AddHandler CType(e.Control, TextBox).KeyPress, AddressOf textBox_KeyPress
                    End If
                End If
            End With
        Catch exp As Exception

        End Try
    End Sub
#End Region


End Class
