' Draws one frame from an image that holds a horizontal strip of equal-width frames, either scaled
' whole or cut by margins into fixed edge pieces and stretched middle pieces, and works out where
' an image of a given size sits inside a rectangle for a ContentAlignment. The shared constructor
' fills the alignment masks before any shared member runs, so AlignHorizontally and
' AlignVertically can rely on them. The drawing methods take canvas and picture as Object and cast
' them to Graphics and Image through the small helpers at the end, so other types fail there with
' an InvalidCastException. Frame indexes start at one.
Namespace ImageLayout
   Partial Friend Class ImageAlignmentHelper
      ''' <summary>
      ''' Each mask ORs the three ContentAlignment bits of one column or row, so an And with a
      ''' single alignment value is nonzero only when that value lies in that column or row.
      ''' </summary>
      Public Shared RightAlignmentFlags, TopAlignmentFlags, BottomAlignmentFlags, CenterAlignmentFlags, MiddleAlignmentFlags As ContentAlignment

#Region "  Constructors  "
      ''' <summary>
      ''' Runs once before any shared member is used, calling InitializeResources before the masks
      ''' are built.
      ''' </summary>
      Shared Sub New()
         InitializeResources()
         RightAlignmentFlags = ContentAlignment.TopRight Or ContentAlignment.MiddleRight Or ContentAlignment.BottomRight
         TopAlignmentFlags = ContentAlignment.TopLeft Or ContentAlignment.TopCenter Or ContentAlignment.TopRight
         BottomAlignmentFlags = ContentAlignment.BottomLeft Or ContentAlignment.BottomCenter Or ContentAlignment.BottomRight
         CenterAlignmentFlags = ContentAlignment.TopCenter Or ContentAlignment.MiddleCenter Or ContentAlignment.BottomCenter
         MiddleAlignmentFlags = ContentAlignment.MiddleLeft Or ContentAlignment.MiddleCenter Or ContentAlignment.MiddleRight
      End Sub

      Public Sub New()
         InitializeResources()
         InitializeInstance(Me)
      End Sub
#End Region

