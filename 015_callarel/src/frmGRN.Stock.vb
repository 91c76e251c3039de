Partial Public Class frmGRN

    ''' <summary>
    ''' The values iCurrentMode takes (ChangeMode: 1 no GRN yet, 2 edit, 3 new, 4 open).
    ''' </summary>
    Private Enum ModeType
        Add = 1
        Edit = 2
        NewMode = 3
        Open = 4
    End Enum

    ''' <summary>
    ''' The site's default goods-receive location (no product container), or -1 when none is set.
    ''' </summary>
    Private Function SiteDefaultLocationID() As Integer
        Return GetSiteDefaultLocationID(0)
    End Function

    ''' <summary>
    ''' Books one received unit of a trackable product (its number already added to Table1) on the
    ''' product's GRN line at the given location, keeping the line's price.
    ''' </summary>
    Private Function ReceiveTrackableItem(ByVal ProductID As Integer, ByVal LocationID As Integer) As Boolean
        Return ReceiveNonTrackableItem(1, -1, LocationID, ProductID)
    End Function

End Class
