''' <summary>
''' One test for each job of the control, set up as a form's designer does: properties first, then
''' Text, then the form.
''' </summary>
Public Class Jobs

    ''' <summary>
    ''' A default button with only Size and Text set: column 0 is black border, column 2 and the
    ''' point (10, 5) are white fill, and more than 20 pixels near black inside the central 60 x 30
    ''' area can only come from the text. Text is set last, as a designer would.
    ''' </summary>
    <Fact>
    Public Sub PaintDrawsFillBorderAndText()
        Dim Button As New MileVel.MileVel
        Button.Size = New Size(100, 40)
        Button.Text = "MMM"
        Dim Picture = Painted(OnForm(Button))
        Looks(Color.Black, Picture, 0, 20)
        Looks(Color.White, Picture, 2, 20)
        Looks(Color.White, Picture, 10, 5)
        Assert.True(Count(Picture, Color.Black, New Rectangle(20, 5, 60, 30)) > 20)
    End Sub

    ''' <summary>
    ''' With a 6-pixel border, column 5 must still be red border and column 7 blue fill. Turning
    ''' ViewBorder off lets the fill reach column 1. Painted is called again after each change, so
    ''' every check sees the current state.
    ''' </summary>
    <Fact>
    Public Sub BorderTakesItsBandAndCanBeHidden()
        Dim Button As New MileVel.MileVel
        Button.BorderColor = Color.Red
        Button.BorderSize = 6
        Button.FillColor = Color.Blue
        Button.Size = New Size(100, 40)
        OnForm(Button)
        Looks(Color.Red, Painted(Button), 5, 20)
        Looks(Color.Blue, Painted(Button), 7, 20)
        Button.ViewBorder = False
        Looks(Color.Blue, Painted(Button), 1, 20)
    End Sub

    ''' <summary>
    ''' At 0 degrees the gradient runs left to right. Near allows under 24 per channel, so column 2
    ''' must be almost pure red and column 97 almost pure blue.
    ''' </summary>
    <Fact>
    Public Sub GradientFillRunsFromFillColorToBrushColor()
        Dim Button As New MileVel.MileVel
        Button.FillType = MileVel.FillType.Gradiant
        Button.FillColor = Color.Red
        Button.FillBrushColor = Color.Blue
        Button.FillGradiantDegree = 0
        Button.Size = New Size(100, 40)
        Dim Picture = Painted(OnForm(Button))
        Looks(Color.Red, Picture, 2, 20)
        Looks(Color.Blue, Picture, 97, 20)
    End Sub

    ''' <summary>
    ''' Assigning Image sets ImageWidth to the bitmap's own 10 pixels. With a 2-pixel border and
    ''' TopLeft, the red block sits exactly at (3, 3), one pixel inside the border. After ImageWidth
    ''' is set to 20, the point (20, 8), which lies beyond the original columns 3 to 12, turns red,
    ''' so the image is stretched.
    ''' </summary>
    <Fact>
    Public Sub ImageTakesItsSizeAndIsStretched()
        Dim Button As New MileVel.MileVel
        Button.Image = Square(Color.Red)
        Button.ImageAlign = ContentAlignment.TopLeft
        Button.BorderSize = 2
        Button.Size = New Size(100, 40)
        OnForm(Button)
        Assert.Equal(10S, Button.ImageWidth)
        Assert.Equal(New Rectangle(3, 3, 10, 10), Bounds(Painted(Button), Color.Red))
        Button.ImageWidth = 20
        Looks(Color.Red, Painted(Button), 20, 8)
    End Sub

    ''' <summary>
    ''' TextColor is expected to show up as ForeColor, and TextFont to be the very same object as
    ''' Font. In a 200-wide button with MiddleLeft, red text pixels appear only in the left half.
    ''' With ViewText off, no red remains anywhere.
    ''' </summary>
    <Fact>
    Public Sub TextIsDrawnWithItsColorAndAlignment()
        Dim Button As New MileVel.MileVel
        Button.TextColor = Color.Red
        Button.TextFont = New Font(FontFamily.GenericSansSerif, 14)
        Button.TextAlign = ContentAlignment.MiddleLeft
        Button.Size = New Size(200, 40)
        Button.Text = "MMM"
        Dim Picture = Painted(OnForm(Button))
        Assert.Equal(Color.Red, Button.ForeColor)
        Assert.Same(Button.TextFont, Button.Font)
        Assert.True(Count(Picture, Color.Red, New Rectangle(0, 0, 100, 40)) > 20)
        Assert.Equal(0, Count(Picture, Color.Red, New Rectangle(100, 0, 100, 40)))
        Button.ViewText = False
        Assert.Equal(0, Count(Painted(Button), Color.Red, New Rectangle(0, 0, 200, 40)))
    End Sub

    ''' <summary>
    ''' ThreeLooks gives white, blue and lime fills for the three modes. Setting Mode from code
    ''' repaints the centre point (50, 20) with the fill of that mode.
    ''' </summary>
    <Fact>
    Public Sub EachModeDrawsItsOwnLook()
        Dim Button = ThreeLooks()
        Looks(Color.White, Painted(Button), 50, 20)
        Button.Mode = MileVel.BMode.MouseMove
        Looks(Hover, Painted(Button), 50, 20)
        Button.Mode = MileVel.BMode.Clicked
        Looks(Pressed, Painted(Button), 50, 20)
    End Sub

    ''' <summary>
    ''' Setting Mode copies that mode's Text, TextColor and Image into the general properties. The
    ''' image is the same object, and its 10 x 10 red block gives more than 50 red pixels. Going
    ''' back to Normal restores Text1, and no red is drawn, since Image1 was never set.
    ''' </summary>
    <Fact>
    Public Sub ModeFromCodeCopiesTextAndImageOfThatMode()
        Dim Button As New MileVel.MileVel
        Dim Picture = Square(Color.Red)
        Button.Text1 = "One"
        Button.Text3 = "Three"
        Button.TextColor3 = Color.Blue
        Button.Image3 = Picture
        Button.Size = New Size(100, 40)
        OnForm(Button)
        Button.Mode = MileVel.BMode.Clicked
        Assert.Equal("Three", Button.Text)
        Assert.Equal(Color.Blue, Button.TextColor)
        Assert.Same(Picture, Button.Image)
        Assert.True(Count(Painted(Button), Color.Red, New Rectangle(0, 0, 100, 40)) > 50)
        Button.Mode = MileVel.BMode.Normal
        Assert.Equal("One", Button.Text)
        Assert.Equal(0, Count(Painted(Button), Color.Red, New Rectangle(0, 0, 100, 40)))
    End Sub

    ''' <summary>
    ''' Raised: the top and left edges are white, the bottom and right edges gray. Sunken: the top
    ''' and left edges are black, with white one pixel in from the bottom and right (y 38, x 98).
    ''' The bounds of the red text and of the blue image must each move by exactly (1, 1).
    ''' </summary>
    <Fact>
    Public Sub ThreeDRaisesThenSinksAndShiftsContent()
        Dim Button As New MileVel.MileVel
        Button.Type = MileVel.BType.ThreeD
        Button.TextColor = Color.Red
        Button.Image = Square(Color.Blue)
        Button.ImageAlign = ContentAlignment.MiddleLeft
        Button.Size = New Size(100, 40)
        Button.Text = "MMM"
        Dim Raised = Painted(OnForm(Button))
        Looks(Color.White, Raised, 50, 0)
        Looks(Color.White, Raised, 0, 20)
        Looks(Color.Gray, Raised, 50, 39)
        Looks(Color.Gray, Raised, 99, 20)
        Button.Mode = MileVel.BMode.Clicked
        Dim Sunken = Painted(Button)
        Looks(Color.Black, Sunken, 50, 0)
        Looks(Color.Black, Sunken, 0, 20)
        Looks(Color.White, Sunken, 50, 38)
        Looks(Color.White, Sunken, 98, 20)
        For Each Content In {Color.Red, Color.Blue}
            Dim Before = Bounds(Raised, Content)
            Before.Offset(1, 1)
            Assert.Equal(Before, Bounds(Sunken, Content))
        Next
    End Sub

    ''' <summary>
    ''' Clicks are counted only on release. A press released at x 150, outside the 100-wide button,
    ''' adds no click, and neither does a right-button press and release. Leaving returns the button
    ''' to its white normal fill.
    ''' </summary>
    <Fact>
    Public Sub MouseShowsHoverPressedHoverAndClicksOnce()
        Dim Button = ThreeLooks()
        Dim Clicks = 0
        AddHandler Button.Click, Sub() Clicks += 1
        Mouse(Button, "OnMouseMove")
        Looks(Hover, Painted(Button), 50, 20)
        Mouse(Button, "OnMouseDown")
        Looks(Pressed, Painted(Button), 50, 20)
        Assert.Equal(0, Clicks)
        Mouse(Button, "OnMouseUp")
        Looks(Hover, Painted(Button), 50, 20)
        Assert.Equal(1, Clicks)
        Mouse(Button, "OnMouseDown")
        Mouse(Button, "OnMouseUp", X:=150)
        Mouse(Button, "OnMouseDown", MouseButtons.Right)
        Mouse(Button, "OnMouseUp", MouseButtons.Right)
        Assert.Equal(1, Clicks)
        Mouse(Button, "OnMouseLeave")
        Looks(Color.White, Painted(Button), 50, 20)
    End Sub

    ''' <summary>
    ''' With SeeSaw on, hovering leaves the fill white. One press and release latches the pressed
    ''' fill, which survives leave and a later move. A second press and release returns the button
    ''' to white.
    ''' </summary>
    <Fact>
    Public Sub ToggleFlipsOnEachPressAndKeepsItsState()
        Dim Button = ThreeLooks()
        Button.SeeSaw = True
        Mouse(Button, "OnMouseMove")
        Looks(Color.White, Painted(Button), 50, 20)
        Mouse(Button, "OnMouseDown")
        Mouse(Button, "OnMouseUp")
        Mouse(Button, "OnMouseLeave")
        Looks(Pressed, Painted(Button), 50, 20)
        Mouse(Button, "OnMouseMove")
        Looks(Pressed, Painted(Button), 50, 20)
        Mouse(Button, "OnMouseDown")
        Mouse(Button, "OnMouseUp")
        Looks(Color.White, Painted(Button), 50, 20)
    End Sub

    ''' <summary>
    ''' After shrinking to 60 x 30, column 58 lies in the 4-pixel right border (columns 56 to 59)
    ''' and column 54 is fill, so the border follows the new size. With BorderSize 25, a request for
    ''' 20 x 20 comes back as 50 x 50, that is 2 x 25.
    ''' </summary>
    <Fact>
    Public Sub ResizeRedrawsAndKeepsRoomForTheBorder()
        Dim Button As New MileVel.MileVel
        Button.BorderColor = Color.Red
        Button.BorderSize = 4
        Button.Size = New Size(100, 40)
        OnForm(Button)
        Button.Size = New Size(60, 30)
        Dim Picture = Painted(Button)
        Looks(Color.Red, Picture, 58, 15)
        Looks(Color.White, Picture, 54, 15)
        Button.BorderSize = 25
        Button.Size = New Size(20, 20)
        Assert.Equal(New Size(50, 50), Button.Size)
    End Sub

    ''' <summary>
    ''' The ToolboxBitmap attribute on the type must resolve to a 16 x 16 image.
    ''' </summary>
    <Fact>
    Public Sub ToolboxBitmapFindsItsImage()
        Dim Attribute = CType(GetType(MileVel.MileVel).GetCustomAttributes(GetType(ToolboxBitmapAttribute), False)(0), ToolboxBitmapAttribute)
        Dim Picture = Attribute.GetImage(GetType(MileVel.MileVel))
        Assert.Equal(New Size(16, 16), Picture.Size)
    End Sub

End Class
