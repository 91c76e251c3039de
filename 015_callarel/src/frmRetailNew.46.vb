' Holds one part of the retail sale-order form: rights checks for editing cashback, average cost
' and product discounts, the right-hand navigation bar layout, the title and status label, the
' cached product tables, and the adding of deposit lines, fee items and credit check results. Each
' rights check uses the form's sale person, or the logged-in employee when that ID is 0. Methods
' that change sale order lines finish by calling CalculateTotal, CalculateGP and
' InitializeAverageCost in that order. Option Compare Text makes the string "=" tests below, such
' as quick link function keys and IMEI numbers, ignore case.
Option Compare Text

Imports System.Text
Imports System.Xml
Imports System.IO
Imports System.Collections
Imports System.Globalization
Imports System.Drawing


Imports calritro.Cashier
Imports calritro.View.Common
Imports calritro.Reports
Imports calritro.View.Common.wsUtilityAPI
Imports CrystalDecisions.Shared
Imports CrystalDecisions.ReportSource
Imports CrystalDecisions.CrystalReports.Engine
Imports calritrotcp.com.calritrotcp
Imports calritrotcpprinter.com.calritrotcpprinter
Imports calritro.View.Common.wsCalculationAPI
Imports calritro.View.Presenter
Imports calritro.View.Sale
Imports Calritro.View.Utility

Partial Public Class frmRetailNew
    Inherits frmBase

    ''' <summary>
    ''' Returns True when right 1009 or right 1012 passes; OrElse skips the second check once the
    ''' first succeeds.
    ''' </summary>
    Private Function HasCashBackEditRights() As Boolean

        Try
            If (frmUserRightsValidate.VerifyUserRight(1009, 2, CInt(IIf(Me.iSalePersonID = 0, cSession.LogedInEmployeeID, Me.iSalePersonID)), False) OrElse _
                    frmUserRightsValidate.VerifyUserRight(1012, 2, CInt(IIf(Me.iSalePersonID = 0, cSession.LogedInEmployeeID, Me.iSalePersonID)), False)) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Same pattern as HasCashBackEditRights, with rights 1010 and 1011.
    ''' </summary>
    Private Function HasAverageCostEditRights() As Boolean

        Try
            If (frmUserRightsValidate.VerifyUserRight(1010, 2, CInt(IIf(Me.iSalePersonID = 0, cSession.LogedInEmployeeID, Me.iSalePersonID)), False) OrElse _
                    frmUserRightsValidate.VerifyUserRight(1011, 2, CInt(IIf(Me.iSalePersonID = 0, cSession.LogedInEmployeeID, Me.iSalePersonID)), False)) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw ex
        End Try

    End Function

    ''' <summary>
    ''' Checks right 1188 by default and right 1213 for a promoted line. For example, a current row
    ''' with PromotionDiscount 5 whose ProductID appears in cSession.dtPromotionItems is checked
    ''' against 1213. A DBNull or zero discount, or no current row, keeps 1188.
    ''' </summary>
    Private Function HasProductDiscountEditRights() As Boolean

        Dim iRightID As Integer
        Dim dv As DataView
        Dim iProductID As Integer
        Dim dblPromotionDiscount As Double

        Try
            iRightID = 1188

            If (Not dgvProducts.CurrentRow Is Nothing AndAlso dgvProducts.CurrentRow.Index >= 0) Then
                dv = CType(dgvProducts.DataSource, DataView)

                ' Reading fields of a deleted DataRow throws, so the function leaves here and
                ' returns the Boolean default, False.
                If dv(dgvProducts.CurrentRow.Index).Row.RowState = DataRowState.Deleted Then
                    Exit Function
                End If

                iProductID = CInt(dv(dgvProducts.CurrentRow.Index).Row("ProductID"))
                ' DBNull becomes 0, which counts as no promotion.
                dblPromotionDiscount = CDbl(IIf(IsDBNull(dv(dgvProducts.CurrentRow.Index).Row("PromotionDiscount")), 0, dv(dgvProducts.CurrentRow.Index).Row("PromotionDiscount")))

                If dblPromotionDiscount > 0 Then
                    If cSession.dtPromotionItems.Select("ProductID =" & iProductID).Length > 0 Then
                        iRightID = 1213
                    End If
                End If
            End If

            If frmUserRightsValidate.VerifyUserRight(iRightID, 2, CInt(IIf(Me.iSalePersonID = 0, cSession.LogedInEmployeeID, Me.iSalePersonID)), False) Then
                Return True
            End If
            Return False

        Catch ex As Exception
            Throw ex
        End Try

    End Function

    
