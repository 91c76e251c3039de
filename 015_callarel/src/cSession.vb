''' <summary>
''' callarel's name for the session: files that import both Calritro.View.Common and
''' Calritro.View.StaffCommission (whose cSession also derives from Common's) read cSession here,
''' so the name is not ambiguous. All members are Common's shared ones.
''' </summary>
Public Class cSession
    Inherits Calritro.View.Common.cSession
End Class
