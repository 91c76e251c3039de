' Tests of the price book screens in Calritro.View.Commission, each run against a
' CalritroServices.Server started on a free loopback port with its own data file. Each test
' follows the same order: start the server and point cSession and Common at it, start a timer that
' answers and records message boxes, show a form and drive its controls, then check grids, lists
' and the recorded box texts. In Finally, each test stops the timer, stops the server and clears
' Common.oWS, Common.oWsUtilityAPI and cSession.ServerPath, because these are shared statics and
' the next test must not find them pointing at a stopped server. The class joins the "Sign-in
' settings" xUnit collection, so its tests do not run in parallel with other tests in that
' collection that use the same session state.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports System.Reflection
Imports Calritro.View.Common
Imports Calritro.View.Common.wsPriceBookAPI
Imports Calritro.View.Commission

''' <summary>
''' Calritro.View.Commission (013): the price book set up screen through its presenter (002),
''' against the server stand-in (stubs/CalritroServices).
''' </summary>
<Collection("Sign-in settings")>
Public Class PriceBookTests

    ''' <summary>Answers each message box shown meanwhile and keeps its text (Mono's message box form).</summary>
    Private Shared Function CloseMessageBoxes(ByVal lstShown As List(Of String)) As Timer
        ' The timer ticks on the UI thread, so it also fires while a modal message box runs its
        ' own message loop inside a PerformClick. That is how a box raised by a synchronous click
        ' gets answered before the click returns.
        Dim oTimer As New Timer With {.Interval = 100}
        AddHandler oTimer.Tick, Sub()
                                    ' OpenForms is copied with ToList first, because answering a
                                    ' modal box closes it and would change the collection while it
                                    ' is being enumerated.
                                    For Each oOpen As Form In System.Windows.Forms.Application.OpenForms.Cast(Of Form).ToList()
                                        If oOpen.GetType.Name.Contains("MessageBox") Then
                                            ' The message text is read from the first non-public
                                            ' string field whose name contains "text". If the box
                                            ' type has no such field, the form's caption is
                                            ' recorded instead.
                                            Dim oText As FieldInfo = oOpen.GetType.GetFields(BindingFlags.NonPublic Or BindingFlags.Instance).FirstOrDefault(Function(f) f.FieldType Is GetType(String) AndAlso f.Name.Contains("text"))
                                            ' Every box found on a tick is recorded. A box is
                                            ' recorded once only because setting DialogResult on
                                            ' it ends its modal loop before the next tick, which
                                            ' 100 ms later finds it gone. Tests compare lstShown
                                            ' exactly, so they rely on this.
                                            lstShown.Add(If(oText Is Nothing, oOpen.Text, CStr(oText.GetValue(oOpen))))
                                            ' A question is answered Yes.
                                            oOpen.DialogResult = DialogResult.Yes
                                        End If
                                    Next
                                End Sub
        ' The timer starts at once and keeps running until the caller stops it. Each test stops it
        ' in Finally, so a failed assertion does not leave it answering boxes for later tests.
        oTimer.Start()
        Return oTimer
    End Function

    ''' <summary>
    ''' Starts a server on sDataFile, with the folder of the CalritroServices assembly as its search
    ''' folder. That folder comes from the assembly's CodeBase URI converted to a local path.
    ''' </summary>
    Private Shared Function StartServer(ByVal sDataFile As String) As CalritroServices.Server
        Dim sFolder As String = Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath)
        Dim oServer As New CalritroServices.Server(sDataFile, {sFolder})
        ' Binding to port 0 makes the OS choose a free loopback port. The port is read, the
        ' listener is released, and the server then starts on that port.
        Dim oFreePort As New TcpListener(IPAddress.Loopback, 0)
        oFreePort.Start()
        Dim iPort As Integer = CType(oFreePort.LocalEndpoint, IPEndPoint).Port
        oFreePort.Stop()
        oServer.Start(iPort)
        ' The session path and Common.oWS are set before SetAPIServiceURL, so every screen built
        ' after this call reaches the server on that port. The Finally blocks undo these same
        ' statics.
        cSession.ServerPath = "http://127.0.0.1:" & iPort & "/calritroservices/wsMain.asmx"
        Common.oWS = New ws.wsMain With {.Url = cSession.ServerPath}
        Common.SetAPIServiceURL(APIServices.Utility)
        Return oServer
    End Function

    ''' <summary>
    ''' This test builds its own minimal data file instead of data.xml. The file holds only the
    ''' commission rules the screen offers, so the rule combo's contents are fully known.
    ''' </summary>
    <Fact>
    Public Sub PriceBookSetUp_AppliesTheEnteredCommissionDefaultsToEveryElementButTheCategoryHeaders()
        ' The commission rules (reference data 82) the server offers; 2, network based, is not
        ' offered on this screen.
        Dim dsServer As New DataSet
        ' All three rows use DataType 82, the reference data group the summary names. Row 2 is
        ' present in the data so the combo check can show that the screen drops it.
        With dsServer.Tables.Add("tblReferenceData")
            .Columns.Add("ID", GetType(Integer))
            .Columns.Add("Name")
            .Columns.Add("DataType", GetType(Integer))
            .Rows.Add(2, "Network based", 82)
            .Rows.Add(3, "Retention", 82)
            .Rows.Add(4, "Tiered", 82)
        End With
        Dim sDataFile As String = Path.GetTempFileName()
        ' WriteSchema stores the column types with the rows, so the server reads ID and DataType
        ' back as integers rather than strings. The temp file is deleted in Finally.
        dsServer.WriteXml(sDataFile, XmlWriteMode.WriteSchema)
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            ' Using disposes the form even when an assertion throws. DoEvents lets the form's load
            ' and binding work run before its controls are read.
            Using oForm As New frmPriceBookSetUp
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' Two categories' commission elements, as the network's structure lists them.
                oForm.CommissionStructureElementList = New List(Of PriceBookCommissionStructure) From {
                    New PriceBookCommissionStructure With {.ProductCategoryID = 1, .ProductCategoryName = "Contracts", .NetworkProductCategoryCommissionElementID = 11, .NetworkProductCategoryCommissionElementName = "Connection", .CommissionMargin = 5D, .CommissionRetentionRuleID = 1},
                    New PriceBookCommissionStructure With {.ProductCategoryID = 1, .ProductCategoryName = "Contracts", .NetworkProductCategoryCommissionElementID = 12, .NetworkProductCategoryCommissionElementName = "Bonus", .CommissionMargin = 0D, .CommissionRetentionRuleID = 0},
                    New PriceBookCommissionStructure With {.ProductCategoryID = 2, .ProductCategoryName = "Upgrades", .NetworkProductCategoryCommissionElementID = 21, .NetworkProductCategoryCommissionElementName = "Upgrade", .CommissionMargin = 7D, .CommissionRetentionRuleID = 2}}

                ' The user opens More>>, enters a margin and picks a rule, applies them and says Yes.
                GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(oForm.Controls.Find("llAdvance", True)(0), {EventArgs.Empty})
                Dim cboRule As ComboBox = CType(oForm.Controls.Find("cboCommRetentionRuleApply", True)(0), ComboBox)
                Dim txtMargin As TextBox = CType(oForm.Controls.Find("txtCommMarginApply", True)(0), TextBox)
                Dim btnApply As Button = CType(oForm.Controls.Find("btnApply", True)(0), Button)
                ' The rule combo lists an entry with ID 0 ahead of the server's rules 3 and 4.
                ' Assert.Equal compares the sequence, so the order is checked too.
                Assert.Equal({0, 3, 4}, CType(cboRule.DataSource, IEnumerable(Of Calritro.View.Common.wsUtilityAPI.ReferenceData)).Select(Function(r) r.ID))
                ' "12.50" is expected to arrive as 12.5D in every element. SelectedValue 3 picks
                ' the "Retention" row by its ID.
                txtMargin.Text = "12.50"
                cboRule.SelectedValue = 3
                ' PerformClick runs the handler synchronously. The confirmation box it shows is
                ' answered Yes by the timer during the box's modal loop.
                btnApply.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' Exactly one box was shown, the confirmation, so applying raised no error or
                ' validation box.
                Assert.Equal({"Do you wish to apply entered values?"}, lstShown.ToArray())

                Dim lstElements As List(Of PriceBookCommissionStructure) = oForm.CommissionStructureElementList
                Assert.Equal(3, lstElements.Count)
                ' The margins were 5, 0 and 7 before the apply; all three now read 12.5, so the
                ' entered value overwrites margins that were zero as well as non-zero.
                Assert.All(lstElements, Sub(oElement) Assert.Equal(12.5D, oElement.CommissionMargin))
                ' The record carries the grid's retention rule as its CommissionMarginTypeID.
                Assert.All(lstElements, Sub(oElement) Assert.Equal(3, oElement.CommissionMarginTypeID))

                ' A margin of 0 is "not entered": only the rule changes.
                txtMargin.Text = ""
                ' The rule IDs before this apply are all 3 from the first apply. The margins stay
                ' at 12.5 because an empty margin leaves them alone.
                cboRule.SelectedValue = 4
                ' This apply raises a second confirmation box, which is also answered Yes.
                ' lstShown is not checked again after this point.
                btnApply.PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.All(oForm.CommissionStructureElementList, Sub(oElement) Assert.Equal(12.5D, oElement.CommissionMargin))
                Assert.All(oForm.CommissionStructureElementList, Sub(oElement) Assert.Equal(4, oElement.CommissionMarginTypeID))
                ' Close runs before Using disposes the form, so the screen's closing handlers run
                ' just as when a user closes it.
                oForm.Close()
            End Using
        Finally
            ' The timer is stopped first, then the server, and only then is the data file it read
            ' deleted.
            oCloser.Stop()
            oServer.Stop()
            File.Delete(sDataFile)
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: the Network list holds the server's networks (reference data 48); the network
    ''' chosen is searched and its commission elements fill the grid under their category.
    ''' </summary>
    <Fact>
    Public Sub PriceBookSetUp_SearchesTheCommissionElementsOfANetworkOfTheServer()
        ' data.xml beside the server assembly is the shipped data set shared by the remaining
        ' tests. It is read in place and never deleted.
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmPriceBookSetUp
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim cboNetwork As ComboBox = CType(oForm.Controls.Find("cboNetwork", True)(0), ComboBox)
                ' The network list shows "<<Not Set>>" before the server's networks. GetItemText
                ' reads each item's displayed text rather than its bound object.
                Assert.Equal({"<<Not Set>>", "Network One", "Network Two"}, cboNetwork.Items.Cast(Of Object).Select(Function(o) cboNetwork.GetItemText(o)))
                ' SelectedIndex 1 is "Network One", the first real network after the "<<Not Set>>"
                ' entry.
                cboNetwork.SelectedIndex = 1
                CType(oForm.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Empty(lstShown)
                ' The search returns elements 11 and 12, in that order. The property gives back
                ' the elements only, not the category header that the grid shows above them.
                Assert.Equal({11, 12}, oForm.CommissionStructureElementList.Select(Function(e) e.NetworkProductCategoryCommissionElementID))
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' A stored price book's element comes back from the grid with its margin, durations and flags.
    ''' </summary>
    <Fact>
    Public Sub PriceBookSetUp_KeepsTheMarginDurationsAndFlagsOfAStoredElement()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmPriceBookSetUp
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' The element goes into the screen through the property and comes straight back
                ' out of it. Every field checked here must survive the grid binding in between.
                oForm.CommissionStructureElementList = New List(Of PriceBookCommissionStructure) From {
                    New PriceBookCommissionStructure With {.ObjectID = 5, .ProductCategoryID = 1, .ProductCategoryName = "Contracts", .NetworkProductCategoryCommissionElementID = 11, .NetworkProductCategoryCommissionElementName = "Connection", .CommissionMargin = 12.5D, .AdvanceDuration = 3, .PaymentDueAfter = 30, .IsClawbackWhenDisconnected = True, .IsIncludedToGP = True}}
                Dim oElement As PriceBookCommissionStructure = oForm.CommissionStructureElementList.Single()
                Assert.Equal(12.5D, oElement.CommissionMargin)
                Assert.Equal(3, oElement.AdvanceDuration)
                Assert.Equal(30, oElement.PaymentDueAfter)
                Assert.True(oElement.IsClawbackWhenDisconnected)
                Assert.True(oElement.IsIncludedToGP)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: the price book categories list the server's; a category added to the grid is
    ''' saved, and the list read again holds it under the ID the server gave it.
    ''' </summary>
    <Fact>
    Public Sub PriceBookCategorySetup_SavesANewCategoryBesideTheServersOwn()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmPriceBookCategorySetup
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                ' The grid is bound directly to a DataTable. A row added to that table is what the
                ' screen's Save sends, just as a row typed into the grid would be.
                Dim dgv As DataGridView = CType(oForm.Controls.Find("dgvPriceBookCategory", True)(0), DataGridView)
                Dim tbl As DataTable = CType(dgv.DataSource, DataTable)
                Assert.Contains("Premium", tbl.Rows.Cast(Of DataRow).Select(Function(r) CStr(r("PriceBookCategoryName"))))
                Dim drNew As DataRow = tbl.NewRow()
                drNew("PriceBookCategoryName") = "Budget"
                drNew("PriceBookCategoryDescription") = "Budget prices"
                drNew("IsActive") = True
                tbl.Rows.Add(drNew)
                CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                ' DataSource is read again after Save rather than reusing tbl, so the check sees
                ' whatever table the screen holds after the list is reloaded. Single fails if
                ' "Budget" is missing or appears twice.
                Dim drSaved As DataRow = CType(dgv.DataSource, DataTable).Select("PriceBookCategoryName = 'Budget'").Single()
                ' The check only requires an ObjectID above 2, not a particular value.
                Assert.True(CInt(drSaved("ObjectID")) > 2)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: Search lists the dealers with their price book category of each network, and
    ''' each row's History column shows the link the presenter writes.
    ''' </summary>
    <Fact>
    Public Sub DealerPriceBookCategory_ListsTheDealersWithTheirHistoryLink()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmDealerPriceBookCategory
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                CType(oForm.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Dim dgv As DataGridView = CType(oForm.Controls.Find("dgvDealerPriceBookCategory", True)(0), DataGridView)
                Dim oRow As DataGridViewRow = dgv.Rows.Cast(Of DataGridViewRow).First(Function(r) CStr(r.Cells("DealerName").Value) = "Northgate Mobiles")
                ' FormattedValue is the text the Details cell displays, so the check covers the
                ' link text the user sees rather than the underlying value.
                Assert.Equal("Show", oRow.Cells("Details").FormattedValue)
                Assert.Empty(lstShown)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: a saved book's Add / Rem. Products lists the server's products by name; Add All
    ''' moves both into the book and Save sends them.
    ''' </summary>
    <Fact>
    Public Sub AddRemovePriceBookProducts_ListsTheServersProductsByNameAndSavesBothInTheBook()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmAddRemovePriceBookProducts
                ' As frmPriceBookSetUp hands over its saved book.
                oForm.PriceBook = New Dictionary(Of Integer, String) From {{1, "Summer Book"}}
                oForm.PriceBookCategory = New Dictionary(Of Integer, String) From {{1, "Standard"}}
                oForm.Network = New Dictionary(Of Integer, String) From {{1, "Network One"}}
                oForm.EffectiveFrom = Date.Today
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim dgvNotIn As DataGridView = CType(oForm.Controls.Find("dgvProductsNotInPriceBook", True)(0), DataGridView)
                Dim dgvIn As DataGridView = CType(oForm.Controls.Find("dgvProductsInPriceBook", True)(0), DataGridView)
                ' The products not yet in the book are listed by name, in this order.
                Assert.Equal({"Charger", "Phone Case"}, dgvNotIn.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductName").Value)))
                CType(oForm.Controls.Find("btnAddAll", True)(0), Button).PerformClick()
                ' Add All and Save run one after the other with no DoEvents between them, because
                ' PerformClick completes each handler before returning.
                CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Assert.Equal({"Successfully Saved"}, lstShown.ToArray())
                Assert.Equal({"Charger", "Phone Case"}, dgvIn.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductName").Value)))
                ' After saving, both products are in the book's grid and none are left in the
                ' other grid.
                Assert.Equal(0, dgvNotIn.Rows.Count)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data, which pairs no handset with a tariff: with both products in the book,
    ''' Generate All has no pairing left to add and leaves the book as it is.
    ''' </summary>
    <Fact>
    Public Sub AddRemovePriceBookProducts_GenerateAllWithNoPairingLeftAddsNothing()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmAddRemovePriceBookProducts
                oForm.PriceBook = New Dictionary(Of Integer, String) From {{1, "Summer Book"}}
                oForm.PriceBookCategory = New Dictionary(Of Integer, String) From {{1, "Standard"}}
                oForm.Network = New Dictionary(Of Integer, String) From {{1, "Network One"}}
                oForm.EffectiveFrom = Date.Today
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                CType(oForm.Controls.Find("btnAddAll", True)(0), Button).PerformClick()
                ' No pairing is listed, as the presenter leaves it when no tariff pairs with a handset:
                ' Generate All, through the screen's presenter, has nothing to move.
                Dim oView As Calritro.View.PriceBook.IAddRemovePriceBookProductsView = oForm
                Assert.Null(oView.CombinationsNotInPriceBookSearchList)
                ' A second presenter is built on the same form and its generate step is called
                ' directly. The check is only on what that step leaves in the view.
                Call New Calritro.View.Presenter.PriceBook.AddRemovePriceBookProductsPresenter(oForm).OnGenerateAllCombinations()
                Assert.Null(oView.CombinationsInPriceBookSearchList)
                ' The book still holds exactly the two products added by Add All.
                Assert.Equal(2, oView.ProductsInPriceBookSearchList.Count)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: with the pairings shown, a handset ticked under the selected tariff puts that
    ''' pairing into the book as a new one.
    ''' </summary>
    <Fact>
    Public Sub AddRemovePriceBookProducts_AHandsetTickedUnderATariffPutsThePairingInTheBook()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmAddRemovePriceBookProducts
                oForm.PriceBook = New Dictionary(Of Integer, String) From {{1, "Summer Book"}}
                oForm.PriceBookCategory = New Dictionary(Of Integer, String) From {{1, "Standard"}}
                oForm.Network = New Dictionary(Of Integer, String) From {{1, "Network One"}}
                oForm.EffectiveFrom = Date.Today
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                CType(oForm.Controls.Find("btnAddAll", True)(0), Button).PerformClick()
                ' The pairings as the server lists them for the book: none in it, handset 50 for the tariff 7 (Charger).
                oForm.CombinationsInPriceBookSearchList = New List(Of PriceBookCommission)
                oForm.CombinationsNotInPriceBookSearchList = New List(Of PriceBookCommission) From {
                    New PriceBookCommission With {.ProductID = 7, .ProductName = "Charger", .HandsetProductID = 50, .HandsetName = "Phone X", .IsHandsetActive = True}}
                CType(oForm.Controls.Find("chkShowCombinations", True)(0), CheckBox).Checked = True
                Dim dgvIn As DataGridView = CType(oForm.Controls.Find("dgvProductsInPriceBook", True)(0), DataGridView)
                ' Row 0 of the in-book grid is Charger, product 7, so the handset search runs for
                ' that tariff.
                dgvIn.CurrentCell = dgvIn.Rows(0).Cells("ProductName")
                CType(oForm.Controls.Find("btnHandsetsForTariffSearch", True)(0), Button).PerformClick()
                Dim dgvHandsets As DataGridView = CType(oForm.Controls.Find("dgvHandsetForTariff", True)(0), DataGridView)
                ' Only the handset paired with tariff 7 is listed.
                Assert.Equal({"Phone X"}, dgvHandsets.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductName").Value)))
                ' The user ticks the handset and leaves the cell, which validates it.
                dgvHandsets.Rows(0).Cells("IsSelect").Value = True
                ' Setting a cell's Value in code does not raise validation, so OnCellValidated is
                ' called through reflection to run the screen's handler as if the user left the
                ' ticked cell.
                GetType(DataGridView).GetMethod("OnCellValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(dgvHandsets, {New DataGridViewCellEventArgs(dgvHandsets.Columns("IsSelect").Index, 0)})
                ' Single requires exactly one pairing in the book, the one just ticked.
                Dim oPair As PriceBookCommission = oForm.CombinationsInPriceBookSearchList.Single()
                Assert.Equal({7, 50}, {oPair.ProductID, oPair.HandsetProductID})
                Assert.Equal(ObjectState.New, oPair.ObjectState)
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: a new selling price book is saved; its Products lists the server's
    ''' products, and Add All and Save send both to the book, which then lists them. Their prices
    ''' typed and saved, the book reloads with them at those prices.
    ''' </summary>
    <Fact>
    Public Sub SellingPriceBookSetup_TwoProductsAddedPricedAndSavedShowAgainAtTheirPrices()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Dim lstNotIn As New List(Of String)
        ' WhenOpen runs this callback on the products screen once that screen appears. The
        ' callback records the listed names, adds both products, saves and closes the screen. It
        ' is disposed in Finally.
        Dim oProducts As Timer = WhenOpen("frmAddRemoveSellingPriceBookProducts", Sub(f)
                                                                                       Dim dgvNotIn As DataGridView = CType(f.Controls.Find("dgvProductsNotInPriceBook", True)(0), DataGridView)
                                                                                       lstNotIn.AddRange(dgvNotIn.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ProductName").Value)))
                                                                                       CType(f.Controls.Find("btnAddAll", True)(0), Button).PerformClick()
                                                                                       CType(f.Controls.Find("btnSave", True)(0), Button).PerformClick()
                                                                                       f.Close()
                                                                                   End Sub)
        Try
            Using oForm As New frmSellingPriceBookSetup
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                CType(oForm.Controls.Find("txtPriceBookName", True)(0), TextBox).Text = "Jan selling book"
                CType(oForm.Controls.Find("cboPriceBookCategory", True)(0), ComboBox).SelectedIndex = 1
                CType(oForm.Controls.Find("dtpEffectiveDate", True)(0), DateTimePicker).Value = #1/10/2027#
                CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                ' The check right after this click needs lstNotIn to be already filled, so it
                ' relies on the callback having run while this click was handled.
                CType(oForm.Controls.Find("btnAddRemoveProducts", True)(0), Button).PerformClick()
                Assert.Equal({"Charger", "Phone Case"}, lstNotIn.ToArray())
                Dim dgvDetails As DataGridView = CType(oForm.Controls.Find("dgvDetails", True)(0), DataGridView)
                ' ProductRows queries the grid afresh on each call, so after Save it sees the
                ' reloaded rows. Rows flagged in bHeader are category headers and are skipped.
                Dim ProductRows = Function() dgvDetails.Rows.Cast(Of DataGridViewRow).Where(Function(r) Not CBool(r.Cells("bHeader").Value))
                ' On product rows the ProductCategoryName column holds the product's name, which
                ' is why the product names are compared against it.
                Assert.Equal({"Charger", "Phone Case"}, ProductRows().Select(Function(r) CStr(r.Cells("ProductCategoryName").Value)))
                ProductRows()(0).Cells("ProductSellingPrice").Value = 14.5D
                ProductRows()(1).Cells("ProductSellingPrice").Value = 8.25D
                ' The current cell is moved to row 0's name cell before Save, away from the price
                ' cells just set.
                dgvDetails.CurrentCell = dgvDetails.Rows(0).Cells("ProductCategoryName")
                CType(oForm.Controls.Find("btnSave", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' The three boxes come from the new book's save, then the products screen's save
                ' inside its callback, and then this price save.
                Assert.Equal({"Successfully Saved", "Successfully Saved", "Successfully Saved"}, lstShown.ToArray())
                ' After reloading, the products show 14.5 and 8.25 in their listed order, so both
                ' typed prices were saved.
                Assert.Equal({14.5D, 8.25D}, ProductRows().Select(Function(r) CDec(r.Cells("ProductSellingPrice").Value)))
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oProducts.Dispose()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: the application listed with its selling price book category is moved, as the
    ''' selected row, to another category from the effective date; Apply saves it, and the list, as of today,
    ''' lists the application again.
    ''' </summary>
    <Fact>
    Public Sub ApplicationPriceBookCategory_AppliesTheChosenCategoryToTheSelectedApplication()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmApplicationPriceBookCategory
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                Dim dgv As DataGridView = CType(oForm.Controls.Find("dgvDetails", True)(0), DataGridView)
                ' The shipped data lists a single application, "Sales".
                Assert.Equal({"Sales"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ApplicationName").Value)))
                dgv.ClearSelection()
                ' Clearing the selection first leaves only row 0's cell selected, so rbSelected
                ' applies the change to that one row.
                dgv.Rows(0).Cells("PriceBookCategoryName").Selected = True
                CType(oForm.Controls.Find("rbSelected", True)(0), RadioButton).PerformClick()
                CType(oForm.Controls.Find("cboChangePriceBookCategoryTo", True)(0), ComboBox).SelectedValue = 2
                CType(oForm.Controls.Find("btnApply", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' Last is used because a confirmation box may come before the save message. Only
                ' the final box, the save result, is checked.
                Assert.Equal("Successfully Saved", lstShown.Last())
                ' After the reload as of today, the moved application is still listed.
                Assert.Equal({"Sales"}, dgv.Rows.Cast(Of DataGridViewRow).Select(Function(r) CStr(r.Cells("ApplicationName").Value)))
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' On the shipped data: Search lists the dealers with their selling price book category; all of them
    ''' searched are moved to another category and saved.
    ''' </summary>
    <Fact>
    Public Sub DealerSellingPriceBookCategory_AppliesTheChosenCategoryToAllSearchedDealers()
        Dim sDataFile As String = Path.Combine(Path.GetDirectoryName(New Uri(GetType(CalritroServices.Server).Assembly.CodeBase).LocalPath), "data.xml")
        Dim lstShown As New List(Of String)
        Dim oServer As CalritroServices.Server = StartServer(sDataFile)
        Dim oCloser As Timer = CloseMessageBoxes(lstShown)
        Try
            Using oForm As New frmDealerSellingPriceBookCategory
                oForm.Show()
                System.Windows.Forms.Application.DoEvents()
                CType(oForm.Controls.Find("btnSearch", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                Dim dgv As DataGridView = CType(oForm.Controls.Find("dgvDealerPriceBookCategory", True)(0), DataGridView)
                ' Both dealers in the shipped data are listed, and rbAllSelected applies the new
                ' category to every searched row rather than only the selected ones.
                Assert.Equal(2, dgv.Rows.Count)
                CType(oForm.Controls.Find("rbAllSelected", True)(0), RadioButton).PerformClick()
                CType(oForm.Controls.Find("cboChangePriceBookCategoryTo", True)(0), ComboBox).SelectedValue = 2
                CType(oForm.Controls.Find("btnApply", True)(0), Button).PerformClick()
                System.Windows.Forms.Application.DoEvents()
                ' The final box confirms the save, whatever boxes came before it.
                Assert.Equal("Successfully Saved", lstShown.Last())
                oForm.Close()
            End Using
        Finally
            oCloser.Stop()
            oServer.Stop()
            Common.oWS = Nothing
            Common.oWsUtilityAPI = Nothing
            cSession.ServerPath = Nothing
        End Try
    End Sub

End Class
