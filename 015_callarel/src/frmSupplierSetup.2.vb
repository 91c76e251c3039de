' Supplier setup form: the caller sets the mode, supplier ID and other properties before showing
' it. Load applies user-permission checks, loads the lookups, and then either displays an existing
' supplier or clears the screen for a new one. Switching tabs loads the contact, address, product,
' volume bonus or site data on demand. Those tabs are refused while the supplier ID is still zero,
' meaning it has not been saved. The save button writes data only after validation passes.
Option Compare Text
Option Explicit On
Imports Calritro.View.Common
Partial Public Class frmSupplierSetup
    Inherits callarel.frmBase

#Region "Declarations"

#Region "Public Enum Declaration"

#End Region

#Region "Public Type Declaration"

#End Region

#Region "Private Variables"

#End Region

#Region "Public variables"
#End Region

#Region "Private Constants"

#End Region

#Region "Public Constants"

#End Region

#Region "Properties"

    ''' <summary>
    ''' Zero marks an unsaved supplier. Load forces it to zero in AddNew mode, and the tab handler
    ''' blocks the contact, address, product and volume bonus tabs while it stays zero.
    ''' </summary>
    Public Property SupplierID() As Integer
        Get
            Return iSupplierID
        End Get
        Set(ByVal Value As Integer)
            iSupplierID = Value
        End Set
    End Property
    ''' <summary>
    ''' Hands back and stores the same DataRow reference held in mdrAddress.
    ''' </summary>
    Public Property AddressRow() As DataRow
        Get
            Return mdrAddress
        End Get
        Set(ByVal Value As DataRow)
            mdrAddress = Value
        End Set
    End Property
    ''' <summary>
    ''' Set this before the form loads, because Load branches on it. A mode that is neither Edit nor
    ''' AddNew skips both display branches.
    ''' </summary>
    WriteOnly Property SetMode() As Mode
        Set(ByVal Value As Mode)
            tMode = Value
        End Set
    End Property

    WriteOnly Property SupplierName() As String
        Set(ByVal Value As String)
            sSupplierName = Value
        End Set
    End Property

#End Region

#Region "Event"

#End Region

#Region "Event Procedure"

    Private Sub frmSupplierSetup_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            ' If the user lacks this right, the Add Product button stays disabled.
            If frmUserRightsValidate.VerifyUserRight(31, 2, cSession.LogedInEmployeeID, False) = False Then
                btnAddProduct.Enabled = False
            Else
                btnAddProduct.Enabled = True
            End If


            ' The advanced lookups are marked as not yet loaded before the lookup loaders run. The
            ' tab handler resets the same flag on error so the lookups are reloaded.
            AdvancedTabLookUpLoaded = False
            SetContactGridStyle()

            LoadGeneralTabLookup()
            LoadAdvancedTabLookup()

            GetCompanyInfo()

            ' Edit shows the existing supplier on both tabs. AddNew resets the ID, clears the
            ' screen, shows a blank general tab, disables New and defaults the supplier to active.
            If tMode = frmSupplierSetup.Mode.Edit Then
                DisplaySupplierGeneralTab(iSupplierID)
                DisplaySupplierAdvancedTab()
            ElseIf tMode = frmSupplierSetup.Mode.AddNew Then
                Me.Text = mCommon.TranslateText("supplier", "")
                iSupplierID = 0
                ClearScreen()
                DisplaySupplierGeneralTab(iSupplierID)
                btnNew.Enabled = False
                chkActive.Checked = True
            End If
            ' The global ID box is editable only when the web service reports this function
            ' permission for the logged-in employee and dealer.
            If Common.oWS.SecurityIsUserHavingFunctionPermission(cSession.LogedInEmployeeID, 1002, 2, cSession.DealerCode) = True Then
                txtSalestarGlobalID.Enabled = True
            Else
                txtSalestarGlobalID.Enabled = False
            End If
            chkDisplayOnlyActiveProductSupplier.Checked = True
            ' Cleared so the address data is loaded fresh rather than treated as already present.
            mbAddressLoaded = False

            ' Runs after the display calls, so the employee combo follows the direct-access value
            ' just loaded from the supplier.
            If chkAllowDirectAccess.Checked = True Then
                cmbEmployee.Enabled = True
            Else
                cmbEmployee.Enabled = False
            End If
            Dim bVatEnabled As Boolean
            ' If SystemSettings is Nothing or has no row for setting 1042, bVatEnabled keeps its
            ' default False and the VAT checkbox is hidden.
            If cSession.SystemSettings IsNot Nothing _
                AndAlso cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042").Length > 0 Then
                bVatEnabled = CBool(cSession.SystemSettings.Tables("tblSystemSetting").Select("SystemSettingID=1042")(0)("Value"))
            End If

            If bVatEnabled = False Then
                chkVATNotApplicable.Visible = False
            Else
                chkVATNotApplicable.Visible = True
            End If


        Catch ex As Exception
            ' Any load failure is only reported, so the form stays open in whatever state it had
            ' reached.
            MessageBox.Show(ex.Message.ToString(), "salestar connect", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub
    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub tcSupplier_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tcSupplier.SelectedIndexChanged
        Try
            ' Item index 4 of the supplier type list controls the courier link box. The
            ' delivery-address link is enabled only for a saved supplier when iSupplierCorrier is
            ' True and item 4 is checked.
            If tcSupplier.SelectedTab.Equals(tpAdvanced) Then

                If chkSupplierType.GetItemChecked(4) Then
                    txtCourierLink.Enabled = True
                Else
                    txtCourierLink.Enabled = False
                End If

                If iSupplierID = 0 Or iSupplierCorrier = False Or chkSupplierType.GetItemChecked(4) = False Then
                    lnkDeliveryAddressLength.Enabled = False
                Else
                    If chkSupplierType.GetItemChecked(4) Then
                        lnkDeliveryAddressLength.Enabled = True
                    End If

                End If
            End If

            ' The contact, address and product branches share one pattern: show a busy cursor, and
            ' if the supplier is unsaved, show a message, restore the cursor and return to the
            ' first tab before loading anything.
            If tcSupplier.SelectedTab.Equals(tpContact) Then
                Me.Cursor = cSession.BusyMousePointer
                If iSupplierID = 0 Then
                    MessageBox.Show("Please save supplier first.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = cSession.NormalMousePointer
                    tcSupplier.SelectedIndex = 0
                    Exit Sub
                End If
                LoadOtherContacts(False)
                Me.Cursor = cSession.NormalMousePointer
            ElseIf tcSupplier.SelectedTab.Equals(tpAddress) Then
                Me.Cursor = cSession.BusyMousePointer
                If iSupplierID = 0 Then
                    MessageBox.Show("Please save supplier first.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = cSession.NormalMousePointer
                    tcSupplier.SelectedIndex = 0
                    Exit Sub
                End If
                LoadAddress()
                Me.Cursor = cSession.NormalMousePointer
            ElseIf tcSupplier.SelectedTab.Equals(tpProduct) Then
                Me.Cursor = cSession.BusyMousePointer
                If iSupplierID = 0 Then
                    MessageBox.Show("Please save supplier first.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = cSession.NormalMousePointer
                    tcSupplier.SelectedIndex = 0
                    Exit Sub
                End If
                LoadProductSupplier(False)
                Me.Cursor = cSession.NormalMousePointer
            ElseIf tcSupplier.SelectedTab.Equals(tpVolumeBonus) Then
                If iSupplierID = 0 Then
                    MessageBox.Show("Please save supplier first.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = cSession.NormalMousePointer
                    tcSupplier.SelectedIndex = 0
                    Exit Sub
                End If


                ' Volume bonus needs at least one checked supplier type whose ID is 1. Each item
                ' is read through a late-bound ID property, so an item without one throws, and the
                ' catch below handles it.
                Dim ServiceProviderIsSelected As Boolean = False

                For Each i As Object In Me.chkSupplierType.CheckedItems
                    If i.ID = 1 Then
                        ServiceProviderIsSelected = True
                        Exit For
                    End If
                Next

                If ServiceProviderIsSelected = False Then
                    MessageBox.Show("Volume Bonus is applicable for Service Providers only." & vbCrLf & _
                    "Please select the Supplier Type Service Provider before setting up Volume Bonus.", "salestar connect", MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.Cursor = cSession.NormalMousePointer
                    tcSupplier.SelectedIndex = 0
                    Exit Sub
                End If

                Me.Cursor = cSession.BusyMousePointer
                LoadVolumeBonusGroup()
                Me.Cursor = cSession.NormalMousePointer
            ElseIf tcSupplier.SelectedTab.Equals(tpSite) Then
                ' The site tab loads its codes without the saved-supplier check or any cursor
                ' change.
                LoadSupplierSiteCodes()
            End If
        Catch ex As Exception
            ' Restores the cursor left busy by the failing branch and clears the lookup flag so
            ' the advanced lookups load again next time.
            Me.Cursor = cSession.NormalMousePointer
            AdvancedTabLookUpLoaded = False
            MessageBox.Show(ex.Message.ToString(), "salestar connect", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    Private Sub btnSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSave.Click
        Try
            ' Save runs only when validation returns True; otherwise nothing is written.
            If ValidateSupplier() = True Then
                Save()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message.ToString(), "salestar connect", _
                        MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "New Events"

#End Region

#Region "Public Procedure"

#End Region

#Region "Private Procedure"

#End Region

#Region "Event function"

#End Region

#Region "Old deleted events"

#End Region

#End Region

End Class
