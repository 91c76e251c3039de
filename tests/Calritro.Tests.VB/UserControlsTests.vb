' Checks the customer panel user control on a plain form, as the connection wizards host it. The
' tests cover the mandatory-field checks that add messages to one shared string, the search event,
' the mandatory markers shown from session data, the save and credit checks, and the mobile number
' check on leaving a box. Each test first clears cSession.CompanyData, because the session is
' shared between tests. Each test shows the form and calls DoEvents before typing, so the form's
' pending messages run first. Where message boxes appear, they are gathered through
' AnswerMessages, and its timer is disposed in Finally.
Option Compare Text

Imports Calritro.View.UserControls

''' <summary>
''' Calritro.View.UserControls (005): the customer panel of the connection wizards.
''' </summary>
Public Class UserControlsTests

    <Fact>
    Public Sub CustomerPanel_ListsTheMissingSurnameAndPassesTheFieldsGivenAndItsSearchButtonAsksTheWizardToSearch()
        ' No company is signed in (another test may have left one), so the panel loads no defaults.
        Calritro.View.Common.cSession.CompanyData = Nothing
        Using oForm As New Form, oPanel As New ucCustomerPanel
            oForm.Controls.Add(oPanel)
            oForm.Show()
            ' Pumping messages here lets the shown form and panel handle their pending show and
            ' load messages before the boxes are filled.
            Application.DoEvents()
            oPanel.txtFirstName.Text = "Ann"
            ' A single space is typed rather than leaving the box empty; the surname check below
            ' still fails, so text that is only blanks counts as missing.
            oPanel.txtLastName.Text = " "
            oPanel.txtPhone.Text = "07700900123"

            ' The wizards collect every missing field into one list (frmSaleConectionWizardNEW).
            Dim sMissing As String = ""
            ' sMissing is passed to every call and only grows; the second argument makes the field
            ' mandatory. First name and phone hold text, so these two calls pass and add nothing
            ' to it.
            Assert.True(oPanel.ValidateMandetoryField(eCustomerFieldID.firstname, True, False, sMissing))
            Assert.True(oPanel.ValidateMandetoryField(eCustomerFieldID.Phone, True, False, sMissing))
            Assert.False(oPanel.ValidateMandetoryField(eCustomerFieldID.lastname, True, False, sMissing))
            ' A field that is not mandatory passes however empty it is.
            Assert.True(oPanel.ValidateMandetoryField(eCustomerFieldID.Email, False, False, sMissing))
            ' Only the surname message, ended by CR LF, is in the list. The two filled fields
            ' passed, and the empty email was not mandatory.
            Assert.Equal("Please enter customer surname." & vbCrLf, sMissing)

            ' Its Customer Search button raises the search the wizards handle (frmSaleConnectionWizardMVNO, EE).
            Dim bSearched As Boolean = False
            ' The lambda sets the captured local, so the flag shows whether the panel raised
            ' CustomerSearch.
            AddHandler oPanel.CustomerSearch, Sub(sender As Object, e As EventArgs) bSearched = True
            ' PerformClick raises Click synchronously, so the event has already fired when the
            ' assertion runs.
            oPanel.btnCustomerSearch.PerformClick()
            Assert.True(bSearched)
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CustomerPanel_MarksTheConfiguredMandatoryFieldsWhenEntered()
        ' Builds a table in the shape the session holds: one row per field ID with its mandatory
        ' flag. Surname is set mandatory and email explicitly not.
        Dim dsMandatory As New DataSet
        Dim tblMandatory As DataTable = dsMandatory.Tables.Add("tblCustomerMandatoryField")
        tblMandatory.Columns.Add("CustomerMandatoryFieldID", GetType(Integer))
        tblMandatory.Columns.Add("bIsMandatory", GetType(Boolean))
        tblMandatory.Rows.Add(eCustomerFieldID.lastname, True)
        tblMandatory.Rows.Add(eCustomerFieldID.Email, False)
        Calritro.View.Common.cSession.CompanyData = Nothing
        Try
            ' The extra text box takes the focus first, so that selecting the panel later is a
            ' real entry into it.
            Using oForm As New Form, oOther As New TextBox, oPanel As New ucCustomerPanel With {.Top = 30}
                oForm.Controls.Add(oOther)
                oForm.Controls.Add(oPanel)
                oForm.Show()
                oOther.Focus()
                Application.DoEvents()
                ' The session's mandatory fields arrive after sign-in; the panel marks them when the
                ' user enters it.
                Calritro.View.Common.cSession.CustomerMandetoryFields = dsMandatory
                ' Before the panel is entered, the email marker is still visible: assigning the
                ' session data alone changes nothing on screen.
                Assert.True(oForm.Controls.Find("lblEmailMandetory", True)(0).Visible)

                oPanel.Select()
                Application.DoEvents()
                ' After entry, the email marker is hidden because its row says not mandatory, and
                ' Label64 is shown.
                Assert.False(oForm.Controls.Find("lblEmailMandetory", True)(0).Visible)
                Assert.True(oForm.Controls.Find("Label64", True)(0).Visible)
                oForm.Close()
            End Using
        Finally
            ' The shared session value is reset even if an assertion fails, so later tests start
            ' with no mandatory fields.
            Calritro.View.Common.cSession.CustomerMandetoryFields = Nothing
        End Try
    End Sub

    <Fact>
    Public Sub CustomerPanel_PassesTheSaveCheckWhenTheSessionHoldsNoMandatoryFields()
        Calritro.View.Common.cSession.CompanyData = Nothing
        Calritro.View.Common.cSession.CustomerMandetoryFields = Nothing
        Using oForm As New Form, oPanel As New ucCustomerPanel
            oForm.Controls.Add(oPanel)
            oForm.Show()
            Application.DoEvents()
            ' With no mandatory-field table in the session and every box empty, the save check
            ' still returns True.
            Assert.True(oPanel.ValidateCustomerBeforeSave())
            oForm.Close()
        End Using
    End Sub

    <Fact>
    Public Sub CustomerPanel_CreditCheckAsksForTheAgeOfACustomerTwoDaysShortOf18()
        Calritro.View.Common.cSession.CompanyData = Nothing
        Dim lstMessages As New List(Of String)
        ' Messages shown during the test end up in lstMessages, and the returned timer must be
        ' disposed afterwards.
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using oForm As New Form, oTabs As New TabControl, oPanel As New ucCustomerPanel
                ' The wizards hand the panel their tab control; its customer tab is the fifth.
                For i As Integer = 0 To 4
                    oTabs.TabPages.Add(New TabPage)
                Next
                ' The panel is given the five-page tab control before it is shown, just as the
                ' wizards do.
                oPanel.setTabControl(oTabs)
                oForm.Controls.Add(oPanel)
                oForm.Show()
                Application.DoEvents()
                oPanel.CustomerID = 1
                ' Today minus 18 years, plus two days, puts the 18th birthday two days ahead, so
                ' the customer is still 17 and the check must refuse.
                oPanel.dtpBirthDate.Value = Today.AddYears(-18).AddDays(2)
                Assert.False(oPanel.ValidateCustomerBeforeCreditCheck(True))
                ' Single also asserts that exactly one message was shown. The expected text uses a
                ' typographic apostrophe, and String.Contains compares ordinally, so a plain
                ' apostrophe would not match.
                Assert.Contains("Customer’s age should be over 18", lstMessages.Single())
                oForm.Close()
            End Using
        Finally
            ' Disposing in Finally stops the timer even when an assertion throws, so it does not
            ' go on answering boxes in later tests.
            oTimer.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub CustomerPanel_LeavingAShortExistingMobileNumberAsksForItsDigitsAndKeepsTheFocus()
        Calritro.View.Common.cSession.CompanyData = Nothing
        Dim lstMessages As New List(Of String)
        Dim oTimer As Timer = AnswerMessages(lstMessages)
        Try
            Using oForm As New Form, oTabs As New TabControl, oOther As New TextBox, oPanel As New ucCustomerPanel With {.Top = 30}
                For i As Integer = 0 To 4
                    oTabs.TabPages.Add(New TabPage)
                Next
                ' The fifth page, the customer tab as the wizards arrange it, is made the selected
                ' one before the panel gets the control.
                oTabs.SelectedIndex = 4
                oPanel.setTabControl(oTabs)
                oForm.Controls.Add(oOther)
                oForm.Controls.Add(oPanel)
                oForm.Show()
                Application.DoEvents()
                ' The wizards open the panel's boxes once a customer is attached.
                oPanel.SetCustomerScreen(True)
                ' The main phone box is empty; only the existing mobile is typed, too short.
                oPanel.txtExistingPhone.Focus()
                ' Seven digits is short enough for the panel to ask for the phone number's digits.
                oPanel.txtExistingPhone.Text = "0770090"
                ' Moving the focus to the other box is what makes the panel run its leave check on
                ' the existing mobile number.
                oOther.Focus()
                Application.DoEvents()
                Assert.Contains("digits for the phone number", lstMessages.Single())
                ' After the message the focus stays in the short box, so the user cannot move on
                ' until the number is corrected.
                Assert.True(oPanel.txtExistingPhone.Focused)
                oForm.Close()
            End Using
        Finally
            oTimer.Dispose()
        End Try
    End Sub

End Class
