Option Compare Text

Namespace Salestar.Components

    ''' <summary>
    ''' The till's rounded-border panel under the name frmRetailNew's designers declare it by; it is
    ''' callarel's CustomPannel1 (Diameter, border drawn in the ForeColor).
    ''' </summary>
    Public Class CustomPannel
        Inherits CustomPannel1
    End Class
End Namespace

Namespace Calritro.Components

    ''' <summary>
    ''' The same panel under the name the designers create it by (frmRetailNew.Designer.vb).
    ''' </summary>
    Public Class CustomPannel
        Inherits Global.Calritro.View.Common.Salestar.Components.CustomPannel
    End Class
End Namespace
