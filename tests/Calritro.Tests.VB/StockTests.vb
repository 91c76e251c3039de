' UI tests of two stock screens, each driven through its real form. The search test serves one
' canned SOAP reply from a local answerer, points the session's server path at it, shows the form
' and reads the bound grid. The details test runs inside StockJobsTests.OnShippedData, fills the
' form's private controls through Member, and checks the logged save call and the message-box
' texts. Option Compare Text makes this file's own string comparisons case-insensitive.
Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Calritro.View.Stock (003): the trackable format search, as the main window opens it.
''' </summary>
Public Class StockTests

    <Fact>
    Public Sub TrackableFormatSearch_FillsItsGridWithTheFormatsOfTheStockService()
        ' The reply body holds two TrackableFormats elements, so the grid must show exactly two
        ' rows, in reply order.
        Using oService As New SoapAnswerer("<TrackableFormatsListResponse xmlns=""http://tempuri.org/calritroservices/wsStockAPI""><TrackableFormatsListResult><BusinessObjectList>" &
                                           "<TrackableFormats><ObjectID>1</ObjectID><Name>IMEI</Name><Description>Handset serial</Description><TypeID>2</TypeID><TrackableFormatType>Serial</TrackableFormatType><DataTypeName>Numeric</DataTypeName><MinLength>15</MinLength><MaxLength>15</MaxLength><IsEnteredAtPOS>true</IsEnteredAtPOS></TrackableFormats>" &
                                           "<TrackableFormats><ObjectID>2</ObjectID><Name>SIM</Name><Description>SIM card number</Description><TypeID>3</TypeID><TrackableFormatType>SIM</TrackableFormatType><DataTypeName>Text</DataTypeName><MinLength>19</MinLength><MaxLength>20</MaxLength><IsEnteredAtPOS>false</IsEnteredAtPOS></TrackableFormats>" &
                                           "</BusinessObjectList><IsError>false</IsError></TrackableFormatsListResult></TrackableFormatsListResponse>")
            ' Set before the form is shown, because the assertions expect the request to have
            ' reached the answerer by the time Show and DoEvents return.
            cSession.ServerPath = oService.ServerPath
            Using oForm As New Calritro.View.Stock.TrackableFormatSearch()
                oForm.Show()
                Application.DoEvents()

                ' SOAP 1.1 sends the SOAPAction header value inside double quotes, hence the
                ' doubled quotes in the expected string.
                Assert.Equal("""http://tempuri.org/calritroservices/wsStockAPI/TrackableFormatsList""", oService.SoapAction)
                Dim grvTrackables As DataGridView = CType(oForm.Controls.Find("grvTrackables", True)(0), DataGridView)
                Assert.Equal(2, grvTrackables.Rows.Count)
                ' Cells are read by column name, so the grid's columns must carry the names of the
                ' reply's fields.
                Assert.Equal("IMEI", grvTrackables.Rows(0).Cells("Name").Value)
                Assert.Equal("Numeric", grvTrackables.Rows(0).Cells("DataTypeName").Value)
                Assert.Equal(20, grvTrackables.Rows(1).Cells("MaxLength").Value)
                ' The view hands the presenter the format of the selected row.
                Assert.Equal(1, oForm.SelectedTrackable.ObjectID)
                oForm.Close()
            End Using
        End Using
    End Sub

    <Fact>
    Public Sub TrackableFormatDetails_ANewFormatIsSavedWithTheTypesOfTheReferenceData()
        ' OnShippedData hands the lambda the call log and the list of message-box texts. The
        ' asserts sit after the Using block so that both forms are closed and disposed first.
        StockJobsTests.OnShippedData(Sub(oLog, lstMessages)
                                         ' As the search's New button opens it, the search its owner.
                                         Using oSearch As New Calritro.View.Stock.TrackableFormatSearch(), oForm As New Calritro.View.Stock.TrackableFormatDetails()
                                             oSearch.Show()
                                             ' Owner is set through the view interface before
                                             ' Show, in the same order the search's New button
                                             ' would use.
                                             CType(oForm, Calritro.View.StockView.ITrackableFormatDetailsView).Owner = oSearch
                                             oForm.Show()
                                             Application.DoEvents()
                                             Member(Of TextBox)(oForm, "txtName").Text = "IMEI 15"
                                             Member(Of TextBox)(oForm, "txtDescription").Text = "Fifteen digit IMEI"
                                             ' Index 1 is the second entry of each bound list. The
                                             ' expected log line ties these picks to DataType.ID=1
                                             ' and TypeID=2 in the reference data.
                                             Member(Of ComboBox)(oForm, "cmbDataType").SelectedIndex = 1
                                             Member(Of ComboBox)(oForm, "cmbFormatType").SelectedIndex = 1
                                             Member(Of NumericUpDown)(oForm, "nudMinLength").Value = 15
                                             Member(Of NumericUpDown)(oForm, "nudMaxLength").Value = 15
                                             Member(Of Button)(oForm, "btnSave").PerformClick()
                                             Application.DoEvents()
                                         End Using
                                         ' Assert.Contains matches a substring, so further fields
                                         ' of the logged save may follow without breaking the
                                         ' check.
                                         Assert.Contains("TrackableFormatsSave pTrackableFormats={Name=IMEI 15 Description=Fifteen digit IMEI DataType.ID=1 TypeID=2 MinLength=15 MaxLength=15", oLog.ToString())
                                         Assert.Equal({"Successfully Saved"}, lstMessages)
                                     End Sub)
    End Sub

End Class
