Option Compare Text

Imports Calritro.View.Presenter
Imports System.Data.SqlClient
Imports calritro.cardtransaction
Imports System.Text


''' <summary>
''' Form to preview email, sms and calling template
''' </summary>
Public Class frmCustomerCommunicationHistoryPreview
    Inherits frmBase

    #Region "Class variables / Enums"

    Public Enum CommunicationMediaType As Short
        None = 0
        Text = 1
        Email = 2
    End Enum

    Dim tCommunicationMediaType As CommunicationMediaType
    Dim mdsProspectDetails As DataSet
    Dim sMailTemplate As String
    Dim iDisplayingRowIndex As Integer = 0
    Dim bFoward As Boolean
    Private mifileStream As Byte()
    Private miMediaType As Integer
    Public filedata As Byte()
    Private mbCustomerScreen As Boolean
    Private mstrMediaContent As String

    #End Region

    #Region "Constructors"

    Public Sub New()
        InitializeComponent()

    End Sub

    Public Sub New(ByVal txtMailBody As String, ByVal dsProspectDetails As DataSet)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

        'store values passed and creat private copy for manipulation
        sMailTemplate = txtMailBody
        ' Navigation and token lookups use only this copy, so later changes to the caller's
        ' dataset do not show here. A Nothing dataset throws at this point.
        mdsProspectDetails = dsProspectDetails.Copy

    End Sub


    Public WriteOnly Property bCustomerScreen() As Boolean
        Set(ByVal value As Boolean)
            mbCustomerScreen = value
        End Set
    End Property

    Public WriteOnly Property strMediaContent() As String
        Set(ByVal value As String)
            mstrMediaContent = value
        End Set
    End Property

    ''' <summary>
    ''' Must be set before the form loads. DisplayConent reads this value, and with None it shows
    ''' nothing in either control.
    ''' </summary>
    Public WriteOnly Property SetCommunicationMediaType() As CommunicationMediaType

        Set(ByVal value As CommunicationMediaType)
            'assign value passed to private copy for manipulation
            tCommunicationMediaType = value

            'set screen elements based on the media type
            Select Case value
                Case CommunicationMediaType.None
                    pnlHeaderControls.Visible = False
                Case CommunicationMediaType.Email
                    pnlHeaderControls.Visible = True
                    wbContent.Visible = True
                    rtbContent.Visible = False
                Case CommunicationMediaType.Text
                    pnlHeaderControls.Visible = True
                    wbContent.Visible = False
                    rtbContent.Visible = True
            End Select

        End Set

    End Property

    #End Region

    #Region "Screen / Control functions"

    Private Sub frmCustomerCommunicationHistoryPreview_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' The customer screen shows the content passed in rather than a filled template. With
            ' the parameterless constructor the dataset is Nothing, so SetNavigationButtons
            ' disables both buttons.
            If mbCustomerScreen = True Then

                'show the media content passed
                DisplayConent(mstrMediaContent)
                'set navigation button state
                SetNavigationButtons()
            Else
                'check if data for preview is avaialble
                If (Not mdsProspectDetails Is Nothing _
        AndAlso Not mdsProspectDetails.Tables("tblProspectDetailList") Is Nothing _
        AndAlso (sMailTemplate.Length > 0) _
        AndAlso mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count > 0) Then

                    ' The index is still 0 here, so the first preview is always the first prospect
                    ' row.
                    Dim sEmailBody As String = ""

                    'genertae body for first customer
                    sEmailBody = GetNextContentToDisply(True)

                    'set email body in webbrowser
                    DisplayConent(sEmailBody)

                    'set current record as first record
                    iDisplayingRowIndex = 0

                    'set navigation button state
                    SetNavigationButtons()
                End If
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub btnNavigateBack_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateBack.Click

        ' Errors, including a row index out of range, end up in the message box, and the form
        ' stays open.
        Try
            'set cursor
            Me.Cursor = Cursors.WaitCursor

            'check if data for preview is avaialble
            If (Not mdsProspectDetails Is Nothing _
            AndAlso Not mdsProspectDetails.Tables("tblProspectDetailList") Is Nothing _
            AndAlso (sMailTemplate.Length > 0) _
            AndAlso mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count > 0) Then

                Dim sEmailBody As String = ""
                'set flag for backward navigation
                bFoward = False
                'genertae body for previous customer
                sEmailBody = GetNextContentToDisply(False)
                DisplayConent(sEmailBody)

                'set current record as previous record
                iDisplayingRowIndex = iDisplayingRowIndex - 1

                'set navigation button state
                SetNavigationButtons()
            End If


        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            'reset cursor
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnNavigateNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNavigateNext.Click

        Try

            'set cursor
            Me.Cursor = Cursors.WaitCursor

            'check if data for preview is avaialble
            If (Not mdsProspectDetails Is Nothing _
            AndAlso Not mdsProspectDetails.Tables("tblProspectDetailList") Is Nothing _
            AndAlso (sMailTemplate.Length > 0) _
            AndAlso mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count > 0) Then

                Dim sEmailBody As String = ""

                'set flag for selected forwarding
                bFoward = True

                'genertae body for next customer
                sEmailBody = GetNextContentToDisply(False)

                DisplayConent(sEmailBody)

                'set current record as next record
                iDisplayingRowIndex = iDisplayingRowIndex + 1

                'set navigation button state
                SetNavigationButtons()
            End If

        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        Finally
            'reset cursor
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click

        Me.Close()

    End Sub

    #End Region

    #Region "Helper Functions"

    ''' <summary>
    ''' Get string to display based on passed option
    ''' </summary>
    ''' <param name="bInitial">
    ''' True -> Initial diaplay content of mailing template 
    ''' False -> Depends on bFoward value
    ''' </param>
    ''' <returns>The string content to be displayed</returns>
    Private Function GetNextContentToDisply(ByVal bInitial As Boolean) As String

        Dim sGetNextContentToDisply As Object = ""

        ' bInitial ignores bFoward and rereads the current row.
        If bInitial = True Then
            'get content for current row i.e. at position pointed by iDisplayingRowIndex
            Dim drRecord As DataRow = mdsProspectDetails.Tables("tblProspectDetailList").Rows(iDisplayingRowIndex)
            sGetNextContentToDisply = GetOriginalString(drRecord)

        Else
            'get content for next or previous row based on bFoward value
            If bFoward Then
                'get content for next row 
                Dim drRecord As DataRow = mdsProspectDetails.Tables("tblProspectDetailList").Rows(iDisplayingRowIndex + 1)
                sGetNextContentToDisply = GetOriginalString(drRecord)
            Else
                'get content for previous row 
                Dim drRecord As DataRow = mdsProspectDetails.Tables("tblProspectDetailList").Rows(iDisplayingRowIndex - 1)
                sGetNextContentToDisply = GetOriginalString(drRecord)
            End If
        End If

        Return sGetNextContentToDisply

    End Function

    ''' <summary>
    ''' Enable/disable navigation buttons based on the displaying row index
    ''' </summary>
    Private Sub SetNavigationButtons()

        'disable both forward and back button,if there is only one record to preview
        If Not mdsProspectDetails Is Nothing _
        AndAlso Not mdsProspectDetails.Tables("tblProspectDetailList") Is Nothing _
        AndAlso mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count = 1 Then
            ' With one row there is nowhere to move, whatever the index is.
            btnNavigateBack.Enabled = False
            btnNavigateNext.Enabled = False

            'disable back button, if there are more than one record  to preview and currently showing first record
        ElseIf Not mdsProspectDetails Is Nothing _
       AndAlso Not mdsProspectDetails.Tables("tblProspectDetailList") Is Nothing _
       AndAlso mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count > 1 Then
            ' At index 0 only Back is turned off here. Next is turned on by the check below,
            ' because Count is above 1.
            If iDisplayingRowIndex = 0 Then
                btnNavigateBack.Enabled = False

                'disable next button, if there are more than one record  to preview and currently showing last record
            ElseIf iDisplayingRowIndex = mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count - 1 Then
                btnNavigateNext.Enabled = False
            End If

            If iDisplayingRowIndex > 0 Then
                btnNavigateBack.Enabled = True
            End If

            If iDisplayingRowIndex < mdsProspectDetails.Tables("tblProspectDetailList").Rows.Count - 1 Then
                btnNavigateNext.Enabled = True
            End If

        ElseIf mdsProspectDetails Is Nothing Then
            btnNavigateBack.Enabled = False
            btnNavigateNext.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Get actual content of mailing/sms/calling template by replacing the tokens with actuals values 
    ''' </summary>
    ''' <param name="dr">The Datarow from the Prospect Detailsdataset</param>
    Private Function GetOriginalString(ByVal dr As DataRow) As String

        Dim sOriginalString As String = ""
        Dim sTempValues As String = ""
        Dim arrResult(), arrResultNew() As String
        Dim sTempStr As String = ""
        Dim sAppend As String = ""
        arrResultNew = sMailTemplate.Split(vbCrLf)
        For Each aNewLine As String In arrResultNew
            sAppend = sAppend & aNewLine & " "
        Next

        ' Words are split on single spaces only, so line breaks stay inside words. For
        ' "Hi\r\n~Name" the prefix "Hi\r\n" is kept before the value.
        arrResult = sMailTemplate.Split(" ")

        For Each a As String In arrResult
            'check if current string is field name
            If a.Contains("~") Then
                ' Only the first tilde counts. Everything after it, including trailing
                ' punctuation, is taken as the column name. So "~Name," looks for a column "Name,"
                ' and, if none exists, the word is kept unchanged.
                Dim iTildaPosition As Integer = a.IndexOf("~")

                'get token value
                Dim sTokenValue As String = a.Substring(iTildaPosition + 1, (a.Length - 1 - iTildaPosition))

                'get text to be appeneded with value
                Dim sAppendText As String = ""

                If iTildaPosition > 0 Then
                    'get text to be appeneded with value
                    sAppendText = a.Substring(0, iTildaPosition)
                End If

                'get the value of the text inbetween tilda sign
                If Not mdsProspectDetails.Tables("tblProspectDetailList").Columns(sTokenValue) Is Nothing Then
                    ' Example: "Dear ~FirstName" with FirstName = "Ann" gives "Dear Ann ". A
                    ' DBNull value becomes a single space.
                    sOriginalString = sOriginalString & sAppendText & IIf(IsDBNull(dr(sTokenValue)), " ", dr(sTokenValue).ToString) & " "
                Else
                    sOriginalString = sOriginalString & a & " "
                End If

            Else
                ' Every word is followed by a space, so the result always ends with one trailing
                ' space.
                sOriginalString = sOriginalString & a & " "
            End If
        Next

        Return sOriginalString

    End Function

    ''' <summary>
    ''' Display passde content in respective control based on communication media type
    ''' </summary>
    ''' <param name="strToDisplay">The string to be displayed</param>
    Private Sub DisplayConent(ByVal strToDisplay As String)

        If tCommunicationMediaType = CommunicationMediaType.Email Then
            ' The string is rendered as HTML, so markup in the template or in prospect values
            ' takes effect.
            wbContent.DocumentText = strToDisplay
        ElseIf tCommunicationMediaType = CommunicationMediaType.Text Then
            rtbContent.Text = strToDisplay

            'If file data is there then show it
            If mbCustomerScreen = True Then
                mifileStream = filedata
                ' This replaces the text set just above. filedata must be set before the form
                ' loads, or GetString fails on Nothing. Bytes above 127 show as "?".
                rtbContent.Text = Encoding.ASCII.GetString(mifileStream)

            End If
        End If
    End Sub


    #End Region


End Class
