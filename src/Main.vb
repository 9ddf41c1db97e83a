' Main form that loads a photo, fits it into the graphics panel's area and lets the user place a
' circle over it with buttons or keys; clsFoucaultImage keeps the circle's centre, radius, band
' width and screen area and draws them on each Paint. The Foucault command makes WorkBitmap, a
' copy of the photo at screen size, then averages a horizontal band across the circle to reduce
' noise. It then samples gray values outward from the centre on both sides and opens the FZone
' dialog with them. While that dialog is open, its zone-radius events update the zone drawn over
' the photo. An image must be loaded and the circle placed before the Foucault command can work.
Partial Public Class Main

    Const START_BAND As String = "20"

    Private FoucaultImage As clsFoucaultImage
    Private ImgWidth, ImgHeigth As Int32            ' Umrechnungswerte, um einen addressierbaren Pixel zu haben
    Private myImage As Image
    Private WorkBitmap As Bitmap
    Private HasImage As Boolean                     ' True, wenn ein Image geladen ist. Erst dann sind andere Aktionen uebehaupt moeglich
    Private MoveSpeedCounter As Int32

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Private WithEvents FoucaultZone As FZone

    Private Sub cmdEnd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdEnd.Click
        Application.Exit()
    End Sub

    Private Sub cmdFoucault_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdFoucault.Click
        ' Fenster Foucault Zone ausgefuehrt
        Try
            ' WorkBitmap is rebuilt on each run at ScreenArea size, so earlier band averaging
            ' never carries over into the next run.
            If Not WorkBitmap Is Nothing Then WorkBitmap.Dispose()
            WorkBitmap = New Bitmap(myImage, FoucaultImage.ScreenArea.Width, FoucaultImage.ScreenArea.Height)
            MakeMediumBand()

            ' Each array has 102 elements (0 to 101); MakeGrayValues fills indices 0 to 100 and
            ' leaves 101 at zero.
            Dim RightSide(101) As Int32
            Dim LeftSide(101) As Int32

            ' Must follow MakeMediumBand, so the samples on the centre row come from the averaged
            ' band rather than raw pixels.
            MakeGrayValues(RightSide, LeftSide)

            FoucaultZone = New FZone(LeftSide, RightSide, CType(txtMirrorDiameter.Text, Int32))
            FoucaultZone.Z_Radius = 50

            FoucaultImage.ShowZ = True
            ' Math.Round rounds halves to even, so a diameter of 203 gives 101.5 and then 102,
            ' while 201 gives 100.5 and then 100.
            FoucaultZone.M_Radius = Math.Round(CType(txtMirrorDiameter.Text, Double) / 2)
            ' Called directly once so the overlay shows the starting zone of 50 before the modal
            ' dialog opens; later changes arrive through the event.
            ZoneRadiusChanged()

            FoucaultZone.ShowDialog()
            FoucaultZone.Dispose()
        Catch Exc As Exception
            ' MakeMediumBand and MakeGrayValues show their own message and rethrow, so a pixel
            ' error shows two messages: theirs, then this one.
            MsgBox("cmdFoucault-Click --> " & Err().Description)
        End Try
    End Sub

    Private Sub cmdLoad_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLoad.Click
        With dlgOpenFile
            .Filter = "Image files (*;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.bmp)|" _
                & "*;*.jpg;*.jpeg;*.gif;*.png;*.tif;*.bmp"
            If .ShowDialog = DialogResult.OK Then   ' Get the file name.    
                Try
                    ' The previous image is disposed only after the new file has loaded, so a
                    ' failed load keeps the old picture and HasImage unchanged.
                    Dim OldImage As Image = myImage
                    myImage = Image.FromFile(.FileName)
                    If Not OldImage Is Nothing Then OldImage.Dispose()
                    HasImage = True
                    FoucaultImage.OriginalFoto = myImage
                    FoucaultImage.ShowZ = False
                    Me.Text = "Foucault XL - " & .FileName
                Catch Exc As Exception
                    MsgBox("cmdLoad-Click --> " & Err().Description)
                End Try
            End If
        End With

        ' Runs even when the dialog is cancelled, so the panel is hidden and the screen area is
        ' fitted again either way.
        pnlGraphics.Visible = False
        UpdateImage()
        txtRadiusPx.Text = FoucaultImage.M_Radius

    End Sub

    Private Sub Main_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        HasImage = False
        MoveSpeedCounter = 0
        SetStyle(ControlStyles.ResizeRedraw, True)
        SetStyle(ControlStyles.AllPaintingInWmPaint Or _
                ControlStyles.DoubleBuffer Or _
                ControlStyles.UserPaint, True)
        KeyPreview = True

        ' Created here rather than in the constructor, so handlers that run before Load would find
        ' FoucaultImage as Nothing.
        FoucaultImage = New clsFoucaultImage(Me, pnlGraphics.Width)
        ' Setting the text raises TextChanged, which passes the starting band width to
        ' FoucaultImage.
        txtBandHalfWidth.Text = START_BAND

    End Sub

    Private Sub Main_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        If HasImage Then
            FoucaultImage.Draw(e.Graphics)
        End If
    End Sub

    Private Sub Main_Resize(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Resize
        Try
            ' Mono lays out only visible anchored controls: the panel hidden by a load is shown for a
            ' moment so that it follows the form.
            If HasImage Then pnlGraphics.Visible = True : pnlGraphics.Visible = False
            UpdateImage()
            txtRadiusPx.Text = FoucaultImage.M_Radius
        Catch
            txtRadiusPx.Text = "0"
        End Try
    End Sub

    Private Sub UpdateImage()
        ' The user has resized the PictureBox control.  
        ' Update the control to display the image.
        Dim area As Rectangle
        Try
            ' Fits the image inside the panel while keeping its aspect ratio. With a 400x300 panel
            ' and a 1000x500 image, 1.33 is not greater than 2.0, so the area is 400 wide and
            ' 500*400/1000 = 200 high.
            If (pnlGraphics.Width / pnlGraphics.Height > myImage.Width / myImage.Height) Then
                area = New Rectangle(pnlGraphics.Left, pnlGraphics.Top, CInt(myImage.Width * (pnlGraphics.Height / myImage.Height)), pnlGraphics.Height)
            Else
                area = New Rectangle(pnlGraphics.Left, pnlGraphics.Top, pnlGraphics.Width, CInt(myImage.Height * (pnlGraphics.Width / myImage.Width)))
            End If
            FoucaultImage.ScreenArea = area
            Me.Invalidate()
        Catch
        End Try
    End Sub

    Private Sub cmdMoreR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoreR.Click
        FoucaultImage.M_Radius += 1
        txtRadiusPx.Text = FoucaultImage.M_Radius
        Invalidate()
    End Sub

    Private Sub cmdLessR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLessR.Click
        FoucaultImage.M_Radius -= 1
        txtRadiusPx.Text = FoucaultImage.M_Radius
        Invalidate()
    End Sub

    Private Sub cmdUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdUp.Click
        FoucaultImage.M_CenterY -= 1
        Invalidate()
    End Sub

    Private Sub cmdRight_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRight.Click
        FoucaultImage.M_CenterX += 1
        Invalidate()
    End Sub

    Private Sub cmdLeft_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeft.Click
        FoucaultImage.M_CenterX -= 1
        Invalidate()
    End Sub

    Private Sub cmdDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDown.Click
        FoucaultImage.M_CenterY += 1
        Invalidate()
    End Sub

    Private Sub Main_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        ' Ends the acceleration, so the next key press moves by one pixel again.
        MoveSpeedCounter = 0
    End Sub


    Private Sub Main_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.Up
                ' One counter serves all six keys. Holding Right for seven repeats moves 1, 1, 1,
                ' 1, 5, 5, 5, which is 19 pixels. The counter stays capped at 5 until KeyUp.
                MoveSpeedCounter += 1
                If MoveSpeedCounter < 5 Then
                    FoucaultImage.M_CenterY -= 1
                Else
                    FoucaultImage.M_CenterY -= 5
                    MoveSpeedCounter = 5
                End If
                Invalidate()
                e.Handled = True
            Case Keys.Down
                MoveSpeedCounter += 1
                If MoveSpeedCounter < 5 Then
                    FoucaultImage.M_CenterY += 1
                Else
                    FoucaultImage.M_CenterY += 5
                    MoveSpeedCounter = 5
                End If
                Invalidate()
                e.Handled = True
            Case Keys.Left
                MoveSpeedCounter += 1
                If MoveSpeedCounter < 5 Then
                    FoucaultImage.M_CenterX -= 1
                Else
                    FoucaultImage.M_CenterX -= 5
                    MoveSpeedCounter = 5
                End If
                Invalidate()
                e.Handled = True
            Case Keys.Right
                MoveSpeedCounter += 1
                If MoveSpeedCounter < 5 Then
                    FoucaultImage.M_CenterX += 1
                Else
                    FoucaultImage.M_CenterX += 5
                    MoveSpeedCounter = 5
                End If
                Invalidate()
                e.Handled = True
            Case Keys.PageUp
                MoveSpeedCounter += 1
                If MoveSpeedCounter < 5 Then
                    FoucaultImage.M_Radius += 1
                Else
                    FoucaultImage.M_Radius += 5
                    MoveSpeedCounter = 5
                End If
                txtRadiusPx.Text = FoucaultImage.M_Radius
                Invalidate()
                e.Handled = True
            Case Keys.PageDown
                MoveSpeedCounter += 1
                If MoveSpeedCounter < 5 Then
                    FoucaultImage.M_Radius -= 1
                Else
                    FoucaultImage.M_Radius -= 5
                    MoveSpeedCounter = 5
                End If
                txtRadiusPx.Text = FoucaultImage.M_Radius
                Invalidate()
                e.Handled = True
        End Select
    End Sub

    Private Sub Main_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Select Case e.KeyChar
            ' Marks Enter as handled so the key character is not processed any further.
            Case Chr(13) ' RET
                e.Handled = True
        End Select
    End Sub


    Private Sub txtBandHalfWidth_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtBandHalfWidth.TextChanged
        Try
            ' The text is converted implicitly; any exception from the conversion or the property
            ' is swallowed and no redraw happens.
            FoucaultImage.WorkBandHalfWidth = txtBandHalfWidth.Text
            Invalidate()
        Catch
        End Try
    End Sub

    ''' <summary>
    ''' Each circle column is replaced, on every band row, by the mean colour of a block three
    ''' columns wide and 2*halfwidth+1 rows high.
    ''' </summary>
    Private Sub MakeMediumBand()
        ' Verringert Rauschen durch Mittelung der Helligkeitswerte
        ' in der horizontalen Richtung ueber die Breite des Bandes
        Dim ColorValue As Color
        Dim x, y, Lines As Int32
        Dim RedSum, GreenSum, BlueSum As Int64    ' Faerbung aufsummiert
        Dim WorkCenter As Point
        Dim WorkRadius As Int32     ' Abstand vom Kreismittelpunkt
        Dim WorkBandHalfWidth As Int32

        WorkCenter.X = FoucaultImage.M_CenterX
        WorkCenter.Y = FoucaultImage.M_CenterY
        WorkRadius = FoucaultImage.M_Radius

        Try
            ' Same conversion. Invalid text ends up in the message boxes before any pixel changes.
            WorkBandHalfWidth = txtBandHalfWidth.Text

            ' The circle widened by one column on each side, and the band rows, must lie inside
            ' WorkBitmap. Otherwise GetPixel throws, and the Catch reports it and passes it on.
            For x = WorkCenter.X - WorkRadius To WorkCenter.X + WorkRadius

                ' jetzt in x-Richtung ueber die Dicke des Bandes addieren
                RedSum = 0
                GreenSum = 0
                BlueSum = 0

                For y = WorkCenter.Y - WorkBandHalfWidth To WorkCenter.Y + WorkBandHalfWidth

                    ' Das Bild ist schon gespiegelt, brauchen also keine Rotation hier
                    ColorValue = WorkBitmap.GetPixel(x - 1, y)
                    RedSum += ColorValue.R
                    GreenSum += ColorValue.G
                    BlueSum += ColorValue.B

                    ColorValue = WorkBitmap.GetPixel(x, y)
                    RedSum += ColorValue.R
                    GreenSum += ColorValue.G
                    BlueSum += ColorValue.B

                    ColorValue = WorkBitmap.GetPixel(x + 1, y)
                    RedSum += ColorValue.R
                    GreenSum += ColorValue.G
                    BlueSum += ColorValue.B
                Next
                ' With a half width of 20, the band has 41 rows and three columns, so each sum is
                ' divided by 123. CInt rounds the quotient, and the mean of 0..255 values stays in
                ' the valid colour range.
                ColorValue = Color.FromArgb(CInt(RedSum / (3 * (2 * WorkBandHalfWidth + 1))), CInt(GreenSum / (3 * (2 * WorkBandHalfWidth + 1))), CInt(BlueSum / (3 * (2 * WorkBandHalfWidth + 1))))
                For Lines = WorkCenter.Y - WorkBandHalfWidth To WorkCenter.Y + WorkBandHalfWidth
                    WorkBitmap.SetPixel(x, Lines, ColorValue)
                Next Lines
            Next x

        Catch
            MsgBox("MakeMediumBand: " & Err().Description, MsgBoxStyle.Information, "Huston, we have a problem")
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Fills both arrays in place. RSide is sampled from the centre toward the right and LSide
    ''' toward the left, both along the centre row, with index i standing for i percent of the
    ''' radius.
    ''' </summary>
    Private Sub MakeGrayValues(ByRef RSide() As Int32, ByRef LSide() As Int32)
        Dim ColorValue As Color
        Dim WorkRed, WorkGreen, WorkBlue As Int32
        Dim WorkCenter As Point
        Dim WorkRadius As Int32     ' Abstand vom Kreismittelpunkt
        Dim GrayValue As Int32
        Dim i, x As Int32
        WorkCenter.X = FoucaultImage.M_CenterX
        WorkCenter.Y = FoucaultImage.M_CenterY
        WorkRadius = FoucaultImage.M_Radius

        Try
            ' The loop stops one below UBound, so with arrays declared (101) indices 0 to 100 are
            ' filled and i=100 reaches exactly one radius from the centre.
            For i = 0 To UBound(RSide) - 1
                ' With radius 80, i=50 gives x = centre + CInt(0.5*80) = centre + 40. Since CInt
                ' rounds, neighbouring indices can land on the same pixel when the radius is under
                ' 100.
                x = WorkCenter.X + CInt(i / 100 * WorkRadius)
                ColorValue = WorkBitmap.GetPixel(x, WorkCenter.Y)
                WorkRed = ColorValue.R
                WorkGreen = ColorValue.G
                WorkBlue = ColorValue.B
                ' This is nearly the plain mean; white (255,255,255) gives 0.999*765 = 254.745,
                ' which rounds to 255.
                GrayValue = Math.Round(0.333 * WorkRed + 0.333 * WorkGreen + 0.333 * WorkBlue)
                RSide(i) = GrayValue
            Next i

            For i = 0 To UBound(LSide) - 1
                x = WorkCenter.X - CInt(i / 100 * WorkRadius)
                ColorValue = WorkBitmap.GetPixel(x, WorkCenter.Y)
                WorkRed = ColorValue.R
                WorkGreen = ColorValue.G
                WorkBlue = ColorValue.B
                GrayValue = Math.Round(0.333 * WorkRed + 0.333 * WorkGreen + 0.333 * WorkBlue)
                LSide(i) = GrayValue
            Next i
        Catch
            MsgBox("cmdCompute_Click: " & Err().Description, MsgBoxStyle.Information, "Huston, we have a problem")
            Throw
        End Try
    End Sub

    Private Sub ZoneRadiusChanged() Handles FoucaultZone.ZoneRadiusChanged
        ' Runs on each zone-radius event from the dialog and copies that radius to the overlay so
        ' Paint draws the current zone.
        FoucaultImage.Z_Radius = FoucaultZone.Z_Radius
        FoucaultImage.ShowZ = True
        Invalidate()
    End Sub

    Private Sub cmdZoneList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdZoneList.Click
        MsgBox("Noch nicht implementiert", MsgBoxStyle.Information)
    End Sub

End Class
