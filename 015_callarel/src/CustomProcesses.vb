' Paints a card-like panel with four text fields at fixed pixel boxes, each in its own colour and
' font, and a handset image at the top-left. A single LinkLabel child shows LinkName. Clicking a
' panel clears Selected on every sibling and then selects the clicked one. Selected swaps
' BackgroundImage with BackgroundImageSelected and later puts the saved image back. A right-click
' opens frmCompanyWorkflowSettings. If the dialog returns OK and the user confirms, the matching
' row in frmCompanyWorkflowSetup.mdtChannelSaleProcess is deleted and this panel is removed from
' its parent.
Imports System.Collections.Generic
Imports System.Windows.Forms
Imports System.Drawing

Partial Public Class CustomProcesses : Inherits System.Windows.Forms.Panel

#Region " PANNEL"
    Private _DealTitle As String
    Private _LinkName As String
    Private _DealDescription As String
    Private _DealPrice As String
    Private _DealGP As String

    ''' <summary>
    ''' The other three fonts start as Control.DefaultFont, but this one stays Nothing until
    ''' DealTitleFont is assigned.
    ''' </summary>
    Private _DealTitleFont As Font
    Private _DealDescriptionFont As Font = Control.DefaultFont
    Private _DealPriceFont As Font = Control.DefaultFont
    Private _DealGPFont As Font = Control.DefaultFont

    Private _HandsetImage As Image
    ''' <summary>
    ''' Holds the BackgroundImage that was in place when Selected turned on, so that turning
    ''' Selected off can restore it.
    ''' </summary>
    Private _BackgroundImageOriginal As Image
    Private _BackgroundImageSelected As Image

    Private _Selected As Boolean

    Private _DealTitleColor As Color
    Private _DealDescriptionColor As Color
    Private _DealPriceColor As Color
    Private _DealGPColor As Color

    Public Property LinkName() As String

        Get
            Return _LinkName
        End Get
        Set(ByVal value As String)
            _LinkName = value
        End Set
    End Property

    Public Property DealTitle() As String
        Get
            Return _DealTitle
        End Get
        Set(ByVal Value As String)
            _DealTitle = Value
        End Set
    End Property

    Public Property DealDescription() As String
        Get
            Return _DealDescription
        End Get
        Set(ByVal Value As String)
            _DealDescription = Value
        End Set
    End Property

    Public Property DealPrice() As String
        Get
            Return _DealPrice
        End Get
        Set(ByVal Value As String)
            _DealPrice = Value
        End Set
    End Property

    Public Property DealGP() As String
        Get
            Return _DealGP
        End Get
        Set(ByVal Value As String)
            _DealGP = Value
        End Set
    End Property

    Public Property HandsetImage() As Image
        Get
            Return _HandsetImage
        End Get
        Set(ByVal value As Image)
            _HandsetImage = value
        End Set
    End Property

    Public Property DealTitleFont() As Font
        Get
            Return _DealTitleFont
        End Get
        Set(ByVal Value As Font)
            _DealTitleFont = Value
        End Set
    End Property

    Public Property DealDescriptionFont() As Font
        Get
            Return _DealDescriptionFont
        End Get
        Set(ByVal Value As Font)
            _DealDescriptionFont = Value
        End Set
    End Property

    Public Property DealPriceFont() As Font
        Get
            Return _DealPriceFont
        End Get
        Set(ByVal Value As Font)
            _DealPriceFont = Value
        End Set
    End Property

    Public Property DealGPFont() As Font
        Get
            Return _DealGPFont
        End Get
        Set(ByVal Value As Font)
            _DealGPFont = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this property has a side effect: it swaps BackgroundImage. Reading it only returns
    ''' the flag.
    ''' </summary>
    Public Property Selected() As Boolean
        Get
            Return _Selected
        End Get
        Set(ByVal Value As Boolean)
            _Selected = Value

            ' If no selected image is set, turning on changes nothing visible. Turning off
            ' restores an image only when an original was saved earlier.
            If _Selected Then
                If _BackgroundImageSelected IsNot Nothing Then
                    _BackgroundImageOriginal = Me.BackgroundImage
                    Me.BackgroundImage = BackgroundImageSelected
                End If
            Else
                If _BackgroundImageOriginal IsNot Nothing Then
                    Me.BackgroundImage = _BackgroundImageOriginal
                End If
            End If
        End Set
    End Property

    Public Property BackgroundImageSelected() As Image
        Get
            Return _BackgroundImageSelected
        End Get
        Set(ByVal Value As Image)
            _BackgroundImageSelected = Value
        End Set
    End Property

    Public Property DealTitleColor() As Color
        Get
            Return _DealTitleColor
        End Get
        Set(ByVal value As Color)
            _DealTitleColor = value
        End Set
    End Property

    Public Property DealDescriptionColor() As Color
        Get
            Return _DealDescriptionColor
        End Get
        Set(ByVal value As Color)
            _DealDescriptionColor = value
        End Set
    End Property

    Public Property DealPriceColor() As Color
        Get
            Return _DealPriceColor
        End Get
        Set(ByVal value As Color)
            _DealPriceColor = value
        End Set
    End Property

    Public Property DealGPColor() As Color
        Get
            Return _DealGPColor
        End Get
        Set(ByVal value As Color)
            _DealGPColor = value
        End Set
    End Property

    ''' <summary>
    ''' The handset image is drawn after the text, so where the image reaches past (25,10) it covers
    ''' the start of the title. The link is added last.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As PaintEventArgs)

        MyBase.OnPaint(e)

        PaintTitle(e)

        PaintDescription(e)

        PaintPrice(e)

        PaintGP(e)

        PaintHandsetImage(e)

        PaintLink()
    End Sub

    Private Sub PaintLink()
        ' Added once: a link added on every paint paints its panel again and adds another.
        If Me.Controls.OfType(Of LinkLabel).Any() Then Exit Sub
        Dim linkLabel1 As New LinkLabel()
        ' The link text is read only once, when the label is created, so later changes to LinkName
        ' do not update it. Links.Add(0, length) makes the whole text clickable, and Len of
        ' Nothing gives 0.
        linkLabel1.Location = New Point(90, 32)
        linkLabel1.Text = LinkName
        linkLabel1.Links.Add(0, Len(linkLabel1.Text))
        Me.Controls.Add(linkLabel1)
    End Sub

    Private Sub PaintTitle(ByVal e As PaintEventArgs)
        ' The title sits in a 200 x 10 band starting at (25,10). It is vertically centred in that
        ' band and cut with an ellipsis when too long.
        Dim deal_title_rect As New Rectangle(New Point(25, 10), New Size(200, 10))

        Using title_sf As New StringFormat
            title_sf.Alignment = StringAlignment.Near
            title_sf.LineAlignment = StringAlignment.Center
            title_sf.Trimming = StringTrimming.EllipsisCharacter

            Using title_brush As New SolidBrush(_DealTitleColor)

                e.Graphics.DrawString(DealTitle, DealTitleFont, title_brush, deal_title_rect, title_sf)
            End Using
        End Using
    End Sub

    Private Sub PaintDescription(ByVal e As PaintEventArgs)
        ' The description box runs from y = 20 to y = 120. It ends below the GP band at y = 115,
        ' so long descriptions can overlap the GP text.
        Dim deal_description_rect As New Rectangle(New Point(45, 20), New Size(150, 100))

        Using description_sf As New StringFormat
            description_sf.Alignment = StringAlignment.Near
            description_sf.LineAlignment = StringAlignment.Center
            description_sf.Trimming = StringTrimming.EllipsisCharacter

            Using description_brush As New SolidBrush(_DealDescriptionColor)

                e.Graphics.DrawString(DealDescription, DealDescriptionFont, description_brush, deal_description_rect, description_sf)
            End Using
        End Using
    End Sub

    Private Sub PaintPrice(ByVal e As PaintEventArgs)
        ' The price line is at y = 130 to 140, below both the description and GP boxes.
        Dim deal_price_rect As New Rectangle(New Point(45, 130), New Size(150, 10))

        Using price_sf As New StringFormat
            price_sf.Alignment = StringAlignment.Near
            price_sf.LineAlignment = StringAlignment.Center
            price_sf.Trimming = StringTrimming.EllipsisCharacter

            Using price_brush As New SolidBrush(_DealPriceColor)

                e.Graphics.DrawString(DealPrice, DealPriceFont, price_brush, deal_price_rect, price_sf)
            End Using
        End Using
    End Sub

    Private Sub PaintGP(ByVal e As PaintEventArgs)
        ' The GP text sits in a 100 x 10 band at (65,115), narrower than the price and description
        ' boxes.
        Dim deal_gp_rect As New Rectangle(New Point(65, 115), New Size(100, 10))

        Using gp_sf As New StringFormat
            gp_sf.Alignment = StringAlignment.Near
            gp_sf.LineAlignment = StringAlignment.Center
            gp_sf.Trimming = StringTrimming.EllipsisCharacter

            Using gp_brush As New SolidBrush(_DealGPColor)

                e.Graphics.DrawString(DealGP, DealGPFont, gp_brush, deal_gp_rect, gp_sf)
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' The image is drawn at its natural size from (5,5), with no scaling to the panel. When
    ''' HandsetImage is Nothing, nothing is drawn.
    ''' </summary>
    Private Sub PaintHandsetImage(ByVal e As PaintEventArgs)

        If HandsetImage IsNot Nothing Then
            Dim handsetImageRect As New Rectangle(New Point(5, 5), HandsetImage.Size)

            e.Graphics.DrawImage(HandsetImage, handsetImageRect)
        End If

    End Sub
    ''' <summary>
    ''' Every sibling is cast to CustomProcesses, so the parent must hold only these panels; any
    ''' other control type throws InvalidCastException. Clearing all siblings before selecting the
    ''' sender leaves exactly one panel selected.
    ''' </summary>
    Private Sub CustomProcesses_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Click
        For Each c As Control In CType(sender, CustomProcesses).Parent.Controls
            If CType(c, CustomProcesses).Selected Then
                CType(c, CustomProcesses).Selected = False
            End If
        Next
        CType(sender, CustomProcesses).Selected = True
    End Sub

    ''' <summary>
    ''' Only the right button acts. Any exception from the dialog, the row lookup or the delete is
    ''' passed on to the caller.
    ''' </summary>
    Private Sub CustomProcesses_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown
        Try
            If e.Button = Windows.Forms.MouseButtons.Right Then

                ' If the default instance of the settings form reports IsAccessible, the handler
                ' returns without opening a second dialog.
                If frmCompanyWorkflowSettings.IsAccessible Then
                    Exit Sub
                End If

                Dim frm As New frmCompanyWorkflowSettings
                Try

                ' The dialog opens at the cursor's screen position. StartPosition Manual is what
                ' makes these Left and Top values take effect.
                frm.Left = Control.MousePosition.X

                frm.Top = Control.MousePosition.Y
                frm.SelectedPanel = "Delete"
                frm.StartPosition = FormStartPosition.Manual
                frm.ShowDialog()
                If frm.DialogResult = Windows.Forms.DialogResult.OK Then
                    Dim selControlName As Control

                    Dim intPosition As Integer

                    ' After this loop, selControlName is the clicked step and intPosition is its
                    ' 1-based place in the parent. For example, clicking the 2nd of 4 steps
                    ' targets the 2nd step at Position = 2.
                    For Each ctrl As Control In CType(sender, CustomProcesses).Parent.Controls
                        selControlName = ctrl

                        intPosition = intPosition + 1
                        If ctrl Is sender Then Exit For
                    Next

                    Dim dr As DataRow()
                    ' The filter is built from the panel's Tag, the parent's Tag and the 1-based
                    ' position. For example, Tag 7, parent Tag 3 and the second panel give
                    ' "SaleProcessID = 7 And ChannelID = 3 And Position = 2".
                    dr = frmCompanyWorkflowSetup.mdtChannelSaleProcess.Select("SaleProcessID = " & selControlName.Tag & " And ChannelID = " & sender.Parent.Tag & " And Position = " & intPosition)
                    ' Select returns an empty array when no row matches, and in that case nothing
                    ' is deleted and the panel stays.
                    If dr IsNot Nothing AndAlso dr.Length > 0 Then
                        If mCommon.MsgBox("Are you sure you want to delete " & dr(0).Item("ProcessName") & "?", MsgBoxStyle.YesNo, "calritro connect") = DialogResult.Yes Then
                            ' The row is marked deleted in the DataTable first. The panel is then
                            ' taken off the parent so that the screen matches the table.
                            dr(0).Delete()

                            Me.Parent.Controls.Remove(selControlName)

                        End If

                    End If

                End If
                Finally
                    ' The dialog is disposed whether or not the delete path ran or threw.
                    frm.Dispose()
                End Try
            End If
        Catch ex As Exception
            Throw ex
        End Try
    End Sub

#End Region
End Class
