' Declares the controls and the form-level data fields of a form that derives from frmBase, builds
' the controls in the constructor, and releases its component container when disposed. The
' controls are held in WithEvents fields so that event handlers can bind to them. The DataSets,
' DataTables, IDs and strings are fields, so their values stay in place for as long as the form
' instance lives.
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmConnectionImportNew
    Inherits frmBase

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents fields stay Nothing until InitializeComponent creates and assigns each
    ''' control.
    ''' </summary>
    Friend WithEvents radDiscrepancies As System.Windows.Forms.RadioButton
    Friend WithEvents radAll As System.Windows.Forms.RadioButton
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents btnImpot As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents chkChangeTariff As System.Windows.Forms.CheckBox
    Friend WithEvents txtDealer As System.Windows.Forms.TextBox
    Friend WithEvents chkDealerChange As System.Windows.Forms.CheckBox
    Friend WithEvents btnProductMap As System.Windows.Forms.Button
    Friend WithEvents lblDiscon As System.Windows.Forms.Label
    Friend WithEvents LblConnections As System.Windows.Forms.Label
    Friend WithEvents lblDesc As System.Windows.Forms.Label
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents btnConnect As System.Windows.Forms.Button
    Friend WithEvents chkProcess As System.Windows.Forms.CheckBox
    Friend WithEvents btnShiftToDirectConnection As System.Windows.Forms.Button
    Friend WithEvents UndoShiftToDirectConnection As System.Windows.Forms.Button

    ''' <summary>
    ''' Fields declared with Dim in a class are Private. Those declared with New start as empty
    ''' objects, and the rest stay Nothing until code assigns them.
    ''' </summary>
    Dim dsImportData As DataSet
    Dim dsDealerNetwork As DataSet
    Dim dsHandsetTrackableDetail As New System.Data.DataSet
    ''' <summary>
    ''' dtMapProduct is public and exists from construction under the table name tblProductSupplier.
    ''' dtProduct is also public but starts as Nothing.
    ''' </summary>
    Public dtMapProduct As New DataTable("tblProductSupplier")
    Public dtProduct As DataTable
    Dim dtConnectionDefinition As DataTable
    Dim dtConnectionDefinitionComponentProductClass As DataTable
    Dim dtConnectionDefinitionComponent As DataTable
    Dim dtProductSupplierList As DataTable
    Dim dtNetworkSelect As DataTable
    Dim dtProductClass As DataTable
    Dim dtCustomer As DataTable
    Dim dtTrackableItem As DataTable
    Dim dtTrackableNumber As DataTable
    Dim dtTrackableFormat As DataTable
    Dim dtTrackableFormatAll As DataTable
    Dim dtProductClassTracking As DataTable
    ''' <summary>
    ''' Integer fields start at 0 and String fields start at Nothing until code sets them.
    ''' </summary>
    Public iNetworkID As Integer
    Public iFileNetworkID As Integer
    Dim NetworkServiceProvider As Integer
    Dim UnknownContracMainTariffID As Integer
    Dim UnknownContractSharerTariffID As Integer
    Dim UnknownUpgradeTariffID As Integer
    Dim iServiceProviderID As Integer
    Dim NewTrackableID As Integer
    Public FileRefNo As String
    Public cDealer As String
    Dim UnknownContracMainTariff As String
    Dim UnknownContractSharerTariff As String
    Dim UnknownUpgradeTariff As String
    Dim ErrDescription As String
    Dim dtmapTariff As DataTable
    Dim dsConnection As DataSet

    ''' <summary>
    ''' InitializeComponent must run first, because it is what creates and assigns every control
    ''' field.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the components throws.
        Try
            ' The component container is disposed only on an explicit Dispose call, where
            ' disposing is True, and only if the container was created.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
