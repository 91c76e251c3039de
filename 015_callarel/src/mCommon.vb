' Holds the shared state and helpers for the client's forms. Public fields keep the signed-in
' employee, site, country and workstation, plus translated labels, status colours and one shared
' SOAP authentication header. SetSubStatusCheckBoxColour maps check states onto those colours, and
' LoadLookUpList passes fixed table and column lists, with the session dealer code, to the web
' service. The GridStyling family applies one palette to DataGrid, DataGridTableStyle and
' DataGridView controls. The editable-colour and reset helpers then repaint cells once rows or
' columns exist. KeepBlankLine and DropBlankLines keep a single all-null row at a table's end and
' strip it before the lines are sent.
Option Compare Text
Option Explicit On
Option Strict Off

Imports System.Collections.ObjectModel
Imports System.Net.Mail
Imports System.ServiceProcess
Imports System.Management
Imports Salestar.WebService
Imports System.IO
Imports System.Data.OleDb
Imports System.Drawing.Printing
Imports Calritro.View.Common
Imports Calritro.View.Common.ws

Partial Public Module mCommon

#Region "declare variables"

    ''' <summary>
    ''' Dim at module level is Private, so this process handle is reachable only inside mCommon.
    ''' </summary>
    Dim print As System.Diagnostics.Process

    'For Receipt Print
    Public sPDFFile As String

    'For Creating Balloon For Targetpoints
    Public WithEvents ntiIcon As System.Windows.Forms.NotifyIcon
    Public icon1 As System.Drawing.Icon

    'For Notify The TargetPoints
    Public Const intInterval As Double = 10000

    'To check service exism 
    Public isServiceAvailable As Boolean

    ' Item Summary : Grant access rights
    Public LogedInEmployeeID As Integer
    Public LogedInSiteID As Integer
    Public LogedInCountryID As Integer

    Public bWorkstationRegistered As Boolean
    Public bWorkstationActive As Boolean
    Public LogedInWorkstationReference As String
    Public gblnSignOut As Boolean = False
    Public oMain As Calritro.View.Common.frmMainTabbed
    Public gbAbortPregressThread As Boolean
    Public gbShowTPointLog As Boolean
    Public gsProgressMessage As String

    ''' <summary>
    ''' Used as the title of every message box raised by the catch blocks below.
    ''' </summary>
    Public Const sApplicationName As String = "salestar connect"

    Public ServicePath As String
    Public sVersionText As String
    Public sCopyRightText As String
    Public sBrandName As String = ""
    ''' <summary>
    ''' Kept as literal text; unlike the label fields below, it is not passed through TranslateText.
    ''' </summary>
    Private mstrNotPermitedMessage As String = "You are not authorised to access this function."

    'Sale Fulfillment
    Public Const SaleFulfillmentSaleOrderChannel As String = "RETAIL"
    Public Const SaleFulfillmentPurchersOrderChannel As String = "PURCHASE"
    Public Const SaleFulfillmentCallCenterChannel As String = "CALLCENTRE"
    Public Const SaleFulfillmentStockTransfer As String = "STOCKTRANSFER"
    Public Const SaleFulfillmentInternal As String = "INTERNAL" 'Deduct Stock
    Public Const SaleFulfillmentDistribution As String = "DISTRIBUTION"

    Public Const gPhoneNumberMaxLength As Integer = 20

    ''' <summary>
    ''' These initialisers run once, when the module is first touched, so each label holds the
    ''' translation that was active at that moment and does not follow later language changes.
    ''' </summary>
    Public mstrIncompleteText As String = TranslateText("Incomplete")
    Public mstrCompleteText As String = TranslateText("Completed")
    Public mstrCancelText As String = TranslateText("Cancelled")
    Public mstrConcelText As String = TranslateText("Cancelled")

    '----------- Colour Themes -------------------------------------

    Public sVATText As String = TranslateText("VAT")
    Public sGPText As String = TranslateText("GP: ")
    Public MARGINTEXT As String = TranslateText("Minimum GP: ")
    Public sDealValue As String = TranslateText("Deal Value: ")

    ''' <summary>
    ''' Read by SetSubStatusCheckBoxColour on every call; they are fields, not constants, so
    ''' reassigning one changes all later colouring.
    ''' </summary>
    Public NOTCOMPLETEDCOLOR As Drawing.Color = System.Drawing.Color.Red
    Public PARTIALLYCOMPLETEDCOLOR As Drawing.Color = System.Drawing.Color.Blue
    Public COMPLETEDCOLOR As Drawing.Color = System.Drawing.Color.Green

    Public RowColorComplete As Drawing.Color = System.Drawing.Color.DarkSeaGreen()
    Public RowColorInComplete As Drawing.Color = System.Drawing.Color.LightPink()
    Public RowColorNew As Drawing.Color = System.Drawing.Color.Bisque()
    Public RowColorHistoryProducts As Drawing.Color = System.Drawing.Color.Gainsboro()

    ''' <summary>
    ''' A single header object created at module start and shared by everything that reads
    ''' oSoapHeader.
    ''' </summary>
    Public oSoapHeader As Calritro.View.Common.ws.cSalestarAuthentication = New Calritro.View.Common.ws.cSalestarAuthentication()

    ''' <summary>
    ''' Starts at NonConnection until something in the module assigns it.
    ''' </summary>
    Private tCustomerFieldValidationLevel As CustomerFieldValidationLevel = CustomerFieldValidationLevel.NonConnection
    ''' <summary>
    ''' Background given to editable cells by GridStylingSetEditableColor and to editable columns by
    ''' GridStylingSetEditableColorDealerReturn.
    ''' </summary>
    Public EditableGridColumnColour As Drawing.Color = System.Drawing.Color.FromArgb(255, 255, 192)

    Dim strAdditionalSettingPaperCharge As String = Nothing
    Dim strAdditionalSettingDynamicText1 As String = Nothing
