Option Compare Text

Imports Calritro.View.Common.wsNetworkIntegration
Imports Calritro.View.Customer

''' <summary>
''' Calritro.View.Customer (018): the dialogs the connection wizards open.
''' </summary>
Public Class CustomerFormsTests

    Private Shared Function Find(Of T As Control)(ByVal oForm As Form, ByVal sName As String) As T
        Return DirectCast(oForm.Controls.Find(sName, True)(0), T)
    End Function

    <Fact>
    Public Sub MultipleAddresses_HandsBackTheAddressTheUserPicks()
        Dim lstAddress As New List(Of Address)
        For i As Integer = 0 To 2
            lstAddress.Add(New Address With {.AddressKey = i.ToString, .HouseName = (10 + i).ToString, .AddressLine1 = "High Street", .PostCode = "LS1 " & i & "AA"})
        Next
        Using oForm As New frmMultipleAddresses
            oForm.ListAddress = lstAddress
            oForm.Show()
            Application.DoEvents()
            Dim lstBox As ListBox = Find(Of ListBox)(oForm, "lstAddresses")
            Assert.Equal("11, High Street, LS1 1AA", lstBox.Items(1).ToString)
            ' The wizards read AddressKey at once, so the first address stands until another is picked.
            Assert.Equal("0", oForm.Address.AddressKey)
            lstBox.SelectedIndex = 2
            Find(Of Button)(oForm, "btnSelect").PerformClick()
            Assert.Equal(DialogResult.OK, oForm.DialogResult)
            Assert.Equal("2", oForm.Address.AddressKey)
        End Using
    End Sub

    <Fact>
    Public Sub TarrifAndServiceSelection_ReturnsThePlanWithTheTickedOptionsOrNothingOnCancel()
        Dim lstOption As New List(Of ServiceOption) From {
            New ServiceOption With {.Code = "DATA1", .Name = "1GB data"},
            New ServiceOption With {.Code = "ROAM", .Name = "Roaming"},
            New ServiceOption With {.Code = "INS", .Name = "Insurance"}}
        Using oForm As New frmTarrifAndServiceSelection
            oForm.PricePlan = New PricePlan With {.Code = "PP24", .Description = "24 months"}
            oForm.TariffOption = lstOption
            oForm.ListServiceOptionCode = New List(Of String) From {"ROAM"}
            oForm.Show()
            Application.DoEvents()
            Dim chkOptions As CheckedListBox = Find(Of CheckedListBox)(oForm, "chkServiceOptions")
            ' The option the wizard already had ticked comes ticked.
            Assert.Equal(New Integer() {1}, chkOptions.CheckedIndices.Cast(Of Integer).ToArray)
            chkOptions.SetItemChecked(2, True)
            Find(Of Button)(oForm, "btnOK").PerformClick()

            Dim ds As DataSet = oForm.TariffAndTariffOption
            Assert.Equal("PP24", ds.Tables("tblTariff").Rows(0)("Code"))
            Assert.Equal(New Object() {"ROAM", "INS"}, ds.Tables("tblTariffOption").Rows.Cast(Of DataRow).Select(Function(dr) dr("Code")).ToArray)
        End Using

        ' A cancelled dialog answers Nothing: the wizards then stop with "Tariff not found".
        Using oForm As New frmTarrifAndServiceSelection
            oForm.PricePlan = New PricePlan With {.Code = "PP24"}
            oForm.TariffOption = lstOption
            oForm.Show()
            Application.DoEvents()
            Find(Of Button)(oForm, "btnCancel").PerformClick()
            Assert.Null(oForm.TariffAndTariffOption)
        End Using
    End Sub

End Class
