' A WinForms dialog that builds box labels for products received on a goods-received note and
' prints them or shows a PDF preview. Product rows come either from a dataset copied in the
' constructor or, through OpenGRN, from web-service calls keyed on iGRNID. LoadLookups then fills
' the product and location dropdowns, each with a placeholder row at index 0, and loads bin/bulk
' containers when setting 44 is on. Choosing a product refills the barcodes, and choosing a
' location refills the bin and bulk combos. Print and Preview validate the choices, copy the
' on-screen values into a one-row LabelPrint table and hand it to Common.PrintBoxLabel.
Option Compare Text

Imports Calritro.View.Common

Public Class frmLabelPrinting
    Inherits frmBase

#Region "Window Veriables"

#Region "Veriables"
    ''' <summary>
    ''' Read from system setting 44 in both constructors. It decides whether LoadLookups fetches
    ''' bin/bulk containers and shows their panel, and whether a location change rebinds the bin and
    ''' bulk combos.
    ''' </summary>
    Private mbExpandBinBulk As Boolean = False
    ''' <summary>
    ''' Rebuilt on every LoadLookups call. It holds a copy of tblProductList with its placeholder,
    ''' the logged-in site's tblLocation rows and, optionally, tblBinBulk. The Leave handlers read
    ''' QTYReceived from its product table.
    ''' </summary>
    Private mdsLookUp As DataSet

    ''' <summary>
    ''' Set True before the location combo is bound so that the SelectedIndexChanged events raised
    ''' by binding exit early instead of calling BindBinBulk. It is cleared right after the combo is
    ''' bound.
    ''' </summary>
    Private mbLoadingLocation As Boolean = False
    Private mbLoadingBinBulk As Boolean = False

    ''' <summary>
    ''' Backing store for iCurrentSupplierID. ShowData fills the separate iSupplierID field, not
    ''' this one.
    ''' </summary>
    Private miSupplierID As Integer

    ''' <summary>
    ''' Source of the product dropdown. It is set either by the constructor copy or by
    ''' LoadGRNDetail. LoadLookups inserts its placeholder row straight into this table.
    ''' </summary>
    Private mdsGRNProducts As DataSet
    ''' <summary>
    ''' Set by the caller through GRNReference and GRNDate, and shown in the header labels when the
    ''' form loads.
    ''' </summary>
    Private mstrGRNReference As String
    Private mdateGRNDate As Date

    'this value will be passed in to the form 
    Public iGRNID As Integer = -1

#End Region

#Region "GRN properties"

    Public Property iCurrentSupplierID() As Integer
        Get
            Return miSupplierID
        End Get
        Set(ByVal Value As Integer)
            miSupplierID = Value
        End Set
    End Property

    ''' <summary>
    ''' Written to lblSelectedGRN on Load. That text is blanked again when the form is owned by
    ''' frmMain.
    ''' </summary>
    Public Property GRNReference() As String
        Get
            Return mstrGRNReference
        End Get
        Set(ByVal Value As String)
            mstrGRNReference = Value
        End Set
    End Property

    ''' <summary>
    ''' Formatted as dd/MMM/yyyy on Load. If it is never set, the default Date value is shown.
    ''' </summary>
    Public Property GRNDate() As Date
        Get
            Return mdateGRNDate
        End Get
        Set(ByVal Value As Date)
            mdateGRNDate = Value
        End Set
    End Property

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Used when no product dataset is passed in. mdsGRNProducts stays Nothing until LoadGRNDetail
    ''' runs, so LoadLookups binds nothing on Load.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' A missing setting table or row gives False. A DBNull Value also gives False, and any
        ' other Value is converted implicitly to Boolean.
        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
            mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value"))
        Else
            mbExpandBinBulk = False

        End If
    End Sub

    ''' <summary>
    ''' Takes the received-products dataset from the caller and copies it.
    ''' </summary>
    Public Sub New(ByVal dsReceivedProducts As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        If cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44").Length > 0 Then
            mbExpandBinBulk = IIf(IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value")), False, cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=44")(0).Item("Value"))
        Else
            mbExpandBinBulk = False

        End If
        ' Working on a copy keeps the placeholder row that LoadLookups inserts out of the caller's
        ' dataset.
        mdsGRNProducts = dsReceivedProducts.Copy
    End Sub

