Option Compare Text

''' <summary>
''' The product catalogue import of the main window's Import Product button: the product import
''' of Calritro.View.Utility.frmImportFile (the same screen the product search's Import opens,
''' ImportType Product). SelectedProductRow holds the rows a product search opened from it
''' hands back (frmProductSearchForChannels).
''' </summary>
Public Class frmProductCatalogueImport
    Inherits Calritro.View.Utility.frmImportFile

    Public Sub New()
        MyBase.New()
        Me.Name = "frmProductCatalogueImport"
        Me.ImportType = ImportExportTypes.Product
    End Sub

    ''' <summary>The product rows chosen in the product search.</summary>
    Public Property SelectedProductRow As DataRow()

End Class
