' The tile draws its texts and picture itself and keeps one selected tile among its siblings.
' Every setter stores the value (a text setter stores "" for Nothing) and calls Invalidate, so
' OnPaint redraws from the fields, and a font left unset falls back to the panel's Font. OnClick
' first deselects each other CustomDealPanel in the same parent, then selects this one, and only
' then raises Click. SetSelected swaps in the selected background and keeps the one it replaced,
' so deselecting can put it back. OnPaint lays the blocks out from top to bottom, measuring each
' one to move a running top offset down.
Option Compare Text

''' <summary>
''' A deal tile of the deals screens (frmDeals, frmDealsandMatrix, frmSaleFulFillmentDealsandMatrix):
''' title, description, price and, for users with the right, GP, each in its own font and colour,
''' with the handset picture. The tile draws them itself, so a click anywhere on it is the tile's
''' Click. A clicked tile shows BackgroundImageSelected, the others in its container their own
''' background again.
''' </summary>
Public Class CustomDealPanel
    Inherits Panel

    ''' <summary>
    ''' The four texts never hold Nothing, because the setters store "" instead; OnPaint relies on
    ''' this when it skips empty lines and tests the title against "".
    ''' </summary>
    Private msDealTitle As String = ""
    Private msDealDescription As String = ""
    Private msDealPrice As String = ""
    Private msDealGP As String = ""
    ''' <summary>
    ''' Nothing here means "use the panel's Font"; the Deal*Font getters supply that fallback, so
    ''' OnPaint always gets a font.
    ''' </summary>
    Private moDealTitleFont As Font
    Private moDealDescriptionFont As Font
    Private moDealPriceFont As Font
    Private moDealGPFont As Font
    Private moDealTitleColor As Color = Color.White
    Private moDealDescriptionColor As Color = Color.Black
    Private moDealPriceColor As Color = Color.Black
    Private moDealGPColor As Color = Color.Black
    Private moHandsetImage As Image
    Private moBackgroundImageSelected As Image
    ''' <summary>
    ''' The background the tile had before it was selected; only SetSelected fills and restores it.
    ''' </summary>
    Private moBackgroundImageNormal As Image
    ''' <summary>
    ''' Only SetSelected changes this flag.
    ''' </summary>
    Private mbSelected As Boolean

    Public Sub New()
        MyBase.New()
        ' OnPaint does all the drawing, and its layout depends on Width, so a resize has to
        ' repaint the whole tile; double buffering keeps that repaint from flickering.
        Me.SetStyle(ControlStyles.UserPaint Or ControlStyles.AllPaintingInWmPaint Or ControlStyles.OptimizedDoubleBuffer Or ControlStyles.ResizeRedraw, True)
        Me.Cursor = Cursors.Hand
    End Sub

    Public Property DealTitle() As String
        Get
            Return msDealTitle
        End Get
        Set(ByVal value As String)
            msDealTitle = If(value, "")
            Invalidate()
        End Set
    End Property

    Public Property DealDescription() As String
        Get
            Return msDealDescription
        End Get
        Set(ByVal value As String)
            msDealDescription = If(value, "")
            Invalidate()
        End Set
    End Property

    Public Property DealPrice() As String
        Get
            Return msDealPrice
        End Get
        Set(ByVal value As String)
            msDealPrice = If(value, "")
            Invalidate()
        End Set
    End Property

    ''' <summary>The GP text, e.g. "GP: 12.50"; empty when the user may not see it.</summary>
    Public Property DealGP() As String
        Get
            Return msDealGP
        End Get
        Set(ByVal value As String)
            msDealGP = If(value, "")
            Invalidate()
        End Set
    End Property

    Public Property DealTitleFont() As Font
        Get
            Return If(moDealTitleFont, Me.Font)
        End Get
        Set(ByVal value As Font)
            moDealTitleFont = value
            Invalidate()
        End Set
    End Property

    Public Property DealDescriptionFont() As Font
        Get
            Return If(moDealDescriptionFont, Me.Font)
        End Get
        Set(ByVal value As Font)
            moDealDescriptionFont = value
            Invalidate()
        End Set
    End Property

    Public Property DealPriceFont() As Font
        Get
            Return If(moDealPriceFont, Me.Font)
        End Get
        Set(ByVal value As Font)
            moDealPriceFont = value
            Invalidate()
        End Set
    End Property

    Public Property DealGPFont() As Font
        Get
            Return If(moDealGPFont, Me.Font)
        End Get
        Set(ByVal value As Font)
            moDealGPFont = value
            Invalidate()
        End Set
    End Property

    Public Property DealTitleColor() As Color
        Get
            Return moDealTitleColor
        End Get
        Set(ByVal value As Color)
            moDealTitleColor = value
            Invalidate()
        End Set
    End Property

    Public Property DealDescriptionColor() As Color
        Get
            Return moDealDescriptionColor
        End Get
        Set(ByVal value As Color)
            moDealDescriptionColor = value
            Invalidate()
        End Set
    End Property

    Public Property DealPriceColor() As Color
        Get
            Return moDealPriceColor
        End Get
        Set(ByVal value As Color)
            moDealPriceColor = value
            Invalidate()
        End Set
    End Property

    Public Property DealGPColor() As Color
        Get
            Return moDealGPColor
        End Get
        Set(ByVal value As Color)
            moDealGPColor = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The handset thumbnail drawn at the tile's left; Nothing draws none.</summary>
    Public Property HandsetImage() As Image
        Get
            Return moHandsetImage
        End Get
        Set(ByVal value As Image)
            moHandsetImage = value
            Invalidate()
        End Set
    End Property

    ''' <summary>The background shown while this tile is the selected one.</summary>
    Public Property BackgroundImageSelected() As Image
        Get
            Return moBackgroundImageSelected
        End Get
        Set(ByVal value As Image)
            ' This does not invalidate the tile; the image is only used at the next change of
            ' selection.
            moBackgroundImageSelected = value
        End Set
    End Property

    Private Sub SetSelected(ByVal bSelected As Boolean)
        ' Returns early when the state is unchanged, so a second click on the selected tile cannot
        ' overwrite the saved normal background with the selected image.
        If mbSelected = bSelected Then Exit Sub
        mbSelected = bSelected
        ' With no selected image set, only the flag changes and the background is left as it is.
        If moBackgroundImageSelected Is Nothing Then Exit Sub
        If bSelected Then
            ' Saved before the swap so that deselecting restores exactly this image.
            moBackgroundImageNormal = Me.BackgroundImage
            Me.BackgroundImage = moBackgroundImageSelected
        Else
            Me.BackgroundImage = moBackgroundImageNormal
        End If
    End Sub

    Protected Overrides Sub OnClick(ByVal e As EventArgs)
        If Me.Parent IsNot Nothing Then
            ' Only tiles in the same container are deselected; tiles in other containers keep
            ' their state.
            For Each oControl As Control In Me.Parent.Controls
                If TypeOf oControl Is CustomDealPanel AndAlso oControl IsNot Me Then DirectCast(oControl, CustomDealPanel).SetSelected(False)
            Next
        End If
        SetSelected(True)
        ' Click is raised after the selection has changed, so handlers already see this tile as
        ' selected.
        MyBase.OnClick(e)
    End Sub

    ''' <summary>
    ''' The title goes across the top, the handset at the left below it, and the description,
    ''' price and GP to the right of the handset, one under the other.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)
        ' The base call paints the background and background image first; the texts and picture
        ' are drawn on top of it.
        MyBase.OnPaint(e)
        Dim g As Graphics = e.Graphics
        Dim iPad As Integer = 6
        Dim iTop As Integer = iPad
        ' An empty title is measured as " ", so the title row keeps one line's height and the
        ' handset and texts stay in place; the width limit makes a long title wrap inside the
        ' padding.
        Dim iTitleHeight As Integer = CInt(Math.Ceiling(g.MeasureString(If(msDealTitle = "", " ", msDealTitle), DealTitleFont, Me.Width - 2 * iPad).Height))
        Using oBrush As New SolidBrush(moDealTitleColor)
            g.DrawString(msDealTitle, DealTitleFont, oBrush, New RectangleF(iPad, iTop, Me.Width - 2 * iPad, iTitleHeight))
        End Using
        iTop += iTitleHeight + iPad

        Dim iLeft As Integer = iPad
        If moHandsetImage IsNot Nothing Then
            g.DrawImage(moHandsetImage, iPad, iTop, moHandsetImage.Width, moHandsetImage.Height)
            ' The texts start right of the picture. For example, pad 6 and an image 80 wide give
            ' iLeft = 6 + 80 + 6 = 92, and on a tile 300 wide the text width is 300 − 92 − 6 =
            ' 202.
            iLeft += moHandsetImage.Width + iPad
        End If
        ' Math.Max keeps the width positive when the picture is as wide as the tile or wider.
        Dim fWidth As Single = Math.Max(1, Me.Width - iLeft - iPad)
        ' Each line is a (text, font, colour) triple, so one loop draws all three blocks.
        For Each oLine As Object() In New Object()() { _
            New Object() {msDealDescription, DealDescriptionFont, moDealDescriptionColor}, _
            New Object() {msDealPrice, DealPriceFont, moDealPriceColor}, _
            New Object() {msDealGP, DealGPFont, moDealGPColor}}
            Dim sText As String = CStr(oLine(0))
            ' An empty text takes no space, so an empty DealGP leaves no gap under the price.
            If sText = "" Then Continue For
            Dim oFont As Font = DirectCast(oLine(1), Font)
            Dim oSize As SizeF = g.MeasureString(sText, oFont, CInt(fWidth))
            Using oBrush As New SolidBrush(DirectCast(oLine(2), Color))
                g.DrawString(sText, oFont, oBrush, New RectangleF(iLeft, iTop, fWidth, oSize.Height))
            End Using
            ' The next line starts 2 pixels below the measured height, rounded up. The text stack
            ' starts level with the top of the picture and does not depend on the picture's
            ' height.
            iTop += CInt(Math.Ceiling(oSize.Height)) + 2
        Next
    End Sub
End Class
