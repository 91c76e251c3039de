' A small dialog that its caller sets up through the properties and then shows. On load it reads
' SelectedPanel to choose one of three panels and the form size. "Delete" only returns OK.
' "ChannelDetails" copies one Channels row into text and check boxes and writes them back on OK.
' "ControlDetails" lists the sale processes that the rule tables allow on the selected channel and
' hands the clicked name to the owning setup form. The channel is a late-bound object whose Tag
' holds its ChannelID and whose child controls carry the Tags of the processes already placed on
' it.
Option Compare Text

Public Class frmCompanyWorkflowSettings
    Inherits frmBase

    ''' <summary>
    ''' Read once in Load, so it must be set before the form is shown. The default gives the delete
    ''' confirmation if the caller sets nothing.
    ''' </summary>
    Private _SelectedPanel As String = "Delete"

    Private _SaleProcesses As DataTable
    Private _PreviousProcess As DataTable
    Private _SaleProcessChannel As DataTable
    Private _Channels As DataTable
    ''' <summary>
    ''' Left untyped so that its Tag and Controls are reached late-bound. Every lookup in the form
    ''' builds a filter from this object's Tag.
    ''' </summary>
    Private _oChannel

    Public Property Channels() As DataTable
        Get
            Return _Channels
        End Get
        Set(ByVal Value As DataTable)
            _Channels = Value
        End Set
    End Property

    Public Property SaleProcesses() As DataTable
        Get
            Return _SaleProcesses
        End Get
        Set(ByVal Value As DataTable)
            _SaleProcesses = Value
        End Set
    End Property

    Public Property PreviousProcess() As DataTable
        Get
            Return _PreviousProcess
        End Get
        Set(ByVal Value As DataTable)
            _PreviousProcess = Value
        End Set
    End Property

    Public Property SaleProcessChannel() As DataTable
        Get
            Return _SaleProcessChannel
        End Get
        Set(ByVal Value As DataTable)
            _SaleProcessChannel = Value
        End Set
    End Property

    Public Property SelectedPanel() As String
        Get
            Return _SelectedPanel
        End Get
        Set(ByVal Value As String)
            _SelectedPanel = Value
        End Set
    End Property

    Public Property SelectedChannel()
        Get
            Return _oChannel
        End Get
        Set(ByVal Value)
            _oChannel = Value
        End Set
    End Property


    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        Try

            ' Returning OK is the whole of the delete panel's work; no table is touched here.
            Me.DialogResult = Windows.Forms.DialogResult.OK
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub frmCompanyWorkflowSettings_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Option Compare Text makes this match ignore case. A name that matches no branch
            ' leaves every panel hidden at the designed size.
            Select Case _SelectedPanel
                Case "Delete"
                    pnlDelete.Visible = True
                    Me.Height = 68
                    Me.Width = 180

                Case "ChannelDetails"
                    pnlChannelDetails.Visible = True
                    DisplayChannelDetails()
                    Me.Height = 235
                    Me.Width = 225

                Case "ControlDetails"
                    pnlProcesses.Visible = True
                    Me.Height = 200
                    Me.Width = 180
                    ' The list is built after the form is sized, by filtering SaleProcesses
                    ' against the selected channel.
                    DisplayAvailbelProcess(0, 0, Nothing)

            End Select
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Public Sub DisplayChannelDetails()

        Dim oDataRow As DataRow()

        Try

            If Not _Channels Is Nothing Then
                ' The filter concatenates the Tag, so the Tag must render as a number. Only the
                ' first matching row is used.
                oDataRow = _Channels.Select("ChannelID = " & _oChannel.Tag)

                If oDataRow.Length > 0 Then
                    ' DBNull falls back to an empty string, or to 0, which leaves a box unchecked.
                    ' IIf evaluates both branches, which is harmless here because reading a DBNull
                    ' item does not throw.
                    txtTermsAndCondition.Text = IIf(IsDBNull(oDataRow(0).Item("TermsAndCondition")), "", oDataRow(0).Item("TermsAndCondition"))
                    txtCostCenterCode.Text = IIf(IsDBNull(oDataRow(0).Item("CostCentreCode")), "", oDataRow(0).Item("CostCentreCode"))
                    chkDisplayInvoiceDiscount.Checked = IIf(IsDBNull(oDataRow(0).Item("bDisplayInvoiceDiscount")), 0, oDataRow(0).Item("bDisplayInvoiceDiscount"))
                    chkQuickModeSales.Checked = IIf(IsDBNull(oDataRow(0).Item("bAllowQuickModeSales")), 0, oDataRow(0).Item("bAllowQuickModeSales"))
                    chkPrintTrackableData.Checked = IIf(IsDBNull(oDataRow(0).Item("bPrintTrackableDataOnInvoice")), 0, oDataRow(0).Item("bPrintTrackableDataOnInvoice"))
                    chkReadTermsAndConditions.Checked = IIf(IsDBNull(oDataRow(0).Item("ReadTermsAndConditionsMandatory")), 0, oDataRow(0).Item("ReadTermsAndConditionsMandatory"))
                End If
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Public Sub DisplayAvailbelProcess(ByVal iSaleProcessID As Integer, ByVal iChannel As Integer, ByVal arPreviousProcessesIDs() As Integer)
        Dim oItem As ListViewItem
        Dim oDataRow As DataRow

        ' This sits outside the Try. Clear removes columns as well as items, so the list is
        ' rebuilt from nothing on each call.
        lvwProcess.Clear()

        Try
            ' A process is listed by Name only when bValidate allows it on the channel. Its
            ' SaleProcessID string becomes the item's image key.
            For Each oDataRow In _SaleProcesses.Rows
                If bValidate(oDataRow.Item("SaleProcessID"), _oChannel) Then
                    oItem = New ListViewItem(oDataRow.Item("Name").ToString, oDataRow.Item("SaleProcessID").ToString)
                    lvwProcess.Items.Add(oItem)
                End If
            Next
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, vbCritical, "calritro connect")
        End Try
    End Sub

    Private Sub lvwProcess_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwProcess.Click

        Try

            ' With nothing selected the form still closes, and DialogResult keeps its earlier
            ' value.
            If lvwProcess.SelectedItems.Count > 0 Then
                ' DialogResult is set before the cast. If CalritroOwner is not a
                ' frmCompanyWorkflowSetup, the cast throws and Close is skipped.
                Me.DialogResult = Windows.Forms.DialogResult.Yes
                DirectCast(CalritroOwner, frmCompanyWorkflowSetup).Processes = lvwProcess.SelectedItems(0).Text.Trim
            End If
            Me.Close()

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Three checks run in order: the process must be linked to the channel in SaleProcessChannel,
    ''' its predecessor rules must fit the channel's last step, and every mandatory predecessor must
    ''' already be on the channel. An exception shows a message, and the function then returns its
    ''' default of False.
    ''' </summary>
    Private Function bValidate(ByVal iSaleProcessID As Integer, ByVal oChannel As Object) As Boolean

        Dim oPreviousData As DataRow()
        Dim oDataRow As DataRow()
        Dim oDataColor As DataRow()
        Dim iDataCount As Integer
        Dim octlSaleProcess As Control
        Dim oControl As Control
        Dim bExist As Boolean
        Dim oPreviousDataColor As DataRow

        Try

            oDataRow = _SaleProcessChannel.Select("SaleProcessID = " & iSaleProcessID & " And ChannelID = " & oChannel.Tag)

            ' A process that is not linked to this channel is never offered.
            If oDataRow.Length = 0 Then
                bValidate = False
                Exit Function
            End If

            oPreviousData = _PreviousProcess.Select("SaleProcessID = " & iSaleProcessID)

            ' Processes with no rows in PreviousProcess skip both ordering checks here.
            If oPreviousData.Length > 0 Then

                If oChannel.Controls.Count > 0 Then

                    ' The loop keeps only the last child control, so the rules are compared
                    ' against the channel's final step.
                    For Each oControl In oChannel.Controls
                        octlSaleProcess = oControl
                    Next

                    oDataRow = _PreviousProcess.Select("SaleProcessID = " & iSaleProcessID & " And SaleProcessBeforeID = " & octlSaleProcess.Tag)

                    ' Example: process 5 has a non-mandatory row with predecessor 2, and the last
                    ' step's Tag is 3. No row pairs 5 with 3, so 5 is refused if process 2 is
                    ' linked to this channel and allowed if it is not.
                    If oDataRow.Length = 0 Then
                        oDataColor = _PreviousProcess.Select("SaleProcessID = " & iSaleProcessID & " And bMandatory = False")

                        For iDataCount = 0 To oDataColor.Length - 1
                            oPreviousDataColor = (oDataColor(iDataCount))

                            oDataRow = _SaleProcessChannel.Select("ChannelID = " & oChannel.Tag & " And SaleProcessID = " & oPreviousDataColor.Item("SaleProcessBeforeID"))

                            If oDataRow.Length > 0 Then

                                bValidate = False
                                Exit Function
                            End If

                        Next
                    End If


                Else
                    ' A process that has predecessor rules cannot be the first step on a channel
                    ' with no child controls.
                    bValidate = False
                    Exit Function
                End If
            End If

            ' Example: process 7 has mandatory predecessor 4. With child Tags 1 and 4 the inner
            ' loop finds 4 and the check passes. With Tags 1 and 3 it fails, and 7 is not listed.
            oDataRow = _PreviousProcess.Select("SaleProcessID = " & iSaleProcessID & " And bMandatory = True")

            If oDataRow.Length > 0 Then
                bExist = True

                oDataColor = _PreviousProcess.Select("SaleProcessID = " & iSaleProcessID & " And bMandatory = True")

                For iDataCount = 0 To oDataColor.Length - 1
                    oPreviousDataColor = (oDataColor(iDataCount))

                    ' bExist is reset for each mandatory row, and the loop stops at the first row
                    ' whose predecessor is missing from the channel.
                    bExist = False
                    For Each oControl In oChannel.Controls
                        If oControl.Tag = oPreviousDataColor.Item("SaleProcessBeforeID") Then
                            bExist = True
                            Exit For
                        End If
                    Next
                    If Not bExist Then Exit For

                Next

                If Not bExist Then
                    bValidate = False
                    Exit Function
                End If

            End If

            bValidate = True

        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Function

    ''' <summary>
    ''' Writes the edited fields back into the matching Channels row. The property holds the
    ''' caller's own DataTable, so the caller sees these values at once, as a modified row.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oDataRow As DataRow()

        Try
            If Not _Channels Is Nothing Then
                oDataRow = _Channels.Select("ChannelID = " & _oChannel.Tag)

                If oDataRow.Length > 0 Then
                    oDataRow(0).Item("TermsAndCondition") = txtTermsAndCondition.Text
                    oDataRow(0).Item("CostCentreCode") = txtCostCenterCode.Text
                    oDataRow(0).Item("bDisplayInvoiceDiscount") = chkDisplayInvoiceDiscount.Checked
                    oDataRow(0).Item("bAllowQuickModeSales") = chkQuickModeSales.Checked
                    oDataRow(0).Item("bPrintTrackableDataOnInvoice") = chkPrintTrackableData.Checked
                    oDataRow(0).Item("ReadTermsAndConditionsMandatory") = chkReadTermsAndConditions.Checked
                End If
            End If
            ' Close is reached even when there is no Channels table or no matching row, and in
            ' that case nothing is changed.
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
