<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCompanyWorkflowSetup
    Inherits callarel.frmBase

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCompanyWorkflowSetup))
        Me.pnlLeft = New System.Windows.Forms.Panel()
        Me.pnlFulfilment = New System.Windows.Forms.Panel()
        Me.flpFulfilment = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel6 = New System.Windows.Forms.Panel()
        Me.PictureBox6 = New System.Windows.Forms.PictureBox()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.gbFulfilment = New System.Windows.Forms.GroupBox()
        Me.pnlInternet = New System.Windows.Forms.Panel()
        Me.flpInternet = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel7 = New System.Windows.Forms.Panel()
        Me.lnkInternet = New System.Windows.Forms.LinkLabel()
        Me.PictureBox7 = New System.Windows.Forms.PictureBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.gbInternet = New System.Windows.Forms.GroupBox()
        Me.pnlDistribution = New System.Windows.Forms.Panel()
        Me.flpDistribution = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel5 = New System.Windows.Forms.Panel()
        Me.lnkDistribution = New System.Windows.Forms.LinkLabel()
        Me.PictureBox5 = New System.Windows.Forms.PictureBox()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.gbDistribution = New System.Windows.Forms.GroupBox()
        Me.pnlB2B = New System.Windows.Forms.Panel()
        Me.flpB2B = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel4 = New System.Windows.Forms.Panel()
        Me.lnkB2B = New System.Windows.Forms.LinkLabel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.gbB2B = New System.Windows.Forms.GroupBox()
        Me.pnlCallCentre = New System.Windows.Forms.Panel()
        Me.flpCallCenterProcesses = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lnkCallCenter = New System.Windows.Forms.LinkLabel()
        Me.PictureBox3 = New System.Windows.Forms.PictureBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.gbCallCenter = New System.Windows.Forms.GroupBox()
        Me.pnlRetail = New System.Windows.Forms.Panel()
        Me.flpRetailProcesses = New System.Windows.Forms.FlowLayoutPanel()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.lnkRetail = New System.Windows.Forms.LinkLabel()
        Me.PictureBox2 = New System.Windows.Forms.PictureBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.gbRetail = New System.Windows.Forms.GroupBox()
        Me.pcbMore = New System.Windows.Forms.PictureBox()
        Me.lvwProcess = New System.Windows.Forms.ListView()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.BottomToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.TopToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.RightToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.LeftToolStripPanel = New System.Windows.Forms.ToolStripPanel()
        Me.ContentPanel = New System.Windows.Forms.ToolStripContentPanel()
        Me.pnlRight = New System.Windows.Forms.Panel()
        Me.PictureBox4 = New System.Windows.Forms.PictureBox()
        Me.pcbLess = New System.Windows.Forms.PictureBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.pcbHeading = New System.Windows.Forms.PictureBox()
        Me.pnlFooter = New System.Windows.Forms.Panel()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnClose = New System.Windows.Forms.Button()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.pnlLeft.SuspendLayout()
        Me.pnlFulfilment.SuspendLayout()
        Me.Panel6.SuspendLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlInternet.SuspendLayout()
        Me.Panel7.SuspendLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlDistribution.SuspendLayout()
        Me.Panel5.SuspendLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlB2B.SuspendLayout()
        Me.Panel4.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlCallCentre.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRetail.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbMore, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlRight.SuspendLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbLess, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pcbHeading, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnlFooter.SuspendLayout()
        Me.SuspendLayout()
        '
        'pnlLeft
        '
        Me.pnlLeft.BackColor = System.Drawing.Color.Transparent
        Me.pnlLeft.Controls.Add(Me.pnlFulfilment)
        Me.pnlLeft.Controls.Add(Me.pnlInternet)
        Me.pnlLeft.Controls.Add(Me.pnlDistribution)
        Me.pnlLeft.Controls.Add(Me.pnlB2B)
        Me.pnlLeft.Controls.Add(Me.pnlCallCentre)
        Me.pnlLeft.Controls.Add(Me.pnlRetail)
        Me.pnlLeft.Controls.Add(Me.pcbMore)
        Me.pnlLeft.Dock = System.Windows.Forms.DockStyle.Fill
        Me.pnlLeft.Location = New System.Drawing.Point(10, 10)
        Me.pnlLeft.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlLeft.Name = "pnlLeft"
        Me.pnlLeft.Size = New System.Drawing.Size(774, 506)
        Me.pnlLeft.TabIndex = 0
        '
        'pnlFulfilment
        '
        Me.pnlFulfilment.Controls.Add(Me.flpFulfilment)
        Me.pnlFulfilment.Controls.Add(Me.Panel6)
        Me.pnlFulfilment.Controls.Add(Me.gbFulfilment)
        Me.pnlFulfilment.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlFulfilment.Location = New System.Drawing.Point(0, 500)
        Me.pnlFulfilment.Name = "pnlFulfilment"
        Me.pnlFulfilment.Size = New System.Drawing.Size(756, 100)
        Me.pnlFulfilment.TabIndex = 9
        Me.pnlFulfilment.Visible = False
        '
        'flpFulfilment
        '
        Me.flpFulfilment.AllowDrop = True
        Me.flpFulfilment.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpFulfilment.Location = New System.Drawing.Point(96, 0)
        Me.flpFulfilment.Name = "flpFulfilment"
        Me.flpFulfilment.Size = New System.Drawing.Size(660, 99)
        Me.flpFulfilment.TabIndex = 1
        '
        'Panel6
        '
        Me.Panel6.BackgroundImage = CType(resources.GetObject("Panel6.BackgroundImage"), System.Drawing.Image)
        Me.Panel6.Controls.Add(Me.PictureBox6)
        Me.Panel6.Controls.Add(Me.Label6)
        Me.Panel6.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel6.Location = New System.Drawing.Point(0, 0)
        Me.Panel6.Name = "Panel6"
        Me.Panel6.Size = New System.Drawing.Size(96, 99)
        Me.Panel6.TabIndex = 4
        '
        'PictureBox6
        '
        Me.PictureBox6.Image = My.Resources.WinResourceFile.workplace
        Me.PictureBox6.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox6.Name = "PictureBox6"
        Me.PictureBox6.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox6.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox6.TabIndex = 3
        Me.PictureBox6.TabStop = False
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(27, 2)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(63, 13)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Fulfilment"
        '
        'gbFulfilment
        '
        Me.gbFulfilment.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbFulfilment.Location = New System.Drawing.Point(0, 99)
        Me.gbFulfilment.Name = "gbFulfilment"
        Me.gbFulfilment.Size = New System.Drawing.Size(756, 1)
        Me.gbFulfilment.TabIndex = 10
        Me.gbFulfilment.TabStop = False
        '
        'pnlInternet
        '
        Me.pnlInternet.Controls.Add(Me.flpInternet)
        Me.pnlInternet.Controls.Add(Me.Panel7)
        Me.pnlInternet.Controls.Add(Me.gbInternet)
        Me.pnlInternet.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlInternet.Location = New System.Drawing.Point(0, 400)
        Me.pnlInternet.Name = "pnlInternet"
        Me.pnlInternet.Size = New System.Drawing.Size(756, 100)
        Me.pnlInternet.TabIndex = 11
        Me.pnlInternet.Visible = False
        '
        'flpInternet
        '
        Me.flpInternet.AllowDrop = True
        Me.flpInternet.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpInternet.Location = New System.Drawing.Point(96, 0)
        Me.flpInternet.Name = "flpInternet"
        Me.flpInternet.Size = New System.Drawing.Size(660, 99)
        Me.flpInternet.TabIndex = 1
        Me.flpInternet.Tag = "5"
        '
        'Panel7
        '
        Me.Panel7.BackgroundImage = CType(resources.GetObject("Panel7.BackgroundImage"), System.Drawing.Image)
        Me.Panel7.Controls.Add(Me.lnkInternet)
        Me.Panel7.Controls.Add(Me.PictureBox7)
        Me.Panel7.Controls.Add(Me.Label7)
        Me.Panel7.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel7.Location = New System.Drawing.Point(0, 0)
        Me.Panel7.Name = "Panel7"
        Me.Panel7.Size = New System.Drawing.Size(96, 99)
        Me.Panel7.TabIndex = 4
        '
        'lnkInternet
        '
        Me.lnkInternet.AutoSize = True
        Me.lnkInternet.Location = New System.Drawing.Point(29, 78)
        Me.lnkInternet.Name = "lnkInternet"
        Me.lnkInternet.Size = New System.Drawing.Size(39, 13)
        Me.lnkInternet.TabIndex = 4
        Me.lnkInternet.TabStop = True
        Me.lnkInternet.Tag = "5"
        Me.lnkInternet.Text = "Details"
        '
        'PictureBox7
        '
        Me.PictureBox7.Image = My.Resources.WinResourceFile.ss_main_global_purchase_order
        Me.PictureBox7.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox7.Name = "PictureBox7"
        Me.PictureBox7.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox7.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox7.TabIndex = 3
        Me.PictureBox7.TabStop = False
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(21, 2)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(55, 13)
        Me.Label7.TabIndex = 2
        Me.Label7.Text = "Internet"
        '
        'gbInternet
        '
        Me.gbInternet.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbInternet.Location = New System.Drawing.Point(0, 99)
        Me.gbInternet.Name = "gbInternet"
        Me.gbInternet.Size = New System.Drawing.Size(756, 1)
        Me.gbInternet.TabIndex = 12
        Me.gbInternet.TabStop = False
        '
        'pnlDistribution
        '
        Me.pnlDistribution.Controls.Add(Me.flpDistribution)
        Me.pnlDistribution.Controls.Add(Me.Panel5)
        Me.pnlDistribution.Controls.Add(Me.gbDistribution)
        Me.pnlDistribution.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlDistribution.Location = New System.Drawing.Point(0, 300)
        Me.pnlDistribution.Name = "pnlDistribution"
        Me.pnlDistribution.Size = New System.Drawing.Size(756, 100)
        Me.pnlDistribution.TabIndex = 7
        Me.pnlDistribution.Visible = False
        '
        'flpDistribution
        '
        Me.flpDistribution.AllowDrop = True
        Me.flpDistribution.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpDistribution.Location = New System.Drawing.Point(96, 0)
        Me.flpDistribution.Name = "flpDistribution"
        Me.flpDistribution.Size = New System.Drawing.Size(660, 99)
        Me.flpDistribution.TabIndex = 1
        Me.flpDistribution.Tag = "4"
        '
        'Panel5
        '
        Me.Panel5.BackgroundImage = CType(resources.GetObject("Panel5.BackgroundImage"), System.Drawing.Image)
        Me.Panel5.Controls.Add(Me.lnkDistribution)
        Me.Panel5.Controls.Add(Me.PictureBox5)
        Me.Panel5.Controls.Add(Me.Label5)
        Me.Panel5.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel5.Location = New System.Drawing.Point(0, 0)
        Me.Panel5.Name = "Panel5"
        Me.Panel5.Size = New System.Drawing.Size(96, 99)
        Me.Panel5.TabIndex = 4
        '
        'lnkDistribution
        '
        Me.lnkDistribution.AutoSize = True
        Me.lnkDistribution.Location = New System.Drawing.Point(29, 78)
        Me.lnkDistribution.Name = "lnkDistribution"
        Me.lnkDistribution.Size = New System.Drawing.Size(39, 13)
        Me.lnkDistribution.TabIndex = 4
        Me.lnkDistribution.TabStop = True
        Me.lnkDistribution.Tag = "4"
        Me.lnkDistribution.Text = "Details"
        '
        'PictureBox5
        '
        Me.PictureBox5.Image = My.Resources.WinResourceFile.ss_main_web
        Me.PictureBox5.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox5.Name = "PictureBox5"
        Me.PictureBox5.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox5.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox5.TabIndex = 3
        Me.PictureBox5.TabStop = False
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(12, 3)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(73, 13)
        Me.Label5.TabIndex = 2
        Me.Label5.Text = "Distribution"
        '
        'gbDistribution
        '
        Me.gbDistribution.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbDistribution.Location = New System.Drawing.Point(0, 99)
        Me.gbDistribution.Name = "gbDistribution"
        Me.gbDistribution.Size = New System.Drawing.Size(756, 1)
        Me.gbDistribution.TabIndex = 8
        Me.gbDistribution.TabStop = False
        '
        'pnlB2B
        '
        Me.pnlB2B.Controls.Add(Me.flpB2B)
        Me.pnlB2B.Controls.Add(Me.Panel4)
        Me.pnlB2B.Controls.Add(Me.gbB2B)
        Me.pnlB2B.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlB2B.Location = New System.Drawing.Point(0, 200)
        Me.pnlB2B.Name = "pnlB2B"
        Me.pnlB2B.Size = New System.Drawing.Size(756, 100)
        Me.pnlB2B.TabIndex = 5
        Me.pnlB2B.Visible = False
        '
        'flpB2B
        '
        Me.flpB2B.AllowDrop = True
        Me.flpB2B.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpB2B.Location = New System.Drawing.Point(96, 0)
        Me.flpB2B.Name = "flpB2B"
        Me.flpB2B.Size = New System.Drawing.Size(660, 99)
        Me.flpB2B.TabIndex = 1
        Me.flpB2B.Tag = "3"
        '
        'Panel4
        '
        Me.Panel4.BackgroundImage = CType(resources.GetObject("Panel4.BackgroundImage"), System.Drawing.Image)
        Me.Panel4.Controls.Add(Me.lnkB2B)
        Me.Panel4.Controls.Add(Me.PictureBox1)
        Me.Panel4.Controls.Add(Me.Label4)
        Me.Panel4.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel4.Location = New System.Drawing.Point(0, 0)
        Me.Panel4.Name = "Panel4"
        Me.Panel4.Size = New System.Drawing.Size(96, 99)
        Me.Panel4.TabIndex = 4
        '
        'lnkB2B
        '
        Me.lnkB2B.AutoSize = True
        Me.lnkB2B.Location = New System.Drawing.Point(29, 78)
        Me.lnkB2B.Name = "lnkB2B"
        Me.lnkB2B.Size = New System.Drawing.Size(39, 13)
        Me.lnkB2B.TabIndex = 4
        Me.lnkB2B.TabStop = True
        Me.lnkB2B.Tag = "3"
        Me.lnkB2B.Text = "Details"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = My.Resources.WinResourceFile.users4
        Me.PictureBox1.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(34, 3)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(28, 13)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "B2B"
        '
        'gbB2B
        '
        Me.gbB2B.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbB2B.Location = New System.Drawing.Point(0, 99)
        Me.gbB2B.Name = "gbB2B"
        Me.gbB2B.Size = New System.Drawing.Size(756, 1)
        Me.gbB2B.TabIndex = 6
        Me.gbB2B.TabStop = False
        '
        'pnlCallCentre
        '
        Me.pnlCallCentre.Controls.Add(Me.flpCallCenterProcesses)
        Me.pnlCallCentre.Controls.Add(Me.Panel2)
        Me.pnlCallCentre.Controls.Add(Me.gbCallCenter)
        Me.pnlCallCentre.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlCallCentre.Location = New System.Drawing.Point(0, 100)
        Me.pnlCallCentre.Name = "pnlCallCentre"
        Me.pnlCallCentre.Size = New System.Drawing.Size(756, 100)
        Me.pnlCallCentre.TabIndex = 2
        Me.pnlCallCentre.Visible = False
        '
        'flpCallCenterProcesses
        '
        Me.flpCallCenterProcesses.AllowDrop = True
        Me.flpCallCenterProcesses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpCallCenterProcesses.Location = New System.Drawing.Point(96, 0)
        Me.flpCallCenterProcesses.Name = "flpCallCenterProcesses"
        Me.flpCallCenterProcesses.Size = New System.Drawing.Size(660, 99)
        Me.flpCallCenterProcesses.TabIndex = 1
        Me.flpCallCenterProcesses.Tag = "2"
        '
        'Panel2
        '
        Me.Panel2.BackgroundImage = CType(resources.GetObject("Panel2.BackgroundImage"), System.Drawing.Image)
        Me.Panel2.Controls.Add(Me.lnkCallCenter)
        Me.Panel2.Controls.Add(Me.PictureBox3)
        Me.Panel2.Controls.Add(Me.Label3)
        Me.Panel2.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel2.Location = New System.Drawing.Point(0, 0)
        Me.Panel2.Name = "Panel2"
        Me.Panel2.Size = New System.Drawing.Size(96, 99)
        Me.Panel2.TabIndex = 4
        '
        'lnkCallCenter
        '
        Me.lnkCallCenter.AutoSize = True
        Me.lnkCallCenter.Location = New System.Drawing.Point(29, 78)
        Me.lnkCallCenter.Name = "lnkCallCenter"
        Me.lnkCallCenter.Size = New System.Drawing.Size(39, 13)
        Me.lnkCallCenter.TabIndex = 4
        Me.lnkCallCenter.TabStop = True
        Me.lnkCallCenter.Tag = "2"
        Me.lnkCallCenter.Text = "Details"
        '
        'PictureBox3
        '
        Me.PictureBox3.Image = CType(resources.GetObject("PictureBox3.Image"), System.Drawing.Image)
        Me.PictureBox3.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox3.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox3.TabIndex = 3
        Me.PictureBox3.TabStop = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(14, 3)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(68, 13)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Call Center"
        '
        'gbCallCenter
        '
        Me.gbCallCenter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbCallCenter.Location = New System.Drawing.Point(0, 99)
        Me.gbCallCenter.Name = "gbCallCenter"
        Me.gbCallCenter.Size = New System.Drawing.Size(756, 1)
        Me.gbCallCenter.TabIndex = 4
        Me.gbCallCenter.TabStop = False
        '
        'pnlRetail
        '
        Me.pnlRetail.Controls.Add(Me.flpRetailProcesses)
        Me.pnlRetail.Controls.Add(Me.Panel1)
        Me.pnlRetail.Controls.Add(Me.gbRetail)
        Me.pnlRetail.Dock = System.Windows.Forms.DockStyle.Top
        Me.pnlRetail.Location = New System.Drawing.Point(0, 0)
        Me.pnlRetail.Name = "pnlRetail"
        Me.pnlRetail.Size = New System.Drawing.Size(756, 100)
        Me.pnlRetail.TabIndex = 1
        Me.pnlRetail.Visible = False
        '
        'flpRetailProcesses
        '
        Me.flpRetailProcesses.AllowDrop = True
        Me.flpRetailProcesses.Dock = System.Windows.Forms.DockStyle.Fill
        Me.flpRetailProcesses.Location = New System.Drawing.Point(96, 0)
        Me.flpRetailProcesses.Name = "flpRetailProcesses"
        Me.flpRetailProcesses.Size = New System.Drawing.Size(660, 99)
        Me.flpRetailProcesses.TabIndex = 0
        Me.flpRetailProcesses.Tag = "1"
        '
        'Panel1
        '
        Me.Panel1.BackgroundImage = CType(resources.GetObject("Panel1.BackgroundImage"), System.Drawing.Image)
        Me.Panel1.Controls.Add(Me.lnkRetail)
        Me.Panel1.Controls.Add(Me.PictureBox2)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Dock = System.Windows.Forms.DockStyle.Left
        Me.Panel1.Location = New System.Drawing.Point(0, 0)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(96, 99)
        Me.Panel1.TabIndex = 2
        '
        'lnkRetail
        '
        Me.lnkRetail.AutoSize = True
        Me.lnkRetail.Location = New System.Drawing.Point(29, 78)
        Me.lnkRetail.Name = "lnkRetail"
        Me.lnkRetail.Size = New System.Drawing.Size(39, 13)
        Me.lnkRetail.TabIndex = 2
        Me.lnkRetail.TabStop = True
        Me.lnkRetail.Tag = "1"
        Me.lnkRetail.Text = "Details"
        '
        'PictureBox2
        '
        Me.PictureBox2.Image = CType(resources.GetObject("PictureBox2.Image"), System.Drawing.Image)
        Me.PictureBox2.Location = New System.Drawing.Point(23, 25)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(50, 50)
        Me.PictureBox2.SizeMode = System.Windows.Forms.PictureBoxSizeMode.CenterImage
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(28, 6)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(40, 13)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Retail"
        '
        'gbRetail
        '
        Me.gbRetail.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.gbRetail.Location = New System.Drawing.Point(0, 99)
        Me.gbRetail.Name = "gbRetail"
        Me.gbRetail.Size = New System.Drawing.Size(756, 1)
        Me.gbRetail.TabIndex = 3
        Me.gbRetail.TabStop = False
        '
        'pcbMore
        '
        Me.pcbMore.Dock = System.Windows.Forms.DockStyle.Right
        Me.pcbMore.Image = CType(resources.GetObject("pcbMore.Image"), System.Drawing.Image)
        Me.pcbMore.Location = New System.Drawing.Point(756, 0)
        Me.pcbMore.Name = "pcbMore"
        Me.pcbMore.Size = New System.Drawing.Size(18, 506)
        Me.pcbMore.TabIndex = 0
        Me.pcbMore.TabStop = False
        '
        'lvwProcess
        '
        Me.lvwProcess.AllowDrop = True
        Me.lvwProcess.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.lvwProcess.LargeImageList = Me.ImageList1
        Me.lvwProcess.Location = New System.Drawing.Point(0, 22)
        Me.lvwProcess.Margin = New System.Windows.Forms.Padding(0)
        Me.lvwProcess.MultiSelect = False
        Me.lvwProcess.Name = "lvwProcess"
        Me.lvwProcess.Scrollable = False
        Me.lvwProcess.ShowGroups = False
        Me.lvwProcess.Size = New System.Drawing.Size(170, 484)
        Me.lvwProcess.TabIndex = 0
        Me.lvwProcess.UseCompatibleStateImageBehavior = False
        Me.lvwProcess.View = System.Windows.Forms.View.Tile
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "1")
        Me.ImageList1.Images.SetKeyName(1, "2")
        Me.ImageList1.Images.SetKeyName(2, "3")
        Me.ImageList1.Images.SetKeyName(3, "4")
        Me.ImageList1.Images.SetKeyName(4, "5")
        Me.ImageList1.Images.SetKeyName(5, "6")
        Me.ImageList1.Images.SetKeyName(6, "7")
        Me.ImageList1.Images.SetKeyName(7, "8")
        Me.ImageList1.Images.SetKeyName(8, "9")
        Me.ImageList1.Images.SetKeyName(9, "10")
        Me.ImageList1.Images.SetKeyName(10, "11")
        Me.ImageList1.Images.SetKeyName(11, "12")
        Me.ImageList1.Images.SetKeyName(12, "13")
        Me.ImageList1.Images.SetKeyName(13, "14")
        Me.ImageList1.Images.SetKeyName(14, "15")
        Me.ImageList1.Images.SetKeyName(15, "16")
        Me.ImageList1.Images.SetKeyName(16, "17")
        Me.ImageList1.Images.SetKeyName(17, "18")
        Me.ImageList1.Images.SetKeyName(18, "19")
        Me.ImageList1.Images.SetKeyName(19, "192")
        Me.ImageList1.Images.SetKeyName(20, "153")
        Me.ImageList1.Images.SetKeyName(21, "203")
        Me.ImageList1.Images.SetKeyName(22, "214")
        Me.ImageList1.Images.SetKeyName(23, "224")
        Me.ImageList1.Images.SetKeyName(24, "232")
        Me.ImageList1.Images.SetKeyName(25, "251")
        Me.ImageList1.Images.SetKeyName(26, "241")
        Me.ImageList1.Images.SetKeyName(27, "262")
        Me.ImageList1.Images.SetKeyName(28, "271")
        Me.ImageList1.Images.SetKeyName(29, "281")
        Me.ImageList1.Images.SetKeyName(30, "293")
        Me.ImageList1.Images.SetKeyName(31, "303")
        Me.ImageList1.Images.SetKeyName(32, "312")
        Me.ImageList1.Images.SetKeyName(33, "153")
        Me.ImageList1.Images.SetKeyName(34, "333")
        Me.ImageList1.Images.SetKeyName(35, "321")
        '
        'BottomToolStripPanel
        '
        Me.BottomToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.BottomToolStripPanel.Name = "BottomToolStripPanel"
        Me.BottomToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.BottomToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.BottomToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'TopToolStripPanel
        '
        Me.TopToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.TopToolStripPanel.Name = "TopToolStripPanel"
        Me.TopToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.TopToolStripPanel.RenderMode = System.Windows.Forms.ToolStripRenderMode.Professional
        Me.TopToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.TopToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'RightToolStripPanel
        '
        Me.RightToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.RightToolStripPanel.Name = "RightToolStripPanel"
        Me.RightToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.RightToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.RightToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'LeftToolStripPanel
        '
        Me.LeftToolStripPanel.Location = New System.Drawing.Point(0, 0)
        Me.LeftToolStripPanel.Name = "LeftToolStripPanel"
        Me.LeftToolStripPanel.Orientation = System.Windows.Forms.Orientation.Horizontal
        Me.LeftToolStripPanel.RowMargin = New System.Windows.Forms.Padding(3, 0, 0, 0)
        Me.LeftToolStripPanel.Size = New System.Drawing.Size(0, 0)
        '
        'ContentPanel
        '
        Me.ContentPanel.Size = New System.Drawing.Size(125, 231)
        '
        'pnlRight
        '
        Me.pnlRight.BackColor = System.Drawing.Color.Transparent
        Me.pnlRight.Controls.Add(Me.lvwProcess)
        Me.pnlRight.Controls.Add(Me.PictureBox4)
        Me.pnlRight.Controls.Add(Me.pcbLess)
        Me.pnlRight.Controls.Add(Me.Label1)
        Me.pnlRight.Controls.Add(Me.pcbHeading)
        Me.pnlRight.Dock = System.Windows.Forms.DockStyle.Right
        Me.pnlRight.Location = New System.Drawing.Point(784, 10)
        Me.pnlRight.Margin = New System.Windows.Forms.Padding(0)
        Me.pnlRight.Name = "pnlRight"
        Me.pnlRight.Size = New System.Drawing.Size(170, 506)
        Me.pnlRight.TabIndex = 1
        '
        'PictureBox4
        '
        Me.PictureBox4.Image = CType(resources.GetObject("PictureBox4.Image"), System.Drawing.Image)
        Me.PictureBox4.Location = New System.Drawing.Point(18, 3)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(16, 16)
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'pcbLess
        '
        Me.pcbLess.Image = CType(resources.GetObject("pcbLess.Image"), System.Drawing.Image)
        Me.pcbLess.Location = New System.Drawing.Point(3, 3)
        Me.pcbLess.Name = "pcbLess"
        Me.pcbLess.Size = New System.Drawing.Size(16, 16)
        Me.pcbLess.TabIndex = 2
        Me.pcbLess.TabStop = False
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.Label1.ForeColor = System.Drawing.SystemColors.ButtonHighlight
        Me.Label1.Location = New System.Drawing.Point(39, 5)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 13)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Workflow Process"
        '
        'pcbHeading
        '
        Me.pcbHeading.BackColor = System.Drawing.SystemColors.ActiveCaption
        Me.pcbHeading.Location = New System.Drawing.Point(0, 0)
        Me.pcbHeading.Name = "pcbHeading"
        Me.pcbHeading.Size = New System.Drawing.Size(170, 23)
        Me.pcbHeading.TabIndex = 1
        Me.pcbHeading.TabStop = False
        '
        'pnlFooter
        '
        Me.pnlFooter.BackColor = System.Drawing.Color.Transparent
        Me.pnlFooter.Controls.Add(Me.btnSave)
        Me.pnlFooter.Controls.Add(Me.btnClose)
        Me.pnlFooter.Controls.Add(Me.GroupBox6)
        Me.pnlFooter.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.pnlFooter.Location = New System.Drawing.Point(10, 516)
        Me.pnlFooter.Name = "pnlFooter"
        Me.pnlFooter.Size = New System.Drawing.Size(944, 51)
        Me.pnlFooter.TabIndex = 3
        '
        'btnSave
        '
        Me.btnSave.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnSave.BackgroundImage = CType(resources.GetObject("btnSave.BackgroundImage"), System.Drawing.Image)
        Me.btnSave.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnSave.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnSave.Image = My.Resources.WinResourceFile.ss_sub_save
        Me.btnSave.Location = New System.Drawing.Point(755, 9)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(90, 38)
        Me.btnSave.TabIndex = 11
        Me.btnSave.Text = "Save"
        Me.btnSave.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'btnClose
        '
        Me.btnClose.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnClose.BackgroundImage = CType(resources.GetObject("btnClose.BackgroundImage"), System.Drawing.Image)
        Me.btnClose.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.btnClose.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.btnClose.Image = My.Resources.WinResourceFile.ss_sub_close
        Me.btnClose.Location = New System.Drawing.Point(851, 9)
        Me.btnClose.Name = "btnClose"
        Me.btnClose.Size = New System.Drawing.Size(90, 38)
        Me.btnClose.TabIndex = 10
        Me.btnClose.Text = "Close"
        Me.btnClose.TextImageRelation = System.Windows.Forms.TextImageRelation.ImageBeforeText
        Me.btnClose.UseVisualStyleBackColor = True
        '
        'GroupBox6
        '
        Me.GroupBox6.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.GroupBox6.Location = New System.Drawing.Point(0, 1)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(941, 4)
        Me.GroupBox6.TabIndex = 5
        Me.GroupBox6.TabStop = False
        '
        'frmCompanyWorkflowSetup
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(964, 577)
        Me.Controls.Add(Me.pnlLeft)
        Me.Controls.Add(Me.pnlRight)
        Me.Controls.Add(Me.pnlFooter)
        Me.MinimumSize = New System.Drawing.Size(980, 613)
        Me.Name = "frmCompanyWorkflowSetup"
        Me.Padding = New System.Windows.Forms.Padding(10)
        Me.Text = "company workflow"
        Me.pnlLeft.ResumeLayout(False)
        Me.pnlFulfilment.ResumeLayout(False)
        Me.Panel6.ResumeLayout(False)
        Me.Panel6.PerformLayout()
        CType(Me.PictureBox6, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlInternet.ResumeLayout(False)
        Me.Panel7.ResumeLayout(False)
        Me.Panel7.PerformLayout()
        CType(Me.PictureBox7, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlDistribution.ResumeLayout(False)
        Me.Panel5.ResumeLayout(False)
        Me.Panel5.PerformLayout()
        CType(Me.PictureBox5, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlB2B.ResumeLayout(False)
        Me.Panel4.ResumeLayout(False)
        Me.Panel4.PerformLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlCallCentre.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        CType(Me.PictureBox3, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRetail.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.PictureBox2, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbMore, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlRight.ResumeLayout(False)
        Me.pnlRight.PerformLayout()
        CType(Me.PictureBox4, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbLess, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pcbHeading, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnlFooter.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents pnlLeft As System.Windows.Forms.Panel
    Friend WithEvents BottomToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents TopToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents RightToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents LeftToolStripPanel As System.Windows.Forms.ToolStripPanel
    Friend WithEvents ContentPanel As System.Windows.Forms.ToolStripContentPanel
    Friend WithEvents lvwProcess As System.Windows.Forms.ListView
    Friend WithEvents pnlRight As System.Windows.Forms.Panel
    Friend WithEvents pcbMore As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents pcbHeading As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents pcbLess As System.Windows.Forms.PictureBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents pnlRetail As System.Windows.Forms.Panel
    Friend WithEvents pnlCallCentre As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents flpRetailProcesses As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents flpCallCenterProcesses As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents gbRetail As System.Windows.Forms.GroupBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents gbCallCenter As System.Windows.Forms.GroupBox
    Friend WithEvents gbFulfilment As System.Windows.Forms.GroupBox
    Friend WithEvents pnlFulfilment As System.Windows.Forms.Panel
    Friend WithEvents flpFulfilment As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox6 As System.Windows.Forms.PictureBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents gbDistribution As System.Windows.Forms.GroupBox
    Friend WithEvents pnlDistribution As System.Windows.Forms.Panel
    Friend WithEvents flpDistribution As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents gbB2B As System.Windows.Forms.GroupBox
    Friend WithEvents pnlB2B As System.Windows.Forms.Panel
    Friend WithEvents flpB2B As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lnkRetail As System.Windows.Forms.LinkLabel
    Friend WithEvents pnlFooter As System.Windows.Forms.Panel
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents gbInternet As System.Windows.Forms.GroupBox
    Friend WithEvents pnlInternet As System.Windows.Forms.Panel
    Friend WithEvents flpInternet As System.Windows.Forms.FlowLayoutPanel
    Friend WithEvents Panel7 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox7 As System.Windows.Forms.PictureBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents lnkB2B As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCallCenter As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkInternet As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDistribution As System.Windows.Forms.LinkLabel
End Class
