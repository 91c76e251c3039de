' Sets up the main form's start state and its two navigation bars. The constructor copies the
' controls of each flow layout panel into its own list and into one combined list. It then groups
' the navigation groups of the customer service, sales and setup bands, collapses all of them,
' picks the default tab and leaves the form hidden. The resize and click helpers work over those
' group lists. LoadMenuSettings writes two XML settings files built from the band captions, then
' reads each one back and applies it to its bar, so each file must be written before it is read.
Option Compare Text

Imports System.Text
Imports Calritro.View.Common

Partial Public Class frmMain
    Inherits callarel.frmBase

#Region "DeclerationsOld"

    ''' <summary>
    ''' Shared, so one value is seen by every instance of this form.
    ''' </summary>
    Public Shared bCallingMethodsAtLogin As Boolean = False

    ' Variables to handle the Left NaviBar Groups composition
    Private NaviBand_CustomerService_GroupComposition As New List(Of Guifreaks.NavigationBar.NaviGroup)
    Private NaviBand_Sales_GroupComposition As New List(Of Guifreaks.NavigationBar.NaviGroup)
    Private NaviBand_Setup_GroupComposition As New List(Of Guifreaks.NavigationBar.NaviGroup)
    Private NaviBand_All_Groups As New List(Of Guifreaks.NavigationBar.NaviGroup)

    Dim mstrNotPermitedMessage As String = "You are not autherised to access this function."
    Dim blShowCompanyLevel As Boolean = False
    Dim blShowSiteLevel As Boolean = False
    Dim blShowAccountManagementLevel As Boolean = False
    Dim blShowEmployeeLevel As Boolean = False

    Dim blSupplierReturnsNotify As Boolean = False
    Dim blCreditNotesNotify As Boolean = False
    Dim blStockAgeNotify As Boolean = False
    Dim blNoProofNotify As Boolean = False
    Dim blKeyIndicatorsLoaded As Boolean = False

    Private blNoofPendingCallsNotify As Boolean = False
    Dim blNoofStockTakeNotify As Boolean = False
    Dim blUnallocatedRenewals As Boolean = False

    ''' <summary>
    ''' Delegates kept ready so these methods can be passed to Control.Invoke or BeginInvoke without
    ''' making a new delegate on each call.
    ''' </summary>
    Private callBuildDashBoard As New MethodInvoker(AddressOf BuildDashBoard)
    Private CallTimerStart As New MethodInvoker(AddressOf TimerStart)

    Dim iIdleTime As Integer = 0
    Dim intJobsCompleted As Integer = 0
    Dim intJobCount As Integer = 0

    ''' <summary>
    ''' Each list is a copy of one flow layout panel's child controls, taken once in the
    ''' constructor.
    ''' </summary>
    Dim alSales_0 As ArrayList = New ArrayList
    Dim alSales_1 As ArrayList = New ArrayList
    Dim alSales_2 As ArrayList = New ArrayList
    Dim alSales_3 As ArrayList = New ArrayList
    Dim alSales_4 As ArrayList = New ArrayList
    Dim alSales_5 As ArrayList = New ArrayList
    Dim alSales_6 As ArrayList = New ArrayList
    Dim alWarehouse_0 As ArrayList = New ArrayList
    Dim alCustomerService_0 As ArrayList = New ArrayList
    Dim alCustomerService_1 As ArrayList = New ArrayList
    Dim alCustomerService_2 As ArrayList = New ArrayList
    Dim alMarketing_0 As ArrayList = New ArrayList
    Dim alSetup_0 As ArrayList = New ArrayList
    Dim alSetup_1 As ArrayList = New ArrayList
    Dim alSetup_2 As ArrayList = New ArrayList
    Dim alSetup_3 As ArrayList = New ArrayList
    Dim alSetup_4 As ArrayList = New ArrayList
    Dim alSetup_5 As ArrayList = New ArrayList
    Dim alSetup_6 As ArrayList = New ArrayList
    Dim alAccounts_0 As ArrayList = New ArrayList
    Dim alDefectManagment_0 As ArrayList = New ArrayList
    Dim alWeb_0 As ArrayList = New ArrayList
    Dim alAllControls As ArrayList = New ArrayList

    ''' <summary>
    ''' Stays False until the constructor has filled the control lists and navigation groups.
    ''' </summary>
    Private bInitialized As Boolean = False

    Dim bAlertLoaded As Boolean = False
    Dim bAlertHide As Boolean = False
    ''' <summary>
    ''' Both captions are translated once, when the form instance is created, so a later language
    ''' change does not reach them.
    ''' </summary>
    Private connectionsBy() As String = {mCommon.TranslateText("Connections Today", ""), mCommon.TranslateText("Connections Month", "")}

    Public bAlertsAvailable As Boolean = False
    Public bMessagesAvailable As Boolean = False
    Public bTasksAvailable As Boolean = False

    Private ctrlPressed As Boolean = False

