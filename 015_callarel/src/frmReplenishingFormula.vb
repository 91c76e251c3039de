' Edits one replenishing formula held in a DataSet that is fetched on Load and written back on
' Save. Load asks the server for the formula by ReplenishingFormulaID and makes sure the table and
' its thirteen expected columns exist. It then fills the controls from the row that FormulaRow
' picks. Save checks the name and the six weights, creates a row on the first save of a new
' formula, copies the controls into that row and sends only the DataSet's changes. The DataSet and
' the new row stay in fields between calls, so a Save retried after a failed server call reuses
' the row made by the first attempt.
Option Compare Text
Imports Calritro.View.Common

''' <summary>
''' A replenishing formula (frmReplenishingFormulaSearch's New and Edit): its name, description,
''' the re-order reserve in days, the weights of the last six periods' sales and whether the
''' product's minimum and maximum stock levels bound the suggested quantity. Saved with
''' wsMain.ReplenishingFormulaSave. Test opens frmReplenishFormulaTest on these values; its Apply
''' copies the tried weights and flags back here.
''' The column names of tblReplenishingFormula other than ReplenishingFormulaID and Name are not
''' named by any caller: ReOrderReserve, HistoricSale1-6, bMaxStockLevel and bMinimumStockLevel
''' follow this form's controls and need the real server's names.
''' </summary>
Public Class frmReplenishingFormula
    Inherits frmBase

    Friend WithEvents txtName As TextBox
    Friend WithEvents txtDescription As TextBox
    Friend WithEvents txtReOrderReserve As TextBox
    Friend WithEvents txtHistoricSale1 As TextBox
    Friend WithEvents txtHistoricSale2 As TextBox
    Friend WithEvents txtHistoricSale3 As TextBox
    Friend WithEvents txtHistoricSale4 As TextBox
    Friend WithEvents txtHistoricSale5 As TextBox
    Friend WithEvents txtHistoricSale6 As TextBox
    Friend WithEvents chkMaxStockLevel As CheckBox
    Friend WithEvents chkMinimumStockLevel As CheckBox
    Friend WithEvents btnTest As Button
    Friend WithEvents btnSave As Button
    Friend WithEvents btnClose As Button

    ''' <summary>The formula edited; 0 for a new one.</summary>
    Public Property ReplenishingFormulaID As Integer

    ''' <summary>
    ''' Holds the server's result from Load; AcceptChanges there marks the loaded rows Unchanged, so
    ''' GetChanges in Save returns only the row this form added or edited.
    ''' </summary>
    Private mdsFormula As DataSet
    ''' <summary>
    ''' Row added by the first Save of a new formula; FormulaRow returns it while
    ''' ReplenishingFormulaID stays 0, so Save does not add a second row.
    ''' </summary>
    Private mdrNew As DataRow

    ''' <summary>
    ''' The weight boxes start at 1 and the reserve at 0; these defaults stand when Load finds no
    ''' row.
    ''' </summary>
    Public Sub New()
        Text = "salestar connect - " & mCommon.TranslateText("Replenishing Formula")
        ClientSize = New Size(440, 330)
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Name:"), .Location = New Point(12, 17), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Description:"), .Location = New Point(12, 47), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Re-order reserve (days):"), .Location = New Point(12, 77), .AutoSize = True})
        Controls.Add(New Label With {.Text = mCommon.TranslateText("Weights of the sales of the last six periods:"), .Location = New Point(12, 107), .AutoSize = True})
        txtName = New TextBox With {.Name = "txtName", .Location = New Point(170, 14), .Width = 256, .MaxLength = 50}
        txtDescription = New TextBox With {.Name = "txtDescription", .Location = New Point(170, 44), .Width = 256, .MaxLength = 100}
        txtReOrderReserve = New TextBox With {.Name = "txtReOrderReserve", .Location = New Point(170, 74), .Width = 60, .Text = "0"}
        ' The six boxes are laid out 70 pixels apart (box i+1 at x = 12 + i*70): box 6 starts at
        ' 362 and, being 60 wide, ends at 422, inside the 440 client width.
        Dim weights() As TextBox = New TextBox(5) {}
        For i As Integer = 0 To 5
            weights(i) = New TextBox With {.Name = "txtHistoricSale" & (i + 1), .Location = New Point(12 + i * 70, 130), .Width = 60, .Text = "1"}
        Next
        ' The WithEvents fields refer to the same boxes as the array added to Controls, so
        ' Weights() and the visible boxes are one set.
        txtHistoricSale1 = weights(0) : txtHistoricSale2 = weights(1) : txtHistoricSale3 = weights(2)
        txtHistoricSale4 = weights(3) : txtHistoricSale5 = weights(4) : txtHistoricSale6 = weights(5)
        chkMinimumStockLevel = New CheckBox With {.Name = "chkMinimumStockLevel", .Text = mCommon.TranslateText("Use minimum stock level"), .Location = New Point(12, 170), .AutoSize = True}
        chkMaxStockLevel = New CheckBox With {.Name = "chkMaxStockLevel", .Text = mCommon.TranslateText("Use maximum stock level"), .Location = New Point(12, 196), .AutoSize = True}
        btnTest = New Button With {.Name = "btnTest", .Text = mCommon.TranslateText("Test"), .Location = New Point(12, 284), .Width = 96}
        btnSave = New Button With {.Name = "btnSave", .Text = mCommon.TranslateText("Save"), .Location = New Point(226, 284), .Width = 96}
        btnClose = New Button With {.Name = "btnClose", .Text = mCommon.TranslateText("Close"), .Location = New Point(330, 284), .Width = 96}
        Controls.AddRange(New Control() {txtName, txtDescription, txtReOrderReserve})
        Controls.AddRange(weights)
        Controls.AddRange(New Control() {chkMinimumStockLevel, chkMaxStockLevel, btnTest, btnSave, btnClose})
        ' Escape closes the dialog through btnClose without saving.
        CancelButton = btnClose
    End Sub

    ''' <summary>
    ''' Returns the boxes in period order, so index i-1 matches column HistoricSale i in Load, Save
    ''' and btnTest_Click.
    ''' </summary>
    Private Function Weights() As TextBox()
        Return New TextBox() {txtHistoricSale1, txtHistoricSale2, txtHistoricSale3, txtHistoricSale4, txtHistoricSale5, txtHistoricSale6}
    End Function

    Private Sub frmReplenishingFormula_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        Try
            ' The name and description filters are empty. For a new formula (ID 0) the returned
            ' rows are ignored, because FormulaRow returns mdrNew instead.
            mdsFormula = Common.oWS.ReplenishingFormulaList(ReplenishingFormulaID, "", "", cSession.DealerCode)
            mdsFormula.AcceptChanges()
            ' Adds the table and any missing columns so Save's column writes succeed when the
            ' server returns an empty or partial result.
            If Not mdsFormula.Tables.Contains("tblReplenishingFormula") Then mdsFormula.Tables.Add("tblReplenishingFormula")
            Dim dt As DataTable = mdsFormula.Tables("tblReplenishingFormula")
            ' The type is picked from the name: a leading b gives Boolean, HistoricSale gives
            ' Decimal, an ID suffix or ReOrderReserve gives Integer, and anything else gives
            ' String. For example, DealerCode is String and ReplenishingFormulaID is Integer.
            For Each sColumn As String In {"ReplenishingFormulaID", "Name", "Description", "ReOrderReserve", "HistoricSale1", "HistoricSale2", "HistoricSale3", "HistoricSale4", "HistoricSale5", "HistoricSale6", "bMaxStockLevel", "bMinimumStockLevel", "DealerCode"}
                If Not dt.Columns.Contains(sColumn) Then dt.Columns.Add(sColumn, If(sColumn.StartsWith("b"), GetType(Boolean), If(sColumn.StartsWith("HistoricSale"), GetType(Decimal), If(sColumn.EndsWith("ID") OrElse sColumn = "ReOrderReserve", GetType(Integer), GetType(String)))))
            Next
            Dim dr As DataRow = FormulaRow()
            ' No row: either a new formula before its first Save, or an ID the server did not
            ' return. The constructor's defaults stay.
            If dr Is Nothing Then Exit Sub
            txtName.Text = dr("Name").ToString
            txtDescription.Text = dr("Description").ToString
            ' A null reserve shows 0; a null weight leaves its box at 1.
            txtReOrderReserve.Text = If(IsDBNull(dr("ReOrderReserve")), "0", dr("ReOrderReserve").ToString)
            For i As Integer = 1 To 6
                If Not IsDBNull(dr("HistoricSale" & i)) Then Weights()(i - 1).Text = dr("HistoricSale" & i).ToString
            Next
            ' Null flags read as unchecked.
            chkMaxStockLevel.Checked = Not IsDBNull(dr("bMaxStockLevel")) AndAlso CBool(dr("bMaxStockLevel"))
            chkMinimumStockLevel.Checked = Not IsDBNull(dr("bMinimumStockLevel")) AndAlso CBool(dr("bMinimumStockLevel"))
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>The row edited: the one made by Save for a new one (mdrNew), else the server's row of the ID.</summary>
    Private Function FormulaRow() As DataRow
        ' Any ID of 0 or less counts as new.
        If ReplenishingFormulaID <= 0 Then Return mdrNew
        ' The filter is built from the integer, for example ReplenishingFormulaID=12; the first
        ' match is used.
        Dim found() As DataRow = mdsFormula.Tables("tblReplenishingFormula").Select("ReplenishingFormulaID=" & ReplenishingFormulaID)
        Return If(found.Length > 0, found(0), Nothing)
    End Function

    ''' <summary>
    ''' Passes the current, possibly unsaved, values to the test form; the name and description are
    ''' not passed.
    ''' </summary>
    Private Sub btnTest_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTest.Click
        Dim frm As New frmReplenishFormulaTest
        frm.CalritroOwner = Me
        frm.StartPosition = FormStartPosition.CenterParent
        ' Val reads the leading number, so "7 days" gives 7 and text like "abc" gives 0. CInt then
        ' rounds half to even, so 2.5 becomes 2.
        frm.getReOrderReserve = CInt(Val(txtReOrderReserve.Text))
        Dim used() As MaskedTextBox = {frm.txtUsedWeight1, frm.txtUsedWeight2, frm.txtUsedWeight3, frm.txtUsedWeight4, frm.txtUsedWeight5, frm.txtUsedWeight6}
        For i As Integer = 0 To 5
            used(i).Text = Weights()(i).Text
        Next
        frm.chklUseMaximumQty.Checked = chkMaxStockLevel.Checked
        frm.chkUseMinimumQty.Checked = chkMinimumStockLevel.Checked
        frm.ShowDialog()
        ' Dispose is needed because closing a form shown with ShowDialog does not dispose it.
        frm.Dispose()
    End Sub

    ''' <summary>
    ''' All checks run before any row is touched, so a rejected Save leaves the DataSet unchanged.
    ''' </summary>
    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnSave.Click
        Try
            If txtName.Text.Trim = "" Then
                mCommon.MsgBox("Please enter the formula name.", MsgBoxStyle.Information, "salestar connect")
                txtName.Focus()
                Exit Sub
            End If
            For Each txt As TextBox In Weights()
                ' OrElse keeps CDec from running on non-numeric text. A weight of 0 passes; a
                ' negative one is refused. The reserve is not checked here: Val below turns bad
                ' text into 0.
                If Not IsNumeric(txt.Text) OrElse CDec(txt.Text) < 0 Then
                    mCommon.MsgBox("Each weight must be a number of 0 or more.", MsgBoxStyle.Information, "salestar connect")
                    txt.Focus()
                    Exit Sub
                End If
            Next
            Dim dr As DataRow = FormulaRow()
            ' First Save of a new formula: the row gets ID 0 and the session's dealer code. It is
            ' kept in mdrNew so a retry updates it instead of adding a duplicate.
            If dr Is Nothing Then
                dr = mdsFormula.Tables("tblReplenishingFormula").NewRow
                dr("ReplenishingFormulaID") = 0
                dr("DealerCode") = cSession.DealerCode
                mdsFormula.Tables("tblReplenishingFormula").Rows.Add(dr)
                mdrNew = dr
            End If
            dr("Name") = txtName.Text.Trim
            dr("Description") = txtDescription.Text.Trim
            dr("ReOrderReserve") = CInt(Val(txtReOrderReserve.Text))
            For i As Integer = 1 To 6
                dr("HistoricSale" & i) = CDec(Weights()(i - 1).Text)
            Next
            dr("bMaxStockLevel") = chkMaxStockLevel.Checked
            dr("bMinimumStockLevel") = chkMinimumStockLevel.Checked
            ' Returns Nothing when no row is added or modified, and then no server call is made.
            Dim dsChanges As DataSet = mdsFormula.GetChanges
            If dsChanges IsNot Nothing Then Common.oWS.ReplenishingFormulaSave(dsChanges, cSession.DealerCode)
            ' Runs only after the server call returns. If the call throws, the row stays Added or
            ' Modified and the next Save sends it again.
            mdsFormula.AcceptChanges()
            ' OK marks a successful save; the search form refreshes whether or not it gets OK.
            Me.DialogResult = DialogResult.OK
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub
End Class
