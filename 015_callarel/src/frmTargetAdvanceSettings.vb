' Shows one month of a target row and lets the user edit that month's target days. Before showing
' the form, the caller sets Month, ObjectTypeID and OwnerName and passes a DataRow to Target. On
' load, the form picks the row's columns for the chosen month: the three-letter month name (such
' as "Jan") holds the amount, and the same name with a "Days" prefix holds the days. OK writes the
' edited days back into that same DataRow object, so the caller sees the change without a return
' value. Closing the form then resets the properties and text boxes.
Option Compare Text

Imports Calritro.View.Common

Public Class frmTargetAdvanceSettings

    Private iOwnerID As Integer
    Public Property OwnerID() As Integer
        Get
            Return iOwnerID
        End Get
        Set(ByVal value As Integer)
            iOwnerID = value
        End Set
    End Property

    Private iMonth As Integer
    Public Property Month() As Integer
        Get
            Return iMonth
        End Get
        Set(ByVal value As Integer)
            iMonth = value
        End Set
    End Property

    Private iObjectTypeID As Integer
    Public Property ObjectTypeID() As Integer
        Get
            Return iObjectTypeID
        End Get
        Set(ByVal value As Integer)
            iObjectTypeID = value
        End Set
    End Property

    Private strOwnerName As String
    Public Property OwnerName() As String
        Get
            Return strOwnerName
        End Get
        Set(ByVal value As String)
            strOwnerName = value
        End Set
    End Property

    ''' <summary>
    ''' Row set by Target; it must be assigned before Load runs, because every month lookup indexes
    ''' it by column name.
    ''' </summary>
    Private drTarget As DataRow


    Private iTargetType As Integer
    Public Property TargetType() As Integer
        Get
            Return iTargetType
        End Get
        Set(ByVal value As Integer)
            iTargetType = value
        End Set
    End Property

    ''' <summary>
    ''' Resets every property and both text boxes so a reused instance starts blank; drTarget is
    ''' left as is and is replaced by the next Target call. This runs after btnOk has already saved
    ''' the days, so clearing txtTargetDays here loses nothing.
    ''' </summary>
    Private Sub frmTargetAdvanceSettings_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        iObjectTypeID = 0
        iOwnerID = 0
        iMonth = 0
        strOwnerName = ""
        txtTarget.Text = ""
        txtTargetDays.Text = ""
        iTargetType = 0
    End Sub

    ''' <summary>
    ''' Every step after the title relies on iMonth, and the amount and days steps also need
    ''' drTarget. A missing row or an absent column throws here, the message box is shown, and the
    ''' steps after the failing one are skipped. A month outside 1 to 12 matches no case, so the
    ''' labels and boxes keep their designer values.
    ''' </summary>
    Private Sub frmTargetAdvanceSettings_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("target advanced settings", "")
            SetObjectName()
            SetMonth()
            SetOwnerName()
            SetTargetAmount()
            DisplayTargetDays()
            ' The amount is display only; SetTargetDays is the only write-back, and it writes days
            ' alone.
            txtTarget.ReadOnly = True
            txtTargetDays.Focus()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub

    ''' <summary>
    ''' Only the reference is stored. Edits later made through drTarget change the caller's row
    ''' object, whether or not ByRef is used.
    ''' </summary>
    Public Sub Target(ByRef dr As DataRow)
        drTarget = dr
    End Sub

    ''' <summary>
    ''' Only types 4 and 1 relabel the owner caption; any other value keeps the label's designer
    ''' text.
    ''' </summary>
    Private Sub SetObjectName()
        Select Case iObjectTypeID
            Case 4
                lblOwnerName.Text = "Site:"
            Case 1
                lblOwnerName.Text = "Employee:"
        End Select
    End Sub

    ''' <summary>
    ''' Month names are fixed English strings and are not passed through TranslateText, unlike the
    ''' form title.
    ''' </summary>
    Private Sub SetMonth()
        Select Case iMonth
            Case 1
                lblMonth.Text = "January"
            Case 2
                lblMonth.Text = "February"
            Case 3
                lblMonth.Text = "March"
            Case 4
                lblMonth.Text = "April"
            Case 5
                lblMonth.Text = "May"
            Case 6
                lblMonth.Text = "June"
            Case 7
                lblMonth.Text = "July"
            Case 8
                lblMonth.Text = "August"
            Case 9
                lblMonth.Text = "September"
            Case 10
                lblMonth.Text = "October"
            Case 11
                lblMonth.Text = "November"
            Case 12
                lblMonth.Text = "December"
        End Select
    End Sub

    Private Sub SetOwnerName()
        tblName.Text = strOwnerName
    End Sub

    ''' <summary>
    ''' Writes the text box into the "Days" column for iMonth. Empty text becomes 0. Other text goes
    ''' through CInt, so "12" with month 3 stores 12 in DaysMar and "12.6" stores 13. Non-numeric
    ''' text throws, and the row is left unchanged for that month.
    ''' </summary>
    Private Sub SetTargetDays()
        Select Case iMonth
            Case 1
                drTarget("DaysJan") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 2
                drTarget("DaysFeb") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 3
                drTarget("DaysMar") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 4
                drTarget("DaysApr") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 5
                drTarget("DaysMay") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 6
                drTarget("DaysJun") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 7
                drTarget("DaysJul") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 8
                drTarget("DaysAug") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 9
                drTarget("DaysSep") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 10
                drTarget("DaysOct") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 11
                drTarget("DaysNov") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
            Case 12
                drTarget("DaysDec") = CInt(IIf(txtTargetDays.Text = "", 0, txtTargetDays.Text))
        End Select
    End Sub

    ''' <summary>
    ''' A DBNull column is shown as 0. A stored value is turned into text by implicit conversion, so
    ''' DaysJan = 20 displays as "20".
    ''' </summary>
    Private Sub DisplayTargetDays()
        Select Case iMonth
            Case 1
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysJan")), 0, drTarget("DaysJan"))
            Case 2
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysFeb")), 0, drTarget("DaysFeb"))
            Case 3
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysMar")), 0, drTarget("DaysMar"))
            Case 4
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysApr")), 0, drTarget("DaysApr"))
            Case 5
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysMay")), 0, drTarget("DaysMay"))
            Case 6
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysJun")), 0, drTarget("DaysJun"))
            Case 7
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysJul")), 0, drTarget("DaysJul"))
            Case 8
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysAug")), 0, drTarget("DaysAug"))
            Case 9
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysSep")), 0, drTarget("DaysSep"))
            Case 10
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysOct")), 0, drTarget("DaysOct"))
            Case 11
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysNov")), 0, drTarget("DaysNov"))
            Case 12
                txtTargetDays.Text = IIf(IsDBNull(drTarget("DaysDec")), 0, drTarget("DaysDec"))
        End Select
    End Sub

    ''' <summary>
    ''' The currency symbol is prefixed to the raw CStr of the month's amount, with no number
    ''' formatting. For example, "$" and Feb = 1500 give "$1500", and DBNull gives "$0".
    ''' </summary>
    Private Sub SetTargetAmount()
        Select Case iMonth
            Case 1
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Jan")), 0, drTarget("Jan")))
            Case 2
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Feb")), 0, drTarget("Feb")))
            Case 3
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Mar")), 0, drTarget("Mar")))
            Case 4
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Apr")), 0, drTarget("Apr")))
            Case 5
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("May")), 0, drTarget("May")))
            Case 6
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Jun")), 0, drTarget("Jun")))
            Case 7
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Jul")), 0, drTarget("Jul")))
            Case 8
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Aug")), 0, drTarget("Aug")))
            Case 9
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Sep")), 0, drTarget("Sep")))
            Case 10
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Oct")), 0, drTarget("Oct")))
            Case 11
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Nov")), 0, drTarget("Nov")))
            Case 12
                txtTarget.Text = cSession.CurrencySymbol & CStr(IIf(IsDBNull(drTarget("Dec")), 0, drTarget("Dec")))
        End Select
    End Sub

    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Try
            ' Saving must come before Close, because FormClosing clears txtTargetDays. If the
            ' conversion throws, Close is never reached, so the form stays open with the user's
            ' text for correction.
            SetTargetDays()
            Me.Close()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
        End Try
    End Sub
End Class
