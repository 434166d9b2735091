Public Class Form1
    ' The map state that byou.byouga draws. The arrays take index 50 so that a link on the right
    ' or bottom edge of the last cell has a place; byouga draws 0 to 49.
    Public yukacolor(50, 50), mojicolor(50, 50), xmiticolor(50, 50), ymiticolor(50, 50) As Color
    Public yukanado(50, 50), xmiti(50, 50), ymiti(50, 50) As Long
    Public moji(50, 50) As String
    Public jyoutai As Control
    Public wakutype As Long
    Public img As New Bitmap(1600, 1600)
    Dim byou1 As New byou

    ' The direction of (x, y) from the centre of its cell, in degrees clockwise from straight up.
    Function kakudo(x As Long, y As Long) As Double
        kakudo = Math.Atan2(x Mod 32 - 16, 16 - y Mod 32) * 180 / Math.PI
        If kakudo < 0 Then kakudo += 360
    End Function

    Sub byouga(x As Long, y As Long)
        ' byouga leaves wakutype as it is over the headers, where no frame is to show.
        wakutype = 0
        byou1.byouga(img, x, y, yukacolor, yukanado, moji, mojicolor, jyoutai, wakutype, xmiti, xmiticolor, ymiti, ymiticolor)
    End Sub

    Private Sub Form1_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        ComboBox1.SelectedItem = 11
        PictureBox1.Image = img
        byouga(0, 0)
    End Sub

    Private Sub RadioButton_CheckedChanged(sender As Object, e As EventArgs) Handles RadioButton1.CheckedChanged, RadioButton2.CheckedChanged, RadioButton3.CheckedChanged
        If sender.Checked Then jyoutai = sender
    End Sub

    Private Sub Button1_Click(sender As Object, e As EventArgs) Handles Button1.Click
        If ColorDialog1.ShowDialog() = DialogResult.OK Then Button1.BackColor = ColorDialog1.Color
    End Sub

    Friend Sub PictureBox1_MouseMove(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseMove
        byouga(e.X, e.Y)
    End Sub

    Friend Sub PictureBox1_MouseClick(sender As Object, e As MouseEventArgs) Handles PictureBox1.MouseClick
        Dim column As Integer = e.X \ 32, row As Integer = e.Y \ 32
        If e.Button <> MouseButtons.Left Or column = 0 Or row = 0 Then Exit Sub
        Select Case jyoutai.Tag
            Case "yuka"
                yukanado(column, row) = ComboBox1.SelectedItem
                yukacolor(column, row) = Button1.BackColor
            Case "moji"
                moji(column, row) = TextBox1.Text
                mojicolor(column, row) = Button1.BackColor
            Case "miti"
                ' The edge that the frame shows: 3 top, 5 bottom, 2 left, 4 right.
                If wakutype = 5 Then row += 1
                If wakutype = 4 Then column += 1
                If wakutype = 3 Or wakutype = 5 Then
                    xmiti(column, row) = 1
                    xmiticolor(column, row) = Button1.BackColor
                ElseIf wakutype = 2 Or wakutype = 4 Then
                    ymiti(column, row) = 1
                    ymiticolor(column, row) = Button1.BackColor
                End If
        End Select
        byouga(e.X, e.Y)
    End Sub
End Class
