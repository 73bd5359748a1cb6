' The host's part for MileVel: a form with a momentary button that counts its clicks and a toggle,
' each set up as a forms designer would, before Text and before it joins the form.
Module Example

    Private Clicks As Integer

    Sub Main()
        Dim Window As New Form With {.Text = "MileVel example", .ClientSize = New Size(340, 150)}

        Dim Count As New Label With {.Location = New Point(20, 110), .AutoSize = True, .Text = "Clicks: 0"}

        Dim Momentary As New MileVel.MileVel
        Momentary.FillColor1 = Color.White
        Momentary.FillColor2 = Color.LightSkyBlue
        Momentary.FillColor3 = Color.SteelBlue
        Momentary.BorderSize = 2
        Momentary.Location = New Point(20, 20)
        Momentary.Size = New Size(140, 70)
        Momentary.Text1 = "Normal"
        Momentary.Text2 = "Hover"
        Momentary.Text3 = "Pressed"
        AddHandler Momentary.Click, Sub()
                                        Clicks += 1
                                        Count.Text = "Clicks: " & Clicks
                                    End Sub

        Dim Toggle As New MileVel.MileVel
        Toggle.SeeSaw = True
        Toggle.Type = MileVel.BType.ThreeD
        Toggle.FillType = MileVel.FillType.Gradiant
        Toggle.FillColor = Color.Gold
        Toggle.FillBrushColor = Color.OrangeRed
        Toggle.BorderType = MileVel.BrdType.HatchBrush
        Toggle.BorderBrushColor = Color.DarkRed
        Toggle.BorderSize = 6
        Toggle.Location = New Point(180, 20)
        Toggle.Size = New Size(140, 70)
        Toggle.Text = "Toggle"

        Window.Controls.Add(Momentary)
        Window.Controls.Add(Toggle)
        Window.Controls.Add(Count)
        Application.Run(Window)
    End Sub

End Module
