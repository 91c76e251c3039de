Option Compare Text

''' <summary>
''' The images of the presenters' import task lists, read from WinResourceFile.resx; an image
''' that is not there comes back as Nothing.
''' </summary>
Public Class WinResourceFile

    Private Shared ReadOnly oResourceManager As New Global.System.Resources.ResourceManager("Calritro.View.Common.WinResourceFile", GetType(WinResourceFile).Assembly)

    Public Shared ReadOnly Property checkbox() As System.Drawing.Bitmap
        Get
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

    Public Shared ReadOnly Property Inprogress() As System.Drawing.Bitmap
        Get
            Return CType(oResourceManager.GetObject("Inprogress"), System.Drawing.Bitmap)
        End Get
    End Property
End Class
