' A dialog for receiving one product at a time on behalf of an owning form, which must be a frmGRN
' or a frmReceiveAdvance. On load it shows either the product matching a preset barcode or the
' product already chosen in miProductID, and the receiving price is shown or enabled depending on
' the cost setting and the user's rights. The user can then scan another barcode, or step through
' the owner's product grid with Next and Previous. Pressing Enter in the quantity box or clicking
' OK both run the same confirm routine. Temporary IDs, the fully-received state and the PO
' reservation are read from and written to the owner rather than kept here, and the rights flag is
' copied back to the owner when the form closes.
Option Compare Text

Imports System
Imports System.Data
Imports System.Drawing
Imports System.ComponentModel
Imports System.Windows.Forms

#Region " frmReceiveSimple "
Partial Public Class frmReceiveSimple
    Inherits frmBase

#Region "Variable Declaration"

    ''' <summary>
    ''' Only the setter has a body, and it stores the value into miGRNID. The owner assigns
    ''' iCurrentPOID, iCurrentSupplierID and iCurrentSupplier in the same way, to hand this form its
    ''' context before it is shown.
    ''' </summary>
    Public Property iCurrentGRNID
        Set(ByVal Value)
            miGRNID = Value
        End Set
        Get

        End Get
    End Property

    Public Property iCurrentPOID
        Set(ByVal Value)
            miPOID = Value
        End Set
        Get

        End Get
    End Property

    Public Property iCurrentSupplierID
        Set(ByVal Value)
            miSupplierID = Value
        End Set
        Get

        End Get
    End Property

    Public Property iCurrentSupplier
        Set(ByVal Value)
            mstrSupplier = Value
        End Set
        Get

        End Get
    End Property

    ''' <summary>
    ''' This form keeps no copy of the value: each read and write goes straight to whichever of the
    ''' two owner types is present, so both screens see the same number. For any other owner, a set
    ''' does nothing and a get returns the Integer default of 0.
    ''' </summary>
    Public Property TempNewPODID As Integer
        Get
            If TypeOf (CalritroOwner) Is frmGRN Then
                Return (CType(CalritroOwner, frmGRN)).TempNewPODID
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Return (CType(CalritroOwner, frmReceiveAdvance)).TempNewPODID
            End If
        End Get
        Set(ByVal value As Integer)
            If TypeOf (CalritroOwner) Is frmGRN Then
                CType(CalritroOwner, frmGRN).TempNewPODID = value
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                CType(CalritroOwner, frmReceiveAdvance).TempNewPODID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property forwards to the owner in the same way as TempNewPODID, so a new temporary ID
    ''' assigned here is immediately visible on the owning form.
    ''' </summary>
    Public Property NewTempID() As Integer
        Get
            If TypeOf (CalritroOwner) Is frmGRN Then
                Return (CType(CalritroOwner, frmGRN)).NewTempID
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Return (CType(CalritroOwner, frmReceiveAdvance)).NewTempID
            End If

        End Get
        Set(ByVal value As Integer)
            If TypeOf (CalritroOwner) Is frmGRN Then
                CType(CalritroOwner, frmGRN).NewTempID = value
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                CType(CalritroOwner, frmReceiveAdvance).NewTempID = value
            End If
        End Set
    End Property

    ''' <summary>
    ''' This property is read-only and forwards to the owner. For an owner of any other type it
    ''' returns False.
    ''' </summary>
    Public ReadOnly Property bNTFullyReceived() As Boolean
        Get
            If TypeOf (CalritroOwner) Is frmGRN Then
                Return (CType(CalritroOwner, frmGRN)).bNTFullyReceived
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Return (CType(CalritroOwner, frmReceiveAdvance)).bNTFullyReceived
            End If
        End Get
    End Property

    ''' <summary>
    ''' This property forwards to the owner's message text. For an owner of any other type it
    ''' returns Nothing.
    ''' </summary>
    Public ReadOnly Property SNTFullyReceivedMsg() As String
        Get
            If TypeOf (CalritroOwner) Is frmGRN Then
                Return (CType(CalritroOwner, frmGRN)).sNTFullyReceivedMsg
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Return (CType(CalritroOwner, frmReceiveAdvance)).SNTFullyReceivedMsg
            End If
        End Get
    End Property

    ''' <summary>
    ''' This property is read-only and forwarded from the owner, so the reservation state always
    ''' reflects the owner's current state. For an owner of any other type it returns False.
    ''' </summary>
    Public ReadOnly Property POReserved() As Boolean
        Get
            If TypeOf (CalritroOwner) Is frmGRN Then
                Return (CType(CalritroOwner, frmGRN)).POReserved
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Return (CType(CalritroOwner, frmReceiveAdvance)).POReserved
            End If
        End Get
    End Property
    ''' <summary>
    ''' This property is a plain accessor over mdsPurchaseOrder. Unlike the forwarding properties
    ''' above, the DataSet is held on this form.
    ''' </summary>
    Public Property DSPurchaseOrder() As DataSet
        Get
            Return mdsPurchaseOrder
        End Get
        Set(ByVal Value As DataSet)
            mdsPurchaseOrder = Value
        End Set
    End Property
