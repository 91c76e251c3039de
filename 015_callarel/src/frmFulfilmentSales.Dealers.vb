Partial Class frmFulfilmentSales
    ' The controls that InitializeComponent (frmFulfilmentSales.designer.vb) creates.
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripLabel2 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel4 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtCustomerName As System.Windows.Forms.TextBox
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripLabel3 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Panel3 As System.Windows.Forms.Panel
    Friend WithEvents Panel9 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnAuthorisation As System.Windows.Forms.Button
    Friend WithEvents btnClose As System.Windows.Forms.Button
    Friend WithEvents btnCustomerEdit As System.Windows.Forms.Button
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Panel4 As System.Windows.Forms.Panel
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
End Class

Partial Public Class frmFulfilmentSales
    ''' <summary>The dealer the import is for, as the dealer search and the dealer screen hand it on.</summary>
    Public WriteOnly Property SaleDealer() As DataRow
        Set(ByVal value As DataRow)
            mdrSaleDealer = value
            FilDealer()
        End Set
    End Property
End Class

Partial Public Class frmFulfilmentSales
    ''' <summary>A saved fulfilment order (tblFulfilmentOrder row) to show, as the order search and the invoice hand it on.</summary>
    Public WriteOnly Property SelectFulfilOrder() As DataRow
        Set(ByVal value As DataRow)
            If value IsNot Nothing Then FillOldOrder(value)
        End Set
    End Property
End Class

Partial Public Class frmFulfilmentSales
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Opened from another screen (the manager's order lists) with bExternalCall True: an order
    ''' shown then skips the selection of its lines.
    ''' </summary>
    Public Sub New(ByVal bExternalCall As Boolean)
        Me.New()
        mExtanalCall = bExternalCall
    End Sub
End Class

Partial Public Class frmFulfilmentSales
    ''' <summary>True when the order holds a single sale order, so its details need no Next/Back.</summary>
    Public ReadOnly Property isOneSaleItem() As Boolean
        Get
            Return dgvHeader.RowCount <= 1
        End Get
    End Property

    ''' <summary>
    ''' Whether the order has a sale order after (iDirection 1) or before (0) the one whose
    ''' reference is sSaleOrderRef, as the sale order details screen steps through them.
    ''' </summary>
    Public Function NextItem(ByVal iDirection As Integer, ByVal sSaleOrderRef As String) As Boolean
        For i As Integer = 0 To dgvHeader.RowCount - 1
            If CStr(dgvHeader.Rows(i).Cells("SalesOrderReferance").Value & "") = sSaleOrderRef Then
                Return If(iDirection = 1, i < dgvHeader.RowCount - 1, i > 0)
            End If
        Next
        Return False
    End Function
End Class

Partial Public Class frmFulfilmentSales
    ''' <summary>
    ''' The rows of the imported file that frmValidateFile passed (its Complete button): they become
    ''' the orders and lines of the grids (FillGrid).
    ''' </summary>
    Public WriteOnly Property AddToGrid() As DataTable
        Set(ByVal value As DataTable)
            FillGrid(value)
        End Set
    End Property
End Class

Partial Public Class frmFulfilmentSales
    ' The screen's own handlers: a new import on load and on New, the dealer from the dealer
    ' search (it sets SaleDealer), the file read into frmValidateFile (ReadExcelFile).
    Private Sub frmFulfilmentSales_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            setDefualtControls()
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try
    End Sub

    Private Sub btnNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnNew.Click
        ClearControl()
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Me.Close()
    End Sub

    Private Sub btnDealer_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDealer.Click, lnklblDealer.LinkClicked
        Using frm As New frmDealerSearch
            frm.SalestarOwner = Me
            frm.StartPosition = FormStartPosition.CenterParent
            frm.ShowDialog()
        End Using
    End Sub

    Private Sub lnkShowHide_LinkClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs) Handles lnkShowHide.LinkClicked
        Dim bShow As Boolean = CStr(lnkShowHide.Tag) = "Show Advanced >>"
        lnkShowHide.Tag = If(bShow, "<< Hide Advanced", "Show Advanced >>")
        lnkShowHide.Text = Calritro.View.Common.mCommon.TranslateText(CStr(lnkShowHide.Tag), "")
        pnlAddress.Visible = bShow
        lblFile.Visible = bShow
        txtFilePath.Visible = bShow
        btnFile.Visible = bShow
    End Sub

    Private Sub btnFile_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFile.Click
        Using fdlg As New OpenFileDialog()
            fdlg.Filter = "Excel Files (*.xls)|*.xls"
            If fdlg.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
            sXlsFilepath = fdlg.FileName
            txtFilePath.Text = sXlsFilepath
        End Using
        ReadExcelFile()
    End Sub
End Class
