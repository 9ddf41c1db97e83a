' Draws a photo stretched into a screen rectangle and overlays a mirror circle with a center
' cross, two horizontal band lines and, when enabled, a zone circle. Mirror center and radius are
' kept in units of the current screen width. Assigning ScreenArea rescales them by the ratio of
' new to old width, so the overlay follows the photo when the area is resized. OriginalFoto has to
' be given before Draw, which paints the photo first and the overlays on top. Option Strict Off
' lets the Double results of / be narrowed implicitly into the Integer fields.
Option Strict Off
Public Class clsFoucaultImage
    Implements IDisposable

    Private MirrorPen As New Pen(Color.YellowGreen)
	Private CenterPen As New Pen(Color.Yellow)
	Private BandPen As New Pen(Color.RoyalBlue)
	Private ZonePen As New Pen(Color.Red)

    Private ParentForm As Form
    Private ImageBitMap As Bitmap           'A BitMap created by the Original image by Scale.
    Private ImageFoto As Image              'The original Image
    Private ImageWidth As Integer
    Private ImageHeigth As Integer          'Real Image size (to create BitMap)
	Private ScreenRectangle As Rectangle    'Rectangle where image will be converted
	Private BandHalfWidth As Integer        'acquire Band Half Width centered in Mirror Center
	Private ScaleFactor As Double
	Private MaxWidth As Integer             'Screen Width

    ''' <summary>
    ''' Width that the mirror coordinates are currently expressed in; ScreenArea uses it as the old
    ''' side of the rescaling ratio.
    ''' </summary>
    Private OldWidth As Integer
    Private MirrorCenterX As Integer
    Private MirrorCenterY As Integer
    Private MirrorRadius As Integer
    ''' <summary>
    ''' Zone radius as a percentage of the mirror radius, as DrawZone reads it.
    ''' </summary>
    Private ZoneRadius As Integer
    Private ShowZone As Boolean

    Public WriteOnly Property OriginalFoto() As Image
        'Turn original Foto to clsFoucaultImage
        Set(ByVal Value As Image)
            ImageFoto = Value
			ImageWidth = Value.Width
			ImageHeigth = Value.Height
        End Set
    End Property

    Public Property ScreenArea() As Rectangle
        'Turn Image rectagle to clsFoucaultImage
        Get
            Return ScreenRectangle
        End Get
        Set(ByVal Value As Rectangle)
            ScreenRectangle = Value
            MaxWidth = Value.Width
            ' The ratio is taken before OldWidth is updated below; widening from 400 to 600 moves
            ' a center at X=200 to 300 and a radius of 160 to 240.
            MirrorCenterX = (MaxWidth / OldWidth) * MirrorCenterX
            MirrorCenterY = (MaxWidth / OldWidth) * MirrorCenterY
            MirrorRadius = (MaxWidth / OldWidth) * MirrorRadius
            OldWidth = MaxWidth
			ScaleFactor = Value.Width / ImageWidth
        End Set
    End Property

    Public Property WorkBandHalfWidth() As Integer
        'Work Band half width
        Get
			Return BandHalfWidth
        End Get
        Set(ByVal Value As Integer)
			BandHalfWidth = Value
        End Set
    End Property

    Public Property M_CenterX() As Integer
        'Mirror Center, screen coordinates
        Get
            Return MirrorCenterX
        End Get
        Set(ByVal Value As Integer)
            MirrorCenterX = Value
            ' Keeps the center at least 10 pixels inside the area: with MaxWidth 400, a value of
            ' 395 becomes 390 and 3 becomes 10.
            If MirrorCenterX > MaxWidth - 10 Then MirrorCenterX = MaxWidth - 10
            If MirrorCenterX < 10 Then MirrorCenterX = 10
        End Set
    End Property

    Public Property M_CenterY() As Integer
        'Mirror Center, screen coordinates
        Get
            Return MirrorCenterY
        End Get
        Set(ByVal Value As Integer)
            MirrorCenterY = Value
            ' Y is bounded by the width too, so the area is handled as if it were square.
            If MirrorCenterY > MaxWidth - 10 Then MirrorCenterY = MaxWidth - 10
            If MirrorCenterY < 10 Then MirrorCenterY = 10
        End Set
    End Property

    Public Property M_Radius() As Integer
        Get
            Return MirrorRadius
        End Get
        Set(ByVal Value As Integer)
            MirrorRadius = Value
            ' Radius is limited to half the width less 5 and is at least 10: with MaxWidth 400 the
            ' range is 10 to 195.
            If MirrorRadius > (MaxWidth / 2) - 5 Then MirrorRadius = (MaxWidth / 2) - 5
            If MirrorRadius < 10 Then MirrorRadius = 10
        End Set
    End Property

    Public Property Z_Radius() As Integer
        Get
            Return ZoneRadius
        End Get
        Set(ByVal Value As Integer)
            ' Not clamped; it is read as a percentage of MirrorRadius when the zone is drawn.
            ZoneRadius = Value
        End Set
    End Property

    ''' <summary>
    ''' Chooses whether Draw adds the zone circle.
    ''' </summary>
    Public WriteOnly Property ShowZ() As Boolean
        Set(ByVal Value As Boolean)
            ShowZone = Value
        End Set
    End Property

    Public Sub New(ByVal Parent As Form, ByVal aWidth As Integer)
        'The Class creation stores some data to manage conversions
        ParentForm = Parent
        MaxWidth = aWidth
        OldWidth = aWidth
        ' Defaults put the mirror in the middle of a square of side aWidth: 400 gives center (200,
        ' 200) and radius 160, while widths below 100 fall back to the minimum radius of 10.
        MirrorRadius = (MaxWidth / 2) - 40
        If MirrorRadius < 10 Then MirrorRadius = 10
        MirrorCenterX = MaxWidth / 2
        MirrorCenterY = MaxWidth / 2
    End Sub

    Private Sub DrawWorkCircle(ByVal ScreenGraphics As Graphics)
        'Draws the mirror working area
        Dim MirrorCenter As Point
        MirrorCenter.X = ScreenRectangle.Left + MirrorCenterX
        MirrorCenter.Y = ScreenRectangle.Top + MirrorCenterY
        ScreenGraphics.DrawLine(CenterPen, MirrorCenter.X - 5, MirrorCenter.Y, MirrorCenter.X + 5, MirrorCenter.Y)
        ScreenGraphics.DrawLine(CenterPen, MirrorCenter.X, MirrorCenter.Y - 5, MirrorCenter.X, MirrorCenter.Y + 5)
        Dim MirrorRadiusPixels As Integer
        ' Converts the radius from MaxWidth units to pixels of the area; once ScreenArea has been
        ' set the two widths match and the factor is 1.
        MirrorRadiusPixels = (MirrorRadius / MaxWidth) * ScreenRectangle.Width
        ScreenGraphics.DrawEllipse(MirrorPen, MirrorCenter.X - MirrorRadiusPixels, MirrorCenter.Y - MirrorRadiusPixels, 2 * MirrorRadiusPixels, 2 * MirrorRadiusPixels)
    End Sub

    Private Sub DrawZone(ByVal ScreenGraphics As Graphics)
        Dim MirrorCenter As Point
        MirrorCenter.X = ScreenRectangle.Left + MirrorCenterX
        MirrorCenter.Y = ScreenRectangle.Top + MirrorCenterY
        Dim ZoneRadiusPixels As Integer
        Dim P_Radius As Integer
        ' With ZoneRadius 50 and MirrorRadius 160 the zone radius is 80; the Double result is
        ' rounded into the Integer.
        P_Radius = (ZoneRadius * MirrorRadius) / 100
        ZoneRadiusPixels = (P_Radius / MaxWidth) * ScreenRectangle.Width
        ScreenGraphics.DrawEllipse(ZonePen, MirrorCenter.X - ZoneRadiusPixels, MirrorCenter.Y - ZoneRadiusPixels, 2 * ZoneRadiusPixels, 2 * ZoneRadiusPixels)
    End Sub

    Private Sub DrawX_Scale(ByVal screenGraphics As Graphics)
        Dim K As Integer
        For K = 0 To ScreenRectangle.Width
            ' True only for multiples of 5, so ticks 5 pixels tall are drawn every 5 pixels, 50
            ' pixels above the bottom edge; for K=7, CInt(1.4) is 1 and 5 differs from 7.
            If 5 * CInt(K / 5) = K Then
                screenGraphics.DrawLine(CenterPen, ScreenRectangle.Left + K, ScreenRectangle.Bottom - 50, ScreenRectangle.Left + K, ScreenRectangle.Bottom - 50 - 5)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Draws two horizontal lines BandHalfWidth above and below the mirror center, each spanning
    ''' the mirror diameter in unscaled MirrorRadius units.
    ''' </summary>
    Private Sub DrawBand(ByVal screenGraphics As Graphics)
		Dim P1, P2 As Point
		P1.X = ScreenRectangle.Left + MirrorCenterX - MirrorRadius
		P1.Y = ScreenRectangle.Top + MirrorCenterY - BandHalfWidth
		P2.X = ScreenRectangle.Left + MirrorCenterX + MirrorRadius
		P2.Y = ScreenRectangle.Top + MirrorCenterY - BandHalfWidth
		screenGraphics.DrawLine(BandPen, P1, P2)
		P1.X = ScreenRectangle.Left + MirrorCenterX - MirrorRadius
		P1.Y = ScreenRectangle.Top + MirrorCenterY + BandHalfWidth
		P2.X = ScreenRectangle.Left + MirrorCenterX + MirrorRadius
		P2.Y = ScreenRectangle.Top + MirrorCenterY + BandHalfWidth
		screenGraphics.DrawLine(BandPen, P1, P2)
	End Sub

    Public Sub Draw(ByVal ScreenGraphics As Graphics)
        ' The clip confines the photo and every overlay to the screen area, and it stays set on
        ' the Graphics after Draw returns.
        Dim ScreenReg As New Region(ScreenRectangle)
		ScreenGraphics.Clip = ScreenReg
		ScreenReg.Dispose()
		ScreenGraphics.DrawImage(ImageFoto, ScreenRectangle)
		DrawWorkCircle(ScreenGraphics)
		DrawBand(ScreenGraphics)
		If ShowZone Then DrawZone(ScreenGraphics)
	End Sub

	''' <summary>
	''' Releases the four overlay pens created with the instance.
	''' </summary>
	Public Sub Dispose() Implements System.IDisposable.Dispose
		MirrorPen.Dispose()
		CenterPen.Dispose()
		BandPen.Dispose()
		ZonePen.Dispose()
	End Sub
End Class
