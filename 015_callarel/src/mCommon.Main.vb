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
End Module
