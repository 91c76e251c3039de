Partial Public Class frmUserRightsValidate

    ''' <summary>Function IDs of the rights the dealer screen checks by name.</summary>
    Public Enum EnumUserRight
        ''' <summary>Taking a dealer off stop.</summary>
        RemoveStop = 1093
    End Enum
End Class