#End Region


#Region "Initialization Old"
    ''' <summary>
    ''' The order of steps matters: the designer controls must exist before their panels are read,
    ''' and the group lists must be filled before the default tab is set.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        InitializeBackgroundWorkers()

        ' Paints through an off-screen buffer and repaints on every resize, with the control
        ' drawing itself.
        Me.SetStyle(ControlStyles.DoubleBuffer, True)
        Me.SetStyle(ControlStyles.AllPaintingInWmPaint, False)
        Me.SetStyle(ControlStyles.ResizeRedraw, True)
        Me.SetStyle(ControlStyles.UserPaint, True)
        Me.UpdateStyles()

        Dim ctlControl As Control

        ' Each loop copies references in the panel's current child order. Controls added to a
        ' panel later are not in these lists.
        For Each ctlControl In flpSales_0.Controls
            alSales_0.Add(ctlControl)
        Next

        For Each ctlControl In flpSales_1.Controls
            alSales_1.Add(ctlControl)
        Next

        For Each ctlControl In flpSales_2.Controls
            alSales_2.Add(ctlControl)
        Next

        For Each ctlControl In flpSales_3.Controls
            alSales_3.Add(ctlControl)
        Next

        For Each ctlControl In flpSales_4.Controls
            alSales_4.Add(ctlControl)
        Next

        For Each ctlControl In flpSales_5.Controls
            alSales_5.Add(ctlControl)
        Next

        For Each ctlControl In flpSales_6.Controls
            alSales_6.Add(ctlControl)
        Next

        For Each ctlControl In flpWarehouse_0.Controls
            alWarehouse_0.Add(ctlControl)
        Next

        For Each ctlControl In flpMarketing_0.Controls
            alMarketing_0.Add(ctlControl)
        Next

        For Each ctlControl In flpAccounts_0.Controls
            alAccounts_0.Add(ctlControl)
        Next

        For Each ctlControl In flpCustomerService_0.Controls
            alCustomerService_0.Add(ctlControl)
        Next

        For Each ctlControl In flpCustomerService_1.Controls
            alCustomerService_1.Add(ctlControl)
        Next

        For Each ctlControl In flpCustomerService_2.Controls
            alCustomerService_2.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_0.Controls
            alSetup_0.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_1.Controls
            alSetup_1.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_2.Controls
            alSetup_2.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_3.Controls
            alSetup_3.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_4.Controls
            alSetup_4.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_5.Controls
            alSetup_5.Add(ctlControl)
        Next

        For Each ctlControl In flpSetup_6.Controls
            alSetup_6.Add(ctlControl)
        Next


        For Each ctlControl In flpDefectManagment.Controls
            alDefectManagment_0.Add(ctlControl)
        Next

        For Each ctlControl In flpWeb_0.Controls
            alWeb_0.Add(ctlControl)
        Next

        ' The combined list is built in a fixed order: sales, warehouse, marketing, accounts,
        ' customer service, setup, defect management, then web.
        alAllControls.AddRange(alSales_0)
        alAllControls.AddRange(alSales_1)
        alAllControls.AddRange(alSales_2)
        alAllControls.AddRange(alSales_3)
        alAllControls.AddRange(alSales_4)
        alAllControls.AddRange(alSales_5)
        alAllControls.AddRange(alSales_6)
        alAllControls.AddRange(alWarehouse_0)
        alAllControls.AddRange(alMarketing_0)
        alAllControls.AddRange(alAccounts_0)
        alAllControls.AddRange(alCustomerService_0)
        alAllControls.AddRange(alCustomerService_1)
        alAllControls.AddRange(alCustomerService_2)
        alAllControls.AddRange(alSetup_0)
        alAllControls.AddRange(alSetup_1)
        alAllControls.AddRange(alSetup_2)
        alAllControls.AddRange(alSetup_3)
        alAllControls.AddRange(alSetup_4)
        alAllControls.AddRange(alSetup_5)
        alAllControls.AddRange(alSetup_6)
        alAllControls.AddRange(alDefectManagment_0)
        alAllControls.AddRange(alWeb_0)

        ' Called after the per-panel lists are built so every group starts collapsed before the
        ' default tab is chosen.
        InitializeNaviBandComposition()

        Call SetDefaultTab()

        bInitialized = True
        ' The form is built hidden, and bInitialized is already True by this point.
        Me.Visible = False

        HideKeyIndicatorElements()
    End Sub

    ''' <summary>
    ''' A group added to a band in the designer is only sized and collapsed by the helpers if it is
    ''' also added to a list here.
    ''' </summary>
    Private Sub InitializeNaviBandComposition()
        '++++++++++++++++++++++++++++++++++++ Customer Service +++++++++++++++++++++++++++++++++++++++
        NaviBand_CustomerService_GroupComposition.Add(NG_CustomerService_Customer)
        NaviBand_CustomerService_GroupComposition.Add(NG_CustomerService_Connection)
        NaviBand_CustomerService_GroupComposition.Add(NG_CustomerService_LeadNOthers)

        '++++++++++++++++++++++++++++++++++++ Sales +++++++++++++++++++++++++++++++++++++++
        NaviBand_Sales_GroupComposition.Add(NG_Sales_Distribution)
        NaviBand_Sales_GroupComposition.Add(NG_Sales_CallCenter)
        NaviBand_Sales_GroupComposition.Add(NG_Sales_B2B)
        NaviBand_Sales_GroupComposition.Add(NG_Sales_Fulfilment)
        NaviBand_Sales_GroupComposition.Add(NG_Sales_Internet)
        NaviBand_Sales_GroupComposition.Add(NG_Sales_Other)
        NaviBand_Sales_GroupComposition.Add(NG_Sales_Retail)

        '++++++++++++++++++++++++++++++++++++ Setup +++++++++++++++++++++++++++++++++++++++
        NaviBand_Setup_GroupComposition.Add(NG_Setup_Campaign)
        NaviBand_Setup_GroupComposition.Add(NG_Setup_CustomerNLead)
        NaviBand_Setup_GroupComposition.Add(NG_Setup_ImportNExport)
        NaviBand_Setup_GroupComposition.Add(NG_Setup_Other)
        NaviBand_Setup_GroupComposition.Add(NG_Setup_Product)
        NaviBand_Setup_GroupComposition.Add(NG_Setup_UserManagement)
        NaviBand_Setup_GroupComposition.Add(NG_Setup_PriceBook)

        '++++++++++++++++++++++++++++++++++++ Shared +++++++++++++++++++++++++++++++++++++++
        NaviBand_All_Groups.AddRange(NaviBand_CustomerService_GroupComposition)
        NaviBand_All_Groups.AddRange(NaviBand_Sales_GroupComposition)
        NaviBand_All_Groups.AddRange(NaviBand_Setup_GroupComposition)
        For Each NG As Guifreaks.NavigationBar.NaviGroup In NaviBand_All_Groups
            NG.Collapse()
        Next

    End Sub

    ''' <summary>
    ''' The open height is the band's client height minus ClientReduction. For example, a client
    ''' height of 500 with the default 20 gives 480.
    ''' </summary>
    Private Sub HandleNaviBandClientResize(ByRef NavBand As Guifreaks.NavigationBar.NaviBand,
                                           ByRef NaviGroupItems As List(Of Guifreaks.NavigationBar.NaviGroup),
                                           Optional ByVal ClientReduction As Integer = 20)
        For Each NG As Guifreaks.NavigationBar.NaviGroup In NaviGroupItems
            NG.ExpandedHeight = NavBand.ClientSize.Height - ClientReduction
            ' Only groups that are open are collapsed and opened again. Closed groups stay closed
            ' and just carry the new height.
            If NG.Expanded Then
                NG.Collapse()
                NG.Expand()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Acts only on a left-button click that falls inside the clicked group's header region.
    ''' </summary>
    Private Sub HandleNaviGroupClick(ByRef NaviGroupItems As List(Of Guifreaks.NavigationBar.NaviGroup),
                                     ByRef ClickedNaviGroup As Guifreaks.NavigationBar.NaviGroup,
                                     ByVal e As System.Windows.Forms.MouseEventArgs)
        ' VB's And evaluates both sides, so HeaderRegion is read even when another button was
        ' pressed.
        If e.Button = System.Windows.Forms.MouseButtons.Left And ClickedNaviGroup.HeaderRegion.IsVisible(New Point(e.X, e.Y)) Then
            ' One Approach To expand only one item inside the band
            ' Here we need to loop through all the group items in the band and collapse them accept the clicked one
            For Each NGp As Guifreaks.NavigationBar.NaviGroup In NaviGroupItems
                ' Option Compare Text makes this name test ignore case. When the clicked group is
                ' collapsed, every other group is collapsed, and the clicked group's own pass goes
                ' to Else. When it is open, every pass goes to Else and collapses it. For example,
                ' with three groups and the second one open, a click on its header collapses it
                ' three times and leaves the others unchanged.
                If (NGp.Name <> ClickedNaviGroup.Name) And (ClickedNaviGroup.Expanded = False) Then
                    NGp.Collapse()
                Else : ClickedNaviGroup.Collapse()
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Band captions are written into single-quoted attributes as they are. A caption containing a
    ''' single quote, '&lt;' or '&amp;' makes LoadXml throw, and LoadMenuSettings catches that.
    ''' </summary>
    Private Sub CreateXMLDocumentLeftMenu()
        Dim doc As New Xml.XmlDocument
        Dim sb As New System.Text.StringBuilder
        Dim bandList As New ArrayList
        Dim order As Integer = 1

        ' Adding the Band to toolbar
        bandList.Add(NaviBandSearch.Text)
        bandList.Add(NaviBandRecent.Text)
        bandList.Add(NaviBandSales.Text)
        bandList.Add(NaviBandWarehouse.Text)
        bandList.Add(NaviBandCustomerService.Text)
        bandList.Add(NaviBandMarketing.Text)
        bandList.Add(NaviBandRepair.Text)
        bandList.Add(NaviBandAccounts.Text)
        bandList.Add(NaviBandSetup.Text)
        bandList.Add(NaviBandManagement.Text)
        bandList.Add(NaviBandWeb.Text)

        sb.AppendLine("<settings xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' xmlns:xsd='http://www.w3.org/2001/XMLSchema'>")
        ' Setting the band ordering
        For Each band As String In bandList
            ' The order values follow the list positions, 1 through 11, from Search to Web.
            sb.AppendLine("<band name='" & band & "' order='" & order.ToString() & "' visible='true' />")
            order += 1
        Next
        ' Up to ten of the eleven bands are set to show as buttons.
        sb.AppendLine("<visibleButtons>10</visibleButtons>")
        sb.AppendLine("<collapsed>false</collapsed>")
        sb.AppendLine("</settings>")
        doc.LoadXml(sb.ToString())
        ' The file is written relative to the current working directory and is overwritten on
        ' every call.
        doc.Save("LeftBandSettings.xml")
        doc = Nothing
    End Sub

    ''' <summary>
    ''' Builds the same settings shape as the left menu, with the alerts, tasks and messages bands
    ''' in orders 1 to 3.
    ''' </summary>
    Private Sub CreateXMLDocumentRightMenu()
        Dim doc As New Xml.XmlDocument
        Dim sb As New System.Text.StringBuilder
        Dim bandList As New ArrayList
        Dim order As Integer = 1

        ' Adding the Band to toolbar

        bandList.Add(NaviBandAlerts.Text)
        bandList.Add(NaviBandTasks.Text)
        bandList.Add(NaviBandMessages.Text)

        sb.AppendLine("<settings xmlns:xsi='http://www.w3.org/2001/XMLSchema-instance' xmlns:xsd='http://www.w3.org/2001/XMLSchema'>")
        ' Setting the band ordering
        For Each band As String In bandList
            sb.AppendLine("<band name='" & band & "' order='" & order.ToString() & "' visible='true' />")
            order += 1
        Next
        ' All three right-hand bands are set to show as buttons.
        sb.AppendLine("<visibleButtons>3</visibleButtons>")
        sb.AppendLine("<collapsed>false</collapsed>")
        sb.AppendLine("</settings>")
        doc.LoadXml(sb.ToString())
        doc.Save("RightBandSettings.xml")
        doc = Nothing
    End Sub

    ''' <summary>
    ''' A missing or unreadable file throws here and ends the method before the width and active
    ''' band are set.
    ''' </summary>
    Private Sub LoadNaviBarSettings(ByVal fileName As String, ByVal NavBar As Guifreaks.NavigationBar.NaviBar,
                                    ByVal width As Integer, ByVal activeBand As Guifreaks.NavigationBar.NaviBand)
        ' A generated serializer type for NaviBarSettings reads the file.
        Dim xmlSerializer As New Microsoft.Xml.Serialization.GeneratedAssembly.NaviBarSettingsSerializer
        Dim settings As Guifreaks.NavigationBar.NaviBarSettings

        Using reader As New System.IO.StreamReader(fileName)
            settings = DirectCast(xmlSerializer.Deserialize(reader), Guifreaks.NavigationBar.NaviBarSettings)
        End Using

        ' If nothing is deserialized, the bar keeps its current settings, but the width and active
        ' band below are still applied.
        If settings IsNot Nothing Then
            NavBar.Settings = settings
            NavBar.ApplySettings()
        End If
        NavBar.Width = width
        NavBar.ActiveBand = activeBand
    End Sub

    ''' <summary>
    ''' Both files are rebuilt from the current band captions before being read, so the bars always
    ''' get these defaults rather than any earlier saved layout.
    ''' </summary>
    Private Sub LoadMenuSettings()
        Try
            Call CreateXMLDocumentLeftMenu()
            Call CreateXMLDocumentRightMenu()

            ' VB does not escape backslashes, so this path keeps both of them. Windows reads it as
            ' the file just saved in the current directory.
            LoadNaviBarSettings(".\\LeftBandSettings.xml", NaviBarButtonLeft, 287, NaviBandSearch)
            LoadNaviBarSettings(".\\RightBandSettings.xml", NaviBarRight, 287, NaviBandAlerts)
        Catch ex As Exception
            ' Any failure while writing or loading either file only shows its message. If the left
            ' bar fails, the right bar is not loaded.
            MessageBox.Show(ex.Message)
        End Try

    End Sub
#End Region

End Class
