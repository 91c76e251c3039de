' Collects one price plan and a set of service options and returns them as two small tables. The
' load either shows the fixed plan with the given options or fills the combo with the listed
' plans; picking a plan calls the network service for that plan's options and shows them as
' checkboxes. OK reads the plan from moPricePlan or the combo index, and the ticked options by
' index into mlstServiceOption. The combo and checkbox lists must therefore keep the order of the
' lists they were filled from.
Imports Calritro.View.Common
Imports Calritro.View.Common.wsNetworkIntegration

''' <summary>
''' Lets the user choose the network price plan and its service options when the connection
''' wizards find no exact match. Given ListPricePlan (with ContractInfo and the two logins) the
''' user picks a plan and its services are fetched from the network service (e-business process 13,
''' network 5, as the wizards call it); given PricePlan and TariffOption the plan is fixed and the
''' options in ListServiceOptionCode come ticked. TariffAndTariffOption holds the choice as
''' tblTariff and tblTariffOption (Code, Name), or Nothing when the dialog is cancelled.
''' </summary>
Public Class frmTarrifAndServiceSelection

    Private Const NETWORK_ID As Integer = 5
    Private Const EBUSINESS_PROCESS_ID As Integer = 13

    Private mlstPricePlan As New List(Of PricePlan)
    Private mlstServiceOption As New List(Of ServiceOption)
    Private mlstServiceOptionCode As New List(Of String)
    Private moPricePlan As PricePlan
    Private mdsTariffAndTariffOption As DataSet
    ''' <summary>
    ''' Set while the load fills the combo, so the SelectedIndexChanged raised by clearing it or
    ''' setting SelectedIndex to 0 fetches no services.
    ''' </summary>
    Private mbLoading As Boolean

    Public WriteOnly Property ListPricePlan() As List(Of PricePlan)
        Set(ByVal value As List(Of PricePlan))
            mlstPricePlan = If(value, New List(Of PricePlan))
        End Set
    End Property

    Public Property ContractInfo As ContractInfo
    Public Property NetworkAuth As Authentication
    Public Property ServiceAuth As Authentication

    Public WriteOnly Property TariffOption() As List(Of ServiceOption)
        Set(ByVal value As List(Of ServiceOption))
            mlstServiceOption = If(value, New List(Of ServiceOption))
        End Set
    End Property

    Public WriteOnly Property PricePlan() As PricePlan
        Set(ByVal value As PricePlan)
            moPricePlan = value
        End Set
    End Property

    ''' <summary>The option codes to offer ticked.</summary>
    Public WriteOnly Property ListServiceOptionCode() As List(Of String)
        Set(ByVal value As List(Of String))
            mlstServiceOptionCode = If(value, New List(Of String))
        End Set
    End Property

    Public ReadOnly Property TariffAndTariffOption() As DataSet
        Get
            Return mdsTariffAndTariffOption
        End Get
    End Property

    Private Sub frmTarrifAndServiceSelection_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            mbLoading = True
            cmbPricePlan.Items.Clear()
            If moPricePlan IsNot Nothing Then
                cmbPricePlan.Items.Add(PlanText(moPricePlan))
                cmbPricePlan.SelectedIndex = 0
                ' With a fixed plan the combo is disabled and the options come from TariffOption
                ' instead of a fetch.
                cmbPricePlan.Enabled = False
                ShowServiceOptions()
            Else
                ' The listed plans are added without a selection, so no services are fetched until
                ' the user picks one.
                For Each oPlan As PricePlan In mlstPricePlan
                    cmbPricePlan.Items.Add(PlanText(oPlan))
                Next
            End If
        Finally
            mbLoading = False
        End Try
    End Sub

    ''' <summary>
    ''' Code alone when the description is empty, else X - Y for code X and description Y.
    ''' </summary>
    Private Shared Function PlanText(ByVal oPlan As PricePlan) As String
        If String.IsNullOrEmpty(oPlan.Description) Then Return oPlan.Code
        Return oPlan.Code & " - " & oPlan.Description
    End Function

    Private Sub ShowServiceOptions()
        chkServiceOptions.Items.Clear()
        For Each oOption As ServiceOption In mlstServiceOption
            ' Codes are compared with List.Contains, so an option is ticked only on an exact,
            ' case-sensitive code match.
            chkServiceOptions.Items.Add(If(String.IsNullOrEmpty(oOption.Name), oOption.Code, oOption.Code & " - " & oOption.Name), mlstServiceOptionCode.Contains(oOption.Code))
        Next
    End Sub

    Private Sub cmbPricePlan_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmbPricePlan.SelectedIndexChanged
        ' AndAlso binds tighter than OrElse: the handler quits while loading, with no selection,
        ' or when a fixed plan sits in a disabled combo.
        If mbLoading OrElse cmbPricePlan.SelectedIndex < 0 OrElse moPricePlan IsNot Nothing AndAlso Not cmbPricePlan.Enabled Then Exit Sub
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Combo item i was added from mlstPricePlan(i), so the index maps straight to the
            ' plan.
            Dim oPlan As PricePlan = mlstPricePlan(cmbPricePlan.SelectedIndex)
            ' A missing process list or table throws here and reaches the message in Catch.
            Dim drEBusinessProcess As DataRow() = cSession.EBusinessProcessList.Tables("tblEBusinessProcess").Select("EBusinessProcessID=" & EBUSINESS_PROCESS_ID)
            If drEBusinessProcess.Length = 0 Then
                MessageBox.Show("The network service is not set up.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            Dim service As New NetworkService()
            ' A DBNull address becomes an empty URL.
            service.Url = If(IsDBNull(drEBusinessProcess(0)("AddressToSend")), "", drEBusinessProcess(0)("AddressToSend").ToString())
            Dim oAnswer As BusinessObjectOutOfServiceOption = service.GetAvailableServices(NETWORK_ID, oPlan, ContractInfo, ServiceAuth, NetworkAuth)
            ' On no answer or an error answer the option list is emptied, so options of a plan
            ' picked earlier are neither left on screen nor picked up by OK; an error shows the
            ' answer's Status.
            If oAnswer Is Nothing OrElse oAnswer.IsError Then
                MessageBox.Show(If(oAnswer Is Nothing, "No answer from the network.", oAnswer.Status.ToString()), "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                mlstServiceOption = New List(Of ServiceOption)
            Else
                mlstServiceOption = New List(Of ServiceOption)(If(oAnswer.BusinessObjectList, New ServiceOption() {}))
            End If
            ShowServiceOptions()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Dim oPlan As PricePlan = moPricePlan
        ' A fixed plan wins over the combo; otherwise the combo index picks from mlstPricePlan.
        If oPlan Is Nothing AndAlso cmbPricePlan.SelectedIndex >= 0 Then oPlan = mlstPricePlan(cmbPricePlan.SelectedIndex)
        If oPlan Is Nothing Then
            MessageBox.Show("Please select a tariff.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Exit Sub
        End If
        Dim ds As New DataSet
        Dim tblTariff As DataTable = ds.Tables.Add("tblTariff")
        tblTariff.Columns.Add("Code", GetType(String))
        tblTariff.Columns.Add("Name", GetType(String))
        ' The plan's Description goes into the Name column.
        tblTariff.Rows.Add(oPlan.Code, oPlan.Description)
        Dim tblTariffOption As DataTable = ds.Tables.Add("tblTariffOption")
        tblTariffOption.Columns.Add("Code", GetType(String))
        tblTariffOption.Columns.Add("Name", GetType(String))
        ' Checked indices match positions in mlstServiceOption because ShowServiceOptions adds the
        ' items in list order.
        For Each i As Integer In chkServiceOptions.CheckedIndices
            tblTariffOption.Rows.Add(mlstServiceOption(i).Code, mlstServiceOption(i).Name)
        Next
        mdsTariffAndTariffOption = ds
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        mdsTariffAndTariffOption = Nothing
        Me.DialogResult = DialogResult.Cancel
        Me.Close()
    End Sub

End Class