#End Region

#Region "Form Event"

    ''' <summary>
    ''' The rights flag is pushed back to the owner so that rights held on this form carry over
    ''' after it closes. Any error here is discarded, so closing is never blocked.
    ''' </summary>
    Private Sub frmReceiveSimple_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Try
            If TypeOf (CalritroOwner) Is frmGRN Then
                CType(CalritroOwner, frmGRN).bHasRights = bHasRights
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                CType(CalritroOwner, frmReceiveAdvance).bHasRights = bHasRights
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub frmReceiveSimple_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The cost setting controls both the price box and its label, so neither shows when
            ' costs are hidden.
            Dim blEnableCost As Boolean = mCommon.IsCostShow()
            txtReceivingPrice.Visible = blEnableCost
            lblReceivingPrice.Visible = blEnableCost
            ' Visibility and editability are decided separately: the price can be visible yet
            ' read-only when the user lacks this right.
            txtReceivingPrice.Enabled = frmUserRightsValidate.VerifyUserRight(1010, 2, Calritro.View.Common.cSession.LogedInEmployeeID, False)
            dsEmployeeMenu = Calritro.View.Common.cSession.EmployeeFunction ' for user right
            ' A barcode preset by the caller takes priority and triggers a lookup. Otherwise the
            ' product already placed in miProductID is shown directly.
            If mstrBarcode <> "" Then
                SearchProduct()
            Else
                FillProductDetails()
            End If
            ' The box is filled after the lookup, so the search works from mstrBarcode and never
            ' from the box's previous text.
            txtScanBarcode.Text = mstrBarcode
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

#Region "textbox events"

    Private Sub txtScanBarcode_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtScanBarcode.KeyUp
        Try
            ' A search runs only when Enter is pressed on non-blank text. Trimming means a barcode
            ' like " 123 " is both stored and searched as "123".
            If e.KeyCode = Keys.Enter Then
                If txtScanBarcode.Text.Trim <> "" Then
                    mstrBarcode = txtScanBarcode.Text.Trim
                    SearchProduct()
                    ' The flag is cleared after the search returns, so a newly scanned product
                    ' starts with it reset.
                    bMoreTrackable = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub txtQuantity_KeyPress(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtQuantity.KeyPress
        ' Only digit characters and Backspace are accepted from the keyboard, so a sign or decimal
        ' point cannot be typed and quantities stay whole numbers.
        e.Handled = Not Char.IsDigit(e.KeyChar) AndAlso e.KeyChar <> ControlChars.Back
    End Sub

    Private Sub txtQuantity_KeyUp(ByVal sender As Object, ByVal e As KeyEventArgs) Handles txtQuantity.KeyUp
        Try
            If e.KeyCode = Keys.Enter Then
                ' Enter in the quantity box confirms the entry exactly as clicking OK does.
                NonTrackableItemOKFunction()
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Try
            NonTrackableItemOKFunction()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnNext_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnNext.Click
        Try
            ' The barcode box is cleared first, even when no next row exists. For example, if the
            ' owner returns 0, the box is emptied but the displayed product stays the same.
            txtScanBarcode.Text = ""
            If TypeOf (CalritroOwner) Is frmGRN Then
                Dim ProductID As Integer
                ProductID = CType(CalritroOwner, frmGRN).SelectNextRowOfProductGrid()
                ' Only a positive ID counts as a row found. The form then reloads that product and
                ' resets the flag, in the same way as after a scan.
                If ProductID > 0 Then
                    miProductID = ProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Dim ProductID As Integer
                ProductID = CType(CalritroOwner, frmReceiveAdvance).SelectNextRowOfProductGrid()
                If ProductID > 0 Then
                    miProductID = ProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnPrevious_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnPrevious.Click
        Try
            ' This mirrors btnNext_Click, but asks the owner to move its grid selection backwards
            ' instead.
            txtScanBarcode.Text = ""
            If TypeOf (CalritroOwner) Is frmGRN Then
                Dim ProductID As Integer
                ProductID = CType(CalritroOwner, frmGRN).SelectPreviousRowOfProductGrid()
                ' If the ID is zero or negative, there is no earlier row, and the current product
                ' stays on screen.
                If ProductID > 0 Then
                    miProductID = ProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            ElseIf TypeOf (CalritroOwner) Is frmReceiveAdvance Then
                Dim ProductID As Integer
                ProductID = CType(CalritroOwner, frmReceiveAdvance).SelectPreviousRowOfProductGrid()
                If ProductID > 0 Then
                    miProductID = ProductID
                    FillProductDetails()
                    bMoreTrackable = False
                End If
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


#End Region

End Class

#End Region
