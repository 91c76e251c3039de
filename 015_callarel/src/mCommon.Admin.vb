Option Compare Text

''' <summary>
''' Members of Calritro.View.Common.mCommon that the administration screens call through
''' callarel's own mCommon.
''' </summary>
Partial Public Module mCommon

    ''' <summary>
    ''' Common's column builder. callarel's BoolColumn is Common's CheckColumn and its IconOnlyColumn
    ''' an ImageColumn (blank where there is no image): Common builds no column for those two values.
    ''' </summary>
    Public Function AddDataGridViewColumn(ByVal HeaderText As String, ByVal FieldName As String, Optional ByVal Width As Integer = 0, Optional ByVal Alignment As DataGridViewContentAlignment = DataGridViewContentAlignment.NotSet, Optional ByVal [ReadOnly] As Boolean = True, Optional ByVal ColumnType As GridColumnType = GridColumnType.TextColumn, Optional ByVal sFormat As String = "", Optional ByVal ilIcons As ImageList = Nothing, Optional ByVal DataList As DataView = Nothing, Optional ByVal DisplayMember As String = "", Optional ByVal ValueMember As String = "", Optional ByVal SortMode As DataGridViewColumnSortMode = DataGridViewColumnSortMode.Automatic, Optional ByVal DefaultNewRowValue As Object = 0, Optional ByVal cmsContextMenuStrip As ContextMenuStrip = Nothing, Optional ByVal IsFrozen As Boolean = False, Optional ByVal DispalyIndex As Integer = -1, Optional ByVal IsVisible As Boolean = True, Optional ByVal MaxLengthofTextBox As Integer = 0, Optional ByVal defualtImage As Image = Nothing, Optional ByVal IsWrapText As Boolean = False) As DataGridViewColumn
        Dim eColumnType As Calritro.View.Common.mCommon.GridColumnType = CType(ColumnType, Calritro.View.Common.mCommon.GridColumnType)
        If ColumnType = GridColumnType.BoolColumn Then eColumnType = Calritro.View.Common.mCommon.GridColumnType.CheckColumn
        If ColumnType = GridColumnType.IconOnlyColumn Then eColumnType = Calritro.View.Common.mCommon.GridColumnType.ImageColumn
        Dim oColumn As DataGridViewColumn = Calritro.View.Common.mCommon.AddDataGridViewColumn(HeaderText, FieldName, Width, Alignment, [ReadOnly], eColumnType, sFormat, ilIcons, DataList, DisplayMember, ValueMember, SortMode, DefaultNewRowValue, cmsContextMenuStrip, IsFrozen, DispalyIndex, IsVisible, MaxLengthofTextBox, defualtImage, IsWrapText)
        ' An icon column leaves the cells without an image blank.
        If ColumnType = GridColumnType.IconOnlyColumn Then oColumn.DefaultCellStyle.NullValue = Nothing
        If ColumnType = GridColumnType.IconOnlyColumn Then oColumn.CellTemplate = New BlankImageCell
        Return oColumn
    End Function

    ''' <summary>
    ''' An image cell that shows its style's NullValue image, or nothing, where the row holds no image
    ''' (DBNull, or the new row), as Windows Forms does; Mono's cell converts the empty value and
    ''' fails to paint.
    ''' </summary>
    Friend Class BlankImageCell
        Inherits DataGridViewImageCell

        Private Shared ReadOnly imgBlank As Image = New Bitmap(1, 1)

        Protected Overrides Function GetFormattedValue(ByVal value As Object, ByVal rowIndex As Integer, ByRef cellStyle As DataGridViewCellStyle, ByVal valueTypeConverter As System.ComponentModel.TypeConverter, ByVal formattedValueTypeConverter As System.ComponentModel.TypeConverter, ByVal context As DataGridViewDataErrorContexts) As Object
            If value Is Nothing OrElse IsDBNull(value) Then Return If(TryCast(cellStyle.NullValue, Image), imgBlank)
            Return MyBase.GetFormattedValue(value, rowIndex, cellStyle, valueTypeConverter, formattedValueTypeConverter, context)
        End Function
    End Class

    ''' <summary>
    ''' The items of a web-service list as one table named after the array's element type, one
    ''' column per public property of that type (Nothing when there is no list); an enum's column
    ''' holds its names, as the screens compare them ("ObjectState = 'Modified'").
    ''' </summary>
    Public Function ToDataSet(ByVal arrItems As Array) As DataSet
        If arrItems Is Nothing Then Return Nothing
        Dim oType As Type = arrItems.GetType().GetElementType()
        Dim arrProperties As Reflection.PropertyInfo() = oType.GetProperties(Reflection.BindingFlags.Instance Or Reflection.BindingFlags.Public).Where(Function(p) p.GetIndexParameters().Length = 0).ToArray()
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(oType.Name)
        For Each oProperty As Reflection.PropertyInfo In arrProperties
            Dim oColumnType As Type = If(Nullable.GetUnderlyingType(oProperty.PropertyType), oProperty.PropertyType)
            If oColumnType.IsEnum Then oColumnType = GetType(String)
            If Not (oColumnType.IsPrimitive OrElse oColumnType Is GetType(String) OrElse oColumnType Is GetType(Decimal) OrElse oColumnType Is GetType(DateTime)) Then oColumnType = GetType(Object)
            tbl.Columns.Add(oProperty.Name, oColumnType)
        Next
        For Each oItem As Object In arrItems
            If oItem Is Nothing Then Continue For
            Dim dr As DataRow = tbl.NewRow()
            For Each oProperty As Reflection.PropertyInfo In arrProperties
                dr(oProperty.Name) = If(oProperty.GetValue(oItem, Nothing), DBNull.Value)
            Next
            tbl.Rows.Add(dr)
        Next
        Return ds
    End Function
End Module
