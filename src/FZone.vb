' A dialog form that plots two integer arrays as line graphs of gray value against radius in
' percent, the left one in blue and the right one in red, and marks both curves at a selectable
' zone radius. The constructor copies the arrays and the mirror radius. Each Paint recomputes the
' plotting rectangle and the scale factors from the current form size, then draws axes, ticks,
' arrowheads, both curves and two markers through ConvertToScreen, so that helper depends on Paint
' having set those fields first. The zone radius moves one step at a time by buttons or arrow
' keys, stays within 0 to MAX_X, raises ZoneRadiusChanged and invalidates the form so Paint
' redraws the plot and refreshes the text boxes.
Imports System.Drawing.Drawing2D
Imports FoucaultXL.FMirror

Public Class FZone

    Public Sub New(ByVal LeftArray() As Integer, ByVal RightArray() As Integer, ByVal Mirror_Radius As Integer)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        Try
            ' The arrays are cloned, so later changes the caller makes to its own arrays do not
            ' alter the plot. If either argument is Nothing, Clone throws, the message box
            ' appears, and the fields stay Nothing, so every later Paint fails into its own catch.
            LeftSide = CType(LeftArray.Clone, Integer())
            RightSide = CType(RightArray.Clone, Integer())
            MirrorRadius = Mirror_Radius

        Catch
            MsgBox("FZone-New --> " + Err.Description)

        End Try

    End Sub

    '-- Properties ------------------------------------------
    Public Property M_Radius() As Integer
        Get
            M_Radius = MirrorRadius
        End Get
        Set(ByVal Value As Integer)
            MirrorRadius = Value
        End Set
    End Property

    ''' <summary>
    ''' Setting this property neither repaints nor raises ZoneRadiusChanged, and it does no
    ''' clamping, so a caller must keep the value within 0 to MAX_X and call Invalidate itself.
    ''' </summary>
    Public Property Z_Radius() As Integer
        Get
            Z_Radius = ZoneRadius
        End Get
        Set(ByVal Value As Integer)
            ZoneRadius = Value
        End Set
    End Property

    '-- Constants ------------------------------------------
    Const TOP_SPACE As Integer = 40
    Const LEFT_SPACE As Integer = 30
    Const RIGHT_SPACE As Integer = 120
    Const BOTTOM_SPACE As Integer = 140
    ''' <summary>
    ''' MAX_X is the full radius in percent and MAX_Y the top gray value; the tick loops in Paint (5
    ''' × 20 and 5 × 50) are sized to these two ranges.
    ''' </summary>
    Const MAX_X As Long = 100
    Const MAX_Y As Long = 255

    '-- Declarations --------------------------------------
    Dim RightPen As New Pen(Drawing.Color.Red, 1)
    Dim LeftPen As New Pen(Drawing.Color.Blue, 1)
    Dim BlackPen As New Pen(Drawing.Color.Black, 1)
    Dim BlipPen As New Pen(Drawing.Color.Brown, 1)
    Dim TextBrush As New SolidBrush(Drawing.Color.Black)
    Dim TextFont As New Font("Arial", 8)
    ''' <summary>
    ''' Shared by all labels, so Paint sets Alignment again before every DrawString.
    ''' </summary>
    Dim TextFormat As New StringFormat
    Dim TextRect As RectangleF
    Dim WorkHystogram As Bitmap

    Dim DrawingArea As Rectangle
    Dim LeftSide() As Integer
    Dim RightSide() As Integer

    Dim ScaleFactorX As Double
    Dim ScaleFactorY As Double
    ''' <summary>
    ''' Index into LeftSide and RightSide and x position of the markers; the handlers keep it within
    ''' 0 to MAX_X.
    ''' </summary>
    Dim ZoneRadius As Integer = 0
    Dim MirrorRadius As Integer = 0

    Public Event ZoneRadiusChanged()

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Function MakeHystogram(ByVal anArray() As Integer) As System.Drawing.Drawing2D.GraphicsPath
        Try
            Dim MaxX, X As Integer
            Dim myGraphicsPath As New GraphicsPath
            Dim PriorPoint, ThisPoint As Point

            ' Segments join index 0 to 1, 1 to 2 and so on up to MaxX - 1; with an upper bound of
            ' 100 the path therefore ends at x = 99.
            MaxX = anArray.GetUpperBound(0)
            X = 0                                           ' Erster Punkt
            ThisPoint = ConvertToScreen(X, anArray(X))      ' Erster Punkt
            For X = 1 To MaxX - 1
                PriorPoint = ThisPoint                      ' Vorgänger
                ThisPoint = ConvertToScreen(X, anArray(X))
                myGraphicsPath.AddLine(PriorPoint, ThisPoint)
            Next

            Return myGraphicsPath

        Catch
            MsgBox("MakeHystogram --> " + Err.Description)

        End Try

    End Function

    ''' <summary>
    ''' Builds a 6-pixel hourglass centred on the data point: the diagonal from (-3,-3) to (3,3),
    ''' the bottom edge back to (-3,3), the other diagonal to (3,-3), then the top edge to (-3,-3).
    ''' </summary>
    Private Function BlipPoint(ByVal myPoint As Point) As System.Drawing.Drawing2D.GraphicsPath
        Dim myGraphicsPath As New GraphicsPath
        Dim PriorPoint, ThisPoint As Point

        Try
            PriorPoint = ConvertToScreen(myPoint)
            ThisPoint = ConvertToScreen(myPoint)
            PriorPoint.Offset(-3, -3)
            ThisPoint.Offset(3, 3)

            myGraphicsPath.AddLine(PriorPoint, ThisPoint)
            PriorPoint = ThisPoint
            ThisPoint.Offset(-6, 0)
            myGraphicsPath.AddLine(PriorPoint, ThisPoint)
            PriorPoint = ThisPoint
            ThisPoint.Offset(6, -6)
            myGraphicsPath.AddLine(PriorPoint, ThisPoint)
            PriorPoint = ThisPoint
            ThisPoint.Offset(-6, 0)
            myGraphicsPath.AddLine(PriorPoint, ThisPoint)

            Return myGraphicsPath

        Catch
            MsgBox("BlipPoint --> " + Err.Description)

        End Try

    End Function

    ''' <summary>
    ''' Draws the 20-pixel shaft above the top of the Y axis, at (30,40) up to (30,20), then a
    ''' closed triangular head through (27,25) and (33,25) back to the tip.
    ''' </summary>
    Function Y_Arrow() As System.Drawing.Drawing2D.GraphicsPath
        Dim myGraphicsPath As New GraphicsPath
        Dim PriorPoint, ThisPoint As Point

        Try
            ThisPoint.X = LEFT_SPACE
            ThisPoint.Y = TOP_SPACE
            PriorPoint.X = LEFT_SPACE
            PriorPoint.Y = 20
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)
            ThisPoint = PriorPoint
            PriorPoint.X -= 3                       ' Obere Spitze
            PriorPoint.Y += 5
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)
            ThisPoint = PriorPoint
            PriorPoint.X += 6
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)
            ThisPoint = PriorPoint
            PriorPoint.X -= 3
            PriorPoint.Y -= 5
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)

            Return myGraphicsPath

        Catch
            MsgBox("Y_Arrow --> " + Err.Description)

        End Try

    End Function

    ''' <summary>
    ''' Extends the X axis 60 pixels past its right end and closes a triangular head, 5 pixels long
    ''' and 6 high, back to the tip; it reads DrawingArea, so it must run after Paint sets that
    ''' field.
    ''' </summary>
    Function X_Arrow() As System.Drawing.Drawing2D.GraphicsPath
        Dim myGraphicsPath As New GraphicsPath
        Dim PriorPoint, ThisPoint As Point

        Try
            ThisPoint.X = LEFT_SPACE + DrawingArea.Width
            ThisPoint.Y = TOP_SPACE + DrawingArea.Height
            PriorPoint.X = LEFT_SPACE + DrawingArea.Width + 60
            PriorPoint.Y = TOP_SPACE + DrawingArea.Height
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)
            ThisPoint = PriorPoint
            PriorPoint.X -= 5   ' Rechte Spitze
            PriorPoint.Y += 3
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)
            ThisPoint = PriorPoint
            PriorPoint.Y -= 6
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)
            ThisPoint = PriorPoint
            PriorPoint.X += 5
            PriorPoint.Y += 3
            myGraphicsPath.AddLine(ThisPoint, PriorPoint)

            Return myGraphicsPath

        Catch
            MsgBox("X_Arrow --> " + Err.Description)

        End Try

    End Function

    Private Sub FZone_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles MyBase.Paint
        Dim AValue As Point
        Dim X, Y As Integer
        Dim LValue, RValue As Point

        Try
            ' Recomputed on every paint so the plot follows resizing. Example: a form 650 wide and
            ' 435 high gives a 500 × 255 area, ScaleFactorX = 5 and ScaleFactorY = 1.
            DrawingArea = New Rectangle(LEFT_SPACE, TOP_SPACE, Me.Width - LEFT_SPACE - RIGHT_SPACE, Me.Height - TOP_SPACE - BOTTOM_SPACE)
            ScaleFactorX = DrawingArea.Width / MAX_X
            ScaleFactorY = DrawingArea.Height / MAX_Y

            ' -- Draw X-Axis and Markers ----------------------------------
            e.Graphics.DrawLine(BlackPen, ConvertToScreen(0, 0), ConvertToScreen(MAX_X, 0))
            X = 20
            For Marks As Integer = 1 To 5
                AValue = ConvertToScreen(Marks * X, 0)
                ' Tick marks point up into the plot, 5 pixels from the axis.
                e.Graphics.DrawLine(BlackPen, AValue.X, AValue.Y, AValue.X, AValue.Y - 5)
                ' Moves the label rectangle 15 pixels left so the 30-wide centred box sits under
                ' the tick.
                AValue.X -= 15
                TextFormat.Alignment = StringAlignment.Center
                TextRect = New RectangleF(AValue.X, AValue.Y + 2, 30, 14)
                e.Graphics.DrawString(CStr(Marks * X), TextFont, TextBrush, TextRect, TextFormat)
            Next
            Using myGraphicsPath As GraphicsPath = X_Arrow() : e.Graphics.DrawPath(BlackPen, myGraphicsPath) : End Using
            TextRect.X = LEFT_SPACE + DrawingArea.Width + 20
            TextRect.Y = TOP_SPACE + DrawingArea.Height + 2
            TextRect.Width = 80
            TextRect.Height = 14
            TextFormat.Alignment = StringAlignment.Center
            e.Graphics.DrawString("Radius [%]", TextFont, TextBrush, TextRect, TextFormat)

            ' -- Draw Y-Axis and Markers --------------------------------
            e.Graphics.DrawLine(BlackPen, ConvertToScreen(0, 0), ConvertToScreen(0, MAX_Y))
            Y = 50
            For Marks As Integer = 1 To 5
                AValue = ConvertToScreen(0, Marks * Y)
                ' Ticks run from the axis at x = 30 inward to x = 35; the label box is lifted 6
                ' pixels to centre the 14-high text on the tick.
                e.Graphics.DrawLine(BlackPen, LEFT_SPACE, AValue.Y, 35, AValue.Y)
                AValue.Y -= 6
                TextFormat.Alignment = StringAlignment.Far
                TextRect = New RectangleF(0, AValue.Y, 28, 14)
                e.Graphics.DrawString(CStr(Marks * Y), TextFont, TextBrush, TextRect, TextFormat)
            Next
            Using myGraphicsPath As GraphicsPath = Y_Arrow() : e.Graphics.DrawPath(BlackPen, myGraphicsPath) : End Using
            TextRect.X = 35
            TextRect.Y = 20
            TextRect.Width = 80
            TextRect.Height = 14
            TextFormat.Alignment = StringAlignment.Near
            e.Graphics.DrawString("Grauwert", TextFont, TextBrush, TextRect, TextFormat)

            ' -- Draw Hystogramms ------------------------------------------
            Using myGraphicsPath As GraphicsPath = MakeHystogram(LeftSide) : e.Graphics.DrawPath(LeftPen, myGraphicsPath) : End Using
            Using myGraphicsPath As GraphicsPath = MakeHystogram(RightSide) : e.Graphics.DrawPath(RightPen, myGraphicsPath) : End Using

            ' -- Draw Blips ------------------------------------------------
            LValue.X = ZoneRadius
            ' The gray levels at the zone radius are read straight from the arrays; an array
            ' shorter than ZoneRadius + 1 throws here, and the catch reports the error.
            LValue.Y = LeftSide(ZoneRadius)
            Using myGraphicsPath As GraphicsPath = BlipPoint(LValue) : e.Graphics.DrawPath(BlipPen, myGraphicsPath) : End Using
            RValue.X = ZoneRadius
            RValue.Y = RightSide(ZoneRadius)
            Using myGraphicsPath As GraphicsPath = BlipPoint(RValue) : e.Graphics.DrawPath(BlipPen, myGraphicsPath) : End Using

            ' Print Values
            txtZoneRadius.Text = Format((ZoneRadius * MirrorRadius) / 100, "#.0")
            txtGrayLevelLeft.Text = CStr(LValue.Y)
            txtGrayLevelRight.Text = CStr(RValue.Y)

        Catch
            MsgBox("FZone-Paint --> " + Err.Description + " in Zeile " + CStr(Err.Erl))

        End Try

    End Sub

    ''' <summary>
    ''' Data y grows upward while screen y grows downward, so y is measured up from the bottom edge
    ''' of DrawingArea. The Double result is narrowed to Integer by rounding. Example with the
    ''' scales above: (20, 50) maps to (30 + 100, 40 + 255 − 50) = (130, 245).
    ''' </summary>
    Private Function ConvertToScreen(ByVal aPoint As Point) As Point
        Dim Conv As Point

        Conv.X = LEFT_SPACE + (aPoint.X * ScaleFactorX)
        Conv.Y = TOP_SPACE + DrawingArea.Height - (aPoint.Y * ScaleFactorY)
        Return Conv

    End Function
    ''' <summary>
    ''' Same mapping as the Point overload, for callers holding separate coordinates.
    ''' </summary>
    Private Function ConvertToScreen(ByVal ValX As Integer, ByVal ValY As Integer) As Point
        Dim Conv As Point

        Conv.X = LEFT_SPACE + (ValX * ScaleFactorX)
        Conv.Y = TOP_SPACE + DrawingArea.Height - (ValY * ScaleFactorY)
        Return Conv

    End Function

    ''' <summary>
    ''' Each step is one percent of the radius. Clamping comes before the event, so listeners always
    ''' read a value within 0 to MAX_X, and Invalidate triggers Paint to move the markers and
    ''' refresh the text boxes.
    ''' </summary>
    Private Sub cmdMoreZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMoreZone.Click
        ZoneRadius += 1
        If ZoneRadius > MAX_X Then ZoneRadius = MAX_X
        RaiseEvent ZoneRadiusChanged()
        Me.Invalidate()
    End Sub

    Private Sub cmdLessZone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLessZone.Click
        ZoneRadius -= 1
        If ZoneRadius < 0 Then ZoneRadius = 0
        RaiseEvent ZoneRadiusChanged()
        Me.Invalidate()
    End Sub
    Private Sub FZone_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        ' The arrow keys repeat the button logic; Handled is set so the keys are not processed
        ' further, and any other key is ignored.
        Select Case e.KeyCode
            Case Keys.Left
                e.Handled = True
                ZoneRadius -= 1
                If ZoneRadius < 0 Then ZoneRadius = 0
                RaiseEvent ZoneRadiusChanged()
                Me.Invalidate()
            Case Keys.Right
                e.Handled = True
                ZoneRadius += 1
                If ZoneRadius > MAX_X Then ZoneRadius = MAX_X
                RaiseEvent ZoneRadiusChanged()
                Me.Invalidate()
        End Select

    End Sub

    Private Sub cmdTransfer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTransfer.Click
        MsgBox("Noch nicht implementiert", MsgBoxStyle.Information)
    End Sub
End Class
