' Part of the purchase order form that turns a mode value into a whole screen state and keeps the
' order's status ID in step with its displayed name. Setting eMode stores the mode first. It then
' clears or reloads the order data and switches the toolbar buttons and item entry controls on or
' off as one set. OrderStatusTypeID accepts only IDs that SetOrderStatusType approves, then shows
' the matching name from the shared status list.
Imports Salestar.Extensions
Imports Calritro.View.Common
Imports Salestar.Reports
Imports System.Drawing.StringFormat
Imports System.Drawing.Printing

Partial Public Class frmPurchaseOrder
    Inherits ReportPageBase

    ''' <summary>
    ''' Currency entry box for the delivery cost, declared WithEvents so handlers in the class can
    ''' attach to it with Handles.
    ''' </summary>
    Public WithEvents txtDeliveryCost As callarel.CurrencyTextBox

#Region "FIELDS"

    'sorted lists for main view
    Public Shared lstPOStatusType As New SortedList

#End Region

#Region "PROPERTIES"

    'current mode
    Private Property eMode As enumMode
        Get
            Return meMode
        End Get
        Set(ByVal eMode As enumMode)

            Try

                ' The backing field is set before any UI work, so the getter reports the new mode
                ' even if a later step throws.
                meMode = eMode

                Select Case eMode
                    Case enumMode.stock
                        ' Clearing and then calling AcceptChanges leaves the dataset empty with no
                        ' pending row states carried into the next order.
                        dsMain.Clear()
                        'clear database disconnected dataset
                        dsMain.AcceptChanges()

                        ClearControls()
                        EnableControls(False)
                        ' Reset here so UpdateMode, which reads this flag, starts from not
                        ' completed unless it is set again later.
                        blCurrentCompletionStatus = False
                        EnableStatusTypeButtons(Calritro.View.Common.Enumerations.enumStatusTypeEntityType.PurchaseOrder)
                        PopulatePurchaseOrderDetails()

                        btnNew.Enabled = True
                        btnOpen.Enabled = True
                        btnSaveComplete.Enabled = False
                        btnCancel.Enabled = False
                        btnPrint.Enabled = False
                        btnHistory.Enabled = False
                        btnProducts.Enabled = False
                        txtScanItem.Enabled = False
                        btnIncreaseQty.Enabled = False
                        btnDecreaseQty.Enabled = False
                        btnEditPrice.Enabled = False
                        btnSaveIncomplete.Enabled = False
                    ' New and Open are locked and Print and History stay off, so the user leaves
                    ' this mode only by saving or Cancel.
                    Case enumMode.NewMode
                        EnableControls(True)
                        PopulatePurchaseOrder()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSaveComplete.Enabled = True
                        btnCancel.Enabled = True
                        btnPrint.Enabled = False
                        btnHistory.Enabled = False
                        btnProducts.Enabled = True
                        txtScanItem.Enabled = True
                        btnIncreaseQty.Enabled = True
                        btnDecreaseQty.Enabled = True
                        btnEditPrice.Enabled = True
                        btnSaveIncomplete.Enabled = True
                    Case enumMode.UpdateMode
                        EnableControls(True)
                        PopulatePurchaseOrder()
                        btnSaveComplete.Enabled = True
                        ' A completed order disables btnSaveComplete; for example,
                        ' blCurrentCompletionStatus = True gives Enabled = False, while Save
                        ' Incomplete stays available.
                        btnSaveComplete.Enabled = Not blCurrentCompletionStatus
                        btnProducts.Enabled = True
                        txtScanItem.Enabled = True
                        btnIncreaseQty.Enabled = True
                        btnDecreaseQty.Enabled = True
                        btnEditPrice.Enabled = True

                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnCancel.Enabled = True
                        btnPrint.Enabled = True
                        btnHistory.Enabled = True
                        btnSaveIncomplete.Enabled = True
                    ' A read-only view: editing and item controls are off, leaving Cancel, Print
                    ' and History.
                    Case enumMode.CopyMode
                        EnableControls(False)
                        PopulatePurchaseOrder()
                        btnNew.Enabled = False
                        btnOpen.Enabled = False
                        btnSaveComplete.Enabled = False
                        btnCancel.Enabled = True
                        btnPrint.Enabled = True
                        btnHistory.Enabled = True
                        btnProducts.Enabled = False
                        txtScanItem.Enabled = False
                        btnIncreaseQty.Enabled = False
                        btnDecreaseQty.Enabled = False
                        btnEditPrice.Enabled = False
                        btnSaveIncomplete.Enabled = False
                End Select
            Catch ex As Exception
                Throw ex
            End Try
        End Set
    End Property

    Public Property OrderStatusTypeID() As Integer
        Get
            Return miOrderStatusTypeID
        End Get
        Set(ByVal Value As Integer)
            ' When SetOrderStatusType returns False, neither the field nor the text box changes,
            ' so the previous status remains.
            If SetOrderStatusType(Value) Then  'the value is valid
                miOrderStatusTypeID = Value
                ' IndexOfValue finds the ID's position and GetKey returns the status text there;
                ' an ID missing from the list gives -1, which GetKey rejects with an exception.
                txtStatusType.Text = CStr(lstPOStatusType.GetKey(lstPOStatusType.IndexOfValue(Value)))
            End If
        End Set
    End Property

#End Region

End Class
