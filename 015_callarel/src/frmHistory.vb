' Shows the event-audit history of one object in a read-only grid. The constructor only stores the
' object type, ID, reference and optional supplier name. On Load the caption is built from the
' type and reference, then LoadHistory fetches table tblEventAudit from oWS.HistoryListForDisplay
' and binds it to dgvDetails. GridInitialize resets the grid before binding, GridDraw lays out the
' bound columns after it, and for type 8 ColourProductRows shades rows afterwards. Option Compare
' Text makes string comparisons, including the Select Case on column names, case-insensitive.
Option Compare Text

Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cSession

Public Class frmHistory

#Region "Globals"

    ''' <summary>
    ''' Chooses both the layout and the caption: 8 gets visible headers, three columns and row
    ''' shading, and 5, 8, 9 and 13 each add an object name to the caption.
    ''' </summary>
    Private miObjectType As Integer
    Private miObjectID As Integer
    Private mstrObjectReference As String
    ''' <summary>
    ''' Passed unchanged to the history service and empty when the constructor is called without it.
    ''' </summary>
    Private mstrSupName As String

#End Region

#Region "Grid Loading"

    ''' <summary>
    ''' Clearing both rows and columns means columns from an earlier binding cannot survive into the
    ''' next one.
    ''' </summary>
    Private Sub GridInitialize()
        Try
            dgvDetails.Rows.Clear()
            dgvDetails.Columns.Clear()

            GridStyling(dgvDetails)

            dgvDetails.AllowUserToAddRows = False
            dgvDetails.AllowUserToDeleteRows = False
            dgvDetails.AllowUserToOrderColumns = False
            dgvDetails.AllowUserToResizeColumns = False
            dgvDetails.AllowUserToResizeRows = False

            dgvDetails.AutoSizeColumnsMode = DataGridViewAutoSizeColumnsMode.None
            dgvDetails.AutoSizeRowsMode = DataGridViewAutoSizeRowsMode.None
            dgvDetails.ColumnHeadersHeightSizeMode = Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
            dgvDetails.RowHeadersWidthSizeMode = DataGridViewRowHeadersWidthSizeMode.AutoSizeToDisplayedHeaders

            dgvDetails.MultiSelect = False
            dgvDetails.SelectionMode = DataGridViewSelectionMode.FullRowSelect

            dgvDetails.RowHeadersVisible = False

            dgvDetails.DefaultCellStyle.WrapMode = DataGridViewTriState.True

            ' Only the type 8 layout shows more than one column, so the other layouts hide the
            ' header row.
            If miObjectType = 8 Then
                dgvDetails.ColumnHeadersVisible = True
            Else
                dgvDetails.ColumnHeadersVisible = False
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Must run after DataSource is set, because it walks the columns generated by the binding, and
    ''' any column not named here is hidden. The type 8 widths add up to the other layout's width:
    ''' 433 + 75 + 75 = 583.
    ''' </summary>
    Private Sub GridDraw(ByVal AutoSize As Boolean)

        'autosize if true and hcange width manually to make sure it is as big as it needs to be

        Try
            If miObjectType = 8 Then
                For Each dgc As DataGridViewColumn In dgvDetails.Columns
                    Select Case dgc.Name
                        Case "Sentence"
                            dgc.Width = 433
                            dgc.HeaderText = "Description"
                            dgc.ReadOnly = True
                            dgc.SortMode = DataGridViewColumnSortMode.NotSortable
                        Case "OldPrice"
                            dgc.Width = 75
                            dgc.HeaderText = "Old Price"
                            dgc.ReadOnly = True
                            dgc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            dgc.DefaultCellStyle.Format = CurrencySymbol & "#0.00"
                            dgc.SortMode = DataGridViewColumnSortMode.NotSortable
                            ' Both price columns appear only when IsCostShow returns true. A value
                            ' of 12.5 then shows as the currency symbol followed by 12.50.
                            dgc.Visible = IsCostShow()
                        Case "NewPrice"
                            dgc.Width = 75
                            dgc.HeaderText = "New Price"
                            dgc.ReadOnly = True
                            dgc.HeaderCell.Style.Alignment = DataGridViewContentAlignment.MiddleRight
                            dgc.DefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleRight
                            dgc.DefaultCellStyle.Format = CurrencySymbol & "#0.00"
                            dgc.SortMode = DataGridViewColumnSortMode.NotSortable
                            dgc.Visible = IsCostShow()
                        Case Else
                            dgc.Visible = False
                    End Select
                Next
            Else
                For Each dgc As DataGridViewColumn In dgvDetails.Columns
                    Select Case dgc.Name
                        Case "Sentence"
                            dgc.Width = 583
                            dgc.HeaderText = "Sentence"
                            dgc.ReadOnly = True
                            ' A long first sentence widens the column from 583 to 700, so a
                            ' horizontal scrollbar is added for the overflow. Otherwise only
                            ' vertical scrolling is kept.
                            If AutoSize Then
                                dgc.Width = 700
                                dgvDetails.ScrollBars = ScrollBars.Both

                            Else
                                dgvDetails.ScrollBars = ScrollBars.Vertical
                            End If


                        Case Else
                            dgc.Visible = False
                    End Select
                Next
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

