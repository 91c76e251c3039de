' Lets the user enter the trackable numbers for one product by hand and builds a dataset holding a
' new trackable item row and its trackable number rows, which it hands to the owning form. On load
' the supplier combo is filled, the grid columns are defined, and SetTrackingDetails fills
' dtTrackableFormat with one row for each tracking format of the product's class, pre-filling the
' passed-in value where its length fits. On OK, ValidateInput checks every grid row,
' WriteTrackingDetails turns the grid rows into dtTrackableItem and dtTrackableNumber, and both
' are merged into mdsTrackableItem. The dataset then goes to the owner by product type 1 or 5, and
' the dialog closes with OK unless the owner's SeachCompleted is False. Option Compare Text makes
' the file's string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Public Class frmAddTrackableItemsManually 
    Private iProductID As Integer
    ''' <summary>
    ''' Starts as an empty clone of the cached tblTrackableItem schema, then is replaced in
    ''' WriteTrackingDetails by the table returned from oWS with the new item row appended.
    ''' </summary>
    Private dtTrackableItem As DataTable
    Private dtTrackableNumber As DataTable
    Private dtProductClassTracking As DataTable
    ''' <summary>
    ''' Every trackable format from the web service; looked up by TrackableFormatID for MinLength,
    ''' MaxLength and DataTypeID during pre-fill and validation.
    ''' </summary>
    Private dtTrackableFormatAll As DataTable
    ''' <summary>
    ''' Value typed before the dialog opened; it is copied into matching grid rows so the user need
    ''' not type it again.
    ''' </summary>
    Private sValue As String
    Private sProductName As String
    ''' <summary>
    ''' Holds the caller's DataSet reference from the first constructor, so a non-null caller
    ''' dataset has its tables replaced in place on OK; when it is Nothing a new DataSet is created
    ''' here.
    ''' </summary>
    Private mdsTrackableItem As DataSet
    ''' <summary>
    ''' Only 1 and 5 select an owner hand-off branch in btnOK_Click; the -1 set by the first
    ''' constructor matches neither.
    ''' </summary>
    Private miProductTypeID As Integer
    Private miServiceProviderID As Integer

    ''' <summary>
    ''' Constructor for callers that already hold a trackable dataset; no product type or service
    ''' provider is given, so the owner hand-off is skipped.
    ''' </summary>
    Public Sub New(ByVal ProductID As Integer, ByVal ProductName As String, ByVal InputValue As String, ByRef DSTrackableITem As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iProductID = ProductID
        sProductName = ProductName
        sValue = InputValue
        mdsTrackableItem = DSTrackableITem
        miProductTypeID = -1
    End Sub

    ''' <summary>
    ''' Constructor for the owner hand-off path; mdsTrackableItem starts as Nothing and is created
    ''' on OK.
    ''' </summary>
    Public Sub New(ByVal ProductID As Integer, ByVal ProductName As String, ByVal InputValue As String, ByVal ProductTypeID As Integer, ByVal ServiceProviderID As Integer)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iProductID = ProductID
        sProductName = ProductName
        sValue = InputValue
        mdsTrackableItem = Nothing
        miProductTypeID = ProductTypeID
        miServiceProviderID = ServiceProviderID
    End Sub

    ''' <summary>
    ''' CreateGridColumnStyle runs before SetTrackingDetails, so AutoGenerateColumns is already
    ''' False when the DataSource is set and only the two defined columns appear.
    ''' </summary>
    Private Sub frmAddTrackableItemsManually_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            SupplierList()
            Me.Text = mCommon.TranslateText(mCommon.GetResourceString("frmTrackableItemAdd_Text"), "")
            mCommon.GridStyling(Me.dgvDetail)
            CreateGridColumnStyle()
            SetTrackingDetails()
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Validation runs first; any failure leaves the dialog open with nothing built. A web-service
    ''' failure inside WriteTrackingDetails is rethrown and shown by the catch below.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            If ValidateInput() = False Then
                Exit Sub
            End If
            WriteTrackingDetails()

            'Build Trackable Data Set
            If mdsTrackableItem Is Nothing Then
                mdsTrackableItem = New DataSet
            Else
                ' Old tables are dropped before merging so repeated OK clicks do not pile up rows
                ' in the shared dataset.
                mdsTrackableItem.Tables.Clear()
            End If
            mdsTrackableItem.Merge(dtTrackableItem)
            mdsTrackableItem.Merge(dtTrackableNumber)

            If TypeOf CalritroOwner Is frmDealerConnectionRegistrationManually Then
                With CType(CalritroOwner, frmDealerConnectionRegistrationManually)
                    ' The product ID wrapped in a one-element array is the value assigned through
                    ' the owner's indexed property.
                    Dim iCustomerProductChildCartID() As Integer = {iProductID}
                    If miProductTypeID = 1 Then
                        .HandsetTrackableDetail = mdsTrackableItem
                        ' The assignment goes through the owner's default indexed property, with
                        ' the first row of dtTrackableItem and the -1 arguments passed as they
                        ' stand.
                        CType(CalritroOwner, frmDealerConnectionRegistrationManually)(-1, -1, -1, miServiceProviderID, miProductTypeID, -1, dtTrackableItem.Rows(0)) = iCustomerProductChildCartID
                        ' If the owner reports SeachCompleted False, the handler returns without
                        ' setting DialogResult, so the dialog stays open.
                        If .SeachCompleted = False Then
                            Exit Sub
                        End If
                    ElseIf miProductTypeID = 5 Then
                        .SimTrackableDetail = mdsTrackableItem
                        ' Type 5 goes through AddTrackableDetail with the first row of
                        ' dtTrackableItem, 5 and True instead of the indexed property.
                        .AddTrackableDetail(dtTrackableItem.Rows(0), 5, True)
                        If .SeachCompleted = False Then
                            Exit Sub
                        End If
                    End If
                End With
            ElseIf TypeOf CalritroOwner Is frmDealerConnectionReturnOptions Then
                With CType(CalritroOwner, frmDealerConnectionReturnOptions)
                    Dim iCustomerProductChildCartID() As Integer = {iProductID}
                    If miProductTypeID = 1 Then
                        .HandsetTrackableDetail = mdsTrackableItem
                        CType(CalritroOwner, frmDealerConnectionReturnOptions)(dtTrackableItem.Rows(0)) = iCustomerProductChildCartID
                        If .SeachCompleted = False Then
                            Exit Sub
                        End If
                    ElseIf miProductTypeID = 5 Then
                        .SimTrackableDetail = mdsTrackableItem
                        .AddTrackableDetail(dtTrackableItem.Rows(0), 5, True)
                        If .SeachCompleted = False Then
                            Exit Sub
                        End If
                    End If
                End With

            End If


            ' Also reached when the owner is neither known form or the product type is not 1 or 5;
            ' the dataset is built but not handed over.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the rows saved on OK: one trackable item row for iProductID and one trackable number
    ''' row per grid row of dtTrackableFormat, linked by TrackableItemID.
    ''' </summary>
    Private Sub WriteTrackingDetails()
        Try
            Dim ds, dsAllTrackableNumber As DataSet
            ds = oWS.TrackableItemListWithTrackables(-1, -1, -1, -1, True, cSession.DealerCode)
            dsAllTrackableNumber = oWS.TrackableNumberList(-1, -1, -1, -1, cSession.DealerCode)

            dtTrackableItem = ds.Tables("tblTrackableItem")
            ' A summary of all numbers is written into TrackableNumbers later, so the
            ' TrackableItemDetails column is renamed when the returned table lacks it.
            If dtTrackableItem.Columns("TrackableNumbers") Is Nothing Then
                dtTrackableItem.Columns("TrackableItemDetails").ColumnName = "TrackableNumbers"
            End If

            dtTrackableNumber = dsAllTrackableNumber.Tables("tblTrackableNumber")
            Dim drTrackableItem As DataRow
            drTrackableItem = dtTrackableItem.NewRow
            ' The row is added before its fields are set; TrackableItemID is then read as the
            ' value the table gave the row on add.
            dtTrackableItem.Rows.Add(drTrackableItem)

            drTrackableItem.Item("GRNDetailID") = DBNull.Value
            drTrackableItem.Item("SiteID") = DBNull.Value
            drTrackableItem.Item("ProductID") = iProductID
            drTrackableItem.Item("ItemStatusID") = 13
            drTrackableItem.Item("Note") = txtComment.Text.Trim
            drTrackableItem.Item("LocationID") = DBNull.Value
            drTrackableItem.Item("bWithDiscrepancy") = 0
            drTrackableItem.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
            drTrackableItem.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
            drTrackableItem.Item("SupplierID") = DBNull.Value

            Dim iTrackableItemID As Integer = drTrackableItem.Item("TrackableItemID")
            Dim drNEWTrackableNumber As DataRow
            Dim drTrackableNumber As DataRow
            ' Adds the column so each number row carries its format type into the merged dataset;
            ' each call works on freshly fetched tables, so the column is added once per table.
            dtTrackableNumber.Columns.Add("TrackableFormatTypeID")
            For Each drNEWTrackableNumber In dtTrackableFormat.Rows

                drTrackableNumber = dtTrackableNumber.NewRow
                dtTrackableNumber.Rows.Add(drTrackableNumber)

                drTrackableNumber.Item("TrackableItemID") = iTrackableItemID
                drTrackableNumber.Item("TrackableFormatID") = drNEWTrackableNumber.Item("TrackableFormatID")
                drTrackableNumber.Item("TrackableNo") = drNEWTrackableNumber.Item("TrackableFormatNumber")
                drTrackableNumber.Item("TrackableFormatTypeID") = drNEWTrackableNumber.Item("TrackableFormatTypeID")
                drTrackableNumber.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
                drTrackableNumber.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID

                ' Builds the display summary; & "" turns DBNull into "" so the first entry gets no
                ' separator. Two rows named A (123) and B (45) give "A: 123 , B: 45".
                If drTrackableItem.Item("TrackableNumbers") & "" <> "" Then
                    drTrackableItem.Item("TrackableNumbers") = drTrackableItem.Item("TrackableNumbers") & " , "
                End If
                drTrackableItem.Item("TrackableNumbers") = drTrackableItem.Item("TrackableNumbers") & drNEWTrackableNumber.Item("TrackableFormatName") & ": " & drNEWTrackableNumber.Item("TrackableFormatNumber")

            Next
        Catch ex As Exception
            ' Rethrown so btnOK_Click shows the message and does not build the dataset from
            ' partial rows.
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Fills dtTrackableFormat, the grid's source, with one editable row per format of the
    ''' product's class and pre-fills sValue. Any exception is shown in a message and leaves the
    ''' grid unbound.
    ''' </summary>
    Private Sub SetTrackingDetails()
        Try
            dtTrackableFormatAll = oWS.TrackableFormatList(0, cSession.DealerCode).Tables("tblTrackableFormat")
            ' Clone copies only the schema, so dtTrackableItem starts empty here.
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem").Clone
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            Dim dtProduct As DataTable
            dtProduct = cSession.dsCache.Tables("tblProduct")
            ' Indexing (0) throws when iProductID is missing from the cached tblProduct; the catch
            ' below then shows the message.
            Dim iProductClassID As Integer = dtProduct.Select(" ProductID =" & iProductID)(0)("ProductClassID")
            txtProductName.Text = sProductName
            Dim b As Boolean = False
            Dim IsDealReg As Boolean
            Dim i As Integer
            If Not dtProductClassTracking Is Nothing AndAlso dtProductClassTracking.Select("ProductClassID =" & iProductClassID).Length > 0 Then
                Dim ldrTackbale() As DataRow = dtProductClassTracking.Select("ProductClassID =" & iProductClassID)
                Dim ldrTackbaleFormat As DataRow
                Dim drDefaultTrackableFormat As DataRow
                For Each ldrTackbaleFormat In ldrTackbale
                    drDefaultTrackableFormat = dtTrackableFormat.NewRow
                    drDefaultTrackableFormat("TrackableFormatName") = ldrTackbaleFormat("TrackableFormatName")
                    drDefaultTrackableFormat("TrackableFormatTypeID") = ldrTackbaleFormat("TrackableFormatTypeID")
                    drDefaultTrackableFormat("TrackableFormatID") = ldrTackbaleFormat("TrackableFormatID")

                    ' The trimmed length of sValue must lie within the format's MinLength and
                    ' MaxLength. For "12345" (length 5) and limits 4..6 the value is placed, and
                    ' every format that fits receives it.
                    If sValue.Trim <> "" Then
                        Dim iLen As Integer = sValue.Trim.Length
                        Dim dr() As DataRow = dtTrackableFormatAll.Select("TrackableFormatID=" & ldrTackbaleFormat("TrackableFormatID"))

                        If Not dr Is Nothing AndAlso dr.Length > 0 Then
                            IsDealReg = (iLen >= dr(0)("MinLength")) And (iLen <= dr(0)("MaxLength"))
                            If IsDealReg = True Then
                                drDefaultTrackableFormat("TrackableFormatNumber") = sValue
                                b = True
                            End If
                        End If
                    End If
                    dtTrackableFormat.Rows.Add(drDefaultTrackableFormat)
                    i += 1
                Next
            End If

            ' Fallback: when no format's length range fits, the value still goes into the first
            ' row so the user can correct it.
            If sValue.Trim <> "" And Not b Then
                If Not dtTrackableFormat Is Nothing AndAlso dtTrackableFormat.Rows.Count > 0 Then
                    dtTrackableFormat.Rows(0)("TrackableFormatNumber") = sValue

                End If
            End If

            ' The view lets users edit values but not add or delete rows, keeping one row per
            ' class format. Clearing dv releases only the local variable; DefaultView keeps the
            ' settings.
            Dim dv As DataView = dtTrackableFormat.DefaultView
            dv.AllowDelete = False
            dv.AllowEdit = True
            dv.AllowNew = False
            dv = Nothing
            dgvDetail.DataSource = dtTrackableFormat.DefaultView
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Defines exactly two bound columns, TrackableFormatName and TrackableFormatNumber; the other
    ''' table columns stay hidden because AutoGenerateColumns is off.
    ''' </summary>
    Private Sub CreateGridColumnStyle()
        Try
            dgvDetail.AutoGenerateColumns = False
            dgvDetail.EnableHeadersVisualStyles = False
            dgvDetail.RowHeadersVisible = False
            dgvDetail.MultiSelect = False
            dgvDetail.SelectionMode = DataGridViewSelectionMode.CellSelect

            'Set the column header style.
            With dgvDetail.Columns
                .Clear()
                .Add(mCommon.AddDataGridViewColumn("Name", "TrackableFormatName", 210, DataGridViewContentAlignment.NotSet, True, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                .Add(mCommon.AddDataGridViewColumn("Value", "TrackableFormatNumber", 150, DataGridViewContentAlignment.NotSet, False, mCommon.GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
            End With
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Binds the product's active suppliers to cboSupplier and selects the row flagged
    ''' bDefaultSupplier. If several are flagged the last wins; if none, the combo keeps its initial
    ''' selection.
    ''' </summary>
    Private Sub SupplierList()
        Try
            Dim ds As DataSet = oWS.ListActiveProductSupplier(0, iProductID, cSession.DealerCode)

            cboSupplier.DisplayMember = "SupplierName"
            cboSupplier.ValueMember = "SupplierID"

            cboSupplier.DataSource = ds.Tables("tblProductSupplier")

            '  Load the default supplier details
            Dim drSupplier As DataRow
            For Each drSupplier In ds.Tables("tblProductSupplier").Rows
                If drSupplier.Item("bDefaultSupplier") Then
                    cboSupplier.SelectedValue = drSupplier.Item("SupplierID")
                End If
            Next
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' DataTypeID 1 allows only letters, 2 only digits and 3 letters or digits. Other IDs and empty
    ''' text pass. "AB12" passes type 3 but fails type 2 at 'A'.
    ''' </summary>
    Private Function ValidateInputText(ByVal sText As String, ByVal iDataTypeID As Integer) As Boolean
        Try
            If iDataTypeID = 1 Then
                For Each iLetter As Char In sText.ToCharArray
                    If Char.IsLetter(iLetter) = False Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 2 Then
                For Each iNumeric As Char In sText.ToCharArray
                    If Char.IsDigit(iNumeric) = False Then
                        Return False
                    End If
                Next
            ElseIf iDataTypeID = 3 Then
                For Each iSymbol As Char In sText.ToCharArray
                    If Char.IsLetterOrDigit(iSymbol) = False Then
                        Return False
                    End If
                Next
            End If
            Return True
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Checks every grid row in order (non-empty, data type, minimum length, maximum length), then
    ''' asks the web service whether each number already exists. The first failure shows one message
    ''' and returns False.
    ''' </summary>
    Private Function ValidateInput() As Boolean
        Try
            Dim sMessage As String
            Dim drFind() As DataRow
            Dim sDataType As String
            For Each drv As DataRowView In dtTrackableFormat.DefaultView
                ' Or evaluates both sides, but ToString on DBNull gives "", so the second test is
                ' harmless for empty cells.
                If IsDBNull(drv("TrackableFormatNumber")) Or drv("TrackableFormatNumber").ToString.Trim = "" Then
                    mCommon.MsgBox(mCommon.GetResourceString("frmTrackableItemAdd_TrackableItemValidate"), MsgBoxStyle.Exclamation, "calritro connect")
                    Return False
                End If

                ' A format missing from dtTrackableFormatAll skips the type and length checks;
                ' only the empty and existence checks apply to it.
                drFind = dtTrackableFormatAll.Select("TrackableFormatID=" & drv("TrackableFormatID"))
                'Validate Data type 
                If drFind.Length > 0 Then

                    Select Case CInt(drFind(0)("DataTypeID"))
                        Case 1
                            sDataType = "characters"
                        Case 2
                            sDataType = "numbers"
                        Case 3
                            sDataType = "characters/numbers"
                    End Select

                    sMessage = mCommon.GetResourceString("frmTrackableItemAdd_ValidateDataType")
                    If ValidateInputText(drv("TrackableFormatNumber"), drFind(0)("DataTypeID")) = False Then
                        If drFind(0)("DataTypeID") = 1 Then
                            ' The first Replace ignores case for [DataType]; the chained
                            ' String.Replace for [TrackableFormatName] is case-sensitive.
                            sMessage = Replace(sMessage, "[DataType]", sDataType, , , CompareMethod.Text).Replace("[TrackableFormatName]", drv("TrackableFormatName"))
                            mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                        ElseIf drFind(0)("DataTypeID") = 2 Then
                            sMessage = Replace(sMessage, "[DataType]", sDataType, , , CompareMethod.Text).Replace("[TrackableFormatName]", drv("TrackableFormatName"))
                            mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                        ElseIf drFind(0)("DataTypeID") = 3 Then
                            sMessage = Replace(sMessage, "[DataType]", sDataType, , , CompareMethod.Text).Replace("[TrackableFormatName]", drv("TrackableFormatName"))
                            mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                        End If
                        Return False
                    Else
                        'Validate Min length
                        sMessage = mCommon.GetResourceString("frmTrackableItemAdd_ValidateMinLength")
                        ' A MinLength of 0 disables the check. With MinLength 15 a 14-character
                        ' value fails and [MinLength] becomes 15 in the message.
                        If drv("TrackableFormatNumber").ToString.Length < drFind(0)("MinLength") And drFind(0)("MinLength") <> 0 Then
                            sMessage = Replace(sMessage, "[MinLength]", drFind(0)("MinLength"), , , CompareMethod.Text).Replace("[DataType]", sDataType).Replace("[TrackableFormatName]", drv("TrackableFormatName"))
                            mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                        'Validate max length
                        sMessage = mCommon.GetResourceString("frmTrackableItemAdd_ValidateMaxLength")
                        ' A MaxLength of 0 likewise disables the upper bound.
                        If drv("TrackableFormatNumber").ToString.Length > drFind(0)("MaxLength") And drFind(0)("MaxLength") <> 0 Then
                            sMessage = Replace(sMessage, "[MaxLength]", drFind(0)("MaxLength"), , , CompareMethod.Text).Replace("[DataType]", sDataType).Replace("[TrackableFormatName]", drv("TrackableFormatName"))
                            mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                            Return False
                        End If
                    End If
                End If
            Next
            ' The message is loaded once; it is filled in and shown only for the first number the
            ' web service reports as existing, since the method returns there.
            sMessage = mCommon.GetResourceString("frmTrackableItemAdd_ValidateTrackableNumber")
            For Each drv As DataRowView In dtTrackableFormat.DefaultView
                If oWS.IsTrackableItemExist(drv("TrackableFormatNumber"), drv("TrackableFormatTypeID"), cSession.DealerCode) Then
                    sMessage = Replace(sMessage, "[TrackableFormatName]", drv("TrackableFormatName"), , , CompareMethod.Text)
                    mCommon.MsgBox(sMessage, MsgBoxStyle.Information, "calritro connect")
                    Return False
                End If
            Next

            Return True
        Catch Ex As Exception
            mCommon.MsgBox(Ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Return False
        End Try
    End Function

End Class
