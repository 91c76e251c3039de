''' <summary>
''' Item object for list controls that pairs display text with an integer ID, an optional extra ID
''' and text field, and an arbitrary attached object. ToString returns the display text, which is
''' what such controls show for the item.
''' </summary>
Public Class cListItems
    Private mstrValue As String
    Private mintID As Integer
    Private mintExtraID As Integer
    Private mstrField1 As String
    Private moItemData As Object
    ''' <summary>
    ''' Leaves every field at its default: Nothing for the text and object fields, 0 for both IDs.
    ''' </summary>
    Public Sub New()

    End Sub
    ''' <summary>
    ''' ExtraID, Field1 and ItemData keep their defaults here and can only be set through their
    ''' properties.
    ''' </summary>
    Public Sub New(ByVal strValue As String, ByVal intID As Integer)
        mstrValue = strValue
        mintID = intID
    End Sub
    Public Sub New(ByVal strValue As String, ByVal intID As Integer, ByVal strField1 As String)
        mstrValue = strValue
        mintID = intID
        mstrField1 = strField1
    End Sub
    Public Property Value() As String
        Get
            Return mstrValue
        End Get
        Set(ByVal value As String)
            mstrValue = value
        End Set
    End Property
    Public Property ID() As Integer
        Get
            Return mintID
        End Get
        Set(ByVal value As Integer)
            mintID = value
        End Set
    End Property
    Public Property ExtraID() As Integer
        Get
            Return mintExtraID
        End Get
        Set(ByVal value As Integer)
            mintExtraID = value
        End Set
    End Property
    Public Property Field1() As String
        Get
            Return mstrField1
        End Get
        Set(ByVal value As String)
            mstrField1 = value
        End Set
    End Property
    Public Property ItemData() As Object
        Get
            Return moItemData
        End Get
        Set(ByVal value As Object)
            moItemData = value
        End Set
    End Property
    ''' <summary>
    ''' Returns Value, or Nothing if unset; for example, New cListItems("Red", 3) displays as Red.
    ''' </summary>
    Public Overrides Function ToString() As String
        ToString = mstrValue
    End Function
End Class
