Imports System.IO

Public Class FrameTests

    <Fact>
    Public Sub The_frame_strip_opens_and_a_click_chooses_a_frame()
        UI(Sub()
               F.CheckBox2.Checked = True
               Assert.Equal(75, F.Panel5.Height)
               Assert.Equal("額閉る", F.CheckBox2.Text)
               ' 枠なし first, then the frame in the resources: one 80-pixel slot each.
               Assert.Equal(160, F.PictureBox5.Width)
               ' x = 85 falls in the second 80-pixel slot (80 to 159), so the frame from the
               ' resources, waku1, is chosen. The later press at x = 5 falls in the first slot and
               ' gives 枠なし_99.
               Priv(F, "PictureBox5_MouseDown", F.PictureBox5, New MouseEventArgs(MouseButtons.Left, 1, 85, 20, 0))
               Priv(F, "PictureBox5_Click", F.PictureBox5, EventArgs.Empty)
               Assert.Equal("waku1", F.waku_Name)
               Priv(F, "PictureBox5_MouseDown", F.PictureBox5, New MouseEventArgs(MouseButtons.Left, 1, 5, 20, 0))
               Priv(F, "PictureBox5_Click", F.PictureBox5, EventArgs.Empty)
               Assert.Equal("枠なし_99", F.waku_Name)
               F.CheckBox2.Checked = False
               Assert.Equal(0, F.Panel5.Height)
           End Sub)
    End Sub

    <Fact>
    Public Sub A_frame_picture_is_drawn_over_each_cell_in_every_layout()
        Dim frame As String = Path.Combine(WorkDir, "frame.png")
        ' A magenta border 20 pixels wide round a transparent middle.
        Using bmp As New Bitmap(200, 150), g As Graphics = Graphics.FromImage(bmp), border As New Pen(Color.Magenta, 40)
            g.DrawRectangle(border, 0, 0, 200, 150)
            bmp.Save(frame, Imaging.ImageFormat.Png)
        End Using
        UI(Sub()
               OpenFolder(Photos)
               Strip("c.bmp", True)
               F.CheckBox3.Checked = False
               ' The first cell of each layout: x, y, width, height.
               Dim cells = {(F.RadioButton1, 56, 20, 1044, 768), (F.RadioButton2, 35, 20, 752, 552), (F.RadioButton3, 56, 20, 516, 380), (F.RadioButton4, 35, 20, 368, 272)}
               For Each cell In cells
                   cell.Item1.Checked = True
                   F.waku_Name = frame
                   ' Setting waku_Name alone changes nothing on screen. The page is redrawn here
                   ' so the new frame is painted.
                   F.s_GazouHyoji(F.insatuGazo_No)
                   ' Cell coordinates are page pixels; TrackBar1 gives the displayed scale in
                   ' percent. At a value of 50, for example, the cell x of 56 is read at image
                   ' pixel 28.
                   Dim s As Double = TrackBar1().Value / 100
                   Dim at = Function(x As Integer, y As Integer) CType(F.PictureBox1.Image, Bitmap).GetPixel(CInt(x * s), CInt(y * s))
                   ' A point 6 pixels in from the cell's corner lies inside the 20-pixel border
                   ' once the frame is stretched over the cell. The centre stays Lime, so the
                   ' frame's transparent middle leaves the photo visible.
                   Assert.True(Near(Color.Magenta, at(cell.Item2 + 6, cell.Item3 + 6)))
                   Assert.True(Near(Color.Lime, at(cell.Item2 + cell.Item4 \ 2, cell.Item3 + cell.Item5 \ 2)))
                   F.waku_Name = "枠なし_99"
                   F.s_GazouHyoji(F.insatuGazo_No)
                   ' With no frame, the same corner pixel must have lost the magenta.
                   Assert.False(Near(Color.Magenta, at(cell.Item2 + 6, cell.Item3 + 6)))
               Next
               ' Ends with RadioButton2 checked rather than the last layout tried in the loop.
               F.RadioButton2.Checked = True
           End Sub)
    End Sub
End Class
