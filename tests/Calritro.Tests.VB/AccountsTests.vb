' Checks that frmGPByTariffCategory pivots service rows into one row per group. A test session is
' set up, the form is shown, and its private data-filling method is called by reflection with four
' rows for two groups. The DataTable bound to the grid is then inspected column by column.
Option Compare Text

Imports System.Reflection
Imports Calritro.View.Common

''' <summary>
''' Calritro.View.Accounts (011): the GP by tariff category report.
''' </summary>
Public Class AccountsTests

    ''' <summary>
    ''' Builds a DataSet with one empty table: an integer ID column, a Name column and any extra
    ''' integer columns.
    ''' </summary>
    Private Shared Function OneTable(ByVal sTable As String, ByVal sIDColumn As String, ParamArray sExtra() As String) As DataSet
        Dim ds As New DataSet
        Dim tbl As DataTable = ds.Tables.Add(sTable)
        tbl.Columns.Add(sIDColumn, GetType(Integer))
        tbl.Columns.Add("Name")
        For Each sColumn As String In sExtra
            tbl.Columns.Add(sColumn, GetType(Integer))
        Next
        Return ds
    End Function

    <Fact>
    Public Sub GPByTariffCategory_PivotsServiceRowsIntoOneRowPerGroup()
        cSession.ServerPath = "http://127.0.0.1:1/calritroservices/wsMain.asmx"
        cSession.CurrencySymbol = "£"
        cSession.SiteList = OneTable("tblSite", "SiteID", "bIsActive")
        cSession.ChannelList = OneTable("tblChannel", "ChannelID")
        cSession.NetworksList = OneTable("tblNetwork", "NetworkID")

        ' The service rows as btnSearch_Click lays them out.
        Dim dtRows As New DataTable
        dtRows.Columns.Add("GroupID")
        dtRows.Columns.Add("GroupName")
        dtRows.Columns.Add("ProductCategoryID")
        dtRows.Columns.Add("ProductCategoryName")
        dtRows.Columns.Add("withEquipment")
        dtRows.Columns.Add("GP", GetType(Decimal))
        dtRows.Columns.Add("Count", GetType(Integer))
        dtRows.Rows.Add(1, "Ann", 5, "Contract", 1, 10D, 1)
        dtRows.Rows.Add(1, "Ann", 5, "Contract", 0, 20D, 2)
        dtRows.Rows.Add(1, "Ann", 7, "Sim only", 0, 0D, 1)
        dtRows.Rows.Add(2, "Bob", 7, "Sim only", 1, 5D, 1)

        Using oForm As New Calritro.View.Accounts.frmGPByTariffCategory()
            oForm.Show()
            Application.DoEvents()
            ' The private method is looked up under its exact name, FIllData, since GetMethod
            ' matches names case-sensitively.
            GetType(Calritro.View.Accounts.frmGPByTariffCategory).GetMethod("FIllData", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(oForm, New Object() {dtRows})
            Application.DoEvents()

            Dim oGrid As DataGridView = CType(oForm.Controls.Find("dgvGPbyTariffCategory", True)(0), DataGridView)
            Dim dtReport As DataTable = CType(oGrid.DataSource, DataTable)
            ' Each pivot column is named from withEquipment and ProductCategoryID. Within each
            ' category, the with-equipment pair (1) comes before the without pair (0).
            Assert.Equal({"GroupID", "GroupName", "TotalGP", "TotalCount", "GP_1_5", "Count_1_5", "GP_0_5", "Count_0_5", "GP_1_7", "Count_1_7", "GP_0_7", "Count_0_7"},
                         dtReport.Columns.Cast(Of DataColumn).Select(Function(c) c.ColumnName).ToArray())
            Assert.Equal(2, oGrid.Rows.Count)

            ' Rows.Find needs a primary key, so GroupID must be the report's key. Ann's total GP
            ' is 10 + 20 + 0 = 30, and her count is 1 + 2 + 1 = 4.
            Dim drAnn As DataRow = dtReport.Rows.Find("1")
            Assert.Equal("£ 30", drAnn("TotalGP"))
            Assert.Equal("4", drAnn("TotalCount"))
            Assert.Equal("£ 10", drAnn("GP_1_5"))
            Assert.Equal("£ 20", drAnn("GP_0_5"))
            Assert.Equal("2", drAnn("Count_0_5"))
            ' A zero GP shows as plain 0 without the currency symbol, while a pair with no service
            ' row stays DBNull.
            Assert.Equal("0", drAnn("GP_0_7"))
            Assert.True(IsDBNull(drAnn("GP_1_7")))

            Dim drBob As DataRow = dtReport.Rows.Find("2")
            Assert.Equal("£ 5", drBob("TotalGP"))
            Assert.Equal("£ 5", drBob("GP_1_7"))
            Assert.True(IsDBNull(drBob("GP_1_5")))
            oForm.Close()
        End Using
    End Sub

End Class
