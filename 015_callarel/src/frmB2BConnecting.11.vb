' Finds phone numbers shared by more than one connection row, reports them and moves the tree
' selection onto the matching phone-number nodes, and also declares the enums and structures used
' as tree node tags. Top-level nodes of tvMap carry a HeaderNodeInfo tag and their children carry
' a ChildNodeInfo tag. Option Compare Text makes this file's string comparisons case-insensitive.
Option Compare Text

Imports System.Runtime.InteropServices

Partial Public Class frmB2BConnecting
    Inherits frmBase

#Region "Variables"
#End Region

#Region "Methods"

#Region "ValidateB2BConnectTreeConnectDuplicates"
    ''' <summary>
    ''' Blank phone numbers are skipped and the rest are grouped after trimming, so "0123 " and
    ''' "0123" form one group of two and add one message line. The result is an empty string when no
    ''' duplicates are found. On an exception it shows a message box and returns the error text, so
    ''' the result is non-empty in both cases.
    ''' </summary>
    Private Function ValidateB2BConnectTreeConnectDuplicates(dtConnection As DataTable) As String
        Try
            Dim DuplicateInfo As String = ""
            Dim counts As Object = From dr In dtConnection
                       Where (dr("PhoneNumber").ToString().Trim() <> String.Empty)
                       Group dr By PhoneNumber = dr("PhoneNumber").ToString().Trim() Into g = Group
                       Where g.Count > 1
                       Select New With {.ID = PhoneNumber}

            For Each dd As Object In counts
                DuplicateInfo += "Duplicate phone number found. " & dd.ID.ToString() & " failed to connect.  " & vbNewLine
                ' Single quotes are doubled to escape the value inside the Select filter literal,
                ' and TRIM matches the trimmed grouping key.
                For Each dr As DataRow In dtConnection.Select("TRIM(PhoneNumber) = '" & dd.ID.ToString().Trim().Replace("'", "''") & "'")
                    ' A DBNull ConnectionID becomes 0.
                    Dim iConnectionID As Integer = IIf(IsDBNull(dr("ConnectionID")), 0, dr("ConnectionID"))
                    ' Each top-level node's Tag is cast to HeaderNodeInfo, and each child's Tag is
                    ' cast to ChildNodeInfo.
                    For Each oTreeNode As TreeNode In tvMap.Nodes
                        Dim oConnectNodeInfo As HeaderNodeInfo = oTreeNode.Tag
                        If iConnectionID = oConnectNodeInfo.ConnectionID Then
                            For Each oChildTreeNode As TreeNode In oTreeNode.Nodes
                                Dim nodeInfo As ChildNodeInfo = oChildTreeNode.Tag
                                If nodeInfo.NodeTypeID = NodeType.PhoneNumber Then
                                    ' Each match overwrites the selection, so the last matching
                                    ' phone node stays selected.
                                    Me.tvMap.SelectedNode = oChildTreeNode
                                End If
                            Next
                        End If
                    Next
                Next
            Next


            Return DuplicateInfo
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
            Return ex.Message
        End Try
    End Function
#End Region

#End Region

#Region "Enums"
    Private Enum MappingStates
        NotToConnect = 0
        NotSelected = 1
        Selected = 2
    End Enum

    ''' <summary>
    ''' These values are compared against ChildNodeInfo.NodeTypeID, which is a plain Integer.
    ''' </summary>
    Private Enum NodeType
        Connect = 1
        PhoneNumber = 2
        User = 3
        PackNo = 4
        Tariff = 5
        Handset = 6
        SimCard = 7
        AgreementReference = 8
        UpgradeReference = 9
        ''' <summary>The first child node of a connection (Connect): it carries the connection's mapping state.</summary>
        Child = Connect
    End Enum
#End Region

#Region "Structures"
    Public Structure HeaderNodeInfo
        Dim ConnectionID As Integer
        Dim ConnectionDefinitionID As Integer
        Dim NetworkID As Integer
    End Structure

    Public Structure ChildNodeInfo
        Dim NodeTypeID As Integer
        Dim IsEditable As Boolean
        Dim Status As Integer
        Dim ConnectionID As Integer
        Dim ConnectionComponentID As Integer
        Dim ProductID As Integer
        Dim TrackableItemID As Integer
        Dim SaleOrderDetailID As Integer
    End Structure

#Region "TREEVIEW Item Structure"
    ''' <summary>
    ''' The fields mirror the Win32 tree-view item layout for interop, so their order and types must
    ''' stay as they are.
    ''' </summary>
    Public Structure TVITEM
        Public mask As Integer
        Public hItem As IntPtr
        Public state As Integer
        Public stateMask As Integer
        <MarshalAs(UnmanagedType.LPTStr)> _
        Public lpszText As String
        Public cchTextMax As Integer
        Public iImage As Integer
        Public iSelectedImage As Integer
        Public cChildren As Integer
        Public lParam As IntPtr
    End Structure
#End Region

#End Region

End Class
