' Lets a caller set up the site-setup form through properties, then fills its screen on load.
' SetMode and SiteID must be set before the form loads, because the Load handler reads them to
' choose between showing an existing site and preparing a blank one. Lookups and grid column
' styles are built first, then the mode-specific branch runs, and then shared address-panel and
' company steps follow.
Option Strict On
Option Explicit On


Imports Calritro.View.Presenter
Imports System.Xml.Serialization
Imports Guifreaks.NavigationBar
Imports Calritro.View.Common
Imports System.Windows.Forms

Partial Public Class frmSiteSetup
    Inherits frmBase

    ''' <summary>
    ''' This is write-only and is read only in the Load handler. If it is neither Edit nor AddNew,
    ''' neither branch runs.
    ''' </summary>
    Public WriteOnly Property SetMode() As Mode
        Set(ByVal value As Mode)
            tMode = value
        End Set
    End Property

    ''' <summary>
    ''' In Edit mode this is the site that is displayed. AddNew overwrites it with -1.
    ''' </summary>
    Public Property SiteID() As Integer
        Get
            Return iSiteID
        End Get
        Set(ByVal value As Integer)
            iSiteID = value
        End Set
    End Property
    Public Property AddressRow() As DataRow
        Get
            Return mdrAddress
        End Get
        Set(ByVal Value As DataRow)
            mdrAddress = Value
        End Set
    End Property

    Public Property ExternalSupplierRow() As DataRow
        Get
            Return drExternalSupplier
        End Get
        Set(ByVal Value As DataRow)
            drExternalSupplier = Value
        End Set
    End Property

    Public Property CurrentSite() As DataSet
        Get
            Return mdsSite
        End Get
        Set(ByVal Value As DataSet)
            mdsSite = Value
        End Set
    End Property

    Private Sub frmSiteSetup_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Load general look up fields
            LoadGeneralTabLookup()
            LoadContactTabLookup()
            LoadAdvanceTabLookup()


            CreateGridColumnStyle_Location()
            CreateGridColumnStyle_Channel()
            ' Lookups and column styles are already in place before either branch binds or
            ' displays data.
            If tMode = Mode.Edit Then

                ' In edit mode fill all the screen values for that site
                BindData_Location()
                BindData_Channel()
                DisplaySiteGeneralTab(iSiteID)
            ElseIf tMode = Mode.AddNew Then
                ' Add new mode, ready a clean slate
                iSiteID = -1
                ClearScreen()
                DisplaySiteGeneralTab(iSiteID)
                grpDefaultLocation.Enabled = False
                btnDelete.Enabled = False
                btnNew.Enabled = False
                chkShift.Checked = True
                btnLicense.Enabled = False
            End If

            ' These run in both modes and hide the mandatory markers for these address fields.
            UcAddressPanel1.lblAddressTypeMandatory.Visible = False
            UcAddressPanel1.lblAddressLine2Mandatory.Visible = False
            UcAddressPanel1.lblAddressLine3Mandatory.Visible = False
            UcAddressPanel1.lblAddressLine5Mandatory.Visible = False
            UcAddressPanel1.lblCountryMandatory.Visible = False
            GetCompanyInfo()
        Catch ex As Exception
            ' A failure at any step skips the remaining load steps and is only reported here.
            MessageBox.Show(ex.Message.ToString, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
End Class
