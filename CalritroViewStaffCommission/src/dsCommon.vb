''' <summary>
''' The staff commission part's typed data set. dtdgvCommissionSetupBind holds the rows of the
''' product commission grid (frmProductCommissionSetup), in the order the form adds its values.
''' </summary>
<System.ComponentModel.DesignerCategory("code"), Serializable()> _
Public Class dsCommon
    Inherits DataSet

    Public Sub New()
        MyBase.New("dsCommon")
        Tables.Add(New dtdgvCommissionSetupBindDataTable)
    End Sub

    Public ReadOnly Property dtdgvCommissionSetupBind() As dtdgvCommissionSetupBindDataTable
        Get
            Return CType(Tables("dtdgvCommissionSetupBind"), dtdgvCommissionSetupBindDataTable)
        End Get
    End Property

    <Serializable()> _
    Public Class dtdgvCommissionSetupBindDataTable
        Inherits DataTable

        Public Sub New()
            MyBase.New("dtdgvCommissionSetupBind")
            Columns.Add("ProductName", GetType(String))
            Columns.Add("ProductCode", GetType(String))
            Columns.Add("NonConnectionCommission", GetType(String))
            Columns.Add("ConnectionCommission", GetType(String))
            Columns.Add("History", GetType(String))
            Columns.Add("ProductID", GetType(Integer))
            Columns.Add("EffectiveDate", GetType(Date))
            Columns.Add("ProductStaffCommissionID", GetType(Integer))
        End Sub

        ''' <summary>
        ''' Copy, Clone and GetChanges make their tables through this, so they stay of this type.
        ''' </summary>
        Protected Overrides Function CreateInstance() As DataTable
            Return New dtdgvCommissionSetupBindDataTable
        End Function
    End Class

End Class
