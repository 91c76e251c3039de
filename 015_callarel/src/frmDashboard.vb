' Declares the designer-owned controls and the state fields of a dashboard form that inherits
' frmBase. The controls are a lower employee grid with caption and page-count labels. The fields
' hold row counts, refresh settings, paging position, colors, fonts and row heights, and the
' Public ones can be set from outside the class. Construction calls the base constructor and then
' InitializeComponent, and disposal releases the designer container before the base form. Option
' Compare Text makes string comparisons in this file ignore case.
Option Compare Text

Imports calritro.common.constants
Imports Spire.Pdf

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Public Class frmDashboard
    Inherits frmBase

#Region "Windows Form Designer generated code"

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents pnlOther As System.Windows.Forms.Panel
    Friend WithEvents pnlBottomGrid As System.Windows.Forms.Panel
    Friend WithEvents dgvOther As System.Windows.Forms.DataGridView
    ''' <summary>
    ''' The dgvOther columns are an ID, number, image and employee column, then a GP and Con pair
    ''' for each day from Monday to Sunday, then a final total GP and Con pair.
    ''' </summary>
    Friend WithEvents oEmployeeID As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oNo As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oImage As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oEmployee As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oMondayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oMondayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oTuesdayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oTuesdayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oWednesdayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oWednesdayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oThursdayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oThursdayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oFridayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oFridayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oSaturdayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oSaturdayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oSundayGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oSundayCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oTotalGP As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents oTotalCon As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents pnlBottomCaption As System.Windows.Forms.Panel
    Friend WithEvents lblBottomCaption As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents pnlPageCount As System.Windows.Forms.Panel
    Friend WithEvents lblPageCount As System.Windows.Forms.Label
#End Region

#Region "Class Variables"
    Dim mdsEmployeeImage, mdsEmployeePerformance As DataSet
    Public mdsLookups As DataSet
    Dim miTopEmployeeCount As Integer = 5
    Dim miOtherEmployeeCount As Integer = 10
    Dim miCurrentDay As Integer
    Public miRefreshAll As Integer
    Public miRefreshDetails As Integer
    ''' <summary>
    ''' The load position and employee count both start at zero, so a fresh form behaves as if
    ''' nothing has been loaded yet.
    ''' </summary>
    Dim miLastLoadedRec As Integer = 0
    Dim miEmployeeCount As Integer = 0
    Dim mbRefreshingAll As Boolean = False
    Dim miTotalPages As Integer
    Dim miCurrentPage As Integer
    Public mbShowWeekEnd As Boolean
    Public mbShowGP As Boolean
    Public miSiteID As Integer

    Public msTopGridCaption As String
    Public msBottomGridCaption As String
    Public mSortBy As Integer
    Public mbConfigChanged As Boolean
    ''' <summary>
    ''' Falls back to a blank 16x16 bitmap when the resource is Nothing, so imgNoImage is never
    ''' Nothing. Otherwise it holds its own Bitmap built from the resource image, so disposing it
    ''' leaves the resource untouched.
    ''' </summary>
    Private imgNoImage As Bitmap = If(WinResourceFile.NoPictureAvailable Is Nothing, New Bitmap(16, 16), New Bitmap(WinResourceFile.NoPictureAvailable))

    Public ctHeaderBackGround As Color
    Public ctDetailBackGround As Color
    Public coDetailBackGround As Color
    Public cTodayBackGround As Color
    Public cGPBackGround As Color
    Public cConnectionBackGround As Color

    Public cAlternativeBackGround1 As Color
    Public cAlternativeBackGround2 As Color

    Public cFontColorToday As Color
    Public cFontColorHeader As Color
    Public cFontColorDetail As Color

    Private stHeaderFont, stDetailFont As String
    Private soDetailFont, sTodayFont As String

    Private itHeaderFontSize, itDetailFontSize As Integer
    Private ioDetailFontSize, iTodayFontSize As Integer
    Private itRowHeight, ioRowHeight As Integer

    Private FontTopHeader, FontTopDetail As Font
    Private FontOtherDetail, FontToday As Font
    ''' <summary>
    ''' This compile-time constant is fixed at 5. It is separate from miTopEmployeeCount, which
    ''' starts at the same value but is a variable that can be reassigned.
    ''' </summary>
    Private Const iTopCount As Integer = 5
#End Region

    ''' <summary>
    ''' MyBase.New runs first so frmBase is set up before InitializeComponent creates the controls
    ''' declared above; the WithEvents fields stay Nothing until that call.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        ' The Finally block makes MyBase.Dispose run even if disposing the container throws.
        Try
            ' The container is released only on an explicit Dispose call, where disposing is True,
            ' and only if it was created. During finalization, other managed objects may already
            ' be gone.
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub
End Class
