''' <summary>
''' Shows in a form the Note value of the row in a caller-supplied DataTable whose ConnectionID
''' matches a given ID. On load it sets the translated window title, then copies the note into the
''' rich text box, and any error appears in a message box.
''' </summary>
Public Class frmViewNote
    Dim dtConnection As DataTable
    Dim iConnectionID As Integer

    Public Sub New()
        'This calls is required by Windows Form Designer.
        InitializeComponent()
    End Sub
    ''' <summary>
    ''' The table and ID must come through this overload; after the parameterless one, the table is
    ''' Nothing, so DisplayNote fails and reports the error.
    ''' </summary>
    Public Sub New(ByRef ConenctionTable As DataTable, ByVal ConnectionID As Integer)
        'This calls is required by Windows Form Designer.
        InitializeComponent()
        dtConnection = ConenctionTable
        iConnectionID = ConnectionID
    End Sub

    Private Sub frmViewNote_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' IniSettings catches its own errors, so the note is still shown if translating the
            ' title fails.
            IniSettings()
            DisplayNote()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub IniSettings()
        Try
            Me.Text = Calritro.View.Common.mCommon.TranslateText(mCommon.GetResourceString("frmViewNote_Text"), "")
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
    Private Sub DisplayNote()
        ' An ID of 7 builds the filter " ConnectionID =7". Only the first current matching row is
        ' read, and no match throws on index 0, which is reported. Appending an empty string turns
        ' a null Note into text.
        Try
            'assign the Note found in database
            rtbNote.Text = dtConnection.Select(" ConnectionID =" & CStr(iConnectionID), Nothing, DataViewRowState.CurrentRows)(0).Item("Note") & ""
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