#End Region

#Region "Load Details Data"

    Private Sub LoadHistory()
        Try
            ' Declared as Object, so the calls on Tables below are late-bound. The empty DataSet
            ' is replaced by the service result.
            Dim ds As Object = New DataSet
            Dim bAutoSize As Boolean = True

            'clear the datagridview
            GridInitialize()

            'collect the information for display
            ds = oWS.HistoryListForDisplay(miObjectType, miObjectID, DealerCode, mstrSupName)
            'load datagridview
            dgvDetails.DataSource = ds.Tables("tblEventAudit").DefaultView

            ' Only the first row's sentence length sizes the grid; a first sentence of 120
            ' characters widens the column to 700 even if later rows are short. An empty table
            ' is treated as having a short sentence.
            Dim iSentenceLength As Integer = 0
            If ds.Tables("tblEventAudit").Rows.Count > 0 Then iSentenceLength = ds.Tables("tblEventAudit").Rows(0)("Sentence").Length
            If iSentenceLength <= 100 Then
                bAutoSize = False
            End If
            'autosize if true and hcange width manually to make sure it is as big as it needs to be

            GridDraw(bAutoSize)
            ' Colouring needs the bound rows and the HistoryType column, so it runs after the grid
            ' has been drawn.
            If miObjectType = 8 Then
                ColourProductRows()

            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub ColourProductRows()
        Try
            ' A grid with no rows returns before the loop.
            If dgvDetails.Rows.Count <= 0 Then Exit Sub ' no rows 
            For Each dgrRowOutput As DataGridViewRow In dgvDetails.Rows
                ' HistoryType is hidden by GridDraw but is still bound, so its value can be read
                ' here and compared with 2 by late binding.
                If dgvDetails.Item("HistoryType", dgrRowOutput.Index).Value = 2 Then
                    dgrRowOutput.DefaultCellStyle.BackColor = RowColorHistoryProducts
                End If
            Next
        Catch ex As Exception
            ' Reports errors with the same caption as the other handlers, though it uses
            ' MessageBox rather than MsgBox.
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "form Life cycle"
    ''' <summary>
    ''' Only stores the arguments; no data is fetched until the Load event.
    ''' </summary>
    Public Sub New(ByVal ObjectType As Integer, ByVal ObjectID As Integer, ByVal ObjectReference As String, Optional ByVal strSupName As String = "")

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miObjectType = ObjectType
        miObjectID = ObjectID
        mstrObjectReference = ObjectReference
        mstrSupName = strSupName
    End Sub
    Private Sub frmHistory_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim strObjectType As String
            Select Case miObjectType
                Case 5 'order
                    strObjectType = " purchase order "
                Case 8 'grn
                    strObjectType = " goods receive note "
                Case 9 'despactch
                    strObjectType = " despatch "
                Case 13 ' return
                    strObjectType = " supplier return note "
                Case Else
                    strObjectType = ""
            End Select

            ' Type 5 with reference PO1 gives the caption "salestar connect - " plus the
            ' translated title, the translated "for", then " purchase order PO1". Unknown types
            ' get no suffix.
            If strObjectType.Length > 0 Then
                Me.Text = "salestar connect" & " - " & TranslateText(Me.Text, "") & " " & TranslateText("for", "") & strObjectType & mstrObjectReference
            Else
                Me.Text = "salestar connect" & " - " & TranslateText(Me.Text, "")
            End If

            ' Runs after the caption is set. LoadHistory catches its own errors, so a failure
            ' there still leaves the form open.
            Me.LoadHistory()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        ' Closes the form without any further action.
        Me.Close()
    End Sub

#End Region

End Class
