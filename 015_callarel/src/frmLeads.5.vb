' Exposes properties that callers set before the lead form is used (its source, validation level,
' mandatory fields, references and lead row) and fills the network, employee count and title
' lists, each headed by a "<<Not Set>>" row with ID 0. It also reports whether the user changed
' anything since the previous values were stored. Because Option Compare Text is on, the string
' comparisons in that check ignore case, so "Acme" against "ACME" counts as unchanged.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmLeads
    Inherits frmBase

    ''Previous values used for updation check
    ''end 

#Region "Properties"


    Public Property FromSaleBase() As Boolean
        Get
            Return mbFromSaleBase
        End Get
        Set(ByVal Value As Boolean)
            mbFromSaleBase = Value
        End Set
    End Property

    'Validation class introduced for sale base different states
    Public Property CustomerFieldValidation() As CustomerFieldValidationLevel
        Get
            Return tCustomerFieldValidationLevel
        End Get
        Set(ByVal Value As CustomerFieldValidationLevel)
            tCustomerFieldValidationLevel = Value
        End Set
    End Property

    Public Property FromCustomerCall() As Boolean
        Get
            Return mbFromCustomerCall
        End Get
        Set(ByVal value As Boolean)
            mbFromCustomerCall = value
        End Set
    End Property

    Public Property CustomerMandatoryFields() As DataSet
        Get
            Return mdsCustomerMandatoryFields
        End Get
        Set(ByVal Value As DataSet)
            mdsCustomerMandatoryFields = Value
        End Set
    End Property

    Public Property LeadReferences() As String()
        Get
            Return mstrLeadReferences
        End Get
        Set(ByVal Value As String())
            mstrLeadReferences = Value
        End Set
    End Property

    ''' <summary>
    ''' Only a setter exists, so the row is read back through mdrLead alone.
    ''' </summary>
    Public WriteOnly Property LeadDataRow() As DataRow
        Set(ByVal Value As DataRow)
            mdrLead = Value
        End Set
    End Property
#End Region


#Region "Methods"

    ''' <summary>
    ''' Loads the dealer's networks and puts a placeholder row with NetworkID 0 at the top, so the
    ''' list starts on "&lt;&lt;Not Set&gt;&gt;" and a selected value of 0 means no network was
    ''' chosen.
    ''' </summary>
    Private Sub BindNetWork()
        Dim oData As DataSet
        Dim drRowEmpty As DataRow
        Try
            oData = Common.oWS.NetworkSelect(0, cSession.DealerCode)
            ' Adding dummy entity
            drRowEmpty = oData.Tables(0).NewRow()
            drRowEmpty.Item("NetworkID") = 0
            drRowEmpty.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oData.Tables(0).Rows.InsertAt(drRowEmpty, 0)
            With cbNetwork
                ' Display and value members are set before DataSource, so the binding uses these
                ' columns as soon as the table is attached.
                .DisplayMember = "Name"
                .ValueMember = "NetworkID"
                .DataSource = oData.Tables(0)
                .SelectedIndex = 0
            End With
            oData = Nothing
            drRowEmpty = Nothing
        Catch ex As Exception
            ' Errors are not handled here and pass to the caller.
            Throw ex
        End Try
    End Sub

    ''' <summary>
    ''' Follows the same pattern as BindNetWork, with EmployeeCountLevelID 0 as the placeholder
    ''' value.
    ''' </summary>
    Private Sub BindEmployeeCountLevel()
        Dim oData As DataSet
        Dim drRowEmpty As DataRow
        Try
            oData = Common.oWS.EmployeeCountLevelList(cSession.DealerCode)
            ' Adding dummy entity
            drRowEmpty = oData.Tables(0).NewRow()
            drRowEmpty.Item("EmployeeCountLevelID") = 0
            drRowEmpty.Item("Name") = mCommon.TranslateText("<<Not Set>>", "")
            oData.Tables(0).Rows.InsertAt(drRowEmpty, 0)
            With cmbEmployeeCount
                .DisplayMember = "Name"
                .ValueMember = "EmployeeCountLevelID"
                .DataSource = oData.Tables(0)
                .SelectedIndex = 0
            End With
            oData = Nothing
            drRowEmpty = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    Private Sub BindTitle()
        Dim oRow As DataRow
        Dim oData As DataSet
        Try
            If Not mdsDataLookups.Tables("tblTitle") Is Nothing Then
                ' Merging into a new DataSet lets the placeholder be inserted without changing the
                ' cached lookup table in mdsDataLookups.
                oData = New DataSet
                oData.Merge(mdsDataLookups.Tables("tblTitle"))
            End If

            ' Adding dummy entity
            oRow = oData.Tables(0).NewRow()
            oRow.Item("TitleID") = 0
            oRow.Item("TitleName") = mCommon.TranslateText("<<Not Set>>", "")
            oData.Tables(0).Rows.InsertAt(oRow, 0)

            With cboTitle
                .DisplayMember = "TitleName"
                .ValueMember = "TitleID"
                .DataSource = oData.Tables(0)
                .SelectedIndex = 0
            End With

            ' The corporate title list binds to its own copy of the table, so each list keeps
            ' its own binding position.
            With cboTitleCor
                .DisplayMember = "TitleName"
                .ValueMember = "TitleID"
                .DataSource = oData.Tables(0).Copy()
                .SelectedIndex = 0
            End With

            oData = Nothing
            oRow = Nothing
        Catch ex As Exception
            Throw ex
        End Try
    End Sub


    ''' <summary>
    ''' Check whether there is a change in the values
    ''' </summary>
    Private Function CheckModificationForLead() As Boolean
        ' Returns True as soon as any stored previous value differs from its control or a dataset
        ' holds pending changes, so the order of checks only affects which one ends the search.
        Try
            ' Once the lead has been saved, no change is reported.
            If bSaved Then Return False

            If msPreviousNote <> txtComment.Text Then Return True

            ' Customer type 2 is a company, so the name is compared with the corporate field, and
            ' otherwise with the private one.
            If cboCustomerType.SelectedValue = 2 Then  'Company
                If msPreviousCompany <> txtCompanyCor.Text Then Return True
            Else
                If msPreviousCompany <> txtCompany.Text Then Return True
            End If

            If msPreviousCompanyRegNo <> txtCompanyRegNoCor.Text Then Return True
            If msPreviousVatNo <> txtVATNumberCor.Text Then Return True
            ' If the budget text is not a number, CDec throws, and the catch below reports a
            ' change.
            If miPreviousBudget <> CDec(txtBudgest.Text) Then Return True
            If Not miPreviousCustomerTypeID = cboCustomerType.SelectedValue Then Return True
            If mbPreviousBDecisionMaker <> chkDecisionMakerIdentified.Checked Then Return True
            ' The verified flag is read from ChkVerifiedCorp for companies and from CheckBox1
            ' otherwise. Because And is used rather than AndAlso, both sides are evaluated.
            If (cboCustomerType.SelectedValue <> 2 And mbPreviousbVarified <> CheckBox1.Checked) Or _
            (cboCustomerType.SelectedValue = 2 And mbPreviousbVarified <> ChkVerifiedCorp.Checked) Then Return True
            If mbPreviousSendToThirdParty <> chkForwardInformationToThirdParties.Checked Then Return True
            If mbMarketingAllowed <> chkMarketingAllowed.Checked Then Return True
            If dtpRegisteredDate.Value <> msPreviousDateRegistered Then Return True
            ' A deleted first contact row counts as a change. An empty contact table makes Rows(0)
            ' throw, which also ends in True.
            If mdsLeadContact.Tables(0).Rows(0).RowState = DataRowState.Deleted Then Return True

            ' Any change to the lead contact counts. For addresses, communications and
            ' opportunities only modified rows count, so added or deleted rows there do not
            ' trigger the check.
            If (Not mdsLeadContact.GetChanges() Is Nothing Or Not mdsLeadContactAddress.GetChanges(DataRowState.Modified) Is Nothing Or Not mdsLeadContactComunication.GetChanges(DataRowState.Modified) Is Nothing Or Not mdsLeadOpportunity.GetChanges(DataRowState.Modified) Is Nothing) Then Return True

            Return False

        Catch ex As Exception
            ' Any error is shown to the user and treated as a modification, which keeps the caller
            ' from assuming there is nothing to save.
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return True
        End Try
    End Function

#End Region


End Class
