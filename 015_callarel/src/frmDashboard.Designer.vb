Partial Class frmDashboard
    Inherits callarel.frmBase


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle7 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle8 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle9 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle10 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle11 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle12 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle20 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle21 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle13 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle22 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle23 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle24 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle26 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle27 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle28 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle29 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle30 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle31 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle32 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle33 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle34 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle35 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle36 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle37 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle38 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle39 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle40 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle41 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle42 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle43 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle44 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle45 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle46 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle47 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle48 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle49 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle50 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle51 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle52 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle53 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle54 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle55 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle56 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle57 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle58 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle59 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle60 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle61 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle62 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle63 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle64 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle65 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle66 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle67 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle68 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle69 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle70 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle71 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle72 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle73 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle74 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle75 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle76 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle77 As System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle78 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle19 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle18 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Dim DataGridViewCellStyle17 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle
        Me.pnlTopFive = New System.Windows.Forms.Panel
        Me.pnlTopGrid = New System.Windows.Forms.Panel
        Me.dgvTopFive = New System.Windows.Forms.DataGridView
        Me.tEmployeeID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tImage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tEmployee = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tMondayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tMondayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tTuesdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tTuesdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tWednesdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tWednesdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tThursdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tThursdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tFridayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tFridayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tSaturdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tSaturdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tSundayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tSundayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tTotalGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.tTotalCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlTopCaption = New System.Windows.Forms.Panel
        Me.lblTopCaption = New System.Windows.Forms.Label
        Me.pnlSelection = New System.Windows.Forms.Panel
        Me.tmAll = New System.Windows.Forms.Timer(Me.components)
        Me.tmOtherOnly = New System.Windows.Forms.Timer(Me.components)
        Me.pnlOther = New System.Windows.Forms.Panel
        Me.pnlBottomGrid = New System.Windows.Forms.Panel
        Me.dgvOther = New System.Windows.Forms.DataGridView
        Me.oEmployeeID = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oNo = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oImage = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oEmployee = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oMondayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oMondayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oTuesdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oTuesdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oWednesdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oWednesdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oThursdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oThursdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oFridayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oFridayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oSaturdayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oSaturdayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oSundayGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oSundayCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oTotalGP = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.oTotalCon = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlBottomCaption = New System.Windows.Forms.Panel
        Me.lblBottomCaption = New System.Windows.Forms.Label
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.pnlPageCount = New System.Windows.Forms.Panel
        Me.lblPageCount = New System.Windows.Forms.Label
        Me.DataGridViewTextBoxColumn1 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn2 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn3 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn4 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn5 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn6 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn7 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn8 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn9 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn10 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn11 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn12 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn13 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn14 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn15 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn16 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn17 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn18 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn19 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn20 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn21 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn22 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn23 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn24 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn25 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn26 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn27 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn28 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn29 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn30 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn31 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn32 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn33 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn34 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn35 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn36 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn37 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn38 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn39 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.DataGridViewTextBoxColumn40 = New System.Windows.Forms.DataGridViewTextBoxColumn
        Me.pnlTopFive.SuspendLayout()
        Me.pnlTopGrid.SuspendLayout()
        CType(Me.dgvTopFive, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlTopCaption.SuspendLayout()
        Me.pnlOther.SuspendLayout()
        Me.pnlBottomGrid.SuspendLayout()
        CType(Me.dgvOther, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlBottomCaption.SuspendLayout()
        Me.pnlPageCount.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlTopFive
        '
        Me.pnlTopFive.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlTopFive.Controls.Add(Me.pnlTopGrid)
        Me.pnlTopFive.Controls.Add(Me.pnlTopCaption)
        Me.pnlTopFive.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlTopFive.Location = New System.Drawing.Point(10, 20)
        Me.pnlTopFive.Name = "pnlTopFive"
        Me.pnlTopFive.Size = New System.Drawing.Size(996, 365)
        Me.pnlTopFive.TabIndex = 5
        '
        'pnlTopGrid
        '
        Me.pnlTopGrid.Controls.Add(Me.dgvTopFive)
        Me.pnlTopGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlTopGrid.Location = New System.Drawing.Point(21, 0)
        Me.pnlTopGrid.Name = "pnlTopGrid"
        Me.pnlTopGrid.Size = New System.Drawing.Size(975, 365)
        Me.pnlTopGrid.TabIndex = 8
        '
        'dgvTopFive
        '
        Me.dgvTopFive.AllowUserToAddRows = False
        Me.dgvTopFive.AllowUserToDeleteRows = False
        Me.dgvTopFive.AllowUserToResizeColumns = False
        Me.dgvTopFive.AllowUserToResizeRows = False
        Me.dgvTopFive.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvTopFive.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.SingleHorizontal
        Me.dgvTopFive.ColumnHeadersHeight = 50
        Me.dgvTopFive.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvTopFive.ColumnHeadersVisible = False
        Me.dgvTopFive.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.tEmployeeID, Me.tNo, Me.tImage, Me.tEmployee, Me.tMondayGP, Me.tMondayCon, Me.tTuesdayGP, Me.tTuesdayCon, Me.tWednesdayGP, Me.tWednesdayCon, Me.tThursdayGP, Me.tThursdayCon, Me.tFridayGP, Me.tFridayCon, Me.tSaturdayGP, Me.tSaturdayCon, Me.tSundayGP, Me.tSundayCon, Me.tTotalGP, Me.tTotalCon})
        Me.dgvTopFive.Location = New System.Drawing.Point(3, 0)
        Me.dgvTopFive.Name = "dgvTopFive"
        Me.dgvTopFive.RowHeadersVisible = False
        Me.dgvTopFive.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvTopFive.RowTemplate.Height = 60
        Me.dgvTopFive.RowTemplate.ReadOnly = True
        Me.dgvTopFive.Size = New System.Drawing.Size(970, 364)
        Me.dgvTopFive.TabIndex = 6
        '
        'tEmployeeID
        '
        Me.tEmployeeID.HeaderText = "EmployeeID"
        Me.tEmployeeID.Name = "tEmployeeID"
        Me.tEmployeeID.Visible = False
        '
        'tNo
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.tNo.DefaultCellStyle = DataGridViewCellStyle1
        Me.tNo.HeaderText = "No"
        Me.tNo.Name = "tNo"
        Me.tNo.Width = 25
        '
        'tImage
        '
        DataGridViewCellStyle2 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.tImage.DefaultCellStyle = DataGridViewCellStyle2
        Me.tImage.HeaderText = ""
        Me.tImage.Name = "tImage"
        Me.tImage.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.tImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.tImage.Width = 55
        '
        'tEmployee
        '
        Me.tEmployee.HeaderText = "Employee"
        Me.tEmployee.Name = "tEmployee"
        Me.tEmployee.Width = 95
        '
        'tMondayGP
        '
        DataGridViewCellStyle11 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle11.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tMondayGP.DefaultCellStyle = DataGridViewCellStyle11
        Me.tMondayGP.HeaderText = "MondayGP"
        Me.tMondayGP.Name = "tMondayGP"
        Me.tMondayGP.Width = 60
        '
        'tMondayCon
        '
        DataGridViewCellStyle12.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tMondayCon.DefaultCellStyle = DataGridViewCellStyle12
        Me.tMondayCon.HeaderText = "MondayCon"
        Me.tMondayCon.Name = "tMondayCon"
        Me.tMondayCon.Width = 40
        '
        'tTuesdayGP
        '
        DataGridViewCellStyle21 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle21.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tTuesdayGP.DefaultCellStyle = DataGridViewCellStyle21
        Me.tTuesdayGP.HeaderText = "TuesdayGP"
        Me.tTuesdayGP.Name = "tTuesdayGP"
        Me.tTuesdayGP.Width = 60
        '
        'tTuesdayCon
        '
        DataGridViewCellStyle13 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle13.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tTuesdayCon.DefaultCellStyle = DataGridViewCellStyle13
        Me.tTuesdayCon.HeaderText = "TuesdayCon"
        Me.tTuesdayCon.Name = "tTuesdayCon"
        Me.tTuesdayCon.Width = 40
        '
        'tWednesdayGP
        '
        DataGridViewCellStyle22 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle22.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tWednesdayGP.DefaultCellStyle = DataGridViewCellStyle22
        Me.tWednesdayGP.HeaderText = "WednesdayGP"
        Me.tWednesdayGP.Name = "tWednesdayGP"
        Me.tWednesdayGP.Width = 60
        '
        'tWednesdayCon
        '
        DataGridViewCellStyle23 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle23.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tWednesdayCon.DefaultCellStyle = DataGridViewCellStyle23
        Me.tWednesdayCon.HeaderText = "WednesdayCon"
        Me.tWednesdayCon.Name = "tWednesdayCon"
        Me.tWednesdayCon.Width = 40
        '
        'tThursdayGP
        '
        DataGridViewCellStyle24 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle24.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tThursdayGP.DefaultCellStyle = DataGridViewCellStyle24
        Me.tThursdayGP.HeaderText = "ThursdayGP"
        Me.tThursdayGP.Name = "tThursdayGP"
        Me.tThursdayGP.Width = 60
        '
        'tThursdayCon
        '
        DataGridViewCellStyle3 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tThursdayCon.DefaultCellStyle = DataGridViewCellStyle3
        Me.tThursdayCon.HeaderText = "ThursdayCon"
        Me.tThursdayCon.Name = "tThursdayCon"
        Me.tThursdayCon.Width = 40
        '
        'tFridayGP
        '
        DataGridViewCellStyle4 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tFridayGP.DefaultCellStyle = DataGridViewCellStyle4
        Me.tFridayGP.HeaderText = "FridayGP"
        Me.tFridayGP.Name = "tFridayGP"
        Me.tFridayGP.Width = 60
        '
        'tFridayCon
        '
        DataGridViewCellStyle5 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tFridayCon.DefaultCellStyle = DataGridViewCellStyle5
        Me.tFridayCon.HeaderText = "FridayCon"
        Me.tFridayCon.Name = "tFridayCon"
        Me.tFridayCon.Width = 40
        '
        'tSaturdayGP
        '
        DataGridViewCellStyle6 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tSaturdayGP.DefaultCellStyle = DataGridViewCellStyle6
        Me.tSaturdayGP.HeaderText = "SaturdayGP"
        Me.tSaturdayGP.Name = "tSaturdayGP"
        Me.tSaturdayGP.Width = 60
        '
        'tSaturdayCon
        '
        DataGridViewCellStyle7 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle7.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tSaturdayCon.DefaultCellStyle = DataGridViewCellStyle7
        Me.tSaturdayCon.HeaderText = "SaturdayCon"
        Me.tSaturdayCon.Name = "tSaturdayCon"
        Me.tSaturdayCon.Width = 40
        '
        'tSundayGP
        '
        DataGridViewCellStyle8 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle8.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tSundayGP.DefaultCellStyle = DataGridViewCellStyle8
        Me.tSundayGP.HeaderText = "SundayGP"
        Me.tSundayGP.Name = "tSundayGP"
        Me.tSundayGP.Width = 60
        '
        'tSundayCon
        '
        DataGridViewCellStyle9 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle9.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tSundayCon.DefaultCellStyle = DataGridViewCellStyle9
        Me.tSundayCon.HeaderText = "SundayCon"
        Me.tSundayCon.Name = "tSundayCon"
        Me.tSundayCon.Width = 40
        '
        'tTotalGP
        '
        DataGridViewCellStyle10 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle10.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tTotalGP.DefaultCellStyle = DataGridViewCellStyle10
        Me.tTotalGP.HeaderText = "Month Total GP"
        Me.tTotalGP.Name = "tTotalGP"
        Me.tTotalGP.Width = 65
        '
        'tTotalCon
        '
        DataGridViewCellStyle20 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle20.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.tTotalCon.DefaultCellStyle = DataGridViewCellStyle20
        Me.tTotalCon.HeaderText = "Month Total Con"
        Me.tTotalCon.Name = "tTotalCon"
        Me.tTotalCon.Width = 55
        '
        'pnlTopCaption
        '
        Me.pnlTopCaption.Controls.Add(Me.lblTopCaption)
        Me.pnlTopCaption.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlTopCaption.Location = New System.Drawing.Point(0, 0)
        Me.pnlTopCaption.Name = "pnlTopCaption"
        Me.pnlTopCaption.Size = New System.Drawing.Size(21, 365)
        Me.pnlTopCaption.TabIndex = 7
        '
        'lblTopCaption
        '
        Me.lblTopCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblTopCaption.Font = New System.Drawing.Font("Calibri", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblTopCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblTopCaption.Name = "lblTopCaption"
        Me.lblTopCaption.Size = New System.Drawing.Size(21, 365)
        Me.lblTopCaption.TabIndex = 7
        '
        'pnlSelection
        '
        Me.pnlSelection.BackColor = System.Drawing.Color.Transparent
        Me.pnlSelection.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlSelection.Location = New System.Drawing.Point(10, 10)
        Me.pnlSelection.Name = "pnlSelection"
        Me.pnlSelection.Size = New System.Drawing.Size(996, 10)
        Me.pnlSelection.TabIndex = 0
        Me.pnlSelection.Visible = False
        '
        'pnlOther
        '
        Me.pnlOther.BackColor = My.MySettings.Default.PanelBackColor
        Me.pnlOther.Controls.Add(Me.pnlBottomGrid)
        Me.pnlOther.Controls.Add(Me.pnlBottomCaption)
        Me.pnlOther.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlOther.Location = New System.Drawing.Point(10, 385)
        Me.pnlOther.Name = "pnlOther"
        Me.pnlOther.Size = New System.Drawing.Size(996, 315)
        Me.pnlOther.TabIndex = 6
        '
        'pnlBottomGrid
        '
        Me.pnlBottomGrid.Controls.Add(Me.dgvOther)
        Me.pnlBottomGrid.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlBottomGrid.Location = New System.Drawing.Point(21, 0)
        Me.pnlBottomGrid.Name = "pnlBottomGrid"
        Me.pnlBottomGrid.Size = New System.Drawing.Size(975, 315)
        Me.pnlBottomGrid.TabIndex = 329
        '
        'dgvOther
        '
        Me.dgvOther.AllowUserToAddRows = False
        Me.dgvOther.AllowUserToDeleteRows = False
        Me.dgvOther.AllowUserToResizeColumns = False
        Me.dgvOther.AllowUserToResizeRows = False
        Me.dgvOther.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvOther.CellBorderStyle = System.Windows.Forms.DataGridViewCellBorderStyle.None
        Me.dgvOther.ColumnHeadersHeight = 50
        Me.dgvOther.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.DisableResizing
        Me.dgvOther.ColumnHeadersVisible = False
        Me.dgvOther.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.oEmployeeID, Me.oNo, Me.oImage, Me.oEmployee, Me.oMondayGP, Me.oMondayCon, Me.oTuesdayGP, Me.oTuesdayCon, Me.oWednesdayGP, Me.oWednesdayCon, Me.oThursdayGP, Me.oThursdayCon, Me.oFridayGP, Me.oFridayCon, Me.oSaturdayGP, Me.oSaturdayCon, Me.oSundayGP, Me.oSundayCon, Me.oTotalGP, Me.oTotalCon})
        Me.dgvOther.Location = New System.Drawing.Point(2, 5)
        Me.dgvOther.Name = "dgvOther"
        Me.dgvOther.RowHeadersVisible = False
        Me.dgvOther.RowHeadersWidthSizeMode = System.Windows.Forms.DataGridViewRowHeadersWidthSizeMode.DisableResizing
        Me.dgvOther.RowTemplate.Height = 30
        Me.dgvOther.RowTemplate.ReadOnly = True
        Me.dgvOther.Size = New System.Drawing.Size(971, 294)
        Me.dgvOther.TabIndex = 7
        '
        'oEmployeeID
        '
        Me.oEmployeeID.HeaderText = "EmployeeID"
        Me.oEmployeeID.Name = "oEmployeeID"
        Me.oEmployeeID.Visible = False
        '
        'oNo
        '
        DataGridViewCellStyle32 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle32.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.oNo.DefaultCellStyle = DataGridViewCellStyle32
        Me.oNo.HeaderText = "No"
        Me.oNo.Name = "oNo"
        Me.oNo.Width = 25
        '
        'oImage
        '
        DataGridViewCellStyle33 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle33.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.oImage.DefaultCellStyle = DataGridViewCellStyle33
        Me.oImage.HeaderText = ""
        Me.oImage.Name = "oImage"
        Me.oImage.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.oImage.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.oImage.Width = 55
        '
        'oEmployee
        '
        Me.oEmployee.HeaderText = "Employee"
        Me.oEmployee.Name = "oEmployee"
        Me.oEmployee.Width = 95
        '
        'oMondayGP
        '
        DataGridViewCellStyle34 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle34.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oMondayGP.DefaultCellStyle = DataGridViewCellStyle34
        Me.oMondayGP.HeaderText = "MondayGP"
        Me.oMondayGP.Name = "oMondayGP"
        Me.oMondayGP.Width = 60
        '
        'oMondayCon
        '
        DataGridViewCellStyle35 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle35.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oMondayCon.DefaultCellStyle = DataGridViewCellStyle35
        Me.oMondayCon.HeaderText = "MondayCon"
        Me.oMondayCon.Name = "oMondayCon"
        Me.oMondayCon.Width = 40
        '
        'oTuesdayGP
        '
        DataGridViewCellStyle36 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle36.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oTuesdayGP.DefaultCellStyle = DataGridViewCellStyle36
        Me.oTuesdayGP.HeaderText = "TuesdayGP"
        Me.oTuesdayGP.Name = "oTuesdayGP"
        Me.oTuesdayGP.Width = 60
        '
        'oTuesdayCon
        '
        DataGridViewCellStyle37 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle37.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oTuesdayCon.DefaultCellStyle = DataGridViewCellStyle37
        Me.oTuesdayCon.HeaderText = "TuesdayCon"
        Me.oTuesdayCon.Name = "oTuesdayCon"
        Me.oTuesdayCon.Width = 40
        '
        'oWednesdayGP
        '
        DataGridViewCellStyle38 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle38.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oWednesdayGP.DefaultCellStyle = DataGridViewCellStyle38
        Me.oWednesdayGP.HeaderText = "WednesdayGP"
        Me.oWednesdayGP.Name = "oWednesdayGP"
        Me.oWednesdayGP.Width = 60
        '
        'oWednesdayCon
        '
        DataGridViewCellStyle39 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle39.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oWednesdayCon.DefaultCellStyle = DataGridViewCellStyle39
        Me.oWednesdayCon.HeaderText = "WednesdayCon"
        Me.oWednesdayCon.Name = "oWednesdayCon"
        Me.oWednesdayCon.Width = 40
        '
        'oThursdayGP
        '
        DataGridViewCellStyle40 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle40.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oThursdayGP.DefaultCellStyle = DataGridViewCellStyle40
        Me.oThursdayGP.HeaderText = "ThursdayGP"
        Me.oThursdayGP.Name = "oThursdayGP"
        Me.oThursdayGP.Width = 60
        '
        'oThursdayCon
        '
        DataGridViewCellStyle41 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle41.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oThursdayCon.DefaultCellStyle = DataGridViewCellStyle41
        Me.oThursdayCon.HeaderText = "ThursdayCon"
        Me.oThursdayCon.Name = "oThursdayCon"
        Me.oThursdayCon.Width = 40
        '
        'oFridayGP
        '
        DataGridViewCellStyle42 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle42.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oFridayGP.DefaultCellStyle = DataGridViewCellStyle42
        Me.oFridayGP.HeaderText = "FridayGP"
        Me.oFridayGP.Name = "oFridayGP"
        Me.oFridayGP.Width = 60
        '
        'oFridayCon
        '
        DataGridViewCellStyle43 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle43.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oFridayCon.DefaultCellStyle = DataGridViewCellStyle43
        Me.oFridayCon.HeaderText = "FridayCon"
        Me.oFridayCon.Name = "oFridayCon"
        Me.oFridayCon.Width = 40
        '
        'oSaturdayGP
        '
        DataGridViewCellStyle44 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle44.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oSaturdayGP.DefaultCellStyle = DataGridViewCellStyle44
        Me.oSaturdayGP.HeaderText = "SaturdayGP"
        Me.oSaturdayGP.Name = "oSaturdayGP"
        Me.oSaturdayGP.Width = 60
        '
        'oSaturdayCon
        '
        DataGridViewCellStyle45 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle45.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oSaturdayCon.DefaultCellStyle = DataGridViewCellStyle45
        Me.oSaturdayCon.HeaderText = "SaturdayCon"
        Me.oSaturdayCon.Name = "oSaturdayCon"
        Me.oSaturdayCon.Width = 40
        '
        'oSundayGP
        '
        DataGridViewCellStyle46 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle46.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oSundayGP.DefaultCellStyle = DataGridViewCellStyle46
        Me.oSundayGP.HeaderText = "SundayGP"
        Me.oSundayGP.Name = "oSundayGP"
        Me.oSundayGP.Width = 60
        '
        'oSundayCon
        '
        DataGridViewCellStyle47 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle47.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oSundayCon.DefaultCellStyle = DataGridViewCellStyle47
        Me.oSundayCon.HeaderText = "SundayCon"
        Me.oSundayCon.Name = "oSundayCon"
        Me.oSundayCon.Width = 40
        '
        'oTotalGP
        '
        DataGridViewCellStyle48 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle48.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oTotalGP.DefaultCellStyle = DataGridViewCellStyle48
        Me.oTotalGP.HeaderText = "Month Total GP"
        Me.oTotalGP.Name = "oTotalGP"
        Me.oTotalGP.Width = 65
        '
        'oTotalCon
        '
        DataGridViewCellStyle49 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle49.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.oTotalCon.DefaultCellStyle = DataGridViewCellStyle49
        Me.oTotalCon.HeaderText = "Month Total Con"
        Me.oTotalCon.Name = "oTotalCon"
        Me.oTotalCon.Width = 55
        '
        'pnlBottomCaption
        '
        Me.pnlBottomCaption.Controls.Add(Me.lblBottomCaption)
        Me.pnlBottomCaption.Controls.Add(Me.GroupBox2)
        Me.pnlBottomCaption.Dock = System.Windows.Forms.DockStyle.Left
        Me.pnlBottomCaption.Location = New System.Drawing.Point(0, 0)
        Me.pnlBottomCaption.Name = "pnlBottomCaption"
        Me.pnlBottomCaption.Size = New System.Drawing.Size(21, 315)
        Me.pnlBottomCaption.TabIndex = 328
        '
        'lblBottomCaption
        '
        Me.lblBottomCaption.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lblBottomCaption.Font = New System.Drawing.Font("Calibri", 12.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBottomCaption.Location = New System.Drawing.Point(0, 0)
        Me.lblBottomCaption.Name = "lblBottomCaption"
        Me.lblBottomCaption.Size = New System.Drawing.Size(21, 315)
        Me.lblBottomCaption.TabIndex = 327
        '
        'GroupBox2
        '
        Me.GroupBox2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox2.BackColor = My.MySettings.Default.SeparatorBackColor
        Me.GroupBox2.Location = New System.Drawing.Point(4, 5)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(968, 1)
        Me.GroupBox2.TabIndex = 37
        Me.GroupBox2.TabStop = False
        '
        'pnlPageCount
        '
        Me.pnlPageCount.BackColor = System.Drawing.Color.Transparent
        Me.pnlPageCount.Controls.Add(Me.lblPageCount)
        Me.pnlPageCount.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlPageCount.Location = New System.Drawing.Point(10, 684)
        Me.pnlPageCount.Name = "pnlPageCount"
        Me.pnlPageCount.Size = New System.Drawing.Size(996, 16)
        Me.pnlPageCount.TabIndex = 329
        '
        'lblPageCount
        '
        Me.lblPageCount.AutoSize = True
        Me.lblPageCount.BackColor = System.Drawing.Color.Transparent
        Me.lblPageCount.ForeColor = System.Drawing.SystemColors.HotTrack
        Me.lblPageCount.Location = New System.Drawing.Point(4, 3)
        Me.lblPageCount.Name = "lblPageCount"
        Me.lblPageCount.Size = New System.Drawing.Size(62, 13)
        Me.lblPageCount.TabIndex = 326
        Me.lblPageCount.Text = "Page 1 of 3"
        '
        'DataGridViewTextBoxColumn1
        '
        Me.DataGridViewTextBoxColumn1.HeaderText = "EmployeeID"
        Me.DataGridViewTextBoxColumn1.Name = "DataGridViewTextBoxColumn1"
        Me.DataGridViewTextBoxColumn1.Visible = False
        '
        'DataGridViewTextBoxColumn2
        '
        DataGridViewCellStyle26 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle26.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn2.DefaultCellStyle = DataGridViewCellStyle26
        Me.DataGridViewTextBoxColumn2.HeaderText = "Employee"
        Me.DataGridViewTextBoxColumn2.Name = "DataGridViewTextBoxColumn2"
        Me.DataGridViewTextBoxColumn2.Width = 25
        '
        'DataGridViewTextBoxColumn3
        '
        DataGridViewCellStyle27 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle27.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn3.DefaultCellStyle = DataGridViewCellStyle27
        Me.DataGridViewTextBoxColumn3.HeaderText = ""
        Me.DataGridViewTextBoxColumn3.Name = "DataGridViewTextBoxColumn3"
        Me.DataGridViewTextBoxColumn3.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn3.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn3.Width = 55
        '
        'DataGridViewTextBoxColumn4
        '
        Me.DataGridViewTextBoxColumn4.HeaderText = "Monday"
        Me.DataGridViewTextBoxColumn4.Name = "DataGridViewTextBoxColumn4"
        Me.DataGridViewTextBoxColumn4.Width = 95
        '
        'DataGridViewTextBoxColumn5
        '
        DataGridViewCellStyle28 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle28.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn5.DefaultCellStyle = DataGridViewCellStyle28
        Me.DataGridViewTextBoxColumn5.HeaderText = "Tuesday"
        Me.DataGridViewTextBoxColumn5.Name = "DataGridViewTextBoxColumn5"
        Me.DataGridViewTextBoxColumn5.Width = 60
        '
        'DataGridViewTextBoxColumn6
        '
        DataGridViewCellStyle29 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle29.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn6.DefaultCellStyle = DataGridViewCellStyle29
        Me.DataGridViewTextBoxColumn6.HeaderText = "Wednesday"
        Me.DataGridViewTextBoxColumn6.Name = "DataGridViewTextBoxColumn6"
        Me.DataGridViewTextBoxColumn6.Width = 40
        '
        'DataGridViewTextBoxColumn7
        '
        DataGridViewCellStyle30 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle30.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn7.DefaultCellStyle = DataGridViewCellStyle30
        Me.DataGridViewTextBoxColumn7.HeaderText = "Thursday"
        Me.DataGridViewTextBoxColumn7.Name = "DataGridViewTextBoxColumn7"
        Me.DataGridViewTextBoxColumn7.Width = 60
        '
        'DataGridViewTextBoxColumn8
        '
        DataGridViewCellStyle31 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle31.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn8.DefaultCellStyle = DataGridViewCellStyle31
        Me.DataGridViewTextBoxColumn8.HeaderText = "Friday"
        Me.DataGridViewTextBoxColumn8.Name = "DataGridViewTextBoxColumn8"
        Me.DataGridViewTextBoxColumn8.Width = 40
        '
        'DataGridViewTextBoxColumn9
        '
        DataGridViewCellStyle50 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle50.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn9.DefaultCellStyle = DataGridViewCellStyle50
        Me.DataGridViewTextBoxColumn9.HeaderText = "Saturday"
        Me.DataGridViewTextBoxColumn9.Name = "DataGridViewTextBoxColumn9"
        Me.DataGridViewTextBoxColumn9.Width = 60
        '
        'DataGridViewTextBoxColumn10
        '
        DataGridViewCellStyle51 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle51.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn10.DefaultCellStyle = DataGridViewCellStyle51
        Me.DataGridViewTextBoxColumn10.HeaderText = "Sunday"
        Me.DataGridViewTextBoxColumn10.Name = "DataGridViewTextBoxColumn10"
        Me.DataGridViewTextBoxColumn10.Width = 40
        '
        'DataGridViewTextBoxColumn11
        '
        DataGridViewCellStyle52 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle52.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn11.DefaultCellStyle = DataGridViewCellStyle52
        Me.DataGridViewTextBoxColumn11.HeaderText = "Month Total"
        Me.DataGridViewTextBoxColumn11.Name = "DataGridViewTextBoxColumn11"
        Me.DataGridViewTextBoxColumn11.Width = 60
        '
        'DataGridViewTextBoxColumn12
        '
        DataGridViewCellStyle53 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle53.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn12.DefaultCellStyle = DataGridViewCellStyle53
        Me.DataGridViewTextBoxColumn12.HeaderText = "EmployeeID"
        Me.DataGridViewTextBoxColumn12.Name = "DataGridViewTextBoxColumn12"
        Me.DataGridViewTextBoxColumn12.Visible = False
        Me.DataGridViewTextBoxColumn12.Width = 40
        '
        'DataGridViewTextBoxColumn13
        '
        DataGridViewCellStyle54 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle54.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn13.DefaultCellStyle = DataGridViewCellStyle54
        Me.DataGridViewTextBoxColumn13.HeaderText = ""
        Me.DataGridViewTextBoxColumn13.Name = "DataGridViewTextBoxColumn13"
        Me.DataGridViewTextBoxColumn13.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn13.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn13.Width = 50
        '
        'DataGridViewTextBoxColumn14
        '
        DataGridViewCellStyle55 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle55.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        Me.DataGridViewTextBoxColumn14.DefaultCellStyle = DataGridViewCellStyle55
        Me.DataGridViewTextBoxColumn14.HeaderText = "Employee"
        Me.DataGridViewTextBoxColumn14.Name = "DataGridViewTextBoxColumn14"
        Me.DataGridViewTextBoxColumn14.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn14.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn14.Width = 125
        '
        'DataGridViewTextBoxColumn15
        '
        DataGridViewCellStyle56 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle56.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn15.DefaultCellStyle = DataGridViewCellStyle56
        Me.DataGridViewTextBoxColumn15.HeaderText = "MondayGP"
        Me.DataGridViewTextBoxColumn15.Name = "DataGridViewTextBoxColumn15"
        Me.DataGridViewTextBoxColumn15.Width = 75
        '
        'DataGridViewTextBoxColumn16
        '
        DataGridViewCellStyle57 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle57.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn16.DefaultCellStyle = DataGridViewCellStyle57
        Me.DataGridViewTextBoxColumn16.HeaderText = "MondayCon"
        Me.DataGridViewTextBoxColumn16.Name = "DataGridViewTextBoxColumn16"
        Me.DataGridViewTextBoxColumn16.Width = 75
        '
        'DataGridViewTextBoxColumn17
        '
        DataGridViewCellStyle58 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle58.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn17.DefaultCellStyle = DataGridViewCellStyle58
        Me.DataGridViewTextBoxColumn17.HeaderText = "TuesdayGP"
        Me.DataGridViewTextBoxColumn17.Name = "DataGridViewTextBoxColumn17"
        Me.DataGridViewTextBoxColumn17.Width = 75
        '
        'DataGridViewTextBoxColumn18
        '
        DataGridViewCellStyle59 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle59.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn18.DefaultCellStyle = DataGridViewCellStyle59
        Me.DataGridViewTextBoxColumn18.HeaderText = "TuesdayCon"
        Me.DataGridViewTextBoxColumn18.Name = "DataGridViewTextBoxColumn18"
        Me.DataGridViewTextBoxColumn18.Width = 75
        '
        'DataGridViewTextBoxColumn19
        '
        DataGridViewCellStyle60 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle60.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn19.DefaultCellStyle = DataGridViewCellStyle60
        Me.DataGridViewTextBoxColumn19.HeaderText = "WednesdayGP"
        Me.DataGridViewTextBoxColumn19.Name = "DataGridViewTextBoxColumn19"
        Me.DataGridViewTextBoxColumn19.Width = 75
        '
        'DataGridViewTextBoxColumn20
        '
        DataGridViewCellStyle61 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle61.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn20.DefaultCellStyle = DataGridViewCellStyle61
        Me.DataGridViewTextBoxColumn20.HeaderText = "WednesdayCon"
        Me.DataGridViewTextBoxColumn20.Name = "DataGridViewTextBoxColumn20"
        Me.DataGridViewTextBoxColumn20.Width = 75
        '
        'DataGridViewTextBoxColumn21
        '
        DataGridViewCellStyle62 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle62.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn21.DefaultCellStyle = DataGridViewCellStyle62
        Me.DataGridViewTextBoxColumn21.HeaderText = "ThursdayGP"
        Me.DataGridViewTextBoxColumn21.Name = "DataGridViewTextBoxColumn21"
        Me.DataGridViewTextBoxColumn21.Visible = False
        Me.DataGridViewTextBoxColumn21.Width = 75
        '
        'DataGridViewTextBoxColumn22
        '
        DataGridViewCellStyle63 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle63.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn22.DefaultCellStyle = DataGridViewCellStyle63
        Me.DataGridViewTextBoxColumn22.HeaderText = "ThursdayCon"
        Me.DataGridViewTextBoxColumn22.Name = "DataGridViewTextBoxColumn22"
        Me.DataGridViewTextBoxColumn22.Width = 75
        '
        'DataGridViewTextBoxColumn23
        '
        DataGridViewCellStyle64 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle64.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn23.DefaultCellStyle = DataGridViewCellStyle64
        Me.DataGridViewTextBoxColumn23.HeaderText = "FridayGP"
        Me.DataGridViewTextBoxColumn23.Name = "DataGridViewTextBoxColumn23"
        Me.DataGridViewTextBoxColumn23.Resizable = System.Windows.Forms.DataGridViewTriState.[False]
        Me.DataGridViewTextBoxColumn23.SortMode = System.Windows.Forms.DataGridViewColumnSortMode.NotSortable
        Me.DataGridViewTextBoxColumn23.Width = 75
        '
        'DataGridViewTextBoxColumn24
        '
        DataGridViewCellStyle65 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle65.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn24.DefaultCellStyle = DataGridViewCellStyle65
        Me.DataGridViewTextBoxColumn24.HeaderText = "FridayCon"
        Me.DataGridViewTextBoxColumn24.Name = "DataGridViewTextBoxColumn24"
        Me.DataGridViewTextBoxColumn24.Width = 75
        '
        'DataGridViewTextBoxColumn25
        '
        DataGridViewCellStyle66 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle66.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn25.DefaultCellStyle = DataGridViewCellStyle66
        Me.DataGridViewTextBoxColumn25.HeaderText = "SaturdayGP"
        Me.DataGridViewTextBoxColumn25.Name = "DataGridViewTextBoxColumn25"
        Me.DataGridViewTextBoxColumn25.Width = 75
        '
        'DataGridViewTextBoxColumn26
        '
        DataGridViewCellStyle67 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle67.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn26.DefaultCellStyle = DataGridViewCellStyle67
        Me.DataGridViewTextBoxColumn26.HeaderText = "SaturdayCon"
        Me.DataGridViewTextBoxColumn26.Name = "DataGridViewTextBoxColumn26"
        Me.DataGridViewTextBoxColumn26.Width = 75
        '
        'DataGridViewTextBoxColumn27
        '
        DataGridViewCellStyle68 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle68.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn27.DefaultCellStyle = DataGridViewCellStyle68
        Me.DataGridViewTextBoxColumn27.HeaderText = "SundayGP"
        Me.DataGridViewTextBoxColumn27.Name = "DataGridViewTextBoxColumn27"
        Me.DataGridViewTextBoxColumn27.Width = 75
        '
        'DataGridViewTextBoxColumn28
        '
        DataGridViewCellStyle69 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle69.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn28.DefaultCellStyle = DataGridViewCellStyle69
        Me.DataGridViewTextBoxColumn28.HeaderText = "SundayCon"
        Me.DataGridViewTextBoxColumn28.Name = "DataGridViewTextBoxColumn28"
        Me.DataGridViewTextBoxColumn28.Width = 75
        '
        'DataGridViewTextBoxColumn29
        '
        DataGridViewCellStyle70 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle70.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn29.DefaultCellStyle = DataGridViewCellStyle70
        Me.DataGridViewTextBoxColumn29.HeaderText = "Month Total GP"
        Me.DataGridViewTextBoxColumn29.Name = "DataGridViewTextBoxColumn29"
        Me.DataGridViewTextBoxColumn29.Width = 75
        '
        'DataGridViewTextBoxColumn30
        '
        DataGridViewCellStyle71 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle71.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn30.DefaultCellStyle = DataGridViewCellStyle71
        Me.DataGridViewTextBoxColumn30.HeaderText = "Month Total GP"
        Me.DataGridViewTextBoxColumn30.Name = "DataGridViewTextBoxColumn30"
        Me.DataGridViewTextBoxColumn30.Width = 75
        '
        'DataGridViewTextBoxColumn31
        '
        DataGridViewCellStyle72 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle72.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn31.DefaultCellStyle = DataGridViewCellStyle72
        Me.DataGridViewTextBoxColumn31.HeaderText = "Month Total Con"
        Me.DataGridViewTextBoxColumn31.Name = "DataGridViewTextBoxColumn31"
        Me.DataGridViewTextBoxColumn31.Width = 55
        '
        'DataGridViewTextBoxColumn32
        '
        DataGridViewCellStyle73 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle73.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn32.DefaultCellStyle = DataGridViewCellStyle73
        Me.DataGridViewTextBoxColumn32.HeaderText = "ThursdayCon"
        Me.DataGridViewTextBoxColumn32.Name = "DataGridViewTextBoxColumn32"
        Me.DataGridViewTextBoxColumn32.Width = 40
        '
        'DataGridViewTextBoxColumn33
        '
        DataGridViewCellStyle74 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle74.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn33.DefaultCellStyle = DataGridViewCellStyle74
        Me.DataGridViewTextBoxColumn33.HeaderText = "FridayGP"
        Me.DataGridViewTextBoxColumn33.Name = "DataGridViewTextBoxColumn33"
        Me.DataGridViewTextBoxColumn33.Width = 60
        '
        'DataGridViewTextBoxColumn34
        '
        DataGridViewCellStyle75 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle75.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn34.DefaultCellStyle = DataGridViewCellStyle75
        Me.DataGridViewTextBoxColumn34.HeaderText = "FridayCon"
        Me.DataGridViewTextBoxColumn34.Name = "DataGridViewTextBoxColumn34"
        Me.DataGridViewTextBoxColumn34.Width = 40
        '
        'DataGridViewTextBoxColumn35
        '
        DataGridViewCellStyle76 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle76.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn35.DefaultCellStyle = DataGridViewCellStyle76
        Me.DataGridViewTextBoxColumn35.HeaderText = "SaturdayGP"
        Me.DataGridViewTextBoxColumn35.Name = "DataGridViewTextBoxColumn35"
        Me.DataGridViewTextBoxColumn35.Width = 60
        '
        'DataGridViewTextBoxColumn36
        '
        DataGridViewCellStyle77 = New System.Windows.Forms.DataGridViewCellStyle
        DataGridViewCellStyle77.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn36.DefaultCellStyle = DataGridViewCellStyle77
        Me.DataGridViewTextBoxColumn36.HeaderText = "SaturdayCon"
        Me.DataGridViewTextBoxColumn36.Name = "DataGridViewTextBoxColumn36"
        Me.DataGridViewTextBoxColumn36.Width = 40
        '
        'DataGridViewTextBoxColumn37
        '
        DataGridViewCellStyle78.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn37.DefaultCellStyle = DataGridViewCellStyle78
        Me.DataGridViewTextBoxColumn37.HeaderText = "SundayGP"
        Me.DataGridViewTextBoxColumn37.Name = "DataGridViewTextBoxColumn37"
        Me.DataGridViewTextBoxColumn37.Width = 60
        '
        'DataGridViewTextBoxColumn38
        '
        DataGridViewCellStyle19.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn38.DefaultCellStyle = DataGridViewCellStyle19
        Me.DataGridViewTextBoxColumn38.HeaderText = "SundayCon"
        Me.DataGridViewTextBoxColumn38.Name = "DataGridViewTextBoxColumn38"
        Me.DataGridViewTextBoxColumn38.Width = 40
        '
        'DataGridViewTextBoxColumn39
        '
        DataGridViewCellStyle18.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn39.DefaultCellStyle = DataGridViewCellStyle18
        Me.DataGridViewTextBoxColumn39.HeaderText = "Month Total GP"
        Me.DataGridViewTextBoxColumn39.Name = "DataGridViewTextBoxColumn39"
        Me.DataGridViewTextBoxColumn39.Width = 65
        '
        'DataGridViewTextBoxColumn40
        '
        DataGridViewCellStyle17.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleRight
        Me.DataGridViewTextBoxColumn40.DefaultCellStyle = DataGridViewCellStyle17
        Me.DataGridViewTextBoxColumn40.HeaderText = "Month Total Con"
        Me.DataGridViewTextBoxColumn40.Name = "DataGridViewTextBoxColumn40"
        Me.DataGridViewTextBoxColumn40.Width = 55
        '
        'frmDashboard
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(1016, 710)
        Me.Controls.Add(Me.pnlPageCount)
        Me.Controls.Add(Me.pnlOther)
        Me.Controls.Add(Me.pnlTopFive)
        Me.Controls.Add(Me.pnlSelection)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(1022, 736)
        Me.Name = "frmDashboard"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.ShowInTaskbar = False
        Me.Text = "salestar - top performance"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.pnlTopFive.ResumeLayout(False)
        Me.pnlTopGrid.ResumeLayout(False)
        CType(Me.dgvTopFive, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlTopCaption.ResumeLayout(False)
        Me.pnlOther.ResumeLayout(False)
        Me.pnlBottomGrid.ResumeLayout(False)
        CType(Me.dgvOther, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlBottomCaption.ResumeLayout(False)
        Me.pnlPageCount.ResumeLayout(False)
        Me.pnlPageCount.PerformLayout()
        Me.ResumeLayout(False)

    End Sub

End Class
