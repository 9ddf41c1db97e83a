''' <summary>
''' Drives the forms as the program joins them: Main opens the photo, FZone is opened by "Grauverlauf".
''' Modal dialogs are handled from a timer while the click that opened them waits.
''' </summary>
Public Class FoucaultXLTests
    Implements IDisposable

    ''' <summary>
    ''' Each test works on this one Main; xUnit creates a new class instance per Fact, so every test
    ''' starts from a freshly shown form that Dispose closes.
    ''' </summary>
    Private ReadOnly f As New Main
    ''' <summary>Photos are made in one folder that stays, as Mono's file dialog opens the last folder it used.</summary>
    Private ReadOnly Folder As String = IO.Directory.CreateDirectory(IO.Path.Combine(IO.Path.GetTempPath(), "FoucaultXL.Tests")).FullName
    ''' <summary>
    ''' Prefixes every photo file name, so Dispose deletes only this instance's photos from the
    ''' shared folder.
    ''' </summary>
    Private ReadOnly Id As String = Guid.NewGuid().ToString()
    ''' <summary>
    ''' ARGB values compared against pixels from Shot: yellow marks the cross, blue the band lines,
    ''' yellow-green the working circle and red the zone ring.
    ''' </summary>
    Private ReadOnly Yellow As Integer = Color.Yellow.ToArgb, Blue As Integer = Color.RoyalBlue.ToArgb, Green As Integer = Color.YellowGreen.ToArgb, Red As Integer = Color.Red.ToArgb

    Public Sub New()
        f.Show()
        ' Lets the form handle its pending show and layout messages before any test reads panel
        ' sizes.
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        f.Dispose()
        For Each made In IO.Directory.GetFiles(Folder, Id & "*")
            IO.File.Delete(made)
        Next
    End Sub

    ''' <summary>A photo of w x h on black with a disk whose gray falls from 230 at the left edge to 80 at the right.</summary>
    Private Function Photo(w As Integer, h As Integer) As String
        Dim b As New Bitmap(w, h)
        For x = 0 To w - 1
            For y = 0 To h - 1
                ' Inside a disk of radius 0.48 of the smaller side the gray follows x, outside it
                ' is black. For 400x400 the centre is (200, 200) and the radius 192.
                Dim g = If((x - w / 2) ^ 2 + (y - h / 2) ^ 2 < (0.48 * Math.Min(w, h)) ^ 2, Gray(x, w), 0)
                b.SetPixel(x, y, Color.FromArgb(g, g, g))
            Next
        Next
        Dim path = IO.Path.Combine(Folder, $"{Id}-{w}x{h}.png")
        b.Save(path, Imaging.ImageFormat.Png)
        Return path
    End Function

    Private Shared Function Gray(x As Double, w As Integer) As Integer
        ' Linear in x: x = 0 gives 230, x = 200 with w = 400 gives 155, x = w gives 80.
        Return CInt(230 - 150 * x / w)
    End Function

    ''' <summary>Clicks the button; each modal dialog it opens is handed to onDialog, which must close it.</summary>
    Private Sub Modal(button As Button, onDialog As Action(Of Form))
        ' PerformClick blocks in the dialog's modal loop, which still pumps messages, so this
        ' UI-thread timer fires while the click waits.
        Using t As New Timer With {.Interval = 300}
            AddHandler t.Tick, Sub()
                                   ' The most recently opened form is taken as the dialog; while
                                   ' it is still Main, no dialog has opened yet.
                                   Dim d = Application.OpenForms(Application.OpenForms.Count - 1)
                                   If d Is f Then Return
                                   ' Stopping during onDialog keeps ticks from re-entering while
                                   ' it pumps messages. Restarting catches a further dialog from
                                   ' the same click.
                                   t.Stop()
                                   onDialog(d)
                                   t.Start()
                               End Sub
            t.Start()
            button.PerformClick()
        End Using
    End Sub

    Private Sub LoadPhoto(path As String)
        f.dlgOpenFile.FileName = path
        ' The preset FileName makes the dialog's AcceptButton open that path.
        Modal(f.cmdLoad, Sub(d) d.AcceptButton.PerformClick())
    End Sub

    ''' <summary>Sends a key to a control as Windows Forms delivers it: count KeyDowns (a held key repeats), then one KeyUp.</summary>
    Private Shared Sub Key(c As Control, k As Keys, Optional count As Integer = 1)
        For i = 1 To count
            ' &H100 and &H101 are WM_KEYDOWN and WM_KEYUP. Passing them straight to
            ' WindowTarget.OnMessage runs the handlers synchronously, before the next assertion.
            Dim down = Message.Create(c.Handle, &H100, New IntPtr(k), IntPtr.Zero)
            c.WindowTarget.OnMessage(down)
        Next
        Dim up = Message.Create(c.Handle, &H101, New IntPtr(k), IntPtr.Zero)
        c.WindowTarget.OnMessage(up)
    End Sub

    ''' <summary>Main as painted, in panel coordinates: (x, y) gives the ARGB value there.</summary>
    Private Function Shot() As Func(Of Integer, Integer, Integer)
        Dim b As New Bitmap(f.Width, f.Height)
        f.DrawToBitmap(b, New Rectangle(0, 0, b.Width, b.Height))
        ' With 32bpp ARGB each Integer in px is one pixel equal to Color.ToArgb, and a row is
        ' exactly b.Width integers long.
        Dim data = b.LockBits(New Rectangle(0, 0, b.Width, b.Height), Imaging.ImageLockMode.ReadOnly, Imaging.PixelFormat.Format32bppArgb)
        Dim px(b.Width * b.Height - 1) As Integer
        Runtime.InteropServices.Marshal.Copy(data.Scan0, px, 0, px.Length)
        Dim left = f.pnlGraphics.Left, top = f.pnlGraphics.Top, w = b.Width, h = b.Height
        ' Shifts by the panel's offset so callers use panel coordinates. Points off the bitmap
        ' read as 0, which equals none of the colour constants.
        Return Function(x, y) If(left + x >= 0 AndAlso left + x < w AndAlso top + y >= 0 AndAlso top + y < h, px((top + y) * w + left + x), 0)
    End Function

    ''' <summary>The centre of the yellow cross that marks the mirror centre.</summary>
    Private Function Cross() As Point
        ' The cross is symmetric, so the mean position of all yellow pixels in the panel is its
        ' centre.
        Dim p = Shot(), n = 0, sx = 0, sy = 0
        For x = 0 To f.pnlGraphics.Width
            For y = 0 To f.pnlGraphics.Height
                If p(x, y) = Yellow Then n += 1 : sx += x : sy += y
            Next
        Next
        Return New Point(CInt(sx / n), CInt(sy / n))
    End Function

    ''' <summary>The side of a square photo fitted into the panel.</summary>
    Private Function Side() As Integer
        Return Math.Min(f.pnlGraphics.Width, f.pnlGraphics.Height)
    End Function

    Private Function Radius() As Integer
        Return CInt(f.txtRadiusPx.Text)
    End Function

    <Fact>
    Public Sub StartsWithBandAndNoRadius()
        Assert.Equal("Foucault XL", f.Text)
        Assert.Equal("20", f.txtBandHalfWidth.Text)
        Assert.Equal("0", f.txtRadiusPx.Text)
    End Sub

    <Fact>
    Public Sub LoadFitsPhotoAndDrawsCircleAndBand()
        ' With W = 600, the 400x200 photo is drawn 600x300 at the panel's top left and the radius
        ' starts at 260.
        Dim W = f.pnlGraphics.Width, H = f.pnlGraphics.Height, S = Math.Min(W, H)
        Dim wide = Photo(400, 200)
        LoadPhoto(wide)
        Assert.Equal("Foucault XL - " & wide, f.Text)
        Assert.Equal(W \ 2 - 40, Radius())
        Dim p = Shot()
        ' Row W\2 - 2 is still black photo background, while W\2 + 2 lies below the photo on the
        ' panel.
        Assert.Equal(Color.Black.ToArgb, p(2, W \ 2 - 2))
        Assert.NotEqual(Color.Black.ToArgb, p(2, W \ 2 + 2))

        ' On a square photo the cross sits mid-panel, the green circle lies one radius to its
        ' right and the blue band lines lie 20 (the starting half-width) above and below it.
        LoadPhoto(Photo(400, 400))
        p = Shot()
        Dim c = Cross()
        Assert.Equal(New Point(S \ 2, S \ 2), c)
        Assert.Equal(Green, p(c.X + Radius(), c.Y))
        Assert.Equal(Blue, p(c.X, c.Y - 20))
        Assert.Equal(Blue, p(c.X, c.Y + 20))

        ' The text-only file cannot be read as an image, so loading it must leave the title and
        ' the tall photo as they were. That photo fills height H and width H/2.
        Dim tall = Photo(200, 400), bad = IO.Path.Combine(Folder, Id & "-bad.png")
        LoadPhoto(tall)
        IO.File.WriteAllText(bad, "no photo")
        LoadPhoto(bad)
        Assert.Equal("Foucault XL - " & tall, f.Text)
        p = Shot()
        Assert.Equal(Color.Black.ToArgb, p(H \ 2 - 2, 2))
        Assert.NotEqual(Color.Black.ToArgb, p(H \ 2 + 2, 2))
    End Sub

    <Fact>
    Public Sub WorkingCircleStepsAndClamps()
        LoadPhoto(Photo(400, 400))
        Dim S = Side(), r = Radius(), c = Cross()
        ' The buttons step the radius by 1 each.
        f.cmdMoreR.PerformClick()
        Assert.Equal(r + 1, Radius())
        f.cmdLessR.PerformClick()
        f.cmdLessR.PerformClick()
        Assert.Equal(r - 1, Radius())
        ' Six PageUp KeyDowns raise the radius by 14 in all, while the single PageDown below
        ' lowers it by only 1.
        Key(f.txtBandHalfWidth, Keys.PageUp, 6)
        Assert.Equal(r - 1 + 4 + 2 * 5, Radius())
        Key(f.txtBandHalfWidth, Keys.PageDown)
        Assert.Equal(r + 12, Radius())
        ' The radius is clamped to S\2 - 5 at the top and to 10 at the bottom.
        Key(f.txtBandHalfWidth, Keys.PageUp, 20)
        Assert.Equal(S \ 2 - 5, Radius())
        Key(f.txtBandHalfWidth, Keys.PageDown, 80)
        Assert.Equal(10, Radius())

        ' Each direction button moves the cross by 1 pixel. Six held Right keys move it 14,
        ' matching the radius stepping.
        f.cmdRight.PerformClick()
        f.cmdDown.PerformClick()
        Assert.Equal(New Point(c.X + 1, c.Y + 1), Cross())
        f.cmdLeft.PerformClick()
        f.cmdUp.PerformClick()
        Key(f.txtMirrorDiameter, Keys.Right, 6)
        Assert.Equal(New Point(c.X + 14, c.Y), Cross())
        Key(f.txtMirrorDiameter, Keys.Up)
        Key(f.txtMirrorDiameter, Keys.Left)
        Assert.Equal(New Point(c.X + 13, c.Y - 1), Cross())
        ' The cross centre is clamped to 10 pixels from each panel edge, so (10, 10) and then S -
        ' 10.
        Key(f.txtMirrorDiameter, Keys.Left, 100)
        Key(f.txtMirrorDiameter, Keys.Up, 100)
        Assert.Equal(New Point(10, 10), Cross())
        Key(f.txtMirrorDiameter, Keys.Right, 150)
        Key(f.txtMirrorDiameter, Keys.Down)
        Assert.Equal(New Point(S - 10, 11), Cross())
    End Sub

    <Fact>
    Public Sub BandHalfWidthMovesBandAndIgnoresText()
        LoadPhoto(Photo(400, 400))
        Dim c = Cross()
        f.txtBandHalfWidth.Text = "35"
        ' A non-numeric text is ignored, so the band stays at 35 and nothing is drawn at the old
        ' 20.
        f.txtBandHalfWidth.Text = "3x"
        Dim p = Shot()
        Assert.Equal(Blue, p(c.X, c.Y - 35))
        Assert.Equal(Blue, p(c.X, c.Y + 35))
        Assert.NotEqual(Blue, p(c.X, c.Y + 20))
    End Sub

    <Fact>
    Public Sub ResizeRefitsAndScalesCircle()
        LoadPhoto(Photo(400, 400))
        Dim S = Side(), r = Radius(), c = Cross()
        ' The panel grows by 200 along with the form. With S = 500 and r = 210, k = 1.4, which
        ' gives r = 294 and a cross at 1.4 times its old position.
        f.Size = New Size(f.Width + 200, f.Height + 200)
        Dim S2 = Side(), k = S2 / S
        Assert.Equal(S + 200, S2)
        Assert.Equal(CInt(k * r), Radius())
        Assert.Equal(New Point(CInt(k * c.X), CInt(k * c.Y)), Cross())
        Dim p = Shot()
        Assert.Equal(Color.Black.ToArgb, p(S2 - 2, S2 - 2))
        Assert.NotEqual(Color.Black.ToArgb, p(S2 + 2, S2 - 2))
    End Sub

    <Fact>
    Public Sub GrayProfilesComeFromThePhoto()
        LoadPhoto(Photo(400, 400))
        ' FZone reads the photo's gray at c.X ± half. The expected values map panel x back to
        ' photo x by 400 / S before applying Gray.
        Dim S = Side(), c = Cross(), half = CInt(0.5 * Radius())
        Dim shown As Form = Nothing, left = 0, right = 0
        Modal(f.cmdFoucault, Sub(d)
                                 Dim z = CType(d, FZone)
                                 ' Refresh paints the dialog synchronously, before its text boxes
                                 ' and Main's pixels are read.
                                 z.Refresh()
                                 shown = d : left = CInt(z.txtGrayLevelLeft.Text) : right = CInt(z.txtGrayLevelRight.Text)
                                 d.Close()
                             End Sub)
        Assert.IsType(Of FZone)(shown)
        ' Example with S = 500, c.X = 250 and half = 105: left x 145 maps to 116, giving 186;
        ' right x 355 maps to 284, giving 124, both within ±3.
        Dim expectLeft = Gray((c.X - half) * 400 / S, 400), expectRight = Gray((c.X + half) * 400 / S, 400)
        Assert.InRange(left, expectLeft - 3, expectLeft + 3)
        Assert.InRange(right, expectRight - 3, expectRight + 3)
        Assert.True(expectLeft > expectRight + 20)
    End Sub

    <Fact>
    Public Sub GrauverlaufReportsBadDiameterAndMissingPhoto()
        ' Only the dialogs' titles are kept. Both the click without a photo and the click with a
        ' non-numeric diameter must show one.
        Dim seen As New List(Of String)
        Dim report As Action(Of Form) = Sub(d)
                                            seen.Add(d.Text)
                                            d.Close()
                                        End Sub
        Modal(f.cmdFoucault, report)
        LoadPhoto(Photo(400, 400))
        f.txtMirrorDiameter.Text = "groß"
        Modal(f.cmdFoucault, report)
        Assert.Equal({"FoucaultXL", "FoucaultXL"}, seen)
    End Sub

    <Fact>
    Public Sub ZoneDialogStepsZoneAndMarksIt()
        LoadPhoto(Photo(400, 400))
        ' With diameter 125, zone 50 reads 31.0 mm and zone 100 reads 62.0 mm, as asserted below.
        f.txtMirrorDiameter.Text = "125"
        Dim c = Cross(), r = Radius()
        Dim zones As New List(Of Integer), mm As New List(Of String), rings As New List(Of Integer), levels As New List(Of String)
        Dim look = Sub(z As FZone)
                       z.Refresh()
                       zones.Add(z.Z_Radius) : mm.Add(z.txtZoneRadius.Text)
                       levels.Add(z.txtGrayLevelLeft.Text & "/" & z.txtGrayLevelRight.Text)
                       Dim p = Shot(), x = c.X + 6
                       ' The scan starts 6 pixels right to clear the cross arms and stops at the
                       ' first red pixel, or at two radii if none is found.
                       While p(x, c.Y) <> Red AndAlso x < c.X + 2 * r : x += 1 : End While
                       rings.Add(x - c.X)
                   End Sub
        Modal(f.cmdFoucault, Sub(d)
                                 Dim z = CType(d, FZone)
                                 look(z)
                                 z.cmdMoreZone.PerformClick() : look(z)
                                 Key(z.txtGrayLevelLeft, Keys.Left, 3) : look(z)
                                 ' Sixty held Right keys and one more click push the zone to its
                                 ' upper clamp of 100.
                                 Key(z.txtZoneRadius, Keys.Right, 60) : z.cmdMoreZone.PerformClick() : look(z)
                                 ' One click, 120 held Left keys and another click drive the zone
                                 ' to its lower clamp of 0.
                                 z.cmdLessZone.PerformClick() : Key(z.txtZoneRadius, Keys.Left, 120) : z.cmdLessZone.PerformClick() : look(z)
                                 d.Close()
                             End Sub)
        ' The zones follow the steps 50, +1, -3, clamped to 100, clamped to 0.
        Assert.Equal({50, 51, 48, 100, 0}, zones)
        Assert.Equal({"31.0", "31.6", "29.8", "62.0"}, mm.Take(4))
        ' The red ring lies at zone percent of the working radius.
        Assert.Equal({CInt(50 * r / 100), CInt(51 * r / 100), CInt(48 * r / 100), r}, rings.Take(4))
        Dim centre = levels(4).Split("/"c)
        ' At zone 0 both gray probes sit at the centre, so they must agree.
        Assert.Equal(centre(0), centre(1))
        Assert.NotEqual(levels(0), levels(3))
    End Sub
End Class
