' Shows a sale confirmation prompt with two message lines, two option buttons and a cancel button.
' The caller sets the text, image resource names, title and default-button flag, then calls
' LoadForm. When the form loads, Initialize copies those values into the controls once, so they
' must be set before the form is shown. Each button click stores its option number in
' OptionSelected and closes the form, and the caller reads that number after a modal LoadForm
' returns.
Imports System.Windows.Forms

Public Class frmSaleConfirmationDialog
    Implements Calritro.View.SaleView.ISaleConfirmationDialogView

#Region "Member Declaration"

    ''' <summary>
    ''' Holds 0 for cancel, 1 for btnOne or 2 for btnTwo. On a new instance it stays 0 if the form
    ''' is closed without any button.
    ''' </summary>
    Private mOptionSelected As Integer
    ''' <summary>
    ''' Names of entries in the project resources, not file paths. Nothing or an empty string leaves
    ''' the button without an image.
    ''' </summary>
    Private mButtonOneImage As String

    Private mButtonTwoImage As String

    Private mButtonOneText As String
    Private mButtonTwoText As String

    Private mConfirmMessageLine1 As String
    Private mConfirmMessageLine2 As String
    ''' <summary>
    ''' When True, the Activated handler focuses btnTwo instead of btnOne, so Enter picks option 2.
    ''' </summary>
    Private mIsButtonTwoDefault As Boolean
    Private mWindowTitle As String
#End Region

#Region "Property"

    Public Property ButtonOneText() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.ButtonOneText
        Get
            Return mButtonOneText
        End Get
        Set(ByVal value As String)
            mButtonOneText = value
        End Set
    End Property

    Public Property ButtonTwoText() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.ButtonTwoText
        Get
            Return mButtonTwoText
        End Get
        Set(ByVal value As String)
            mButtonTwoText = value
        End Set
    End Property

    Public Property ConfirmMessageLine1() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.ConfirmMessageLine1
        Get
            Return mConfirmMessageLine1
        End Get
        Set(ByVal value As String)
            mConfirmMessageLine1 = value
        End Set
    End Property

    Public Property ConfirmMessageLine2() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.ConfirmMessageLine2
        Get
            Return mConfirmMessageLine2
        End Get
        Set(ByVal value As String)
            mConfirmMessageLine2 = value
        End Set
    End Property

    Public Property IsButtonTwoDefault() As Boolean Implements Calritro.View.SaleView.ISaleConfirmationDialogView.IsButtonTwoDefault
        Get
            Return mIsButtonTwoDefault
        End Get
        Set(ByVal value As Boolean)
            mIsButtonTwoDefault = value
        End Set
    End Property

    Public Property WindowTitle() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.WindowTitle
        Get
            Return mWindowTitle
        End Get
        Set(ByVal value As String)
            mWindowTitle = value
        End Set
    End Property

#End Region

#Region "Property Implementation"

    ''' <summary>
    ''' Written by the click handlers and read back by the caller. It is also publicly settable, so
    ''' a caller reusing an instance should reset it first.
    ''' </summary>
    Public Property OptionSelected() As Integer Implements Calritro.View.SaleView.ISaleConfirmationDialogView.OptionSelected
        Get
            Return mOptionSelected
        End Get
        Set(ByVal value As Integer)
            mOptionSelected = value
        End Set
    End Property


    Public Property ButtonOneImage() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.ButtonOneImage
        Get
            Return mButtonOneImage
        End Get
        Set(ByVal value As String)
            mButtonOneImage = value
        End Set
    End Property

    Public Property ButtonTwoImage() As String Implements Calritro.View.SaleView.ISaleConfirmationDialogView.ButtonTwoImage
        Get
            Return mButtonTwoImage
        End Get
        Set(ByVal value As String)
            mButtonTwoImage = value
        End Set
    End Property

#End Region

#Region "Function"

    ''' <summary>
    ''' iFormStartPosition is assigned straight to the FormStartPosition enum, so the default of 1
    ''' means CenterScreen. With showDialog True the call blocks until the form closes and
    ''' OptionSelected is final. With False it returns at once, before any choice is made.
    ''' </summary>
    Sub LoadForm(Optional ByVal showDialog As Boolean = False, Optional ByVal iFormStartPosition As Integer = 1) Implements Calritro.View.SaleView.ISaleConfirmationDialogView.LoadForm
        Try
            Me.StartPosition = iFormStartPosition
            If showDialog Then
                Me.ShowDialog()
            Else
                Me.Show()
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region

#Region "Event Handling"

    ''' <summary>
    ''' Activated fires each time the window regains focus, not only the first time. Focus therefore
    ''' returns to the default button after the user switches away and back.
    ''' </summary>
    Private Sub frmSaleConfirmationDialog_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            If Me.IsButtonTwoDefault = True Then
                btnTwo.Focus()
            Else
                btnOne.Focus()
            End If
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Errors from Initialize are shown in a message box rather than propagated. The form still
    ''' opens, possibly with only some controls filled in.
    ''' </summary>
    Private Sub frmSaleConfirmationDialog_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Me.Initialize()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' The button images are Bitmap copies created in Initialize and owned by this form, so they
    ''' are released here.
    ''' </summary>
    Private Sub frmSaleConfirmationDialog_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Disposed
        If btnOne.Image IsNot Nothing Then btnOne.Image.Dispose()
        If btnTwo.Image IsNot Nothing Then btnTwo.Image.Dispose()
    End Sub

    ''' <summary>
    ''' This handler is wired to btnCancel despite its name. It records 0 as the cancel choice.
    ''' </summary>
    Private Sub btnClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        Try
            OptionSelected = 0
            Me.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnOne_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOne.Click
        Try
            OptionSelected = 1
            Me.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub btnTwo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTwo.Click
        Try
            OptionSelected = 2
            Me.Close()
        Catch ex As System.Exception
            MessageBox.Show(ex.Message, "calritro connect", MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

#End Region

#Region "Private"

    Private Sub Initialize()
        Try

            lblMsg1.Text = ConfirmMessageLine1
            lblMsg2.Text = ConfirmMessageLine2
            btnOne.Text = ButtonOneText
            btnTwo.Text = ButtonTwoText
            ' A name that is not in the resources makes GetObject return Nothing. New Bitmap then
            ' throws, and the Load handler reports the exception.
            If Not ButtonOneImage Is Nothing AndAlso Not ButtonOneImage = "" Then
                ' The Using block disposes the resource image, so the button gets its own Bitmap
                ' copy that survives until the Disposed handler.
                Using resImage As Image = CType(My.Resources.ResourceManager.GetObject(ButtonOneImage), Image)
                    btnOne.Image = New Bitmap(resImage)
                End Using
            Else
                btnOne.Image = Nothing
            End If

            If Not ButtonTwoImage Is Nothing AndAlso Not ButtonTwoImage = "" Then
                Using resImage As Image = CType(My.Resources.ResourceManager.GetObject(ButtonTwoImage), Image)
                    btnTwo.Image = New Bitmap(resImage)
                End Using
            Else
                btnTwo.Image = Nothing
            End If

            ' The title is applied last, so an exception from either image load leaves the caption
            ' unchanged.
            Me.Text = WindowTitle

        Catch ex As System.Exception
            Throw ex
        End Try
    End Sub

#End Region

End Class
