' Builds a CSV enquiry for a set of connection ids and either saves it to a chosen path or emails
' it to the service provider's query address. The caller must set SelectedConnections,
' ServiceProvider and ServiceProviderData before showing the form, because loading reads the
' provider row to decide whether email is available. Save/Send runs validation, then fetches the
' enquiry data from the web service, writes the CSV and finally sends or confirms it. The fields
' dsEnquiryWithNetwork and sFilePath carry the data set and the file path between those steps.
' Option Compare Text makes the string comparisons here case-insensitive.
Option Compare Text

Imports Calritro.View.Common
Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cCommon
Imports Calritro.View.Common.GlobalConstants
Imports Calritro.View.Common.cSession
Imports System.Text
Imports Calritro.View.Common.ConnectionWebService
Imports System.IO
Imports Calritro.View.Common.mCommon

''' <summary>
'''  form to take export enquiry information
''' </summary>
Public Class frmCommissionDisputeEnquiry

#Region "Properties"

    ''' <summary>
    ''' Connection ids that are joined into a comma-separated list and sent with the enquiry
    ''' request.
    ''' </summary>
    Private iSelectedConnections As Integer()
    ''' <summary>
    ''' property used to get selected connection ids
    ''' </summary> 
    Public Property SelectedConnections() As Integer()
        Get
            Return iSelectedConnections
        End Get
        Set(ByVal value As Integer())
            iSelectedConnections = value
        End Set
    End Property

    Private iServiceProviderID As Integer
    ''' <summary>
    ''' Property used to get active service provider id
    ''' </summary> 
    Public Property ServiceProvider() As Integer
        Get
            Return iServiceProviderID
        End Get
        Set(ByVal value As Integer)
            iServiceProviderID = value
        End Set
    End Property

    ''' <summary>
    ''' Provider row whose Name, QueryMethodID and QueryEMail columns this form reads.
    ''' </summary>
    Private drServiceProvider As DataRow
    ''' <summary>
    ''' Property used to get active service provider data 
    ''' </summary> 
    Public Property ServiceProviderData() As DataRow
        Get
            Return drServiceProvider
        End Get
        Set(ByVal value As DataRow)
            drServiceProvider = value
        End Set
    End Property

    ''' <summary>
    ''' Filled by LoadData and read by CreateCSV, so it is only valid after LoadData has run in the
    ''' same save.
    ''' </summary>
    Private dsEnquiryWithNetwork As DataSet
    ''' <summary>
    ''' Output path set by CreateCSV and used by SaveSend as the email attachment.
    ''' </summary>
    Private sFilePath As String

#End Region

#Region "Form Events"
    Private Sub frmCommissionDisputeEnquiry_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Text = mCommon.TranslateText("network enquiry")
            ' SetData throws on failure, so a missing provider row or column is reported here and
            ' the form still opens.
            Call SetData()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
#End Region

