' Lets the user move one or more sale orders to another fulfillment site. The constructor stores
' the current site and the order IDs. Load fetches sale defaults, then binds the site list with
' the current site preselected. OK calls the web service only when the selection differs. Each
' step shows its errors in a message box instead of passing them on.
Option Compare Text

Imports Calritro.View.Common

Public Class frmAssignSite

    Dim mDefualtData As DataSet
    Dim mSiteID As Integer
    ''' <summary>
    ''' Every ID in this array goes out in one service call when the site changes.
    ''' </summary>
    Dim mOrderID As Integer()

    Public Sub New(ByVal SiteID As Integer, ByVal OrderID As Integer())
        MyBase.New()
        InitializeComponent()
        mSiteID = SiteID
        mOrderID = OrderID
    End Sub

    Private Sub LoadDefualtData()
        Try
            mDefualtData = Common.oWS.DataForLoadSale(0, 2, cSession.LogedInEmployeeID, 0, False, 0, cSession.LogedInSiteID, cSession.DealerCode)
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Sub FulfillmentSiteList()
        Try
            cmbFulfillmentSite.DisplayMember = "SiteName"
            cmbFulfillmentSite.ValueMember = "SiteID"
            ' The display and value members are set before the data source, so the combo binds to
            ' those columns. The preselection comes after binding because SelectedValue is matched
            ' against the bound rows.
            cmbFulfillmentSite.DataSource = cSession.SiteList.Tables("tblSite")
            cmbFulfillmentSite.SelectedValue = mSiteID
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Critical + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub frmAssignSite_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            LoadDefualtData()
            FulfillmentSiteList()
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            ' If the form opened on site 3 and the user picks 5, the service is called with 5.
            ' Leaving 3 skips the call but still reports success.
            If cmbFulfillmentSite.SelectedValue <> mSiteID Then
                Common.oWS.SaleOrderChangeFulfillMentSite(mOrderID, cSession.LogedInEmployeeID, CInt(cmbFulfillmentSite.SelectedValue), cSession.DealerCode)
                mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                ' Setting DialogResult closes a form shown modally. An exception skips this line,
                ' so the form stays open.
                Me.DialogResult = Windows.Forms.DialogResult.OK

            Else
                mCommon.MsgBox("Successfully updated.", MsgBoxStyle.Information + MsgBoxStyle.OkOnly, "calritro connect")
                Me.DialogResult = Windows.Forms.DialogResult.OK
            End If
        Catch ex As Exception
            mCommon.MsgBox(ex.Message, MsgBoxStyle.Exclamation + MsgBoxStyle.OkOnly, "calritro connect")
        End Try
    End Sub
End Class
