' Shows the first table of a caller-supplied DataSet in an editable grid so supplier product codes
' can be entered, then sends the changed rows to a web service. The caller sets dsData,
' iSupplierID, sSupplier and the indexed title before the form loads. Load builds the grid columns
' and binds the table's default view. The owner form's type decides which columns appear, whether
' Save is visible and what closing reports back. Saving copies the pending changes, stamps session
' values onto them and posts the copy.
Option Compare Text
Public Class frmConnectionExportSupplierProduct
#Region "      Constructor       "
    Dim miSupplierID As Integer
    Dim msSupplier As String
    ''' <summary>
    ''' Holds the DataSet assigned through dsData; the grid edits its first table's rows in place,
    ''' so those rows carry the change state that saving reads.
    ''' </summary>
    Dim mdsProductSupplierUpdate As DataSet
    Dim mdvSearchData As DataView
    Dim msDealerConnectionURL As String
    Dim msDealerCode As String
    Dim bDealerConnection As Boolean
    Dim msTitle As String
    Dim miTitleType As Integer
    Public Property dsData() As DataSet
        Get
            Return mdsProductSupplierUpdate
        End Get
        Set(ByVal Value As DataSet)
            mdsProductSupplierUpdate = Value
        End Set
    End Property
    Public Property iSupplierID() As Integer
        Get
            Return miSupplierID
        End Get
        Set(ByVal sValue As Integer)
            miSupplierID = sValue
        End Set
    End Property

    Public Property sSupplier() As String
        Get
            Return msSupplier
        End Get
        Set(ByVal sValue As String)
            msSupplier = sValue
        End Set
    End Property
    ''' <summary>
    ''' The Get ignores its index. The Set stores both the title and the index as miTitleType, which
    ''' picks the grid layout, so a caller writes frm(2) = "some title".
    ''' </summary>
    Default Property sTitle(ByVal iTitleType As Integer) As String
        Get
            sTitle = msTitle
        End Get
        Set(ByVal Value As String)
            msTitle = Value
            miTitleType = iTitleType
        End Set
    End Property
    ''' <summary>
    ''' The getter converts the Boolean field to a String, and the setter converts the assigned
    ''' String back to Boolean, so a value such as "True" is expected. The URL and code arguments
    ''' are stored only when the property is set.
    ''' </summary>
    Property DealerConnection(ByVal sDealerConnectionURL As String, ByVal sDealerCode As String) As String
        Get
            DealerConnection = bDealerConnection
        End Get
        Set(ByVal Value As String)
            bDealerConnection = Value
            msDealerConnectionURL = sDealerConnectionURL
            msDealerCode = sDealerCode
        End Set
    End Property
#End Region

#Region "       Events      "
    ''' <summary>
    ''' CreateGridStyle runs here and again inside BindSerchData; the columns are cleared first each
    ''' time, so they are not duplicated. A dealer-details owner gets a translated title and no Save
    ''' button, so that path only views data.
    ''' </summary>
    Private Sub frmConnectionExportSupplierProduct_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Call CreateGridStyle()
            Call BindSerchData()
            lblSupplier.Text = sSupplier
            If TypeOf (Me.CalritroOwner) Is frmDealerConnectionDetails Then
                Me.Text = Calritro.View.Common.mCommon.TranslateText(msTitle, "")
                btnSave.Visible = False
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' For an export owner, mbSupProAdded is set to False so the owner sees that nothing was saved.
    ''' With any other owner type the button does nothing.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            If TypeOf (Me.CalritroOwner) Is frmConnectionExport Then
                DirectCast(Me.CalritroOwner, frmConnectionExport).mbSupProAdded = False
                Me.Close()
            ElseIf TypeOf (Me.CalritroOwner) Is frmDealerConnectionDetails Then
                Me.Close()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            Call SaveProductSupplerChangers()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Text editors are capped at 50 characters only in columns with no format string; formatted
    ''' columns keep the default length.
    ''' </summary>
    Private Sub dgvDetails_EditingControlShowing(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles dgResult.EditingControlShowing
        Try
            If TypeOf e.Control Is TextBox Then
                If e.CellStyle.Format.Length = 0 Then
                    DirectCast(e.Control, TextBox).MaxLength = 50
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Sorting redraws the rows, so the editable-cell colouring is applied again.
    ''' </summary>
    Private Sub dgResult_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgResult.Sorted
        Try
            mCommon.GridStylingSetEditableColor(dgResult)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

