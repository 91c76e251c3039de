' A form for picking a channel and editing how each of its screens is configured. On load it
' builds credentials from the session, points the utility service at its URL, and fills the
' channel combo from cached reference data, with a "Not Set" entry at index 0. Picking a real
' channel calls GenerateTabs, which fetches that channel's screen data and adds one tab per
' screen. Each tab hosts a ucScreenConfiguration that receives the form's auth, channel and screen
' objects. Save asks every tab's control to save, then rebuilds the tabs from the service.
Option Compare Text

Imports Calritro.View.Common.Common
Imports Calritro.View.Common.cCache
Imports Calritro.View.Common.mCommon
Imports Calritro.View.Common.wsReference
Imports Calritro.View.Common.wsUtilityAPI
Imports Calritro.View.UserControls

Public Class frmScreenConfiguration

    ''' <summary>
    ''' Holds only the ScreenFunctionbase table; the other tables fetched for a channel stay in the
    ''' per-call DataSet handed to the user controls.
    ''' </summary>
    Dim dsScreens As New DataSet
    Dim auth As New Calritro.View.Common.wsUtilityAPI.Authentication
    Dim channel As New Calritro.View.Common.wsUtilityAPI.Channel
    Dim screen As New Calritro.View.Common.wsUtilityAPI.Screen

    Private Sub frmScreenConfiguration_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Credentials and the service URL are set first because every later service call
            ' depends on them.
            Call SetAuthenticationClass(cSession.UserName, cSession.Password, cSession.DealerCode)
            Call SetAPIServiceURL(APIServices.Utility_API)
            Call LoadAndBindLookup()

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub LoadAndBindLookup()
        Try
            ' Requests only Channel reference data, which GetReferenceData is expected to place in
            ' cSession.ReferenceData.
            Dim valueType(0) As ReferenceDataType
            valueType(0) = ReferenceDataType.Channel

            Call GetReferenceData(valueType)
            Dim referenceList As List(Of wsReference.ReferenceData) = Nothing
            cSession.ReferenceData.TryGetValue(ReferenceDataType.Channel, referenceList)

            Dim listData As wsReference.ReferenceData()
            ' ReDim takes an upper bound, so a count of n gives n+1 slots with slot 0 left for the
            ' blank entry; for example, 3 channels give indices 0 to 3, and a missing list gives
            ' just the blank.
            ReDim listData(CheckNullAndReturnArraySize(referenceList))
            Dim blank As New wsReference.ReferenceData With {
                    .ID = 0,
                    .Name = TranslateText("<<Not Set>>", ""),
                    .DataType = ReferenceDataType.Channel
                }
            ' Copying starts at destination index 1 so it never overwrites the blank entry set
            ' next.
            If referenceList IsNot Nothing Then referenceList.CopyTo(0, listData, 1, referenceList.Count)
            listData.SetValue(blank, 0)

            cmbChannel.DataSource = listData
            cmbChannel.DisplayMember = "Name"
            cmbChannel.ValueMember = "ID"

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Function CheckNullAndReturnArraySize(ByVal value As List(Of wsReference.ReferenceData)) As Integer
        Try
            ' If an exception is reported here, the function falls through and returns Integer's
            ' default of 0.
            Return If(value Is Nothing, 0, value.Count)
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Function

    Private Sub cmbChannel_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbChannel.SelectedIndexChanged
        Try

            ' Index 0 is the "Not Set" entry, so choosing it only empties the tabs.
            If cmbChannel.SelectedIndex <> 0 Then
                GenerateTabs(Integer.Parse(cmbChannel.SelectedValue.ToString))
            Else
                tbScreens.TabPages.Clear()
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Public Sub GenerateTabs(ByVal channelID As Integer)

        Try

            Call SetChannelClass(channelID)

            Dim dsTemp As New DataSet
            Dim fnButtons As New ScreenFunctionDetail

            fnButtons = oWsUtilityAPI.GetChannelConfigControls(channel, auth)

            ' All three result sets are merged into one DataSet so each user control gets them
            ' together through DsAll.
            dsTemp.Merge(ToDataSet(fnButtons.ScreenFunction))
            dsTemp.Merge(ToDataSet(fnButtons.ScreenFunctionGroup))
            dsTemp.Merge(ToDataSet(fnButtons.ScreenFunctionGroupControl))

            If dsTemp IsNot Nothing AndAlso dsTemp.Tables("ScreenFunctionbase") IsNot Nothing Then
                ' Clear removes rows but keeps table definitions from earlier merges, so repeated
                ' channel changes reuse the same table.
                dsScreens.Clear()
                dsScreens.Merge(dsTemp.Tables("ScreenFunctionbase"))

                If dsScreens IsNot Nothing AndAlso dsScreens.Tables.Count > 0 Then
                    If dsScreens.Tables("ScreenFunctionbase") IsNot Nothing Then
                        tbScreens.TabPages.Clear()

                        For Each row As DataRow In dsScreens.Tables("ScreenFunctionbase").Rows

                            Dim tcButtons As New TabPage
                            ' Tabs are keyed by screen ID; the ContainsKey check below means a
                            ' screen ID that repeats in the rows yields only the first tab.
                            tcButtons.Name = row("dScreenID")
                            tcButtons.Text = row("dScreenName")

                            If Not tbScreens.TabPages.ContainsKey(tcButtons.Name) Then

                                ' Replaces the form's screen object per row, so each tab's control
                                ' keeps its own Screen. All tabs share the same auth and channel
                                ' instances.
                                Call SetScreenClass(Integer.Parse(row("dScreenID").ToString))

                                Dim userCont As New Calritro.View.UserControls.ucScreenConfiguration
                                ' btnSave_Click finds the control by this "ucConfiguration" +
                                ' screen ID name.
                                userCont.Name = "ucConfiguration" & tcButtons.Name.ToString

                                userCont.auth = auth
                                userCont.channel = channel
                                userCont.scr = screen
                                userCont.DsAll = dsTemp

                                tcButtons.Controls.Add(userCont)
                                tcButtons.Controls(userCont.Name).Dock = DockStyle.Fill
                                ' Boolean.Parse accepts only "True" or "False" text; any other
                                ' value throws and is reported by the catch below.
                                userCont.VisibleSequenceButtons(Boolean.Parse(row("dScreenIsSequenceAvailable").ToString))
                                userCont.LoadScreenFunctions(channelID, tcButtons.Name)
                                tbScreens.TabPages.Add(tcButtons)

                            End If

                        Next
                    Else
                        tbScreens.TabPages.Clear()
                    End If
                Else
                    tbScreens.TabPages.Clear()
                    MsgBox("No configuration data found for this channel.", MsgBoxStyle.Exclamation, "calritro connect")
                End If
            Else
                tbScreens.TabPages.Clear()
                MsgBox("No configuration data found for this channel.", MsgBoxStyle.Exclamation, "calritro connect")
            End If

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Public Sub SetAuthenticationClass(ByVal userName As String, ByVal password As String, ByVal dealerCode As String)
        ' Each Set method builds a new object rather than changing the old one, so controls
        ' created earlier keep the instance they were given.
        auth = New Calritro.View.Common.wsUtilityAPI.Authentication
        auth.UserName = userName
        auth.Password = password
        auth.DealerCode = dealerCode
    End Sub

    Public Sub SetChannelClass(ByVal objectID As Integer)
        channel = New Calritro.View.Common.wsUtilityAPI.Channel
        channel.ObjectID = objectID
    End Sub

    Public Sub SetScreenClass(ByVal objectID As Integer)
        screen = New Calritro.View.Common.wsUtilityAPI.Screen
        screen.ScreenID = objectID
        ' Both IDs are set to the same screen ID.
        screen.ObjectID = objectID
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click

        For Each tabUserControlIteration As TabPage In tbScreens.TabPages
            For Each conrolsInUserControlIteration As Control In tabUserControlIteration.Controls
                ' Under Option Compare Text this name match ignores case.
                If conrolsInUserControlIteration.Name = "ucConfiguration" + tabUserControlIteration.Name Then
                    Dim ucTemp As Calritro.View.UserControls.ucScreenConfiguration = CType(conrolsInUserControlIteration, Calritro.View.UserControls.ucScreenConfiguration)

                    Call ucTemp.SaveConfig()
                    Call ucTemp.SaveScreenFunction()

                End If
            Next
        Next
        ' The success message appears only after every control's save calls return without
        ' throwing.
        MsgBox("Saved Successfully.", MsgBoxStyle.Information, "calritro connect")
        ' Rebuilds the tabs so they show the data the service holds after saving.
        GenerateTabs(Integer.Parse(cmbChannel.SelectedValue.ToString))
    End Sub

End Class
