Namespace My.Resources

    ''' <summary>
    ''' The resource manager of My.Resources. The icons that the price book screens turn into
    ''' bitmaps when they are built (frmPriceBookSetUp, frmSellingPriceBookSetup: the group +/-,
    ''' blank, delete and add cells) are not in Resources.resx, whose images cannot be built here: a
    ''' blank 16x16 placeholder stands for each until the resx has them.
    ''' </summary>
    Friend Class PlaceholderResourceManager
        Inherits Global.System.Resources.ResourceManager

        Private Shared ReadOnly PlaceholderNames As String() = {"ss_sub_plus_16", "ss_sub_minus_16", "blank", "delete2", "add"}

        Public Sub New(ByVal baseName As String, ByVal assembly As Global.System.Reflection.Assembly)
            MyBase.New(baseName, assembly)
        End Sub

        Public Overrides Function GetObject(ByVal name As String, ByVal culture As Global.System.Globalization.CultureInfo) As Object
            Dim obj As Object = MyBase.GetObject(name, culture)
            If obj Is Nothing AndAlso Global.System.Array.IndexOf(PlaceholderNames, name) >= 0 Then Return New Global.System.Drawing.Bitmap(16, 16)
            Return obj
        End Function

        Public Overrides Function GetObject(ByVal name As String) As Object
            Return GetObject(name, Nothing)
        End Function
    End Class

End Namespace
