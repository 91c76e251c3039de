''' <summary>
''' A progress window whose message label can be set from any thread. Setting CustomMessage shows
''' the label for non-blank text and hides it for empty or all-space text. When called off the UI
''' thread, the text and visibility setters re-run themselves on the UI thread through Invoke.
''' WndProc drops the system Close command (WM_SYSCOMMAND with SC_CLOSE) and caption clicks
''' (WM_NCLBUTTONDOWN with HTCAPTION), so the user can neither close nor drag the window.
''' </summary>
Public Class frmProgress
#Region " Contructor "
    Sub New()
        InitializeComponent()
    End Sub
    Sub New(ByVal sName As String, ByVal iNew As Integer)
        InitializeComponent()
    End Sub
#End Region

#Region " Custom Methods "
    Public Delegate Sub SetTextDeleagte(ByVal text As String)
    Public Delegate Sub SetVisibleDeleagte(ByVal visible As Boolean)

    Public WriteOnly Property CustomMessage() As String
        Set(ByVal Value As String)
            SetText(Value)
            If Value.Trim.Length > 0 Then
                SetVisible(True)
            Else
                SetVisible(False)
            End If
        End Set
    End Property
    Private Sub SetText(ByVal text As String)
        If lblCustomMessage.InvokeRequired Then
            Dim st As New SetTextDeleagte(AddressOf SetText)
            Me.Invoke(st, New Object() {text})
        Else
            lblCustomMessage.Text = text
        End If
    End Sub

    Private Sub SetVisible(ByVal visible As Boolean)
        If lblCustomMessage.InvokeRequired Then
            Dim st As New SetVisibleDeleagte(AddressOf SetVisible)
            Me.Invoke(st, New Object() {visible})
        Else
            lblCustomMessage.Visible = visible
        End If
    End Sub
#End Region

#Region " Events (Facilities) "
    Protected Overrides Sub WndProc(ByRef m As System.Windows.Forms.Message)
        If m.Msg = &H112 And m.WParam.ToInt32 = &HF060 Then
            'do nothing
        ElseIf m.Msg = &HA1 And m.WParam.ToInt32 = 2 Then
            'do nothing
        Else
            MyBase.WndProc(m)
        End If
    End Sub
#End Region


End Class
