Imports System.IO
Imports Gyouji_Gazou

''' <summary>
''' Checks the form's start-up state, how each layout radio button reshapes the paper label, sheet
''' count, page box and sample image, and what closing writes to the settings. Every check runs
''' inside UI against F, and the tests that change controls end by setting them to fixed values.
''' </summary>
Public Class StartTests

    <Fact>
    Public Sub Start_reads_the_settings_and_removes_old_page_files()
        UI(Sub()
               Assert.Equal(3, F.TrackBar2.Value)
               Assert.Equal("サイズ調整：-1.5ｍｍ", F.Label10.Text)
               Assert.False(File.Exists(Path.Combine(WorkDir, "data", "gazo", "old.jpg")))
               Assert.Equal(F.PrintDocument1.PrinterSettings.PrinterName, F.Label13.Text)
           End Sub)
    End Sub

    <Fact>
    Public Sub Each_layout_sets_its_paper_sheet_count_sample_and_page_shape()
        UI(Sub()
               Dim layouts = {(F.RadioButton1, "用紙サイズ：A4横", 1, "yoko"), (F.RadioButton2, "用紙サイズ：A4縦", 2, "tate"),
                              (F.RadioButton3, "用紙サイズ：A4横", 4, "yoko"), (F.RadioButton4, "用紙サイズ：A4縦", 8, "tate"),
                              (F.RadioButton9, "用紙サイズ：L判", 1, "L")}
               ' Each tuple holds the button, its paper label, its sheet count and its page shape;
               ' only tate is expected taller than wide, so L counts as wide.
               For Each lay In layouts
                   lay.Item1.Checked = True
                   Assert.Equal(lay.Item2, F.Label8.Text)
                   Assert.Equal(CShort(lay.Item3), F.toriSuu)
                   Assert.Equal(lay.Item4 <> "tate", F.PictureBox1.Width > F.PictureBox1.Height)
                   ' The sample: landscape 100 x 75 at (5, 15), portrait 75 x 100 at (15, 5), L 40 x 30 at (32, 15).
                   Dim sample As Bitmap = CType(F.PictureBox4.Image, Bitmap)
                   ' The probe points split the rectangles: (10, 50) lies only inside the
                   ' landscape sample, (50, 10) only inside the portrait one, and (50, 30) inside
                   ' all three.
                   Assert.Equal(lay.Item4 = "yoko", sample.GetPixel(10, 50).A = 255)
                   Assert.Equal(lay.Item4 = "tate", sample.GetPixel(50, 10).A = 255)
                   Assert.Equal(255, CInt(sample.GetPixel(50, 30).A))
               Next
               F.RadioButton2.Checked = True
           End Sub)
    End Sub

    <Fact>
    Public Sub Closing_keeps_the_inset_and_the_switches_in_the_settings()
        UI(Sub()
               F.TrackBar2.Value = 5
               F.CheckBox1.Checked = True
               F.dataSaveFlug = False
               Dim closing As New FormClosingEventArgs(CloseReason.UserClosing, False)
               ' With dataSaveFlug False, the handler is expected to leave Cancel unset.
               Priv(F, "Form1_FormClosing", F, closing)
               Assert.False(closing.Cancel)
               Assert.Equal(5, Global.Gyouji_Gazou.My.MySettings.Default.G_kakudai)
               Assert.True(Global.Gyouji_Gazou.My.MySettings.Default.G_name)
               ' Returns the slider to 3, the value the start test expects, and clears the box.
               F.TrackBar2.Value = 3
               F.CheckBox1.Checked = False
           End Sub)
    End Sub
End Class