#End Region

    ''' <summary>
    ''' Only direct children of pnl are visited, so a checkbox inside a nested container keeps its
    ''' colour and enabled state. For example, an Indeterminate box turns blue and an Unchecked one
    ''' turns red.
    ''' </summary>
    Public Sub SetSubStatusCheckBoxColour(ByVal pnl As Panel)
        For Each ctl As Control In pnl.Controls
            If TypeOf ctl Is CheckBox Then
                Dim chkbox As CheckBox = DirectCast(ctl, CheckBox)
                ' Every checkbox is re-enabled before it is coloured, whatever its earlier state.
                chkbox.Enabled = True
                If chkbox.CheckState = CheckState.Checked Then
                    chkbox.ForeColor = COMPLETEDCOLOR
                ElseIf chkbox.CheckState = CheckState.Indeterminate Then
                    chkbox.ForeColor = PARTIALLYCOMPLETEDCOLOR
                ElseIf chkbox.CheckState = CheckState.Unchecked Then
                    chkbox.ForeColor = NOTCOMPLETEDCOLOR


                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Declared without a return type, so under Option Strict Off it returns Object. A LookupList
    ''' value that no Case matches leaves the result as Nothing.
    ''' </summary>
    Public Function LoadLookUpList(ByVal ListName As LookupList)

        Select Case ListName
            Case LookupList.SupplierList

                LoadLookUpList = Calritro.View.Common.Common.oWS.LoadLookupList("SupplierID,Name,bIsActive", "tblSupplier", "", "", Calritro.View.Common.cSession.DealerCode)
            Case LookupList.EmployeeList
                ' Of the three lists, only the employee list passes the condition isActive=1.
                LoadLookUpList = Calritro.View.Common.Common.oWS.LoadLookupList("EmployeeID,FirstName,UserName", "tblEmployee", "", "isActive=1", Calritro.View.Common.cSession.DealerCode)
            Case LookupList.DeliveryMothodList
                LoadLookUpList = Calritro.View.Common.Common.oWS.LoadLookupList("DeliverymethodID,Name", "tblDeliveryMethod", "", "", Calritro.View.Common.cSession.DealerCode)


        End Select

    End Function

    ''' <summary>
    ''' Styles the grid and the given table style, but does not add TableStyle to
    ''' grdGrid.TableStyles; the caller must attach it. Both sCaption and sMapping must be
    ''' non-Nothing, because ToUpper is called on each.
    ''' </summary>
    Public Sub GridStyling(ByRef grdGrid As DataGrid, ByVal sCaption As String, ByRef TableStyle As DataGridTableStyle, ByVal sMapping As String)

        Try
            Dim colColor As System.Drawing.Color = Nothing
            With grdGrid
                '---- Main grid ----
                .BackColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(247, Byte), CType(252, Byte))
                .BackgroundColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(247, Byte), CType(252, Byte))
                .BorderStyle = System.Windows.Forms.BorderStyle.None

                .CaptionBackColor = System.Drawing.Color.FromArgb(CType(88, Byte), CType(142, Byte), CType(237, Byte))
                .CaptionFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
                .CaptionForeColor = System.Drawing.Color.Bisque
                ' The caption is always replaced, even by an empty translated string.
                .CaptionText = TranslateText(sCaption)
                .Font = New System.Drawing.Font("Tahoma", 8.0!)

                'Grid Style
                .ParentRowsBackColor = System.Drawing.Color.Lavender
                .ParentRowsForeColor = System.Drawing.Color.MidnightBlue

            End With


            '--- Table Style ---

            With TableStyle
                'convert back ground color
                .AlternatingBackColor = System.Drawing.Color.GhostWhite
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue

                'Grid Line Color convert to Color
                .GridLineColor = System.Drawing.Color.RoyalBlue

                'Header font style 
                .HeaderBackColor = System.Drawing.Color.FromArgb(CType(47, Byte), CType(91, Byte), CType(169, Byte))
                .HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
                .HeaderForeColor = System.Drawing.Color.Lavender

                'Collection type
                .SelectionBackColor = System.Drawing.Color.Teal
                .SelectionForeColor = System.Drawing.Color.PaleGreen
                ' Only when caption and mapping are both "Products" (in any case) does the
                ' selection text turn Brown instead of PaleGreen.
                If sCaption.ToUpper = "PRODUCTS" AndAlso sMapping.ToUpper = "PRODUCTS" Then
                    .SelectionBackColor = System.Drawing.Color.Teal
                    .SelectionForeColor = System.Drawing.Color.Brown
                End If
                ' MappingName links this style to the list or table of that name in the grid's
                ' data source.
                .MappingName = sMapping
                .PreferredColumnWidth = 125
                .PreferredRowHeight = 15
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub



    ''' <summary>
    ''' Restyles the grid and every table style it holds right now; a table style added later gets
    ''' none of this.
    ''' </summary>
    Public Sub GridStyling(ByRef dg As DataGrid, Optional ByVal sCaption As String = Nothing)
        Try
            '---- Main grid ----
            Dim colColor As System.Drawing.Color = Nothing
            With dg
                .BackColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(247, Byte), CType(252, Byte))
                .BackgroundColor = System.Drawing.Color.FromArgb(CType(239, Byte), CType(247, Byte), CType(252, Byte))
                .BorderStyle = System.Windows.Forms.BorderStyle.None

                .CaptionBackColor = System.Drawing.Color.FromArgb(CType(88, Byte), CType(142, Byte), CType(237, Byte))
                .CaptionFont = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
                .CaptionForeColor = System.Drawing.Color.Bisque
                ' With no caption passed, the existing caption text is kept, and the caption bar
                ' is hidden when that text is blank or only spaces.
                If sCaption Is Nothing Then
                    If .CaptionText.Trim = "" Then
                        .CaptionVisible = False
                    Else
                        .CaptionVisible = True
                    End If
                Else
                    .CaptionVisible = True
                    .CaptionText = TranslateText(sCaption)
                End If
                .Font = New System.Drawing.Font("Tahoma", 8.0!)

                'Grid Style
                .ParentRowsBackColor = System.Drawing.Color.Lavender
                .ParentRowsForeColor = System.Drawing.Color.MidnightBlue
                ' Only this DataGrid overload switches the grid to flat mode.
                .FlatMode = True
            End With


            '--- Table Style ---

            For Each dgts As DataGridTableStyle In dg.TableStyles
                With dgts
                    'convert back ground color
                    .AlternatingBackColor = System.Drawing.Color.GhostWhite
                    .BackColor = System.Drawing.Color.GhostWhite
                    .ForeColor = System.Drawing.Color.MidnightBlue

                    'Grid Line Color convert to Color
                    .GridLineColor = System.Drawing.Color.RoyalBlue

                    'Header font style 
                    .HeaderBackColor = System.Drawing.Color.FromArgb(CType(47, Byte), CType(91, Byte), CType(169, Byte))
                    .HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
                    .HeaderForeColor = System.Drawing.Color.Lavender
                    .SelectionBackColor = System.Drawing.Color.Teal
                    ' Selected text here is LightSeaGreen, whereas the other table-style paths use
                    ' PaleGreen.
                    .SelectionForeColor = System.Drawing.Color.LightSeaGreen
                    .PreferredColumnWidth = 125
                    .PreferredRowHeight = 15
                End With
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Applies the same table-style palette as the first overload, without touching MappingName or
    ''' any grid.
    ''' </summary>
    Public Sub GridStyling(ByRef dgts As DataGridTableStyle)

        Try
            Dim colColor As System.Drawing.Color = Nothing
            With dgts
                'convert back ground color
                .AlternatingBackColor = System.Drawing.Color.GhostWhite
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue

                'Grid Line Color convert to Color
                .GridLineColor = System.Drawing.Color.RoyalBlue

                'Header font style 
                .HeaderBackColor = System.Drawing.Color.FromArgb(CType(47, Byte), CType(91, Byte), CType(169, Byte))
                .HeaderFont = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
                .HeaderForeColor = System.Drawing.Color.Lavender
                .SelectionBackColor = System.Drawing.Color.Teal
                .SelectionForeColor = System.Drawing.Color.PaleGreen
                .PreferredColumnWidth = 125
                .PreferredRowHeight = 15
            End With
        Catch ex As Exception
            Throw ex
        End Try

    End Sub

    ''' <summary>
    ''' Builds three new cell styles and hands them to the grid. Cells that already carry their own
    ''' Style values keep those values over these defaults.
    ''' </summary>
    Public Sub GridStyling(ByRef dgv As DataGridView)
        Try

            'Grid cell style
            Dim colColor As System.Drawing.Color = Nothing

            '-- Column Header style
            Dim colHeaderStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With colHeaderStyle
                .WrapMode = DataGridViewTriState.[True]
                .BackColor = System.Drawing.Color.FromArgb(CType(110, Byte), CType(150, Byte), CType(214, Byte))
                .ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
                .Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            End With

            '-- Row Style
            Dim rowStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With rowStyle
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue
                .Font = New System.Drawing.Font("Tahoma", 8.0!)
                .SelectionBackColor = System.Drawing.Color.LightSeaGreen
                .SelectionForeColor = System.Drawing.Color.Yellow
            End With

            '-- Row Header Style
            Dim dgvRowHeaderStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With dgvRowHeaderStyle
                .BackColor = System.Drawing.Color.FromArgb(CType(170, Byte), CType(201, Byte), CType(233, Byte))
                .ForeColor = System.Drawing.Color.MidnightBlue
                ' Selection colours equal the normal ones, so selecting a row does not recolour
                ' its header cell.
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With

            With dgv
                .BackColor = System.Drawing.Color.GhostWhite
                .BackgroundColor = System.Drawing.Color.FromArgb(CType(228, Byte), CType(235, Byte), CType(247, Byte))
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .ColumnHeadersDefaultCellStyle = colHeaderStyle
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
                .RowsDefaultCellStyle = rowStyle
                ' The same rowStyle instance backs both the rows' default style and the row
                ' template, so changing one later changes the other.
                .RowTemplate.DefaultCellStyle = rowStyle
                ' Header colours set above take effect only once visual styles for headers are
                ' turned off.
                .EnableHeadersVisualStyles = False
                .RowHeadersDefaultCellStyle = dgvRowHeaderStyle
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Differs from GridStyling(dgv) in two ways: it sets the grid line colour, and it leaves
    ''' RowsDefaultCellStyle and RowTemplate alone. As a result, rowStyle is built but never
    ''' attached, and rows keep the grid's own defaults.
    ''' </summary>
    Public Sub GridStylingDealerReturn(ByRef dgv As DataGridView)
        Try

            'Grid cell style
            Dim colColor As System.Drawing.Color = Nothing

            '-- Column Header style
            Dim colHeaderStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With colHeaderStyle
                .WrapMode = DataGridViewTriState.[True]
                .BackColor = System.Drawing.Color.FromArgb(CType(110, Byte), CType(150, Byte), CType(214, Byte))
                .ForeColor = System.Drawing.Color.FromArgb(CType(255, Byte), CType(255, Byte), CType(255, Byte))
                .Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            End With

            '-- Row Style
            Dim rowStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With rowStyle
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue
                .Font = New System.Drawing.Font("Tahoma", 8.0!)
                .SelectionBackColor = System.Drawing.Color.LightSeaGreen
                .SelectionForeColor = System.Drawing.Color.Yellow
            End With

            '-- Row Header Style
            Dim dgvRowHeaderStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With dgvRowHeaderStyle
                .BackColor = System.Drawing.Color.FromArgb(CType(170, Byte), CType(201, Byte), CType(233, Byte))
                .ForeColor = System.Drawing.Color.MidnightBlue
                .SelectionBackColor = .BackColor
                .SelectionForeColor = .ForeColor
            End With

            With dgv
                .BackColor = System.Drawing.Color.GhostWhite
                .BackgroundColor = System.Drawing.Color.FromArgb(CType(228, Byte), CType(235, Byte), CType(247, Byte))
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .GridColor = System.Drawing.Color.RoyalBlue
                .ColumnHeadersDefaultCellStyle = colHeaderStyle
                .ColumnHeadersBorderStyle = DataGridViewHeaderBorderStyle.[Single]
                .EnableHeadersVisualStyles = False
                .RowHeadersDefaultCellStyle = dgvRowHeaderStyle
            End With

        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Works cell by cell on the rows present now, so call it after binding; rows added afterwards
    ''' are not coloured. Errors are shown in a message box rather than thrown.
    ''' </summary>
    Public Sub GridStylingSetEditableColor(ByRef dgv As DataGridView)
        Try
            'Grid cell style
            Dim colColor As System.Drawing.Color
            Dim rowStyle As DataGridViewCellStyle
            For Each row As DataGridViewRow In dgv.Rows
                For Each dvc As DataGridViewCell In row.Cells
                    If Not dvc.ReadOnly Then
                        ' Clone then ApplyStyle changes only the back colour and keeps any other
                        ' values the cell style already set. Option Strict Off allows the Object
                        ' returned by Clone to be assigned without a cast.
                        rowStyle = dvc.Style.Clone()
                        rowStyle.BackColor = EditableGridColumnColour
                        dvc.Style.ApplyStyle(rowStyle)
                    End If
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, mCommon.sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Under Mono a grid's own new row, entered, is added twice to the lines it is bound to (the first left blank), and after
    ''' it a row bound to no line may stay, where the next line typed is lost. Such a grid adds no row itself: its lines keep a
    ''' blank one at their end in place of the new row, while the view takes new rows, and drop the blank ones as they are sent.
    ''' </summary>
    Public Sub KeepBlankLine(ByVal dvLines As DataView)
        ' Nothing happens for a null view or one that forbids new rows. Otherwise a row is
        ' appended to the underlying table only if no existing row is blank. This relies on NewRow
        ' leaving every column DBNull; a column with a DefaultValue or auto-increment would keep
        ' the new row from counting as blank.
        If dvLines IsNot Nothing AndAlso dvLines.AllowNew AndAlso Not dvLines.Table.Select().Any(AddressOf IsBlankLine) Then dvLines.Table.Rows.Add(dvLines.Table.NewRow())
    End Sub

    Public Sub DropBlankLines(ByVal tblLines As DataTable)
        ' ToArray collects the blank rows first, so removing them does not change the collection
        ' while it is being enumerated. tblLines must not be Nothing.
        Array.ForEach(tblLines.Select().Where(AddressOf IsBlankLine).ToArray(), AddressOf tblLines.Rows.Remove)
    End Sub

    Public Function IsBlankLine(ByVal drLine As DataRow) As Boolean
        ' A row counts as blank only if every value is DBNull; an empty string or zero does not. A
        ' table with no columns gives True, because All over an empty array is True.
        Return drLine.ItemArray.All(Function(oValue) IsDBNull(oValue))
    End Function

    ''' <summary>
    ''' Puts the row template's default back colour back on the named columns, which undoes the
    ''' editable tint. For example, after GridStyling(dgv), passing {"Qty"} returns Qty cells to
    ''' GhostWhite. An unknown column name raises an error that is caught and shown in a message
    ''' box.
    ''' </summary>
    Public Sub GridStylingRemoveColumnColor(ByVal strColumnName As String(), ByRef dgv As DataGridView)
        Try
            'Grid cell style
            If strColumnName.Length = 0 Then Exit Sub
            Dim colColor As System.Drawing.Color
            Dim rowStyle As DataGridViewCellStyle
            For Each row As DataGridViewRow In dgv.Rows
                For i As Integer = 0 To strColumnName.Length - 1 Step 1
                    rowStyle = row.Cells(strColumnName(i)).Style.Clone()
                    rowStyle.BackColor = dgv.RowTemplate.DefaultCellStyle.BackColor
                    row.Cells(strColumnName(i)).Style.ApplyStyle(rowStyle)
                Next
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, mCommon.sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' Tints column defaults rather than cells, so rows added after this call also show the
    ''' editable colour. Cells with their own Style back colour still override it.
    ''' </summary>
    Public Sub GridStylingSetEditableColorDealerReturn(ByRef dgv As DataGridView)
        Try
            'Grid cell style
            Dim colColor As System.Drawing.Color
            Dim rowStyle As DataGridViewCellStyle
            ' Selection colour is set on the grid-wide default, beneath any column or cell style.
            dgv.DefaultCellStyle.SelectionBackColor = System.Drawing.Color.LightSeaGreen
            For Each dvc As DataGridViewColumn In dgv.Columns
                If Not dvc.ReadOnly Then
                    rowStyle = dvc.DefaultCellStyle.Clone()
                    rowStyle.BackColor = EditableGridColumnColour
                    dvc.DefaultCellStyle.ApplyStyle(rowStyle)
                End If

            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, mCommon.sApplicationName)
        End Try
    End Sub

    ''' <summary>
    ''' A darker variant of GridStyling(dgv): it uses a MidnightBlue header and Teal selection, and
    ''' styles button columns.
    ''' </summary>
    Public Sub GridStyling2(ByRef dgv As DataGridView)

        Try
            'Grid cell style
            Dim colColor As System.Drawing.Color

            '-- Column Header style
            Dim ColHeadrStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With ColHeadrStyle
                .BackColor = System.Drawing.Color.MidnightBlue
                .ForeColor = System.Drawing.Color.Lavender
                .Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
            End With

            '-- Row Style
            Dim rowStyle As DataGridViewCellStyle = New DataGridViewCellStyle()
            With rowStyle
                .BackColor = System.Drawing.Color.GhostWhite
                .ForeColor = System.Drawing.Color.MidnightBlue
                .Font = New System.Drawing.Font("Tahoma", 8.0!)
                .SelectionBackColor = System.Drawing.Color.Teal
                .SelectionForeColor = System.Drawing.Color.PaleGreen
            End With


            With dgv
                .BackColor = System.Drawing.Color.GhostWhite
                .BackgroundColor = System.Drawing.Color.Lavender
                .BorderStyle = System.Windows.Forms.BorderStyle.None
                .GridColor = System.Drawing.Color.RoyalBlue
                'font color of all the cells in datagridview
                With .DefaultCellStyle
                    ' Sets the grid-wide default text colour. Rows created from the template use
                    ' rowStyle's MidnightBlue, because a row's own default style sits above the
                    ' grid default.
                    .ForeColor = System.Drawing.Color.AliceBlue
                End With

                .ColumnHeadersDefaultCellStyle = ColHeadrStyle
                .RowTemplate.DefaultCellStyle = rowStyle
            End With

            Dim dgvc As DataGridViewColumn
            For Each dgvc In dgv.Columns
                If TypeOf dgvc Is DataGridViewButtonColumn Then
                    ' Option Strict Off allows this narrowing from DataGridViewColumn without a
                    ' cast; the TypeOf check above guarantees it succeeds.
                    Dim dgbc As DataGridViewButtonColumn = dgvc
                    dgbc.FlatStyle = FlatStyle.Standard
                    ' Only cells created from the template after this line pick up the Honeydew
                    ' background.
                    dgbc.CellTemplate.Style.BackColor = Color.Honeydew
                End If
            Next
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Returns the named property of the first WMI instance of the class given as the relative
    ''' path. It gives "No information available!" when the class has no instances, and "32-bit"
    ''' when any exception is raised.
    ''' </summary>
    Private Function getWMIInfo(ByVal wmiObjectInfo As String, ByVal wmiRelativePath As String) As String
        Dim returnString As String

        Try
            returnString = "No information available!"
            Dim manClass As New ManagementClass()
            ' This object is never read; the loop variable replaces it on the first pass.
            Dim manObj As New ManagementObject()

            manClass.Path.RelativePath = wmiRelativePath

            For Each manObj In manClass.GetInstances()
                ' The property value converts implicitly to String under Option Strict Off; a null
                ' property gives Nothing.
                returnString = manObj(wmiObjectInfo)
                ' Returning inside the loop means only the first instance is ever read.
                Return returnString
            Next
        Catch ex As Exception
            returnString = "32-bit"
        End Try
        Return returnString
    End Function

End Module
