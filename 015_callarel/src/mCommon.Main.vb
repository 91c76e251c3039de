Option Compare Text

''' <summary>
''' Members of callarel's mCommon that the sign-in (frmLogin.4.vb) calls and no piece holds.
''' </summary>
Partial Public Module mCommon

    ''' <summary>
    ''' True when the table has a column of that name (case ignored); False for no table.
    ''' </summary>
    Public Function CheckIfColumnNameExists(ByVal sColumnName As String, ByVal dt As DataTable) As Boolean
        Return dt IsNot Nothing AndAlso dt.Columns.Contains(sColumnName)
    End Function

    ''' <summary>
    ''' The e-business processes whose additional settings the connection application reads
    ''' (wsMain.GetEbusinessProcessAdditionalSettings; mCommon.4.vb passes the same numbers plain).
    ''' </summary>
    Public Enum enumEbusinessProcess
        DirectDebit = 14
    End Enum

    ''' <summary>
    ''' The additional settings of an e-business process (the direct debit's paper charge and first
    ''' free text, as mCommon.4.vb reads them).
    ''' </summary>
    Public Enum enumEBProcessAdditionalSettings
        paperCharge = 7
        dynamicText1 = 8
    End Enum
End Module
