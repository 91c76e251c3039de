' Lets users edit price book categories in a grid and sends them to a presenter that is built with
' this form as its view. When a category list is assigned, the form builds fixed grid columns,
' copies the list into a single-table DataSet and binds the grid to that table. Reading the list
' back turns each table row into a service object marked Insert or Update. The changed-only
' variant uses the DataSet's change tracking, which is why the table's changes are accepted right
' after loading. The Load event and Save button call the presenter's OnLoad and OnSave, and a save
' that succeeds or throws is followed by another load.
Imports Calritro.View
Imports Calritro.View.PriceBook
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Utility

Public Class frmPriceBookCategorySetup
    Inherits frmBase
    Implements IPriceBookCategorySetUpView

#Region "Private Control variable "

    ''' <summary>
    ''' Created on first use by the Presenter property, so any call through it makes a presenter
    ''' bound to this form.
    ''' </summary>
    Private objPresenter As Presenter.PriceBook.PriceBookCategorySetUpPresenter = Nothing
    ''' <summary>
    ''' Holds the table bound to the grid; its change tracking starts from the baseline set when the
    ''' list is loaded.
    ''' </summary>
    Private dsPriceBookCategory As DataSet

#End Region

#Region "Properties "

    Private Property Presenter() As Calritro.View.Presenter.PriceBook.PriceBookCategorySetUpPresenter
        Get
            If objPresenter Is Nothing Then
                objPresenter = New Presenter.PriceBook.PriceBookCategorySetUpPresenter(Me)
            End If
            Return objPresenter
        End Get
        Set(ByVal value As Presenter.PriceBook.PriceBookCategorySetUpPresenter)
            objPresenter = value
        End Set
    End Property

    ''' <summary>
    ''' Returns an empty DataSet rather than Nothing before any list is loaded, so the list getters
    ''' find zero tables and return an empty list.
    ''' </summary>
    Private Property DataSet() As DataSet
        Get
            If dsPriceBookCategory Is Nothing Then
                dsPriceBookCategory = New DataSet
            End If
            Return dsPriceBookCategory
        End Get
        Set(ByVal value As DataSet)
            dsPriceBookCategory = value
        End Set
    End Property

#End Region

