' Handles welcome-letter templates for the retail sale form, alongside two plain promotion
' properties. Everything is gated by WelcomeLetterEnabled, which reads the cached system settings.
' For a product and sale-order detail, AttachWelcomeLetterTemplateToSaleOrder gathers the
' connection's network, category, type, business type and handset flag, and asks
' FindMatchingWelcomeLetterTemplates for the closest rule from the cached
' tblWelcomeLetterTemplateRule. It passes the result to AddTemplate, which appends a row to
' dtSaleOrderTemplate. SetWelcomeLetterGrid binds dgvWelcomeLetter to that same table, so each
' added row appears as a Description/Template line.
#Region " Imports "

Imports System.Web.HttpUtility
Imports calritro.cardtransaction.CardService
Imports calritro.cardtransaction.CardResponse
Imports calritro.cardtransaction.ValidatePaymentService
Imports Calritro.View.Common

#End Region

Partial Public Class frmRetailNew
    Inherits callarel.frmBase

#Region "Controls"

#End Region

#Region "Properties"

    Public Property PromotionID() As Integer
        Get
            Return mPromotionID
        End Get
        Set(ByVal value As Integer)
            mPromotionID = value
        End Set
    End Property

    Public Property PromotionDiscount() As Decimal
        Get
            Return mPromotionDiscount
        End Get
        Set(ByVal value As Decimal)
            mPromotionDiscount = value
        End Set
    End Property

    ''' <summary>
    ''' True only when tblSystemSetting exists, has rows, and holds a row with SystemSettingID 136
    ''' whose Value is 'True'. A missing or empty table yields False.
    ''' </summary>
    Public ReadOnly Property WelcomeLetterEnabled() As Boolean
        Get
            Dim iWelcomeLetterEnabled As Boolean = False
            Dim showReference As Integer = 0
            ' AndAlso short-circuits, so Select is never called on a table the collection returned
            ' as Nothing.
            If ((cSession.SystemSettings.Tables("tblSystemSetting") IsNot Nothing) _
              AndAlso (cSession.SystemSettings.Tables("tblSystemSetting").Rows.Count > 0) _
              AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=136 and Value = 'True'").Length > 0) Then
                showReference = 1
            End If
            If showReference <> 0 Then iWelcomeLetterEnabled = True

            Return iWelcomeLetterEnabled
        End Get
    End Property

    ''' <summary>
    ''' Checks right 1215 at level 2 for the sale's salesperson, or for the logged-in employee when
    ''' iSalePersonID is 0.
    ''' </summary>
    Public ReadOnly Property HasWelcomeLetterEditingUserRight() As Boolean
        Get
            Try
                Dim iUserRightID As Integer = 1215
                ' IIf evaluates both branches, which is harmless here because both are plain
                ' reads. CInt is needed because IIf returns Object.
                If frmUserRightsValidate.VerifyUserRight(iUserRightID, 2, CInt(IIf(iSalePersonID = 0, cSession.LogedInEmployeeID, iSalePersonID)), False) Then Return True
                Return False
            Catch ex As Exception
                Throw ex
            End Try
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Shows or hides all the welcome-letter panels together. The two checkboxes are set to the
    ''' opposite of status, so showing the panels leaves them unchecked and hiding them leaves them
    ''' checked.
    ''' </summary>
    Private Sub EnableWelcomeLetter(ByVal status As Boolean)
        pnlEmailWelcomeLetter.Visible = status
        pnlPrintWelcomeLetter.Visible = status
        chkPrintWelcomeLetter.Checked = Not status
        chkEmailWelcomeLetter.Checked = Not status
        pnlSelectWelcomeLetter.Visible = status
        pnlEmailContractAgreement.Visible = status

        Dim drSite As DataRow()
        drSite = cSession.LoggedInSite.Tables("tblSite").Select("bVirtualWareHouse=1 and SiteID=" & cSession.LogedInSiteID)
        If drSite.Length > 0 Then

        End If

    End Sub

    ''' <summary>
    ''' Does nothing when the feature is off. AutoGenerateColumns is turned off so that binding to
    ''' dtSaleOrderTemplate adds no columns of its own, and only the three columns built here are
    ''' shown.
    ''' </summary>
    Private Sub SetWelcomeLetterGrid()
        If Not WelcomeLetterEnabled Then Return
        dgvWelcomeLetter.AutoGenerateColumns = False
        dgvWelcomeLetter.AllowUserToAddRows = False

        Dim colDescription As New DataGridViewTextBoxColumn
        Dim colTemplate As New DataGridViewTextBoxColumn
        Dim BtnTemplate As New DataGridViewButtonColumn

        BtnTemplate.Text = "..."
        colDescription.HeaderText = "Description"
        colDescription.DataPropertyName = "Description"
        colDescription.ReadOnly = True

        dgvWelcomeLetter.DataSource = dtSaleOrderTemplate

        colTemplate.HeaderText = "Template"
        colTemplate.DataPropertyName = "Name"
        colTemplate.ReadOnly = True

        colDescription.Width = 75
        colTemplate.Width = 105
        BtnTemplate.Width = 30

        ' AddRange fixes the column indexes as 0 Description, 1 Template and 2 button.
        ' dgvWelcomeLetter_CellEnter depends on Template being index 1.
        dgvWelcomeLetter.Columns.AddRange(New DataGridViewColumn() {colDescription, colTemplate, BtnTemplate})
    End Sub

    ''' <summary>
    ''' Column 1 is the Template column only because of the AddRange order in SetWelcomeLetterGrid.
    ''' Reordering those columns changes which cell sends the keystroke.
    ''' </summary>
    Private Sub dgvWelcomeLetter_CellEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles dgvWelcomeLetter.CellEnter
        Dim dgv As DataGridView = CType(sender, DataGridView)
        'Handle cell enter behaviour for dropdown list (F4 function)
        If (dgv.CurrentCell.ColumnIndex = 1) Then
            SendKeys.Send("{F4}")
        End If
    End Sub

    ''' <summary>
    ''' A _ProductID of 0 takes the default non-connection rule. Any other product must appear in
    ''' the cached tblProduct with ProductTypeID 2 or 3, or nothing is added. _ConnectionID is
    ''' matched against SaleOrderDetailID in dtConnectionComponent, not against ConnectionID.
    ''' </summary>
    Private Sub AttachWelcomeLetterTemplateToSaleOrder(ByVal _ProductID As Integer _
                                                     , ByVal _ConnectionID As Integer)
        If Not WelcomeLetterEnabled Then
            Return
        End If

        ' When the rule table is missing or empty, no row is added at all, not even a "<< Not Set
        ' >>" one.
        If cSession.dsCache.Tables.Contains("tblWelcomeLetterTemplateRule") = True Then
            If cSession.dsCache.Tables("tblWelcomeLetterTemplateRule").Rows.Count > 0 Then

                If _ProductID = 0 Then 'Accessory or STF
                    Dim _WelcomeLetterTemplate As DataRow()

                    ' Blank criteria with handset 0 match only rules whose attributes are blank
                    ' and whose HandsetOption is '0' or '2', flagged default and not a connection
                    ' sale.
                    _WelcomeLetterTemplate = FindMatchingWelcomeLetterTemplates("", "", "", "", 0 _
                                                                                  , True, False)

                    If _WelcomeLetterTemplate.Length > 0 Then
                        ' With _bDefault True the matcher returns at most one row, so index 0 is
                        ' the chosen rule.
                        AddTemplate(iSaleOrderID _
                                    , 0 _
                                    , CInt(_WelcomeLetterTemplate(0)("CustomizableReportTemplateID")) _
                                    , "Standard" _
                                    , CStr(_WelcomeLetterTemplate(0)("Name")) _
                                    , "" _
                                    , "" _
                                    , "" _
                                    , "" _
                                    , "")
                    Else
                        ' With no matching rule, a row is still added with template ID 0, so the
                        ' sale order always gets a line the user can see.
                        AddTemplate(iSaleOrderID _
                                    , 0 _
                                    , 0 _
                                    , "Standard" _
                                    , "<< Not Set >>" _
                                    , "" _
                                    , "" _
                                    , "" _
                                    , "" _
                                    , "")
                    End If
                Else 'New Connection
                    Dim dr As DataRow()
                    dr = cSession.dsCache.Tables("tblProduct").Select("ProductID = " & _ProductID & " and ProductTypeID in (2,3)")

                    If dr.Length > 0 Then
                        Dim _WelcomeLetterTemplate As DataRow()
                        Dim _ConnectionDefinitionID As String
                        Dim _ConnectionTypeID As String
                        Dim _HandSetDetail As DataRow()
                        Dim _ConnectionDetail As DataRow()
                        Dim _ConnectionCategoryID As String
                        Dim _HandsetOption As Integer
                        Dim _ConnectionRowID As Integer

                        _ConnectionRowID = 0
                        Dim drConnectionComponent As DataRow()
                        ' Locates the connection owning this product on this detail line. If there
                        ' is none, _ConnectionRowID stays 0.
                        drConnectionComponent = dtConnectionComponent.Select("SaleOrderDetailID =" & _ConnectionID & " and ProductID = " & _ProductID)
                        If drConnectionComponent.Length > 0 Then
                            _ConnectionRowID = CInt(drConnectionComponent(0)("ConnectionID"))
                        End If

                        ' The (0) indexing below requires dtConnection to hold a row with this
                        ' ConnectionID, and tblConnectionDefinition to hold its definition.
                        _ConnectionDetail = dtConnection.Select("ConnectionID =" & _ConnectionRowID)

                        ' Components of the same connection with ProductTypeID 1 decide the
                        ' handset flag.
                        _HandSetDetail = dtConnectionComponent.Select("ConnectionID =" & _ConnectionRowID & " and ProductTypeID in (1)")

                        Dim _PhoneNumber As String = CStr(_ConnectionDetail(0)("PhoneNumber"))
                        Dim _Network As String = CStr(_ConnectionDetail(0)("NetworkID"))
                        _ConnectionDefinitionID = CStr(_ConnectionDetail(0)("ConnectionDefinitionID"))
                        _ConnectionTypeID = CStr(_ConnectionDetail(0)("ConnectionTypeID"))
                        _HandsetOption = 0
                        ' A DBNull business type becomes 0. It is passed on as "0", so it matches
                        ' only rules with BusinessType '0' or blank.
                        Dim _BusinessType As Integer = CInt(IIf(IsDBNull(dr(0)("BussinessTypeID")), 0, dr(0)("BussinessTypeID")))

                        Dim _ConnectionDefinition As DataRow() = cSession.dsCache.Tables("tblConnectionDefinition").Select("ConnectionDefinitionID =" & _ConnectionDefinitionID)
                        _ConnectionCategoryID = CStr(_ConnectionDefinition(0)("ConnectionCategoryID"))

                        'Check Handset Option
                        If _HandSetDetail.Length > 0 Then
                            _HandsetOption = 1
                        Else
                            _HandsetOption = 0
                        End If

                        ' Default connection-sale rules only. The handset flag is 1 when the
                        ' connection has a ProductTypeID 1 component, and 0 otherwise.
                        _WelcomeLetterTemplate = FindMatchingWelcomeLetterTemplates(_Network _
                                                                                  , _ConnectionCategoryID _
                                                                                  , _ConnectionTypeID _
                                                                                  , CStr(_BusinessType) _
                                                                                  , _HandsetOption _
                                                                                  , True _
                                                                                  , True)

                        If _WelcomeLetterTemplate.Length > 0 Then
                            ' The matching criteria are stored with the row, so each template row
                            ' records the attributes it was chosen for.
                            AddTemplate(iSaleOrderID _
                                        , _ConnectionRowID _
                                        , CInt(_WelcomeLetterTemplate(0)("CustomizableReportTemplateID")) _
                                        , _PhoneNumber _
                                        , CStr(_WelcomeLetterTemplate(0)("Name")) _
                                        , _Network _
                                        , _ConnectionCategoryID _
                                        , _ConnectionTypeID _
                                        , CStr(_BusinessType) _
                                        , CStr(_HandsetOption))
                        Else
                            ' This fallback also keeps the criteria, so the "<< Not Set >>" row
                            ' still shows which connection lacked a template.
                            AddTemplate(iSaleOrderID _
                                        , _ConnectionRowID _
                                        , 0 _
                                        , _PhoneNumber _
                                        , "<< Not Set >>" _
                                        , _Network _
                                        , _ConnectionCategoryID _
                                        , _ConnectionTypeID _
                                        , CStr(_BusinessType) _
                                        , CStr(_HandsetOption))
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends one row with SaleOrderTemplateID 0. AcceptChanges then marks this row, and any other
    ''' pending edits in dtSaleOrderTemplate, as Unchanged instead of Added.
    ''' </summary>
    Private Sub AddTemplate(ByVal SaleOrderID As Integer _
                        , ByVal ConnectionID As Integer _
                        , ByVal TemplateID As Integer _
                        , ByVal Description As String _
                        , ByVal Template As String _
                        , ByVal NetworkID As String _
                        , ByVal ConnectionCategory As String _
                        , ByVal ConnectionTypeID As String _
                        , ByVal BusinessTypeID As String _
                        , ByVal WithHandSetOption As String)
        Dim _SaleOrderTemplateItem As DataRow = dtSaleOrderTemplate.NewRow
        _SaleOrderTemplateItem("SaleOrderTemplateID") = 0
        _SaleOrderTemplateItem("SaleOrderID") = SaleOrderID
        _SaleOrderTemplateItem("ConnectionID") = ConnectionID
        _SaleOrderTemplateItem("CustomizableReportTemplateID") = TemplateID
        _SaleOrderTemplateItem("Description") = Description
        _SaleOrderTemplateItem("Name") = Template
        _SaleOrderTemplateItem("NetworkID") = NetworkID
        _SaleOrderTemplateItem("ConnectionCategory") = ConnectionCategory
        _SaleOrderTemplateItem("ConnectionTypeID") = ConnectionTypeID
        _SaleOrderTemplateItem("BusinessTypeID") = BusinessTypeID
        _SaleOrderTemplateItem("WithHandSetOption") = WithHandSetOption
        dtSaleOrderTemplate.Rows.Add(_SaleOrderTemplateItem)
        dtSaleOrderTemplate.AcceptChanges()
    End Sub

    ''' <summary>
    ''' Each attribute matches either the given value or a blank rule value, so blank acts as a
    ''' wildcard, and HandsetOption matches the given value or '2'. Example: network '5', category
    ''' '3', type '1', business '0', handset 1 accepts a rule with Network '5', the other fields
    ''' blank and HandsetOption '2', as well as a rule that is blank throughout.
    ''' </summary>
    Private Function FindMatchingWelcomeLetterTemplates(ByVal _NetworkID As String _
                                                      , ByVal _ConnectionCategory As String _
                                                      , ByVal _ConnectionType As String _
                                                      , ByVal _BusinessType As String _
                                                      , ByVal _HandsetOption As Integer _
                                                      , ByVal _bDefault As Boolean _
                                                      , ByVal _IsConnectionSale As Boolean _
                                                      ) As DataRow()

        Dim _Filter As String

        _Filter = "(Network ='" & _NetworkID & "' or Network='')" & _
                    " and ( ConnectionCategory ='" & _ConnectionCategory & "' or ConnectionCategory = '')" & _
                    " and ( ConnectionType = '" & _ConnectionType & "' or ConnectionType = '')" & _
                    " and ( BusinessType = '" & _BusinessType & "' or BusinessType = '')" & _
                    " and ( HandsetOption = '" & _HandsetOption & "' or HandsetOption = '2')" & _
                    " and bDefault = " & IIf(_bDefault = True, "1", "0") & _
                    " and bConnectionSale = " & IIf(_IsConnectionSale = True, "1", "0")

        Dim drRules As DataRow()
        ' Assumes the rule table exists. The caller checks this before calling.
        drRules = cSession.dsCache.Tables("tblWelcomeLetterTemplateRule").Select(_Filter)

        If _bDefault = True Then
            'Sorting retrieved data to get the most accurate rule to be used for default template
            ' in order to ensure only one set of template as the most accurate template is
            ' injected into sale order
            Dim tbl As DataTable = cSession.dsCache.Tables("tblWelcomeLetterTemplateRule").Clone()
            ' Importing into a clone lets the sort below work without touching the cached rule
            ' table's view.
            For Each r As DataRow In drRules
                tbl.ImportRow(r)
            Next
            Dim dv As DataView = tbl.DefaultView
            ' Within the matched rows each text column holds either the given value or blank.
            ' Sorting descending therefore puts the specific value first, and ascending
            ' HandsetOption puts '0' or '1' ahead of '2'. Priority follows column order: a rule
            ' specific only in Network beats one specific in category, type and business but blank
            ' in Network.
            dv.Sort = "Network desc, ConnectionCategory desc, ConnectionType desc, " & _
                      "BusinessType desc, HandsetOption asc"

            If dv.Count > 0 Then
                ' Wraps the single best rule in a one-element array, so callers treat default and
                ' non-default results alike.
                Dim dr(0) As DataRow
                dr(0) = dv(0).Row
                Return dr
            End If

            ' Reached only when nothing matched, so this returns the empty array.
            Return drRules
        Else
            ' Non-default lookups return every match in Select's order, with no ranking.
            Return drRules
        End If
    End Function

#End Region

End Class
