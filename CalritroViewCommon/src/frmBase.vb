Option Compare Text

''' <summary>
''' The base of the client's forms. CalritroOwner (also read as SalestarOwner) is the form that
''' opened this one.
''' </summary>
Public Class frmBase
    Inherits Form

    Private mOwner As Form

    Public Sub New()
        MyBase.New()
    End Sub

    Public Sub New(ByVal isBuffered As Boolean)
        MyBase.New()
        Me.DoubleBuffered = isBuffered
    End Sub

    Public Property CalritroOwner() As Form
        Get
            Return mOwner
        End Get
        Set(ByVal value As Form)
            mOwner = value
        End Set
    End Property

    Public Property SalestarOwner() As Form
        Get
            Return mOwner
        End Get
        Set(ByVal value As Form)
            mOwner = value
        End Set
    End Property
End Class
