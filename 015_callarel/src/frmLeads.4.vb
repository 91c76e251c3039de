' Properties let callers set the activity data, the tab to focus, the lead IDs, the customer type
' and the new-lead flag on this form. Each setter stores the value in a field of the class.
' Setting the lead IDs also turns the previous and next buttons on or off.
Option Compare Text

Imports System
Imports System.Data.SqlClient
Imports System.Web.Mail
Imports callarel.model
Imports callarel.calritro.data

Partial Public Class frmLeads
    Inherits callarel.frmBase

#Region "Declarations"

#Region "Private Arrays"
#End Region

#Region "Private Strings"
#End Region

#Region "Private Integer Arrays"
#End Region


#End Region

#Region "Properties"

    ''' <summary>
    ''' Write-only, so callers can pass the value in but cannot read it back.
    ''' </summary>
    Public WriteOnly Property NewActivity() As String()
        Set(ByVal Value As String())
            sNewActivity = Value
        End Set
    End Property

    Public WriteOnly Property FocusTab() As String
        Set(ByVal Value As String)
            miFocusTab = Value
        End Set
    End Property

    Public Property LeadID() As Integer()
        Get
            Return miLeadIDs
        End Get
        Set(ByVal Value As Integer())
            miLeadIDs = Value
            ' Stepping between leads needs at least two IDs. For example, two IDs enable both
            ' buttons, while one ID or an empty array disables them.
            If miLeadIDs.Length > 1 Then
                btnNavigatePrevious.Enabled = True
                btnNavigateNext.Enabled = True
            Else
                btnNavigatePrevious.Enabled = False
                btnNavigateNext.Enabled = False
            End If
        End Set
    End Property

    Public Property CustomerType() As Integer
        Get
            Return intCustomerType
        End Get
        Set(ByVal value As Integer)
            intCustomerType = value
        End Set
    End Property

    Public Property IsNewLead() As Boolean
        Get
            Return mbIsNewLead
        End Get
        Set(ByVal value As Boolean)
            mbIsNewLead = value
        End Set
    End Property


#End Region

End Class
