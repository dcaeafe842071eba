Imports System.IO
Imports Gyouji_Gazou

Public Class JobFileTests

    Private Shared Function Form2() As Form2
        ' Returns the default instance from My.Forms, the one the application itself uses. Other
        ' tests build their own with New Form2().
        Return Global.Gyouji_Gazou.My.MyProject.Forms.Form2
    End Function

    <Fact>
    Public Sub A_saved_job_opens_again_as_it_was_and_saves_into_the_same_file()
        ' Declared outside the UI lambdas so values captured in one call can be read in later ones
        ' and outside.
        Dim saved As String = Nothing
        Dim list As String()() = Nothing
        UI(Sub()
               F.RadioButton3.Checked = True
               OpenFolder(Photos)
               Strip("b_port.png", True)
               Strip("e.jpg", True)
               Strip("a_land.jpg", True)
               Strip("d.gif", False)
               F.TextBox1.Text = "運動会の記録"
               F.TextBox2.Text = "2026年10月01日"
               F.TrackBar2.Value = 4
               F.waku_Name = "waku1"
               ' Snapshot of three columns taken before saving, compared after reopening.
               list = {Column(0), Column(1), Column(2)}
           End Sub)
        Dim told = Boxes(DialogResult.OK, Sub() F.ToolStripButton2.PerformClick())
        UI(Sub()
               saved = F.openFilename
               ' Backslashes become slashes, and the separator after data becomes the platform's,
               ' before comparing with Path.Combine.
               Assert.Equal(Path.Combine(WorkDir, "data", "運動会の記録.txt"), saved.Replace("\", "/").Replace("/data/", "/data" & Path.DirectorySeparatorChar))
               ' A successful save clears dataSaveFlug.
               Assert.False(F.dataSaveFlug)
           End Sub)
        Assert.Single(told)
        Assert.Contains("運動会の記録.txt", told(0))
        Dim lines = File.ReadAllLines(Path.Combine(WorkDir, "data", "運動会の記録.txt"), Text.Encoding.GetEncoding("shift_jis"))
        ' The middle field counts the ticked photos: b_port, e and a_land give 3. After c.bmp is
        ' ticked below it reads 4.
        Assert.Equal("4,3,False", lines(1))
        ' The third line carries both text boxes and the GYOJI marker. A file without that marker
        ' is refused, as a later test shows.
        Assert.Equal("運動会の記録,2026年10月01日,GYOJI", lines(2))
        ' Three header lines plus one line for each of the five photos in the folder, ticked or
        ' not.
        Assert.Equal(3 + 5, lines.Length)

        ' Everything changed, then the file opened through Form2 as 開く does.
        UI(Sub()
               F.RadioButton1.Checked = True
               F.TextBox1.Text = "別"
               F.TrackBar2.Value = 0
               F.waku_Name = "枠なし_99"
               ' Cleared so opening does not stop to ask about discarding unsaved work.
               F.dataSaveFlug = False
               Form2().s_Fileopen(saved)
               Assert.True(F.RadioButton3.Checked)
               Assert.Equal(4S, F.toriSuu)
               Assert.Equal({list(0), list(1), list(2)}, {Column(0), Column(1), Column(2)})
               Assert.Equal({"運動会の記録", "2026年10月01日"}, {F.TextBox1.Text, F.TextBox2.Text})
               Assert.Equal(4, F.TrackBar2.Value)
               Assert.Equal("waku1", F.waku_Name)
               Assert.Equal(3S, F.insatuGazo_No)
               ' In this layout a sheet holds four photos, so three ticked photos make a single
               ' sheet: 1/1.
               Assert.Equal("1/1", F.TextBox3.Text)
               ' The photo table is rebuilt on open, including row 3 of a_land.jpg's slot.
               Assert.Equal("1024", F.strGazo_list(3, Slot("a_land.jpg")))
           End Sub)
        ' Saving again writes into the same file.
        UI(Sub() Strip("c.bmp", True))
        Boxes(DialogResult.OK, Sub() F.ToolStripButton2.PerformClick())
        ' Only one file with the job's name exists after the second save, because it reused
        ' openFilename instead of creating a new file.
        Assert.Single(Directory.GetFiles(Path.Combine(WorkDir, "data"), "*.txt").Where(Function(p) p.Contains("運動会の記録")))
        Assert.Equal("4,4,False", File.ReadAllLines(saved, Text.Encoding.GetEncoding("shift_jis"))(1))
        ' Undoes this test's changes to TrackBar2 and the frame on the shared F.
        UI(Sub()
               F.TrackBar2.Value = 3
               F.waku_Name = "枠なし_99"
           End Sub)
    End Sub

    <Fact>
    Public Sub Open_keeps_unsaved_work_on_No_and_opens_the_first_of_several_chosen()
        Dim names As String() = {"一番目.txt", "二番目.txt"}
        For Each name In names
            File.WriteAllLines(Path.Combine(WorkDir, "data", name), {Photos & ",1,枠なし_99", "3,1,False", name & ",2026年01月01日,GYOJI", "a_land.jpg,1,1"}, Text.Encoding.GetEncoding("shift_jis"))
        Next
        Dim first As ListViewItem = Nothing
        ' Returns the message texts collected while the selection and Button1 press run.
        Dim choose = Function(answer As DialogResult) Boxes(answer, Sub()
                                                                       Dim f2 As New Form2()
                                                                       f2.Show()
                                                                       ' Reset on each call so the item recorded belongs to
                                                                       ' this Form2's list.
                                                                       first = Nothing
                                                                       For Each item As ListViewItem In f2.ListView1.Items
                                                                           ' If(first, item) keeps the earliest match in list
                                                                           ' order, so first is the topmost selected item.
                                                                           If names.Contains(item.Text) Then item.Selected = True : first = If(first, item)
                                                                       Next
                                                                       f2.Button1.PerformClick()
                                                                   End Sub)
        UI(Sub()
               OpenFolder(Photos)
               F.TextBox1.Text = "作業中"
               F.dataSaveFlug = True
           End Sub)
        Assert.Equal({"ファイルを開きます。作成中のデータは破棄されますがよろしいですか？"}, choose(DialogResult.No))
        ' On No the text, open file name and unsaved flag are all left as they were.
        UI(Sub() Assert.Equal({"作業中", "", "True"}, {F.TextBox1.Text, F.openFilename, CStr(F.dataSaveFlug)}))
        choose(DialogResult.Yes)
        ' The file's first text field is its own name, so TextBox1 shows it. openFilename equals
        ' the path shown in the item's second column.
        UI(Sub() Assert.Equal({first.Text, first.SubItems(1).Text, "False"}, {F.TextBox1.Text, F.openFilename, CStr(F.dataSaveFlug)}))
        For Each name In names
            File.Delete(Path.Combine(WorkDir, "data", name))
        Next
    End Sub

    <Fact>
    Public Sub A_file_without_GYOJI_is_refused()
        Dim other As String = Path.Combine(WorkDir, "data", "other.txt")
        ' Matches the other job files except for the third line, which lacks GYOJI.
        File.WriteAllLines(other, {Photos & ",2,枠なし_99", "0,0,False", "a,b,c", "a_land.jpg,1,1"}, Text.Encoding.GetEncoding("shift_jis"))
        UI(Sub() F.dataSaveFlug = False)
        Dim told = Boxes(DialogResult.OK, Sub() Form2().s_Fileopen(other))
        Assert.Equal({"適合してないファイルです。"}, told)
        ' sumnailFlug stays False after the refusal.
        UI(Sub() Assert.False(F.sumnailFlug))
        File.Delete(other)
    End Sub

    <Fact>
    Public Sub Form2_lists_the_jobs_asks_for_a_choice_and_deletes_the_ticked_one()
        Dim gone As String = Path.Combine(WorkDir, "data", "gone.txt")
        File.WriteAllText(gone, "x")
        UI(Sub()
               Dim f2 As New Form2()
               f2.Show()
               Dim names = f2.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text).ToList()
               Assert.Contains("gone.txt", names)
               f2.ListView1.Items(names.IndexOf("gone.txt")).Selected = True
               f2.CheckBox1.Checked = True
               f2.Button3.PerformClick()
               Assert.False(File.Exists(gone))
               Assert.DoesNotContain("gone.txt", f2.ListView1.Items.Cast(Of ListViewItem).Select(Function(i) i.Text))
               f2.Close()
           End Sub)
        Dim asked As List(Of String) = Nothing
        UI(Sub()
               Dim f2 As New Form2()
               f2.Show()
               asked = Boxes(DialogResult.OK, Sub() f2.Button1.PerformClick())
               f2.Button2.PerformClick()
               Assert.False(f2.Visible)
           End Sub)
        Assert.Equal({"ファイルを選択してからボタンを押してください"}, asked)
    End Sub
End Class
