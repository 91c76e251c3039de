' Shared message texts and a return status list for the consumer return form; Option Compare Text
' makes string comparisons in this file ignore case.
Option Compare Text

Imports System.Drawing.Printing
Imports CrystalDecisions.Shared
Imports CrystalDecisions.CrystalReports.Engine
Imports salestartransactiontype
Imports System.Data.SqlClient
Imports salestar.BaseClasses
Imports salestar.Enums
Imports callarel.ClsSreturn_N


Partial Public Class frmConsumerReturn
    Inherits frmBase


#Region "Variable Declaration"
    ''' <summary>
    ''' Starts empty and is shared by every instance of the form.
    ''' </summary>
    Public Shared lstReturnStatusType As New SortedList
    ''' <summary>
    ''' Loaded from resources once, when the class initializes, not per form.
    ''' </summary>
    Public Shared strForceCancel As String = mCommon.GetResourceString("frmConsumerReturn_ForceCancel_Msg")
    Public Shared strCannotProceed1 As String = "No items returned or exchanged. Cannot proceed."
    Public Shared strCannotProceed2 As String = "No sale order selected for return. Cannot proceed."

#End Region

End Class
