' Each property looks up its image by name, at every get, through one shared ResourceManager, and
' nothing is cached in this class. The plain properties cast the lookup directly, while the plus,
' minus and blank images go through Image16 so that a missing entry still yields a drawable
' bitmap.
Option Compare Text

''' <summary>
''' The images of the presenters' import task lists and the grids' row buttons, read from
''' WinResourceFile.resx; a task image that is not there comes back as Nothing, a 16x16 button image
''' as a blank one (the forms make new bitmaps of them).
''' </summary>
Public Class WinResourceFile

    ''' <summary>
    ''' The base name must match the embedded resource's manifest name; if it does not, the first
    ''' lookup throws MissingManifestResourceException rather than returning Nothing.
    ''' </summary>
    Private Shared ReadOnly oResourceManager As New Global.System.Resources.ResourceManager("Calritro.View.Common.WinResourceFile", GetType(WinResourceFile).Assembly)

    Public Shared ReadOnly Property checkbox() As System.Drawing.Bitmap
        Get
            ' GetObject gives Nothing for an absent name; an entry that is not a Bitmap makes
            ' CType throw InvalidCastException.
            Return CType(oResourceManager.GetObject("checkbox"), System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property checkbox_ok() As System.Drawing.Bitmap
        Get
            Return CType(oResourceManager.GetObject("checkbox_ok"), System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property checkbox_failed() As System.Drawing.Bitmap
        Get
            Return CType(oResourceManager.GetObject("checkbox_failed"), System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property ss_sub_close() As System.Drawing.Bitmap
        Get
            Return CType(oResourceManager.GetObject("ss_sub_close"), System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property ss_sub_ok() As System.Drawing.Bitmap
        Get
            Return CType(oResourceManager.GetObject("ss_sub_ok"), System.Drawing.Bitmap)
        End Get
    End Property

    Public Shared ReadOnly Property ss_sub_plus_16() As System.Drawing.Bitmap
        Get
            Return Image16("ss_sub_plus_16")
        End Get
    End Property

    Public Shared ReadOnly Property ss_sub_minus_16() As System.Drawing.Bitmap
        Get
            Return Image16("ss_sub_minus_16")
        End Get
    End Property

    Public Shared ReadOnly Property blank() As System.Drawing.Bitmap
        Get
            Return Image16("blank")
        End Get
    End Property

    Private Shared Function Image16(ByVal sName As String) As System.Drawing.Bitmap
        ' If() returns the resource when found, or else a fresh 16x16 bitmap on each call, which
        ' the caller then owns.
        Return If(CType(oResourceManager.GetObject(sName), System.Drawing.Bitmap), New System.Drawing.Bitmap(16, 16))
    End Function

    Public Shared ReadOnly Property Inprogress() As System.Drawing.Bitmap
        Get
            Return CType(oResourceManager.GetObject("Inprogress"), System.Drawing.Bitmap)
        End Get
    End Property
End Class
