' A dialog that searches suppliers through the web service and returns the chosen supplier's id.
' On Load it sets translated captions and fetches the category, type and country lists. It gives
' each list an "All" row with id 0 and binds the lists to combo boxes. Search passes the text
' boxes and combo values to SupplierSearch and shows the returned tblSupplierSearch table in the
' grid. Select stores the current row's id in SupplierId and closes the form, so the caller reads
' SupplierId after the dialog is gone. Option Compare Text makes string comparisons here, such as
' the Tag check on the advanced link, ignore case.
Option Compare Text

Imports Calritro.View.Common

Public Class frmSupplierSearch
    Inherits System.Windows.Forms.Form

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

#Region " Private Data "

	' DataSet of suppliers
	Private mdsSupplier As DataSet
	' Supplier id
	Private miSupplierId As Integer
    ''' <summary>
    ''' The default of -1 means no preset type. BindLookUps locks the type combo only for values
    ''' above 0, so 0 or a negative value leaves it free with "All" selected.
    ''' </summary>
    Private mintSupplierType As Integer = -1

    Private mfrmCalling As System.Windows.Forms.Form

	' DataSet of lookups
	Private mdsLookUps As New DataSet

    ''' <summary>
    ''' The untranslated text is kept in the link label's Tag while Text shows the translation, so
    ''' the toggle tests Tag and works in any language.
    ''' </summary>
    Const SHOWADVANCE As String = "Advanced Search >>"
    Const HIDEADVANCE As String = "<< Simple"

#End Region

