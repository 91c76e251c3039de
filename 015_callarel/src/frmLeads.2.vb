' Holds the lead form's constructor, its disposal logic and its form-level state: validation and
' mandatory-field flags, lead and contact counters, fallback-safe icon bitmaps and a starting tab
' name. In Visual Basic, these field initializers run before the constructor body, so every
' default is in place before InitializeComponent builds the designer controls. Dispose releases
' the designer's component container and then always hands off to the base form.
Imports callarel.clsTranslate
Imports System.Data.SqlClient
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.[Shared]
Imports System.Windows
Imports System.Security.Cryptography
Imports callarel.dtoTaskCategory
Imports callarel.dtoTasks


Partial Public Class frmLeads
    Inherits frmBase

    ''' <summary>
    ''' The field defaults below are already assigned when this call runs, so any designer-wired
    ''' code reached during setup sees them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes sure the base form is still disposed if disposing the component
        ' container throws.
        Try
            ' Components are released only on an explicit Dispose call, not from the finalizer
            ' path, and only when the designer actually created the container.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer

    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection
    Dim mboolAddressDead As Boolean = False
    Dim miAddressIncrement As Integer = -1

    Dim mbCheckValidation As Boolean = False
    Private bNoteLoaded As Boolean = False

    Private miCurrentElement As Integer = 0
    Private mbIsNewLead As Boolean = False

    Dim bTabedit As Boolean = False
    Private bSaved As Boolean = False
    Private mbAudioLoadedForCustomer As Boolean = False

    ''' <summary>
    ''' Each icon is a new Bitmap copied from the resource image, with a blank 16x16 bitmap used
    ''' when the resource returns Nothing, so none of these fields starts as Nothing.
    ''' </summary>
    Dim word As Bitmap = If(WinResourceFile.ani_button_doc_deactive Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.ani_button_doc_deactive))
    Dim wav As Bitmap = If(WinResourceFile.media_play_green_16X16_ Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.media_play_green_16X16_))
    Dim email As Bitmap = If(WinResourceFile.email Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.email))
    Dim outBound As Bitmap = If(WinResourceFile.call_out_16x16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.call_out_16x16))
    Dim inBound As Bitmap = If(WinResourceFile.call_in_16x16 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.call_in_16x16))
    Dim noFile As Bitmap = If(WinResourceFile.delete2 Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.delete2))
    Private bPostcodeNotMandatory As Boolean = False
    Private bMobilePhoneEmailMandetory As Boolean = False
    Private mbCommunicationLoadedForCustomer As Boolean = False

    Private intCreatedCustomerType As Integer = 0
    Private intCreatedCustomerID As Integer = 0

    Private mbMakeCustomerCategoryMandatory As Boolean = False
    Private mbMaritalStatusMandatory As Boolean = False
    Private mbResidentialStatusMandatory As Boolean = False

    Private mbEMPTypeMandatory As Boolean = False
    Private mbEMPStatusMandatory As Boolean = False
    Private mbCustomerFormatting As Boolean = False
    Private mbAccountManagerMandatory As Boolean = False
    Private mbCustomerSourceMandatory As Boolean = False

    ''' <summary>
    ''' Every per-field validation flag starts True, as does each matching empty-field flag below,
    ''' and they stay that way until other code sets them.
    ''' </summary>
    Dim bFirstNameValidation As Boolean = True
    Dim bMiddleNameValidation As Boolean = True
    Dim blastNameValidation As Boolean = True
    Dim bPostCodeValidation As Boolean = True
    Dim bAddressLine1Validation As Boolean = True
    Dim bAddressLine2Validation As Boolean = True
    Dim bAddressLine3Validation As Boolean = True
    Dim bAddressLine4Validation As Boolean = True
    Dim bAddressLine5Validation As Boolean = True
    Dim bCityValidation As Boolean = True
    Dim bStateValidation As Boolean = True

    Dim bFirstNameFeildIsEmpty As Boolean = True
    Dim bMiddleNameFeildIsEmpty As Boolean = True
    Dim bLastNameFeildIsEmpty As Boolean = True
    Dim bAddressline1FeildIsEmpty As Boolean = True
    Dim bAddressline2FeildIsEmpty As Boolean = True
    Dim bAddressline3FeildIsEmpty As Boolean = True
    Dim bAddressline4FeildIsEmpty As Boolean = True
    Dim bAddressline5FeildIsEmpty As Boolean = True
    Dim bCityFeildIsEmpty As Boolean = True
    Dim bStateFeildIsEmpty As Boolean = True

    Dim intCustomerType As Integer = 0
    ''' <summary>
    ''' Both contact counters start at -1 rather than 0, so an unset count can be told apart from a
    ''' real count of zero.
    ''' </summary>
    Dim intLeadContactCount As Integer = -1
    Dim intLeadContactComCount As Integer = -1
    ''' <summary>
    ''' Despite its prefix this field holds a String, and it starts as tpGeneral.
    ''' </summary>
    Private miFocusTab As String = "tpGeneral"
End Class
