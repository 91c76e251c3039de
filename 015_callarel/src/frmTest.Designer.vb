Partial Class frmTest

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents SqlInsertCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlUpdateCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDeleteCommand1 As System.Data.SqlClient.SqlCommand
    Friend WithEvents SqlDataAdapter1 As System.Data.SqlClient.SqlDataAdapter
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents Column1 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Column2 As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents btnPendingPickList As System.Windows.Forms.Button
    Friend WithEvents dgvDetails As System.Windows.Forms.DataGridView
    Friend WithEvents btnPendingAllocation As System.Windows.Forms.Button
    Friend WithEvents btnPendingDespatch As System.Windows.Forms.Button
    Friend WithEvents cmsPendingPickLists As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiPrintPickLists As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents cmsPendingDespatch As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents tsmiRePrintPickList As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents tsmiDespatch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SqlConnection1 As System.Data.SqlClient.SqlConnection

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.SqlConnection1 = New System.Data.SqlClient.SqlConnection()
        Me.SqlInsertCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlUpdateCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDeleteCommand1 = New System.Data.SqlClient.SqlCommand()
        Me.SqlDataAdapter1 = New System.Data.SqlClient.SqlDataAdapter()
        Me.RadioButton1 = New System.Windows.Forms.RadioButton()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.TextBox3 = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.TextBox2 = New System.Windows.Forms.TextBox()
        Me.TextBox1 = New System.Windows.Forms.TextBox()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.Button2 = New System.Windows.Forms.Button()
        Me.Button1 = New System.Windows.Forms.Button()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Column1 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Column2 = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.btnPendingPickList = New System.Windows.Forms.Button()
        Me.dgvDetails = New System.Windows.Forms.DataGridView()
        Me.btnPendingAllocation = New System.Windows.Forms.Button()
        Me.btnPendingDespatch = New System.Windows.Forms.Button()
        Me.cmsPendingPickLists = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiPrintPickLists = New System.Windows.Forms.ToolStripMenuItem()
        Me.cmsPendingDespatch = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.tsmiRePrintPickList = New System.Windows.Forms.ToolStripMenuItem()
        Me.tsmiDespatch = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.cmsPendingPickLists.SuspendLayout()
        Me.cmsPendingDespatch.SuspendLayout()
        Me.SuspendLayout()
        '
        'SqlConnection1
        '
        Me.SqlConnection1.ConnectionString = "Data Source=dbserver.example;Initial Catalog=SalestarGlobal;User ID=sa"
        Me.SqlConnection1.FireInfoMessageEventOnUserErrors = False
        '
        'SqlInsertCommand1
        '
        Me.SqlInsertCommand1.CommandText = "dbo.ResolveReasonInsert"
        Me.SqlInsertCommand1.CommandType = System.Data.CommandType.StoredProcedure
        Me.SqlInsertCommand1.Connection = Me.SqlConnection1
        Me.SqlInsertCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Variant, 0, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.VarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.DateTime, 0, "CreatedDate"), New System.Data.SqlClient.SqlParameter("@UpdatedDate", System.Data.SqlDbType.DateTime, 0, "UpdatedDate"), New System.Data.SqlClient.SqlParameter("@CreatedEmployeeID", System.Data.SqlDbType.Int, 0, "CreatedEmployeeID"), New System.Data.SqlClient.SqlParameter("@UpdatedEmployeeID", System.Data.SqlDbType.Int, 0, "UpdatedEmployeeID")})
        '
        'SqlUpdateCommand1
        '
        Me.SqlUpdateCommand1.CommandText = "dbo.ResolveReasonUpdate"
        Me.SqlUpdateCommand1.CommandType = System.Data.CommandType.StoredProcedure
        Me.SqlUpdateCommand1.Connection = Me.SqlConnection1
        Me.SqlUpdateCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Variant, 0, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Name", System.Data.SqlDbType.VarChar, 0, "Name"), New System.Data.SqlClient.SqlParameter("@Description", System.Data.SqlDbType.VarChar, 0, "Description"), New System.Data.SqlClient.SqlParameter("@CreatedDate", System.Data.SqlDbType.DateTime, 0, "CreatedDate"), New System.Data.SqlClient.SqlParameter("@UpdatedDate", System.Data.SqlDbType.DateTime, 0, "UpdatedDate"), New System.Data.SqlClient.SqlParameter("@CreatedEmployeeID", System.Data.SqlDbType.Int, 0, "CreatedEmployeeID"), New System.Data.SqlClient.SqlParameter("@UpdatedEmployeeID", System.Data.SqlDbType.Int, 0, "UpdatedEmployeeID"), New System.Data.SqlClient.SqlParameter("@Original_ResolveReasonID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ResolveReasonID", System.Data.DataRowVersion.Original, Nothing), New System.Data.SqlClient.SqlParameter("@ResolveReasonID", System.Data.SqlDbType.Int, 4, "ResolveReasonID")})
        '
        'SqlDeleteCommand1
        '
        Me.SqlDeleteCommand1.CommandText = "dbo.ResolveReasonDelete"
        Me.SqlDeleteCommand1.CommandType = System.Data.CommandType.StoredProcedure
        Me.SqlDeleteCommand1.Connection = Me.SqlConnection1
        Me.SqlDeleteCommand1.Parameters.AddRange(New System.Data.SqlClient.SqlParameter() {New System.Data.SqlClient.SqlParameter("@RETURN_VALUE", System.Data.SqlDbType.Variant, 0, System.Data.ParameterDirection.ReturnValue, False, CType(0, Byte), CType(0, Byte), "", System.Data.DataRowVersion.Current, Nothing), New System.Data.SqlClient.SqlParameter("@Original_ResolveReasonID", System.Data.SqlDbType.Int, 0, System.Data.ParameterDirection.Input, False, CType(0, Byte), CType(0, Byte), "ResolveReasonID", System.Data.DataRowVersion.Original, Nothing)})
        '
        'SqlDataAdapter1
        '
        Me.SqlDataAdapter1.DeleteCommand = Me.SqlDeleteCommand1
        Me.SqlDataAdapter1.InsertCommand = Me.SqlInsertCommand1
        Me.SqlDataAdapter1.TableMappings.AddRange(New System.Data.Common.DataTableMapping() {New System.Data.Common.DataTableMapping("Table", "ResolveReasonSelect", New System.Data.Common.DataColumnMapping() {New System.Data.Common.DataColumnMapping("ResolveReasonID", "ResolveReasonID"), New System.Data.Common.DataColumnMapping("Name", "Name"), New System.Data.Common.DataColumnMapping("Description", "Description"), New System.Data.Common.DataColumnMapping("CreatedDate", "CreatedDate"), New System.Data.Common.DataColumnMapping("UpdatedDate", "UpdatedDate"), New System.Data.Common.DataColumnMapping("CreatedEmployeeID", "CreatedEmployeeID"), New System.Data.Common.DataColumnMapping("UpdatedEmployeeID", "UpdatedEmployeeID"), New System.Data.Common.DataColumnMapping("LastUpdated", "LastUpdated")})})
        Me.SqlDataAdapter1.UpdateCommand = Me.SqlUpdateCommand1
        '
        'RadioButton1
        '
        Me.RadioButton1.AutoSize = True
        Me.RadioButton1.BackColor = My.MySettings.Default.RadioButtonBackColor
        Me.RadioButton1.Location = New System.Drawing.Point(12, 150)
        Me.RadioButton1.Name = "RadioButton1"
        Me.RadioButton1.Size = New System.Drawing.Size(90, 17)
        Me.RadioButton1.TabIndex = 8
        Me.RadioButton1.TabStop = True
        Me.RadioButton1.Text = "RadioButton1"
        Me.RadioButton1.UseVisualStyleBackColor = False
        '
        'Panel1
        '
        Me.Panel1.BackColor = My.MySettings.Default.PanelBackColor
        Me.Panel1.Controls.Add(Me.TextBox3)
        Me.Panel1.Controls.Add(Me.Label1)
        Me.Panel1.Controls.Add(Me.Label2)
        Me.Panel1.Controls.Add(Me.TextBox2)
        Me.Panel1.Controls.Add(Me.TextBox1)
        Me.Panel1.Location = New System.Drawing.Point(12, 13)
        Me.Panel1.Name = "Panel1"
        Me.Panel1.Size = New System.Drawing.Size(307, 108)
        Me.Panel1.TabIndex = 7
        '
        'TextBox3
        '
        Me.TextBox3.Location = New System.Drawing.Point(188, 71)
        Me.TextBox3.Name = "TextBox3"
        Me.TextBox3.ReadOnly = True
        Me.TextBox3.Size = New System.Drawing.Size(100, 21)
        Me.TextBox3.TabIndex = 6
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.BackColor = My.MySettings.Default.LabelBackColor
        Me.Label1.Location = New System.Drawing.Point(19, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(38, 13)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Name:"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(19, 47)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 13)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Description:"
        '
        'TextBox2
        '
        Me.TextBox2.BackColor = My.MySettings.Default.TextBoxBackColorReadOnly
        Me.TextBox2.Location = New System.Drawing.Point(93, 44)
        Me.TextBox2.Name = "TextBox2"
        Me.TextBox2.ReadOnly = True
        Me.TextBox2.Size = New System.Drawing.Size(100, 21)
        Me.TextBox2.TabIndex = 5
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.SystemColors.Window
        Me.TextBox1.Location = New System.Drawing.Point(93, 13)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.Size = New System.Drawing.Size(100, 21)
        Me.TextBox1.TabIndex = 4
        '
        'CheckBox1
        '
        Me.CheckBox1.AutoSize = True
        Me.CheckBox1.BackColor = My.MySettings.Default.CheckBoxBackColor
        Me.CheckBox1.Location = New System.Drawing.Point(12, 127)
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.Size = New System.Drawing.Size(69, 17)
        Me.CheckBox1.TabIndex = 6
        Me.CheckBox1.Text = "Select All"
        Me.CheckBox1.UseVisualStyleBackColor = False
        '
        'Button2
        '
        Me.Button2.BackgroundImage = CType(WinResourceFile.ss_inner_button_active, System.Drawing.Image)
        Me.Button2.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button2.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button2.Location = New System.Drawing.Point(397, 55)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(75, 35)
        Me.Button2.TabIndex = 1
        Me.Button2.Text = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'Button1
        '
        Me.Button1.BackgroundImage = CType(WinResourceFile.ss_inner_button_active, System.Drawing.Image)
        Me.Button1.BackgroundImageLayout = My.MySettings.Default.ButtonBackgroundImageLayout
        Me.Button1.FlatStyle = My.MySettings.Default.ButtonFlatStyle
        Me.Button1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Button1.Location = New System.Drawing.Point(397, 13)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(75, 35)
        Me.Button1.TabIndex = 0
        Me.Button1.Text = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'DataGridView1
        '
        Me.DataGridView1.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Column1, Me.Column2})
        Me.DataGridView1.Location = New System.Drawing.Point(341, 102)
        Me.DataGridView1.Name = "DataGridView1"
        Me.DataGridView1.RowTemplate.DefaultCellStyle.BackColor = System.Drawing.Color.White
        Me.DataGridView1.Size = New System.Drawing.Size(269, 65)
        Me.DataGridView1.TabIndex = 9
        '
        'Column1
        '
        Me.Column1.HeaderText = "Account No"
        Me.Column1.Name = "Column1"
        '
        'Column2
        '
        Me.Column2.HeaderText = "Name"
        Me.Column2.Name = "Column2"
        Me.Column2.Width = 200
        '
        'btnPendingPickList
        '
        Me.btnPendingPickList.Location = New System.Drawing.Point(12, 253)
        Me.btnPendingPickList.Name = "btnPendingPickList"
        Me.btnPendingPickList.Size = New System.Drawing.Size(111, 23)
        Me.btnPendingPickList.TabIndex = 10
        Me.btnPendingPickList.Text = "Pending Pick List"
        Me.btnPendingPickList.UseVisualStyleBackColor = True
        '
        'dgvDetails
        '
        Me.dgvDetails.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dgvDetails.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.dgvDetails.Location = New System.Drawing.Point(135, 221)
        Me.dgvDetails.Name = "dgvDetails"
        Me.dgvDetails.Size = New System.Drawing.Size(516, 295)
        Me.dgvDetails.TabIndex = 11
        '
        'btnPendingAllocation
        '
        Me.btnPendingAllocation.Location = New System.Drawing.Point(12, 224)
        Me.btnPendingAllocation.Name = "btnPendingAllocation"
        Me.btnPendingAllocation.Size = New System.Drawing.Size(111, 23)
        Me.btnPendingAllocation.TabIndex = 12
        Me.btnPendingAllocation.Text = "Pending Allocation"
        Me.btnPendingAllocation.UseVisualStyleBackColor = True
        '
        'btnPendingDespatch
        '
        Me.btnPendingDespatch.Location = New System.Drawing.Point(12, 282)
        Me.btnPendingDespatch.Name = "btnPendingDespatch"
        Me.btnPendingDespatch.Size = New System.Drawing.Size(111, 23)
        Me.btnPendingDespatch.TabIndex = 13
        Me.btnPendingDespatch.Text = "Pending Despatch"
        Me.btnPendingDespatch.UseVisualStyleBackColor = True
        '
        'cmsPendingPickLists
        '
        Me.cmsPendingPickLists.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiPrintPickLists})
        Me.cmsPendingPickLists.Name = "cmsPODetails"
        Me.cmsPendingPickLists.Size = New System.Drawing.Size(161, 26)
        '
        'tsmiPrintPickLists
        '
        Me.tsmiPrintPickLists.Name = "tsmiPrintPickLists"
        Me.tsmiPrintPickLists.Size = New System.Drawing.Size(160, 22)
        Me.tsmiPrintPickLists.Text = "Print Pick List(s)"
        '
        'cmsPendingDespatch
        '
        Me.cmsPendingDespatch.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.tsmiRePrintPickList, Me.tsmiDespatch})
        Me.cmsPendingDespatch.Name = "cmsPODetails"
        Me.cmsPendingDespatch.Size = New System.Drawing.Size(161, 70)
        '
        'tsmiRePrintPickList
        '
        Me.tsmiRePrintPickList.Name = "tsmiRePrintPickList"
        Me.tsmiRePrintPickList.Size = New System.Drawing.Size(160, 22)
        Me.tsmiRePrintPickList.Text = "Reprint Pick List"
        '
        'tsmiDespatch
        '
        Me.tsmiDespatch.Name = "tsmiDespatch"
        Me.tsmiDespatch.Size = New System.Drawing.Size(160, 22)
        Me.tsmiDespatch.Text = "Despatch"
        '
        'frmTest
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.ClientSize = New System.Drawing.Size(663, 528)
        Me.Controls.Add(Me.btnPendingDespatch)
        Me.Controls.Add(Me.btnPendingAllocation)
        Me.Controls.Add(Me.dgvDetails)
        Me.Controls.Add(Me.btnPendingPickList)
        Me.Controls.Add(Me.DataGridView1)
        Me.Controls.Add(Me.RadioButton1)
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.Button2)
        Me.Controls.Add(Me.Button1)
        Me.Name = "frmTest"
        Me.Text = "frmTest"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dgvDetails, System.ComponentModel.ISupportInitialize).EndInit()
        Me.cmsPendingPickLists.ResumeLayout(False)
        Me.cmsPendingDespatch.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
