Option Compare Text

''' <summary>
''' Reference data the commission and dealer screens read from cSession.ReferenceData.
''' </summary>
Partial Public Module Common

    ''' <summary>
    ''' Loads the lists of the given reference data types that the session does not hold yet
    ''' (wsMain.GetReferenceData: rows of ID, Name and DataType) into cSession.ReferenceData, one
    ''' list per type; a type the server has no rows of gets an empty list.
    ''' </summary>
    Public Sub GetReferenceData(ByVal DataTypes() As wsReference.ReferenceDataType)
        If cSession.ReferenceData Is Nothing Then cSession.ReferenceData = New Dictionary(Of Integer, List(Of wsReference.ReferenceData))
        Dim lstMissing As New List(Of Integer)
        For Each eType As wsReference.ReferenceDataType In DataTypes
            If Not cSession.ReferenceData.ContainsKey(eType) AndAlso Not lstMissing.Contains(eType) Then lstMissing.Add(eType)
        Next
        If lstMissing.Count = 0 Then Exit Sub
        Dim ds As DataSet = oWS.GetReferenceData(lstMissing.ToArray(), cSession.DealerCode)
        For Each iType As Integer In lstMissing
            cSession.ReferenceData(iType) = New List(Of wsReference.ReferenceData)
        Next
        If ds Is Nothing Then Exit Sub
        For Each dt As DataTable In ds.Tables
            If Not dt.Columns.Contains("DataType") Then Continue For
            For Each dr As DataRow In dt.Rows
                Dim iType As Integer = CInt(dr("DataType"))
                If Not cSession.ReferenceData.ContainsKey(iType) Then Continue For
                cSession.ReferenceData(iType).Add(New wsReference.ReferenceData With {.ID = CInt(dr("ID")), .Name = dr("Name").ToString, .DataType = iType})
            Next
        Next
    End Sub

End Module
