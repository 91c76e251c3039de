' Value sets for control, data-type, query, filter and import choices, all stored as Short except
' ImportActions, which uses Integer; none has any logic.
#Region "enums"

Public Enum ControlType As Short
    ComboBox = 1
    TextBox = 2
    DatePicker = 3
    CheckBox = 5
End Enum

Public Enum DataType As Short
    None = 0
    Alpha = 1
    Numeric = 2
    AlphaNumeric = 3
    Bool = 4
    Currency = 5
    [Float] = 6
    DateTime = 7
    CardType = 8
    BillType = 9
    MonthYear = 10
    ''' <summary>
    ''' Text and LongText are aliases of Alpha (1) and AlphaNumeric (3), so ToString on the value 1
    ''' or 3 may return either name.
    ''' </summary>
    Text = Alpha
    LongText = AlphaNumeric
End Enum

Public Enum CheckBoxes As Short
    Phone = -1
    Mail = -2
    Fax = -3
    Text = -4
    Post = -5
End Enum

Public Enum BaseQueryType As Short
    None = -1
    Both = 0
    Customer = 1
    Lead = 2
    Opportunity = 3
End Enum

Public Enum FilterSection As Short
    None
    CustomerInformation
    PastSales
    PastMailing
End Enum

Public Enum ImportActions As Integer
    Ignore = 0
    View = 1
    Reject = 2
    Replace = 3
End Enum

#End Region
