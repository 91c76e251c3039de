' Shows the details of one connection at a time from a list of connection IDs, starting at the
' current index when the form loads. Links on the form open the connection's customer or invoice
' in their own forms after a user-rights check. When the form closes, any disconnection data it
' holds is passed back to an owning sale form. Option Compare Text makes string comparisons in
' this file case-insensitive.
Option Compare Text

Partial Public Class frmConnectionView
    Inherits frmBase

    Protected Friend WithEvents btnHistory As System.Windows.Forms.Button

    ''' <summary>
    ''' Must be set before the form loads, because Load reads the element at miCurrentElement; a
    ''' missing array or too short an array throws there, and Load then shows the error and closes
    ''' the form.
    ''' </summary>
    Public Property ConnectionIDs() As Integer()
		Get
			Return iConnectionIDs
		End Get
		Set(ByVal value As Integer())
			iConnectionIDs = value
		End Set
    End Property

    ''' <summary>
    ''' Default indexed property with four arguments: the getter ignores its arguments and returns
    ''' the stored value, while the setter also stores the URL, dealer code, user and password in
    ''' form fields.
    ''' </summary>
    Default Public Property DealerConnection(ByVal sDealerConnectionURL As String, ByVal sDealerCode As String, ByVal sUser As String, ByVal sPassword As String) As String
        Get
            Return bDealerConnection
        End Get
        Set(ByVal value As String)
            bDealerConnection = value
            msDealerConnectionURL = sDealerConnectionURL
            msDealerCode = sDealerCode
            msUser = sUser
            msPassword = sPassword
        End Set
    End Property

    Public Property IsChangedPhoneNo() As Boolean
		Get
			Return bChangedPhoneNo
		End Get
		Set(ByVal value As Boolean)
			bChangedPhoneNo = value
		End Set
    End Property

    Private Sub frmConnectionView_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' The disconnection DataSet goes back only when the owner is a sale form and the set has
        ' at least one table; in every other case it is dropped when the form closes.
        If TypeOf CalritroOwner Is frmSaleBase AndAlso mdsDiscennected.Tables.Count > 0 Then
            CType(CalritroOwner, frmSaleBase).DisconnectionDetails = mdsDiscennected
        End If
    End Sub

    Private Sub frmConnectionView_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Cursor = Cursors.WaitCursor
            GridInitialize()
            ' Selects which connection LoadDetails shows, using the current index into
            ' ConnectionIDs.
            miCurrentConnectionID = ConnectionIDs(miCurrentElement)
            LoadDetails()
            SetNavigationDisable()
            ' Users without right 282 can still view the connection but cannot enter payments.
            If Not mCommon.ValidateUserRights(282) Then
                btnEnterPayments.Enabled = False
            End If
            Me.CenterToScreen()
            ' System setting 112 picks the label wording: if its row exists and its Value is True
            ' the label reads contract end date, otherwise it reads renewal date, including when
            ' the row is missing.
            If Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=112").Length > 0 AndAlso Calritro.View.Common.cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=112")(0)("Value") = True Then
                lblRenewalDate.Text = Calritro.View.Common.mCommon.TranslateText("Contract end date:", "")
            Else
                lblRenewalDate.Text = Calritro.View.Common.mCommon.TranslateText("Renewal date:", "")
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            Me.Close()
        Finally
            ' Runs even after an error has closed the form, so the wait cursor is always cleared.
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub llblCustomer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblCustomer.Click
        Dim bValid As Boolean
        Dim dsCustomer As DataSet
        Dim oAuthentication As Calritro.View.Common.ws.cCalritroAuthentication
        Dim iCustomerTypeID As Integer
        Dim frmCust As frmCustomer
        Try
            ' Does nothing when no customer is linked, that is when the ID is zero or negative.
            If miCustomerID > 0 Then
                bValid = True
                oAuthentication = New Calritro.View.Common.ws.cCalritroAuthentication()
                oAuthentication.UserName = Calritro.View.Common.cSession.UserName
                oAuthentication.Password = Calritro.View.Common.cSession.Password
                ' Session credentials are attached to the shared web service object before the
                ' customer lookup.
                Calritro.View.Common.Common.oWS.cCalritroAuthenticationValue = oAuthentication
                dsCustomer = Calritro.View.Common.Common.oWS.CustomerList(miCustomerID, Calritro.View.Common.cSession.DealerCode)
                ' If the lookup returns no customer table or no rows, the click does nothing.
                If dsCustomer.Tables("tblCustomer") IsNot Nothing AndAlso dsCustomer.Tables("tblCustomer").Rows.Count > 0 Then
                    iCustomerTypeID = CInt(dsCustomer.Tables("tblCustomer").Rows(0)("CustomerTypeID"))
                    ' Type 1 needs right 21 and type 2 needs right 209; any other type opens the
                    ' regular customer form without a rights check.
                    If iCustomerTypeID = 1 Then
                        If Not frmUserRightsValidate.VerifyUserRight(21, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                            MessageBox.Show("User doesn’t have rights to access this function.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    ElseIf iCustomerTypeID = 2 Then
                        If Not frmUserRightsValidate.VerifyUserRight(209, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                            MessageBox.Show("User doesn’t have rights to access this function.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                            Exit Sub
                        End If
                    End If
                    ' Type 2 customers open through the B2B web application route and never reach
                    ' frmCustomer.
                    If iCustomerTypeID = 2 Then
                        If FormLoaded("frmCustomerB2B") Then
                            Exit Sub
                        End If
                        mCommon.OpenB2BCustomerFromWebApplication(miCustomerID, Me)
                        Exit Sub
                    End If
                    ' When FormLoaded reports an open customer form, no second one is shown.
                    If FormLoaded("frmCustomer") Then
                        Exit Sub
                    End If
                    frmCust = New frmCustomer()
                    frmCust.CustomerID = miCustomerID
                    frmCust.CalritroOwner = Me
                    frmCust.StartPosition = FormStartPosition.CenterScreen
                    frmCust.Show()
                End If
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub llblInvoice_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles llblInvoice.Click
        Dim frmInv As frmInvoice
        Try
            ' Has an effect only when an invoice is linked; opening it needs right 134 and is
            ' skipped if an invoice form is already loaded.
            If miInvoiceID > 0 Then
                If Not frmUserRightsValidate.VerifyUserRight(134, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False) Then
                    MessageBox.Show("User doesn’t have rights to access this function.", "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                    Exit Sub
                End If
                If FormLoaded("frmInvoice") Then
                    Exit Sub
                End If
                frmInv = New frmInvoice()
                frmInv.CalritroOwner = Me
                ' SelectedInvoiceID is an indexed property; here it is set with the argument
                ' False.
                frmInv.SelectedInvoiceID(False) = miInvoiceID
                frmInv.StartPosition = FormStartPosition.CenterScreen
                frmInv.Show()
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub
End Class
