Option Compare Text

''' <summary>
''' The tabbed shell that holds the main window (callarel's mCommon.oMain); MainForm is the main
''' window it shows.
''' </summary>
Public Class frmMainTabbed
    Inherits Form

    Public Property MainForm As Form
End Class
