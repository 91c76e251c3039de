Option Compare Text

''' <summary>
''' The employee's access privileges that the main window checks by name (frmMain.14.vb imports
''' cAccessPrivilegeEmployee and reads cAccessPrivilege).
''' </summary>
Public Class cAccessPrivilegeEmployee

    ''' <summary>
    ''' Function IDs. Sales_Targets is the target set-up right (143, as frmMain.8.vb's
    ''' TargetSetupAllowed checks it).
    ''' </summary>
    Public Enum cAccessPrivilege
        Sales_Targets = 143
    End Enum
End Class
