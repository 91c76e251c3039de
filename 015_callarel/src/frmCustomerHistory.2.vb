' Customer history form: on load, it fills a customer API authentication header from the session
' and points the API at the customer service. It then sets default print and day-range choices and
' checks a user right to decide whether the commission/GP panel shows. Finally it loads the
' summary before the detail lists. The counters, the loaded summary and the detail type are
' form-level state shared with the loading code.
Option Compare Text

Imports System.Data.SqlClient
Imports Salestar.PDFGenarator
Imports Calritro.View.Common
Imports Calritro.View.Common.wsCustomerAPI
Imports Calritro.View.Common.wsSaleOrderAPI

Partial Public Class frmCustomerHistory
    Inherits callarel.frmBase

#Region "Variables"

    Private auth_wsCustomerAPI As New wsCustomerAPI.Authentication

    Private isFormLoaded As Boolean = False
    Private iDetailType As DetailType = DetailType.Orders
    Private bDisplayGP As Boolean = True

    Private obCustomerHistorySummaryLoaded As New Calritro.View.Common.wsCustomerAPI.CustomerHistorySummary

    Private totalNoOfSales As Integer = 0
    Private totalNoOfConnections As Integer = 0
    Private totalNoOfActivities As Integer = 0
    Private totalNoOfCampaigns As Integer = 0
    Private totalofSales As Decimal = 0

    ''' <summary>
    ''' Each icon copies its resource, or falls back to a blank 16x16 bitmap when the resource is
    ''' Nothing, so none of these fields is ever Nothing.
    ''' </summary>
    Private word As Bitmap = If(WinResourceFile.ani_button_doc_deactive Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ani_button_doc_deactive))
    Private wav As Bitmap = If(WinResourceFile.media_play_green_16X16_ Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.media_play_green_16X16_))
    Private email As Bitmap = If(WinResourceFile.email Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.email))
    Private outBound As Bitmap = If(WinResourceFile.call_out_16x16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.call_out_16x16))
    Private inBound As Bitmap = If(WinResourceFile.call_in_16x16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.call_in_16x16))
    Private noFile As Bitmap = If(WinResourceFile.ss_sub_forbidden Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ss_sub_forbidden))

    Private miCustomerTypeID As Integer = 1

#End Region

    ''' <summary>
    ''' Reads and writes the miCustomerID field directly, with no validation and no reload of the
    ''' form's data.
    ''' </summary>
    Public Property CustomerID() As Integer
        Get
            Return miCustomerID
        End Get
        Set(ByVal value As Integer)
            miCustomerID = value
        End Set
    End Property

    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.IsDoubleBufferEnabled = False

        Me.IsDoubleBufferEnabled = False

    End Sub


    Private Sub frmCustomerHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        ' The credentials are copied from the session on every Load, so a reopened form picks up
        ' the current login.
        With Me.auth_wsCustomerAPI
            .DealerCode = cSession.DealerCode
            .Password = cSession.Password
            .UserName = cSession.UserName
        End With

        Common.SetAPIServiceURL(APIServices.CustomerService)

        ' When the owner is a frmCustomer or frmCustomerB2B, the customer link and the edit button
        ' are turned off.
        If TypeOf (SalestarOwner) Is frmCustomer OrElse TypeOf (SalestarOwner) Is frmCustomerB2B Then
            lnklblCustomer.Enabled = False
            btnEditCustomer.Enabled = False
        End If


        cmbPrintDetail.SelectedIndex = 0
        ' Index 2 selects the third entry of the day-range list as the default.
        cboLastDays.SelectedIndex = 2
        ' Set only after both combo defaults are assigned, so anything reading it during those
        ' assignments still sees False.
        isFormLoaded = True

        ' The right is resolved before either load call runs, and the same value also decides the
        ' GP panel's visibility.
        bDisplayGP = frmUserRightsValidate.VerifyUserRight(79, 2, cSession.LogedInEmployeeID, False)
        pnlCommissionGP.Visible = bDisplayGP
        LoadCustomerSummary(True)
        LoadAllDetails()

    End Sub

End Class
