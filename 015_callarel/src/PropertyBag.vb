Imports System.ComponentModel

''' <summary>
''' One property that a PropertyBag shows in a PropertyGrid: its name, the full name of its type
''' ("System.String"), the category it is listed under and its description.
''' </summary>
Public Class PropertySpec
    Private mName As String
    Private mTypeName As String
    Private mCategory As String
    Private mDescription As String

    Public Sub New(ByVal name As String, ByVal typeName As String, ByVal category As String, ByVal description As String)
        mName = name
        mTypeName = typeName
        mCategory = category
        mDescription = description
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return mName
        End Get
    End Property

    Public ReadOnly Property TypeName() As String
        Get
            Return mTypeName
        End Get
    End Property

    Public ReadOnly Property Category() As String
        Get
            Return mCategory
        End Get
    End Property

    Public ReadOnly Property Description() As String
        Get
            Return mDescription
        End Get
    End Property
End Class

''' <summary>
''' The property a PropertyBag is asked for or given, and its value: a GetValue handler sets Value,
''' a SetValue handler reads it.
''' </summary>
Public Class PropertySpecEventArgs
    Inherits EventArgs

    Private mProperty As PropertySpec
    Private mValue As Object

    Public Sub New(ByVal [property] As PropertySpec, ByVal value As Object)
        mProperty = [property]
        mValue = value
    End Sub

    Public ReadOnly Property [Property]() As PropertySpec
        Get
            Return mProperty
        End Get
    End Property

    Public Property Value() As Object
        Get
            Return mValue
        End Get
        Set(ByVal value As Object)
            mValue = value
        End Set
    End Property
End Class

''' <summary>
''' An object whose properties are the PropertySpecs in Properties, for a PropertyGrid's
''' SelectedObject. The bag holds no values: each read raises GetValue, each edit SetValue.
''' </summary>
Public Class PropertyBag
    Implements ICustomTypeDescriptor

    Private mProperties As New List(Of PropertySpec)

    Public Event GetValue As PropertySpecEventHandler
    Public Event SetValue As PropertySpecEventHandler

    Public ReadOnly Property Properties() As List(Of PropertySpec)
        Get
            Return mProperties
        End Get
    End Property

    Protected Overridable Sub OnGetValue(ByVal e As PropertySpecEventArgs)
        RaiseEvent GetValue(Me, e)
    End Sub

    Protected Overridable Sub OnSetValue(ByVal e As PropertySpecEventArgs)
        RaiseEvent SetValue(Me, e)
    End Sub

    Public Function GetProperties(ByVal attributes() As Attribute) As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Dim lDescriptors As New List(Of PropertyDescriptor)
        For Each oSpec As PropertySpec In mProperties
            lDescriptors.Add(New PropertySpecDescriptor(Me, oSpec))
        Next
        Return New PropertyDescriptorCollection(lDescriptors.ToArray())
    End Function

    Public Function GetProperties() As PropertyDescriptorCollection Implements ICustomTypeDescriptor.GetProperties
        Return GetProperties(New Attribute() {})
    End Function

    Public Function GetPropertyOwner(ByVal pd As PropertyDescriptor) As Object Implements ICustomTypeDescriptor.GetPropertyOwner
        Return Me
    End Function

    Public Function GetAttributes() As AttributeCollection Implements ICustomTypeDescriptor.GetAttributes
        Return TypeDescriptor.GetAttributes(Me, True)
    End Function

    Public Function GetClassName() As String Implements ICustomTypeDescriptor.GetClassName
        Return TypeDescriptor.GetClassName(Me, True)
    End Function

    Public Function GetComponentName() As String Implements ICustomTypeDescriptor.GetComponentName
        Return TypeDescriptor.GetComponentName(Me, True)
    End Function

    Public Function GetConverter() As TypeConverter Implements ICustomTypeDescriptor.GetConverter
        Return TypeDescriptor.GetConverter(Me, True)
    End Function

    Public Function GetDefaultEvent() As EventDescriptor Implements ICustomTypeDescriptor.GetDefaultEvent
        Return TypeDescriptor.GetDefaultEvent(Me, True)
    End Function

    Public Function GetDefaultProperty() As PropertyDescriptor Implements ICustomTypeDescriptor.GetDefaultProperty
        Return Nothing
    End Function

    Public Function GetEditor(ByVal editorBaseType As Type) As Object Implements ICustomTypeDescriptor.GetEditor
        Return TypeDescriptor.GetEditor(Me, editorBaseType, True)
    End Function

    Public Function GetEvents(ByVal attributes() As Attribute) As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, attributes, True)
    End Function

    Public Function GetEvents() As EventDescriptorCollection Implements ICustomTypeDescriptor.GetEvents
        Return TypeDescriptor.GetEvents(Me, True)
    End Function

    ''' <summary>
    ''' One PropertySpec as the PropertyGrid sees it: its value is asked of the bag.
    ''' </summary>
    Private Class PropertySpecDescriptor
        Inherits PropertyDescriptor

        Private mBag As PropertyBag
        Private mSpec As PropertySpec

        Public Sub New(ByVal bag As PropertyBag, ByVal spec As PropertySpec)
            MyBase.New(spec.Name, New Attribute() {New CategoryAttribute(spec.Category), New DescriptionAttribute(spec.Description)})
            mBag = bag
            mSpec = spec
        End Sub

        Public Overrides ReadOnly Property ComponentType() As Type
            Get
                Return mBag.GetType()
            End Get
        End Property

        Public Overrides ReadOnly Property IsReadOnly() As Boolean
            Get
                Return False
            End Get
        End Property

        Public Overrides ReadOnly Property PropertyType() As Type
            Get
                Return Type.GetType(mSpec.TypeName)
            End Get
        End Property

        Public Overrides Function CanResetValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Sub ResetValue(ByVal component As Object)
        End Sub

        Public Overrides Function ShouldSerializeValue(ByVal component As Object) As Boolean
            Return False
        End Function

        Public Overrides Function GetValue(ByVal component As Object) As Object
            Dim e As New PropertySpecEventArgs(mSpec, Nothing)
            mBag.OnGetValue(e)
            Return e.Value
        End Function

        Public Overrides Sub SetValue(ByVal component As Object, ByVal value As Object)
            mBag.OnSetValue(New PropertySpecEventArgs(mSpec, value))
            OnValueChanged(component, EventArgs.Empty)
        End Sub
    End Class
End Class

''' <summary>
''' A PropertyBag that keeps its values itself, by property name: frmIdentityCheck fills it with
''' the customer's details and reads back what was edited in the grid.
''' </summary>
Public Class PropertyTable
    Inherits PropertyBag

    Private mValues As New Hashtable

    Default Public Property Item(ByVal key As String) As Object
        Get
            Return mValues(key)
        End Get
        Set(ByVal value As Object)
            mValues(key) = value
        End Set
    End Property

    Protected Overrides Sub OnGetValue(ByVal e As PropertySpecEventArgs)
        e.Value = mValues(e.Property.Name)
        MyBase.OnGetValue(e)
    End Sub

    Protected Overrides Sub OnSetValue(ByVal e As PropertySpecEventArgs)
        mValues(e.Property.Name) = e.Value
        MyBase.OnSetValue(e)
    End Sub
End Class
