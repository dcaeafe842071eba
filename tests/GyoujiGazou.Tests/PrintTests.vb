Imports System.IO

Public Class PrintTests

    Private Shared Function Run(ByVal tool As String, ByVal args As String) As String
        ' No shell, so standard output can be redirected.
        Dim p As Process = Process.Start(New ProcessStartInfo(tool, args) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        ' Output is read to the end before waiting, so a full pipe cannot block the child process
        ' while the test waits for it to exit.
        Dim text As String = p.StandardOutput.ReadToEnd()
        p.WaitForExit()
        Return text
    End Function

    <Fact>
    Public Sub The_toolbar_print_sends_every_sheet_to_the_printer()
        UI(Sub()
               F.RadioButton3.Checked = True
               OpenFolder(Photos)
               F.Button4.PerformClick()
               F.TextBox1.Text = "Sports Day"
               F.RadioButton6.Checked = True
               F.ComboBox1.Text = "白黒印刷"
               Assert.False(F.PrintDocument1.DefaultPageSettings.Color)
               F.ComboBox1.Text = "カラー印刷"
               Assert.Equal(F.PrintDocument1.PrinterSettings.SupportsColor, F.PrintDocument1.DefaultPageSettings.Color)
           End Sub)
        ' A preview leaves its own controller on the document (Mono); the print still goes to the printer.
        UI(Sub() F.PrintDocument1.PrintController = New Drawing.Printing.PreviewPrintController())
        Dim asked As List(Of String) = Nothing
        Dim pdf As String = PrintedPdf(2, Sub() asked = Boxes(DialogResult.OK, Sub() F.ToolStripButton5.PerformClick()))
        ' The confirmation shows the total number of pages before printing.
        Assert.Equal({"全ページ（2ページ)印刷します"}, asked)
        Dim words As String = Run("pdftotext", """" & pdf & """ -")
        Assert.Contains("Sports Day", words)
        ' The page number of the last page stands where, and as large as, that of the first.
        Dim numbers = Text.RegularExpressions.Regex.Matches(Run("pdftotext", "-bbox """ & pdf & """ -"), "xMin=""([\d.]+)"" yMin=""([\d.]+)"" xMax=""([\d.]+)"" yMax=""([\d.]+)"">-([12])-<")
        Assert.Equal(2, numbers.Count)
        For k As Integer = 1 To 4
            ' Precision 1 compares the coordinates rounded to one decimal place.
            Assert.Equal(CDbl(numbers(0).Groups(k).Value), CDbl(numbers(1).Groups(k).Value), 1)
        Next
    End Sub

    ''' <summary>Runs print and waits for the job that cups-pdf writes into ~/PDF; checks its page count.</summary>
    Private Shared Function PrintedPdf(ByVal pages As Integer, ByVal print As Action) As String
        Dim pdfDir As String = Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.UserProfile), "PDF")
        ' Files already present are remembered so the new job's PDF can be told apart with Except.
        Dim before As String() = If(Directory.Exists(pdfDir), Directory.GetFiles(pdfDir), New String() {})
        print()
        Dim pdf As String = Nothing
        ' Up to 120 checks, 500 ms apart, gives the job about a minute to appear.
        For i As Integer = 1 To 120
            pdf = If(Directory.Exists(pdfDir), Directory.GetFiles(pdfDir, "*.pdf").Except(before).FirstOrDefault(), Nothing)
            ' Waits until pdfinfo can report a page count, not just until a file name shows up.
            If pdf IsNot Nothing AndAlso Run("pdfinfo", """" & pdf & """").Contains("Pages:") Then Exit For
            Threading.Thread.Sleep(500)
        Next
        Assert.NotNull(pdf)
        ' The \s after the number keeps, for example, 2 from matching 20.
        Assert.Matches("Pages:\s+" & pages & "\s", Run("pdfinfo", """" & pdf & """"))
        Return pdf
    End Function

    <Fact>
    Public Sub A_range_that_starts_after_the_first_sheet_prints_its_own_sheets()
        Dim expected As String() = Nothing
        Dim pdf As String = PrintedPdf(2, Sub() UI(Sub()
               F.RadioButton1.Checked = True
               OpenFolder(Photos)
               F.Button4.PerformClick()
               F.CheckBox1.Checked = True
               F.RadioButton7.Checked = True
               F.TextBox4.Text = "2-3"
               ' Column(2) holds each photo's sheet number as text, and the same index in
               ' Column(0) gives its name.
               expected = {Column(0)(Array.IndexOf(Column(2), "2")), Column(0)(Array.IndexOf(Column(2), "3"))}
               ' Button10 starts the print with the range set above.
               F.Button10.PerformClick()
               F.CheckBox1.Checked = False
               F.RadioButton6.Checked = True
           End Sub))
        ' In A4横1枚, sheets 2 and 3 are the photos numbered 2 and 3.
        Dim names = Text.RegularExpressions.Regex.Matches(Run("pdftotext", """" & pdf & """ -"), "\w+\.(jpg|png|bmp|gif)")
        Assert.Equal(expected, names.Cast(Of Text.RegularExpressions.Match).Select(Function(m) m.Value).ToArray())
    End Sub

    <Fact>
    Public Sub The_print_range_is_checked_before_printing()
        UI(Sub()
               F.RadioButton3.Checked = True
               OpenFolder(Photos)
               F.Button4.PerformClick()
               F.RadioButton7.Checked = True
               Assert.True(F.TextBox4.Enabled)
           End Sub)
        For Each wrong In {"x", "1", "1-x", "1-99", "0-1"}
            UI(Sub() F.TextBox4.Text = wrong)
            Dim told = Boxes(DialogResult.OK, Sub() Priv(F, "s_insatuSetei"))
            Assert.Equal({"ページ番号の指定が正しくありません。再確認して入力ください。"}, told)
            UI(Sub()
                   Assert.True(CBool(Field(F, "insatuErr_Flug")))
                   SetField(F, "insatuErr_Flug", False)
               End Sub)
        Next
        ' Sheet 2 of two: photos 5 to 8, of which 5 is the last.
        UI(Sub()
               F.TextBox4.Text = "2-2"
               Priv(F, "s_insatuSetei")
               Assert.False(CBool(Field(F, "insatuErr_Flug")))
               ' "2-2" prints one sheet. Start_print_N is 8, sheet 2's last slot (2 × 4), and
               ' print_N is 5, the fifth and final photo.
               Assert.Equal({1S, 8S, 5S}, {CShort(Field(F, "insatuMaisuu")), CShort(Field(F, "Start_print_N")), CShort(Field(F, "print_N"))})
               F.RadioButton5.Checked = True
               ' RadioButton5 prints only the current page, so the range box is disabled.
               Assert.False(F.TextBox4.Enabled)
           End Sub)
        ' The current page only: asked first; Cancel stops the print.
        Assert.Equal({"現在表示中のページのみ印刷します"}, Boxes(DialogResult.Cancel, Sub() Priv(F, "s_insatuSetei")))
        UI(Sub()
               ' Cancel on the question is treated as an error, and the print does not go ahead.
               Assert.True(CBool(Field(F, "insatuErr_Flug")))
               SetField(F, "insatuErr_Flug", False)
               F.RadioButton6.Checked = True
           End Sub)
    End Sub

    <Fact>
    Public Sub L_size_is_refused_on_a_printer_without_custom_sizes_after_A4_was_found()
        Dim original As Drawing.Printing.PrinterSettings = Nothing
        UI(Sub()
               F.RadioButton2.Checked = True
               OpenFolder(Photos)
               F.Button4.PerformClick()
               ' setPaperSize is True once the layout's paper has been found on the printer.
               Assert.True(CBool(Field(F, "setPaperSize")))
               ' The same printer, listing A4 alone.
               original = F.PrintDocument1.PrinterSettings
               Dim a4Only As New Drawing.Printing.PrinterSettings With {.PrinterName = original.PrinterName}
               Dim a4 = a4Only.PaperSizes.Cast(Of Drawing.Printing.PaperSize).First(Function(p) p.Kind = Drawing.Printing.PaperKind.A4)
               ' Clear is reached through Priv, emptying the list before A4 alone is added back.
               Priv(a4Only.PaperSizes, "Clear")
               a4Only.PaperSizes.Add(a4)
               F.PrintDocument1.PrinterSettings = a4Only
               F.RadioButton9.Checked = True
           End Sub)
        Assert.Equal({"指定サイズの紙が利用できませんので印刷を中止します。"}, Boxes(DialogResult.OK, Sub() F.Button10.PerformClick()))
        UI(Sub()
               ' Puts the real printer settings back.
               F.PrintDocument1.PrinterSettings = original
               F.RadioButton2.Checked = True
           End Sub)
    End Sub

    <Fact>
    Public Sub CheckBox4_shows_the_page_at_full_size_with_scrolling_and_back()
        UI(Sub()
               F.RadioButton2.Checked = True
               Dim fitted As Integer = TrackBar1().Value
               Assert.True(fitted < 100)
               F.CheckBox4.Checked = True
               Assert.Equal(100, TrackBar1().Value)
               Assert.True(F.Panel1.AutoScroll)
               Assert.Equal(840 - 5, F.PictureBox1.Width)
               F.CheckBox4.Checked = False
               Assert.False(F.Panel1.AutoScroll)
               Assert.Equal(fitted, TrackBar1().Value)
               Assert.Equal("自動変更", F.CheckBox4.Text)
           End Sub)
    End Sub
End Class
