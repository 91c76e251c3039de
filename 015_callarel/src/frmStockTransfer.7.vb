Imports Microsoft.VisualBasic.CompilerServices
Imports calritro.cardtransaction
Imports salestar.common
Imports salestar.view.Common
Imports salestar.Pims
Imports System.Management

Partial Public Class frmStockTransfer
    Inherits callarel.frmBase

    Enum TMode As Short
        Start = 0
        Add = 1
        Edit = 2
        ''' <summary>
        ''' View is 4, not 3, so Add, Edit and View each hold one bit.
        ''' </summary>
        View = 4
        ' Confirm shows a transfer opened, read-only; the modes of the other version's pieces (modify, check, receive) no piece sets.
        Confirm = 8
        Modify = 16
        Check = 32
        Receive = 64
    End Enum

#Region "Variables"


#End Region
#Region "Functions"


#End Region
End Class
