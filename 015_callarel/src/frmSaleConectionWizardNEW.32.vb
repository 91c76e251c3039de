' Handles the button clicks of a tabbed sale connection wizard. These cover saving a customer
' proof document with its field values, moving between tabs, cancelling, scanning serials and
' product codes, opening insurance details and clearing the chosen device. The proof save fills
' the form's shared tables, sends their pending changes through Common.oWS.ProofEntrySave, and
' then uses the returned proof ID to send a held-back set of field values through
' ProofFieldValueGlobal. iProofID picks between creating and editing and is reset to 0 after every
' successful save. With Option Compare Text, string comparisons made with = and <> in this file
' ignore case.
Option Compare Text

Imports Calritro.View.Common
Imports System.Web
Imports System.ComponentModel
Imports Calritro.View.Utility
Imports System.Math
Imports calritro.cardtransaction
Imports System.ServiceProcess
Imports System.Management
Imports Spire.Pdf
Imports Salestar.PDFGenarator

Partial Public Class frmSaleConectionWizardNEW
	Inherits frmBase

#Region " Private Method "

	Private Sub btnProofSaveAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim rowProof, rowProofConnection, rowProofCustomer, row As DataRow
			Dim dtProofFieldRequiredValue, dtProofFieldNotRequiredValue As DataTable
			Dim datadtProofFieldNotRequiredValue() As DataRow
			Dim aryProofFieldNotRequired As DataRow() = Nothing

			' Failed validation leaves every table and control untouched.
			If ValidateProofEntry() = False Then
				Exit Sub
			End If

			' A zero iProofID means a new proof is built from scratch; otherwise the first
			' tblProof row of dsProofEditEntry is edited in place.
			If iProofID = 0 Then
				rowProof = dtProof.NewRow()
				rowProof.Item("ProofTypeID") = CType(cmbProofType.SelectedValue, Integer)
				rowProof.Item("Name") = txtProofName.Text
				rowProof.Item("Description") = String.Empty
				' A PDF keeps its raw bytes in pdfData. The thumbnail comes from imgProof when one
				' exists, otherwise from the noFile placeholder, and a clone is passed so the
				' resize works on a separate image object.
				If bPDF Then
					rowProof.Item("ProofDocument") = pdfData
					rowProof.Item("bPDFfile") = True

					If Not imgProof Is Nothing Then
						rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
					Else
						rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
					End If
				Else
					' A non-PDF stores the image converted to bytes, or DBNull when no image was
					' picked, while the thumbnail still falls back to noFile.
					If Not imgProof Is Nothing Then
						rowProof.Item("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
						rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
					Else
						rowProof.Item("ProofDocument") = DBNull.Value
						rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
					End If
					rowProof.Item("bPDFfile") = False
				End If
				rowProof.Item("CreatedDate") = Date.Now
				rowProof.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
				' A category value of 0 is saved as DBNull rather than as category 0.
				rowProof.Item("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
				rowProof.Item("FileExtension") = sExtension.ToLower
				rowProof.Item("bCustomerProof") = 1

				' ProofValidTill is written only when the date picker is checked; otherwise the
				' column keeps the new row's default.
				If dtpProofValidTill.Checked Then
					rowProof.Item("ProofValidTill") = dtpProofValidTill.Value
				End If
				dtProof.Rows.Add(rowProof)

				rowProofCustomer = dtProofCustomer.NewRow()
				' The ProofID linked here is the one the local table assigned; the real ID only
				' comes back from ProofEntrySave.
				rowProofCustomer.Item("ProofID") = rowProof("ProofID")
				rowProofCustomer.Item("CustomerID") = iCustomerID
				rowProofCustomer.Item("CreatedDate") = Date.Now
				rowProofCustomer.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
				dtProofCustomer.Rows.Add(rowProofCustomer)
				dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")

				' Each grid row gives one field value row: cell 3 holds the field ID, cell 1 the
				' entered value and cell 2 a type code.
				For Each row_Proof As DataGridViewRow In dgvProofField.Rows
					row = dtProofFieldValue.NewRow()
					row.Item("ProofID") = rowProof.Item("ProofID")
					row.Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(3).Value) = True, Nothing, row_Proof.Cells(3).Value)

					' Type 7 values are parsed and stored as day/month/year with two-digit day and
					' month, type 10 as month/year only, and any other type as entered.
					If IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, row_Proof.Cells(1).Value) <> Nothing Then
						If CInt(row_Proof.Cells(2).Value) = 7 Then
							row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, DateTime.Parse(CType(row_Proof.Cells(1).Value, String)).ToString("dd/MM/yyyy"))
						ElseIf CInt(row_Proof.Cells(2).Value) = 10 Then
							row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, DateTime.Parse(CType(row_Proof.Cells(1).Value, String)).ToString("MM/yyyy"))
						Else
							row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, row_Proof.Cells(1).Value)
						End If
					Else
						row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, row_Proof.Cells(1).Value)
					End If
					row.Item("LastUpdatedDate") = Date.Now
					dtProofFieldValue.Rows.Add(row)
				Next

				' Rows for the listed field IDs are copied aside and blanked in the main table, so
				' the main save carries empty strings for them. The copies are sent afterwards
				' with the real proof ID.
				datadtProofFieldNotRequiredValue = dtProofFieldValue.Select("ProofFieldID IN (1,4,5,30,31,34,202,203,204,205,206,207,208,209,210,211,212,213,214,215,216,218 )")

				If datadtProofFieldNotRequiredValue.Length > 0 Then
					' Clone copies only the columns, giving an empty table with the same schema to
					' import into.
					If dtProofFieldNotRequiredValue Is Nothing Then
						dtProofFieldNotRequiredValue = dtProofFieldValue.Clone
					End If

					For Each rowProofFieldValue As DataRow In datadtProofFieldNotRequiredValue
						' ImportRow runs before the blanking, so the copy keeps the value the user
						' entered.
						dtProofFieldNotRequiredValue.ImportRow(rowProofFieldValue)
						rowProofFieldValue.Item("ProofFieldValue") = ""
					Next
				End If

				' The dataset's tblProofFieldValue is emptied and refilled from dtProofFieldValue,
				' so the GetChanges passed to the service holds this grid's field values together
				' with the other pending changes in that dataset.
				dtProof.DataSet.Merge(dtProofFieldValue)

				dtProof.DataSet.Tables("tblProofFieldValue").Clear()
				dtProof.DataSet.GetChanges()
				dtProof.DataSet.Merge(dtProofFieldValue)

				' A result above zero is the saved proof's ID; zero or less is reported as a
				' failed save.
				iProofID = Common.oWS.ProofEntrySave(dtProof.DataSet.GetChanges, cSession.DealerCode)

				If iProofID > 0 Then
					If Not dtProofFieldNotRequiredValue Is Nothing AndAlso dtProofFieldNotRequiredValue.Rows.Count > 0 Then
						' The held-back rows get the returned ID and are wrapped in a fresh
						' DataSet, because ProofFieldValueGlobal takes a whole dataset.
						For Each rowProofFieldValueInsert As DataRow In dtProofFieldNotRequiredValue.Rows
							rowProofFieldValueInsert("ProofID") = iProofID
						Next

						Dim dsProofFieldNotRequiredValue As New DataSet
						dsProofFieldNotRequiredValue.Merge(dtProofFieldNotRequiredValue)
						Call ProofFieldValueGlobal(dsProofFieldNotRequiredValue)
					End If

					' Clearing and accepting each table leaves no pending rows, so the next save
					' sends nothing left over from this one.
					dtProofFieldValue.Clear()
					dtProofFieldValue.AcceptChanges()

					dtProof.Clear()
					dtProof.AcceptChanges()

					dtProofCustomer.Clear()
					dtProofCustomer.AcceptChanges()

					' The connection link row stays in dtProofConnection with the new ID; this
					' handler does not send it.
					rowProofConnection = dtProofConnection.NewRow()
					rowProofConnection.Item("ProofID") = iProofID
					rowProofConnection.Item("CreatedDate") = Date.Now
					rowProofConnection.Item("CreatedEmployeeID") = cSession.LogedInEmployeeID
					dtProofConnection.Rows.Add(rowProofConnection)

					mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")
					' bSaveStatus becomes True after a new proof is saved, but False after an
					' edit.
					bSaveStatus = True
					Call PopulateProofView()

					' The preview image is disposed before being cleared. Resetting iProofID to 0
					' makes the next click create a new proof.
					txtProofName.Text = ""
					If Not picProofPreview.Image Is Nothing Then picProofPreview.Image.Dispose()
					picProofPreview.Image = Nothing
					imgProof = Nothing
					iProofID = 0
					cmbProofCategory.SelectedIndex = -1
					cmbProofType.SelectedIndex = -1
					dtpProofValidTill.Value = Date.Now
					dtpProofValidTill.Checked = False

				Else
					mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "salestar connect")
				End If
			Else
				' If tblProof is missing or empty, the edit path does nothing and shows no
				' message.
				If Not IsNothing(dsProofEditEntry.Tables("tblProof")) Then
					If dsProofEditEntry.Tables("tblProof").Rows.Count > 0 Then
						rowProof = dsProofEditEntry.Tables("tblProof").Rows(0)
						rowProof.Item("ProofTypeID") = CType(cmbProofType.SelectedValue, Integer)
						rowProof.Item("Name") = txtProofName.Text
						rowProof.Item("Description") = String.Empty

						If bPDF Then
							rowProof.Item("ProofDocument") = pdfData
							rowProof.Item("bPDFfile") = True
							' In edit mode FileExtension changes only for a PDF; the later
							' self-assignment leaves the stored extension as it was for images.
							rowProof.Item("FileExtension") = sExtension.ToLower
							If Not imgProof Is Nothing Then
								rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
							Else
								rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
							End If
						ElseIf Not imgProof Is Nothing Then
							rowProof.Item("ProofDocument") = BelraTix.Images.ConvertImage(imgProof)
							rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(imgProof.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
						Else
							rowProof.Item("ProofDocument") = DBNull.Value
							rowProof.Item("ProofDocumentThumb") = BelraTix.Images.ResizeImage(noFile.Clone, sizeThumbnail.Width, sizeThumbnail.Height, True, 75)
						End If

						rowProof.Item("UpdatedDate") = Date.Now
						rowProof.Item("UpdatedEmployeeID") = cSession.LogedInEmployeeID
						rowProof.Item("ProofCategoryID") = IIf(cmbProofCategory.SelectedValue = 0, DBNull.Value, cmbProofCategory.SelectedValue)
						rowProof.Item("FileExtension") = rowProof.Item("FileExtension")
						rowProof.Item("bCustomerProof") = 1

						If dtpProofValidTill.Checked Then
							rowProof.Item("ProofValidTill") = dtpProofValidTill.Value
						End If

						' Adds an empty copy of the customer table's schema when the edit dataset
						' lacks one.
						If dsProofEditEntry.Tables(dtProofCustomer.TableName) Is Nothing Then
							dsProofEditEntry.Tables.Add(dtProofCustomer.Clone())
						End If
						dtProofFieldValue = dsProofFieldValue.Tables("tblProofFieldValue")

						' Each grid row is matched by ProofFieldID to an existing field value row,
						' which is updated in place, so ProofFieldDataID is kept and the row
						' becomes Modified. The NewRow created above is never added, so a grid
						' field with no matching row is not saved.
						For Each row_Proof As DataGridViewRow In dgvProofField.Rows
							row = dtProofFieldValue.NewRow()

							For Count As Integer = 0 To dtProofFieldValue.Rows.Count - 1
								If dtProofFieldValue.Rows(Count).Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(3).Value) = True, Nothing, row_Proof.Cells(3).Value) Then
									' dsProofFieldValue's table is the same object as
									' dtProofFieldValue, so index Count points at the matched row.
									row = dsProofFieldValue.Tables("tblProofFieldValue").Rows(Count)

									row.Item("ProofFieldDataID") = dtProofFieldValue.Rows(Count).Item("ProofFieldDataID")
									row.Item("ProofID") = rowProof.Item("ProofID")
									row.Item("ProofFieldID") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(3).Value) = True, Nothing, row_Proof.Cells(3).Value)

									If IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, row_Proof.Cells(1).Value) <> Nothing Then
										If CInt(row_Proof.Cells(2).Value) = 7 Then
											row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, DateTime.Parse(CType(row_Proof.Cells(1).Value, String)).ToString("dd/MM/yyyy"))
										ElseIf CInt(row_Proof.Cells(2).Value) = 10 Then
											row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, DateTime.Parse(CType(row_Proof.Cells(1).Value, String)).ToString("MM/yyyy"))
										Else
											row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, row_Proof.Cells(1).Value)
										End If
									Else
										row.Item("ProofFieldValue") = IIf(Common.IsNullOrEmpty(row_Proof.Cells(1).Value) = True, Nothing, row_Proof.Cells(1).Value)
									End If

									row.Item("LastUpdatedDate") = Date.Now
								End If
							Next
						Next

						' Field values are held back only when there are pending changes; every
						' row with a listed ID is then copied, whether it changed or not.
						If dtProofFieldValue.GetChanges Is Nothing = False Then
							If dtProofFieldNotRequiredValue Is Nothing Then
								dtProofFieldNotRequiredValue = dtProofFieldValue.Clone
							End If

							aryProofFieldNotRequired = dtProofFieldValue.Select("ProofFieldID IN (1,4,5,30,31,34,202,203,204,205,206,207,208,209,210,211,212,213,214,215,216,218 )")

							If aryProofFieldNotRequired.Length > 0 Then
								For Each dr As DataRow In aryProofFieldNotRequired
									dtProofFieldNotRequiredValue.ImportRow(dr)
									dr("ProofFieldValue") = ""
								Next
							End If
						End If

						' After the merge, GetChanges sends only the rows added, modified or
						' deleted in the edit dataset.
						dsProofEditEntry.Merge(dtProofFieldValue)
						Dim iSavedProofID As Integer = Common.oWS.ProofEntrySave(dsProofEditEntry.GetChanges, cSession.DealerCode)

						If iSavedProofID > 0 Then
							iProofID = iSavedProofID
							If Not dtProofFieldNotRequiredValue Is Nothing AndAlso dtProofFieldNotRequiredValue.Rows.Count > 0 Then
								For Each rowProofFieldValueInsert As DataRow In dtProofFieldNotRequiredValue.Rows
									rowProofFieldValueInsert("ProofID") = iProofID
								Next

								Dim dsProofFieldNotRequiredValue As New DataSet
								dsProofFieldNotRequiredValue.Merge(dtProofFieldNotRequiredValue)
								Call ProofFieldValueGlobal(dsProofFieldNotRequiredValue)
							End If

							dtProofFieldValue.Clear()
							dtProofFieldValue.AcceptChanges()
							dsProofEditEntry.GetChanges()
							' The edit dataset is dropped here, so it must be loaded again before
							' another edit can be saved.
							dsProofEditEntry = Nothing

							mCommon.MsgBox("Successfully saved.", MsgBoxStyle.Information, "salestar connect")
							bSaveStatus = False
							Call PopulateProofView()

							txtProofName.Text = ""
							If Not picProofPreview.Image Is Nothing Then picProofPreview.Image.Dispose()
							picProofPreview.Image = Nothing
							imgProof = Nothing
							iProofID = 0
							cmbProofCategory.SelectedIndex = -1
							cmbProofType.SelectedIndex = -1
							dtpProofValidTill.Value = Date.Now
							dtpProofValidTill.Checked = False
						Else
							mCommon.MsgBox("Unable to save.", MsgBoxStyle.Information, "salestar connect")
						End If
					End If
				End If
			End If
		Catch ex As Exception
			' Any exception is shown as a critical message, and tables already changed in this
			' click keep those changes.
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnPrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' Moves back one tab and never below the first.
			If tcConectionWizard.SelectedIndex > 0 Then
				tcConectionWizard.SelectedIndex -= 1
			End If
		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' The flag stays set even when validation fails or the last tab is already showing.
			bNextButtonTabchange = True
			Dim iSelectedTab As Integer

			If ValidateTabsOnChange() Then
				iSelectedTab = 0
				iSelectedTab = tcConectionWizard.SelectedIndex
				iSelectedTab += 1
				' For example, with three tabs on index 2 the next index is 3, which is not below
				' TabCount, so the wizard stays put.
				If iSelectedTab < tcConectionWizard.TabCount Then
					tcConectionWizard.SelectedIndex = iSelectedTab
				End If
			End If

		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try

			' Unlike the other handlers, exceptions here are rethrown to the caller instead of
			' being shown.
			OnGoToSaleOrder()
		Catch ex As Exception
			Throw ex
		End Try
	End Sub

	Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' The flag is set before the check, so it stays True even when
			' Validate3SaleBeforeCancel keeps the form open.
			IsClickedCancelBtn = True
			If Not Validate3SaleBeforeCancel() Then
				Exit Sub
			End If

			' Closing with Abort tells the caller the wizard was cancelled rather than completed.
			Me.DialogResult = System.Windows.Forms.DialogResult.Abort
			Me.Close()
		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnScanSerial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			' Blank or whitespace-only input is ignored.
			If txtScanSerial.Text.Trim <> "" Then
				OnSerialNoScan()
			End If
		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnScanProductCode_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			If txtSacnProductCode.Text.Trim <> "" Then
				' The trimmed code is passed, so surrounding spaces from the scanner are dropped.
				Call ScanInBarCode(txtSacnProductCode.Text.Trim)
			End If
		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnViewInsurance_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try
			Dim iSelectedTab As Integer = 0
			' Index 0 counts as no insurance chosen.
			If cmbInsurance.SelectedIndex = 0 Then
				Exit Sub
			End If

			iSelectedTab = cmbInsurance.SelectedIndex
			Dim ListInsurid As Integer
			Dim InsurCommissionRate As Decimal
			ListInsurid = CType(cmbInsurance.Items(iSelectedTab), cListItems).ID
			Dim RestrictionID As Integer
			' While a connection is loading the supplier comes from GetSupplier, otherwise from
			' GetRestrictedSupplier. Either result is passed to SetInsuranceData as the
			' restriction ID.
			If bIsLoadingConnection = True Then
				RestrictionID = GetSupplier(ListInsurid, InsurCommissionRate, 0)
			Else
				RestrictionID = GetRestrictedSupplier(ListInsurid, InsurCommissionRate, 0, 0)
			End If

			' The list item's ItemData is cast to Product to get its business process ID, which
			' SetInsuranceData uses alongside the list item ID.
			Dim oProduct As Product = CType(CType(cmbInsurance.Items(iSelectedTab), cListItems).ItemData, Product)
			Dim ProductInsurid As Integer = oProduct.pEBusinessProcessID

			If cmbInsurance.SelectedIndex <> 0 Then
				oInsurance = SetInsuranceData(ProductInsurid, ListInsurid, RestrictionID)
				' The insurance form is shown modally with this form as owner and disposed once it
				' closes.
				Dim oInsturanceForm As New frmInsurance(oInsurance, drSaleCustomer)
				oInsturanceForm.SalestarOwner = Me
				oInsturanceForm.ShowDialog()
				oInsturanceForm.Dispose()
			End If
		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

	Private Sub btnClearDevice_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
		Try

			' Clearing both the text and the combo's Tag and value removes the chosen device
			' before the handset and tariff restrictions are worked out again.
			txtSelectedDevice.Clear()
			cmbPhoneSearch.Tag = Nothing
			cmbPhoneSearch.SelectedValue = -1
			EnableDisableHandsetTariffRestriction()
		Catch ex As Exception
			mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical, "salestar connect")
		End Try
	End Sub

#End Region

End Class
