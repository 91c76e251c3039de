' Lets the user pick one connection, or tick several, from connection data that the caller passes
' in. Which constructor is used sets the mode flags. The Load handler reads those flags in a fixed
' order and runs one list builder. Each builder fills mdt (or, for dispatch, uses the caller's
' table) and binds mdvResult to dgvConnection through CreateGridColumnStyle. Most builders close
' the form straight away when the list has zero or one row. btnOK turns the current row into
' ConnectionID/ConnectionDefinitionID, or the ticked rows into selectedRows, for the caller to
' read once the form has closed.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSelectConnection
    Inherits frmBase

#Region "Declarations"

    ''' <summary>
    ''' Result read through ConnectionID. It is 0 after Cancel or an empty default list, and
    ''' -999999999 after an empty deal or upgrade list.
    ''' </summary>
    Private miConnectionID As Integer = 0
    Private miProductID As Integer = 0
    ''' <summary>
    ''' Source rows for every builder. The dispatch mode binds this table directly, so edits made
    ''' there land in the caller's table.
    ''' </summary>
    Private mdtConnection As DataTable
    Private mdtConnectionComponent As DataTable
    Private mdtProduct As DataTable
    ''' <summary>
    ''' Working table built by the current builder. It is either a schema-only Clone filled row by
    ''' row, or a full Copy for upgrade.
    ''' </summary>
    Private mdt As DataTable
    ''' <summary>
    ''' The view bound to the grid. btnOK reads its current row or its ticked rows, so every builder
    ''' must assign it before OK can return anything.
    ''' </summary>
    Private mdvResult As DataView
    ''' <summary>
    ''' Changes only the window title, in both the deal branch and the default branch of Load.
    ''' </summary>
    Private mbIsDeleteConnection As Boolean
    Private mbRemoveItem As Boolean
    Private mbForDeal As Boolean
    Private miMainConnectionID As Integer
    Private miSaleOrderDetailID As Integer
    Private miConnectionDefinitionID As Integer
    Private mdtConnectionDefinition As DataTable
    Private mbUpgradeConnection As Boolean
    ''' <summary>
    ''' Turns on the Selected tick-box column and the row-array result in btnOK. Only the
    ''' remove-item and dispatch constructors set it.
    ''' </summary>
    Private mbForMultipleSelect As Boolean

    ''' <summary>
    ''' Stays Nothing unless OK is pressed in multiple-select mode with at least one row ticked.
    ''' </summary>
    Private mdrSelectedRow As DataRow() = Nothing
    ''' <summary>
    ''' Used only in dispatch mode, and only to choose between the two window titles.
    ''' </summary>
    Private mbDisregard As Boolean
    Private mbForDispatch As Boolean = False
    ''' <summary>
    ''' Must be set through EditSaleOrderRegardless before the form loads, because the
    ''' sale-order-detail builder reads it during Load.
    ''' </summary>
    Private mbEditSaleOrderRegardless As Boolean = False
#End Region

#Region "Constructor"

    ''' <summary>
    ''' Leaves every table reference at Nothing, so the default list builder has no source rows to
    ''' work from.
    ''' </summary>
    Public Sub New()
        InitializeComponent()

        mbForMultipleSelect = False
        mbForDispatch = False
    End Sub


    ''' <summary>
    ''' Upgrade mode. It needs only the connection table, which must carry TariffName, HandsetName
    ''' and the columns the upgrade grid shows.
    ''' </summary>
    Public Sub New(ByVal ConnectionTable As DataTable)
        InitializeComponent()

        mdtConnection = ConnectionTable
        mdtConnectionComponent = Nothing
        mdtProduct = Nothing

        miProductID = 0
        mbIsDeleteConnection = False
        mbRemoveItem = False
        miSaleOrderDetailID = 0
        miMainConnectionID = 0
        miConnectionDefinitionID = 0
        mbForDeal = False
        mbUpgradeConnection = True
        mbForMultipleSelect = False
        mbForDispatch = False
    End Sub

    ''' <summary>
    ''' Edit/select mode over connections and their components. With ForDeal it becomes the deal
    ''' mode, which lists main connections and definition groups.
    ''' </summary>
    Public Sub New(ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, ByVal ProductTable As DataTable, Optional ByVal ForDeal As Boolean = False)
        InitializeComponent()

        mdtConnection = ConnectionTable
        mdtConnectionComponent = ConnectionComponentTable
        mdtProduct = ProductTable

        miProductID = 0
        mbIsDeleteConnection = False
        mbRemoveItem = False
        miSaleOrderDetailID = 0
        miMainConnectionID = 0
        miConnectionDefinitionID = 0
        mbForDeal = ForDeal
        mbUpgradeConnection = False
        mbForMultipleSelect = False
        mbForDispatch = False
    End Sub

    ''' <summary>
    ''' Same as the default mode, but ConnectionList keeps only connections that have a component
    ''' with this ProductID. A value of 0 turns the filter off.
    ''' </summary>
    Public Sub New(ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, _
                   ByVal ProductTable As DataTable, ByVal ProductID As Integer)
        InitializeComponent()

        mdtConnection = ConnectionTable
        mdtConnectionComponent = ConnectionComponentTable
        mdtProduct = ProductTable

        miProductID = ProductID
        mbIsDeleteConnection = False
        mbRemoveItem = False
        miSaleOrderDetailID = 0
        miMainConnectionID = 0
        miConnectionDefinitionID = 0
        mbForDeal = False
        mbUpgradeConnection = False
        mbForMultipleSelect = False
        mbForDispatch = False
    End Sub

    ''' <summary>
    ''' Adds the delete flag, which only switches the titles. Combined with ForDeal, the deal branch
    ''' wins because Load tests ForDeal first.
    ''' </summary>
    Public Sub New(ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, _
                   ByVal ProductTable As DataTable, ByVal ProductID As Integer, ByVal IsDeleteConnection As Boolean, Optional ByVal ForDeal As Boolean = False)
        InitializeComponent()

        mdtConnection = ConnectionTable
        mdtConnectionComponent = ConnectionComponentTable
        mdtProduct = ProductTable

        miProductID = ProductID
        mbIsDeleteConnection = IsDeleteConnection
        mbRemoveItem = False
        miSaleOrderDetailID = 0
        miMainConnectionID = 0
        miConnectionDefinitionID = 0
        mbForDeal = ForDeal
        mbUpgradeConnection = False
        mbForMultipleSelect = False
        mbForDispatch = False
    End Sub

    ''' <summary>
    ''' Remove-item mode. It lists the components of one main connection, definition and sale order
    ''' detail, each with a tick box, and the three IDs become the Select filter.
    ''' </summary>
    Public Sub New(ByVal ConnectionTable As DataTable, ByVal ConnectionComponentTable As DataTable, ByVal ProductTable As DataTable, _
                   ByVal MainConnectionID As Integer, ByVal ConnectionDefinitionID As Integer, ByVal SaleOrderDetailID As Integer)
        InitializeComponent()

        mdtConnection = ConnectionTable
        mdtConnectionComponent = ConnectionComponentTable
        mdtProduct = ProductTable

        miProductID = 0
        mbIsDeleteConnection = False
        mbRemoveItem = True
        miSaleOrderDetailID = SaleOrderDetailID

        miMainConnectionID = MainConnectionID
        miConnectionDefinitionID = ConnectionDefinitionID
        mbForDeal = False
        mbUpgradeConnection = False
        mbForMultipleSelect = True
        mbForDispatch = False
    End Sub

    ''' <summary>
    ''' Dispatch mode over the caller's own table. The fields not assigned here, such as miProductID
    ''' and miSaleOrderDetailID, keep their declared or default value of 0.
    ''' </summary>
    Public Sub New(ByRef ConnectionTable As DataTable, ByVal ToDisregard As Boolean)
        InitializeComponent()

        mdtConnection = ConnectionTable
        mbIsDeleteConnection = False
        mbRemoveItem = False
        mbForDeal = False
        mbUpgradeConnection = False
        mbForMultipleSelect = True
        mbForDispatch = True
        mbDisregard = ToDisregard
    End Sub
#End Region

#Region "Property"

    ''' <summary>
    ''' The ticked rows come from mdvResult.Table. In dispatch mode that table is the caller's own,
    ''' so the caller gets its own DataRow objects back.
    ''' </summary>
    Public ReadOnly Property selectedRows() As DataRow()
        Get
            Return mdrSelectedRow
        End Get
    End Property

    ''' <summary>
    ''' Meaningful only after the form has closed. In deal mode it holds MainConnectionID, which is
    ''' 0 for a definition-group row.
    ''' </summary>
    Public ReadOnly Property ConnectionID() As Integer
        Get
            Return miConnectionID
        End Get
    End Property

    ''' <summary>
    ''' In remove-item mode this starts as the constructor argument and is never overwritten.
    ''' </summary>
    Public ReadOnly Property ConnectionDefinitionID() As Integer
        Get
            Return miConnectionDefinitionID
        End Get
    End Property

    ''' <summary>
    ''' A write-only switch. Set after Load, it has no effect.
    ''' </summary>
    Public WriteOnly Property EditSaleOrderRegardless() As Boolean
        Set(ByVal value As Boolean)
            mbEditSaleOrderRegardless = value
        End Set
    End Property

#End Region


#Region "Method"

    ''' <summary>
    ''' The flags are tested in a fixed order: deal, remove item, upgrade, dispatch, then the
    ''' default list. A form with several flags set runs only the first match.
    ''' </summary>
    Private Sub frmSelectConnection_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmConnectionSearch_Text"))

        ' Both deal titles share the same list. Only the delete flag changes the wording.
        If mbForDeal = True Then
            If mbIsDeleteConnection = True Then
                Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("FrmSelectConnection_Text_Deal_Delete"))
            Else
                Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("FrmSelectConnection_Text_Deal_Edit"))
            End If
            lblDiscription.Text = Calritro.View.Common.mCommon.TranslateText("Please select a set of connections.")
            DealList()
        ElseIf mbRemoveItem = True Then
            Me.Text = mCommon.GetResourceString("frmSaleConnections_Text_RemoveItem")
            ConnectionListForSaleOrderDetail()
        ElseIf mbUpgradeConnection = True Then
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("FrmSelectConnection_Text_Upgrade_Connection"))
            ' Widens the form because the upgrade grid adds SaleOrderRef, UserName and two date
            ' columns.
            Me.Width = 850
            ConnectionListForUpgrade()
        ElseIf mbForDispatch = True Then
            If mbDisregard Then
                Me.Text = Calritro.View.Common.mCommon.TranslateText("disregaring connections")
            Else
                Me.Text = Calritro.View.Common.mCommon.TranslateText("undo disregaring connections")
            End If
            lblDiscription.Text = Calritro.View.Common.mCommon.TranslateText("Please select a set of connections.")
            SetDispatchConnection()
        Else
            If mbIsDeleteConnection = True Then
                Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSaleConnections_Text_Delete"))
            Else
                Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmSaleConnections_Text_Edit"))
            End If
            ConnectionList()
        End If
    End Sub

    ''' <summary>
    ''' When nothing is selected or ticked, it returns without closing, so the dialog stays open for
    ''' another try.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oCurrencyManager As CurrencyManager
        Try

            ' Multiple-select mode ignores the grid's current row and returns every row whose
            ' Selected box is ticked.
            If mbForMultipleSelect = True Then
                ' The filter isnull(Selected,0)=1 treats unticked or null Selected values as not
                ' chosen.
                If mdvResult Is Nothing = False AndAlso mdvResult.Table.Select(" isnull(Selected,0)=1").Length > 0 Then
                    mdrSelectedRow = mdvResult.Table.Select(" isnull(Selected,0)=1")
                Else
                    Exit Sub
                End If
            Else

                ' The grid sits on this form and is bound to the same mdvResult, so this
                ' CurrencyManager's Current is the row the grid has as current.
                oCurrencyManager = CType(Me.BindingContext(mdvResult), CurrencyManager)
                If CType(oCurrencyManager.Current, DataRowView) Is Nothing Then
                    Exit Sub
                End If

                ' Deal rows return MainConnectionID and the definition. Picking a group row
                ' (MainConnectionID 0, definition 7) gives ConnectionID 0 and
                ' ConnectionDefinitionID 7.
                If mbForDeal = True Then
                    miConnectionID = CType(CType(oCurrencyManager.Current, DataRowView)("MainConnectionID"), Integer)
                    miConnectionDefinitionID = CType(CType(oCurrencyManager.Current, DataRowView)("ConnectionDefinitionID"), Integer)
                Else
                    miConnectionID = CType(CType(oCurrencyManager.Current, DataRowView)("ConnectionID"), Integer)
                End If
            End If

            ' The form closes only after a result is stored. Any exception above shows a message
            ' and leaves the form open.
            Me.Close()

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only miConnectionID is reset. miConnectionDefinitionID and mdrSelectedRow keep whatever
    ''' values they already hold.
    ''' </summary>
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        miConnectionID = 0
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the upgrade list from a full copy of the connection table, adding a
    ''' TariffName/HandsetName label. It auto-returns when the list has zero or one row.
    ''' </summary>
    Private Sub ConnectionListForUpgrade()
        Dim oNewColumn As DataColumn
        Try

            ' Copy brings rows as well as schema, unlike the Clone used by the other builders.
            ' Every source row appears, unfiltered.
            mdt = mdtConnection.Copy

            'Additional Field/Column (Connection Name)
            oNewColumn = New DataColumn
            oNewColumn.ColumnName = "ConnectionName"
            oNewColumn.MaxLength = 250
            oNewColumn.DataType = System.Type.GetType("System.String")
            mdt.Columns.Add(oNewColumn)

            'Updating Row Connection Name
            For Each dr As DataRow In mdt.Rows
                ' A tariff "T" and a handset "H" give "T/H". Because & is used, a null part
                ' becomes an empty string: "T/".
                dr("ConnectionName") = dr("TariffName") & "/" & dr("HandsetName")
            Next

            ' Close during Load does not stop this method, so the grid is still set up below even
            ' when the form is about to close.
            If mdt.Rows.Count = 0 Then
                miConnectionID = -999999999
                Me.Close()
            ElseIf mdt.Rows.Count = 1 Then
                ' The connection's own ID is returned as ConnectionID, as in the non-deal path of
                ' btnOK.
                miConnectionID = CType(mdt.Rows(0)("ConnectionID"), Integer)
                miConnectionDefinitionID = CType(mdt.Rows(0)("ConnectionDefinitionID"), Integer)
                Me.Close()
            End If

            ' Columns must be defined before DataSource is set. CreateGridColumnStyle turns
            ' AutoGenerateColumns off, so the extra table columns stay hidden.
            CreateGridColumnStyle()

            'Set UICues
            mCommon.GridStyling(dgvConnection)

            mdvResult = mdt.DefaultView
            mdvResult.AllowNew = False
            mdvResult.AllowEdit = False
            mdvResult.AllowDelete = False
            dgvConnection.DataSource = mdvResult

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Builds the deal list. Main connections (ConnectionID = MainConnectionID) get one row each.
    ''' Connections with no main connection are grouped, one row per ConnectionDefinitionID.
    ''' </summary>
    Private Sub DealList()
        Dim oNewColumn As DataColumn
        Dim drMainConnection() As DataRow
        Dim dr As DataRow
        Dim drNewRow As DataRow
        Dim drConnectionComponent1() As DataRow
        Dim drConnectionComponent2() As DataRow
        Dim drBarredOrSuspendedConnections() As DataRow
        Dim oDataRow As DataRow


        Dim sSecondaryFilter As String = ""
        Dim sTertiaryFilter As String = ""
        Dim drExist() As DataRow
        Dim drAdded As DataRow

        Try

            ' Clone copies only the schema. Rows are added by hand below, and columns left unset
            ' stay null.
            mdt = mdtConnection.Clone

            'Additional Field/Column (Connection Name)
            oNewColumn = New DataColumn
            oNewColumn.ColumnName = "ConnectionName"
            oNewColumn.MaxLength = 250
            oNewColumn.DataType = System.Type.GetType("System.String")
            mdt.Columns.Add(oNewColumn)


            ' The group rows below take their display name from the session's cached
            ' tblConnectionDefinition table.
            mdtConnectionDefinition = cSession.dsCache.Tables("tblConnectionDefinition")
            ' A row counts as a main connection when it points at itself. Child connections whose
            ' MainConnectionID differs are left out.
            drMainConnection = mdtConnection.Select("ConnectionID = MainConnectionID", Nothing, DataViewRowState.CurrentRows)
            For Each dr In drMainConnection
                sSecondaryFilter = ""
                sTertiaryFilter = ""
                ' ProductTypeID 2 or 3 is the part that ConnectionList calls tariff, and 1 is the
                ' handset. Only the first matching component of each kind is used.
                drConnectionComponent2 = mdtConnectionComponent.Select("ConnectionID =" & dr("ConnectionID") & " and (ProductTypeID =2 or ProductTypeID=3)", Nothing, DataViewRowState.CurrentRows)

                If drConnectionComponent2 IsNot Nothing AndAlso drConnectionComponent2.Length > 0 Then
                    ' Indexing (0) throws when the product is missing from mdtProduct. The Catch
                    ' then shows the message and the list stays partly built.
                    sSecondaryFilter = mdtProduct.Select("ProductID =" & drConnectionComponent2(0)("ProductID"))(0)("Name")
                End If

                ' A missing handset component leaves the name part empty, so tariff "T" and user
                ' "U" give "T//U".
                drConnectionComponent1 = mdtConnectionComponent.Select("ConnectionID =" & dr("ConnectionID") & " and ProductTypeID=1", Nothing, DataViewRowState.CurrentRows)

                If drConnectionComponent1 IsNot Nothing AndAlso drConnectionComponent1.Length > 0 Then
                    sTertiaryFilter = mdtProduct.Select("ProductID =" & drConnectionComponent1(0)("ProductID"))(0)("Name")
                End If

                drNewRow = mdt.NewRow
                mdt.Rows.Add(drNewRow)

                drNewRow("ConnectionID") = dr("ConnectionID")
                drNewRow("MainConnectionID") = dr("MainConnectionID")
                drNewRow("ConnectionDefinitionID") = dr("ConnectionDefinitionID")
                ' The label is tariff/handset/user name, for example "T/H/U".
                drNewRow("ConnectionName") = sSecondaryFilter & "/" & sTertiaryFilter & "/" & dr("UserName")

            Next

            ' Connections with a null or 0 MainConnectionID are not listed one by one. They are
            ' collapsed into one entry per connection definition.
            drBarredOrSuspendedConnections = mdtConnection.Select("isnull(MainConnectionID,0)=0", Nothing, DataViewRowState.CurrentRows)
            For Each oDataRow In drBarredOrSuspendedConnections
                ' Only group rows added by this loop have MainConnectionID 0, so this test finds
                ' an existing group. Definitions 5, 5 and 7 yield two rows.
                drExist = mdt.Select(" isnull(MainConnectionID,0)=0 and ConnectionDefinitionID =" & oDataRow("ConnectionDefinitionID"), Nothing, DataViewRowState.CurrentRows)
                If drExist Is Nothing OrElse drExist.Length <= 0 Then

                    drAdded = mdt.NewRow
                    mdt.Rows.Add(drAdded)

                    drAdded("ConnectionID") = oDataRow("ConnectionID")
                    ' The 0 here is what btnOK returns as ConnectionID for a group row, together
                    ' with its definition.
                    drAdded("MainConnectionID") = 0
                    drAdded("ConnectionDefinitionID") = oDataRow("ConnectionDefinitionID")
                    drAdded("ConnectionName") = mdtConnectionDefinition.Select("ConnectionDefinitionID =" & oDataRow("ConnectionDefinitionID"))(0)("Name")

                End If
            Next


            ' An empty deal list returns -999999999, not the 0 used by the default builders.
            If mdt.Rows.Count = 0 Then
                miConnectionID = -999999999
                Me.Close()
            ElseIf mdt.Rows.Count = 1 Then
                ' A single deal row is returned the same way btnOK returns it: MainConnectionID
                ' plus the definition.
                miConnectionID = CType(mdt.Rows(0)("MainConnectionID"), Integer)
                miConnectionDefinitionID = CType(mdt.Rows(0)("ConnectionDefinitionID"), Integer)
                Me.Close()
            End If

            ' Grid columns are defined before binding, as in the other builders.
            CreateGridColumnStyle()

            'Set UICues
            mCommon.GridStyling(dgvConnection)

            mdvResult = mdt.DefaultView
            mdvResult.AllowNew = False
            mdvResult.AllowEdit = False
            mdvResult.AllowDelete = False
            dgvConnection.DataSource = mdvResult

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Dispatch mode binds the caller's connection table directly, adding a tick-box column when
    ''' needed. It never auto-closes, even when the list is empty or has one row.
    ''' </summary>
    Private Sub SetDispatchConnection()
        Dim colSelected As DataColumn
        Try

            ' The column is added only once. Passing a table that already has Selected keeps its
            ' existing ticks.
            If mdtConnection.Columns("Selected") Is Nothing Then
                colSelected = New DataColumn("Selected", System.Type.GetType("System.Boolean"))
                colSelected.DefaultValue = 0
                mdtConnection.Columns.Add(colSelected)
            End If

            CreateGridColumnStyle()
            'Set UICues
            mCommon.GridStyling(dgvConnection)

            ' This is the caller's table itself, not a copy, so ticks and the added column remain
            ' on it after the form closes.
            mdvResult = mdtConnection.DefaultView
            mdvResult.AllowNew = False
            ' Editing must be allowed, or the Selected tick boxes could not be changed.
            mdvResult.AllowEdit = True
            mdvResult.AllowDelete = False
            dgvConnection.DataSource = mdvResult

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
    ''' <summary>
    ''' Lists the component rows of one main connection, definition and sale order detail. They are
    ''' labelled tariff/handset, shown with their phone number and, in multiple-select mode, a tick
    ''' box.
    ''' </summary>
    Private Sub ConnectionListForSaleOrderDetail()

        Dim oNewColumn, colSelected As DataColumn
        Dim drConnectionComponent1() As DataRow
        Dim drConnectionComponent2() As DataRow
        Dim drProduct2() As DataRow
        Dim oDataRow, dr2 As DataRow
        Dim sSecondaryFilter As String = ""
        Dim sTertiaryFilter As String = ""

        Try

            ' Only the ConnectionID, PhoneNumber, ConnectionName and Selected columns are filled.
            ' The other cloned columns stay null.
            mdt = mdtConnection.Clone

            'Additional Field/Column (Connection Name)
            oNewColumn = New DataColumn
            oNewColumn.ColumnName = "ConnectionName"
            oNewColumn.MaxLength = 250
            oNewColumn.DataType = System.Type.GetType("System.String")
            mdt.Columns.Add(oNewColumn)


            ' Selected is added to the working copy here, so the caller's table never gains this
            ' column in this mode.
            If mbForMultipleSelect = True Then
                If mdt.Columns("Selected") Is Nothing Then
                    colSelected = New DataColumn("Selected", System.Type.GetType("System.Boolean"))
                    colSelected.DefaultValue = 0
                    mdt.Columns.Add(colSelected)
                End If
            End If


            ' With EditSaleOrderRegardless set, only components whose DespatchDetailID is null or
            ' at most 0 match. Otherwise the despatch state is not filtered.
            drProduct2 = mdtConnectionComponent.Select(IIf(mbEditSaleOrderRegardless = False, "", "isnull(DespatchDetailID,0) <= 0 and ") & " MainConnectionID =" & miMainConnectionID & " and ConnectionDefinitionID =" & miConnectionDefinitionID & " and SaleOrderDetailID =" & miSaleOrderDetailID, Nothing, DataViewRowState.CurrentRows)
            For Each dr2 In drProduct2

                sSecondaryFilter = ""
                sTertiaryFilter = ""
                ' The label lookups repeat those of the deal list: first type 2/3 component, then
                ' first type 1 component.
                drConnectionComponent2 = mdtConnectionComponent.Select("ConnectionID =" & dr2("ConnectionID") & " and (ProductTypeID =2 or ProductTypeID=3)", Nothing, DataViewRowState.CurrentRows)

                If drConnectionComponent2 IsNot Nothing AndAlso drConnectionComponent2.Length > 0 Then
                    sSecondaryFilter = mdtProduct.Select("ProductID =" & drConnectionComponent2(0)("ProductID"))(0)("Name")
                End If

                drConnectionComponent1 = mdtConnectionComponent.Select("ConnectionID =" & dr2("ConnectionID") & " and ProductTypeID=1", Nothing, DataViewRowState.CurrentRows)

                If drConnectionComponent1 IsNot Nothing AndAlso drConnectionComponent1.Length > 0 Then
                    sTertiaryFilter = mdtProduct.Select("ProductID =" & drConnectionComponent1(0)("ProductID"))(0)("Name")
                End If

                oDataRow = mdt.NewRow
                mdt.Rows.Add(oDataRow)

                oDataRow("ConnectionID") = dr2("ConnectionID")
                ' The phone number comes from the connection table. A component whose connection
                ' is missing there throws, and the Catch reports it.
                oDataRow("PhoneNumber") = mdtConnection.Select("ConnectionID =" & dr2("ConnectionID"), Nothing, DataViewRowState.CurrentRows)(0)("PhoneNumber")
                ' There is no user name here, so tariff "T" and handset "H" give "T/H".
                oDataRow("ConnectionName") = sSecondaryFilter & "/" & sTertiaryFilter
            Next

            ' An empty list closes with ConnectionID 0 and no selectedRows.
            If mdt.Rows.Count = 0 Then
                miConnectionID = 0
                Me.Close()
            ElseIf mdt.Rows.Count = 1 Then
                ' With EditSaleOrderRegardless set, a single row is still shown so the user must
                ' confirm it by ticking it.
                If mbEditSaleOrderRegardless = False Then
                    miConnectionID = CType(mdt.Rows(0)("ConnectionID"), Integer)
                    Me.Close()
                End If
            End If

            CreateGridColumnStyle()

            'Set UICues
            mCommon.GridStyling(dgvConnection)

            mdvResult = mdt.DefaultView
            mdvResult.AllowNew = False
            ' Editing is allowed only when the tick box is shown, so it can be changed.
            If mbForMultipleSelect = True Then
                mdvResult.AllowEdit = True
            Else
                mdvResult.AllowEdit = False
            End If


            mdvResult.AllowDelete = False
            dgvConnection.DataSource = mdvResult

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Default list: one row per live connection, optionally restricted to connections that hold
    ''' miProductID, labelled tariff/handset from their components' product types.
    ''' </summary>
    Private Sub ConnectionList()
        Dim oRow As DataRow
        Try

            ' Clone is used so that only the columns assigned below carry values.
            mdt = mdtConnection.Clone

            Dim oNewColumn As New DataColumn
            oNewColumn.ColumnName = "ConnectionName"
            oNewColumn.MaxLength = 250
            oNewColumn.DataType = System.Type.GetType("System.String")
            mdt.Columns.Add(oNewColumn)

            For Each dr As DataRow In mdtConnection.Rows

                Dim lOK As Boolean = True
                Dim strTariff As String = ""
                Dim strHandset As String = ""


                ' Deleted rows are skipped first, because reading dr("ConnectionID") on a deleted
                ' row would throw.
                If dr.RowState = DataRowState.Deleted Or dr.RowState = DataRowState.Detached Then lOK = False

                ' The product filter applies only when a positive ProductID was passed. A
                ' connection with no component of that product is dropped.
                If miProductID > 0 And lOK = True Then
                    Dim drTariff() As DataRow = mdtConnectionComponent.Select("ConnectionID =" & dr("ConnectionID") & " and ProductID =" & miProductID)
                    If drTariff Is Nothing OrElse drTariff.Length = 0 Then
                        lOK = False
                    Else
                        lOK = True
                    End If
                End If

                If lOK = True Then
                    ' Unlike the deal list, this walks every component and looks up its product
                    ' type in mdtProduct.
                    Dim dr2() As DataRow = mdtConnectionComponent.Select("ConnectionID =" & dr("ConnectionID"))
                    For Each oRow In dr2
                        Dim drProduct() As DataRow = mdtProduct.Select("ProductID =" & oRow("ProductID"))
                        If drProduct.Length > 0 Then
                            ' A later component of the same type overwrites an earlier one until
                            ' both names are found. Handset A, handset B, then tariff T give
                            ' "T/B".
                            If (drProduct(0)("ProductTypeID") = 1) Then
                                strHandset = CType(drProduct(0)("Name"), String)
                            ElseIf (drProduct(0)("ProductTypeID") = 2) Or (drProduct(0)("ProductTypeID") = 3) Then
                                strTariff = CType(drProduct(0)("Name"), String)
                            End If
                        End If
                        ' The loop stops as soon as both names are non-blank. Later components are
                        ' not read.
                        If Not (strTariff.Trim = "") And Not (strHandset.Trim = "") Then Exit For
                    Next

                    oRow = mdt.NewRow
                    mdt.Rows.Add(oRow)

                    oRow("ConnectionID") = dr("ConnectionID")
                    oRow("PhoneNumber") = dr("PhoneNumber")
                    ' A connection with no matching products still gets a row, labelled "/".
                    oRow("ConnectionName") = strTariff & "/" & strHandset

                End If

            Next

            ' Zero rows return 0 and one row returns its ConnectionID, both without user input.
            ' The grid is still built before the close takes effect.
            If mdt.Rows.Count = 0 Then
                miConnectionID = 0
                Me.Close()
            ElseIf mdt.Rows.Count = 1 Then
                miConnectionID = CType(mdt.Rows(0)("ConnectionID"), Integer)
                Me.Close()
            End If

            CreateGridColumnStyle()

            'Set UICues
            mCommon.GridStyling(dgvConnection)

            mdvResult = mdt.DefaultView
            mdvResult.AllowNew = False
            mdvResult.AllowEdit = False
            mdvResult.AllowDelete = False
            dgvConnection.DataSource = mdvResult

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds dgvConnection's columns for the current mode. Every builder calls it just before
    ''' setting DataSource.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Dim oColumns As DataGridViewColumnCollection
        Try

            ' Turning auto-generation off means only the columns added below appear, whatever else
            ' the bound table holds.
            dgvConnection.AutoGenerateColumns = False
            dgvConnection.EnableHeadersVisualStyles = False

            ' Tick-box modes use cell selection without row headers. Single-pick modes select
            ' whole rows, one at a time.
            If mbForMultipleSelect = True Then
                dgvConnection.RowHeadersVisible = False
                dgvConnection.MultiSelect = True
                dgvConnection.SelectionMode = DataGridViewSelectionMode.CellSelect
            Else
                dgvConnection.RowHeadersVisible = True
                dgvConnection.MultiSelect = False
                dgvConnection.SelectionMode = DataGridViewSelectionMode.FullRowSelect
            End If


            ' Clearing first lets this run again without duplicating columns.
            oColumns = dgvConnection.Columns
            oColumns.Clear()

            ' The deal list shows only its built label, as mdt has no phone number filled.
            If mbForDeal = True Then
                oColumns.Add(mCommon.AddDataGridViewColumn("Connection Name", "ConnectionName", 500, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            ElseIf mbForDispatch = True Then
                ' Dispatch shows the source table's own TariffName and HandsetName, because this
                ' mode never builds a ConnectionName column.
                oColumns.Add(mCommon.AddDataGridViewColumn("", "Selected", 20, DataGridViewContentAlignment.TopCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                oColumns.Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                oColumns.Add(mCommon.AddDataGridViewColumn("Tariff", "TariffName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                oColumns.Add(mCommon.AddDataGridViewColumn("Handset", "HandsetName", 200, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            Else
                ' In this branch only the remove-item mode has multiple selection, matching the
                ' Selected column that ConnectionListForSaleOrderDetail adds.
                If mbForMultipleSelect = True Then
                    oColumns.Add(mCommon.AddDataGridViewColumn("", "Selected", 20, DataGridViewContentAlignment.TopCenter, False, mCommon.GridColumnType.BoolColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If

                ' SaleOrderRef, UserName and the dates exist only in the upgrade table, which is a
                ' full Copy of the source.
                If mbUpgradeConnection = True Then
                    oColumns.Add(mCommon.AddDataGridViewColumn("Sale Order Ref", "SaleOrderRef", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If
                oColumns.Add(mCommon.AddDataGridViewColumn("Connection Name", "ConnectionName", 400, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                oColumns.Add(mCommon.AddDataGridViewColumn("Phone Number", "PhoneNumber", 100, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))

                If mbUpgradeConnection = True Then
                    oColumns.Add(mCommon.AddDataGridViewColumn("User Name", "UserName", 150, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    ' Both date columns pass the format string "dd/MMM/yyyy", for example
                    ' 05/Mar/2021.
                    oColumns.Add(mCommon.AddDataGridViewColumn("Registered Date", "RegisteredDate", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    oColumns.Add(mCommon.AddDataGridViewColumn("Activated Date", "ActivatedDate", 80, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "dd/MMM/yyyy", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End If

            End If

            oColumns = Nothing

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

#End Region

End Class
