''' <summary>
''' Layout and controls live entirely in the designer partial class.
''' </summary>
Public Class frmDuplicateNumbers

End Class
