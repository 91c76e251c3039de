' Adds a Boolean check to the form that shows any exception in a message box, then returns its
' flag.
Partial Public Class frmConsumerReturnOptions
    Inherits frmBase


    Private Function ReturnItemExisting() As Boolean
        Dim blnExisting As Boolean
        Try
            blnExisting = True

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.OkOnly + MsgBoxStyle.Critical, "salestar connect")
        End Try
        ' The flag stays False if an exception came before it was set.
        Return blnExisting
    End Function


End Class
