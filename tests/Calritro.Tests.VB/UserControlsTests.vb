Option Compare Text

Imports Calritro.View.UserControls

''' <summary>
''' Calritro.View.UserControls (005): the customer panel of the connection wizards.
''' </summary>
Public Class UserControlsTests

    <Fact>
    Public Sub CustomerPanel_ListsTheMissingSurnameAndPassesTheFieldsGiven()
        Using oForm As New Form, oPanel As New ucCustomerPanel
            oForm.Controls.Add(oPanel)
            oForm.Show()
            Application.DoEvents()
            oPanel.txtFirstName.Text = "Ann"
            oPanel.txtLastName.Text = " "
            oPanel.txtPhone.Text = "07700900123"

            ' The wizards collect every missing field into one list (frmSaleConectionWizardNEW).
            Dim sMissing As String = ""
            Assert.True(oPanel.ValidateMandetoryField(eCustomerFieldID.firstname, True, False, sMissing))
            Assert.True(oPanel.ValidateMandetoryField(eCustomerFieldID.Phone, True, False, sMissing))
            Assert.False(oPanel.ValidateMandetoryField(eCustomerFieldID.lastname, True, False, sMissing))
            ' A field that is not mandatory passes however empty it is.
            Assert.True(oPanel.ValidateMandetoryField(eCustomerFieldID.Email, False, False, sMissing))
            Assert.Equal("Please enter customer surname." & vbCrLf, sMissing)
            oForm.Close()
        End Using
    End Sub

End Class
