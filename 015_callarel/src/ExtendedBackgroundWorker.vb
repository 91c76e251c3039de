Option Compare Text

Imports System.ComponentModel
Imports System.Threading

''' <summary>
''' A BackgroundWorker that can also be stopped at once (CancelImmediately) instead of waiting for
''' DoWork to look at CancellationPending; frmLogin and frmMain run their server calls on it.
''' </summary>
Public Class ExtendedBackgroundWorker
    Inherits BackgroundWorker

    Private mWorkerThread As Thread

    Protected Overrides Sub OnDoWork(ByVal e As DoWorkEventArgs)
        mWorkerThread = Thread.CurrentThread
        Try
            MyBase.OnDoWork(e)
        Catch ex As ThreadAbortException
            e.Cancel = True
            Thread.ResetAbort()
        Finally
            mWorkerThread = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Aborts the running DoWork; RunWorkerCompleted then reports it cancelled.
    ''' </summary>
    Public Sub CancelImmediately()
        Dim oThread As Thread = mWorkerThread
        If oThread IsNot Nothing Then oThread.Abort()
    End Sub
End Class
