Partial Class frmBaseNew

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmBaseNew))
        Me.SuspendLayout()
        '
        'pnlHead
        '
        Me.pnlHead.Size = New System.Drawing.Size(420, 33)
        '
        'frmBaseNew
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 14)
        Me.BackgroundImage = WinResourceFile._2
        Me.BackgroundImageLayout = My.MySettings.Default.BaseBackgroundImageLayout
        Me.ClientSize = New System.Drawing.Size(420, 282)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximumSize = New System.Drawing.Size(1366, 728)
        Me.Name = "frmBaseNew"
        Me.ResumeLayout(False)

    End Sub

End Class
