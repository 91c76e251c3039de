' Partial form class that adds a constructor taking a credit-note flag, and sets up fields for the
' return ID, scanned text and translated header titles.
Imports Calritro.View.Common
Imports Calritro.View.Presenter
Imports Calritro.View.UserControls
Imports CrystalDecisions.CrystalReports.Engine
Imports CrystalDecisions.Shared

Partial Public Class frmSupplierReturnNote
    Inherits callarel.frmBase

    ''' <summary>
    ''' The designer controls are built before the flag is stored; calling without an argument
    ''' leaves the flag False.
    ''' </summary>
    Public Sub New(Optional ByVal WithCreditNoteDetails As Boolean = False)

        InitializeComponent()

        mbWithCreditNoteDetails = WithCreditNoteDetails
    End Sub

    Friend miSupplierReturnID As Integer = 0

    Friend strScanText As String = ""
    ''' <summary>
    ''' The titles are translated once, as each form instance is created.
    ''' </summary>
    Private strHeaderMainTitle As String = mCommon.TranslateText("Main", "")
    Private strHeaderDetailTitle As String = mCommon.TranslateText("Advanced", "")

End Class
