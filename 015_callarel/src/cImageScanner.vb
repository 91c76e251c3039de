' Acquires one image from a WIA device and keeps it two ways: as loaded from a temporary file, and
' as a recompressed copy held in memory. It also lets the user save images through a file dialog.
' ImageAcquire fills mFileName, mIMG_Original and mIMG_Compressed, which the two read-only
' properties and the instance ImageSave then read. Before a new image is taken,
' DisposeAcquiredImage releases the previous images and deletes their temporary file. Text
' comparison mode makes the string comparisons here case-insensitive, including the MIME type
' match in GetEncoderInfo.
Option Compare Text
Imports System.Drawing.Imaging
Imports System.IO
Imports System.Runtime.InteropServices

Public Class cImageScanner
    'Selected image file
    Private mFileName As String
    ''' <summary>
    ''' Loaded with Image.FromFile, so GDI+ keeps the temporary file locked until this image is
    ''' disposed.
    ''' </summary>
    Private mIMG_Original As Image
    ''' <summary>
    ''' Decoded from a memory stream that is never closed, because Image.FromStream needs its stream
    ''' for the life of the image.
    ''' </summary>
    Private mIMG_Compressed As Image
    Public ReadOnly Property AcquiredImage_Original() As Image
        Get
            Return mIMG_Original
        End Get
    End Property
    Public ReadOnly Property AcquiredImage_Compressed() As Image
        Get
            Return mIMG_Compressed
        End Get
    End Property

    ''' <summary>
    ''' Runs the WIA device and item selection UI, transfers the first chosen item to a new
    ''' temporary file and builds both images from it. Any exception only shows a message box. The
    ''' Finally block releases the COM wrappers and resets the cursor whether the scan succeeds, is
    ''' cancelled or fails.
    ''' </summary>
    Public Sub ImageAcquire()
        'Initialize local variables
        Dim oWIA As WIALib.WiaClass = Nothing
        Dim oWIADevs As WIALib.CollectionClass = Nothing
        Dim oWIARoot As WIALib.ItemClass = Nothing
        Dim oWIAItems As WIALib.CollectionClass = Nothing
        Dim oWItem As WIALib.ItemClass = Nothing

        Try
            'Enumerate available WIA devices
            oWIA = New WIALib.WiaClass
            oWIADevs = oWIA.Devices

            'Display an error if no WIA device is available
            If Information.IsNothing(oWIADevs) OrElse oWIADevs.Count = 0 Then
                MessageBox.Show("No WIA devices found!", "WIA", MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return
            End If
            'Connect to a WIA device and get its root item
            oWIARoot = oWIA.Create()
            'Cancel if no root item was returned
            If Information.IsNothing(oWIARoot) Then Return
            'Get the items selected in the scanner wizard
            oWIAItems = oWIARoot.GetItemsFromUI(WIALib.WiaFlag.SingleImage, WIALib.WiaIntent.ImageTypeColor)
            ' Returning here, before DisposeAcquiredImage runs, leaves any previously acquired
            ' image untouched.
            If Information.IsNothing(oWIAItems) Then Return

            'Enumerate selected images
            Dim bFirstIteration As Boolean = True
            ' Only the first item is transferred, guarded by bFirstIteration, but every selected
            ' item has its COM reference released at the bottom of the loop.
            For Each oItem As Object In oWIAItems
                'Execute only for the first iteration
                If bFirstIteration Then
                    'Dispose the original image file
                    DisposeAcquiredImage()
                    ' Clearing the fields right after disposal means a failure later in this block
                    ' leaves Nothing, not disposed images, for the properties to return.
                    mIMG_Original = Nothing
                    mIMG_Compressed = Nothing
                    Dim t As Type = GetType(WIALib.ItemClass)
                    ' The enumerated element is a raw COM object; wrapping it as ItemClass exposes
                    ' Transfer, and this wrapper is released in Finally.
                    oWItem = Marshal.CreateWrapperOfType(oItem, t)
                    'Copy the scaned image to a temporary file
                    mFileName = System.IO.Path.GetTempFileName
                    Cursor.Current = Cursors.WaitCursor
                    oWItem.Transfer(mFileName, False)
                    'Copy the scaned image into the Image instance                
                    mIMG_Original = Image.FromFile(mFileName)
                    Dim memimage As New MemoryStream
                    'Compress image
                    Select Case mIMG_Original.PixelFormat
                        Case [PixelFormat].Format8bppIndexed, PixelFormat.Format16bppGrayScale
                            Dim ImgEncoderParms As New EncoderParameters(1)
                            ImgEncoderParms.Param(0) = New EncoderParameter(Encoder.Quality, 10L)
                            Dim ImgCodecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
                            mIMG_Original.Save(memimage, ImgCodecInfo, ImgEncoderParms)
                        Case [PixelFormat].Format1bppIndexed
                            Dim ImgCodecInfo As ImageCodecInfo = GetEncoderInfo("image/png")
                            mIMG_Original.Save(memimage, ImageFormat.Png)
                        Case Else
                            Dim ImgEncoderParms As New EncoderParameters(1)
                            ImgEncoderParms.Param(0) = New EncoderParameter(Encoder.Quality, 10L)
                            Dim ImgCodecInfo As ImageCodecInfo = GetEncoderInfo("image/jpeg")
                            mIMG_Original.Save(memimage, ImgCodecInfo, ImgEncoderParms)
                    End Select
                    ' The compressed image is decoded from the bytes just written, so it carries
                    ' the compression loss.
                    mIMG_Compressed = Image.FromStream(memimage)
                    bFirstIteration = False
                End If
                Marshal.ReleaseComObject(oItem)
            Next
        Catch ex As Exception
            ' Failures in enumeration, transfer or encoding all end here with the same message.
            MsgBox("Scanner is not connected or its not compatible with Windows Imaging Architecture (WIA)", MsgBoxStyle.Critical, "calritro connect")
        Finally
            'Clean the current thread COM references
            If Not Information.IsNothing(oWItem) Then Marshal.ReleaseComObject(oWItem)
            ' Released in reverse order of acquisition, each only if it was reached before a
            ' return or exception.
            If Not Information.IsNothing(oWIAItems) Then Marshal.ReleaseComObject(oWIAItems)
            If Not Information.IsNothing(oWIARoot) Then Marshal.ReleaseComObject(oWIARoot)
            If Not Information.IsNothing(oWIADevs) Then Marshal.ReleaseComObject(oWIADevs)
            If Not Information.IsNothing(oWIA) Then Marshal.ReleaseComObject(oWIA)
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Disposes both images before deleting the temporary file, because the original image holds it
    ''' locked. Errors are ignored, such as File.Delete rejecting a Nothing name on the first call.
    ''' </summary>
    Private Sub DisposeAcquiredImage()
        Try
            'If a previous code has executed then ...
            If Not Information.IsNothing(mIMG_Original) Then
                mIMG_Original.Dispose()
            End If
            If Not Information.IsNothing(mIMG_Compressed) Then
                mIMG_Compressed.Dispose()
            End If
            'Delete a temporary file
            System.IO.File.Delete(mFileName)
        Catch ex As Exception
        End Try
    End Sub
    ''' <summary>
    ''' Saves a copy of the acquired original to a user-chosen file. It returns without saving when
    ''' nothing has been acquired or the dialog is cancelled, and it swallows any exception.
    ''' </summary>
    Public Sub ImageSave()
        Dim oBitmap As Bitmap = Nothing

        Try
            'If image is nothing then exit the sub
            If Information.IsNothing(mIMG_Original) Then Exit Sub
            'Create a bimap instance 
            oBitmap = New Bitmap(mIMG_Original)

            'Initialize the common file dialog's
            Dim sfdImages As New SaveFileDialog
            With sfdImages
                .Title = "Save Image As..."

                .FileName = "WIAEasyImageFile"

                .Filter = "Jpeg (*.jpeg)|*.jpeg"

                .AddExtension = True
                .FilterIndex = 0
            End With
            If sfdImages.ShowDialog <> DialogResult.OK Then Exit Sub

            ' With the single filter entry the dialog reports FilterIndex 1, so the JPEG branch
            ' runs.
            Select Case sfdImages.FilterIndex
                Case 1
                    Dim nQValue As Integer = -1
                    Dim sQValue As String = "90"

                    ' Repeats until the entry parses to 0-100, starting from 90 and offering the
                    ' last text again. For example, 150 or abc is shown again, while an empty
                    ' answer or Cancel leaves without saving.
                    Do Until nQValue >= 0 And nQValue <= 100
                        sQValue = InputBox("Enter jpg quality (0-100)", "JPG Quality", sQValue)
                        If sQValue = "" Then Exit Sub
                        Try : nQValue = Integer.Parse(sQValue) : Catch : nQValue = -1 : End Try
                    Loop

                    Dim codecParams As New EncoderParameters(1)
                    codecParams.Param(0) = New EncoderParameter(Encoder.Quality, nQValue)
                    Dim info As ImageCodecInfo = GetEncoderInfo("image/jpeg")
                    oBitmap.Save(sfdImages.FileName, info, codecParams)
                Case 2
                    Dim info As ImageCodecInfo = GetEncoderInfo("image/png")
                    oBitmap.Save(sfdImages.FileName, ImageFormat.Png)
                Case 3
                    oBitmap.Save(sfdImages.FileName, ImageFormat.Bmp)
                Case Else
                    MsgBox("Unrecognized selection!", MsgBoxStyle.Exclamation)
            End Select
        Catch ex As Exception

        Finally
            If Not Information.IsNothing(oBitmap) Then oBitmap.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Shared variant for a caller-supplied image: it saves JPEG at a fixed quality of 75, or PNG,
    ''' depending on the filter chosen. Errors show in a message box, and a Nothing image or a
    ''' cancelled dialog returns without saving.
    ''' </summary>
    Public Shared Sub ImageSave(ByVal imgExternalImage As Image)
        Dim oBitmap As Bitmap = Nothing

        Try
            'If image is nothing then exit the sub
            If Information.IsNothing(imgExternalImage) Then Exit Sub
            'Create a bimap instance 
            oBitmap = New Bitmap(imgExternalImage)

            'Initialize the common file dialog's
            Dim sfdImages As New SaveFileDialog
            With sfdImages
                .Title = "Save Image As..."
                .AddExtension = True
                ' Two entries, so FilterIndex 1 selects JPEG and 2 selects PNG.
                .Filter = "Jpg (*.jpg)|*.jpg |Png (*.png)|*.png"
                .FilterIndex = 0
            End With
            If sfdImages.ShowDialog <> DialogResult.OK Then Exit Sub

            Select Case sfdImages.FilterIndex
                Case 1
                    Dim nQValue As Integer = -1
                    Dim sQValue As String = "75"
                    ' Parsing the constant always gives 75, so this variant never prompts for
                    ' quality.
                    nQValue = Integer.Parse(sQValue)
                    Dim codecParams As New EncoderParameters(1)
                    codecParams.Param(0) = New EncoderParameter(Encoder.Quality, nQValue)
                    Dim info As ImageCodecInfo = GetEncoderInfo("image/jpeg")
                    oBitmap.Save(sfdImages.FileName, info, codecParams)
                Case 2
                    Dim info As ImageCodecInfo = GetEncoderInfo("image/png")
                    oBitmap.Save(sfdImages.FileName, ImageFormat.Png)
                Case Else
                    MsgBox("Unrecognized selection!", MsgBoxStyle.Exclamation)
            End Select
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        Finally
            If Not Information.IsNothing(oBitmap) Then oBitmap.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Linear search of the installed GDI+ encoders for a MIME type such as image/jpeg. It returns
    ''' the first match, or Nothing when none matches.
    ''' </summary>
    Public Shared Function GetEncoderInfo(ByVal mimeType As String) As ImageCodecInfo
        Dim codecs() As ImageCodecInfo = ImageCodecInfo.GetImageEncoders
        Dim nCount As Integer
        For nCount = 0 To codecs.Length - 1
            If (codecs(nCount).MimeType = mimeType) Then Return codecs(nCount)
        Next
        Return Nothing
    End Function
End Class
