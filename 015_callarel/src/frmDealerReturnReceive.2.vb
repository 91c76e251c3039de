' Code-behind for a dealer return receive form: write-only and plain properties let callers pass
' in return IDs, status, delivery cost rows and manager flags before the form is used. The
' exchange-rate setter rebuilds the customer currency record kept in the customer currency radio
' button's Tag, refreshes the labels and recalculates received quantities. The list loaders fill
' lookup controls and data views from web service data sets. Each loader puts an ID 0 "<<Not
' Set>>" row at the top.
Imports System.Linq
Imports Calritro.View.Common
Imports Salestar.PDFGenarator
Imports System.Windows.Forms
Partial Public Class frmDealerReturnReceive
    Inherits frmBase


    Protected Friend WithEvents btnCurrencyEdit As System.Windows.Forms.Button


    ''' <summary>
    ''' The 1800-01-01 default marks "no date given": the setter then keeps the effective date
    ''' already stored in the Tag.
    ''' </summary>
    WriteOnly Property SetExchangeRate(Optional ByVal EffectiveDate As Date = #01/01/1800#) As Decimal
        Set(ByVal ExchangerateSet As Decimal)

            ' A new CurrencyDetails is built instead of editing the Tag in place, so ID, Symbol
            ' and Name are copied across and only the rate changes.
            Dim drcurrencydetails As New CurrencyDetails
            Dim drCurrencyTag As New CurrencyDetails

            If EffectiveDate = #01/01/1800# Then
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.ID = drCurrencyTag.ID
                drcurrencydetails.ExchangeRate = ExchangerateSet
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.EffectiveDate = drCurrencyTag.EffectiveDate
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.Symbol = drCurrencyTag.Symbol
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.Name = drCurrencyTag.Name
            Else
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.ID = drCurrencyTag.ID
                drcurrencydetails.ExchangeRate = ExchangerateSet
                ' When a real date is passed, it replaces the stored effective date along with the
                ' rate.
                drcurrencydetails.EffectiveDate = EffectiveDate
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.Symbol = drCurrencyTag.Symbol
                drCurrencyTag = rdoCurrecyCustomer.Tag()
                drcurrencydetails.Name = drCurrencyTag.Name
            End If

            rdoCurrecyCustomer.Tag = Nothing
            ' The Tag must be replaced before the labels below, because they read the rate, symbol
            ' and name back from it.
            rdoCurrecyCustomer.Tag = drcurrencydetails

            ' Shows the rate against the session's base currency. With "#.###0", a rate of 1.25
            ' shows as "1.2500", since four decimal places are forced.
            lblCurrencyMsg.Text = mCommon.TranslateText("Exchange rate:", "") & " 1 " & cSession.CurrencySymbol & " = " & Format(CType(rdoCurrecyCustomer.Tag, CurrencyDetails).ExchangeRate, "#.###0") & " " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol

            rdoCurrecyBase.Text = "(" & cSession.CurrencySymbol & ") " & cSession.CurrencyName
            rdoCurrecyCustomer.Text = "(" & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Symbol & ") " & CType(rdoCurrecyCustomer.Tag, CurrencyDetails).Name

            ' The flag is True only while SetReceivedProductQty runs, so that call can tell the
            ' recalculation comes from a rate change.
            isChangeCurrrate = True
            SetReceivedProductQty()
            isChangeCurrrate = False

        End Set
    End Property

    ''' <summary>
    ''' Holds delivery cost rows given by the caller; the form reads and writes them through
    ''' drDeliveryCost.
    ''' </summary>
    Property DeliveryCost() As DataRow()
        Get
            Return drDeliveryCost
        End Get
        Set(ByVal value As DataRow())
            drDeliveryCost = value
        End Set
    End Property

    Property DealerReturnReciveRef() As Integer
        Get
            Return DealerReturnReciveID
        End Get
        Set(ByVal Value As Integer)
            DealerReturnReciveID = Value
        End Set
    End Property

    Property DealerReturnRef() As Integer
        Get
            Return DealerReturnID
        End Get
        Set(ByVal Value As Integer)
            DealerReturnID = Value
        End Set
    End Property

    Property ReturnStatus() As String
        Get
            Return strReturnStatusDealerReturn
        End Get
        Set(ByVal value As String)
            strReturnStatusDealerReturn = value
        End Set
    End Property

    ''' <summary>
    ''' Write-only: the caller can set this flag but cannot read it back through the property.
    ''' </summary>
    WriteOnly Property FromManager() As Boolean
        Set(ByVal value As Boolean)
            bFromManager = value
        End Set
    End Property

    WriteOnly Property FromManagerHasIcompleteDealerReturns() As Boolean
        Set(ByVal value As Boolean)
            bFromManagerHasIcompleteDealerReturns = value
        End Set
    End Property

    Private Function ListDespatchMethod()
        Dim ds As DataSet
        Dim dr As DataRow

        ' The first argument is 0, and the list is scoped to the session's dealer code.
        ds = oWS.DespatchMethodList(0, cSession.DealerCode)

        dr = ds.Tables(0).NewRow
        dr.Item("DispatchMethodID") = 0
        dr.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
        ' The placeholder row goes at index 0, and SelectedIndex 0 below makes "<<Not Set>>" the
        ' initial choice.
        ds.Tables(0).Rows.InsertAt(dr, 0)

        With cmbDespatchMethod
            .DisplayMember = "Name"
            .ValueMember = "DispatchMethodID"
            .DataSource = ds.Tables(0)
            .SelectedIndex = 0
        End With

    End Function

    Private Function LoadLocationList() As DataView
        Dim drCurrentRow As DataRow
        Dim drLocationDefault() As DataRow
        Try

            dsLocation = oWS.SiteLocationList(cSession.LogedInSiteID, True, False, False, False, cSession.DealerCode)

            If Not dsLocation Is Nothing AndAlso dsLocation.Tables.Count > 0 Then
                ' Looks for the location flagged as the default for sale returns. Only the first
                ' match is used, and a DBNull ID becomes 0.
                drLocationDefault = dsLocation.Tables(0).Select("isDefaultSaleReturn=" & "1")
                If drLocationDefault.Length > 0 Then
                    iDefaultLocation = IIf(IsDBNull(drLocationDefault(0).Item("LocationID")), 0, drLocationDefault(0).Item("LocationID"))
                End If
            End If

            drCurrentRow = dsLocation.Tables(0).NewRow
            drCurrentRow.Item("LocationID") = 0
            drCurrentRow.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
            ' The placeholder with LocationID 0 is added after the default lookup, so it can never
            ' be picked as the default.
            dsLocation.Tables(0).Rows.InsertAt(drCurrentRow, 0)
            Return dsLocation.Tables(0).DefaultView

        Catch ex As Exception
            ' On failure the error is shown and the function returns Nothing, so callers must
            ' handle a missing view.
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Function

    Private Function LoadBinBulkLocations(ByVal LocationID As Integer) As DataView
        Try
            If Not dsBinBulkLocations Is Nothing AndAlso dsBinBulkLocations.Tables.Count > 0 Then
                Dim ds As New DataSet
                ' While the form is loading, all bin/bulk rows are used. Otherwise only rows for
                ' the given location plus those with LocationID 0 are kept. For example,
                ' LocationID 5 gives the filter "LocationID=5 or LocationID=0".
                If bIsLoading Then
                    ds.Merge(dsBinBulkLocations.Tables(0).Select())
                Else
                    ds.Merge(dsBinBulkLocations.Tables(0).Select("LocationID=" & LocationID & " or LocationID=0"))
                End If
                Return ds.Tables(0).DefaultView
            Else
                Return Nothing
            End If
        Catch ex As Exception
            ' Any error, like a missing cached data set, gives Nothing rather than a message.
            Return Nothing
        End Try
    End Function

End Class