#Region "Control Events"

    ''' <summary>
    ''' Event to browse file
    ''' </summary> 
    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Try
            Dim dlg As New SaveFileDialog()
            dlg.Title = "Save Image As..."
            ' The suggested name is the provider name followed by today's date; the dialog adds
            ' the .csv extension.
            dlg.FileName = drServiceProvider("Name") & " " & Format(Date.Today, "ddMMyyy")
            dlg.Filter = "CSV (*.csv)|*.csv"
            dlg.AddExtension = True
            dlg.FilterIndex = 0
            If dlg.ShowDialog() <> MsgBoxResult.Ok Then
                Exit Sub
            End If
            ' The text box is the only place FormValidated and CreateCSV read the chosen path
            ' from.
            txtFilePath.Text = dlg.FileName
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Event to save/send enquiry file
    ''' </summary> 
    Private Sub btnSaveSend_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveSend.Click
        Try
            If FormValidated() Then
                Call PrepairSaveSend()
                ' Setting DialogResult closes a modally shown form; it is reached only if every
                ' step before it succeeded, since any exception jumps to the message box.
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Event to close form
    ''' </summary> 
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

#End Region

#Region "Methods"

    ''' <summary>
    ''' method to set data
    ''' </summary> 
    Private Sub SetData()
        Try
            ' Email is offered only when QueryMethodID is not null and equals 3; in that case it
            ' is pre-checked and the provider's query address is filled in. Any other value
            ' disables the email option.
            If Not IsDBNull(drServiceProvider("QueryMethodID")) Then
                If (drServiceProvider("QueryMethodID") = 3) Then
                    chkeMail.Checked = True
                    txtemail.Text = drServiceProvider("QueryEMail")
                Else
                    chkeMail.Enabled = False
                End If
            Else
                chkeMail.Enabled = False
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Method to validate form
    ''' </summary> 
    Private Function FormValidated() As Boolean
        Try
            ' The path rule applies only to saving; both options may be checked together, in which
            ' case the file is saved at the path and also emailed.
            If chkSaveToFile.Checked = True Then
                If txtFilePath.Text = "" Then
                    MessageBox.Show("Please select a valid file path to save.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    btnBrowse.Focus()
                    Return False
                End If
            End If
            If chkeMail.Checked = False And chkSaveToFile.Checked = False Then
                MessageBox.Show("Please select a query method.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                chkSaveToFile.Focus()
                Return False
            End If
            Return True
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Method to prepair and save/send enquiry 
    ''' </summary> 
    Private Function PrepairSaveSend() As Boolean
        Try
            Dim i As Integer
            Dim sConnectionList As String
            Try
                ' The Finally below restores the arrow cursor whether or not loading, writing or
                ' sending fails.
                Me.Cursor = Cursors.WaitCursor
                For i = 0 To Me.iSelectedConnections.Length - 2
                    sConnectionList = sConnectionList & Me.iSelectedConnections(i) & ","
                Next
                sConnectionList = sConnectionList.Remove(sConnectionList.Length - 1, 1)
                Call LoadData(sConnectionList, chkBreadDown.Checked)
                Call CreateCSV()
                Call SaveSend()
            Catch ex As Exception
                Throw
            End Try

        Finally
            Me.Cursor = Cursors.Arrow
        End Try
    End Function


    ''' <summary>
    ''' Method to load data for the enquiry
    ''' </summary> 
    Private Function LoadData(ByVal sConnectionList As String, ByVal bWithBreakDown As Boolean)
        Try
            ' The returned data set must contain a table named tblConnectionEnquiry, which
            ' CreateCSV reads by name.
            dsEnquiryWithNetwork = oWS.ReconciliationEnquiryWithNetwork(ServiceProvider, sConnectionList, bWithBreakDown, DealerCode)
        Catch ex As Exception
            Throw ex
        End Try
    End Function

    ''' <summary>
    ''' Method to create csv file
    ''' </summary> 
    Private Function CreateCSV()
        If chkSaveToFile.Checked Then
            sFilePath = txtFilePath.Text.Trim
        Else
            ' When not saving to a chosen path, a temp file is created and renamed in the same
            ' folder to "<provider name> <date>.csv", so the email attachment gets a readable
            ' name.
            sFilePath = My.Computer.FileSystem.GetTempFileName()
            Dim sTemp = drServiceProvider("Name") & " " & Format(Date.Today, "ddMMyyy") & ".csv"
            FileIO.FileSystem.GetName(sFilePath)
            ' An existing file with the target name is first sent to the recycle bin, so that the
            ' rename does not collide with it.
            If My.Computer.FileSystem.FileExists(sFilePath.Replace(FileIO.FileSystem.GetName(sFilePath), sTemp)) = True Then
                My.Computer.FileSystem.DeleteFile(sFilePath.Replace(FileIO.FileSystem.GetName(sFilePath), sTemp), FileIO.UIOption.OnlyErrorDialogs, FileIO.RecycleOption.SendToRecycleBin)
            End If
            My.Computer.FileSystem.RenameFile(sFilePath, sTemp)
            sFilePath = sFilePath.Replace(FileIO.FileSystem.GetName(sFilePath), sTemp)
        End If
        Dim Delimiter As String = ","
        Dim dr As String = ""
        Dim row As StringBuilder = New StringBuilder()
        Dim fileStream As New IO.StreamWriter(sFilePath)
        Try
            ' The header line lists the column names. dr starts empty and becomes the delimiter
            ' after the first column, so no line starts with a comma.
            For Each oColumn As DataColumn In dsEnquiryWithNetwork.Tables("tblConnectionEnquiry").Columns
                row.Append(dr).Append(oColumn.ColumnName)
                dr = Delimiter
            Next
            fileStream.WriteLine(row.ToString)
            Console.WriteLine(row.ToString)
            Dim oRow As DataRow
            For Each oRow In dsEnquiryWithNetwork.Tables("tblConnectionEnquiry").Rows
                dr = ""
                row = New StringBuilder
                Console.WriteLine(row.ToString)
                For Each oColumn As DataColumn In dsEnquiryWithNetwork.Tables("tblConnectionEnquiry").Columns
                    Console.WriteLine(row.ToString)
                    ' Values are trimmed, and CR/LF sequences become spaces, so each record stays
                    ' on one physical line.
                    Dim sValue As String = oRow(oColumn.ColumnName).ToString().Trim().Replace(vbCrLf, " ").Replace(vbCr, " ").Replace(vbLf, " ")
                    ' A value holding a comma or quote is wrapped in quotes with inner quotes
                    ' doubled; for example a"b,c becomes "a""b,c".
                    If sValue.Contains(",") OrElse sValue.Contains("""") Then sValue = """" & sValue.Replace("""", """""") & """"
                    row.Append(dr).Append(sValue)
                    dr = Delimiter
                    Console.WriteLine(row.ToString)
                Next
                fileStream.WriteLine(row.ToString)
            Next
        Catch ex As Exception
            Throw ex
        Finally
            ' Closes the writer even when a row fails, so the file is not left locked.
            If Not fileStream Is Nothing Then fileStream.Close()
        End Try
    End Function

    ''' <summary>
    ''' Method to save or send csv file
    ''' </summary> 
    Private Function SaveSend() As Boolean
        Try
            ' Email takes precedence: when it is checked the file is sent to the address in
            ' txtemail and no save confirmation is shown.
            If chkeMail.Checked Then
                Dim oMail As New cMail
                Call oMail.Send(cMail.enumMailType.NetworkEnquiry, Nothing, True, sFilePath, txtemail.Text.Trim, Nothing, "", Nothing, "", False, False, "", False)
            Else
                MessageBox.Show("File saved successfully.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If

        Catch ex As Exception
            Throw ex
        End Try
    End Function

#End Region


End Class
