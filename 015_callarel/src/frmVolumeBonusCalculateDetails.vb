' Shows one dealer's volume bonus detail rows in a grid. The caller sets Details and DealerID
' before the form loads. On Load the grid's columns are built first, then the matching rows of the
' table "tblValumeBonusDealerDetailsList" are copied into a new DataSet and bound through a
' DataView. Each step catches its own exceptions and shows them in a message box instead of
' raising them.
Imports calritro.view.window
Imports calritro.model.dataaccess.dao
Imports calritro.view.common.abstract.base
Imports calritro.view.common.utilities
Imports calritro.view.presenter
Imports System.Windows.Forms
Imports CallaRel.Model.Sale
Imports CallaRel.Model.Customer.Subscribers
Imports CallaRel.Model.Customer
Imports System.Data
Imports CrystalDecisions.CrystalReports.Engine
Imports calritro.view.reporting
Imports callarel.Model.Contract
Imports calritro.model.dataaccess.helper

Partial Class frmVolumeBonusCalculateDetails
    Inherits frmBase
    ''' <summary>
    ''' View over the filtered copy of the rows; it is the grid's data source, so sorting in the
    ''' grid sorts this view.
    ''' </summary>
    Private dvSearchData As New DataView
    ''' <summary>
    ''' Must hold a table named "tblValumeBonusDealerDetailsList" with a DealerID column. If it is
    ''' Nothing, BindSearchResult throws, and the message box shows the error.
    ''' </summary>
    Private mdsDetails As DataSet
    ''' <summary>
    ''' Defaults to 0 when DealerID is never set, so the filter then becomes "DealerID = 0".
    ''' </summary>
    Private mDalerID As Integer

    Public WriteOnly Property Details() As DataSet
        Set(ByVal value As DataSet)
            mdsDetails = value
        End Set
    End Property

    Public WriteOnly Property DealerID() As Integer
        Set(ByVal value As Integer)
            mDalerID = value
        End Set
    End Property

    ''' <summary>
    ''' To bind search result to grid
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub BindSearchResult()
        Try
            Dim dsValue As New DataSet
            ' The filter is built by concatenation, e.g. DealerID 15 gives "DealerID = 15". With
            ' no matches, Select returns an empty array.
            Dim drValue() As DataRow = Me.mdsDetails.Tables("tblValumeBonusDealerDetailsList").Select("DealerID = " & mDalerID)
            ' An empty copy of the table is added first, so Tables(0) exists even when no row
            ' matches.
            dsValue.Tables.Add(Me.mdsDetails.Tables("tblValumeBonusDealerDetailsList").Clone())
            ' Merge matches tables by name, so the selected rows land in the empty clone added
            ' just above.
            dsValue.Merge(drValue)
            dvSearchData = dsValue.Tables(0).DefaultView

            With dvSearchData
                .AllowDelete = False
                .AllowEdit = True 'Added to enable sorting
                .AllowNew = False
            End With
            ' Only the columns defined in CreateGridColumnStyle are shown, because auto-generation
            ' is turned off there.
            dgvResults.DataSource = dvSearchData

        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub CreateGridColumnStyle()

        ''' <summary>
        ''' to create datagrid's style
        ''' </summary>
        ''' <remarks></remarks>
        Try
            GridStyling(dgvResults)

            With dgvResults
                .AllowUserToAddRows = False
                .AllowUserToDeleteRows = False
                ' With this off, each column's data property name ("network", "accelerator",
                ' "Connection") must match a column in the bound table, or its cells stay empty.
                .AutoGenerateColumns = False
                .MultiSelect = False
                .SelectionMode = DataGridViewSelectionMode.FullRowSelect
                .AllowUserToResizeColumns = True
                .RowHeadersWidth = 22
                .DefaultCellStyle.WrapMode = DataGridViewTriState.True
                With .Columns
                    ' Clearing first keeps a second call from adding the three columns again.
                    .Clear()

                    .Add(AddDataGridViewColumn("Network", "network", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("Accelerator", "accelerator", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                    .Add(AddDataGridViewColumn("No. of Connections", "Connection", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, "", Nothing, Nothing, "", "", DataGridViewColumnSortMode.Automatic, 0, Nothing, False, -1, True, 0, Nothing))
                End With
            End With
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub frmVolumeBonusCalculateDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ''' <summary>
        ''' To reset properties and bind data to datagrid
        ''' </summary>
        ''' <remarks></remarks>
        Try
            ' Columns are defined before binding so that the data source does not generate a
            ' column for every field.
            CreateGridColumnStyle()
            BindSearchResult()
        Catch Ex As Exception
            MessageBox.Show(Ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

End Class
