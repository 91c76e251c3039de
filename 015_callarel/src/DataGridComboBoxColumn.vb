' Turns a DataGrid text column into a drop-down column. When a cell enters edit, communication
' types are loaded into a combo, which is placed over the cell's hidden text box. Choosing an item
' raises SelectionChangeCommitted, which sets _isEditing and tells the grid the cell changed. The
' value is then written back once, either in Commit or when the combo loses focus, whichever comes
' first; _isEditing is cleared after the write. Each write stores the combo text in the cell. If a
' key column was given, it also stores the selected item's ID in that column of the bound row.
Option Compare Text
Imports System.Windows.Forms
Imports System.Drawing
Imports Calritro.View.Common
Public Class DataGridComboBoxColumn : Inherits DataGridTextBoxColumn
    Public WithEvents ColumnComboBox As NoKeyUpCombo
    ''' <summary>
    ''' Edit saves the data source and row number here, because the Leave handler gets no row
    ''' information from its event.
    ''' </summary>
    Private WithEvents _source As CurrencyManager = Nothing
    Private _rowNum As Integer
    Private _isEditing As Boolean = False
    Private _KeyColumn As String = ""
    Public Sub New()

        ColumnComboBox = New NoKeyUpCombo()
        AddHandler ColumnComboBox.Leave, AddressOf LeaveComboBox

        AddHandler ColumnComboBox.SelectionChangeCommitted, AddressOf ComboStartEditing
    End Sub
    ''' <summary>
    ''' KeyColumn names a column in the bound row that receives the ID of the combo's selected item
    ''' when editing ends. An empty name skips that write.
    ''' </summary>
    Public Sub New(ByVal KeyColumn As String)
        
        _KeyColumn = KeyColumn

        ColumnComboBox = New NoKeyUpCombo()
        AddHandler ColumnComboBox.Leave, AddressOf LeaveComboBox

        AddHandler ColumnComboBox.SelectionChangeCommitted, AddressOf ComboStartEditing
    End Sub
    Private Sub TestMouse(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ColumnComboBox.Cursor = Cursors.Hand
    End Sub
    Private Sub TestPaint(ByVal sender As Object, ByVal e As PaintEventArgs)
        ColumnComboBox.Cursor = Cursors.Hand
    End Sub
    Protected Overrides Sub Edit(ByVal source As CurrencyManager, ByVal rowNum As Integer, ByVal bounds As Rectangle, ByVal readOnly1 As Boolean, ByVal instantText As String, ByVal cellIsVisible As Boolean)

        MyBase.Edit(source, rowNum, bounds, readOnly1, instantText, cellIsVisible)


        _rowNum = rowNum
        _source = source

        ' The item list is fetched and rebuilt on every edit, and the first item is selected
        ' before the cell's own text is copied in.
        CommunicationTypeList()

        ColumnComboBox.Parent = TextBox.Parent

        ColumnComboBox.Location = TextBox.Location

        ' The combo takes the cell's width but keeps its own height.
        ColumnComboBox.Size = New Size(TextBox.Size.Width, ColumnComboBox.Size.Height)

        ColumnComboBox.Text = TextBox.Text

        ' The cell text box is always hidden while editing. The combo covers the cell only when
        ' the cell is editable.
        TextBox.Visible = False

        ' When the column or cell is read-only, the text box is hidden and the combo is not shown either.
        If Not readOnly1 AndAlso Not MyBase.ReadOnly Then
            ColumnComboBox.Visible = True

            ColumnComboBox.BringToFront()

            ColumnComboBox.Focus()

        End If
    End Sub
    Protected Overrides Function Commit(ByVal dataSource As CurrencyManager, ByVal rowNum As Integer) As Boolean
        ' If no selection was committed, nothing is written and the cell keeps its value. True is
        ' still returned.
        If _isEditing Then
            _isEditing = False
            SetColumnValueAtRow(dataSource, rowNum, ColumnComboBox.Text)
            If _KeyColumn <> "" Then
                ' The bound list item is reached late-bound through .Row, so the list must expose
                ' DataRow objects, for example DataRowView items.
                dataSource.List(rowNum).Row(_KeyColumn) = CType(ColumnComboBox.SelectedItem, cListItems).ID
            End If
        End If
        Return True
    End Function
    Private Sub ComboStartEditing(ByVal sender As Object, ByVal e As EventArgs)

        _isEditing = True

        ' Notifying the grid makes it treat the cell as changed, so it will later call Commit for
        ' this row.
        MyBase.ColumnStartedEditing(sender)

    End Sub
    Private Sub LeaveComboBox(ByVal sender As Object, ByVal e As EventArgs)

        If _isEditing Then

            ' This covers the case where focus leaves the combo before the grid calls Commit. It
            ' writes to the row that was saved in Edit.
            SetColumnValueAtRow(_source, _rowNum, ColumnComboBox.Text)
            If _KeyColumn <> "" Then

                _source.List(_rowNum).Row(_KeyColumn) = CType(ColumnComboBox.SelectedItem, cListItems).ID
            End If
            _isEditing = False
            ' Repaints the column so that the new cell text shows.
            Invalidate()
        End If

        ' The combo is hidden on every Leave, whether or not a value was written.
        ColumnComboBox.Hide()
    End Sub
    Private Sub CommunicationTypeList()
        Try
         
            Dim ds As DataSet = Common.oWS.CommunicationTypeList(0, cSession.DealerCode)

            ColumnComboBox.Items.Clear()

            For Each dr As DataRow In ds.Tables(0).Rows

                Dim item As New cListItems()
                With item
                    .ID = CInt(dr("CommunicationTypeID"))
                    ' Each item takes its ID from CommunicationTypeID and its display value from
                    ' the trimmed Name of each row in the first result table.
                    .Value = Trim(dr("Name"))
                End With

                ColumnComboBox.Items.Add(item)
            Next
            ' An empty result table leaves nothing selected, because index 0 does not exist.
            If ColumnComboBox.Items.Count > 0 Then
                ColumnComboBox.SelectedIndex = 0
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class