#Region "       Methos      "
    ''' <summary>
    ''' The view allows edits but no adds or deletes, so grid changes become Modified rows in the
    ''' DataSet, which GetChanges later collects. If dsData is Nothing the grid stays unbound but is
    ''' still styled.
    ''' </summary>
    Private Function BindSerchData() As Boolean
        Try
            CreateGridStyle()
            If mdsProductSupplierUpdate IsNot Nothing Then
                mdvSearchData = mdsProductSupplierUpdate.Tables(0).DefaultView
                With mdvSearchData
                    .AllowDelete = False
                    .AllowEdit = True
                    .AllowNew = False
                End With
                Me.dgResult.DataSource = mdvSearchData
            End If
            mCommon.GridStylingSetEditableColor(Me.dgResult)
        Catch Ex As Exception
            Throw Ex
        End Try
    End Function
    ''' <summary>
    ''' AutoGenerateColumns is off, so only the columns added here are shown, each bound by its data
    ''' property name ("Name", "SupplierProductCode", "SupplierProductID").
    ''' </summary>
    Private Function CreateGridStyle()
        Try
            mCommon.GridStyling(dgResult)
            dgResult.AllowUserToAddRows = False
            dgResult.AllowUserToDeleteRows = True
            dgResult.AutoGenerateColumns = False
            dgResult.MultiSelect = False
            dgResult.SelectionMode = DataGridViewSelectionMode.CellSelect
            dgResult.AllowUserToResizeColumns = True
            dgResult.DefaultCellStyle.WrapMode = DataGridViewTriState.True
            With dgResult.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Product Name", "Name", 300, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' A dealer-details owner with title type 1 shows Product Name alone. With type 2
                ' it adds "Product Code". Every other case, including an export owner, adds the
                ' supplier code and ID columns.
                If TypeOf (Me.CalritroOwner) Is frmDealerConnectionDetails And miTitleType = 1 Then
                    ' dont show anything
                ElseIf TypeOf (Me.CalritroOwner) Is frmDealerConnectionDetails And miTitleType = 2 Then
                    .Add(mCommon.AddDataGridViewColumn("Product Code", "SupplierProductCode", 275, DataGridViewContentAlignment.MiddleLeft, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                Else
                    .Add(mCommon.AddDataGridViewColumn("Supplier Product Code", "SupplierProductCode", 275, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(mCommon.AddDataGridViewColumn("Supplier Product ID", "SupplierProductID", 275, DataGridViewContentAlignment.MiddleLeft, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
            End With

        Catch Ex As Exception
            Throw Ex
        End Try
    End Function
    Private Sub SaveProductSupplerChangers()
        Try
            Dim drRow As DataRow
            Dim sSearchWord As String = ""
            ' At least one row must have a non-null SupplierProductCode that differs from
            ' sSearchWord; otherwise the user is asked to enter codes.
            If mdsProductSupplierUpdate.Tables(0).Select("SupplierProductCode IS NOT NULL AND SupplierProductCode <>'" & sSearchWord & "'").Length > 0 Then
                ' GetChanges returns a separate DataSet holding only changed rows, or Nothing when
                ' there are none, which leads to the same prompt. Stamping values on this copy
                ' leaves the bound rows untouched.
                Dim dsChangers As DataSet = mdsProductSupplierUpdate.GetChanges
                If dsChangers IsNot Nothing Then
                    For Each drRow In dsChangers.Tables(0).Rows
                        ' A null SupplierProductID marks a product with no supplier link yet, so
                        ' the row is filled with defaults. AcceptChanges sets it to Unchanged
                        ' first, because ADO.NET's SetAdded only accepts an Unchanged row; the row
                        ' is then posted as an insert rather than an update.
                        If IsDBNull(drRow("SupplierProductID")) Then
                            drRow("CountryID") = Calritro.View.Common.cSession.LogedInCountryID
                            drRow("SupplierID") = miSupplierID
                            drRow("bActive") = 1
                            drRow("bDefaultSupplier") = 0
                            drRow("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                            drRow.AcceptChanges()
                            drRow.SetAdded()
                        Else
                            ' Rows that already have an ID stay Modified and only get the editing
                            ' employee stamped.
                            drRow("UpdatedEmployeeID") = Calritro.View.Common.cSession.LogedInEmployeeID
                        End If

                    Next
                    ' Only an export owner sends the changes, passing the session's dealer code
                    ' with them.
                    If TypeOf Me.CalritroOwner Is frmConnectionExport Then
                        Calritro.View.Common.Common.oWS.SaveProductSupplier(dsChangers, Calritro.View.Common.cSession.DealerCode)
                    ElseIf TypeOf Me.CalritroOwner Is frmDealerConnectionDetails Then

                    End If
                    mCommon.MsgBox("Saved successfully.", MsgBoxStyle.Information, "calritro connect")
                    ' Tells the export owner that rows were saved before the form closes.
                    CType(Me.CalritroOwner, frmConnectionExport).mbSupProAdded = True
                    Me.Close()
                Else
                    mCommon.MsgBox("Please enter supplier product codes.", MsgBoxStyle.Information, "calritro connect")
                End If
            Else
                mCommon.MsgBox("Please enter supplier product codes.", MsgBoxStyle.Information, "calritro connect")
            End If

        Catch ex As Exception
            ' Errors are shown here and not rethrown, so the catch in btnSave_Click is not reached
            ' by save failures.
            MessageBox.Show(ex.Message(), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub
#End Region

End Class
