' Shows the customer records in the first table of a caller-supplied DataSet as a read-only grid
' and opens the detail view of whichever record's reference link is clicked. The constructor only
' stores the DataSet and customer row. The Load event defines the grid's columns and then binds
' the table's default view. A click on the Customer Reference link reads CustomerTypeID and
' CustomerID from the current row and sends the ID to a dealer dialog, the B2B web opener or a
' customer dialog, depending on the type. Option Compare Text makes the column-name test in the
' click handler case-insensitive.
Option Compare Text
Public Class frmDuplicates
    Inherits frmBase
#Region "Variable"
    ''' <summary>
    ''' Only Tables(0) of this DataSet is read; a DataSet with no tables makes binding fail into the
    ''' error message.
    ''' </summary>
    Private dsMain As DataSet
    Private dvSearchData As DataView
    Private bDublicateSystemSetting As Boolean = False
    Private miSaleOrderChannel As SaleOrderChannel
    ''' <summary>
    ''' Handed to the customer form; when it is Nothing, clicking a trader row opens nothing.
    ''' </summary>
    Private drSaleCustomer As DataRow
#End Region

#Region "Form Events"

    ''' <summary>
    ''' Keeps references only, so the grid shows no data until the Load event runs.
    ''' </summary>
    Public Sub New(ByVal LoadDS As DataSet, ByVal SaleOrderChannel As SaleOrderChannel, ByVal drCustomer As DataRow)
        MyBase.New()
        Try
            ' Add any initialization after the InitializeComponent() call.
            InitializeComponent()
            Me.dsMain = LoadDS
            miSaleOrderChannel = SaleOrderChannel
            drSaleCustomer = drCustomer
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindSearchResult()
        Try
            ' The table's shared DefaultView is bound, and the three flags make the view refuse
            ' edits, deletes and new rows coming from the grid.
            dvSearchData = Me.dsMain.Tables(0).DefaultView
            With dvSearchData
                .AllowDelete = False
                .AllowEdit = False
                .AllowNew = False
            End With
            dgvResults.DataSource = dvSearchData
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub CreateGridColumnStyle()
        Try
            GridStyling(dgvResults)
            With dgvResults
                .AllowUserToAddRows = True
                .AllowUserToDeleteRows = False
                ' With auto-generation off, only the four columns below appear, and each data
                ' property name must match a column of Tables(0).
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                With .Columns
                    .Clear()
                    ' The click handler only reacts to a column named CustomerReference, so this
                    ' column's name and that check must stay in step.
                    .Add(AddDataGridViewColumn("Customer Reference", "CustomerReference", 120, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.LinkLabelColumn))
                    .Add(AddDataGridViewColumn("Name", "CustomerName", 250, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
                    .Add(AddDataGridViewColumn("Post Code", "PostCode", 80, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
                    .Add(AddDataGridViewColumn("Note", "note", 280, DataGridViewContentAlignment.MiddleLeft, False, GridColumnType.TextColumn))
                End With
            End With
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub LoadData()
        Try
            ' Columns are defined before binding so that the view binds into the fixed set of four
            ' columns.
            Call CreateGridColumnStyle()
            Call BindSearchResult()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Controls Events :"
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub frmDuplicates_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.FormBorderStyle = FormBorderStyle.FixedSingle
            Me.MaximizeBox = False
            LoadData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub dgvResults_CellContentClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvResults.CellContentClick
        ' A negative RowIndex means the header was clicked, so header clicks are ignored.
        If e.RowIndex >= 0 AndAlso dgvResults.Columns(e.ColumnIndex).Name = "CustomerReference" Then
            Try
                Dim bNewCopy As Boolean
                Dim bm As BindingManagerBase
                Dim iCustomerTypeID, iCustomerID As Integer
                bNewCopy = True
                ' The record is read from the binding's current position rather than from
                ' e.RowIndex, which relies on the clicked row being current.
                bm = Me.BindingContext(dvSearchData)
                ' A non-numeric or empty ID leaves the value at 0. For example, a blank
                ' CustomerTypeID gives 0, which falls to Case Else and opens the customer form.
                If Integer.TryParse(CType(bm.Current, DataRowView).Item("CustomerTypeID").ToString(), Nothing) = True Then
                    iCustomerTypeID = Integer.Parse(CType(bm.Current, DataRowView).Item("CustomerTypeID").ToString())
                End If
                If Integer.TryParse(CType(bm.Current, DataRowView).Item("CustomerID").ToString(), Nothing) = True Then
                    iCustomerID = Integer.Parse(CType(bm.Current, DataRowView).Item("CustomerID").ToString())
                End If
                Select Case iCustomerTypeID
                    Case enumCutomerType.Trader
                        If Not drSaleCustomer Is Nothing Then
                            Dim objDealer As New frmDealer(iCustomerID, bNewCopy)
                            ' bNewCopy is set True above, so the dealer dialog is always shown
                            ' here.
                            If bNewCopy = True Then
                                objDealer.DealerID = iCustomerID
                                objDealer.SalestarOwner = Me
                                objDealer.StartPosition = FormStartPosition.CenterParent
                                objDealer.ShowDialog()
                            Else
                            End If
                            objDealer.Dispose()
                        End If
                    Case enumCutomerType.B2B
                        ' B2B customers open through the web application instead of a modal
                        ' dialog.
                        OpenB2BCustomerFromWebApplication(iCustomerID, Me)
                        Return
                    Case Else
                        Dim objCust As New frmCustomer()
                        objCust.CustomerID = iCustomerID
                        objCust.SalestarOwner = Me
                        objCust.StartPosition = FormStartPosition.CenterParent
                        ' Passes the same customer row that the form received at construction.
                        objCust.CustomerDataRow = drSaleCustomer
                        objCust.ShowDialog()
                        objCust.Dispose()
                End Select

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            End Try
        End If
    End Sub
#End Region
End Class
