Imports System.IO
Imports Gyouji_Gazou

Public Class PageEditTests

    Private Shared Function Form3() As Form3
        ' The default instance from My.Forms, the one Button1 on F shows.
        Return Global.Gyouji_Gazou.My.MyProject.Forms.Form3
    End Function

    ''' <summary>
    ''' Left button, one click, no wheel movement.
    ''' </summary>
    Private Shared Function Mouse(ByVal x As Integer, ByVal y As Integer) As MouseEventArgs
        Return New MouseEventArgs(MouseButtons.Left, 1, x, y, 0)
    End Function

    ''' <summary>A click on Form3's page as the mouse gives it: a move, then the release.</summary>
    Private Shared Sub ClickPage(ByVal f3 As Form3, ByVal x As Integer, ByVal y As Integer)
        Priv(f3, "PictureBox1_MouseMove", f3.PictureBox1, Mouse(x, y))
        ' Refresh repaints synchronously between the two events, so whatever the move drew is on
        ' screen before MouseUp runs.
        f3.PictureBox1.Refresh()
        Priv(f3, "PictureBox1_MouseUp", f3.PictureBox1, Mouse(x, y))
    End Sub

    ''' <summary>A 20 x 20 magenta icon in gazou\, where Form3 looks for icons.</summary>
    Private Shared Function MakeIcon(ByVal name As String) As String
        Dim icon As String = Path.Combine(WorkDir, "gazou", name)
        Using bmp As New Bitmap(20, 20), g As Graphics = Graphics.FromImage(bmp)
            g.Clear(Color.Magenta)
            bmp.Save(icon, Imaging.ImageFormat.Png)
        End Using
        Return icon
    End Function

    ''' <summary>Picks an icon on Form3's strip (70 pixels a slot).</summary>
    Private Shared Sub PickIcon(ByVal f3 As Form3, ByVal name As String)
        ' The slot is the name's position among the file names in row 0 of mySamunaile. The press
        ' goes 5 pixels into that slot; for slot 2, x = 145.
        Dim slot As Integer = Array.IndexOf(Enumerable.Range(0, f3.mySamunaile.GetLength(1)).Select(Function(i) Path.GetFileName(f3.mySamunaile(0, i))).ToArray(), name)
        Priv(f3, "PictureBox2_MouseMove", f3.PictureBox2, Mouse(70 * slot + 5, 30))
        Priv(f3, "PictureBox2_MouseUp", f3.PictureBox2, Mouse(70 * slot + 5, 30))
    End Sub

    ''' <summary>Opens the page of c.bmp in the one-per-sheet layout in Form3, as Button1 does.</summary>
    Private Shared Sub OpenEditor()
        F.RadioButton1.Checked = True
        OpenFolder(Photos)
        Strip("c.bmp", True)
        F.TextBox1.Text = "CAPTION"
        F.CheckBox3.Checked = True
        F.CheckBox6.Checked = False
        ' Checking CheckBox3 and clearing CheckBox6 before Button1 fixes the state Form3 opens
        ' from.
        F.Button1.PerformClick()
    End Sub

    <Fact>
    Public Sub Button1_writes_the_page_without_captions_or_cut_line_and_opens_it_in_Form3()
        UI(Sub()
               OpenEditor()
               Dim pageFile As String = Path.Combine(WorkDir, "data", "gazo", "c.bmp")
               Assert.True(File.Exists(pageFile))
               Dim s As Double = TrackBar1().Value / 100
               ' Scans a 60 by 10 block whose top-left is (960, 792) in page pixels, scaled by s.
               ' p Mod 60 is the x offset and p \ 60 the y offset, so p = 125 tests (+5, +2).
               Dim footer = Function(img As Bitmap) Enumerable.Range(0, 60 * 10).Any(Function(p) Near(Color.DarkBlue, img.GetPixel(CInt(960 * s) + p Mod 60, CInt(791 * s) + 1 + p \ 60)))
               ' The left cut line (brown) lies over the photo's edge, at (56 + inset) * scale.
               Dim cutLine = Function(img As Bitmap) Near(Color.Brown, img.GetPixel(CInt((56 + F.TrackBar2.Value) * s), CInt(400 * s)))
               Using written As New Bitmap(pageFile)
                   Assert.False(footer(written))
                   Assert.False(cutLine(written))
                   Assert.True(Near(Color.Lime, written.GetPixel(written.Width \ 2, written.Height \ 2)))
               End Using
               ' DrawToBitmap captures the control as drawn, so marks painted over its Image count
               ' here but not in the saved file.
               Using shown As New Bitmap(F.PictureBox1.Width, F.PictureBox1.Height)
                   F.PictureBox1.DrawToBitmap(shown, New Rectangle(0, 0, shown.Width, shown.Height))
                   Assert.True(footer(shown))
                   Assert.True(cutLine(shown))
               End Using

               Dim f3 As Form3 = Form3()
               Assert.True(f3.Visible)
               ' Form3 takes F's position and size, and its page gets the same size as F's.
               Assert.Equal({F.Left, F.Top, F.Width, F.Height}, {f3.Left, f3.Top, f3.Width, f3.Height})
               Assert.Equal(F.PictureBox1.Size, f3.PictureBox1.Size)
               Assert.Equal("c.bmp", Field(f3, "saveName"))
               f3.Close()
               ' CheckBox4 is left unchecked after the editor opens.
               Assert.False(F.CheckBox4.Checked)
           End Sub)
    End Sub

    <Fact>
    Public Sub Form3_erases_icons_and_texts_and_brings_back_the_last_erased_first()
        Dim icon As String = MakeIcon("icon.png")
        Dim f3 As Form3 = Nothing
        UI(Sub()
               OpenEditor()
               f3 = Form3()
               ' Reads the Image itself, so only what has been drawn into the bitmap is seen.
               Dim page = Function(x As Integer, y As Integer) CType(f3.PictureBox1.Image, Bitmap).GetPixel(x, y)
               ' Row 5 of strIcon or strMoji marks an item erased with "1" and kept with "0".
               ' After one placement GetUpperBound(1) is 1, so placed items start at column 1.
               Dim erased = Function(table As String, n As Integer) CType(Field(f3, table), String(,))(5, n)

               ' Pick the icon on the strip, then place it twice.
               f3.CheckBox2.Checked = True
               PickIcon(f3, "icon.png")
               ClickPage(f3, 10, 10)
               ClickPage(f3, 100, 100)
               ' The 20-pixel icon's top-left lands at the click, so a click at (10, 10) covers
               ' (15, 15).
               Assert.True(Near(Color.Magenta, page(15, 15)))
               Assert.True(Near(Color.Magenta, page(105, 105)))

               ' The eraser takes both away; 戻す brings back the second, then the first.
               f3.CheckBox4.Checked = True
               ClickPage(f3, 15, 15)
               ClickPage(f3, 105, 105)
               Assert.Equal({"1", "1"}, {erased("strIcon", 1), erased("strIcon", 2)})
               Assert.False(Near(Color.Magenta, page(15, 15)))
               ' Button7 restores the most recently erased icon first: item 2 returns to "0" while
               ' item 1 stays "1".
               f3.Button7.PerformClick()
               Assert.Equal({"1", "0"}, {erased("strIcon", 1), erased("strIcon", 2)})
               Assert.True(Near(Color.Magenta, page(105, 105)))
               Assert.False(Near(Color.Magenta, page(15, 15)))
               f3.Button7.PerformClick()
               Assert.Equal({"0", "0"}, {erased("strIcon", 1), erased("strIcon", 2)})
               Assert.True(Near(Color.Magenta, page(15, 15)))

               ' Texts in the chosen colour, the same way.
               f3.CheckBox8.Checked = True
               f3.TextBox2.Text = "AB"
               f3.ComboBox3.Text = "24"
               f3.RadioButton2.Checked = True
               ClickPage(f3, 10, 200)
               ClickPage(f3, 10, 300)
               ' Looks for red anywhere in a 48 by 24 area starting at (10, y), enough to hold
               ' "AB" at size 24. p Mod 48 is the x offset and p \ 48 the y offset.
               Dim red = Function(y As Integer) Enumerable.Range(0, 48 * 24).Any(Function(p) Near(Color.Red, page(10 + p Mod 48, y + p \ 48)))
               Assert.True(red(200))
               f3.CheckBox9.Checked = True
               ' CheckBox9 erases text. Each click falls inside a text block placed 15 pixels
               ' above and 10 to the left.
               ClickPage(f3, 20, 215)
               ClickPage(f3, 20, 315)
               ' Or, not OrElse, so both areas are always checked.
               Assert.False(red(200) Or red(300))
               ' Button11 brings texts back in reverse order, like Button7: the second text first.
               f3.Button11.PerformClick()
               Assert.Equal({"1", "0"}, {erased("strMoji", 1), erased("strMoji", 2)})
               Assert.True(red(300))
               Assert.False(red(200))
               f3.Button11.PerformClick()
               Assert.True(red(200))
           End Sub)
        ' Closing after an edit asks first.
        Dim asked = Boxes(DialogResult.Yes, Sub() f3.Close())
        Assert.Equal({"編集した画像出力をしていませんが、よろしいでしょうか？"}, asked)
        File.Delete(icon)
    End Sub

    <Fact>
    Public Sub Placed_icons_and_texts_still_lock_the_size_and_ask_on_close_when_their_mode_is_off()
        Dim icon As String = MakeIcon("keep.png")
        For Each kind In {"icon", "text"}
            Dim f3 As Form3 = Nothing
            UI(Sub()
                   OpenEditor()
                   f3 = Form3()
                   If kind = "icon" Then
                       f3.CheckBox2.Checked = True
                       PickIcon(f3, "keep.png")
                       ClickPage(f3, 10, 10)
                       f3.CheckBox2.Checked = False
                       ' Back on, with no icon picked, a click places nothing.
                       f3.CheckBox2.Checked = True
                       ClickPage(f3, 50, 50)
                       ' GetUpperBound(1) stays at 1, so the second click added no column.
                       Assert.Equal(1, CType(Field(f3, "strIcon"), String(,)).GetUpperBound(1))
                       f3.CheckBox2.Checked = False
                   Else
                       f3.CheckBox8.Checked = True
                       f3.TextBox2.Text = "AB"
                       f3.ComboBox3.Text = "24"
                       ClickPage(f3, 10, 200)
                       f3.CheckBox8.Checked = False
                   End If
               End Sub)
            ' Setting the combo to 80 raises its handler, and that handler refuses the change.
            Assert.Contains("画像切取り中のため縮小変更はできません。", Boxes(DialogResult.OK, Sub() f3.ToolStripComboBox1.Text = "80"))
            Assert.Equal({"編集した画像出力をしていませんが、よろしいでしょうか？"}, Boxes(DialogResult.Yes, Sub() f3.Close()))
        Next
        File.Delete(icon)
    End Sub

    <Fact>
    Public Sub Form3_brightness_size_and_icon_deletion_follow_their_rules()
        Dim icon As String = MakeIcon("mark.png")
        Dim f3 As Form3 = Nothing
        UI(Sub()
               OpenEditor()
               f3 = Form3()
               Dim middle = Function() CType(f3.PictureBox1.Image, Bitmap).GetPixel(f3.PictureBox1.Width \ 2, f3.PictureBox1.Height \ 2)
               ' Brightness, in steps of 10.
               f3.CheckBox5.Checked = True
               f3.Button9.PerformClick()
               f3.Button9.PerformClick()
               Assert.Equal("-20", f3.Label4.Text)
               Assert.InRange(CInt(middle().G), 200, 245)
               ' Two presses of Button6 go back up, bringing green above 245.
               f3.Button6.PerformClick()
               f3.Button6.PerformClick()
               Assert.True(middle().G > 245)
               ' The picture's size follows the combo until something is placed.
               f3.ToolStripComboBox1.Text = "50"
               ' 50 makes the editor's picture half as wide as F's, rounded by CInt.
               Assert.Equal(CInt(F.PictureBox1.Width * 0.5), f3.PictureBox1.Width)
               f3.ToolStripComboBox1.Text = "100"
               Assert.Equal(F.PictureBox1.Width, f3.PictureBox1.Width)
               f3.CheckBox2.Checked = True
               PickIcon(f3, "mark.png")
               ClickPage(f3, 10, 10)
           End Sub)
        ' (Putting the old value back raises the handler again, so the message may come more than once.)
        Assert.All(Boxes(DialogResult.OK, Sub() f3.ToolStripComboBox1.Text = "80"), Sub(m) Assert.Equal("画像切取り中のため縮小変更はできません。", m))
        ' The refused change leaves the combo at its old value of 100.
        UI(Sub() Assert.Equal("100", f3.ToolStripComboBox1.Text))
        ' An icon in use is not deleted; once all icons are cleared it is.
        Dim told = Boxes(DialogResult.Yes, Sub() f3.ToolStripButton4.PerformClick())
        ' Last() is used because earlier messages, answered Yes, may come before the refusal.
        Assert.Equal("現在、作業表示中の画像のため削除できません", told.Last())
        Assert.True(File.Exists(icon))
        ' Button8 clears every placed icon, leaving strIcon with only column 0.
        Boxes(DialogResult.Yes, Sub() f3.Button8.PerformClick())
        UI(Sub()
               Assert.Equal(0, CType(Field(f3, "strIcon"), String(,)).GetUpperBound(1))
               ' A MouseUp at (0, 0) on the strip falls in the first 70-pixel slot before the
               ' delete is tried again.
               Priv(f3, "PictureBox2_MouseUp", f3.PictureBox2, Mouse(0, 0))
           End Sub)
        Boxes(DialogResult.Yes, Sub() f3.ToolStripButton4.PerformClick())
        Assert.False(File.Exists(icon))
        Boxes(DialogResult.Yes, Sub() f3.Close())
    End Sub
End Class
