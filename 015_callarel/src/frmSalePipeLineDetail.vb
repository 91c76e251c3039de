' Shows a grid of the documents behind one sale pipeline figure, picked by pipeline stage, channel
' and employee. The constructor only stores those filters. Loading the form sets the title, builds
' the description label from SectionType, Discription and StatusType, defines the grid columns,
' and then fetches rows from the web service. LoadData splits the returned rows by DocumentType,
' tags each group with an icon in a new DocImage column, merges the groups into one table and
' binds it sorted by date. ChangeRowColor paints disconnected and credit note rows red after
' binding and again after every sort. Option Compare Text makes this file's string comparisons,
' such as the Trim = "" tests, ignore case.
Option Compare Text
Imports Calritro.View.Common.mCommon

Public Class frmSalePipeLineDetail
    ''' <summary>
    ''' The pipeline stage of the figure. It is sent to the service, decides whether the Age column
    ''' is added, and picks the section and status wording of the label.
    ''' </summary>
    Private miColumnType As SalePipeLineType
    ''' <summary>
    ''' Sent to the service. Discription looks up a channel name only when this is greater than
    ''' zero.
    ''' </summary>
    Private miChannelID As Int32
    ''' <summary>
    ''' Sent to the service. Discription looks up the employee's full name only when this is greater
    ''' than zero.
    ''' </summary>
    Private miEmployeeID As Int32
    ''' <summary>
    ''' Passed unchanged to the service call in LoadData and used nowhere else here.
    ''' </summary>
    Private mbUseDealerPriceasCost As Boolean

    ''' <summary>
    ''' These values match the DocumentType codes that LoadData filters on. ChangeRowColor compares
    ''' the first grid cell against them.
    ''' </summary>
    Private Enum ListType
        Disconnected = -2
        SaleOrder = -1
        Connection = 0
        Invoice = 1
        CreditNote = 2

    End Enum
    ''' <summary>
    ''' One bitmap per document type, created once per form instance. LoadData uses each bitmap as a
    ''' column default, so every row of a type holds the same image object.
    ''' </summary>
    Dim SALEORDERPIC = New System.Drawing.Bitmap(WinResourceFile.ss_sub_sale_16)
    Dim INVOICEPIC = New System.Drawing.Bitmap(WinResourceFile.ss_sub_invoice_16)
    Dim CREDITNOTEPIC = New System.Drawing.Bitmap(WinResourceFile.ss_sub_credit_note_16)
    Dim CONNECTIONPIC = New System.Drawing.Bitmap(WinResourceFile.ss_sub_connected_16)
    Dim DISCONNECTEDPIC = New System.Drawing.Bitmap(WinResourceFile.ss_sub_disconnected_clawback_16)

    ''' <summary>
    ''' ColumnType arrives as an integer and is stored as a SalePipeLineType. Nothing is fetched
    ''' here; the grid fills only when the Load event runs.
    ''' </summary>
    Public Sub New(ByVal ColumnType As Int32, ByVal ChannelID As Int32, ByVal EmployeeID As Int32, ByVal UseDealerPriceasCost As Boolean)
        InitializeComponent()
        miColumnType = ColumnType
        miChannelID = ChannelID
        miEmployeeID = EmployeeID
        mbUseDealerPriceasCost = UseDealerPriceasCost
    End Sub
    ''' <summary>
    ''' IniSettings shows its own errors, so this handler only sees failures that escape it.
    ''' </summary>
    Private Sub frmSalePipeLineDetail_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            IniSettings()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
        End Try
    End Sub
    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Colours are set on grid cells, not in the bound data, so they are painted again after a sort
    ''' reorders the rows.
    ''' </summary>
    Private Sub dgvDetail_Sorted(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgvDetail.Sorted
        Try
            ChangeRowColor()
        Catch ex As Exception 'may be there are no columns yet
        End Try

    End Sub
    ''' <summary>
    ''' The steps must run in this order: the columns must exist before LoadData binds the grid.
    ''' AutoGenerateColumns is off, so a field appears only through a column defined here.
    ''' </summary>
    Private Sub IniSettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(GetResourceString("frmSalePipeLineDetail_Text"), "")


            ' For example, ClosedSale with no employee or channel gives "Cancelled Sales - All
            ' Channels - Previous Month".
            lblDescription.Text = SectionType() & " - " & Discription() & " - " & StatusType()
            GridStyling(dgvDetail)
            CreateGridColumnStyle()
            LoadData()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
        End Try
    End Sub


    Private Sub CreateGridColumnStyle()
        Try
            dgvDetail.AutoGenerateColumns = False
            dgvDetail.EnableHeadersVisualStyles = False
            dgvDetail.RowHeadersVisible = False
            dgvDetail.AllowUserToAddRows = False
            dgvDetail.AllowUserToDeleteRows = False
            dgvDetail.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            With dgvDetail.Columns
                .Clear()
                ' This column must stay first, because ChangeRowColor reads the document type from
                ' Cells(0). Putting a column before it would move the red highlighting onto the
                ' wrong values.
                .Add(AddDataGridViewColumn("", "DocumentType", 20, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, False, 0, Nothing))
                ' Shows the bitmap that LoadData stores in each row's DocImage field.
                .Add(AddDataGridViewColumn("", "DocImage", 25, DataGridViewContentAlignment.NotSet, True, GridColumnType.ImageColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Reference", "Reference", 100, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Channel", "Channel", 80, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                .Add(AddDataGridViewColumn("Date", "DocumentDate", 75, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                ' Only stages whose enum value is at or below CreatedInvoice get an Age column.
                ' Which stages that covers depends on how SalePipeLineType is numbered.
                If miColumnType <= SalePipeLineType.CreatedInvoice Then 'day diffence
                    .Add(AddDataGridViewColumn("Age (Days)", "Age", 50, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                .Add(AddDataGridViewColumn("Customer/Dealer", "Customer", 200, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Sale Person/Dealer Manager", "Employee", 200, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(AddDataGridViewColumn("Status", "Status", 150, DataGridViewContentAlignment.NotSet, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                ' The format is the session currency symbol followed by "0", so profit is rounded
                ' to whole units. With "$", a value of 1234.6 shows as $1235.
                .Add(AddDataGridViewColumn("Gross Profit", "GP", 75, DataGridViewContentAlignment.TopRight, True, GridColumnType.TextColumn, Calritro.View.Common.cSession.CurrencySymbol & "0", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
        End Try

    End Sub
    ''' <summary>
    ''' Errors show in a message box and leave the grid as it was.
    ''' </summary>
    Private Sub LoadData()
        Try
            Dim oDS As New DataSet
            Dim oRootDS As DataSet
            Dim bCheckItemList As Boolean = True
            ' The permission result goes to the service as its last argument; the True initialiser
            ' is always overwritten.
            bCheckItemList = mCommon.EmployeeAccessPermited(1058, False)
            oRootDS = Calritro.View.Common.Common.oWS.SalePipeLineDetail(miColumnType, miChannelID, miEmployeeID, mbUseDealerPriceasCost, Calritro.View.Common.cSession.DealerCode, bCheckItemList)

            If Not (oRootDS Is Nothing OrElse oRootDS.Tables(0) Is Nothing) Then

                ' Each block copies one type's rows into a fresh DataSet. Merging rows creates a
                ' table there with the source table's name and schema, and the DocImage column is
                ' then added to that table. Rows whose DocumentType is not one of the five codes
                ' are dropped.
                If oRootDS.Tables(0).Select("DocumentType =" & -1).Length > 0 Then 'SALE  ORDER
                    Dim oDS1 As New DataSet
                    oDS1.Merge(oRootDS.Tables(0).Select("DocumentType =" & -1))
                    Dim oDT As DataTable = oDS1.Tables(0)
                    Dim col As DataColumn
                    ' Adding a column with a default to a table that already has rows fills those
                    ' rows with the default, so every sale order row gets SALEORDERPIC.
                    col = New DataColumn("DocImage")
                    col.DataType = Type.GetType("System.Object")
                    col.AllowDBNull = False
                    col.DefaultValue = SALEORDERPIC
                    oDT.Columns.Add(col)

                    ' Every group's table has the source table's name. The first merge creates the
                    ' table in oDS, DocImage included, and later merges append their rows to it.
                    oDS.Merge(oDT)
                End If

                If oRootDS.Tables(0).Select("DocumentType =" & 1).Length > 0 Then 'INVOICE
                    Dim oDS1 As New DataSet
                    oDS1.Merge(oRootDS.Tables(0).Select("DocumentType =" & 1))
                    Dim oDT As DataTable = oDS1.Tables(0)

                    Dim col As DataColumn
                    col = New DataColumn("DocImage")
                    col.DataType = Type.GetType("System.Object")
                    col.AllowDBNull = False
                    col.DefaultValue = INVOICEPIC
                    oDT.Columns.Add(col)

                    oDS.Merge(oDT)
                End If

                If oRootDS.Tables(0).Select("DocumentType =" & 2).Length > 0 Then 'CREDIT NOTE
                    Dim oDS1 As New DataSet
                    oDS1.Merge(oRootDS.Tables(0).Select("DocumentType =" & 2))
                    Dim oDT As DataTable = oDS1.Tables(0)

                    Dim col As DataColumn
                    col = New DataColumn("DocImage")
                    col.DataType = Type.GetType("System.Object")
                    col.AllowDBNull = False
                    col.DefaultValue = CREDITNOTEPIC
                    oDT.Columns.Add(col)

                    oDS.Merge(oDT)
                End If


                ' Merge order only sets insertion order, since the bound view is sorted by date
                ' afterwards.
                If oRootDS.Tables(0).Select("DocumentType =" & 0).Length > 0 Then 'CONNECTION
                    Dim oDS1 As New DataSet
                    oDS1.Merge(oRootDS.Tables(0).Select("DocumentType =" & 0))
                    Dim oDT As DataTable = oDS1.Tables(0)

                    Dim col As DataColumn
                    col = New DataColumn("DocImage")
                    col.DataType = Type.GetType("System.Object")
                    col.AllowDBNull = False
                    col.DefaultValue = CONNECTIONPIC
                    oDT.Columns.Add(col)

                    oDS.Merge(oDT)
                End If

                If oRootDS.Tables(0).Select("DocumentType =" & -2).Length > 0 Then 'DISCONNECTED
                    Dim oDS1 As New DataSet
                    oDS1.Merge(oRootDS.Tables(0).Select("DocumentType =" & -2))
                    Dim oDT As DataTable = oDS1.Tables(0)

                    Dim col As DataColumn
                    col = New DataColumn("DocImage")
                    col.DataType = Type.GetType("System.Object")
                    col.AllowDBNull = False
                    col.DefaultValue = DISCONNECTEDPIC
                    oDT.Columns.Add(col)

                    oDS.Merge(oDT)
                End If


                ' oDS has no tables when none of the five document types came back; the grid is
                ' then left unbound.
                If Not (oDS Is Nothing) AndAlso oDS.Tables.Count > 0 Then
                    ' Sorting the DefaultView orders the grid ascending by DocumentDate without
                    ' reordering the table's rows.
                    oDS.Tables(0).DefaultView.Sort = "DocumentDate"
                    dgvDetail.DataSource = oDS.Tables(0).DefaultView

                    ChangeRowColor()

                End If
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Errors are swallowed, so a colouring failure never interrupts loading or sorting.
    ''' </summary>
    Private Sub ChangeRowColor()
        'change row color to red of disconnected connection and credit note
        Try
            For Each r As DataGridViewRow In dgvDetail.Rows
                ' Compares the bound DocumentType in the first cell with the codes -2 and 2. Or
                ' evaluates both sides even when the first matches.
                If (r.Cells(0).Value = ListType.Disconnected) Or (r.Cells(0).Value = ListType.CreditNote) Then
                    For Each c As DataGridViewCell In r.Cells
                        c.Style.ForeColor = Drawing.Color.Red
                    Next
                End If
            Next
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Gives the first part of the label: open stages become Pipeline, ClosedSale and
    ''' ClosedCancelled become Cancelled Sales, and ClosedConnected and ClosedInvoiced become
    ''' Fulfilled Sales. A stage in none of these lists falls out of the Select and returns Nothing,
    ''' which the &amp; in IniSettings joins as empty text.
    ''' </summary>
    Private Function SectionType() As String
        Try
            Select Case miColumnType
                Case SalePipeLineType.CreatedSaleOrder, SalePipeLineType.AwaitingManagementApproval, SalePipeLineType.AwaitingClientApproval, SalePipeLineType.AwaitingStockAllocation, SalePipeLineType.AwaitingDespatch, SalePipeLineType.AwaitingConnection, SalePipeLineType.CreatedInvoice
                    Return "Pipeline"
                Case SalePipeLineType.ClosedSale, SalePipeLineType.ClosedCancelled

                    Return "Cancelled Sales"

                Case SalePipeLineType.ClosedConnected, SalePipeLineType.ClosedInvoiced
                    Return "Fulfilled Sales"


            End Select

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Builds the middle part of the label from the employee's full name and the channel name held
    ''' in session data. With name P and channel C it returns "P(C)"; with only one of them it
    ''' returns that one; with neither it returns "All Channels".
    ''' </summary>
    Private Function Discription() As String
        Try
            Dim strPersonReference As String = ""
            Dim strChannelReference As String = ""
            If miEmployeeID > 0 Then
                ' The same Select runs twice, first to check that a match exists and then to take
                ' the first match. A null FullName becomes empty text.
                If Not (Calritro.View.Common.cSession.EmployeeData.Tables(0) Is Nothing OrElse Calritro.View.Common.cSession.EmployeeData.Tables(0).Select("EmployeeID =" & miEmployeeID).Length <= 0) Then
                    Dim dr As DataRow = Calritro.View.Common.cSession.EmployeeData.Tables(0).Select("EmployeeID =" & miEmployeeID)(0)

                    strPersonReference = IIf(IsDBNull(dr("FullName")), "", dr("FullName"))
                End If
            End If
            If miChannelID > 0 Then
                Dim ds As DataSet = Calritro.View.Common.cSession.ChannelList
                If Not (ds Is Nothing) Then

                    ' A missing ChannelList skips the lookup, and the channel part then stays
                    ' empty. A null Name likewise becomes empty text.
                    If Not (ds.Tables(0) Is Nothing OrElse ds.Tables(0).Select("ChannelID =" & miChannelID).Length <= 0) Then

                        Dim dr As DataRow = ds.Tables(0).Select("ChannelID =" & miChannelID)(0)

                        strChannelReference = IIf(IsDBNull(dr("Name")), "", dr("Name"))


                    End If
                End If
            End If

            ' A name made only of spaces counts as missing here.
            If strPersonReference.Trim = "" Then
                If strChannelReference.Trim <> "" Then
                    Return strChannelReference
                End If
            Else
                If strChannelReference.Trim = "" Then
                    Return strPersonReference
                Else
                    Return strPersonReference & "(" & strChannelReference & ")"
                End If
            End If
            Return "All Channels"
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
            ' A lookup failure shows a message and leaves this part of the label empty.
            Return ""
        End Try
    End Function
    ''' <summary>
    ''' Gives the last part of the label. The closed stages pair across sections: ClosedInvoiced and
    ''' ClosedCancelled read This Month, while ClosedConnected and ClosedSale read Previous Month.
    ''' As in SectionType, an unlisted stage returns Nothing.
    ''' </summary>
    Private Function StatusType() As String
        Try
            Select Case miColumnType
                Case SalePipeLineType.CreatedInvoice

                    Return "All Status"

                Case SalePipeLineType.AwaitingManagementApproval
                    Return "Awaiting Management Approval"

                Case SalePipeLineType.AwaitingConnection
                    Return "Awaiting Connection /Other"
                Case SalePipeLineType.AwaitingDespatch
                    Return "Awaiting Despatch"
                Case SalePipeLineType.CreatedSaleOrder
                    Return "Incomplete"
                Case SalePipeLineType.AwaitingClientApproval
                    Return "Awaiting Client Approval"
                Case SalePipeLineType.AwaitingStockAllocation
                    Return "Awaiting Stock Allocation"

                Case SalePipeLineType.ClosedInvoiced, SalePipeLineType.ClosedCancelled
                    ' With SectionType, ClosedCancelled yields "Cancelled Sales - … - This Month".
                    Return "This Month"

                Case SalePipeLineType.ClosedConnected, SalePipeLineType.ClosedSale
                    Return "Previous Month"
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.ApplicationModal, "calritro connect")
            Return ""
        End Try
    End Function
End Class
