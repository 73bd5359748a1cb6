<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>
''' The host form's part in the tests: puts a MileVel on a form, reads what it paints and sends it
''' the mouse through its own handlers, as Windows Forms does.
''' </summary>
Friend Module Host

    Function OnForm(Button As MileVel.MileVel) As MileVel.MileVel
        Dim Window As New Form
        Window.Controls.Add(Button)
        Return Button
    End Function

    ''' <summary>
    ''' A 10 x 10 image of one colour.
    ''' </summary>
    Function Square(Hue As Color) As Bitmap
        Dim Picture As New Bitmap(10, 10)
        Graphics.FromImage(Picture).Clear(Hue)
        Return Picture
    End Function

    Friend ReadOnly Hover As Color = Color.Blue
    Friend ReadOnly Pressed As Color = Color.Lime

    ''' <summary>
    ''' A 100 x 40 button on a form, white when normal, with its own hover and pressed fills.
    ''' </summary>
    Function ThreeLooks() As MileVel.MileVel
        Dim Button As New MileVel.MileVel
        Button.FillColor2 = Hover
        Button.FillColor3 = Pressed
        Button.Size = New Size(100, 40)
        Return OnForm(Button)
    End Function

    Function Painted(Button As MileVel.MileVel) As Bitmap
        Dim Picture As New Bitmap(Button.Width, Button.Height)
        Button.DrawToBitmap(Picture, New Rectangle(0, 0, Button.Width, Button.Height))
        Return Picture
    End Function

    ''' <summary>
    ''' libgdiplus smooths edges, so colours are compared with some room in each channel.
    ''' </summary>
    Function Near(A As Color, B As Color) As Boolean
        Return Math.Abs(CInt(A.R) - B.R) < 24 AndAlso Math.Abs(CInt(A.G) - B.G) < 24 AndAlso Math.Abs(CInt(A.B) - B.B) < 24
    End Function

    Sub Looks(Expected As Color, Picture As Bitmap, X As Integer, Y As Integer)
        Dim Actual = Picture.GetPixel(X, Y)
        Assert.True(Near(Actual, Expected), $"pixel ({X}, {Y}) is {Actual}, expected {Expected}")
    End Sub

    ''' <summary>
    ''' How many pixels of the area are near the colour.
    ''' </summary>
    Function Count(Picture As Bitmap, Hue As Color, Area As Rectangle) As Integer
        Dim Found = 0
        For X = Area.Left To Area.Right - 1
            For Y = Area.Top To Area.Bottom - 1
                If Near(Picture.GetPixel(X, Y), Hue) Then Found += 1
            Next
        Next
        Return Found
    End Function

    ''' <summary>
    ''' The smallest rectangle that holds every pixel near the colour.
    ''' </summary>
    Function Bounds(Picture As Bitmap, Hue As Color) As Rectangle
        Dim Found = Rectangle.Empty
        For X = 0 To Picture.Width - 1
            For Y = 0 To Picture.Height - 1
                If Near(Picture.GetPixel(X, Y), Hue) Then
                    Found = If(Found.IsEmpty, New Rectangle(X, Y, 1, 1), Rectangle.Union(Found, New Rectangle(X, Y, 1, 1)))
                End If
            Next
        Next
        Return Found
    End Function

    ''' <summary>
    ''' Calls OnMouseMove, OnMouseDown, OnMouseUp or OnMouseLeave of the button, with the left button
    ''' at (5, 5) unless told otherwise. A press captures the mouse first, as Windows Forms does.
    ''' </summary>
    Sub Mouse(Button As MileVel.MileVel, Handler As String, Optional Which As MouseButtons = MouseButtons.Left, Optional X As Integer = 5)
        Dim Args As Object = If(Handler = "OnMouseLeave", EventArgs.Empty, New MouseEventArgs(Which, 1, X, 5, 0))
        If Handler = "OnMouseDown" Then Button.Capture = True
        GetType(Control).GetMethod(Handler, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Button, {Args})
    End Sub

End Module
