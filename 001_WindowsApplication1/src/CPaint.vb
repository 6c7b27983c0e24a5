' Windows Forms helpers that style a form's or panel's direct child controls, load image files
' into PictureBoxes in full or as thumbnails, cut labels and forms to rounded or speech-bubble
' shapes, and shift the pixel values of a shown image. The methods keep no state between calls;
' each works on the control passed in, and the only outside value read is
' CMyApp.g_colCtrBackColor. Image loading disposes the previous image before showing the new one,
' and shaping builds a GraphicsPath that becomes the control's Region. Most failures are swallowed
' by empty Catch blocks rather than reported.
Imports System.Drawing.Drawing2D
Imports System.Windows.Forms

Public Class CPaint
    ''' <summary>
    ''' Styles only MyForm's direct children; controls inside containers keep their look. With
    ''' OnlyFont True only fonts and font colors change.
    ''' </summary>
    Public Sub LoadStyle(ByRef MyForm As System.Windows.Forms.Form, ByVal ColorFrm As System.Drawing.Color, ByVal ColorButton As System.Drawing.Color, ByVal ColorFont As System.Drawing.Color, ByVal myFont As System.Drawing.Font, Optional ByVal OnlyFont As Boolean = False)
        'einstellen der Farbe des Formulars
        'neu: Font und FontColor deklariert

        '--------------
        'Zu Beginn dem neuen Formular die Hintergrungfarbe geben
        '--------------
        If OnlyFont = False Then MyForm.BackColor = ColorFrm

        '--------------
        'Kindobjekte des Formulars färben
        '--------------
        For Each ctrlChd As Control In MyForm.Controls

            ' Every child, buttons included, first gets the form color; the button pass below runs
            ' later, so buttons end with ColorButton.
            If OnlyFont = False Then
                ctrlChd.BackColor = ColorFrm
            End If
            ctrlChd.Font = myFont
            ctrlChd.ForeColor = ColorFont
        Next

        '--------------
        'Buttons färben
        '--------------
        If OnlyFont = False Then
            ' Assigning a Control to a Button variable is a runtime cast here, since the code
            ' compiles with late conversion. For a non-Button it throws, the empty Catch skips
            ' that control, and only Buttons reach the color line.
            For Each btn As Control In MyForm.Controls
                Try
                    Dim mybtn As New Button
                    mybtn = btn
                    btn.BackColor = ColorButton
                Catch myex As Exception

                End Try

            Next
        End If


    End Sub

    ''' <summary>
    ''' Panel variant: every direct child first gets ColorFrm, then each Button gets
    ''' CMyApp.g_colCtrBackColor through the same cast filter as LoadStyle.
    ''' </summary>
    Public Sub LoadStyleButtons(ByRef myPanel As System.Windows.Forms.Panel, ByVal ColorFrm As System.Drawing.Color, ByVal ColorButton As System.Drawing.Color, ByVal ColorFont As System.Drawing.Color, ByVal myFont As System.Drawing.Font)
        'einstellen der Farbe des Panels

        '--------------
        'Kindobjekte des Panels färben
        '--------------
        For Each ctrlChd As Control In myPanel.Controls
            ctrlChd.BackColor = ColorFrm
        Next

        '--------------
        'Buttons färben
        '--------------
        For Each btn As Control In myPanel.Controls
            Try
                Dim mybtn As New Button
                mybtn = btn
                btn.BackColor = CMyApp.g_colCtrBackColor
            Catch myex As Exception

            End Try

        Next

    End Sub

    ''' <summary>
    ''' Returns False for a Nothing or empty path or a file that cannot be loaded, and True once the
    ''' new bitmap is shown zoomed.
    ''' </summary>
    Public Function ShowPic(ByRef MyPic As PictureBox, ByVal PicFileFullPath As String) As Boolean
        Dim myCon As System.Windows.Forms.Control
        Dim mybitmap As Bitmap
        Dim bRetWert As Boolean

        bRetWert = False

        If Not PicFileFullPath Is Nothing Then
            If PicFileFullPath <> "" Then

                'Pic aus Datei lesen
                Try
                    ' If this throws, mybitmap stays Nothing and the old image is kept. If it
                    ' succeeds while the box has no image yet, the Dispose call throws, the Catch
                    ' ignores it and the new bitmap is still shown below.
                    mybitmap = New Bitmap(PicFileFullPath)

                    'Inhalt der alten Pic löschen (sonst Speicher verfüllen)
                    MyPic.Image.Dispose()
                    MyPic.Image = Nothing

                Catch ex As Exception

                End Try


                'Pic darstellen
                Try
                    ' Leaves the box untouched when loading failed.
                    If mybitmap Is Nothing Then Return False
                    MyPic.Image = mybitmap
                    MyPic.SizeMode = PictureBoxSizeMode.Zoom
                    bRetWert = True
                Catch myException As Exception
                    bRetWert = False
                End Try

            End If
        End If

        ShowPic = bRetWert

    End Function

    ''' <summary>
    ''' Like ShowPic, but shows a thumbnail whose longer side equals the box width, then disposes
    ''' the full bitmap so only the thumbnail stays in memory. Failures are silent.
    ''' </summary>
    Public Sub ShowThumbnail(ByRef MyPic As PictureBox, ByVal PicFileFullPath As String)
        Dim mybitmap As Bitmap

        If Not PicFileFullPath Is Nothing Then
            If PicFileFullPath <> "" Then

                'Pic aus Datei lesen
                Try
                    mybitmap = New Bitmap(PicFileFullPath)

                    'Inhalt der alten Pic löschen (sonst Speicher verfüllen)
                    MyPic.Image.Dispose()
                    MyPic.Image = Nothing

                Catch ex As Exception

                End Try

                'Pic darstellen
                Try
                    Dim t As Image
                    Dim sbSize As Integer = MyPic.Width
                    ' mybitmap is typed Bitmap, so this binds to the Bitmap overload. After a
                    ' failed load it is Nothing; the exception is swallowed and the old image
                    ' stays, since its Dispose was never reached.
                    t = GetThumb(sbSize, mybitmap)
                    mybitmap.Dispose()
                    MyPic.Image = t
                    MyPic.SizeMode = PictureBoxSizeMode.Zoom
                Catch myException As Exception

                End Try

            End If
        End If

    End Sub

    ''' <summary>
    ''' Scales the longer side to size and keeps the aspect ratio: 800×600 at size 200 gives
    ''' Relation 1.33 and 200×150; 600×800 gives 0.75 and 150×200; a square goes to the Else branch
    ''' at size×size. Double sizes are converted to Integer by rounding.
    ''' </summary>
    Public Function GetThumb(ByVal size As Integer, ByVal img As Image) As Image
        '===========================================
        ' Thumbnail erzeugen
        ' Platz in der PictureBox finden lassen
        '===========================================
        '
        Dim Relation As Double
        Dim aThumb As Image
        Dim abthumb As Bitmap
        Dim tout As IntPtr

        Relation = img.Width / img.Height

        If Relation > 1 Then
            aThumb = img.GetThumbnailImage(size, size / Relation, Nothing, tout)
        Else
            aThumb = img.GetThumbnailImage(size * Relation, size, Nothing, tout)
        End If

        Return aThumb


    End Function

    ''' <summary>
    ''' Same computation for a Bitmap argument; calls with a Bitmap variable resolve here.
    ''' </summary>
    Public Function GetThumb(ByVal size As Integer, ByVal bmp As Bitmap) As Image
        '===========================================
        ' Thumbnail erzeugen
        ' Platz in der PictureBox finden lassen
        '===========================================
        '
        Dim Relation As Double
        Dim aThumb As Image
        Dim tout As IntPtr

        Relation = bmp.Width / bmp.Height

        If Relation > 1 Then
            aThumb = bmp.GetThumbnailImage(size, size / Relation, Nothing, tout)
        Else
            aThumb = bmp.GetThumbnailImage(size * Relation, size, Nothing, tout)
        End If

        Return aThumb


    End Function


    ''' <summary>
    ''' The label is drawn and takes mouse input only inside the path, in the label's own
    ''' coordinates. AddArc takes a radius-by-radius bounding box, so each corner curve has
    ''' radius/2, and GraphicsPath joins each segment's end to the next one's start with a straight
    ''' line, bridging the gaps between lines and arcs.
    ''' </summary>
    Public Sub RoundLabelEdges(ByVal myLabel As Label, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer, Optional ByVal KeineRundungen As Boolean = False)

        Dim fSquareForm As New GraphicsPath

        If KeineRundungen = False Then

            fSquareForm.AddLine(x + radius, y, x + width - radius, y)
            fSquareForm.AddArc(x + width - radius, y, radius, radius, 270, 90) ' top right corner
            fSquareForm.AddLine(x + width, y + radius, x + width, y + height - radius) ' right side
            fSquareForm.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90) ' bottom right corner
            fSquareForm.AddLine(x + width - radius, y + height, x + radius, y + height) ' bottom side
            fSquareForm.AddArc(x, y + height - radius, radius, radius, 90, 90) ' bottom left corner
            fSquareForm.AddLine(x, y + height - radius, x, y + radius) ' left side
            fSquareForm.AddArc(x, y, radius, radius, 180, 90) ' top left corner
            fSquareForm.CloseFigure()

        Else

            ' With KeineRundungen True the path is a plain rectangle of the given size.
            fSquareForm.AddLine(x, y, x + width, y)
            fSquareForm.AddLine(x, y, x + width, y)
            fSquareForm.AddLine(x + width, y, x + width, y + height)
            fSquareForm.AddLine(x + width, y + height, x, y + height)
            fSquareForm.AddLine(x, y + height, x, y)
            fSquareForm.CloseFigure()

        End If

        ' The label's region replaces any previous one.
        myLabel.Region = New Region(fSquareForm)
        fSquareForm.Dispose()

    End Sub

    ''' <summary>
    ''' Rounded rectangle with a triangular tail under its bottom edge, pointing down at the
    ''' horizontal middle.
    ''' </summary>
    Public Sub SprechBlase(ByVal myLabel As Label, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer, Optional ByVal KeineRundungen As Boolean = False)

        Dim fSquareForm As New GraphicsPath

        If KeineRundungen = False Then

            Dim dtail As Integer = 20

            ' The tail uses the bottom 20 pixels of the given height: with height 100 the body
            ' ends at y+80 and the tip lies at y+100, so the whole shape stays within the height.
            height = height - dtail

            fSquareForm.AddLine(x + radius, y, x + width - radius, y)
            fSquareForm.AddArc(x + width - radius, y, radius, radius, 270, 90) ' top right corner
            fSquareForm.AddLine(x + width, y + radius, x + width, y + height - radius) ' right side
            fSquareForm.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90) ' bottom right corner
            ' The tip's x uses CInt, which rounds halves to even, so width 201 puts it at x+100.
            ' The next segment starts at x+width-radius, and the automatic joining line from the
            ' tip to that point forms the second tail edge.
            fSquareForm.AddLine(x + radius, y + height, x + CInt(width / 2), y + height + dtail)
            fSquareForm.AddLine(x + width - radius, y + height, x + radius, y + height) ' bottom side
            fSquareForm.AddArc(x, y + height - radius, radius, radius, 90, 90) ' bottom left corner
            fSquareForm.AddLine(x, y + height - radius, x, y + radius) ' left side
            fSquareForm.AddArc(x, y, radius, radius, 180, 90) ' top left corner
            fSquareForm.CloseFigure()

        Else

            ' Without rounding, the full height is used and no tail is drawn.
            fSquareForm.AddLine(x, y, x + width, y)
            fSquareForm.AddLine(x, y, x + width, y)
            fSquareForm.AddLine(x + width, y, x + width, y + height)
            fSquareForm.AddLine(x + width, y + height, x, y + height)
            fSquareForm.AddLine(x, y + height, x, y)
            fSquareForm.CloseFigure()

        End If

        myLabel.Region = New Region(fSquareForm)
        fSquareForm.Dispose()

    End Sub

    ''' <summary>
    ''' Same shape as RoundLabelEdges applied to a form's Region, which also clips the border and
    ''' title bar outside the path.
    ''' </summary>
    Public Sub RoundFormEdges(ByVal myForm As System.Windows.Forms.Form, ByVal x As Integer, ByVal y As Integer, ByVal width As Integer, ByVal height As Integer, ByVal radius As Integer, Optional ByVal KeineRundungen As Boolean = False)

        Dim fSquareForm As New GraphicsPath

        If KeineRundungen = False Then

            fSquareForm.AddLine(x + radius, y, x + width - radius, y)
            fSquareForm.AddArc(x + width - radius, y, radius, radius, 270, 90) ' top right corner
            fSquareForm.AddLine(x + width, y + radius, x + width, y + height - radius) ' right side
            fSquareForm.AddArc(x + width - radius, y + height - radius, radius, radius, 0, 90) ' bottom right corner
            fSquareForm.AddLine(x + width - radius, y + height, x + radius, y + height) ' bottom side
            fSquareForm.AddArc(x, y + height - radius, radius, radius, 90, 90) ' bottom left corner
            fSquareForm.AddLine(x, y + height - radius, x, y + radius) ' left side
            fSquareForm.AddArc(x, y, radius, radius, 180, 90) ' top left corner
            fSquareForm.CloseFigure()

        Else

            fSquareForm.AddLine(x, y, x + width, y)
            fSquareForm.AddLine(x, y, x + width, y)
            fSquareForm.AddLine(x + width, y, x + width, y + height)
            fSquareForm.AddLine(x + width, y + height, x, y + height)
            fSquareForm.AddLine(x, y + height, x, y)
            fSquareForm.CloseFigure()

        End If

        myForm.Region = New Region(fSquareForm)
        fSquareForm.Dispose()

    End Sub

    ''' <summary>
    ''' Replaces the image with a copy in which each pixel's packed ARGB integer is increased by
    ''' Offset. Alpha is the high byte and blue the low one, so small offsets change blue first and
    ''' carry into green: opaque R10 G20 B255 plus 1 becomes R10 G21 B0.
    ''' </summary>
    Public Sub Pix(ByRef PicBox As PictureBox, ByVal Offset As Integer)

        ' The current image must be a Bitmap for this cast.
        Dim originalBitmap As Bitmap = CType(PicBox.Image, Bitmap)
        Dim grayScaleBitmap As New Bitmap(originalBitmap.Width, originalBitmap.Height)

        '	Create an image the same size as the original so the result		
        '	can be saved back to the same variable
        Dim i As Integer
        Dim j As Integer

        For i = 0 To originalBitmap.Width - 1
            For j = 0 To originalBitmap.Height - 1

                '	Get pixel color and shift its ARGB value by Offset
                Dim thisColor As Color = originalBitmap.GetPixel(i, j)
                ' FromArgb reads the sum as a whole ARGB value, so a large Offset can change alpha
                ' and red as well.
                grayScaleBitmap.SetPixel(i, j, Color.FromArgb(thisColor.ToArgb + Offset))

            Next
        Next

        PicBox.Image = grayScaleBitmap
        PicBox.Refresh()
        originalBitmap.Dispose()

    End Sub

    ''' <summary>
    ''' Same shift as Pix, but reads only the top-left pixel of each 2×2 block and writes it to all
    ''' four, halving the effective resolution.
    ''' </summary>
    Public Sub Pix2(ByRef PicBox As PictureBox, ByVal Offset As Integer)

        Dim originalBitmap As Bitmap = CType(PicBox.Image, Bitmap)
        Dim grayScaleBitmap As New Bitmap(originalBitmap.Width, originalBitmap.Height)

        '	Create an image the same size as the original so the result		
        '	can be saved back to the same variable
        Dim i As Integer
        Dim j As Integer

        ' The loops stop at Width-2 and Height-2: with width 5, i takes 0 and 2, so columns 0 to 3
        ' are written and column 4 keeps the new bitmap's initial transparent value.
        For i = 0 To originalBitmap.Width - 2 Step 2

            For j = 0 To originalBitmap.Height - 2 Step 2

                '	Get pixel color and shift its ARGB value by Offset into a 2x2 block
                Try
                    Dim thisColor As Color = originalBitmap.GetPixel(i, j)
                    grayScaleBitmap.SetPixel(i, j, Color.FromArgb(thisColor.ToArgb + Offset))
                    grayScaleBitmap.SetPixel(i, j + 1, Color.FromArgb(thisColor.ToArgb + Offset))
                    grayScaleBitmap.SetPixel(i + 1, j, Color.FromArgb(thisColor.ToArgb + Offset))
                    grayScaleBitmap.SetPixel(i + 1, j + 1, Color.FromArgb(thisColor.ToArgb + Offset))
                Catch ex As Exception

                End Try

            Next

            ' Assigning and refreshing inside the outer loop redraws the box after each pair of
            ' columns, so the result appears column by column while the loop runs.
            PicBox.Image = grayScaleBitmap
            PicBox.Refresh()

        Next

        PicBox.Image = grayScaleBitmap
        PicBox.Refresh()
        ' The original is disposed only after the box has switched to the new bitmap.
        originalBitmap.Dispose()

    End Sub

End Class