#Region "Init and Load menu"

    ''' <summary>
    ''' Finds the quick link whose FunctionKey matches the pressed key and passes it to
    ''' DirectQuickLink. An empty grid, a null list or no match does nothing. The grid's DataSource
    ''' must be a List(Of QuickLink), or CType throws.
    ''' </summary>
    Private Sub DirectQuicklinkWithFunctionKey(ByVal strFunctionKey As String)

        Dim quicklinks As List(Of QuickLink)
        Dim quicklink As QuickLink

        Try
            If (Not dgvQuickLinks.DataSource Is Nothing AndAlso _
                    dgvQuickLinks.Rows.Count > 0) Then
                quicklinks = CType(dgvQuickLinks.DataSource, List(Of QuickLink))

                If (Not quicklinks Is Nothing AndAlso _
                        quicklinks.Count > 0) Then

                    ' Find returns the first match, so if two links share a key, only the earlier
                    ' one runs.
                    quicklink = quicklinks.Find(Function(ql As QuickLink) _
                            ql.FunctionKey = strFunctionKey)

                    If (Not quicklink Is Nothing) Then
                        DirectQuickLink(quicklink)
                    End If

                End If

            End If

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    Private Sub ShowHideQuickLinkPanel(ByVal bShow As Boolean)

        Try
            If (bShow) Then
                Me.nvbndQuickLinks.Show()
            Else
                Me.nvbndQuickLinks.Hide()
            End If
        Catch ex As Exception
            Throw ex
        End Try

    End Sub


    ''' <summary>
    ''' AndAlso skips the right 314 check when the caller asks to hide, so the panel is only shown
    ''' when both conditions hold.
    ''' </summary>
    Private Sub ShowHideDealsPanel(ByVal bShow As Boolean)

        Try

            bShow = (bShow AndAlso frmUserRightsValidate.VerifyUserRight(314, 2, CInt(IIf(Me.iSalePersonID = 0, cSession.LogedInEmployeeID, Me.iSalePersonID)), False))
            Me.nvbndDeals.Visible = bShow

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Writes a layout file with the seven right-hand bands in a fixed order, numbered 1 to 7, all
    ''' visible. The file overwrites any earlier copy in the current working directory. Band
    ''' captions go unescaped into single-quoted attributes, so LoadXml parses only captions without
    ''' apostrophes, ampersands or angle brackets.
    ''' </summary>
    Private Sub CreateXMLDocumentRightMenu()

        Dim doc As New XmlDocument
        Dim sb As New StringBuilder
        Dim xpos As Integer = 1
        Dim strBandName As String
        Dim al As New ArrayList()

        al.Add(Me.nvbndQuickLinks.Text)
        al.Add(Me.nvbndDeals.Text)
        al.Add(Me.nvbndEditProduct.Text)
        al.Add(Me.nvbndAddress.Text)
        al.Add(Me.nvbndPrintOptions.Text)
        al.Add(Me.nvbndLayaway.Text)
        al.Add(Me.nvbndNotes.Text)

        sb.AppendLine("<settings xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' xmlns:xsd='http://www.w3.org/2001/XMLSchema'>")
        For Each strBandName In al
            sb.AppendLine("<band name='" + strBandName + "' order='" + xpos.ToString() + "' visible='true' />")
            xpos = xpos + 1
        Next

        sb.AppendLine("<visibleButtons>3</visibleButtons>")
        sb.AppendLine("<collapsed>false</collapsed>")
        sb.AppendLine("</settings>")

        ' Parsing before saving means only well-formed markup reaches the file.
        doc.LoadXml(sb.ToString())
        doc.Save("RightBandSettingsRetail.xml")
        doc = Nothing

    End Sub

    ''' <summary>
    ''' Reads NaviBarSettings from the file with a pre-generated serializer and applies them only
    ''' when deserialization yields an object. The width and the active band are set in every case,
    ''' after any settings are applied.
    ''' </summary>
    Private Sub LoadNaviBarSettings(ByVal fileName As String, ByVal NavBar As Guifreaks.NavigationBar.NaviBar, ByVal width As Integer, ByVal activeBand As Guifreaks.NavigationBar.NaviBand)

        Dim reader As StreamReader
        Dim serializer As New Microsoft.Xml.Serialization.GeneratedAssembly.NaviBarSettingsSerializer()

        Dim settings As Global.Guifreaks.NavigationBar.NaviBarSettings

        reader = New StreamReader(fileName)
        settings = serializer.Deserialize(reader)
        reader.Close()

        If (Not settings Is Nothing) Then
            NavBar.Settings = settings
            NavBar.ApplySettings()
        End If

        NavBar.Width = width
        NavBar.ActiveBand = activeBand

    End Sub

    ''' <summary>
    ''' The file must be written before LoadNaviBarSettings reads it; both paths are relative to the
    ''' current working directory. The large-button count is assigned after the loaded settings are
    ''' applied.
    ''' </summary>
    Private Sub LoadMenuSettings()

        Try

            CreateXMLDocumentRightMenu()
            LoadNaviBarSettings(".\\RightBandSettingsRetail.xml", Me.nbarAdvanced, 257, Me.nvbndQuickLinks)

            Me.nbarAdvanced.VisibleLargeButtons = 7

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Set form title"

    ''' <summary>
    ''' ToTitleCase uses the current culture, so "on hold" shows as "[On Hold]". Words already in
    ''' all capitals stay as they are. The field keeps the unconverted status.
    ''' </summary>
    Public Sub SetFormTitle(ByVal strSOStatus As String)

        Try

            Me.Text = "sale order - retail"

            Dim strTitleCase As String = System.Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(strSOStatus)
            lblStatus.Text = "[" + strTitleCase.Trim() + "]"
            Me.strSOStatus = strSOStatus

        Catch ex As Exception
            Throw ex
        End Try

    End Sub

#End Region

#Region "Load base after loadata()"
    ''' <summary>
    ''' Points the form's table fields at tables in the session cache. A missing table name gives
    ''' Nothing rather than an error.
    ''' </summary>
    Public Sub GetBaseInfo()

        Try
            dtProduct = cSession.dsCache.Tables("tblProduct")
            dtProductBarcode = cSession.dsCache.Tables("tblProductBarcode")
            dtTrackableItem = cSession.dsCache.Tables("tblTrackableItem")
            dtProductClassTracking = cSession.dsCache.Tables("tblProductClassTracking")
            dtInventory = cSession.dsCache.Tables("tblInventory")

        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

#Region "Add Deposit Item"
    ''' <summary>
    ''' Works in two passes. First it deletes every sale order line for each given product. Then it
    ''' adds one line per credit check row with status 3, using that row's DepItem product and
    ''' DepositAmt. A null or empty array returns before any change or recalculation.
    ''' </summary>
    Public Sub AddDepositItem(ByVal drdepItems() As DataRow)
        Dim drItem, drSOD, drCreditCheck As DataRow
        Dim PID As Integer
        Dim aProductID() As Integer
        Dim dDepAmount As Decimal

        Try
            If drdepItems Is Nothing Then Exit Sub
            If drdepItems.Length = 0 Then Exit Sub

            For Each drItem In drdepItems
                PID = CInt(drItem("ProductID"))
                For Each drSOD In dtSaleOrderDetail.Select("ProductID=" & PID)
                    ' Deleted rows drop out of later Select results, because Select returns
                    ' current rows by default.
                    drSOD.Delete()
                Next
            Next

            ' This pass does not depend on which products were removed above; every status 3 row
            ' adds a line.
            If dtCreditCheck.Rows.Count > 0 Then
                For Each drCreditCheck In dtCreditCheck.Select("CreditCheckStatusID=" & 3)
                    dDepAmount = CDec(drCreditCheck("DepositAmt"))
                    PID = CInt(drCreditCheck("DepItem"))
                    ' A fresh one-element array per row gives AddItem exactly one product ID.
                    ReDim aProductID(0)
                    aProductID(0) = PID
                    AddItem(aProductID, False, 0, 1, False, 0, 0, dDepAmount, 0, 0, Nothing, Nothing, True, 0, False, False, 0, 0, False)
                Next
            End If

            CalculateTotal()
            CalculateGP()
            InitializeAverageCost()

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
#End Region

