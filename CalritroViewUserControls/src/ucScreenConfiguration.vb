' Lets a user choose which functions, groups and controls of a screen are active, reorder the
' screen's functions and send the result to the utility web service. A caller assigns DsAll, and
' LoadScreenFunctions then copies its tables into the local datasets and lists the screen's
' functions on the left. Clicking a function builds its groups and controls on the right through
' GenerateTree and paints it red, which is the only record of the current function. Checks on the
' right cascade through the tree and into IsActive, and user-made checks also tag rows 'Modified'.
' SaveConfig sends those rows through SaveControl, and SaveScreenFunction sends every function's
' order and state.
#Region "SYSTEM NAMESPACES"
Imports System.Windows.Forms
Imports System.Drawing
Imports System.IO.StringReader
Imports System.Data
Imports System.Data.SqlTypes
#End Region

#Region "CALRITRO NAMESPACES"
Imports Calritro.View.Common
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.Common.Common
#End Region

Public Class ucScreenConfiguration

    ''' <summary>
    ''' Credentials object passed unchanged with every ScreenFunctionGroupControlSave call in
    ''' SaveControl and SaveScreenFunction. Nothing in this class fills it, so the host sets it
    ''' before saving.
    ''' </summary>
    Public auth As New wsUtilityAPI.Authentication
    Public channel As New wsUtilityAPI.Channel
    Public scrFunction As New wsUtilityAPI.ScreenFunction
    Public scr As New wsUtilityAPI.Screen
    ''' <summary>
    ''' Holds the ScreenFunctionbase table merged from DsAll. Its default view is filtered to one
    ''' screen and sorted by sequence to feed the left tree.
    ''' </summary>
    Public DsScreenFunction As New DataSet
    ''' <summary>
    ''' Group rows merged from DsAll. They supply group names (GetGroupName), take group IsActive
    ''' edits, and let IsControl tell groups apart from controls.
    ''' </summary>
    Public DsScreenFunctionGroup As New DataSet
    Public DsScreenFunctionControls As DataSet
    ''' <summary>
    ''' Group-control rows merged from DsAll. Every tree of controls is built from it, check changes
    ''' are written back into it, and SaveConfig reads its ObjectState column to decide what to
    ''' send.
    ''' </summary>
    Public DsScreenControls As New DataSet
    ''' <summary>
    ''' Source dataset. It is not created here, so a caller must assign it before
    ''' LoadScreenFunctions or ScreenControlViewUpdate; otherwise their Merge calls throw and the
    ''' exception ends in a message box.
    ''' </summary>
    Public DsAll As DataSet
    ''' <summary>
    ''' Reused for every service call. SaveControl and SaveScreenFunction replace it with a fresh
    ''' object each time, so it holds only the last object sent.
    ''' </summary>
    Public Control As New wsUtilityAPI.ScreenFunctionGroupControl

    Private Sub ucScreenConfiguration_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' Builds the left tree for one screen; channelID is not used. The function rows from DsAll are
    ''' filtered to dScreenID and sorted by ScreenFunctionSequenceNo, so node order equals the
    ''' stored sequence, which SaveScreenFunction later writes back as Index + 1.
    ''' </summary>
    Public Sub LoadScreenFunctions(ByVal channelID As Integer, ByVal screenID As Integer)
        Try
            DsScreenFunction.Merge(DsAll.Tables("ScreenFunctionbase"))
            DsScreenFunction.Tables("ScreenFunctionbase").DefaultView.RowFilter = "dScreenID = '" & screenID.ToString & "'"
            DsScreenFunction.Tables("ScreenFunctionbase").DefaultView.Sort = "ScreenFunctionSequenceNo ASC"

            ' Loads the group and control tables as well, so GetGroupName and GenerateTree have
            ' data when a function is clicked.
            ScreenControlViewUpdate()
            If Not DsScreenFunction Is Nothing AndAlso DsScreenFunction.Tables.Count > 0 Then
                'Fix data in Function List
                If Not DsScreenFunction.Tables("ScreenFunctionbase") Is Nothing Then
                    Me.tvScreenFunctions.Nodes.Clear()
                    ' Each node's key is the function ID, which ColorNode, UpdateFunctionCheck and
                    ' SaveConfig use to find the node again; its text is the display name.
                    For Each row As DataRowView In DsScreenFunction.Tables("ScreenFunctionbase").DefaultView
                        ' IsActive must read as True or False text. Any other value makes
                        ' Boolean.Parse throw, which ends the loop and shows the message box,
                        ' leaving only the nodes added so far.
                        If Boolean.Parse(row("IsActive").ToString) Then
                            ' The node is checked after it is already in the tree, so AfterCheck
                            ' fires with an action other than ByMouse and
                            ' tvScreenFunctions_AfterCheck leaves the right tree alone.
                            Me.tvScreenFunctions.Nodes.Add(CStr(row("ScreenFunctionID")), CStr(row("ScreenFunctionName"))).Checked = True
                        Else
                            Me.tvScreenFunctions.Nodes.Add(CStr(row("ScreenFunctionID")), CStr(row("ScreenFunctionName")))
                        End If
                    Next
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub tvScreenFunctions_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvScreenFunctions.AfterSelect

    End Sub

    Private Sub tvScreenFunctions_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles tvScreenFunctions.Click

    End Sub

    ''' <summary>
    ''' Replaces scrFunction with a new object whose ScreenFunctionID and ObjectID both carry
    ''' functionID. SetScreenClass does the same for scr.
    ''' </summary>
    Public Sub SetScreenFunctionClass(ByVal functionID As Integer)
        scrFunction = New wsUtilityAPI.ScreenFunction
        scrFunction.ScreenFunctionID = functionID
        scrFunction.ObjectID = functionID
    End Sub

    Public Sub SetScreenClass(ByVal ScreenID As Integer)
        scr = New wsUtilityAPI.Screen
        scr.ScreenID = ScreenID
        scr.ObjectID = ScreenID
    End Sub

    Private Sub tvFuntionControls_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFuntionControls.AfterCheck
        ' The handler is detached while it runs because CheckChildNode and CheckParentNode set
        ' Checked on other nodes. Those changes do not re-enter here, which is why the dataset
        ' calls below walk the descendants themselves.
        RemoveHandler tvFuntionControls.AfterCheck, AddressOf Me.tvFuntionControls_AfterCheck

        ' Descendants take this node's state first, then ancestors are recomputed from their
        ' children, and only after both steps does UpdateFunctionCheck read the top-level groups.
        CheckChildNode(e.Node)

        CheckParentNode(e.Node)

        UpdateFunctionCheck()

        ' Only a mouse click or key press marks rows as Modified for SaveConfig. Checks set in code arrive here
        ' with another action and only mirror IsActive. The active controls ticked while
        ' GenerateTree builds the tree are one example.
        If e.Action = TreeViewAction.ByMouse OrElse e.Action = TreeViewAction.ByKeyboard Then
            UpdateMouseClickDataset(e.Node, e.Node.Checked)
        Else
            UpdateDataset(e.Node, e.Node.Checked)
        End If

        ' Re-attaching restores cascading for the next check, whether the user makes it or
        ' GenerateTree does.
        AddHandler tvFuntionControls.AfterCheck, AddressOf Me.tvFuntionControls_AfterCheck
    End Sub

    ''' <summary>
    ''' Depth-first: every descendant gets currNode's state, whatever it held before. For example,
    ''' unchecking a group unchecks all of its controls.
    ''' </summary>
    Private Sub CheckChildNode(ByVal currNode As TreeNode)
        Dim checkStatus As Boolean = currNode.Checked
        Dim subNode As TreeNode
        For Each subNode In currNode.Nodes
            subNode.Checked = checkStatus
            CheckChildNode(subNode)
        Next
    End Sub

    ''' <summary>
    ''' Walks up from currNode. A parent is checked when at least one child is checked and unchecked
    ''' only when all are. Example: a group with three controls, one unchecked, counts 1 of 3 and
    ''' stays checked; unchecking the other two reaches 3 of 3 and clears it. The climb stops at a
    ''' top-level node.
    ''' </summary>
    Private Sub CheckParentNode(ByVal currNode As TreeNode)
        Dim parent As TreeNode = currNode.Parent
        Dim unchecked As Integer = 0
        If parent Is Nothing Then Return
        parent.Checked = True
        For Each cNode As TreeNode In parent.Nodes
            If Not cNode.Checked Then unchecked += 1
        Next
        If unchecked = parent.Nodes.Count Then
            parent.Checked = False
        End If
        CheckParentNode(parent)
    End Sub

    Private Sub tvScreenFunctions_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvScreenFunctions.NodeMouseClick
        Try
            ' Rebuilds the right tree for the clicked function. Through ColorNode this also makes
            ' it the red current function that UpdateFunctionCheck and the up and down buttons act
            ' on.
            GenerateTree(DsScreenControls, e.Node)
            tvFuntionControls.ExpandAll()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
   
    End Sub

    ''' <summary>
    ''' Table names are matched without regard to case, so 'ScreenFunctionGroupControlbase' here and
    ''' 'ScreenFunctionGroupControlBase' elsewhere reach the same table as long as only one such
    ''' table exists.
    ''' </summary>
    Public Sub ScreenControlViewUpdate()
        Try
            DsScreenControls.Merge(DsAll.Tables("ScreenFunctionGroupControlbase"))
            DsScreenFunctionGroup.Merge(DsAll.Tables("ScreenFunctionGroupbase"))
            ' AcceptChanges resets the DataRow states only. The ObjectState column that SaveConfig
            ' filters on is a plain value and keeps what it holds.
            DsScreenControls.AcceptChanges()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Returns the name of the first group row with this ID, matched as text. A matching row must
    ''' exist; with none, DefaultView(0) throws and the calling GenerateTree reports it in its
    ''' message box. On success the filter is cleared, so later users of the shared view see all
    ''' rows again.
    ''' </summary>
    Public Function GetGroupName(ByVal grpID As String) As String
        Dim grpname As String = String.Empty
        DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.RowFilter = "ScreenFunctionGroupID = '" & grpID & "'"
        grpname = DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0)("ScreenFunctionGroupName").ToString
        DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.RowFilter = Nothing
        Return grpname
    End Function

    ''' <summary>
    ''' Paints the function nodes whose key equals tvNode's key red and every other node black.
    ''' getColoredNode reads that colour back as the current function.
    ''' </summary>
    Public Sub ColorNode(ByVal tvNode As TreeNode)
        Try
            For Each node As TreeNode In tvScreenFunctions.Nodes
                If node.Name = tvNode.Name Then
                    node.ForeColor = Color.Red
                Else
                    node.ForeColor = Color.Black
                End If
            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' The red node is the function whose controls the right tree shows. It is checked when any
    ''' group there is checked and unchecked when none is. Without a red node, which
    ''' GenerateTree sets through ColorNode, nothing changes.
    ''' </summary>
    Public Sub UpdateFunctionCheck()
        If Me.tvScreenFunctions.Nodes(getColoredNode.Name) Is Nothing Then Return
        Dim totNode As Integer = Me.tvFuntionControls.Nodes.Count
        Dim countNode As Integer = 0
        For Each n As TreeNode In Me.tvFuntionControls.Nodes
            If n.Checked = False Then
                countNode += 1
            End If
        Next
        ' Example: four groups, all unchecked, count 4 of 4 and clear the function, while a single
        ' checked group makes it checked. The change is made in code, so
        ' tvScreenFunctions_AfterCheck ignores it.
        If totNode = countNode Then
            Me.tvScreenFunctions.Nodes(getColoredNode.Name).Checked = False
        Else
            Me.tvScreenFunctions.Nodes(getColoredNode.Name).Checked = True
        End If
    End Sub

    ''' <summary>
    ''' Returns the first red function node. When none is red it returns a new TreeNode that belongs
    ''' to no tree, rather than Nothing.
    ''' </summary>
    Public Function getColoredNode() As TreeNode
        Try
            Dim coloredNode As New TreeNode
            For Each n As TreeNode In Me.tvScreenFunctions.Nodes
                If n.ForeColor = Color.Red Then
                    coloredNode = n
                    Exit For
                End If
            Next
            Return coloredNode
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    ''' <summary>
    ''' Both levels of the tree store raw IDs as names, and a group ID can equal a control ID, so a
    ''' top-level node is looked up as a group and a child node as a control. Each filter is
    ''' cleared afterwards, since GetGroupName, IsControl and SaveConfig share these views.
    ''' </summary>
    Public Sub UpdateDataset(ByVal tn As TreeNode, ByVal checkStatus As Boolean)
        DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = "ScreenFunctionGroupControlID = '" & tn.Name & "'"
        If tn.Parent IsNot Nothing AndAlso DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.Count > 0 Then
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0).BeginEdit()
            ' Only IsActive changes here. ObjectState stays as it was, so checks made in code do
            ' not by themselves make the row a SaveConfig candidate.
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0)("IsActive") = checkStatus
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0).EndEdit()
        End If
        DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing

        DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.RowFilter = "ScreenFunctionGroupID = '" & tn.Name & "'"
        If tn.Parent Is Nothing AndAlso DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.Count > 0 Then
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0).BeginEdit()
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0)("IsActive") = checkStatus
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0).EndEdit()
        End If
        DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.RowFilter = Nothing

        ' Descendants get the same state because their own AfterCheck events were suppressed while
        ' the handler was detached. For a group node, this reaches each of its control rows.
        For Each treeNode As TreeNode In tn.Nodes
            UpdateDataset(treeNode, checkStatus)
        Next
    End Sub
    ''' <summary>
    ''' Same walk as UpdateDataset, but each matched row also gets ObjectState 'Modified', the value
    ''' SaveConfig filters on. Example: clicking a group writes the group row and each of its
    ''' control rows, so every control under that group is saved.
    ''' </summary>
    Public Sub UpdateMouseClickDataset(ByVal tn As TreeNode, ByVal checkStatus As Boolean)
        DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = "ScreenFunctionGroupControlID = '" & tn.Name & "'"
        If tn.Parent IsNot Nothing AndAlso DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.Count > 0 Then
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0).BeginEdit()
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0)("IsActive") = checkStatus
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0)("ObjectState") = "Modified"
            DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView(0).EndEdit()
        End If
        DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing

        DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.RowFilter = "ScreenFunctionGroupID = '" & tn.Name & "'"
        If tn.Parent Is Nothing AndAlso DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.Count > 0 Then
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0).BeginEdit()
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0)("IsActive") = checkStatus
            ' SaveConfig reads only the control table. A group's state reaches the service through
            ' the parent fields that SaveControl fills from the tree.
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0)("ObjectState") = "Modified"
            DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView(0).EndEdit()
        End If
        DsScreenFunctionGroup.Tables("ScreenFunctionGroupbase").DefaultView.RowFilter = Nothing

        For Each treeNode As TreeNode In tn.Nodes
            UpdateMouseClickDataset(treeNode, checkStatus)
        Next
    End Sub

    ''' <summary>
    ''' A node counts as a group only when some group row matches both its key and its text, so a
    ''' control that shares a group's ID is still a control unless the names match too. Example:
    ''' group 5 'Header' and control 5 'Save' give False for the group node and True for the control
    ''' node.
    ''' </summary>
    Public Function IsControl(ByVal tn As TreeNode) As Boolean
        Dim toReturn As Boolean = True
        ' Single quotes in the text are doubled so the name stays one string literal inside the
        ' filter expression.
        DsScreenFunctionGroup.Tables("ScreenFunctionGroupBase").DefaultView.RowFilter = "ScreenFunctionGroupID = '" & tn.Name & "' AND ScreenFunctionGroupName = '" & tn.Text.Replace("'", "''") & "'"
        If DsScreenFunctionGroup.Tables("ScreenFunctionGroupBase").DefaultView.Count > 0 Then
            toReturn = False
        End If
        DsScreenFunctionGroup.Tables("ScreenFunctionGroupBase").DefaultView.RowFilter = Nothing
        Return toReturn
    End Function

    ''' <summary>
    ''' Sets every node below the top level of the collection to the given state and leaves the
    ''' top-level nodes to the AfterCheck cascade. Each change is made in code, so the attached
    ''' tvFuntionControls_AfterCheck only mirrors IsActive.
    ''' </summary>
    Private Function Check(ByVal mytreeNode As TreeNodeCollection, ByVal checked As Boolean) As Boolean
        For Each nodes As TreeNode In mytreeNode
            If nodes.Nodes.Count > 0 Then
                For Each treeNode As TreeNode In nodes.Nodes
                    treeNode.Checked = checked
                Next
            End If
            Check(nodes.Nodes, checked)
        Next
    End Function

    ''' <summary>
    ''' Rebuilds the right tree from ds. With a function node, it paints that node red and shows
    ''' only that function's rows. Without one, it shows every row of ds with no function filter, so
    ''' a group used by several functions appears once and its controls are merged by ID.
    ''' </summary>
    Public Sub GenerateTree(ByVal ds As DataSet, Optional ByVal tn As TreeNode = Nothing)
        Try
            If tn IsNot Nothing Then
                tvFuntionControls.Nodes.Clear()
                ColorNode(tvScreenFunctions.Nodes.Item(tn.Name))

                If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                    If Not ds.Tables("ScreenFunctionGroupControlBase") Is Nothing Then
                        tvFuntionControls.Nodes.Clear()

                        ' The filter is set on a copy so that the shared DefaultView of ds, which
                        ' UpdateDataset and SaveConfig also filter, stays unchanged while the tree
                        ' is built.
                        Dim dsTemp As DataSet = ds.Copy

                        dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = "dScreenFunctionID = '" & tn.Name & "'"
                        For i As Integer = 0 To dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.Count - 1
                            Dim tvgn As New TreeNode
                            Dim dr As DataRow = dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView(i).Row
                            tvgn.Name = CStr(dr("dScreenFunctionGroupID"))
                            tvgn.Text = GetGroupName(dr("dScreenFunctionGroupID").ToString)
                            ' One node per group: each of a group's control rows passes through
                            ' this loop, and only the first one adds the group node and its
                            ' controls.
                            If Not tvFuntionControls.Nodes.ContainsKey(tvgn.Name) Then

                                tvFuntionControls.Nodes.Add(tvgn)
                                Dim dsgTemp As DataSet = ds.Copy

                                dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = "dScreenFunctionID = '" & tn.Name & "' AND dScreenFunctionGroupID = '" & tvgn.Name & "'"
                                For ii As Integer = 0 To dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.Count - 1
                                    Dim tvc As New TreeNode
                                    Dim drc As DataRow = dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView(ii).Row
                                    tvc.Name = CStr(drc("ScreenFunctionGroupControlID"))
                                    tvc.Text = CStr(drc("ScreenFunctionGroupControlName"))

                                    ' A control ID already under this group is skipped, so
                                    ' duplicate rows produce one node.
                                    If Not tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.ContainsKey(tvc.Name) Then
                                        tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.Add(tvc)
                                        ' The check is set only after the node is in the tree, so
                                        ' AfterCheck fires with a code action: UpdateDataset
                                        ' copies IsActive, CheckParentNode checks the group and
                                        ' UpdateFunctionCheck sets the red function. Example: a
                                        ' group with control A active and B inactive ends up
                                        ' checked, with A checked and B not.
                                        If Boolean.Parse(drc("IsActive").ToString) Then
                                            tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.Item(tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.IndexOfKey(tvc.Name)).Checked = True
                                        End If

                                    End If
                                Next
                                dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing
                            End If
                        Next
                        dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing
                    End If
                End If
            Else
                ' Without a function node nothing is painted red by this call, and every row of ds
                ' becomes a candidate.
                tvFuntionControls.Nodes.Clear()
                If Not ds Is Nothing AndAlso ds.Tables.Count > 0 Then
                    If Not ds.Tables("ScreenFunctionGroupControlBase") Is Nothing Then
                        tvFuntionControls.Nodes.Clear()
                        Dim dsTemp As DataSet = ds.Copy
                        For i As Integer = 0 To dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.Count - 1
                            Dim tvgn As New TreeNode
                            Dim dr As DataRow = dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView(i).Row
                            tvgn.Name = CStr(dr("dScreenFunctionGroupID"))
                            tvgn.Text = GetGroupName(dr("dScreenFunctionGroupID").ToString)
                            If Not tvFuntionControls.Nodes.ContainsKey(tvgn.Name) Then

                                tvFuntionControls.Nodes.Add(tvgn)
                                Dim dsgTemp As DataSet = ds.Copy

                                dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = "dScreenFunctionGroupID = '" & tvgn.Name & "'"
                                For ii As Integer = 0 To dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.Count - 1
                                    Dim tvc As New TreeNode
                                    Dim drc As DataRow = dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView(ii).Row
                                    tvc.Name = CStr(drc("ScreenFunctionGroupControlID"))
                                    tvc.Text = CStr(drc("ScreenFunctionGroupControlName"))

                                    If Not tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.ContainsKey(tvc.Name) Then
                                        tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.Add(tvc)
                                        If Boolean.Parse(drc("IsActive").ToString) Then
                                            tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.Item(tvFuntionControls.Nodes.Item(tvFuntionControls.Nodes.IndexOfKey(tvgn.Name)).Nodes.IndexOfKey(tvc.Name)).Checked = True
                                        End If

                                    End If
                                Next
                                dsgTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing
                            End If
                        Next
                        dsTemp.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing
                    End If
                End If
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Sends every control row whose ObjectState is 'Modified'. The IDs are copied into arrays
    ''' first because GenerateTree below triggers UpdateDataset, which clears this same view's
    ''' filter; reading the view inside that loop would then see all rows.
    ''' </summary>
    Public Sub SaveConfig()
        DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = "ObjectState = 'Modified'"
        If DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.Count > 0 Then
            With DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView
                Dim sFnctArr() As String = New String(.Count - 1) {}
                Dim sFnctGrpCtrlArr() As String = New String(.Count - 1) {}
                For i As Integer = 0 To .Count - 1
                    sFnctArr(i) = .Item(i)("dScreenFunctionID").ToString
                    sFnctGrpCtrlArr(i) = .Item(i)("ScreenFunctionGroupControlID").ToString
                Next

                For ii As Integer = 0 To sFnctArr.Length - 1
                    ' Find with searchAllChildren locates the function node by key. GenerateTree
                    ' then shows that function's controls and paints it red, so after the loop the
                    ' last saved function is the current one.
                    Dim tblNodes() As TreeNode = tvScreenFunctions.Nodes.Find(sFnctArr(ii), True)
                    If tblNodes IsNot Nothing Then
                        If tblNodes.Length > 0 Then
                            GenerateTree(DsScreenControls, tblNodes(0))
                            ' The control's node is looked up by ID in the rebuilt tree. Its
                            ' checked state, not the row's IsActive, is what SaveControl sends.
                            Dim treeNodes() As TreeNode = tvFuntionControls.Nodes.Find(sFnctGrpCtrlArr(ii), True)
                            If treeNodes IsNot Nothing Then
                                If treeNodes.Length > 0 Then
                                    SaveControl(treeNodes(0), tblNodes(0))
                                End If
                            End If
                        End If
                    End If
                Next
            End With
        End If
        ' Rows keep ObjectState 'Modified' after saving; only the filter is cleared here.
        DsScreenControls.Tables("ScreenFunctionGroupControlBase").DefaultView.RowFilter = Nothing
    End Sub

    ''' <summary>
    ''' Makes one service call per control node at or below tn; group nodes send nothing themselves
    ''' but pass on to their children. The function part comes from ptn, whose position gives the
    ''' sequence: a function third in the left tree is sent as 3, so a reorder done with the arrows
    ''' is saved as well.
    ''' </summary>
    Public Sub SaveControl(ByVal tn As TreeNode, ByVal ptn As TreeNode)
        If IsControl(tn) Then
            Control = New wsUtilityAPI.ScreenFunctionGroupControl
            ' Node keys must be numeric text for these conversions; otherwise the exception
            ' propagates out through SaveConfig to its caller.
            Control.ScreenFunctionGroupControlID = CType(tn.Name, Integer)
            Control.ObjectID = CType(tn.Name, Long)
            Control.IsActive = tn.Checked
            If tn.Parent IsNot Nothing Then 'TreeNode
                Control.ScreenFunctionGroup = New wsUtilityAPI.ScreenFunctionGroup
                Control.ScreenFunctionGroup.ScreenFunctionGroupID = CInt(tn.Parent.Name)
                Control.ScreenFunctionGroup.ObjectID = CLng(tn.Parent.Name)
                Control.ScreenFunctionGroup.ObjectState = wsUtilityAPI.ObjectState.Modified
                ' The group's active flag is the parent node's check state, which CheckParentNode
                ' keeps true while any of the group's controls is checked.
                Control.ScreenFunctionGroup.IsActive = tn.Parent.Checked
            End If
            Control.ScreenFunction = New wsUtilityAPI.ScreenFunction
            Control.ScreenFunction.ScreenFunctionID = Integer.Parse(ptn.Name)
            Control.ScreenFunction.ObjectID = Integer.Parse(ptn.Name)
            Control.ScreenFunction.ScreenFunctionSequenceNo = ptn.Index + 1
            Control.ScreenFunction.IsActive = ptn.Checked
            Control.ScreenFunction.ObjectState = wsUtilityAPI.ObjectState.Modified
            Control.ObjectState = wsUtilityAPI.ObjectState.Modified
            Calritro.View.Common.Common.oWsUtilityAPI.ScreenFunctionGroupControlSave(Control, auth)
        End If

        For Each node As TreeNode In tn.Nodes
            SaveControl(node, ptn)
        Next
    End Sub

    ''' <summary>
    ''' Makes one call per function in the left tree, whether or not it changed. Each call carries
    ''' only the function part: its ID, its 1-based position as the sequence, and its check state.
    ''' </summary>
    Public Sub SaveScreenFunction()
        For Each node As TreeNode In tvScreenFunctions.Nodes
            Control = New wsUtilityAPI.ScreenFunctionGroupControl
            Control.ScreenFunction = New wsUtilityAPI.ScreenFunction
            Control.ScreenFunction.ScreenFunctionID = Integer.Parse(node.Name)
            Control.ScreenFunction.ObjectID = Integer.Parse(node.Name)
            Control.ScreenFunction.ScreenFunctionSequenceNo = node.Index + 1
            Control.ScreenFunction.IsActive = node.Checked
            Control.ScreenFunction.ObjectState = wsUtilityAPI.ObjectState.Modified
            Control.ObjectState = wsUtilityAPI.ObjectState.Modified
            Calritro.View.Common.Common.oWsUtilityAPI.ScreenFunctionGroupControlSave(Control, auth)
        Next
    End Sub

    Private Sub btnUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUp.Click
        Try
            If Me.tvScreenFunctions.SelectedNode IsNot Nothing Then
                ' A selection is required, but the node that moves is the red current function,
                ' which need not be the selected one.
                MoveUp(Me.getColoredNode)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    ''' <summary>
    ''' Hiding the buttons moves the function tree to (3, 3) and sets its width to 231. Showing them
    ''' again leaves the tree where it is.
    ''' </summary>
    Public Sub VisibleSequenceButtons(ByVal visibility As Boolean)
        Me.btnUp.Visible = visibility
        Me.btnDown.Visible = visibility
        If visibility = False Then
            Me.tvScreenFunctions.Width = 231
            Dim btnPoint As New Point
            btnPoint.X = 3
            btnPoint.Y = 3
            Me.tvScreenFunctions.Location = btnPoint
        End If
    End Sub

    ''' <summary>
    ''' Swaps the node with its previous sibling by removing and reinserting it. Example: A, B, C
    ''' with C at index 2 becomes A, C, B, and a node at index 0 stays put. A node with no parent is
    ''' moved among its TreeView's root nodes.
    ''' </summary>
    Public Shared Sub MoveUp(ByVal node As System.Windows.Forms.TreeNode)
        Dim parent As System.Windows.Forms.TreeNode = node.Parent
        If Not parent Is Nothing Then
            Dim nIndex As Integer = parent.Nodes.IndexOf(node)
            If nIndex > 0 Then
                parent.Nodes.RemoveAt(nIndex)
                parent.Nodes.Insert(nIndex - 1, node)
            End If
        Else
            Dim tree As System.Windows.Forms.TreeView = node.TreeView
            If tree.Nodes.Contains(node) Then
                Dim nIndex As Integer = tree.Nodes.IndexOf(node)
                If nIndex > 0 Then
                    tree.Nodes.RemoveAt(nIndex)
                    tree.Nodes.Insert(nIndex - 1, node)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirror of MoveUp: the node moves one place later unless it is already last. Unlike MoveUp, a
    ''' node that belongs to no tree is left alone.
    ''' </summary>
    Public Shared Sub MoveDown(ByVal node As System.Windows.Forms.TreeNode)
        Dim parent As System.Windows.Forms.TreeNode = node.Parent
        If Not parent Is Nothing Then
            Dim nIndex As Integer = parent.Nodes.IndexOf(node)
            If nIndex < parent.Nodes.Count - 1 Then
                parent.Nodes.RemoveAt(nIndex)
                parent.Nodes.Insert(nIndex + 1, node)
            End If
        Else
            Dim tree As System.Windows.Forms.TreeView = node.TreeView
            If Not tree Is Nothing AndAlso tree.Nodes.Contains(node) Then
                Dim nIndex As Integer = tree.Nodes.IndexOf(node)
                If nIndex < tree.Nodes.Count - 1 Then
                    tree.Nodes.RemoveAt(nIndex)
                    tree.Nodes.Insert(nIndex + 1, node)
                End If
            End If
        End If
    End Sub

    Private Sub btnDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDown.Click
        Try
            If Me.tvScreenFunctions.SelectedNode IsNot Nothing Then
                MoveDown(Me.getColoredNode)
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub tvFuntionControls_ControlAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ControlEventArgs) Handles tvFuntionControls.ControlAdded
        tvFuntionControls.ExpandAll()
    End Sub

    Private Sub tvFuntionControls_NodeMouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeNodeMouseClickEventArgs) Handles tvFuntionControls.NodeMouseClick

    End Sub

    Private Sub tvFuntionControls_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvFuntionControls.AfterSelect

    End Sub

    ''' <summary>
    ''' Acts only on mouse checks, and only when the function becomes checked. Every control in the
    ''' right tree is then checked, and each group with its controls is marked active and
    ''' 'Modified'. Unchecking with the mouse, or any keyboard change, leaves the right tree and the
    ''' datasets as they are.
    ''' </summary>
    Private Sub tvScreenFunctions_AfterCheck(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles tvScreenFunctions.AfterCheck
        If e.Action = TreeViewAction.ByMouse Then
            If e.Node.Checked Then
                Check(tvFuntionControls.Nodes, e.Node.Checked)
                For Each n As TreeNode In tvFuntionControls.Nodes
                    UpdateMouseClickDataset(n, e.Node.Checked)
                Next
            End If
        End If
    End Sub
End Class
