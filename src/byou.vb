Public Class byou
    ''' <summary>
    ''' Snaps a pixel coordinate down to the start of its 32-pixel cell. Int floors, so 70 gives
    ''' Int(2.1875)*32 = 64, and -5 gives -32 rather than 0.
    ''' </summary>
    Function waku32(xy As Long)
        waku32 = Int(xy / 32) * 32
    End Function
    ''' <summary>
    ''' Repaints a 50 by 50 grid of 32-pixel cells into img, then copies the result to
    ''' Form1.PictureBox1. Every array is indexed (column, row) and must cover 0 to 49 in both
    ''' dimensions. wakutype is ByRef and is only reassigned under the conditions below; otherwise
    ''' it keeps the caller's value.
    ''' </summary>
    Sub byouga(img As Image, x As Long, y As Long, yukacolor(,) As Color, yukanado(,) As Long, moji(,) As String, mojicolor(,) As Color, jyoutai As Control, ByRef wakutype As Long, xmiti(,) As Long, xmiticolor(,) As Color, ymiti(,) As Long, ymiticolor(,) As Color)
        Dim wakuxx, wakuyy As Long
        wakuxx = waku32(x)
        wakuyy = waku32(y)

        Dim g As Graphics
        g = Graphics.FromImage(img)
        ' Clears the whole image to black so no earlier frame shows through.
        g.FillRectangle(Brushes.Black, g.VisibleClipBounds)

        Dim max As Integer = 50
        Dim indexX, indexY As Integer
        'Draw the grid in gray
        Dim karapen As New Pen(Color.Gray, 1!)
        For indexX = 1 To max
            ' Each line runs from 0 to 32*49+32-1 = 1599, the far edge of cell 49.
            g.DrawLine(karapen, indexX * 32, 0, indexX * 32, 32 * 49 + 32 - 1)
        Next
        For indexY = 1 To max
            g.DrawLine(karapen, 0, indexY * 32, 32 * 49 + 32 - 1, indexY * 32)
        Next
        'Now, draw squares correspond to the map array, 
        'yukanado(,)

        '磁石
        Dim row, column As Integer
        Dim mitibrush As SolidBrush
        For row = 0 To 49
            For column = 0 To 49
                ' A nonzero xmiti entry draws an 8 by 36 vertical bar. It is centred horizontally
                ' in the cell (x+12 to x+20) and straddles the cell's top edge (y-18 to y+18).
                If xmiti(column, row) <> 0 Then
                    mitibrush = New SolidBrush(xmiticolor(column, row))
                    g.FillRectangle(mitibrush, column * 32 + 12, row * 32 - 18, 8, 36)
                    mitibrush.Dispose()
                End If
            Next
        Next
        For row = 0 To 49
            For column = 0 To 49
                If ymiti(column, row) <> 0 Then
                    mitibrush = New SolidBrush(ymiticolor(column, row))
                    ' ymiti bars are the horizontal counterpart: 36 by 8, straddling the cell's
                    ' left edge and centred vertically.
                    g.FillRectangle(mitibrush, column * 32 - 18, row * 32 + 12, 36, 8)
                    mitibrush.Dispose()
                End If
            Next
        Next
        '塗る場所
        Dim yukabrush As SolidBrush
        For row = 0 To 49
            For column = 0 To 49
                '床
                If yukanado(column, row) <> 0 Then
                    yukabrush = New SolidBrush(yukacolor(column, row))
                    ' Each code leaves a 4-pixel gap on some sides and reaches the cell edge on
                    ' the others. For example, 9 at column 1, row 2 fills x 32 to 64 and y 68 to
                    ' 96, so only the top is inset. 11 fills the whole cell, and 2 is inset on all
                    ' four sides. Unlisted nonzero codes create and dispose a brush but draw
                    ' nothing.
                    Select Case yukanado(column, row)
                        Case 4
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32 + 4, 28, 28)
                        Case 9
                            g.FillRectangle(yukabrush, column * 32, row * 32 + 4, 32, 28)
                        Case 5
                            g.FillRectangle(yukabrush, column * 32, row * 32 + 4, 28, 28)
                        Case 8
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32, 28, 32)
                        Case 11
                            g.FillRectangle(yukabrush, column * 32, row * 32, 32, 32)
                        Case 10
                            g.FillRectangle(yukabrush, column * 32, row * 32, 28, 32)
                        Case 3
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32, 28, 28)
                        Case 7
                            g.FillRectangle(yukabrush, column * 32, row * 32, 32, 28)
                        Case 6
                            g.FillRectangle(yukabrush, column * 32, row * 32, 28, 28)
                        Case 2
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32 + 4, 24, 24)
                        Case 34
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32 + 4, 24, 28)
                        Case 37
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32 + 4, 28, 24)
                        Case 36
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32, 24, 28)
                        Case 35
                            g.FillRectangle(yukabrush, column * 32, row * 32 + 4, 28, 24)
                        Case 38
                            g.FillRectangle(yukabrush, column * 32, row * 32 + 4, 32, 24)
                        Case 39
                            g.FillRectangle(yukabrush, column * 32 + 4, row * 32, 24, 32)
                    End Select
                    yukabrush.Dispose()
                End If
            Next
        Next
        '文字
        For row = 0 To 49
            For column = 0 To 49


                '文
                If moji(column, row) IsNot Nothing Then
                    Dim drawFont As New Font("メイリオ", 15, FontStyle.Bold)
                    Dim drawBrush As New SolidBrush(mojicolor(column, row))
                    g.DrawString(moji(column, row), drawFont, drawBrush, column * 32 + 3, row * 32 + 3)
                    drawFont.Dispose()
                    drawBrush.Dispose()
                End If
            Next
        Next
        '枠
        If wakuxx > 0 And wakuyy > 0 Then
            If jyoutai.Tag = "yuka" Or jyoutai.Tag = "moji" Then
                wakutype = 1
            ElseIf jyoutai.Tag = "miti" Then
                Dim kakudo As Double = Form1.kakudo(x, y) '方向を探る
                ' Boundaries overlap, so the first matching branch wins; 45 gives 3, not 4. An
                ' angle outside 0 to 360 leaves wakutype unchanged.
                If (45 >= kakudo And kakudo >= 0) Or (360 >= kakudo And kakudo >= 315) Then
                    '上
                    wakutype = 3
                ElseIf (135 >= kakudo And kakudo >= 45) Then
                    '右
                    wakutype = 4
                ElseIf (225 >= kakudo And kakudo >= 135) Then
                    '下
                    wakutype = 5
                ElseIf (315 >= kakudo And kakudo >= 225) Then
                    '左
                    wakutype = 2
                End If
            End If
        End If
        Dim penwhite As New Pen(Color.White, 1!)

        ' Case 1 outlines the whole cell. Cases 2 to 5 draw 16 by 16 boxes centred on the left,
        ' top, right and bottom cell edges. Boxes 2 and 3 line up with the ymiti and xmiti bars
        ' drawn above.
        Select Case wakutype
            Case 1
                g.DrawRectangle(penwhite, wakuxx, wakuyy, 32, 32)
            Case 2
                g.DrawRectangle(penwhite, wakuxx - 8, wakuyy + 8, 16, 16)
            Case 3
                g.DrawRectangle(penwhite, wakuxx + 8, wakuyy - 8, 16, 16)
            Case 4
                g.DrawRectangle(penwhite, wakuxx + 24, wakuyy + 8, 16, 16)
            Case 5
                g.DrawRectangle(penwhite, wakuxx + 8, wakuyy + 24, 16, 16)
        End Select
        'mask&Margin
        Dim blackbrush As New SolidBrush(Color.Black)

        ' Paints over the header column and row. This hides bars that spill past the top or left
        ' (such as row 0 xmiti bars starting at y -18) before the tick lines are redrawn.
        g.FillRectangle(blackbrush, 0, 0, 31, 32 * 49 + 32)
        g.FillRectangle(blackbrush, 0, 0, 32 * 49 + 32, 31)
        For indexX = 1 To max
            g.DrawLine(karapen, indexX * 32, 0, indexX * 32, 31)
        Next
        For indexY = 1 To max
            g.DrawLine(karapen, 0, indexY * 32, 31, indexY * 32)
        Next
        '数字と英語
        Dim numberFont As New Font("メイリオ", 12)
        Dim bx, by As Integer
        For bx = 1 To 9
            ' Str prefixes positive numbers with a space. Labels 10 and up are drawn at x -5 so
            ' the wider text fits the 32-pixel header.
            g.DrawString(Str(bx), numberFont, Brushes.White, 0, bx * 32 + 3)
        Next
        For by = 10 To max
            g.DrawString(Str(by), numberFont, Brushes.White, -5, by * 32 + 3)
        Next
        Dim xj As Integer
        For xj = 1 To 26
            ' Chr(xj+64) maps 1 to 26 onto A to Z.
            g.DrawString(Chr(xj + 64), numberFont, Brushes.White, xj * 32 + 8, 5)
        Next
        For xj = 27 To max
            ' Two letters are used from 27 on. For example, 27 gives Chr(1+64) & Chr(1+64) = "AA",
            ' and 30 gives "AD".
            g.DrawString(Chr(Int(xj / 26) + 64) & Chr(xj Mod 26 + 64), numberFont, Brushes.White, xj * 32 + 3, 5)
        Next

        Dim edgepen As New Pen(Color.White, 1!)
        ' The edge lines are 32*99 pixels long, well past the 1600-pixel grid, so they span any
        ' image size up to that.
        g.DrawLine(edgepen, 31, 0, 31, 32 * 99)
        g.DrawLine(edgepen, 0, 31, 32 * 99, 31)


        Dim pictureGraphics = Form1.PictureBox1.CreateGraphics
        ' The finished bitmap is drawn onto the picture box, scaled to the image's visible bounds.
        ' Everything created above is disposed after this.
        pictureGraphics.DrawImage(img, g.VisibleClipBounds)
        karapen.Dispose()
        numberFont.Dispose()
        g.Dispose()
        pictureGraphics.Dispose()
        penwhite.Dispose()
        blackbrush.Dispose()
        edgepen.Dispose()
    End Sub

End Class