#End Region

#Region "Load lookups"

    ''' <summary>
    ''' Runs on Load and again at the end of ShowData. Each run rebuilds mdsLookUp. If there are no
    ''' product rows, no combo is bound and the bin/bulk panel's visibility is left as it was.
    ''' </summary>
    Private Sub LoadLookups()
        Try
            mdsLookUp = New DataSet

            mbLoadingLocation = True

            ' A dataset that has tables but no tblProductList raises an exception on the Rows
            ' access. That exception is caught below and shown.
            If mdsGRNProducts IsNot Nothing AndAlso mdsGRNProducts.Tables.Count > 0 AndAlso mdsGRNProducts.Tables("tblProductList").Rows.Count > 0 Then

                'insert the not set tow 
                Dim drNew As DataRow
                ' ProductID 0 at index 0 acts as "nothing chosen". Validation rejects
                ' SelectedIndex 0, and txt*_Leave skips its check while it is selected.
                drNew = mdsGRNProducts.Tables("tblProductList").NewRow()
                drNew.Item("ProductID") = 0
                drNew.Item("ProductCode") = "<<Not Set>>"
                ' The placeholder is inserted before the merge into mdsLookUp, so the lookup copy
                ' also starts with the placeholder row.
                mdsGRNProducts.Tables("tblProductList").Rows.InsertAt(drNew, 0)

                'merge the view table
                mdsLookUp.Merge(mdsGRNProducts.Tables("tblProductList"))


                With cmbProduct
                    .DataSource = mdsGRNProducts.Tables("tblProductList")
                    .DisplayMember = "ProductCode"
                    .ValueMember = "ProductID"
                End With
                ' Choosing index 0 raises cmbProduct_SelectedIndexChanged, which looks up barcodes
                ' for ProductID 0.
                cmbProduct.SelectedIndex = 0


                '//Getting the locations of the site from Location cache
                mdsLookUp.Merge(cSession.LocationList.Tables("tblLocation").Select("SiteID = " & cSession.LogedInSiteID))

                ' If the site has no location rows, the merge creates no tblLocation and the
                ' location combo stays unbound.
                If mdsLookUp IsNot Nothing AndAlso mdsLookUp.Tables("tblLocation") IsNot Nothing AndAlso mdsLookUp.Tables("tblLocation").Rows.Count > 0 Then

                    'insert the not set tow 
                    drNew = mdsLookUp.Tables("tblLocation").NewRow()

                    ' LocationID 0 is the placeholder that validation rejects through
                    ' SelectedIndex 0.
                    drNew.Item("LocationID") = 0
                    drNew.Item("Name") = "<<Not Set>>"

                    mdsLookUp.Tables("tblLocation").Rows.InsertAt(drNew, 0)

                    With cmbLocation
                        .DataSource = mdsLookUp.Tables("tblLocation")
                        .DisplayMember = "Name"
                        .ValueMember = "LocationID"
                    End With
                    ' mbLoadingLocation is still True here, so the index change raised by this
                    ' line does not bind bin/bulk.
                    cmbLocation.SelectedIndex = 0

                    mbLoadingLocation = False

                End If

                ' The container list is fetched once per LoadLookups for the whole site.
                ' BindBinBulk then filters it for each location, so it needs the tblBinBulk table
                ' merged here.
                If mbExpandBinBulk Then

                    'Merging Bin bulk to Lookup Dataset using BinBulkList Method
                    mdsLookUp.Merge(Common.oWS.BinBulkList(0, 0, 0, cSession.LogedInSiteID, cSession.DealerCode))
                    ' Shows the bin/bulk panel only when setting 44 is on; otherwise the panel is
                    ' hidden.
                    pnlBinBulk.Visible = True
                Else
                    pnlBinBulk.Visible = False
                End If

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Splits tblBinBulk rows for one location into two combos: ContainerTypeID 1 goes to cmbBin
    ''' and ContainerTypeID 2 goes to cmbBulk. Each combo gets a "None" row with ContainerID 0
    ''' first. For example, location 5 with two type-1 rows and one type-2 row gives None plus two
    ''' bins, and None plus one bulk. Nothing is rebound when tblBinBulk is absent.
    ''' </summary>
    Private Sub BindBinBulk(ByVal iLocationID As Integer)
        Try
            Dim drNew As DataRow
            If mdsLookUp.Tables("tblBinBulk") IsNot Nothing Then

                Dim dsTemp1 As New DataSet
                Dim dsTemp2 As New DataSet

                mbLoadingBinBulk = True

                'bin first
                dsTemp1.Merge(mdsLookUp.Tables("tblBinBulk").Clone)
                ' Merging the empty clone first gives dsTemp1 the full schema even when the filter
                ' matches no rows. That way Tables(0) below exists and still takes the None row.
                ' dsTemp2 uses the same pattern.
                dsTemp1.Merge(mdsLookUp.Tables("tblBinBulk").Select("ContainerTypeID=1 AND LocationID =" & iLocationID))

                drNew = dsTemp1.Tables(0).NewRow()

                drNew.Item("ContainerID") = 0
                drNew.Item("Name") = "None"

                dsTemp1.Tables(0).Rows.InsertAt(drNew, 0)

                With cmbBin
                    .DataSource = dsTemp1.Tables(0)
                    .DisplayMember = "Name"
                    .ValueMember = "ContainerID"
                End With

                ' Bin is selected by default and bulk is cleared. When both are set, the print
                ' code uses the bin combo first.
                rdoBin.Checked = True

                'bulk
                dsTemp2.Merge(mdsLookUp.Tables("tblBinBulk").Clone)

                dsTemp2.Merge(mdsLookUp.Tables("tblBinBulk").Select("ContainerTypeID=2 " & " AND LocationID =" & iLocationID))

                drNew = dsTemp2.Tables(0).NewRow()

                drNew.Item("ContainerID") = 0
                drNew.Item("Name") = "None"

                dsTemp2.Tables(0).Rows.InsertAt(drNew, 0)

                With cmbBulk
                    .DataSource = dsTemp2.Tables(0)
                    .DisplayMember = "Name"
                    .ValueMember = "ContainerID"

                End With
                rdoBulk.Checked = False

                mbLoadingBinBulk = False

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

