' Partial form code for editing a deal: it keeps the deal id, takes products, trackable items,
' cash back, GP and network values through write-only properties, and fills a checklist of active
' sales channels. SelectedProductIDs and SelectedTrackableItemIDs both end in AddToGrid, and the
' wizard's product IDs are remembered so a later set can first remove the rows they added.
' AllowConnectabilityItems reads the checklist, so it depends on CreateChannels having filled
' chkChannel first.
Imports Calritro.View.Common

Partial Public Class frmDealsDetails
    Inherits frmBase

#Region "Members"
    Private mdtSelectProduct As New DataTable
    Private sDealTable As String = "tblDeal"
    Private sDealItemTable As String = "tblDealItem"
    Private sDealChannelTable As String = "tblDealChannel"
    Private bLoadData As Boolean = False
    Private miConnectionDuration As Integer = 0
    Private mdtProductClass As New DataTable

#End Region

    Public Sub New()
        InitializeComponent()
    End Sub


    ''' <summary>
    ''' The id goes into both iDealId and isaveDalId; CashBack later treats an isaveDalId of 0 as an
    ''' unsaved deal.
    ''' </summary>
    Public Sub New(ByVal DealId As Integer)

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        iDealId = DealId
        isaveDalId = DealId
    End Sub

    ''' <summary>
    ''' True only when mNetworkID is not -1 and neither channel ID 4 nor 5 is checked; for example,
    ''' a checked channel 5 gives False.
    ''' </summary>
    Public ReadOnly Property AllowConnectabilityItems() As Boolean
        Get

            If Not mNetworkID = -1 Then
                Dim bfoundVAS As Boolean
                Dim bfoundUpgrade As Boolean
                Dim bConnectability As Boolean
                Dim i As Integer = 0
                Dim cItem As cListItems
                Dim cListitemChannel As cListItems
                bfoundVAS = False
                bfoundUpgrade = False
                bConnectability = False
                i = 0


                For Each cListitemChannel In chkChannel.Items

                    ' i is advanced once per item, so it matches the enumeration position used by
                    ' both Items(i) and GetItemChecked(i).
                    cItem = CType(chkChannel.Items(i), cListItems)


                    If cItem.ID = 5 Then
                        If chkChannel.GetItemChecked(i) = True Then
                            bfoundUpgrade = True
                        End If
                    End If

                    If cItem.ID = 4 Then
                        If chkChannel.GetItemChecked(i) = True Then
                            bConnectability = True
                        End If
                    End If

                    i += 1

                Next

                If bfoundUpgrade Or bConnectability Then
                    Return False
                Else
                    Return True
                End If
            Else
                Return False
            End If
        End Get
    End Property


    Public WriteOnly Property CashBack() As Decimal

        Set(ByVal value As Decimal)
            ' The amount is written when not in wizard edit, or when the deal has no saved id
            ' (isaveDalId = 0); a saved deal edited in the wizard keeps its current cash back.
            If Not isWizadEdit = True Or isaveDalId = 0 Then
                txtCashBack.Amount = value

            End If

        End Set

    End Property

    Public WriteOnly Property SelectedProductIDs() As Integer()
        Set(ByVal value As Integer())
            'remove the product selected from wizard in the edit product screen
            If Not mSelectedProductIDsFromWizad Is Nothing Then
                ' Every row whose ProductID matches the previous wizard selection is removed
                ' first; with an earlier set of {3, 7}, all rows for products 3 and 7 go before
                ' the new IDs are added, so the rows are not added twice.
                For i As Integer = 0 To mSelectedProductIDsFromWizad.Length - 1

                    Dim drFound() As DataRow = mdtSelectProduct.Select("ProductID = " & mSelectedProductIDsFromWizad(i).ToString)
                    If drFound.Length <> 0 Then

                        For Each dr As DataRow In drFound

                            mdtSelectProduct.Rows.Remove(dr)

                        Next

                    End If

                Next
            End If

            'Get the products Fromt eh wizard
            mSelectedProductIDs = value

            ' During a product edit the stored wizard list is left alone, so the next wizard set
            ' still removes the original wizard rows.
            If Not isProductEdit Then
                mSelectedProductIDsFromWizad = value
            End If

            AddToGrid(-99)
            ' The flag is cleared after each set, so the next assignment counts as coming from the
            ' wizard unless isProductEdit is set again.
            isProductEdit = False

        End Set
    End Property

    Public WriteOnly Property SelectedProductFromProduct() As Integer()
        Set(ByVal value As Integer())
            ' Only the first element is used; an empty array raises an index error.
            AddToGrid(value(0))
        End Set
    End Property


    Public WriteOnly Property NetworkID() As Integer
        Set(ByVal value As Integer)
            mNetworkID = value
            If mNetworkID = -1 Then
                'Network = Offline
                btnAddConnection.Enabled = False
                txtCashBack.Enabled = False
            Else
                btnAddConnection.Enabled = True
                txtCashBack.Enabled = True
            End If
            ' Cancel is enabled whether or not the network is offline.
            btnCancel.Enabled = True
        End Set
    End Property

    Public WriteOnly Property GP() As Decimal
        Set(ByVal value As Decimal)
            mGP = value
            ' For a value of 12.5 the label shows the translated "GP :" text, then the session
            ' currency symbol, then "12.50".
            lblGP.Text = _
              Calritro.View.Common.mCommon.TranslateText("GP :", "") _
              & Calritro.View.Common.cSession.CurrencySymbol & Format(value, "#0.00")
            ' The label is shown only when the user right check for the logged-in employee passes.
            lblGP.Visible = frmUserRightsValidate.VerifyUserRight(79, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False)

        End Set
    End Property



    Public WriteOnly Property ConnectionDefinitionID() As Integer
        Set(ByVal value As Integer)
            mConnectionDefinitionID = value
        End Set
    End Property

    Public WriteOnly Property SelectedTrackableItemIDs() As Integer()
        Set(ByVal value As Integer())
            Try
                mSelectedTrackableItemIDs = value

                ' Each ID found in mdtTrackableItem passes its ProductID as a one-element array to
                ' SelectedProductFromProduct, adding one grid row per trackable item; IDs not
                ' found are skipped.
                For Each index As Integer In value
                    Dim drFoundTI() As DataRow = mdtTrackableItem.Select("TrackableItemID=" & index)
                    'only exesting ones (not from added on logged session)
                    If drFoundTI.Length > 0 Then
                        Dim drTI As DataRow = drFoundTI(0)
                        'makes only one product
                        Dim pid(0) As Integer

                        pid(0) = drTI("ProductID")
                        SelectedProductFromProduct = pid
                    End If
                Next


            Catch ex As Exception
                mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly, Nothing)
            End Try
        End Set
    End Property

    Private Sub CreateChannels()
        Try
            chkChannel.Items.Clear()
            Dim dtChannel As DataSet
            Dim dvChannel As DataRow()
            dtChannel = Calritro.View.Common.cSession.ChannelList
            ' Only channels marked active are listed.
            dvChannel = dtChannel.Tables("tblChannel").Select("bActive = True")
            ' With no active channels the checklist stays empty after Clear, and the method
            ' returns after the message.
            If (dvChannel.Length = 0) Then
                mCommon.MsgBox("There are no any Active Sales Chanels", MsgBoxStyle.Information, "salestar connect")
                Exit Sub
            End If

            chkChannel.Controls.Clear()
            For intCounter As Integer = 0 To dvChannel.Length - 1
                Dim ncListItems As New cListItems
                With ncListItems
                    .ID = dvChannel(intCounter)("ChannelID")
                    .Value = dvChannel(intCounter)("Name")


                End With
                ' Channels 4 and 5 start unchecked and all others start checked, so with this
                ' default state AllowConnectabilityItems returns True unless the network is -1.
                If Integer.Parse(dvChannel(intCounter)("ChannelID")) = 4 Or Integer.Parse(dvChannel(intCounter)("ChannelID")) = 5 Then
                    chkChannel.Items.Add(ncListItems, False)
                Else
                    chkChannel.Items.Add(ncListItems, True)
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

End Class