#Region "Add Euronet Fee"
    ''' <summary>
    ''' Keeps at most one fee item per ProductID, replacing an older entry with the new one. It then
    ''' finds the connection by reference and phone number and the components for that product. It
    ''' sets their Price and Cost, and the linked sale order lines' SellingPrice and CostPrice, to
    ''' the fee price. Both branches make the same row updates; only the list handling differs. A
    ''' Nothing item changes nothing and skips recalculation.
    ''' </summary>
    Public Sub AddEuFeeItem(ByVal EuItem As EuFeeItem)
        If (Not EuItem Is Nothing) Then


            If EuFeeItems Is Nothing Then
                EuFeeItems = New List(Of EuFeeItem)
            End If

            If EuFeeItems.Exists(Function(EuFee As EuFeeItem) (EuFee.ProductID = EuItem.ProductID)) Then


                Dim OldItem As New EuFeeItem
                'Get for Removal
                OldItem = EuFeeItems.Find(Function(EuFee As EuFeeItem) (EuFee.ProductID = EuItem.ProductID))
                'Remove
                EuFeeItems.Remove(OldItem)
                'Add New
                EuFeeItems.Add(EuItem)
                Dim drConnection() As DataRow
                Dim strConnectionID As String
                ' The values go unquoted into the filter expression, so they are read as
                ' expression literals; only the first matching connection is used.
                drConnection = dtConnection.Select("CreditCheckReference=" + EuItem.NetworkReferenceID + " and PhoneNumber = " + EuItem.PhoneNumber)
                If drConnection.Length > 0 Then
                    strConnectionID = drConnection(0)("ConnectionID")
                End If

                Dim drConnectionComponent() As DataRow
                ' With no connection found, the component array is empty, so no rows change, but
                ' totals are still recalculated below.
                If String.IsNullOrEmpty(strConnectionID) Then drConnectionComponent = New DataRow() {} Else drConnectionComponent = dtConnectionComponent.Select("ConnectionID=" & strConnectionID & " and ProductID = " & EuItem.ProductID)
                For Each drItem As DataRow In drConnectionComponent
                    drItem("Price") = EuItem.Price
                    ' Price and cost are made equal, so these lines add no margin to the GP
                    ' calculation.
                    drItem("Cost") = EuItem.Price
                    Dim drSOD() As DataRow
                    Dim strSaleOrderDetailID As String
                    strSaleOrderDetailID = drItem("SaleOrderDetailID")
                    drSOD = dtSaleOrderDetail.Select("SaleOrderDetailID=" + strSaleOrderDetailID)
                    For Each drSODetail As DataRow In drSOD
                        drSODetail("SellingPrice") = EuItem.Price
                        drSODetail("CostPrice") = EuItem.Price
                        ' Removes tax from the gross fee price: price 12 at TaxRate 20 gives 12 ×
                        ' 100 / 120 = 10.00, rounded to two places with midpoints away from zero.
                        Dim dblPriceExcTax As Decimal = Math.Round(EuItem.Price * (100 / (100 + drSODetail("TaxRate"))), 2, MidpointRounding.AwayFromZero)
                    Next
                Next

            Else
                'ADD-NEW
                EuFeeItems.Add(EuItem)
                Dim strConnectionID As String
                Dim drConnection() As DataRow
                ' Same unquoted lookup as in the replace branch.
                drConnection = dtConnection.Select("CreditCheckReference=" + EuItem.NetworkReferenceID + " and PhoneNumber = " + EuItem.PhoneNumber)
                If drConnection.Length > 0 Then
                    strConnectionID = drConnection(0)("ConnectionID")
                End If

                Dim drConnectionComponent() As DataRow
                If String.IsNullOrEmpty(strConnectionID) Then drConnectionComponent = New DataRow() {} Else drConnectionComponent = dtConnectionComponent.Select("ConnectionID=" & strConnectionID & " and ProductID = " & EuItem.ProductID)
                For Each drItem As DataRow In drConnectionComponent
                    drItem("Price") = EuItem.Price
                    drItem("Cost") = EuItem.Price
                    Dim drSOD() As DataRow
                    Dim strSaleOrderDetailID As String
                    strSaleOrderDetailID = drItem("SaleOrderDetailID")
                    drSOD = dtSaleOrderDetail.Select("SaleOrderDetailID=" + strSaleOrderDetailID)
                    For Each drSODetail As DataRow In drSOD
                        drSODetail("SellingPrice") = EuItem.Price
                        drSODetail("CostPrice") = EuItem.Price
                        ' Same tax removal as in the replace branch; 12 at rate 20 again gives
                        ' 10.00.
                        Dim dblPriceExcTax As Decimal = Math.Round(EuItem.Price * (100 / (100 + drSODetail("TaxRate"))), 2, MidpointRounding.AwayFromZero)

                    Next
                Next

            End If
            ' Runs after either branch, keeping totals, GP and average cost consistent with the
            ' new prices.
            CalculateTotal()
            CalculateGP()
            InitializeAverageCost()
        End If
      
    End Sub
#End Region

#Region "Search iPhone"
    ''' <summary>
    ''' Keeps one credit check result per IMEINumber; a repeat replaces the old entry and moves it
    ''' to the end of the list. The list is created on first use. A Nothing item is ignored, and no
    ''' totals are recalculated here.
    ''' </summary>
    Public Sub AddCreditCheckResult(ByVal Item As CreditCheckDetails)
        

        If (Not Item Is Nothing) Then


            If mCreditCheckDetails Is Nothing Then
                mCreditCheckDetails = New List(Of CreditCheckDetails)
            End If

            If mCreditCheckDetails.Exists(Function(it As CreditCheckDetails) (it.IMEINumber = Item.IMEINumber)) Then


                Dim OldItem As New CreditCheckDetails
                'Get for Removal
                OldItem = mCreditCheckDetails.Find(Function(it As CreditCheckDetails) (it.IMEINumber = Item.IMEINumber))
                'Remove
                mCreditCheckDetails.Remove(OldItem)
                'Add New
                mCreditCheckDetails.Add(Item)

            Else
                'ADD-NEW
                mCreditCheckDetails.Add(Item)
            End If

        End If

    End Sub
#End Region

End Class