#End Region

#Region "GRN"

    ''' <summary>
    ''' Loads the GRN only when iGRNID is positive, so the default -1 does nothing.
    ''' </summary>
    Public Sub OpenGRN()
        'If you cannot find the GRN Ref and GRN date while calling this class to check the validation of the passing GRN.
        Try
            If iGRNID > 0 Then

                LoadGRN()

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the GRN header into mdsGRN before ShowData reads it. Any failure is shown in a
    ''' message box.
    ''' </summary>
    Private Sub LoadGRN()
        Try

            mdsGRN = Common.oWS.GRNList(iGRNID, cSession.DealerCode)
            ShowData()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the first row of the first GRN table. With no rows, the Rows(0) access throws and the
    ''' error is shown.
    ''' </summary>
    Private Sub ShowData()


        Try

            Dim drMain As DataRow = mdsGRN.Tables(0).Rows(0)

            ' These three IDs are passed to the service by LoadGRNDetail, so they must be assigned
            ' before it runs.
            iSupplierID = drMain("SupplierID")
            iGRNID = drMain("GRNID")
            iPurchaseOrderID = drMain("PurchaseOrderID")

            lblSelectedGRN.Text = drMain("Reference")
            ' The date label uses the same dd/MMM/yyyy format as Load. The label text later goes
            ' onto the label as GRNDate.
            lblGRNDate.Text = CDate(drMain("DateReceived")).ToString("dd/MMM/yyyy")


            ' Replaces mdsGRNProducts with the fetched rows, so the following LoadLookups binds
            ' the new product list.
            LoadGRNDetail()

            'The lookups have to be loaded at the end of the page LOAD.
            'since they are dependent on the grid items
            'e.g the product dropdown
            LoadLookups()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Fetches the receivable products for the current GRN, purchase order and supplier. It keeps
    ''' only their tblProductList, discarding whatever mdsGRNProducts held before.
    ''' </summary>
    Private Sub LoadGRNDetail()
        Try

            'get receivable items 
            mdsReceivableProduct = New DataSet
            mdsGRNProducts = New DataSet
            mdsReceivableProduct.Merge(Common.oWS.GRNReceivableProductList(iGRNID, True, iPurchaseOrderID, iSupplierID, cSession.DealerCode))
            mdsGRNProducts.Merge(mdsReceivableProduct.Tables("tblProductList"))

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' These fields are filled only on the OpenGRN path: LoadGRN, ShowData and LoadGRNDetail.
    ''' </summary>
    Dim mdsGRN As DataSet
    Dim iPurchaseOrderID As Integer
    Dim iSupplierID As Integer
    Dim mdsReceivableProduct As DataSet
