' Checks, before a supplier return is saved, whether its unsaved items can still be returned, and
' lets the user drop those that can't. CheckItemStatus walks the item rows of mdsMain, marks each
' doubtful row with bRemove and adds its name to a message. If the user agrees, it zeroes the
' quantities of the marked rows and of their product detail rows; if not, it clears the marks. It
' returns False only when the user refuses, so a caller can stop the save on False or go on with
' the adjusted dataset on True. The two enums give the return status numbers and the form mode
' numbers, each under more than one name.
Option Compare Text
Imports System.Data.SqlClient
Imports System.Windows.Forms
Imports callarel.clsSalesOrder
Imports salestar.CommonFunctions
Partial Public Class frmSupplierReturnNote
    Inherits frmBase
    ''' <summary>
    ''' Status numbers that CurrentStatusID is compared against; only Cancelled is used in this
    ''' file.
    ''' </summary>
    Private Enum ReturningStaus
        TobeSenttoAuthorized = 0
        Created = 1
        Modified = 2
        Finalised = 3
        FullyCredited = 4
        PartiallyCredited = 5
        Cancelled = 6
        CreditNoteReceived = 7
        SentToAuthorise = 8
        Authorised = 9
        PartiallyDispatched = 10
        FullyDispatched = 11
        ReceivedCreditNote = 12
        ' The names other pieces give these states, and the states only they name (numbers
        ' invented: they need the real server's).
        AwaitingAuthorisation = TobeSenttoAuthorized
        SendToSupplier = SentToAuthorise
        FullySent = FullyDispatched
        SupplierPartialCredit = PartiallyCredited
        Completed = FullyCredited
        New_Return_Start = Created
        Started = Modified
        ReceivedResponse = 13
        FullyReceived = 14
        Rejected = 15
        Accepted = 16
    End Enum

    ''' <summary>
    ''' Held as Short; View is 4, not 3, and each en-prefixed alias equals the member it names, so
    ''' enTest = View = 4.
    ''' </summary>
    Public Enum TMode As Short
        Start = 0
        Add = 1
        Edit = 2
        View = 4
        ' The names the mode switch (frmSupplierReturnNote.5) gives them.
        enNone = Start
        enAdd = Add
        enEdit = Edit
        enTest = View
    End Enum
    ''' <summary>
    ''' Returns True when nothing needs removing or the user accepts removal, and False when the
    ''' user declines; any exception goes back to the caller.
    ''' </summary>
    Private Function CheckItemStatus() As Boolean
        Try
            Dim drSupplierReturn As DataRow
            Dim sTrackableMessage, sUTrackableMessage, sMessage As String
            sTrackableMessage = ""
            sUTrackableMessage = ""
            sMessage = ""
            ' Keeps the rows flagged in this pass, so a No answer can clear just those marks.
            Dim lstFlaggedRows As New System.Collections.Generic.List(Of DataRow)
            With mdsMain
                For Each drSupplierReturn In .Tables("tblSupplierReturnItem").Rows
                    If CBool(drSupplierReturn("bTrackable")) Then
                        ' A trackable item is flagged when it is not Cancelled and has no saved
                        ' item ID; a DBNull ID counts as 0, so new rows qualify.
                        If drSupplierReturn("CurrentStatusID") <> ReturningStaus.Cancelled AndAlso IIf(IsDBNull(drSupplierReturn("SupplierReturnItemID")), 0, drSupplierReturn("SupplierReturnItemID")) <= 0 Then
                            sTrackableMessage = sTrackableMessage & (vbNewLine & drSupplierReturn("TrackableDetails"))
                            ' bRemove is set before the user answers and is cleared again when
                            ' the user chooses No.
                            drSupplierReturn("bRemove") = 1
                            lstFlaggedRows.Add(drSupplierReturn)
                        End If
                    Else
                        ' Worked case: Quantity 5 against CurrentlyAvailableQty 3, on a row whose
                        ' ID is DBNull (taken as 0), is flagged; 3 against 3 is not.
                        If drSupplierReturn("Quantity") > drSupplierReturn("CurrentlyAvailableQty") AndAlso IIf(IsDBNull(drSupplierReturn("SupplierReturnItemID")), 0, drSupplierReturn("SupplierReturnItemID")) <= 0 Then
                            sUTrackableMessage = sUTrackableMessage & (vbNewLine & drSupplierReturn("ProductName"))
                            drSupplierReturn("bRemove") = 1
                            lstFlaggedRows.Add(drSupplierReturn)
                        End If
                    End If
                Next
                If sTrackableMessage.Length > 0 Then
                    sTrackableMessage = "Status has changed in following trackable item(s)." & sTrackableMessage
                End If
                If sUTrackableMessage.Length > 0 Then
                    sUTrackableMessage = "Return pool quantity has changed in following product(s). " & sUTrackableMessage
                End If
                ' Either part may be empty, in which case the message starts with a blank line
                ' before the other part.
                If (sTrackableMessage.Length > 0 Or sUTrackableMessage.Length > 0) Then
                    sMessage = sTrackableMessage & vbNewLine & sUTrackableMessage & vbNewLine & "Do you want to save order without these items?"
                End If
                If sMessage.Length > 0 Then
                    If MessageBox.Show(sMessage, "salestar connect", MessageBoxButtons.YesNo, MessageBoxIcon.Information) = System.Windows.Forms.DialogResult.No Then
                        For Each drFlagged As DataRow In lstFlaggedRows
                            drFlagged("bRemove") = 0
                        Next
                        Return False
                    Else
                        Dim nProductID, nTrackableItemID As Integer
                        For Each drSupplierReturn In .Tables("tblSupplierReturnItem").Rows
                            ' Only rows marked bRemove are changed; the rest keep their
                            ' quantities.
                            If drSupplierReturn("bRemove") Then
                                nProductID = drSupplierReturn("ProductID")
                                If CBool(drSupplierReturn("bTrackable")) Then
                                    nTrackableItemID = drSupplierReturn("TrackableItemID")
                                    With mdsMain
                                        Dim drDetailFromDsSalesOrder As DataRow = Nothing
                                        Dim drDetailFromDsSalesOrderItem As DataRow = Nothing

                                        ' Takes the first item row with this TrackableItemID and
                                        ' the first detail row for the product; Select(...)(0)
                                        ' throws if none matches, and the Catch passes that on.
                                        drDetailFromDsSalesOrderItem = .Tables("tblSupplierReturnItem").Select("TrackableItemID=" & nTrackableItemID)(0)
                                        drDetailFromDsSalesOrder = .Tables("tblSupplierReturnDetail").Select("ProductID=" & nProductID)(0)
                                        ' Each trackable item counts as one unit. Removing one
                                        ' lowers the product's detail quantity by 1, so 3 becomes
                                        ' 2, and its value is reset to 0 until UpdateData's
                                        ' AssignCalculatedTotals rebuilds it from the items left.
                                        drDetailFromDsSalesOrder("Quantity") = drDetailFromDsSalesOrder("Quantity") - 1
                                        drDetailFromDsSalesOrder("Value") = 0
                                        drDetailFromDsSalesOrderItem("Quantity") = 0
                                        drDetailFromDsSalesOrderItem("QtyInReturnPool") = 0
                                        drDetailFromDsSalesOrderItem("Total") = 0
                                        drDetailFromDsSalesOrderItem("bReturned") = 0
                                    End With
                                Else
                                    With mdsMain
                                        Dim drDetailFromDsSalesOrder As DataRow = Nothing
                                        Dim drDetailFromDsSalesOrderItem As DataRow = Nothing

                                        ' Non-trackable products are removed whole: the detail
                                        ' quantity goes to 0 rather than down by one, and the
                                        ' first item row with the same ProductID is cleared.
                                        drDetailFromDsSalesOrder = .Tables("tblSupplierReturnDetail").Select("ProductID=" & nProductID)(0)
                                        drDetailFromDsSalesOrderItem = .Tables("tblSupplierReturnItem").Select("ProductID=" & nProductID)(0)
                                        drDetailFromDsSalesOrder("Quantity") = 0
                                        drDetailFromDsSalesOrder("Value") = 0
                                        drDetailFromDsSalesOrderItem("Quantity") = 0
                                        drDetailFromDsSalesOrderItem("QtyInReturnPool") = 0
                                        drDetailFromDsSalesOrderItem("bReturned") = 0
                                    End With
                                End If
                            End If
                        Next
                    End If
                End If
            End With
            Return True
        Catch ex As Exception
            ' Throw ex raises the same exception object again, but its stack trace restarts at
            ' this line.
            Throw ex
        End Try
    End Function
End Class
