' Tests the program's own input controls by subclassing each one to reach its protected handlers
' (OnKeyPress, WndProc, OnMouseDown and OnMouseUp, ProcessCmdKey) and feeding them made-up events.
' Each test then checks which keys are accepted, which events fire, the state of the data view,
' where focus goes or which pixels are painted. The grid tests put the control on a Form, show it
' and pump Application.DoEvents, so that handles, layout and editing boxes exist before any hit
' test, key or drawing is tried.
Option Compare Text

Imports System.ComponentModel
Imports System.Drawing
Imports System.Globalization
Imports callarel

''' <summary>
''' callarel's own input controls that many forms use: the number boxes, the grids of the
''' receiving and sale return forms, the combo of the grid's combo column and the property bag of
''' the identity check.
''' </summary>
Public Class InputControlsTests

    ''' <summary>
    ''' Opens up the protected OnKeyPress so a single key can be tried without a message loop.
    ''' </summary>
    Private Class KeyedNumericTextBox
        Inherits NumericTextBox

        Public Function Accepts(ByVal cKey As Char) As Boolean
            Dim e As New KeyPressEventArgs(cKey)
            OnKeyPress(e)
            ' A key counts as accepted when the control's handler leaves Handled False, because a
            ' handled KeyPress is thrown away.
            Return Not e.Handled
        End Function
    End Class

    Private Class KeyedIntegerTextBox
        Inherits IntegerTextBox

        Public Function Accepts(ByVal cKey As Char) As Boolean
            Dim e As New KeyPressEventArgs(cKey)
            OnKeyPress(e)
            Return Not e.Handled
        End Function
    End Class

    <Fact>
    Public Sub NumberBoxes_TakeDigitsAndRefuseOtherKeys()
        ' The separator comes from the current culture, so the test holds whether the machine
        ' types "." or ",". CChar takes only its first character.
        Dim sDecimal As Char = CChar(NumberFormatInfo.CurrentInfo.NumberDecimalSeparator)
        ' frmDespatchN's weight box: a number with decimals, never negative.
        Using oBox As New KeyedNumericTextBox With {.Text = "12"}
            ' The caret sits at the end of "12" before any key is tried, since the box may judge
            ' the separator by where the caret or selection is.
            oBox.SelectionStart = 2
            Assert.True(oBox.Accepts("7"c))
            Assert.True(oBox.Accepts(ControlChars.Back))
            Assert.True(oBox.Accepts(sDecimal))
            Assert.False(oBox.Accepts("x"c))
            Assert.False(oBox.Accepts("-"c))
            oBox.Text = "1" & sDecimal & "25"
            oBox.SelectionStart = 4
            ' With "1.25" already holding a separator and the caret at 4, a second separator is
            ' refused.
            Assert.False(oBox.Accepts(sDecimal))
            ' Typing over the selected separator may bring it back.
            oBox.SelectionStart = 1
            ' A selection of length 1 at index 1 covers the existing separator, so a typed
            ' separator replaces it and the text still holds only one.
            oBox.SelectionLength = 1
            Assert.True(oBox.Accepts(sDecimal))
        End Using
        ' A quantity: whole numbers only.
        Using oBox As New KeyedIntegerTextBox
            ' The integer box starts empty. A digit and Backspace pass, while the separator and
            ' letters are refused.
            Assert.True(oBox.Accepts("3"c))
            Assert.True(oBox.Accepts(ControlChars.Back))
            Assert.False(oBox.Accepts(sDecimal))
            Assert.False(oBox.Accepts("a"c))
        End Using
    End Sub

    <Fact>
    Public Sub PropertyTable_ShowsItsValuesAndKeepsWhatIsEdited()
        ' As frmIdentityCheck fills it for its PropertyGrid and reads it back on Save.
        Dim prTable As New PropertyTable
        prTable.Properties.Add(New PropertySpec("Surname", "System.String", "Customer", "Surname"))
        prTable.Properties.Add(New PropertySpec("Post Code", "System.String", "Address", "Post Code"))
        prTable.Item("Surname") = "Jones"
        Dim lSet As New List(Of String)
        AddHandler prTable.SetValue, Sub(sender As Object, e As PropertySpecEventArgs) lSet.Add(e.Property.Name & "=" & CStr(e.Value))

        Using oGrid As New PropertyGrid
            oGrid.SelectedObject = prTable
            ' TypeDescriptor returns one descriptor per PropertySpec, which is what a PropertyGrid
            ' uses to show and edit the values.
            Dim pdProperties As PropertyDescriptorCollection = TypeDescriptor.GetProperties(prTable)
            Assert.Equal(2, pdProperties.Count)
            Assert.Equal(GetType(String), pdProperties("Surname").PropertyType)
            Assert.Equal("Address", pdProperties("Post Code").Category)
            Assert.Equal("Jones", pdProperties("Surname").GetValue(prTable))
            ' A property that was added but never given a value reads back as Nothing.
            Assert.Null(pdProperties("Post Code").GetValue(prTable))

            pdProperties("Post Code").SetValue(prTable, "AB1 2CD")
            ' A descriptor write is both stored in the table, where the default Item property can
            ' read it, and raised through SetValue.
            Assert.Equal("AB1 2CD", prTable("Post Code"))
            Assert.Equal(New String() {"Post Code=AB1 2CD"}, lSet.ToArray())
        End Using

        ' A plain bag keeps nothing: its values come from GetValue.
        Dim oBag As New PropertyBag
        oBag.Properties.Add(New PropertySpec("Score", "System.Int32", "Result", "Score"))
        ' A PropertyBag holds no values. Every read goes through this handler, which answers 85
        ' for "Score" and 0 for any other name.
        AddHandler oBag.GetValue, Sub(sender As Object, e As PropertySpecEventArgs) e.Value = If(e.Property.Name = "Score", 85, 0)
        Assert.Equal(85, TypeDescriptor.GetProperties(oBag)("Score").GetValue(oBag))
    End Sub

    Private Class MessagedCombo
        Inherits NoKeyUpCombo

        Public Sub Send(ByVal iMessage As Integer)
            ' Reading Me.Handle creates the window handle if none exists yet. wParam carries
            ' Keys.A as the virtual key.
            Dim m As Message = Message.Create(Me.Handle, iMessage, New IntPtr(CInt(Keys.A)), IntPtr.Zero)
            WndProc(m)
        End Sub
    End Class

    <Fact>
    Public Sub NoKeyUpCombo_LetsNoKeyUpThrough()
        Using oCombo As New MessagedCombo
            Dim lKeys As New List(Of String)
            AddHandler oCombo.KeyDown, Sub(sender As Object, e As KeyEventArgs) lKeys.Add("down")
            AddHandler oCombo.KeyUp, Sub(sender As Object, e As KeyEventArgs) lKeys.Add("up")
            ' &H100 and &H101 are the Win32 WM_KEYDOWN and WM_KEYUP messages. The test expects
            ' KeyDown to be raised and KeyUp to be swallowed.
            oCombo.Send(&H100)
            oCombo.Send(&H101)
            Assert.Equal(New String() {"down"}, lKeys.ToArray())
        End Using
    End Sub

    Private Class ClickedDataGridNoSort
        Inherits DataGridNoSort

        Public Sub ClickHeader()
            Dim pHeader As Point = Point.Empty
            ' Scans down the column at x = 40 for the first y that hit-tests as a column header,
            ' so the click lands on a header whatever the grid's caption and border heights are.
            For y As Integer = 0 To Me.Height - 1
                If Me.HitTest(40, y).Type = DataGrid.HitTestType.ColumnHeader Then
                    pHeader = New Point(40, y)
                    Exit For
                End If
            Next
            ' Point.Empty would mean no header row was found. A found point can never equal it,
            ' because x is always 40.
            Assert.NotEqual(Point.Empty, pHeader)
            OnMouseDown(New MouseEventArgs(MouseButtons.Left, 1, pHeader.X, pHeader.Y, 0))
            OnMouseUp(New MouseEventArgs(MouseButtons.Left, 1, pHeader.X, pHeader.Y, 0))
        End Sub
    End Class

    <Fact>
    Public Sub DataGridNoSort_AClickOnAColumnHeaderDoesNotSort()
        Dim dtDetail As New DataTable("tblTrackableItem")
        dtDetail.Columns.Add("IMEI")
        ' The rows go in as "222" then "111", so an ascending sort on IMEI would bring "111" to
        ' row 0. Finding "222" there afterwards shows no sort happened.
        dtDetail.Rows.Add("222")
        dtDetail.Rows.Add("111")
        Dim dvDetail As New DataView(dtDetail)
        Using frm As New Form With {.Size = New Size(300, 200)}
            Dim dgDetailSelect As New ClickedDataGridNoSort With {.Dock = DockStyle.Fill, .DataSource = dvDetail}
            frm.Controls.Add(dgDetailSelect)
            frm.Show()
            ' Pumping messages after Show lets the grid lay out its header before ClickHeader
            ' hit-tests it.
            Application.DoEvents()
            dgDetailSelect.ClickHeader()
            Application.DoEvents()
            Assert.Equal("", dvDetail.Sort)
            Assert.Equal("222", dgDetailSelect(0, 0))
        End Using
    End Sub

    Private Class KeyedGRNDataGrid
        Inherits GRNDataGrid

        ' Types into the cell being edited, as a scanner does.
        Public Sub Type(ByVal sText As String)
            For Each c As Control In Me.Controls
                ' Only the visible TextBox is the editing box of the current cell. Other column
                ' editors may exist hidden among the grid's child controls.
                If TypeOf c Is TextBox AndAlso c.Visible Then c.Text = sText
            Next
        End Sub

        Public Sub PressEnter()
            Dim m As Message = Message.Create(Me.Handle, &H100, New IntPtr(CInt(Keys.Enter)), IntPtr.Zero)
            ' The Enter key goes through ProcessCmdKey, where command keys are handled before the
            ' focused editing box sees them.
            ProcessCmdKey(m, Keys.Enter)
        End Sub
    End Class

    <Fact>
    Public Sub GRNDataGrid_EnterMovesAlongTheRowAndLeavesTheGridWithTheNumbers()
        ' frmReceive's entry grid: one blank row for the scanned numbers, taken when the grid is left.
        Dim dtEntry As New DataTable("Table1")
        dtEntry.Columns.Add("IMEI")
        dtEntry.Columns.Add("Serial")
        dtEntry.Rows.Add()
        Dim dvEntry As New DataView(dtEntry) With {.AllowNew = False}
        Using frm As New Form With {.Size = New Size(300, 200)}
            Dim dgSelected As New KeyedGRNDataGrid With {.Dock = DockStyle.Top, .DataSource = dvEntry}
            ' The MappingName matches the DataTable's name "Table1", so the grid applies these two
            ' column styles.
            Dim objTableStyle As New DataGridTableStyle With {.MappingName = "Table1"}
            For Each dc As DataColumn In dtEntry.Columns
                objTableStyle.GridColumnStyles.Add(New DataGridTextBoxColumn With {.MappingName = dc.ColumnName, .HeaderText = dc.ColumnName, .Width = 100})
            Next
            dgSelected.TableStyles.Add(objTableStyle)
            Dim txtNext As New TextBox With {.Dock = DockStyle.Bottom}
            frm.Controls.Add(txtNext)
            frm.Controls.Add(dgSelected)
            Dim lLeft As New List(Of String)
            ' The Leave handler reads the row at the moment the grid is left. Seeing both typed
            ' values there shows each edit is committed before Leave fires.
            AddHandler dgSelected.Leave, Sub(sender As Object, e As EventArgs) lLeft.Add(dvEntry(0)("IMEI").ToString() & "/" & dvEntry(0)("Serial").ToString())
            frm.Show()
            Application.DoEvents()
            ' Focusing the grid puts the first cell into edit mode, so Type has a visible editing
            ' box to fill.
            dgSelected.Focus()
            Application.DoEvents()

            dgSelected.Type("351234")
            dgSelected.PressEnter()
            Application.DoEvents()
            ' The first Enter moves from column 0 to column 1 and does not leave the grid.
            Assert.Equal(1, dgSelected.CurrentCell.ColumnNumber)
            Assert.Empty(lLeft)

            dgSelected.Type("SN9")
            dgSelected.PressEnter()
            Application.DoEvents()
            ' The second Enter, on the last column, commits "SN9" and leaves the grid once,
            ' passing focus to the text box docked below it.
            Assert.Equal(New String() {"351234/SN9"}, lLeft.ToArray())
            Assert.True(txtNext.Focused)
        End Using
    End Sub
    <Fact>
    Public Sub DisableButtonColumn_ShowsTheButtonsOfSomeRowsDisabled()
        ' As frmCustomerCashBack's SetMoreInfo disables More Info on rows that open nothing.
        Using frm As New Form With {.Size = New Size(300, 200)}
            Dim dgvVouchers As New DataGridView With {.Dock = DockStyle.Fill, .AllowUserToAddRows = False}
            dgvVouchers.Columns.Add("bDirectPayment", "bDirectPayment")
            dgvVouchers.Columns.Add(New DataGridViewDisableButtonColumn With {.Name = "btnMoreInfo", .HeaderText = "More Info"})
            ' Each row is given (bDirectPayment, button text) in column order.
            dgvVouchers.Rows.Add(True, "More Info")
            dgvVouchers.Rows.Add(False, "More Info")
            frm.Controls.Add(dgvVouchers)
            frm.Show()
            For Each ro As DataGridViewRow In dgvVouchers.Rows
                ' This narrowing conversion from DataGridViewCell is allowed because the file
                ' leaves Option Strict off.
                Dim cb As DataGridViewDisableButtonCell = ro.Cells("btnMoreInfo")
                ' Only rows whose bDirectPayment is False are disabled, which here is row 1.
                If Not CBool(ro.Cells("bDirectPayment").Value) Then cb.Enabled = False
            Next
            Using bmp As New Bitmap(300, 200)
                ' Painting the grid draws both an enabled and a disabled button cell. The test
                ' only requires that this finishes without an exception.
                dgvVouchers.DrawToBitmap(bmp, New Rectangle(0, 0, 300, 200))
            End Using
            Assert.True(CType(dgvVouchers.Rows(0).Cells("btnMoreInfo"), DataGridViewDisableButtonCell).Enabled)
            ' The check is made on a Clone, so Clone must carry Enabled = False over to the copy.
            Assert.False(CType(dgvVouchers.Rows(1).Cells("btnMoreInfo").Clone(), DataGridViewDisableButtonCell).Enabled)
        End Using
    End Sub
    <Fact>
    Public Sub DataGridColumns_ColourTheTextAndShowTheValuesIcon()
        ' The receiving forms' product lists (ColoredTextColumn) and an icon column.
        Dim dtProduct As New DataTable("tblProductList")
        dtProduct.Columns.Add("ProductCode")
        dtProduct.Columns.Add("Icon", GetType(Integer))
        dtProduct.Rows.Add("P1", 1)
        dtProduct.Rows.Add("P2", 0)
        Using ilIcons As New ImageList With {.ImageSize = New Size(8, 8)}, frm As New Form With {.Size = New Size(300, 200)}
            For Each clr As Color In New Color() {Color.Red, Color.Blue}
                Dim bmpIcon As New Bitmap(8, 8)
                Using g As Graphics = Graphics.FromImage(bmpIcon)
                    g.Clear(clr)
                End Using
                ilIcons.Images.Add(bmpIcon)
            Next
            Dim dgProduct As New DataGrid With {.Dock = DockStyle.Fill, .DataSource = New DataView(dtProduct)}
            Dim dgtsProduct As New DataGridTableStyle With {.MappingName = "tblProductList"}
            dgtsProduct.GridColumnStyles.Add(New DataGridColoredTextBoxColumn With {.MappingName = "ProductCode", .Width = 80, .ReadOnly = True})
            dgtsProduct.GridColumnStyles.Add(New DataGridIconOnlyColumn(ilIcons) With {.MappingName = "Icon", .Width = 40, .ReadOnly = True})
            dgProduct.TableStyles.Add(dgtsProduct)
            frm.Controls.Add(dgProduct)
            frm.Show()
            Application.DoEvents()
            ' Row 0 is left unselected before drawing, so the pixels checked are not painted in
            ' selection colours.
            dgProduct.UnSelect(0)
            Using bmp As New Bitmap(dgProduct.Width, dgProduct.Height)
                dgProduct.DrawToBitmap(bmp, New Rectangle(0, 0, dgProduct.Width, dgProduct.Height))
                ' GetCellBounds takes (row, column): this is P2's ProductCode cell. A pixel 3 px
                ' in from its bottom-right corner is expected to be yellow.
                Dim rcCode As Rectangle = dgProduct.GetCellBounds(1, 0)
                Assert.Equal(Color.Yellow.ToArgb(), bmp.GetPixel(rcCode.Right - 3, rcCode.Bottom - 3).ToArgb())
                Dim rcIcon As Rectangle = dgProduct.GetCellBounds(0, 1)
                ' The centre pixel of row 0's icon cell falls inside the 8 × 8 image, so it shows
                ' that image's solid colour.
                Assert.Equal(Color.Blue.ToArgb(), bmp.GetPixel(rcIcon.X + rcIcon.Width \ 2, rcIcon.Y + rcIcon.Height \ 2).ToArgb())
                rcIcon = dgProduct.GetCellBounds(1, 1)
                Assert.Equal(Color.Red.ToArgb(), bmp.GetPixel(rcIcon.X + rcIcon.Width \ 2, rcIcon.Y + rcIcon.Height \ 2).ToArgb())
            End Using
        End Using
    End Sub
End Class
