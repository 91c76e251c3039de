' Drives a product setup form: callers set the mode and product ID through the properties before
' it loads, and the Load handler reads them to show an existing product, a blank new one or a
' copy. Load then enables links from the product ID and a system setting, and binds active
' supplier rows to the supplier grid. Option Compare Text makes string comparisons here
' case-insensitive.
Option Compare Text

Imports Calritro.View.Common

Partial Public Class frmProductSetup
    Inherits callarel.frmBase

    Public WriteOnly Property SetMode() As Mode
        Set(ByVal Value As Mode)
            tMode = Value
        End Set
    End Property

    Public Property ProductID() As Integer
        Get
            Return iProductID
        End Get
        Set(ByVal Value As Integer)
            iProductID = Value
        End Set
    End Property

    Private Sub txtmonthlyCharge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtmonthlyCharge.KeyPress
        Try
            ' InStr returns 0 when the key is absent, so only digits, the decimal point and
            ' backspace (Chr(8)) pass; any other key's character is replaced by the empty string.
            If InStr("1234567890." & Chr(8), e.KeyChar) <= 0 Then e.KeyChar = ""
        Catch
        End Try

    End Sub

    Private Sub frmProductSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Dim drSystemProductSupplier() As DataRow
        Try
            Cursor = cSession.BusyMousePointer

            ' Setup, lookups and grid styles run before any product is displayed.
            Initialize()
            LoadLookUPs()
            CreateGridColumnStyle()
            mCommon.GridStyling(dgvProductSupplier)
            CreateBinBulkGridStyle()
            If tMode = Mode.Display Then
                DisplayProduct(ProductID)
            ElseIf tMode = Mode.NewBlank Then
                ' -1 marks an unsaved product, which also keeps the price link disabled below.
                ProductID = -1
                ClearScreen()
                DisplayProduct(ProductID)
                btnNewBlank.Enabled = False
                btnNewCopy.Enabled = False
            ElseIf tMode = Mode.NewCopy Then
                AddNewCopyOfProduct()
                btnNewBlank.Enabled = False
                btnNewCopy.Enabled = False
            End If
            ' Only a positive ID enables the price link, so blank new products cannot open it.
            If iProductID > 0 Then
                lnkProductPrice.Enabled = True
            Else
                lnkProductPrice.Enabled = False
            End If
            If TypeOf (CalritroOwner) Is frmSynchconizeDataResualts Then
                btnNewBlank.Enabled = False
                btnNewCopy.Enabled = False
            End If

            Cursor = cSession.NormalMousePointer

            ' Suppliers come from oWS only when the dataset has no rows for them, so rows already
            ' loaded are kept.
            If dsProduct.Tables("tblProductSupplier") Is Nothing OrElse dsProduct.Tables("tblProductSupplier").Rows.Count() = 0 Then
                dsProduct.Merge(oWS.ProductSupplierList(ProductID, cSession.DealerCode).Tables("tblProductSupplier"))
            End If

            dvProductSupplier = dsProduct.Tables("tblProductSupplier").DefaultView
            dvProductSupplier.RowFilter = "bActive=1"
            dgvProductSupplier.DataSource = dvProductSupplier

            If cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1015").Length > 0 Then
                drSystemProductSupplier = cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1015")
                If drSystemProductSupplier.Length > 0 Then

                    ' The link is hidden when setting 1015 reads "false" in any case or spacing,
                    ' or when the setting is missing.
                    If CStr(drSystemProductSupplier(0).Item("Value")).Trim.ToUpper = "FALSE" Then
                        lnkDealerSellingPriceBook.Visible = False
                    Else
                        lnkDealerSellingPriceBook.Visible = True
                    End If
                Else
                    lnkDealerSellingPriceBook.Visible = False
                End If
            Else
                lnkDealerSellingPriceBook.Visible = False
            End If


        Catch ex As Exception

            ' The busy cursor is reset here because the normal-cursor line may have been skipped.
            Cursor = cSession.NormalMousePointer
            MessageBox.Show(ex.Message.ToString, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

End Class