#Region " Properrties "

    ''' <summary>
    ''' Holds the id taken from the grid by Select or double-click. It is 0 when no row was current
    ''' or reading the row failed.
    ''' </summary>
    Property SupplierId() As Integer
        Get
            Return Me.miSupplierId
        End Get
        Set(ByVal Value As Integer)
        End Set
    End Property

    Property CallingForm() As System.Windows.Forms.Form
        Get
        End Get
        Set(ByVal Value As System.Windows.Forms.Form)
            Me.mfrmCalling = Value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads, because BindLookUps reads it only once, during Load.
    ''' </summary>
    Property SupplierType() As Integer
        Get
            Return Me.mintSupplierType
        End Get
        Set(ByVal Value As Integer)
            Me.mintSupplierType = Value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' LoadLookUps must fill mdsLookUps before BindLookUps binds the combos to its tables by name.
    ''' </summary>
    Private Sub frmSupplierSearch_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call IniSettings()
        Call LoadLookUps()
        Call BindLookUps()
    End Sub

    Private Sub llAdvance_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles llAdvance.LinkClicked
        Try
            ' Tag is an Object, and Trim converts it to a string before it is compared with the
            ' constant.
            If Trim(llAdvance.Tag) = SHOWADVANCE Then
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(HIDEADVANCE, "")
                llAdvance.Tag = HIDEADVANCE
                Me.pnlAdvancedSearch.Visible = True
            Else
                llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE, "")
                llAdvance.Tag = SHOWADVANCE
                Me.pnlAdvancedSearch.Visible = False
            End If
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub


    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.Click
        Try
            ' The Finally block restores the cursor even when the service call or the grid binding
            ' throws.
            Me.Cursor = Cursors.WaitCursor
            ' Populate DataSet of searched Supplier
            Call SearchedDataSet()
            ' Show data to user
            Call BindData()
        Catch ex As Exception
            Call mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnSelect_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSelect.Click
        ' A result of 0 is stored as it stands, so the caller gets 0 when nothing was selected.
        miSupplierId = SelectedSupplier()
        Me.Close()
    End Sub

    Private Sub dgSupplierDetails_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles dgSupplierDetails.DoubleClick
        miSupplierId = SelectedSupplier()
        ' Unlike Select, a double-click stores the id and shows it in a message box but leaves the
        ' form open.
        mCommon.MsgBox(miSupplierId, MsgBoxStyle.OkOnly, Nothing)
    End Sub

    ''' <summary>
    ''' Drops the form's references to the datasets and the calling form once the dialog has closed.
    ''' </summary>
    Private Sub frmSupplierSearch_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Closed
        mdsSupplier = Nothing
        mfrmCalling = Nothing
        mdsLookUps = Nothing
    End Sub

    Private Sub IniSettings()
        Text = Calritro.View.Common.mCommon.TranslateText("supplier search", "")
        llAdvance.Text = Calritro.View.Common.mCommon.TranslateText(SHOWADVANCE, "")
        llAdvance.Tag = SHOWADVANCE
        pnlAdvancedSearch.Visible = False
    End Sub

#Region " Lookups "

    ''' <summary>
    ''' Each list gets an "All" row with id 0 inserted at position 0, so index 0 in every combo
    ''' means "no filter". Merge copies each fetched table into mdsLookUps under its table name.
    ''' </summary>
    Private Sub LoadLookUps()
        Dim newrow As DataRow
        Dim ds As DataSet
        ' Load Supplier Category
        ds = Common.oWS.SupplierCategoryList(cSession.DealerCode)

        newrow = ds.Tables("tblSupplierCategory").NewRow()
        newrow("SupplierCategoryID") = 0
        newrow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
        ds.Tables("tblSupplierCategory").Rows.InsertAt(newrow, 0)
        mdsLookUps.Merge(ds)

        newrow = Nothing
        ds = Nothing

        ' Load Supplier Type
        ds = Common.oWS.SupplierTypeList(-1, cSession.DealerCode)

        newrow = ds.Tables("tblSupplierType").NewRow()
        newrow("SupplierTypeID") = 0
        newrow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
        ds.Tables("tblSupplierType").Rows.InsertAt(newrow, 0)
        mdsLookUps.Merge(ds)

        newrow = Nothing
        ds = Nothing

        ' Load Country
        ds = cSession.CountryList.Copy()

        ' The country data is a copy of the session list, so adding the "All" row leaves the
        ' shared session data unchanged. If a row with CountryID 0 already exists, only its name
        ' is replaced with the translated text, so no duplicate 0 row is added.
        If ds.Tables("tblCountry").Select("CountryID=0").Length = 0 Then
            newrow = ds.Tables("tblCountry").NewRow()
            newrow("CountryID") = 0
            newrow("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
            ds.Tables("tblCountry").Rows.InsertAt(newrow, 0)
        Else
            ds.Tables("tblCountry").Select("CountryID=0")(0)("Name") = Calritro.View.Common.mCommon.TranslateText("<< All >>", "")
        End If
        mdsLookUps.Merge(ds)

        newrow = Nothing
        ds = Nothing
    End Sub

    Private Sub BindLookUps()
        With cboSupplierCategory
            .DisplayMember = "Name"
            .ValueMember = "SupplierCategoryID"
            .DataSource = mdsLookUps.Tables("tblSupplierCategory")
            .SelectedIndex = 0
        End With

        With cboSupplierType
            .DisplayMember = "Name"
            .ValueMember = "SupplierTypeID"
            .DataSource = mdsLookUps.Tables("tblSupplierType")
            ' Selecting by value picks the row whose SupplierTypeID matches. For example, a
            ' SupplierType of 3 shows type 3, and the disabled combo keeps every search on that
            ' type.
            If mintSupplierType > 0 Then
                ' SupplierType is a SupplierTypeID, so the row holding that id is selected.
                .SelectedValue = mintSupplierType
                .Enabled = False
            Else
                .SelectedIndex = 0
            End If
        End With

        With cboCountry
            .DisplayMember = "Name"
            .ValueMember = "CountryID"
            .DataSource = mdsLookUps.Tables("tblCountry")
            .SelectedIndex = 0
        End With
    End Sub

#End Region

#Region " Data Methods "

    ''' <summary>
    ''' "Include inactive" is sent as 0 when checked and 1 when not. Combos left on "All" send 0.
    ''' For example, a checked box with every combo on "All" sends 0, 0, 0, 0 for those four
    ''' arguments. The text fields are trimmed, and the dealer code comes from the session.
    ''' </summary>
    Private Sub SearchedDataSet()
        mdsSupplier = Common.oWS.SupplierSearch( _
        Trim(Me.txtName.Text), _
        Trim(Me.txtReference.Text), _
        Trim(Me.txtAccountCode.Text), _
        CInt(IIf(chkIncludeInactive.Checked, 0, 1)), _
        CInt(Me.cboSupplierType.SelectedValue), _
        CInt(Me.cboSupplierCategory.SelectedValue), _
        CInt(Me.cboCountry.SelectedValue), _
        Trim(Me.txtTown.Text), _
        Trim(Me.txtPostCode.Text), _
        Trim(Me.txtSupplierProductCode.Text), _
        Trim(Me.txtSupplierProductName.Text), 0, 0, cSession.DealerCode)
    End Sub

    Private Sub BindData()
        ' Relies on the grid already having at least one table style. Clearing the column styles
        ' first stops a repeated search from adding a second set of columns. The styles apply only
        ' while MappingName matches the table name the service returns.
        With dgSupplierDetails.TableStyles(0)
            'Clear any existing column styles and set the mapping name.
            .GridColumnStyles.Clear()
            .MappingName = "tblSupplierSearch"

            'Define and add column styles to the DataGrid for each column.
            Dim id As New DataGridTextBoxColumn
            id.MappingName = "SupplierID"
            id.HeaderText = "ID"
            id.Width = 50
            .GridColumnStyles.Add(id)

            Dim name As New DataGridTextBoxColumn
            name.MappingName = "Name"
            name.HeaderText = "Name"
            name.Width = 100
            .GridColumnStyles.Add(name)

            Dim ref As New DataGridTextBoxColumn
            ref.MappingName = "SupplierRef"
            ref.HeaderText = "Refference"
            ref.Width = 75
            .GridColumnStyles.Add(ref)

            Dim su As New DataGridTextBoxColumn
            su.MappingName = "CalritroGlobalSupplierID"
            su.HeaderText = "Calritro User"
            su.Width = 50
            .GridColumnStyles.Add(su)

            Dim acd As New DataGridTextBoxColumn
            acd.MappingName = "AccountCode"
            acd.HeaderText = "Account Code"
            acd.Width = 100
            .GridColumnStyles.Add(acd)

            Dim act As New DataGridBoolColumn
            act.MappingName = "bIsActive"
            act.HeaderText = "Active"
            act.Width = 40
            .GridColumnStyles.Add(act)

            Dim tp As New DataGridTextBoxColumn
            tp.MappingName = "SupplierType"
            tp.HeaderText = "Type"
            tp.Width = 150
            .GridColumnStyles.Add(tp)

            Dim cat As New DataGridTextBoxColumn
            cat.MappingName = "SupplierCategory"
            cat.HeaderText = "Category"
            cat.Width = 100
            .GridColumnStyles.Add(cat)

            Dim pao As New DataGridTextBoxColumn
            pao.MappingName = "DefaultPOAddress"
            pao.HeaderText = "P/O Address"
            pao.Width = 150
            .GridColumnStyles.Add(pao)

            Dim phn As New DataGridTextBoxColumn
            phn.MappingName = "Phone"
            phn.HeaderText = "Phone"
            phn.Width = 40
            .GridColumnStyles.Add(phn)

            Dim fax As New DataGridTextBoxColumn
            fax.MappingName = "PurchaseOrderFax"
            fax.HeaderText = "Fax"
            fax.Width = 40
            .GridColumnStyles.Add(fax)

            Dim wb As New DataGridTextBoxColumn
            wb.MappingName = "WEBSite"
            wb.HeaderText = "Web site"
            wb.Width = 50
            .GridColumnStyles.Add(wb)

            Dim de As New DataGridTextBoxColumn
            de.MappingName = "Description"
            de.HeaderText = "Description"
            de.Width = 100
            .GridColumnStyles.Add(de)

            'Define the datasource and datamember for the grid.
            dgSupplierDetails.DataSource = mdsSupplier
            ' DataMember picks the tblSupplierSearch table inside the returned DataSet. That table
            ' must be the same one SelectedSupplier reads.
            dgSupplierDetails.DataMember = "tblSupplierSearch"
        End With
    End Sub

    Private Function SelectedSupplier() As Integer
        Try
            ' CurrentRowIndex is -1 when the grid has no current row, for example before any
            ' search has run.
            If dgSupplierDetails.CurrentRowIndex = -1 Then
                Return 0
            End If
            ' Takes the first column of the table row at the grid's current index and converts it
            ' with CInt.
            Return CInt(mdsSupplier.Tables("tblSupplierSearch").Rows(dgSupplierDetails.CurrentRowIndex).Item(0))
        Catch ex As Exception
            ' After the message, the function ends without a Return, so it yields the Integer
            ' default of 0.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Function

#End Region

    Private Sub dgSupplierDetails_Navigate(ByVal sender As Object, ByVal ne As System.Windows.Forms.NavigateEventArgs) Handles dgSupplierDetails.Navigate

    End Sub

End Class
