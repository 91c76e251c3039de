Option Compare Text

Imports Calritro.View.Common

''' <summary>
''' Calritro.View.Stock (003): the trackable format search, as the main window opens it.
''' </summary>
Public Class StockTests

    <Fact>
    Public Sub TrackableFormatSearch_FillsItsGridWithTheFormatsOfTheStockService()
        Using oService As New SoapAnswerer("<TrackableFormatsListResponse xmlns=""http://tempuri.org/calritroservices/wsStockAPI""><TrackableFormatsListResult><BusinessObjectList>" &
                                           "<TrackableFormats><ObjectID>1</ObjectID><Name>IMEI</Name><Description>Handset serial</Description><TypeID>2</TypeID><TrackableFormatType>Serial</TrackableFormatType><DataTypeName>Numeric</DataTypeName><MinLength>15</MinLength><MaxLength>15</MaxLength><IsEnteredAtPOS>true</IsEnteredAtPOS></TrackableFormats>" &
                                           "<TrackableFormats><ObjectID>2</ObjectID><Name>SIM</Name><Description>SIM card number</Description><TypeID>3</TypeID><TrackableFormatType>SIM</TrackableFormatType><DataTypeName>Text</DataTypeName><MinLength>19</MinLength><MaxLength>20</MaxLength><IsEnteredAtPOS>false</IsEnteredAtPOS></TrackableFormats>" &
                                           "</BusinessObjectList><IsError>false</IsError></TrackableFormatsListResult></TrackableFormatsListResponse>")
            cSession.ServerPath = oService.ServerPath
            Using oForm As New Calritro.View.Stock.TrackableFormatSearch()
                oForm.Show()
                Application.DoEvents()

                Assert.Equal("""http://tempuri.org/calritroservices/wsStockAPI/TrackableFormatsList""", oService.SoapAction)
                Dim grvTrackables As DataGridView = CType(oForm.Controls.Find("grvTrackables", True)(0), DataGridView)
                Assert.Equal(2, grvTrackables.Rows.Count)
                Assert.Equal("IMEI", grvTrackables.Rows(0).Cells("Name").Value)
                Assert.Equal("Numeric", grvTrackables.Rows(0).Cells("DataTypeName").Value)
                Assert.Equal(20, grvTrackables.Rows(1).Cells("MaxLength").Value)
                ' The view hands the presenter the format of the selected row.
                Assert.Equal(1, oForm.SelectedTrackable.ObjectID)
                oForm.Close()
            End Using
        End Using
    End Sub

End Class
