Imports Calritro.View.Common

''' <summary>
''' Set Details, NetworkID and ServiceProviderID before showing the form, because Load reads them
''' once.
''' </summary>
Public Class frmNetworkVolumeBornusCalculateDetails

#Region " Constructors  "
	Public Sub New()
		' This call is required by the Windows Form Designer.
		InitializeComponent()
		' Add any initialization after the InitializeComponent() call.
	End Sub
#End Region

#Region " Variables  "
  Private dvSearchData As New DataView
  Private mdsDetails As DataSet
  Private mNetworkID As Integer
  Private mServiceProviderID As Integer
#End Region

#Region " Properties  "
  ''' <summary>
  ''' this properties is used to bind the dataset with dataset
  ''' </summary>
  ''' <value>ds containg Volume bonous Details.</value>
  Public WriteOnly Property Details() As DataSet
    Set(ByVal Value As DataSet)
      mdsDetails = Value
    End Set
	End Property

  ''' <summary>
  ''' this property sets the network whose details are shown
  ''' </summary>
  ''' <value>ID of the network.</value>
  Public WriteOnly Property NetworkID() As Integer
    Set(ByVal Value As Integer)
      mNetworkID = Value
    End Set
  End Property

  ''' <summary>
  ''' this property sets the service provider whose details are shown
  ''' </summary>
  ''' <value>ID of the service provider.</value>
  Public WriteOnly Property ServiceProviderID() As Integer
    Set(ByVal Value As Integer)
      mServiceProviderID = Value
    End Set
  End Property
#End Region

  

#Region " Data "
  Private Sub BindSearchResult()
    Try
      Dim rowFilter() As DataRow
      Dim dsFiltered As New DataSet
      ' Both IDs are integers, so the filter needs no quoting. If Details was never set or the
      ' table is missing, this throws and the error message is shown instead of the grid.
      rowFilter = mdsDetails.Tables("tblVolumeBonusNetworkDetailsList").Select("NetWorkID = " & mNetworkID & " and SupplierID = " & mServiceProviderID)
      ' The matching rows are copied into a separate DataSet, so grid edits never reach the
      ' caller's Details set. The empty table is added first, so Tables(0) exists when no row matches.
      dsFiltered.Tables.Add(mdsDetails.Tables("tblVolumeBonusNetworkDetailsList").Clone())
      dsFiltered.Merge(rowFilter)
      'set the dataview allow new and delete to be false
      dvSearchData = dsFiltered.Tables(0).DefaultView
      With dvSearchData
        .AllowDelete = False
        .AllowEdit = True
        .AllowNew = False
      End With
      'set the datagrid with the dataview
      Me.dgvResults.DataSource = dvSearchData
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
	End Sub
#End Region

#Region " Methods  "
  Private Sub CreateGridColumnStyle()
    Try
      'apply the grid style
      mCommon.GridStyling(dgvResults)
      dgvResults.AllowUserToAddRows = False
      dgvResults.AllowUserToDeleteRows = False
      dgvResults.AutoGenerateColumns = False
      dgvResults.MultiSelect = False
      dgvResults.SelectionMode = DataGridViewSelectionMode.FullRowSelect
      dgvResults.AllowUserToResizeColumns = True
      dgvResults.RowHeadersWidth = 22
      dgvResults.DefaultCellStyle.WrapMode = DataGridViewTriState.True
      With dgvResults.Columns
        .Clear()
        .Add(mCommon.AddDataGridViewColumn("Group Name", "GroupName", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn,))
        .Add(mCommon.AddDataGridViewColumn("Description", "Description", 150, DataGridViewContentAlignment.MiddleLeft, True, GridColumnType.TextColumn,))
        .Add(mCommon.AddDataGridViewColumn("Minimum Connection Volume", "MinConnVolume", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn,))
        ' "#.00" keeps two decimals but drops a leading zero: 1234.5 shows as the symbol then
        ' "1234.50", and 0.5 as ".50".
        .Add(mCommon.AddDataGridViewColumn("Volume Bonus", "VolumeBonus", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00"))
        .Add(mCommon.AddDataGridViewColumn("Net Connection Volume", "ConnectionVolume", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn,))
        .Add(mCommon.AddDataGridViewColumn("Connection to be effected", "ActualConnectionCount", 80, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn,))
        .Add(mCommon.AddDataGridViewColumn("Total bonus", "TotalBonus", 100, DataGridViewContentAlignment.MiddleRight, True, GridColumnType.TextColumn, cSession.CurrencySymbol & "#.00"))
      End With
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
	End Sub

  Private Sub frmVolumeBonusCalculateDetails_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      ' Columns are built before the data source is set, and AutoGenerateColumns is off, so the
      ' grid shows only the seven columns defined here.
      CreateGridColumnStyle()
      BindSearchResult()
    Catch ex As Exception
      MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
	End Sub
#End Region

End Class
