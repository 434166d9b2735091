' Drives Form1 as the program joins it: its default instance, which byou.byouga draws onto.
Public Class Form1Tests
    ''' <summary>
    ''' The default form instance, read without being shown, so each test sets the controls it
    ''' relies on itself.
    ''' </summary>
    ReadOnly f As WindowsApplication1.Form1

    Sub New()
        ' Setting the default instance to Nothing drops the previous form, so the next read builds
        ' a fresh one and each test starts from empty map arrays.
        WindowsApplication1.My.MyProject.Forms.Form1 = Nothing
        f = WindowsApplication1.My.MyProject.Forms.Form1
    End Sub

    Sub Move(x As Integer, y As Integer)
        f.PictureBox1_MouseMove(f.PictureBox1, New MouseEventArgs(MouseButtons.None, 0, x, y, 0))
    End Sub

    Sub Click(x As Integer, y As Integer)
        ' The move comes first because the link case of the click handler reads wakutype, which
        ' the redraw at this position sets.
        Move(x, y)
        f.PictureBox1_MouseClick(f.PictureBox1, New MouseEventArgs(MouseButtons.Left, 1, x, y, 0))
    End Sub

    Function Pixel(x As Integer, y As Integer) As Integer
        Return f.img.GetPixel(x, y).ToArgb()
    End Function

    ''' <summary>
    ''' Counts the pixels of the 32 by 32 cell at (column, row) whose colour exactly matches c.
    ''' </summary>
    Function CountIn(column As Integer, row As Integer, c As Color) As Integer
        Dim n = 0
        For x = column * 32 To column * 32 + 31
            For y = row * 32 To row * 32 + 31
                If Pixel(x, y) = c.ToArgb() Then n += 1
            Next
        Next
        Return n
    End Function

    <Fact>
    Sub MouseMoveDrawsGridAndFrame()
        Move(3 * 32 + 10, 3 * 32 + 10)
        Assert.Equal(Color.Gray.ToArgb(), Pixel(6 * 32, 3 * 32 + 16))
        Assert.Equal(Color.White.ToArgb(), Pixel(3 * 32, 3 * 32 + 16))
        Assert.Equal(Color.White.ToArgb(), Pixel(4 * 32, 3 * 32 + 16))
        f.RadioButton3.Checked = True
        Move(3 * 32 + 30, 3 * 32 + 16)
        Assert.Equal(4, f.wakutype)
        Assert.Equal(Color.White.ToArgb(), Pixel(4 * 32 + 8, 3 * 32 + 16))
        Assert.Equal(Color.Gray.ToArgb(), Pixel(3 * 32, 3 * 32 + 16))
    End Sub

    <Fact>
    Sub KakudoIsClockwiseFromUp()
        ' Each point is 12 pixels from the centre of cell (1, 1): (48, 36) gives Atan2(0, 12) = 0,
        ' and (36, 48) gives Atan2(-12, 0) = -90, which becomes 270.
        Assert.Equal(0.0, f.kakudo(48, 36))
        Assert.Equal(90.0, f.kakudo(60, 48))
        Assert.Equal(180.0, f.kakudo(48, 60))
        Assert.Equal(270.0, f.kakudo(36, 48))
    End Sub

    <Fact>
    Sub ClicksPlaceFloorTextAndLinkInTheChosenColour()
        f.ComboBox1.SelectedItem = 11
        f.Button1.BackColor = Color.Red
        Click(5 * 32 + 16, 5 * 32 + 16)
        f.RadioButton2.Checked = True
        f.TextBox1.Text = "W"
        f.Button1.BackColor = Color.Lime
        Click(7 * 32 + 16, 5 * 32 + 16)
        f.RadioButton3.Checked = True
        f.Button1.BackColor = Color.Blue
        ' At 30 pixels into cell 9 the frame is on the right edge (wakutype 4), so the handler
        ' steps to column 10 and sets ymiti(10, 5), which is drawn at x = 320.
        Click(9 * 32 + 30, 5 * 32 + 16)
        Assert.Equal(Color.Red.ToArgb(), Pixel(5 * 32 + 16, 5 * 32 + 16))
        Assert.True(CountIn(7, 5, Color.Lime) > 10)
        Assert.Equal(Color.Blue.ToArgb(), Pixel(10 * 32, 5 * 32 + 16))
    End Sub

    <Fact>
    Sub FloorCodesLeaveTheirGaps()
        f.Button1.BackColor = Color.Red
        ' Each code goes into the column of the same number on row 2, so the three cells never
        ' overlap.
        For Each code In {11, 2, 34}
            f.ComboBox1.SelectedItem = code
            Click(code * 32 + 16, 2 * 32 + 16)
        Next
        Assert.Equal(32 * 32, CountIn(11, 2, Color.Red))
        Assert.Equal(24 * 24, CountIn(2, 2, Color.Red))
        Assert.Equal(0, Pixel(2 * 32 + 3, 2 * 32 + 16) And &HFFFFFF)
        Assert.Equal(24 * 28, CountIn(34, 2, Color.Red))
        Assert.Equal(Color.Red.ToArgb(), Pixel(34 * 32 + 16, 2 * 32 + 31))
        f.yukanado(20, 2) = 1
        f.yukacolor(20, 2) = Color.Red
        ' Arrays written directly change no pixels until a redraw.
        Move(0, 0)
        Assert.Equal(0, CountIn(20, 2, Color.Red))
    End Sub

    <Fact>
    Sub HeaderShowsNoFrameAndTakesNoClickAndLastEdgesHold()
        f.ComboBox1.SelectedItem = 11
        Move(5 * 32 + 16, 5 * 32 + 16)
        ' With the pointer over column 0 there is no frame, so the left edge of column 1 stays
        ' gray, and the click is ignored.
        Click(5, 5 * 32 + 16)
        Assert.Equal(Color.Gray.ToArgb(), Pixel(32, 5 * 32 + 16))
        Click(5 * 32 + 16, 5)
        Assert.Equal(0, f.yukanado(0, 5) + f.yukanado(5, 0))
        f.RadioButton3.Checked = True
        ' The right and bottom edges of cell (49, 49) step to index 50, the spare slot the arrays
        ' keep.
        Click(49 * 32 + 30, 49 * 32 + 16)
        Click(49 * 32 + 16, 49 * 32 + 30)
        Assert.Equal(1, f.ymiti(50, 49))
        Assert.Equal(1, f.xmiti(49, 50))
    End Sub
End Class