#End Region

#End Region

#Region "Window Events"

    ''' <summary>
    ''' Sets the translated caption, binds the lookups from the current product data, then fills the
    ''' header labels.
    ''' </summary>
    Private Sub frmLabelPrinting_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Try
            Me.Text = TranslateText("label printing", "")


            LoadLookups()

            ' When the owner is frmMain, the search button is shown and both labels are blanked,
            ' overriding these property values. When the owner is frmGRN, the search button is
            ' hidden and the values are kept.
            lblSelectedGRN.Text = mstrGRNReference
            lblGRNDate.Text = mdateGRNDate.ToString("dd/MMM/yyyy")

            'load lists 
            If TypeOf CalritroOwner Is frmMain Then
                btnGRNSearch.Visible = True
                lblSelectedGRN.Text = ""
                lblGRNDate.Text = ""
            ElseIf TypeOf CalritroOwner Is frmGRN Then
                btnGRNSearch.Visible = False
            End If


        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    ''' <summary>
    ''' Validates the form, builds a one-row label table from the screen and sends it to
    ''' PrintBoxLabel. The busy cursor is reset on both the success and the error path.
    ''' </summary>
    Private Sub btnPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrint.Click

        Dim drFields As DataRow
        Dim dsBoxLabel As DataSet
        Dim dtBoxLabel As DataTable
        Dim NoOFBoxes As Integer
        Dim Labels As Integer
        Try
            Cursor = cSession.BusyMousePointer
            If validation() Then
                ' Printing needs setting 125 to exist with a non-null value. Its value is passed
                ' to PrintBoxLabel as NoOFBoxes.
                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=125").length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=125")(0).Item("Value")) Then
                    dsBoxLabel = New DataSet
                    dtBoxLabel = New DataTable("LabelPrint")

                    NoOFBoxes = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=125")(0).Item("Value"))

                    ' The columns are created without a type, so every field, including Quantity,
                    ' is stored as a String.
                    dtBoxLabel.Columns.Add(New DataColumn("GRNReference"))
                    dtBoxLabel.Columns.Add(New DataColumn("GRNDate"))
                    dtBoxLabel.Columns.Add(New DataColumn("PartCode"))
                    dtBoxLabel.Columns.Add(New DataColumn("ProductName"))
                    dtBoxLabel.Columns.Add(New DataColumn("Barcode"))
                    dtBoxLabel.Columns.Add(New DataColumn("Location"))
                    dtBoxLabel.Columns.Add(New DataColumn("BinLocation"))
                    dtBoxLabel.Columns.Add(New DataColumn("Quantity"))

                    drFields = dtBoxLabel.NewRow
                    drFields("GRNReference") = lblSelectedGRN.Text.Trim
                    drFields("GRNDate") = lblGRNDate.Text
                    drFields("PartCode") = cmbProduct.Text.Trim
                    ' Takes the product name from the session cache by the selected ProductID. If
                    ' no cached row matches, indexing (0) throws and the error is shown. A name
                    ' longer than 20 characters is cut to its first 19 plus "..": a 25-character
                    ' name becomes 21 characters, while a 20-character name is kept unchanged.
                    If cSession.dsCache.Tables("tblproduct").Select("ProductID = " & cmbProduct.SelectedValue)(0).Item("Name").ToString.Trim.Length > 20 Then

                        drFields("ProductName") = cSession.dsCache.Tables("tblproduct").Select("ProductID = " & cmbProduct.SelectedValue)(0).Item("Name").ToString.Trim.Substring(0, 19) & ".."

                    Else

                        drFields("ProductName") = cSession.dsCache.Tables("tblproduct").Select("ProductID = " & cmbProduct.SelectedValue)(0).Item("Name")

                    End If
                    drFields("Barcode") = cmbBarCode.Text.Trim
                    drFields("Location") = cmbLocation.Text.Trim
                    ' The bin text wins over the bulk text. With neither radio checked,
                    ' BinLocation is empty.
                    If rdoBin.Checked Then

                        drFields("BinLocation") = cmbBin.Text.Trim
                    ElseIf rdoBulk.Checked Then

                        drFields("BinLocation") = cmbBulk.Text.Trim
                    Else

                        drFields("BinLocation") = ""
                    End If

                    ' The KeyPress handlers allow only digits, but a very long number still
                    ' overflows CInt. The resulting exception is caught and shown.
                    drFields("Quantity") = CInt(txtQtyInBox.Text.Trim)

                    dtBoxLabel.Rows.Add(drFields)

                    dsBoxLabel.Merge(dtBoxLabel)

                    ' Passes the label table, the setting-125 value and the requested label count.
                    Common.PrintBoxLabel(dsBoxLabel, NoOFBoxes, CInt(txtNoOfLabels.Text.Trim))
                Else
                    MsgBox("Box label template format is not set", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Builds the same one-row label table as btnPrint_Click. It then asks PrintBoxLabel for a file
    ''' instead of printing, and shows that file in a PDF viewer.
    ''' </summary>
    Private Sub btnPreview_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPreview.Click
        Try
            Dim drFields As DataRow
            Dim dsBoxLabel As DataSet
            Dim dtBoxLabel As DataTable
            Dim NoOFBoxes As Integer
            Dim PathName As String
            Cursor = cSession.BusyMousePointer
            If validation() Then

                If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=125").length > 0 AndAlso Not IsDBNull(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=125")(0).Item("Value")) Then
                    dsBoxLabel = New DataSet
                    dtBoxLabel = New DataTable("LabelPrint")

                    Dim objPdfViewer As Calritro.View.Common.frmPDFViewer
                    NoOFBoxes = CInt(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=125")(0).Item("Value"))

                    dtBoxLabel.Columns.Add(New DataColumn("GRNReference"))
                    dtBoxLabel.Columns.Add(New DataColumn("GRNDate"))
                    dtBoxLabel.Columns.Add(New DataColumn("PartCode"))
                    dtBoxLabel.Columns.Add(New DataColumn("ProductName"))
                    dtBoxLabel.Columns.Add(New DataColumn("Barcode"))
                    dtBoxLabel.Columns.Add(New DataColumn("Location"))
                    dtBoxLabel.Columns.Add(New DataColumn("BinLocation"))
                    dtBoxLabel.Columns.Add(New DataColumn("Quantity"))

                    drFields = dtBoxLabel.NewRow
                    drFields("GRNReference") = lblSelectedGRN.Text.Trim
                    drFields("GRNDate") = lblGRNDate.Text
                    drFields("PartCode") = cmbProduct.Text.Trim

                    If cSession.dsCache.Tables("tblproduct").Select("ProductID = " & cmbProduct.SelectedValue)(0).Item("Name").ToString.Trim.Length > 20 Then

                        drFields("ProductName") = cSession.dsCache.Tables("tblproduct").Select("ProductID = " & cmbProduct.SelectedValue)(0).Item("Name").ToString.Trim.Substring(0, 19) & ".."

                    Else

                        drFields("ProductName") = cSession.dsCache.Tables("tblproduct").Select("ProductID = " & cmbProduct.SelectedValue)(0).Item("Name")

                    End If
                    drFields("Barcode") = cmbBarCode.Text.Trim
                    drFields("Location") = cmbLocation.Text.Trim
                    If rdoBin.Checked Then

                        drFields("BinLocation") = cmbBin.Text.Trim
                    ElseIf rdoBulk.Checked Then

                        drFields("BinLocation") = cmbBulk.Text.Trim
                    Else

                        drFields("BinLocation") = ""
                    End If

                    drFields("Quantity") = CInt(txtQtyInBox.Text.Trim)

                    dtBoxLabel.Rows.Add(drFields)

                    dsBoxLabel.Merge(dtBoxLabel)

                    PathName = ""
                    ' PathName starts empty and is passed with True. The code then uses PathName
                    ' as the file to show and delete.
                    Common.PrintBoxLabel(dsBoxLabel, NoOFBoxes, CInt(txtNoOfLabels.Text.Trim), True, PathName)

                    objPdfViewer = New Calritro.View.Common.frmPDFViewer
                    objPdfViewer.FilePath = PathName
                    objPdfViewer.StartPosition = FormStartPosition.CenterParent
                    ' The viewer is modal. The file is deleted only after the viewer is closed and
                    ' disposed.
                    objPdfViewer.ShowDialog()
                    objPdfViewer.Dispose()
                    System.IO.File.Delete(PathName)
                Else
                    MsgBox("Box label template format is not set", MsgBoxStyle.Information, "calritro connect")
                End If
            End If
            Cursor = cSession.NormalMousePointer
        Catch ex As Exception
            Cursor = cSession.NormalMousePointer
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Checks the fields in order and stops at the first failure, after showing a message and
    ''' focusing that control. Index &lt;= 0 rejects both the placeholder row (0) and no selection
    ''' (-1).
    ''' </summary>
    Private Function validation() As Boolean
        If cmbProduct.SelectedIndex <= 0 Then
            Call MsgBox("Please select a product code", MsgBoxStyle.Critical, "calritro connect")
            cmbProduct.Focus()
            Return False
        End If

        If cmbLocation.SelectedIndex <= 0 Then
            Call MsgBox("Please select a location", MsgBoxStyle.Critical, "calritro connect")
            cmbLocation.Focus()
            Return False
        End If

        ' Only emptiness is checked here. A value of 0 passes, and the count is converted with
        ' CInt when a label is built.
        If txtNoOfLabels.Text.Trim = "" Then
            Call MsgBox("Please enter the number of labels", MsgBoxStyle.Critical, "calritro connect")
            txtNoOfLabels.Focus()
            Return False
        End If

        If txtQtyInBox.Text.Trim = "" Then
            Call MsgBox("Please enter the Quantity in a box", MsgBoxStyle.Critical, "calritro connect")
            txtQtyInBox.Focus()
            Return False
        End If

        Return True
    End Function

#Region "Control Events"

    ''' <summary>
    ''' Rebinds the barcode combo to the selected product's cached barcodes, selects the first
    ''' barcode and clears both count boxes.
    ''' </summary>
    Private Sub cmbProduct_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbProduct.SelectedIndexChanged
        Try

            ' While a data source is being bound, SelectedValue can be a DataRowView rather than
            ' the ProductID. Such events, and any other non-Integer value, are ignored.
            If TypeOf (cmbProduct.SelectedValue) Is DataRowView Or TypeOf (cmbProduct.SelectedValue) IsNot Integer Then
                Return
            End If
            cmbBarCode.DataSource = Nothing

            Dim dsBarCode As New DataSet

            ' When no barcode matches, the merged dataset has no table. The check below then
            ' leaves the combo empty, because its data source was cleared above.
            dsBarCode.Merge(cSession.dsCache.Tables("tblProductBarcode").Select("ProductID = " & cmbProduct.SelectedValue))

            If dsBarCode IsNot Nothing AndAlso dsBarCode.Tables.Count > 0 AndAlso dsBarCode.Tables("tblProductBarcode").Rows.Count > 0 Then



                With cmbBarCode
                    .DataSource = dsBarCode.Tables("tblProductBarcode")
                    .DisplayMember = "Barcode"
                    .ValueMember = "ProductBarcodeID"
                End With
                cmbBarCode.SelectedIndex = 0


            End If

            ' The counts are cleared because the Leave checks compare them against the newly
            ' chosen product's QTYReceived.
            txtNoOfLabels.Text = ""
            txtQtyInBox.Text = ""

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' The bin and bulk combos are refreshed only when bin/bulk is enabled, the location combo is
    ''' not being bound, and a real integer LocationID is selected.
    ''' </summary>
    Private Sub cmbLocation_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbLocation.SelectedIndexChanged
        Try

            If Not mbExpandBinBulk Then

                Exit Sub

            ElseIf mbLoadingLocation Then

                Exit Sub

            ElseIf cmbLocation.SelectedIndex < 0 Then

                Exit Sub

            ElseIf TypeOf (cmbLocation.SelectedValue) Is DataRowView Or TypeOf (cmbLocation.SelectedValue) IsNot Int32 Then

                Exit Sub

            Else

                ' Selecting the placeholder passes 0, which normally leaves only the None rows in
                ' each combo.
                BindBinBulk(cmbLocation.SelectedValue)

            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Opens the GRN search modally with this form as its CalritroOwner, and disposes it once it
    ''' closes.
    ''' </summary>
    Private Sub btnGRNSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGRNSearch.Click
        Dim frm As frmGRNSearch
        frm = New frmGRNSearch
        frm.Text = GetResourceString("frmGRNSearch_text")
        frm.CalritroOwner = Me
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog()
        frm.Dispose()
    End Sub

    Private Sub txtNoOfLabels_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtNoOfLabels.KeyPress
        ' Lets only digits and backspace (character code 8) through. Every other key is marked
        ' handled and dropped.
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub

    Private Sub txtQtyInBox_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtQtyInBox.KeyPress
        e.Handled = Not (Char.IsDigit(e.KeyChar) Or Asc(e.KeyChar) = 8)
    End Sub

    Private Sub txtNoOfLabels_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoOfLabels.TextChanged

    End Sub

    Private Sub txtQtyInBox_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyInBox.TextChanged

    End Sub

    ''' <summary>
    ''' Once both counts and a real product are set, this warns if labels × quantity per box differs
    ''' from the product's QTYReceived. For example, 4 × 6 = 24 matches a QTYReceived of 24, while 5
    ''' × 5 = 25 triggers the message. The warning does not block printing.
    ''' </summary>
    Private Sub txtQtyInBox_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtQtyInBox.Leave
        If txtNoOfLabels.Text.Trim <> "" AndAlso txtQtyInBox.Text.Trim <> "" AndAlso cmbProduct.SelectedIndex > 0 Then
            If CDbl(txtNoOfLabels.Text.Trim) * CDbl(txtQtyInBox.Text.Trim) <> mdsLookUp.Tables("tblProductList").Select("productID =" & cmbProduct.SelectedValue)(0).Item("QTYReceived") Then
                MsgBox("No of labels required and the quantity in the box don't match with total number of items received", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        End If
    End Sub

    ''' <summary>
    ''' Runs the same check when focus leaves the label-count box, so the total is checked whichever
    ''' box is filled last.
    ''' </summary>
    Private Sub txtNoOfLabels_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtNoOfLabels.Leave
        If txtNoOfLabels.Text.Trim <> "" AndAlso txtQtyInBox.Text.Trim <> "" AndAlso cmbProduct.SelectedIndex > 0 Then
            If CDbl(txtNoOfLabels.Text.Trim) * CDbl(txtQtyInBox.Text.Trim) <> mdsLookUp.Tables("tblProductList").Select("productID =" & cmbProduct.SelectedValue)(0).Item("QTYReceived") Then
                MsgBox("No of labels required and the quantity in the box don't match with total number of items received", MsgBoxStyle.Information, "calritro connect")
                Exit Sub
            End If
        End If
    End Sub

#End Region

#End Region

End Class