#Region "Private Method "

    ''' <summary>
    ''' Must run before binding because AutoGenerateColumns is off; the second argument of each
    ''' column matches a column name of the table built in GetPriceBookCategoryDataSet.
    ''' </summary>
    Private Sub CreateGridColumns()

        Try

            ' Clearing first keeps repeated calls, from the Load event and from every list
            ' assignment, from adding duplicate columns.
            dgvPriceBookCategory.Columns.Clear()
            dgvPriceBookCategory.AutoGenerateColumns = False
            dgvPriceBookCategory.EnableHeadersVisualStyles = False
            dgvPriceBookCategory.RowHeadersVisible = False
            dgvPriceBookCategory.MultiSelect = False
            dgvPriceBookCategory.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            dgvPriceBookCategory.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            With dgvPriceBookCategory.Columns
                .Add(mCommon.AddDataGridViewColumn("Price Book Category ID", "ObjectID", 0, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.Text))
                .Add(mCommon.AddDataGridViewColumn("Price Book Category Name", "PriceBookCategoryName", 200, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", Nothing, 0, Nothing, False, -1, True, 50))
                .Add(mCommon.AddDataGridViewColumn("Description", "PriceBookCategoryDescription", 300, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.Text, "", Nothing, Nothing, "", "", Nothing, 0, Nothing, False, -1, True, 100))
                .Add(mCommon.AddDataGridViewColumn("Active", "IsActive", 50, DataGridViewContentAlignment.MiddleCenter, False, mCommon.GridColumnType.CheckBox))
            End With

            mCommon.GridStyling(dgvPriceBookCategory)

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' A Nothing list gives a DataSet with no tables, which makes the list setter skip binding; an
    ''' empty list gives one table with zero rows.
    ''' </summary>
    Private Function GetPriceBookCategoryDataSet(ByVal list As List(Of wsPriceBookAPI.PriceBookCategory)) As DataSet

        Try
            GetPriceBookCategoryDataSet = New DataSet

            If list Is Nothing = False Then

                GetPriceBookCategoryDataSet.Tables.Add("PriceBookCategory")
                GetPriceBookCategoryDataSet.Tables("PriceBookCategory").Columns.Add("ObjectID", GetType(Integer))
                GetPriceBookCategoryDataSet.Tables("PriceBookCategory").Columns.Add("PriceBookCategoryName", GetType(String))
                GetPriceBookCategoryDataSet.Tables("PriceBookCategory").Columns.Add("PriceBookCategoryDescription", GetType(String))
                GetPriceBookCategoryDataSet.Tables("PriceBookCategory").Columns.Add("IsActive", GetType(Boolean))

                For Each oPriceBookCategory As wsPriceBookAPI.PriceBookCategory In list
                    GetPriceBookCategoryDataSet.Tables(0).DefaultView.RowFilter = Nothing

                    Dim oRow As DataRow = GetPriceBookCategoryDataSet.Tables("PriceBookCategory").NewRow

                    oRow("ObjectID") = oPriceBookCategory.ObjectID
                    oRow("PriceBookCategoryName") = oPriceBookCategory.PriceBookCategoryName
                    oRow("PriceBookCategoryDescription") = oPriceBookCategory.PriceBookCategoryDescription
                    oRow("IsActive") = oPriceBookCategory.IsActive

                    GetPriceBookCategoryDataSet.Tables("PriceBookCategory").Rows.Add(oRow)
                Next

                ' Marks every loaded row Unchanged, so GetChanges later returns only rows the user
                ' added or edited; without it every loaded row would be sent as a change.
                GetPriceBookCategoryDataSet.AcceptChanges()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' With bOnlyChanged set, rows come from GetChanges, which returns Nothing when nothing was
    ''' edited; the check below then yields an empty list.
    ''' </summary>
    Private Function GetPriceBookCategoryObjectList(ByVal bOnlyChanged As Boolean) As List(Of wsPriceBookAPI.PriceBookCategory)

        Try
            GetPriceBookCategoryObjectList = New List(Of wsPriceBookAPI.PriceBookCategory)
            Dim dsTemp As DataSet
            If bOnlyChanged = True Then
                dsTemp = DataSet.GetChanges
            Else
                dsTemp = DataSet
            End If
            If (Not dsTemp Is Nothing) AndAlso (dsTemp.Tables.Count > 0) Then

                For Each oRow As DataRow In dsTemp.Tables("PriceBookCategory").Rows

                    Dim oPriceBookCategory As New wsPriceBookAPI.PriceBookCategory

                    ' A new grid row has DBNull as its ObjectID and becomes an Insert stamped with
                    ' the creating employee; a loaded row, for example ObjectID 12, becomes an
                    ' Update of 12.
                    If oRow("ObjectID") Is DBNull.Value OrElse oRow("ObjectID") = 0 Then
                        oPriceBookCategory.ObjectState = wsPriceBookAPI.ObjectState.Insert
                        oPriceBookCategory.CreatedUserID = cSession.LogedInEmployeeID
                    Else
                        oPriceBookCategory.ObjectID = CLng(oRow("ObjectID"))
                        oPriceBookCategory.ObjectState = wsPriceBookAPI.ObjectState.Update
                        oPriceBookCategory.LastUpdatedUserID = cSession.LogedInEmployeeID
                    End If

                    ' Blank or null names and descriptions are left unset on the object rather
                    ' than copied as empty strings.
                    If Not oRow("PriceBookCategoryName") Is DBNull.Value AndAlso oRow("PriceBookCategoryName") <> String.Empty Then
                        oPriceBookCategory.PriceBookCategoryName = CStr(oRow("PriceBookCategoryName"))
                    End If

                    If Not oRow("PriceBookCategoryDescription") Is DBNull.Value AndAlso oRow("PriceBookCategoryDescription") <> String.Empty Then
                        oPriceBookCategory.PriceBookCategoryDescription = CStr(oRow("PriceBookCategoryDescription"))
                    End If

                    ' An untouched checkbox on a new row is DBNull and is sent as inactive.
                    If oRow("IsActive") Is DBNull.Value Then
                        oPriceBookCategory.IsActive = False
                    Else
                        oPriceBookCategory.IsActive = CBool(oRow("IsActive"))
                    End If

                    ' Rows with a positive ID are always kept. A new row is kept only if its name
                    ' or its description is non-empty, so a row whose name and description are
                    ' both blank, such as one that was started and left empty, is dropped.
                    If oPriceBookCategory.ObjectID > 0 OrElse ((oPriceBookCategory.ObjectID = 0 AndAlso Not oPriceBookCategory.PriceBookCategoryName Is Nothing AndAlso Not oPriceBookCategory.PriceBookCategoryName.Equals(String.Empty)) OrElse (Not oPriceBookCategory.PriceBookCategoryDescription Is Nothing AndAlso Not oPriceBookCategory.PriceBookCategoryDescription.Equals(String.Empty))) Then
                        GetPriceBookCategoryObjectList.Add(oPriceBookCategory)
                    End If

                Next
            End If


        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region

#Region "Form events"
    ''' <summary>
    ''' Failures while building columns or loading are only reported in a message box, so the form
    ''' still opens.
    ''' </summary>
    Private Sub frmPriceBookCategorySetup_Load(sender As Object, e As EventArgs) Handles Me.Load
        Try
            CreateGridColumns()
            Presenter.OnLoad()
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
#End Region

#Region "Contorls Event "

    ''' <summary>
    ''' After a successful save, and also after an exception, the presenter reloads. If the reload
    ''' goes through the list setter, the DataSet and its change tracking are rebuilt and unsaved
    ''' edits are lost.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try

            If (Presenter.OnSave = True) Then
                Presenter.OnLoad()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
            Presenter.OnLoad()
        End Try
    End Sub

    Private Sub btnClose_Click(sender As Object, e As EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Exclamation, "calritro connect")
        End Try
    End Sub


    ''' <summary>
    ''' Every user deletion is cancelled, so the table never holds Deleted rows; reading fields of
    ''' such a row while building the object list would throw.
    ''' </summary>
    Private Sub dgvPriceBookCategory_UserDeletingRow(sender As Object, e As DataGridViewRowCancelEventArgs) Handles dgvPriceBookCategory.UserDeletingRow
        e.Cancel = True
    End Sub

#End Region

#Region "Interface Implementation"

    ''' <summary>
    ''' The three message properties differ only in icon: Error, Information and Warning.
    ''' </summary>
    WriteOnly Property ErrorMessage() As String Implements IServiceBaseView.ErrorMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Set
    End Property

    WriteOnly Property ShowMessage() As String Implements IServiceBaseView.ShowMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Set
    End Property

    WriteOnly Property ValidationMessage() As String Implements IServiceBaseView.ValidationMessage
        Set(ByVal value As String)
            MessageBox.Show(value, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Warning)
        End Set
    End Property

    ''' <summary>
    ''' The getter returns every row, not only edits. Assigning Nothing removes the columns. Any
    ''' other value rebuilds the columns and replaces the DataSet, which discards earlier change
    ''' tracking.
    ''' </summary>
    Property PriceBookCategoryList() As System.Collections.Generic.List(Of wsPriceBookAPI.PriceBookCategory) Implements IPriceBookCategorySetUpView.PriceBookCategoryList
        Get

            Return GetPriceBookCategoryObjectList(False)

        End Get
        Set(ByVal value As System.Collections.Generic.List(Of wsPriceBookAPI.PriceBookCategory))

            ' The grid is unbound before its columns are cleared and rebuilt, so they are not
            ' changed while the grid is bound to the old table.
            dgvPriceBookCategory.DataSource = Nothing

            If value Is Nothing Then

                dgvPriceBookCategory.Columns.Clear()

            Else

                CreateGridColumns()
                DataSet = GetPriceBookCategoryDataSet(value)

                If (Not DataSet Is Nothing) AndAlso (DataSet.Tables.Count > 0) Then

                    dgvPriceBookCategory.DataSource = DataSet.Tables(0)

                End If
            End If

        End Set
    End Property

    ''' <summary>
    ''' The getter returns only added or modified rows; anything assigned to this property is
    ''' ignored.
    ''' </summary>
    Property ChangedPriceBookCategoryList() As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCategory) Implements Calritro.View.PriceBook.IPriceBookCategorySetUpView.ChangedPriceBookCategoryList
        Get

            Return GetPriceBookCategoryObjectList(True)

        End Get
        Set(ByVal value As System.Collections.Generic.List(Of Calritro.View.Common.wsPriceBookAPI.PriceBookCategory))

        End Set
    End Property

    ''' <summary>
    ''' The integer is assigned straight to StartPosition; with showDialog set, the call blocks
    ''' until the form closes.
    ''' </summary>
    Public Overloads Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = FormStartPosition.CenterScreen) Implements IServiceBaseView.LoadForm
        Me.StartPosition = iFormStartPosition
        If showDialog Then
            Me.ShowDialog()
        Else
            Me.Show()
        End If
    End Sub

    ''' <summary>
    ''' Returns True only when the user answers Yes; closing the box any other way counts as No.
    ''' </summary>
    Public Function Confirm(ByVal confirmationMsg As String) As Boolean Implements IServiceBaseView.Confirm
        Try
            Return (MessageBox.Show(confirmationMsg, "calritro connect", MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes)
        Catch ex As Exception
            Throw ex
        End Try
    End Function


#End Region

End Class
