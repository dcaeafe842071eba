Imports System.IO

''' <summary>
''' These tests drive the one shared Form1 from App through UI. The form keeps its state between
''' tests, so each test first sets the options it relies on and then reopens a folder.
''' </summary>
Public Class FolderTests

    <Fact>
    Public Sub Opening_a_folder_lists_its_pictures_measures_them_and_draws_the_strip()
        UI(Sub()
               OpenFolder(Photos)
               ' The five pictures are counted; memo.txt is left out of both the count and the
               ' name column.
               Assert.Equal(5, F.Gazosuu)
               Assert.DoesNotContain("memo.txt", Column(0))
               Assert.Equal("運動会", F.TextBox1.Text)
               ' The date comes from the folder's creation time, so only its shape is checked.
               Assert.Matches("^\d{4}年\d\d月\d\d日$", F.TextBox2.Text)
               Assert.Equal(82 * 5, F.PictureBox2.Width)
               ' All five photos start unset.
               Assert.Equal("未設数：5", F.Label1.Text)

               ' Landscape 640 x 480 fills the 768 height: 1024 x 768, 10 in from the left.
               Dim land As Integer = Slot("a_land.jpg")
               ' 640×480 scales by min(1044/640, 768/480) = 1.6, giving 1024×768 with X =
               ' (1044−1024)\2 = 10 and Y = 0.
               Assert.Equal({"1024", "768", "10", "0"}, {3, 4, 5, 6}.Select(Function(k) F.strGazo_list(k, land)))
               ' Field 7 is a ratio string, so it is compared to three decimal places.
               Assert.Equal(640 / 480, Single.Parse(F.strGazo_list(7, land)), 3)
               ' Portrait 480 x 640: 576 x 768, centred at 234.
               Dim port As Integer = Slot("b_port.png")
               ' 480×640 scales by min(2.175, 1.2) = 1.2, giving 576×768 with X = (1044−576)\2 =
               ' 234.
               Assert.Equal({"576", "768", "234", "0"}, {3, 4, 5, 6}.Select(Function(k) F.strGazo_list(k, port)))
               Assert.Equal(0.75, Single.Parse(F.strGazo_list(7, port)), 3)

               ' The thumbnail strip: each picture inside 78 x 60 of its 82-pixel slot.
               Dim strip As Bitmap = CType(F.PictureBox2.Image, Bitmap)
               ' Offset 39 across and 30 down is near the middle of the 78×60 thumbnail area.
               Assert.True(Near(Color.Red, strip.GetPixel(82 * land + 39, 30)))
               Assert.True(Near(Color.Blue, strip.GetPixel(82 * port + 39, 30)))
               ' The portrait thumbnail is 45 wide and starts 16 into its slot, so offset 5 is
               ' still transparent strip.
               Assert.Equal(0, CInt(strip.GetPixel(82 * port + 5, 30).A))
           End Sub)
    End Sub

    <Fact>
    Public Sub The_strip_lists_a_folders_photos_by_name()
        Dim many As String = Path.Combine(WorkDir, "many")
        Directory.CreateDirectory(many)
        ' The zero padding (p01 to p20) makes name order match numeric order.
        Dim names As String() = Enumerable.Range(1, 20).Select(Function(n) "p" & n.ToString("00") & ".png").ToArray()
        Using bmp As New Bitmap(8, 6)
            For Each name In names
                bmp.Save(Path.Combine(many, name), Imaging.ImageFormat.Png)
            Next
        End Using
        UI(Sub()
               OpenFolder(many)
               Assert.Equal(names, Column(0).Take(20).ToArray())
           End Sub)
    End Sub

    <Fact>
    Public Sub A_folder_without_pictures_gives_no_photos()
        Dim empty As String = Path.Combine(WorkDir, "empty")
        Directory.CreateDirectory(empty)
        File.WriteAllText(Path.Combine(empty, "a.txt"), "x")
        UI(Sub()
               OpenFolder(empty)
               ' A folder with no pictures makes OpenFolder stop before samnail_Main, so no strip
               ' is built.
               Assert.Equal(0, F.Gazosuu)
               Assert.False(F.sumnailFlug)
           End Sub)
    End Sub

    <Fact>
    Public Sub Clicks_on_the_strip_number_exclude_and_unnumber_photos()
        UI(Sub()
               ' RadioButton2 is the layout with two photos per sheet, as the "2/2" below shows
               ' for three numbers.
               F.RadioButton2.Checked = True
               OpenFolder(Photos)
               Strip("a_land.jpg", True)
               Strip("b_port.png", True)
               Strip("c.bmp", True)
               ' The three upper clicks number the photos 1, 2 and 3, and insatuGazo_No follows
               ' the last number.
               Assert.Equal(3S, F.insatuGazo_No)
               Assert.Equal("2/2", F.TextBox3.Text)
               Dim d As Integer = Slot("d.gif")
               ' Lower clicks cycle the status: excluded ("2"), then back to "0", then excluded
               ' again.
               Strip("d.gif", False)
               Assert.Equal("2", F.strGazo_list(1, d))
               Strip("d.gif", False)
               Assert.Equal("0", F.strGazo_list(1, d))
               Strip("d.gif", False)
               ' An excluded photo takes no number.
               Strip("d.gif", True)
               Assert.Equal("2", F.strGazo_list(1, d))

               ' A right click takes number 2 away; number 3 moves down to 2.
               Strip("b_port.png", True, MouseButtons.Right)
               Assert.Equal({"0", "0"}, {1, 2}.Select(Function(k) F.strGazo_list(k, Slot("b_port.png"))))
               Assert.Equal("2", F.strGazo_list(2, Slot("c.bmp")))
               Assert.Equal("1", F.strGazo_list(2, Slot("a_land.jpg")))
               ' a and c are numbered, b and e are unset, and d is excluded.
               Assert.Equal({"未設数：2", "印刷数：2", "除外数：1"}, {F.Label1.Text, F.Label2.Text, F.Label3.Text})

               ' The next photo picked takes the number after the highest.
               Strip("e.jpg", True)
               Assert.Equal("3", F.strGazo_list(2, Slot("e.jpg")))
               ' A left click on a numbered photo shows its sheet.
               Strip("a_land.jpg", True)
               ' Number 1 is on sheet 1, and with two photos per sheet that sheet's last number is
               ' 2.
               Assert.Equal(2S, F.insatuGazo_No)
           End Sub)
    End Sub

    <Fact>
    Public Sub Number_all_keeps_exclusions_and_the_clear_buttons_ask_first()
        UI(Sub()
               OpenFolder(Photos)
               Strip("c.bmp", True)
               Strip("d.gif", False)
               F.Button4.PerformClick()
               ' Button4 keeps c.bmp's existing 1, numbers the other three unset photos 2 to 4,
               ' and skips the excluded d.gif.
               Assert.Equal("1", F.strGazo_list(2, Slot("c.bmp")))
               Assert.Equal("0", F.strGazo_list(2, Slot("d.gif")))
               ' Sorting the strings works here because every number is a single digit.
               Assert.Equal({"1", "2", "3", "4"}, Column(2).Where(Function(n) n <> "0").OrderBy(Function(n) n))
               Assert.Equal(4S, F.insatuGazo_No)
           End Sub)

        ' No keeps everything; Yes on 全数取消 clears the numbers and keeps the exclusion.
        Boxes(DialogResult.No, Sub() F.Button5.PerformClick())
        UI(Sub() Assert.Equal(4, Column(1).Count(Function(s) s = "1")))
        Dim asked = Boxes(DialogResult.Yes, Sub() F.Button5.PerformClick())
        Assert.Equal({"印刷設定を全て未設に戻しますが、よろしいですか"}, asked)
        ' Four statuses go back to "0" and the excluded "2" remains.
        UI(Sub() Assert.Equal({"0", "0", "0", "0", "2"}, Column(1).OrderBy(Function(s) s)))
        ' 設定クリア clears the exclusion too.
        Boxes(DialogResult.Yes, Sub() F.Button3.PerformClick())
        ' Button3 also clears the exclusion.
        UI(Sub() Assert.All(Column(1), Sub(s) Assert.Equal("0", s)))
    End Sub

    <Fact>
    Public Sub The_sheet_buttons_move_by_whole_sheets_and_stop_at_the_ends()
        UI(Sub()
               F.RadioButton2.Checked = True
               OpenFolder(Photos)
               F.Button4.PerformClick()
               ' go clicks a button and returns the last number on the shown sheet with the sheet
               ' counter.
               Dim go = Function(b As Button)
                            b.PerformClick()
                            Return F.insatuGazo_No & " " & F.TextBox3.Text
                        End Function
               Assert.Equal("2 1/3", go(F.Button11))
               Assert.Equal("2 1/3", go(F.Button12))
               ' With two per sheet, forward goes 2 → 4 → 5; the last sheet holds only 5, and
               ' forward stops there.
               Assert.Equal("4 2/3", go(F.Button13))
               Assert.Equal("5 3/3", go(F.Button13))
               Assert.Equal("5 3/3", go(F.Button13))
               Assert.Equal("4 2/3", go(F.Button12))
               Assert.Equal("5 3/3", go(F.Button14))

               F.RadioButton3.Checked = True
               ' Switching to RadioButton3 gives four per sheet, so the five numbers take two
               ' sheets and sheet 1 ends at 4.
               Assert.Equal("4 1/2", F.insatuGazo_No & " " & F.TextBox3.Text)
               Assert.Equal("5 2/2", go(F.Button13))
               Assert.Equal("4 1/2", go(F.Button12))
               ' From inside a sheet, forward goes to the last number of the next sheet.
               F.insatuGazo_No = 3
               Assert.Equal("5 2/2", go(F.Button13))

               F.RadioButton1.Checked = True
               ' RadioButton1 gives one photo per sheet, so there are five sheets.
               Assert.Equal("1 1/5", F.insatuGazo_No & " " & F.TextBox3.Text)
               Assert.Equal("2 2/5", go(F.Button13))
               ' The shared form keeps this layout for the tests that run after this one.
               F.RadioButton2.Checked = True
           End Sub)
    End Sub

    <Fact>
    Public Sub The_page_shows_photos_fitted_in_their_cells_with_captions_and_cut_lines()
        UI(Sub()
               F.RadioButton1.Checked = True
               OpenFolder(Photos)
               ' The settings are no inset, CheckBox3 on, landscape filling the cell, and no file
               ' names.
               F.TrackBar2.Value = 0
               F.CheckBox3.Checked = True
               F.CheckBox5.Checked = False
               F.CheckBox1.Checked = False
               Strip("a_land.jpg", True)
               Strip("b_port.png", True)
               ' At zoom 50 the page is drawn at half scale, so at halves page coordinates to find
               ' the pixel.
               TrackBar1().Value = 50
               Dim page = Function() CType(F.PictureBox1.Image, Bitmap)
               Dim at = Function(x As Integer, y As Integer) page().GetPixel(CInt(x * 0.5), CInt(y * 0.5))

               ' Portrait: kept in proportion in the middle of the 1044 x 768 cell at (56, 20).
               Assert.True(Near(Color.Blue, at(56 + 522, 20 + 384)))
               ' x 100 lies left of the portrait's offset 234, so it is still transparent.
               Assert.Equal(0, CInt(at(56 + 100, 20 + 384).A))
               ' The caption, date and page number along the foot.
               Assert.True(Enumerable.Range(0, 80).Any(Function(x) Near(Color.DarkBlue, at(960 + x, 797))))
               F.Button15.PerformClick()
               Assert.Equal("", F.TextBox1.Text)
               Assert.False(Enumerable.Range(0, 80).Any(Function(x) Near(Color.DarkBlue, at(960 + x, 797))))

               ' Landscape fills the cell, or keeps its proportions with CheckBox5.
               F.Button11.PerformClick()
               ' 4 pixels in is red, so the landscape photo fills the cell.
               Assert.True(Near(Color.Red, at(56 + 4, 20 + 384)))
               F.CheckBox5.Checked = True
               ' Keeping proportions moves the photo 10 in, which leaves x 4 empty.
               Assert.Equal(0, CInt(at(56 + 4, 20 + 384).A))
               F.CheckBox5.Checked = False
               ' TrackBar2 insets the photo.
               F.TrackBar2.Value = 10
               TrackBar1().Value = 50
               ' With an inset of 10, x 6 is empty and x 14 is red.
               Assert.Equal(0, CInt(at(56 + 6, 20 + 384).A))
               Assert.True(Near(Color.Red, at(56 + 14, 20 + 384)))
               ' TrackBar1 zooms the page.
               TrackBar1().Value = 25
               ' At 25% the width is 1184·0.25−5 = 291.
               Assert.Equal(CInt(1184 * 0.25 - 5), F.PictureBox1.Width)
               ' The next test counts on an inset of 3.
               F.TrackBar2.Value = 3
           End Sub)
    End Sub

    <Fact>
    Public Sub File_names_are_written_over_the_photos()
        UI(Sub()
               F.RadioButton1.Checked = True
               OpenFolder(Photos)
               Strip("c.bmp", True)
               ' Zoom 100 draws the page unscaled.
               TrackBar1().Value = 100
               ' c.bmp is 1024 x 768 at 10, 0 in the cell at (56, 20), inset by TrackBar2 (3).
               Dim dark = Function() Enumerable.Range(0, 40 * 14).Any(Function(p) Near(Color.DarkBlue, CType(F.PictureBox1.Image, Bitmap).GetPixel(69 + p Mod 40, 23 + p \ 40)))
               F.CheckBox1.Checked = False
               Assert.False(dark())
               F.CheckBox1.Checked = True
               Assert.True(dark())
               F.CheckBox1.Checked = False
           End Sub)
    End Sub

    <Fact>
    Public Sub Auto_browse_runs_to_the_last_sheet_and_stop_ends_it()
        UI(Sub()
               F.RadioButton2.Checked = True
               OpenFolder(Photos)
               F.Button4.PerformClick()
               F.ToolStripComboBox1.Text = "閲覧時間(早)"
               F.自動閲覧スタートToolStripMenuItem.PerformClick()
               ' PerformClick returns only when the run ends, and on two per sheet the last sheet
               ' ends at 5.
               Assert.Equal(5S, F.insatuGazo_No)

               ' 停止 during the pause ends the run on the sheet shown.
               F.ToolStripComboBox1.Text = "閲覧時間(遅い)"
               ' The 100 ms timer ticks inside the slow pause and clicks 停止.
               Dim stopper As New Windows.Forms.Timer With {.Interval = 100}
               AddHandler stopper.Tick, Sub()
                                            stopper.Stop()
                                            F.停止ToolStripMenuItem.PerformClick()
                                        End Sub
               stopper.Start()
               F.自動閲覧スタートToolStripMenuItem.PerformClick()
               ' The stopped run stays on sheet 2, whose last number is 4.
               Assert.Equal(4S, F.insatuGazo_No)
               F.ToolStripComboBox1.Text = "閲覧時間(普通)"
           End Sub)
    End Sub
End Class
