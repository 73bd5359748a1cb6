''' <summary>
''' The rules that the jobs rest on: ranges, the copies between the general and per-mode settings,
''' the toggle state, the brush kinds and the alignments.
''' </summary>
Public Class Rules

    ''' <summary>
    ''' Setters clamp their values: BorderSize to at least 1 and at most 25, dash offsets to -100
    ''' through 100, and gradient degrees to -360 through 360. Setting FillGradiantDegree to -400
    ''' gives -360 in FillGradiantDegree3, so the general setter passes on the clamped value.
    ''' DashStyle.Custom comes back as Solid from both the general and the per-mode setter.
    ''' </summary>
    <Fact>
    Public Sub SettersHoldValuesInRangeAndReplaceCustomDashes()
        Dim Button = OnForm(New MileVel.MileVel)
        Button.BorderSize = 0
        Assert.Equal(1S, Button.BorderSize)
        Button.BorderSize3 = 99
        Assert.Equal(25S, Button.BorderSize3)
        Button.BorderDashOffset = -150
        Assert.Equal(-100S, Button.BorderDashOffset)
        Button.BorderDashOffset2 = 150
        Assert.Equal(100S, Button.BorderDashOffset2)
        Button.BorderGradiantDegree = 400
        Assert.Equal(360S, Button.BorderGradiantDegree)
        Button.FillGradiantDegree = -400
        Assert.Equal(-360S, Button.FillGradiantDegree3)
        Button.BorderDashStyle = Drawing2D.DashStyle.Custom
        Assert.Equal(Drawing2D.DashStyle.Solid, Button.BorderDashStyle)
        Button.BorderDashStyle3 = Drawing2D.DashStyle.Custom
        Assert.Equal(Drawing2D.DashStyle.Solid, Button.BorderDashStyle3)
    End Sub

    ''' <summary>
    ''' The general setter overwrites every per-mode copy, including the FillColor2 that was set
    ''' just before.
    ''' </summary>
    <Fact>
    Public Sub GeneralSetterCopiesIntoEveryMode()
        Dim Button = OnForm(New MileVel.MileVel)
        Button.FillColor2 = Color.Blue
        Button.FillColor = Color.Red
        Assert.Equal({Color.Red, Color.Red, Color.Red}, {Button.FillColor1, Button.FillColor2, Button.FillColor3})
    End Sub

    ''' <summary>
    ''' While Normal is on screen, setting FillColor2 leaves FillColor white, but setting FillColor1
    ''' changes it. Once in MouseMove, BorderSize2 writes through to BorderSize, and BorderSize1
    ''' keeps its default of 1.
    ''' </summary>
    <Fact>
    Public Sub PerModeSetterWritesBackOnlyForTheModeOnScreen()
        Dim Button = OnForm(New MileVel.MileVel)
        Button.FillColor2 = Color.Blue
        Assert.Equal(Color.White, Button.FillColor)
        Button.FillColor1 = Color.Red
        Assert.Equal(Color.Red, Button.FillColor)
        Button.Mode = MileVel.BMode.MouseMove
        Button.BorderSize2 = 5
        Assert.Equal(5S, Button.BorderSize)
        Assert.Equal(1S, Button.BorderSize1)
    End Sub

    ''' <summary>
    ''' A Clicked set from code turns the toggle on, and the MouseMove set afterwards does not clear
    ''' it, so the next press turns it off and Mode reads Normal. Clicked followed by Normal leaves
    ''' the toggle off, so the next press shows the pressed fill.
    ''' </summary>
    <Fact>
    Public Sub ModeFromCodeSetsTheToggleState()
        Dim Button = ThreeLooks()
        Button.SeeSaw = True
        Button.Mode = MileVel.BMode.Clicked
        Button.Mode = MileVel.BMode.MouseMove
        Mouse(Button, "OnMouseDown")
        Assert.Equal(MileVel.BMode.Normal, Button.Mode)
        Button.Mode = MileVel.BMode.Clicked
        Button.Mode = MileVel.BMode.Normal
        Mouse(Button, "OnMouseDown")
        Looks(Pressed, Painted(Button), 50, 20)
    End Sub

    ''' <summary>
    ''' Moving while held keeps the pressed fill rather than the hover fill. Leaving the button
    ''' returns it to white, even though no release came.
    ''' </summary>
    <Fact>
    Public Sub HeldButtonKeepsItsPressedLookUntilReleasedOrLeft()
        Dim Button = ThreeLooks()
        Mouse(Button, "OnMouseDown")
        Mouse(Button, "OnMouseMove")
        Looks(Pressed, Painted(Button), 50, 20)
        Mouse(Button, "OnMouseLeave")
        Looks(Color.White, Painted(Button), 50, 20)
    End Sub

    ''' <summary>
    ''' Each compound kind must leave more than 100 red pixels in the 13-pixel left band. The kind's
    ''' name is given as the failure message.
    ''' </summary>
    <Fact>
    Public Sub EveryCompoundKindDrawsTheBorder()
        Dim Button As New MileVel.MileVel
        Button.BorderColor = Color.Red
        Button.BorderSize = 13
        Button.Size = New Size(100, 40)
        OnForm(Button)
        For Each Kind As MileVel.BrdCompoundArray In [Enum].GetValues(GetType(MileVel.BrdCompoundArray))
            Button.BorderCompoundArray = Kind
            Assert.True(Count(Painted(Button), Color.Red, New Rectangle(0, 0, 13, 40)) > 100, Kind.ToString())
        Next
    End Sub

    ''' <summary>
    ''' Hatch brushes must show both of their colours: more than 50 pixels of each in the inner fill
    ''' area, and more than 20 of each in the 6-pixel left border band. A 0-degree border gradient
    ''' gives red at column 2 and blue at column 97, both inside the border.
    ''' </summary>
    <Fact>
    Public Sub HatchAndGradientBrushesUseBothColors()
        Dim Button As New MileVel.MileVel
        Button.FillType = MileVel.FillType.HatchBrush
        Button.FillColor = Color.White
        Button.FillBrushColor = Color.Red
        Button.BorderType = MileVel.BrdType.HatchBrush
        Button.BorderColor = Color.Blue
        Button.BorderBrushColor = Color.Lime
        Button.BorderSize = 6
        Button.Size = New Size(100, 40)
        Dim Picture = Painted(OnForm(Button))
        Dim Inside As New Rectangle(10, 10, 80, 20)
        Assert.True(Count(Picture, Color.Red, Inside) > 50 And Count(Picture, Color.White, Inside) > 50)
        Dim Band As New Rectangle(0, 0, 6, 40)
        Assert.True(Count(Picture, Color.Blue, Band) > 20 And Count(Picture, Color.Lime, Band) > 20)
        Button.BorderType = MileVel.BrdType.Gradiant
        Button.BorderColor = Color.Red
        Button.BorderBrushColor = Color.Blue
        Button.BorderGradiantDegree = 0
        Picture = Painted(Button)
        Looks(Color.Red, Picture, 2, 20)
        Looks(Color.Blue, Picture, 97, 20)
    End Sub

    ''' <summary>
    ''' In a 100 x 60 button with a 2-pixel border, BottomRight puts the image at columns 86 to 95
    ''' and rows 46 to 55. TopCenter text starts at row 3 or lower and is centred, since Left +
    ''' Right lies within 4 of 100. MiddleCenter gives (45, 25), that is (100 - 10) / 2 and (60 -
    ''' 10) / 2. BottomRight text ends by column 96 and row 56, in the lower right quarter.
    ''' </summary>
    <Fact>
    Public Sub ImageAndTextKeepTheirMarginsFromTheBorder()
        Dim Button As New MileVel.MileVel
        Button.Image = Square(Color.Red)
        Button.ImageAlign = ContentAlignment.BottomRight
        Button.BorderSize = 2
        Button.TextColor = Color.Blue
        Button.TextAlign = ContentAlignment.TopCenter
        Button.Size = New Size(100, 60)
        Button.Text = "MM"
        OnForm(Button)
        Assert.Equal(New Rectangle(86, 46, 10, 10), Bounds(Painted(Button), Color.Red))
        Dim Text = Bounds(Painted(Button), Color.Blue)
        Assert.True(Text.Top >= 3 And Text.Bottom < 30 And Math.Abs(Text.Left + Text.Right - 100) < 4, Text.ToString())
        Button.ImageAlign = ContentAlignment.MiddleCenter
        Button.TextAlign = ContentAlignment.BottomRight
        Assert.Equal(New Rectangle(45, 25, 10, 10), Bounds(Painted(Button), Color.Red))
        Text = Bounds(Painted(Button), Color.Blue)
        Assert.True(Text.Bottom <= 56 And Text.Top > 30 And Text.Right <= 96 And Text.Left > 50, Text.ToString())
    End Sub

End Class