#Region "  Methods  "
      ''' <summary>
      ''' Draws frame imageIndex of imageCount, comparing bounds to one frame to decide which pieces
      ''' stretch; a null picture draws nothing. margins is read through Left, Top, Right and
      ''' Bottom, and Rectangle.Right and Bottom are X+Width and Y+Height, so Rectangle(3, 4, 5, 6)
      ''' means left 3, top 4, right 8, bottom 10.
      ''' </summary>
      Public Shared Sub DrawAlignedImage(ByVal canvas As Object, ByVal picture As Object, ByVal bounds As Rectangle, ByVal margins As Rectangle, ByVal imageIndex As Integer, ByVal imageCount As Integer)
         Dim sourceRect, destRect As Rectangle
         Dim sourceX, sourceY, destX, destY As Integer
         Dim stretchVertical, noVerticalMargins, stretchHorizontal, fitsInside, stretchBoth As Boolean

         If picture Is Nothing Then Return

         ' Left edge of the frame in the strip: image width 300, imageCount 3, imageIndex 2 gives
         ' Math.Round(100) = 100.
         sourceX = CInt(RoundValue(((imageIndex - 1) * GetImageWidth(picture)) / imageCount))
         sourceY = 0
         destX = bounds.Left
         destY = bounds.Top

         ' VB And evaluates both sides; the four branch conditions cover the four combinations of
         ' height and width comparisons. Here bounds is taller than the image but no wider than a
         ' frame, so the top and bottom bands keep their height and only the middle band
         ' stretches.
         stretchVertical = bounds.Height > GetImageHeight(picture) And bounds.Width <= GetImageWidth(picture) / imageCount
         If stretchVertical Then
            sourceRect = New Rectangle(sourceX, sourceY, CInt(RoundValue(GetImageWidth(picture) / imageCount)), margins.Top)
            destRect = New Rectangle(destX, destY, bounds.Width, margins.Top)
            DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

            ' Middle band: image height 20 with margins 4 and 4 and bounds height 50 copies 12
            ' source rows from y 4 into 42 rows starting at destY + 4.
            sourceRect = New Rectangle(sourceX, sourceY + margins.Top, CInt(RoundValue(GetImageWidth(picture) / imageCount)), GetImageHeight(picture) - margins.Top - margins.Bottom)
            destRect = New Rectangle(destX, destY + margins.Top, bounds.Width, bounds.Height - margins.Top - margins.Bottom)
            noVerticalMargins = (margins.Top + margins.Bottom = 0)
            ' With no vertical margins the band spans the whole image, and its source height is
            ' made one row shorter.
            If noVerticalMargins Then sourceRect.Height -= 1
            DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

            ' The last margins.Bottom rows of the image go flush against the bottom edge of
            ' bounds.
            sourceRect = New Rectangle(sourceX, sourceY + GetImageHeight(picture) - margins.Bottom, CInt(RoundValue(GetImageWidth(picture) / imageCount)), margins.Bottom)
            destRect = New Rectangle(destX, destY + bounds.Height - margins.Bottom, bounds.Width, margins.Bottom)
            DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)
            Return
         End If

         ' Wider than a frame but no taller than the image: left and right columns keep their
         ' width, the middle column stretches across, and every column is scaled from full image
         ' height to bounds.Height.
         stretchHorizontal = bounds.Height <= GetImageHeight(picture) And bounds.Width > GetImageWidth(picture) / imageCount
         If stretchHorizontal Then
            sourceRect = New Rectangle(sourceX, sourceY, margins.Left, GetImageHeight(picture))
            destRect = New Rectangle(destX, destY, margins.Left, bounds.Height)
            DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

            sourceRect = New Rectangle(sourceX + margins.Left, sourceY, CInt(RoundValue(GetImageWidth(picture) / imageCount - margins.Left - margins.Right)), GetImageHeight(picture))
            destRect = New Rectangle(destX + margins.Left, destY, bounds.Width - margins.Left - margins.Right, bounds.Height)
            DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

            ' The right column starts margins.Right pixels before the frame's right edge: sourceX
            ' 100, frame width 100, right margin 6 gives x 194.
            sourceRect = New Rectangle(CInt(RoundValue(sourceX + GetImageWidth(picture) / imageCount - margins.Right)), sourceY, margins.Right, GetImageHeight(picture))
            destRect = New Rectangle(destX + bounds.Width - margins.Right, destY, margins.Right, bounds.Height)
            DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)
            Return
         End If

         ' No larger than a frame either way: the whole frame is scaled into bounds with no margin
         ' slicing, and the source height is one less than the image height.
         fitsInside = bounds.Height <= GetImageHeight(picture) And bounds.Width <= GetImageWidth(picture) / imageCount
         If fitsInside Then
            sourceRect = New Rectangle(CInt(RoundValue(((imageIndex - 1) * GetImageWidth(picture)) / imageCount)), 0, CInt(RoundValue(GetImageWidth(picture) / imageCount)), GetImageHeight(picture) - 1)
            DrawImageUnit(canvas, picture, New Rectangle(destX, destY, bounds.Width, bounds.Height), sourceRect, GraphicsUnit.Pixel)
            Return
         End If

         stretchBoth = bounds.Height > GetImageHeight(picture) And bounds.Width > GetImageWidth(picture) / imageCount
         ' Larger both ways: nine pieces follow, with four corners copied at margin size, four
         ' edges stretched along one axis and the centre stretched along both.
         If Not stretchBoth Then Return

         ' Top-left corner, the same size in source and destination.
         sourceRect = New Rectangle(sourceX, sourceY, margins.Left, margins.Top)
         destRect = New Rectangle(destX, destY, margins.Left, margins.Top)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         sourceRect = New Rectangle(sourceX, sourceY + GetImageHeight(picture) - margins.Bottom, margins.Left, margins.Bottom)
         destRect = New Rectangle(destX, destY + bounds.Height - margins.Bottom, margins.Left, margins.Bottom)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         sourceRect = New Rectangle(sourceX, sourceY + margins.Top, margins.Left, GetImageHeight(picture) - margins.Top - margins.Bottom)
         destRect = New Rectangle(destX, destY + margins.Top, margins.Left, bounds.Height - margins.Top - margins.Bottom)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         ' Top edge: keeps margins.Top height and stretches between the left and right margins.
         sourceRect = New Rectangle(sourceX + margins.Left, sourceY, CInt(RoundValue(GetImageWidth(picture) / imageCount - margins.Left - margins.Right)), margins.Top)
         destRect = New Rectangle(destX + margins.Left, destY, bounds.Width - margins.Left - margins.Right, margins.Top)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         sourceRect = New Rectangle(CInt(RoundValue(sourceX + GetImageWidth(picture) / imageCount - margins.Right)), sourceY, margins.Right, margins.Top)
         destRect = New Rectangle(destX + bounds.Width - margins.Right, destY, margins.Right, margins.Top)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         ' Right edge: keeps margins.Right width and stretches between the top and bottom margins.
         sourceRect = New Rectangle(CInt(RoundValue(sourceX + GetImageWidth(picture) / imageCount - margins.Right)), sourceY + margins.Top, margins.Right, GetImageHeight(picture) - margins.Top - margins.Bottom)
         destRect = New Rectangle(destX + bounds.Width - margins.Right, destY + margins.Top, margins.Right, bounds.Height - margins.Top - margins.Bottom)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         sourceRect = New Rectangle(CInt(RoundValue(sourceX + GetImageWidth(picture) / imageCount - margins.Right)), sourceY + GetImageHeight(picture) - margins.Bottom, margins.Right, margins.Bottom)
         destRect = New Rectangle(destX + bounds.Width - margins.Right, destY + bounds.Height - margins.Bottom, margins.Right, margins.Bottom)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         sourceRect = New Rectangle(sourceX + margins.Left, sourceY + GetImageHeight(picture) - margins.Bottom, CInt(RoundValue(GetImageWidth(picture) / imageCount - margins.Left - margins.Right)), margins.Bottom)
         destRect = New Rectangle(destX + margins.Left, destY + bounds.Height - margins.Bottom, bounds.Width - margins.Left - margins.Right, margins.Bottom)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)

         ' Centre piece, drawn last, scaled from the frame's inner area to bounds minus all four
         ' margins.
         sourceRect = New Rectangle(sourceX + margins.Left, sourceY + margins.Top, CInt(RoundValue(GetImageWidth(picture) / imageCount - margins.Left - margins.Right)), GetImageHeight(picture) - margins.Top - margins.Bottom)
         destRect = New Rectangle(destX + margins.Left, destY + margins.Top, bounds.Width - margins.Left - margins.Right, bounds.Height - margins.Top - margins.Bottom)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)
      End Sub

      ''' <summary>
      ''' Scales frame imageIndex of imageCount to fill bounds with no margins; a null picture draws
      ''' nothing. The frame width is rounded before multiplying, so image width 100 with 3 frames
      ''' gives frameWidth 33 and sourceX 66 for frame 3, where DrawAlignedImage gives
      ''' Math.Round(200 / 3) = 67.
      ''' </summary>
      Public Shared Sub DrawTiledImage(ByVal canvas As Object, ByVal picture As Object, ByVal bounds As Rectangle, ByVal imageIndex As Integer, ByVal imageCount As Integer)
         Dim frameWidth, frameHeight As Integer
         Dim sourceRect, destRect As Rectangle
         Dim sourceX, sourceY, destX, destY As Integer

         If picture Is Nothing Then Return

         frameWidth = CInt(RoundValue(GetImageWidth(picture) / imageCount))
         frameHeight = GetImageHeight(picture)
         sourceX = (imageIndex - 1) * frameWidth
         sourceY = 0
         destX = bounds.Left
         destY = bounds.Top
         sourceRect = New Rectangle(sourceX, sourceY, frameWidth, frameHeight)
         destRect = New Rectangle(destX, destY, bounds.Width, bounds.Height)
         DrawImageUnit(canvas, picture, destRect, sourceRect, GraphicsUnit.Pixel)
      End Sub

      ''' <summary>
      ''' Returns bounds narrowed to imageSize.Width; right alignment is tested first, and left
      ''' alignment keeps X unchanged.
      ''' </summary>
      Public Shared Function AlignHorizontally(ByVal imageSize As Size, ByVal bounds As Rectangle, ByVal alignment As ContentAlignment) As Rectangle
         Dim alignRight, alignCenter As Boolean

         alignRight = (alignment And RightAlignmentFlags) <> 0
         If alignRight Then
            bounds.X = bounds.X + (bounds.Width - imageSize.Width)
         Else
            alignCenter = (alignment And CenterAlignmentFlags) <> 0
            If alignCenter Then
               ' X 10, width 50, image width 20 gives Math.Round(10 + 15.5) = 26; an image wider
               ' than bounds moves X to the left.
               bounds.X = CInt(RoundValue(bounds.X + (bounds.Width - imageSize.Width + 1) / 2))
            End If
         End If
         bounds.Width = imageSize.Width
         Return bounds
      End Function

      ''' <summary>
      ''' Returns bounds cut to imageSize.Height; bottom alignment is tested first, and top
      ''' alignment keeps Y unchanged.
      ''' </summary>
      Public Shared Function AlignVertically(ByVal imageSize As Size, ByVal bounds As Rectangle, ByVal alignment As ContentAlignment) As Rectangle
         Dim alignBottom, alignMiddle As Boolean

         alignBottom = (alignment And BottomAlignmentFlags) <> 0
         If alignBottom Then
            bounds.Y = bounds.Y + (bounds.Height - imageSize.Height)
         Else
            alignMiddle = (alignment And MiddleAlignmentFlags) <> 0
            If alignMiddle Then
               ' Y 0, height 30, image height 10 gives Math.Round(10.5) = 10, since .5 rounds to
               ' the even neighbour.
               bounds.Y = CInt(RoundValue(bounds.Y + (bounds.Height - imageSize.Height + 1) / 2))
            End If
         End If
         bounds.Height = imageSize.Height
         Return bounds
      End Function

      ''' <summary>
      ''' Both constructors call this before doing anything else.
      ''' </summary>
      Friend Shared Sub InitializeResources()
         AppHost.StartupHelper.plz()
      End Sub

      Friend Shared Function GetImageWidth(ByVal value As Object) As Integer
         Return DirectCast(value, Image).Width
      End Function

      ''' <summary>
      ''' Math.Round on a Double sends halves to the even neighbour, so 2.5 gives 2 and 3.5 gives 4;
      ''' callers convert the result with CInt.
      ''' </summary>
      Friend Shared Function RoundValue(ByVal value As Double) As Double
         Return Math.Round(value)
      End Function

      Friend Shared Function GetImageHeight(ByVal value As Object) As Integer
         Return DirectCast(value, Image).Height
      End Function

      ''' <summary>
      ''' Copies sourceRect, measured in unit, from the image and scales it to fill destRect on the
      ''' canvas.
      ''' </summary>
      Friend Shared Sub DrawImageUnit(ByVal canvas As Object, ByVal picture As Object, ByVal destRect As Rectangle, ByVal sourceRect As Rectangle, ByVal unit As GraphicsUnit)
         DirectCast(canvas, Graphics).DrawImage(DirectCast(picture, Image), destRect, sourceRect, unit)
      End Sub
#End Region
   End Class
End Namespace
