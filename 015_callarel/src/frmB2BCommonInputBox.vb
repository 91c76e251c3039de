' A dialog that collects one of three kinds of input, chosen by the constructor and a property: a
' whole-number quantity, free text, or a date and time. Each constructor stores the heading and
' starting value and sets the numeric flag. The Load handler reads that state to show the matching
' controls and title, then adjusts the title and layout by the type of CalritroOwner. On OK, a
' quantity is checked before being written back for IntegerValue, or the text is written back for
' PropertyValue, and only then is DialogResult set to OK. PickDateAndTime must be set before the
' form loads for the date pickers to appear.
Option Compare Text
Imports Calritro.View.Common
Public Class frmB2BCommonInputBox
    Private msValue As String
    Private msHeading As String
    Private mbIsNumaric As Boolean
    Private miValue As Integer
    ''' <summary>
    ''' Zero means no upper limit. A positive value both caps the accepted quantity on OK and
    ''' selects the decreasing-quantity title on load.
    ''' </summary>
    Private miMaxValue As Integer = 0
    ''' <summary>
    ''' Only consulted in text mode; a numeric constructor makes it irrelevant.
    ''' </summary>
    Private bForDateAndTime As Boolean = False
    Private dEnteredDateTime As DateTime

    Public Property PropertyValue() As String
        Get
            Return msValue
        End Get
        Set(ByVal value As String)
            msValue = value
        End Set
    End Property

    Public Property IntegerValue() As Integer
        Get
            Return miValue
        End Get
        Set(ByVal value As Integer)
            miValue = value
        End Set
    End Property

    Public WriteOnly Property PickDateAndTime() As Boolean
        Set(ByVal value As Boolean)
            bForDateAndTime = value
        End Set
    End Property

    Public ReadOnly Property EnteredDateTime() As DateTime
        Get
            Dim dReminder As DateTime
            ' Joins the date part of dtpDate with the time part of dtpTime as short strings and
            ' parses them back into one value. If parsing fails, the error is shown and the
            ' default DateTime is returned.
            Dim sDateTime As String = dtpDate.Value.ToShortDateString + " " + dtpTime.Value.ToShortTimeString

            Try
                dReminder = DateTime.Parse(sDateTime)
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
            End Try

            Return dReminder
        End Get

    End Property
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mbIsNumaric = False
    End Sub
    Public Sub New(ByVal Heading As String, ByVal Value As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        msValue = Value
        msHeading = Heading
        mbIsNumaric = False
    End Sub
    Public Sub New(ByVal Heading As String, ByVal Value As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miValue = Value
        msHeading = Heading
        mbIsNumaric = True
    End Sub
    Public Sub New(ByVal Heading As String, ByVal Value As Integer, ByVal MaxValue As Integer)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        miValue = Value
        msHeading = Heading
        mbIsNumaric = True
        miMaxValue = MaxValue
    End Sub

    Private Sub frmB2BCommonInputBox_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            lblCaption.Text = msHeading
            If mbIsNumaric Then
                ' The title reflects whether a maximum was given, not the direction of any later
                ' change.
                If miMaxValue > 0 Then
                    Me.Text = TranslateText(GetResourceString("frmDecreasingQuantity_Text"), "")
                Else
                    Me.Text = TranslateText(GetResourceString("frmIncreasingQuantity_Text"), "")
                End If
                txtValue.Visible = False
                txtQty.Text = miValue
                txtQty.Visible = True
                Me.Width = 265
                ' Limits typing to 5 digits (up to 99999) when the owner is frmSaleBase, otherwise
                ' 4 digits (up to 9999).
                If TypeOf (CalritroOwner) Is frmSaleBase Then
                    txtQty.MaxLength = 5
                Else
                    txtQty.MaxLength = 4
                End If
            Else
                If bForDateAndTime Then
                    dtpDate.Visible = True
                    dtpTime.Visible = True
                    lblCaption.Text = TranslateText("Remind me on:", "")
                    Me.Text = TranslateText("select date and time", "")

                Else
                    Me.Text = TranslateText(GetResourceString("frmSaleConnectionWizard_Text_Edit"), "")
                    txtValue.Visible = True
                    txtValue.Text = msValue
                    txtQty.Visible = False
                End If

            End If
            ' Runs after the mode-specific setup, so these owner checks override any title set
            ' above, whatever the mode.
            If TypeOf (CalritroOwner) Is frmDespatchN Then
                Me.Text = TranslateText("Qty for lable print", "")
            ElseIf TypeOf (CalritroOwner) Is frmInvoiceSearch Then
                Me.Text = TranslateText("print", "")
                Me.MinimizeBox = False
                Me.MaximizeBox = False
                Me.btnCancel.Visible = False
                Me.txtQty.Width = 90
                Me.txtQty.Left = 141
            End If
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, "calritro connect")
        End Try

    End Sub

    Private Sub btnCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        If mbIsNumaric Then
            If miMaxValue > 0 Then
                ' With a maximum of 10, entering 0 or 11 shows the message and keeps the dialog
                ' open, while 5 is accepted. Both conditions are evaluated because And does not
                ' short-circuit.
                If CInt(txtQty.Text) > 0 And CInt(txtQty.Text) <= miMaxValue Then
                    miValue = txtQty.Text
                Else
                    MsgBox(GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            Else
                If CInt(txtQty.Text) > 0 Then
                    miValue = txtQty.Text
                Else
                    MsgBox(GetResourceString("InvalidInput_Msg"), MsgBoxStyle.Information, "calritro connect")
                    Exit Sub
                End If
            End If
        Else
            msValue = txtValue.Text
        End If
        ' Reached only after validation passes, so callers can treat OK as a usable value.
        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub txtQty_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtQty.Validated
        ' Validated fires when focus leaves the box, so an emptied quantity falls back to 1, the
        ' smallest value OK accepts.
        If txtQty.Text.Trim = "" Then
            txtQty.Text = 1
        End If
    End Sub
End Class
