''' <summary>
''' Shows query text from the rows of tblBaseQuery one at a time in txtQuery. It inherits frmBase's
''' test/live background. On Load it calls BindData, then shows row 0's QueryText if dsResult has
''' that table with at least one row, and otherwise clears the box. GetCurrentRowContent picks the
''' row at, after or before iDisplayingRowIndex, and GetQueryText reads its QueryText column. Errors
''' in these helpers appear in a message box instead of propagating.
''' </summary>
Public Class frmBaseQuery

    Inherits frmBase

    Private Const strBaseQueryTable As String = "tblBaseQuery"

    ''' <summary>
    ''' Direction flag, read only when GetCurrentRowContent is called with bInitial False: True
    ''' takes the next row, False takes the previous one.
    ''' </summary>
    Private bFoward As Boolean = False

    ''' <summary>
    ''' Zero-based index of the row currently displayed, used as the base for the ±1 offsets in
    ''' GetCurrentRowContent.
    ''' </summary>
    Private iDisplayingRowIndex As Integer = 0

    Private dsResult As DataSet

    Public Sub New()

        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Private Sub btnNavigateBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateBack.Click
    End Sub

    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub frmBaseQuery_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            BindData()
            ' Tables(name) returns Nothing for an unknown table name, so each check here is
            ' reached without throwing.
            If Not (dsResult Is Nothing OrElse dsResult.Tables(strBaseQueryTable) Is Nothing OrElse dsResult.Tables(strBaseQueryTable).Rows.Count <= 0) Then
                ViewCurrentText(GetCurrentRowContent(True))
                ' Resets to 0 because the initial load always displays the first row.
                iDisplayingRowIndex = 0
            Else
                ViewCurrentText("")
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub BindData()
        Try
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    Private Sub ViewCurrentText(ByVal strText As String)
        Try
            Me.txtQuery.Text = strText
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub SetNavigationButton()
        If Not (dsResult Is Nothing OrElse dsResult.Tables(strBaseQueryTable) Is Nothing OrElse dsResult.Tables(strBaseQueryTable).Rows.Count <= 0) Then
            ' Single-line If: index 0 disables Back, the last index disables Next, and any other
            ' index exits with both buttons unchanged. For example, with 3 rows, index 2 disables
            ' Next.
            If iDisplayingRowIndex = 0 Then btnNavigateBack.Enabled = False Else If iDisplayingRowIndex = dsResult.Tables(strBaseQueryTable).Rows.Count - 1 Then btnNavigateNext.Enabled = False Else Exit Sub
        Else
            btnNavigateBack.Enabled = False
            btnNavigateNext.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' For example, at index 2 with bFoward False, row 1 is read. An index outside 0 to Count−1
    ''' throws; the error is shown, and the function returns Nothing.
    ''' </summary>
    Private Function GetCurrentRowContent(ByVal bInitial As Boolean) As String
        Try
            Dim strQuery As Object = ""
            If bInitial Then
                strQuery = GetQueryText(dsResult.Tables(strBaseQueryTable).Rows(iDisplayingRowIndex))
            Else
                If bFoward Then
                    strQuery = GetQueryText(dsResult.Tables(strBaseQueryTable).Rows(iDisplayingRowIndex + 1))
                Else
                    strQuery = GetQueryText(dsResult.Tables(strBaseQueryTable).Rows(iDisplayingRowIndex - 1))
                End If
            End If
            Return strQuery
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function

    Private Function GetQueryText(ByVal dr As DataRow) As String
        Try
            ' ToString turns a DBNull value into an empty string.
            Return dr("QueryText").ToString
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Function


End Class
