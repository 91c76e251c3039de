''' <summary>
''' Edits one dealer's free-text description and value on a self-bill period dataset. The
''' constructor that takes a dealer ID and dataset loads that dealer's row into the controls. On
''' Load, when the owner frmSelfBill has bFreeTextOnly set, a self-bill type combo is bound to the
''' owner's lookup table and shown. OK writes the edits into the same dataset's row and passes the
''' dataset and chosen type to the owner; SalestarOwner must be a frmSelfBill for both.
''' </summary>
Public Class frmSelfBillFreeTextEdit
    Dim mDeaderId As Integer
    Dim mdsSelfBillForPriod As DataSet
    Dim mdsSelfBillTables As DataSet
    Dim miSelfBillTypeID As Integer
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.

    End Sub
    Public Sub New(ByVal intDealerId As Integer, ByVal dsSelfBillForPriod As DataSet)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mDeaderId = intDealerId
        mdsSelfBillForPriod = dsSelfBillForPriod
        FillData()
    End Sub
    Private Sub FillData()
        Try
            Dim objTempDataRow As DataRow
            ' Only the first row matching the dealer is used; any exception here is shown in a
            ' message box instead of being rethrown.
            objTempDataRow = mdsSelfBillForPriod.Tables("tblSelfBillList").Select("DealerID = " & mDeaderId)(0)
            If Not objTempDataRow Is Nothing Then
                lblDealer.Text = objTempDataRow("OrganisationName")
                txtDesc.Text = objTempDataRow("FreeTextDesc")
                txtCommission.Text = Format(objTempDataRow("FreeTextValue"), "#0.00")
                ' Without a SelfBillTypeID column, type 1 is used so the combo still gets a
                ' selection on Load.
                If mdsSelfBillForPriod.Tables("tblSelfBillList").Columns.Contains("SelfBillTypeID") Then
                    miSelfBillTypeID = objTempDataRow("SelfBillTypeID")
                Else
                    miSelfBillTypeID = 1
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try


    End Sub

    Private Sub frmSelfBillFreeTextEdit_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If CType(SalestarOwner, frmSelfBill).bFreeTextOnly = True Then
                With Me.cmbSelfBillType
                    .DisplayMember = "Name"
                    .ValueMember = "SelfBillTypeID"
                    ' The combo is bound to a copy of the lookup table, so the owner's table is
                    ' left untouched.
                    .DataSource = CType(SalestarOwner, frmSelfBill).mdsLookup.Tables("tblSelfBillType").Copy.DefaultView
                    ' Set after DataSource so the value can be matched against the bound list; the
                    ' constructor has already filled miSelfBillTypeID.
                    .SelectedValue = miSelfBillTypeID
                End With
                Me.lblSelfBillType.Visible = True
                Me.cmbSelfBillType.Visible = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

  
    Private Sub btnOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOk.Click
        Dim objTempRows() As DataRow
        Try
            ' Description and value must be both filled or both empty. For example, 12.50 with a
            ' blank description is rejected, while 0 with a blank description passes. Val gives 0
            ' for non-numeric text.
            If Val(txtCommission.Text) <> 0 And Len(Trim(txtDesc.Text)) = 0 Then
                MessageBox.Show("Please Fill the Description", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            ElseIf Val(txtCommission.Text) = 0 And Len(Trim(txtDesc.Text)) <> 0 Then
                MessageBox.Show("Please Fill the Commission Value ", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
            Else
                objTempRows = mdsSelfBillForPriod.Tables("tblSelfBillList").Select("DealerID = " & mDeaderId)
                If Not objTempRows.Length = 0 Then
                    objTempRows(0)("FreeTextDesc") = txtDesc.Text
                    objTempRows(0)("FreeTextValue") = Val(txtCommission.Amount)
                    ' The type is written only when the column exists and the combo was shown.
                    If mdsSelfBillForPriod.Tables("tblSelfBillList").Columns.Contains("SelfBillTypeID") AndAlso CType(SalestarOwner, frmSelfBill).bFreeTextOnly = True Then
                        objTempRows(0)("SelfBillTypeID") = cmbSelfBillType.SelectedValue
                    End If
                End If
                ' The dataset goes back to the owner even when no row matched the dealer.
                CType(SalestarOwner, frmSelfBill).PeriodDataSet = mdsSelfBillForPriod
                If CType(SalestarOwner, frmSelfBill).bFreeTextOnly = True Then
                    CType(SalestarOwner, frmSelfBill).miSelfBillTypeID = cmbSelfBillType.SelectedValue
                End If
                Me.Close()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, "salestar connect", _
            MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
End Class
