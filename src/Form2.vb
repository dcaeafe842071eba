Imports System.Windows.Forms

Public Class Form2

    Private Sub Form2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim i As Integer

        ListView1.Items.Clear()
        ListView1.Columns.Add("ファイル名", 160)
        ListView1.Columns.Add("パス付ファイル名", 30)

        i = 0
        Dim FileName As String

        ' GetFiles gives full paths and Dir returns just the name, so each row shows the name and
        ' keeps the path; i tracks the row just added because the list was cleared first.
        For Each FileName In System.IO.Directory.GetFiles(Form1.myPath & "\data\")
            ListView1.Items.Add(Dir(FileName)) 'ファイル名を取得し設定
            ListView1.Items(i).SubItems.Add(FileName)
            i = i + 1
        Next
    End Sub

    '復帰　ファイル読み込み
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        '対象外を取得　複数選択可
        Dim sentaku As String = ""
        '選択したら
        For i As Integer = 0 To ListView1.SelectedItems.Count - 1
            If sentaku <> "" Then
                sentaku = sentaku & ","
            End If
            ' Selected indices are joined with commas; the first of them is opened.
            sentaku = sentaku & ListView1.SelectedIndices(i).ToString

        Next

        ' Nothing selected means nothing to open, so the user is told and the dialog stays open.
        If sentaku = "" Then
            MessageBox.Show("ファイルを選択してからボタンを押してください")
            Exit Sub
        End If
        '--------------------

        '起動と同じ処理（開けた時だけ保存先と保存フラグが変わる）
        s_Fileopen(ListView1.Items(Short.Parse(sentaku.Split(","c)(0))).SubItems(1).Text)

        ' The dialog closes whether the file opened, was declined at the prompt or failed.
        Me.Close()

    End Sub

    '復帰　キャンセル
    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click
        Me.Close()

    End Sub

    Public Sub s_Fileopen(ByVal openfile As String)

        Try
            '存在しているか確認
            If System.IO.File.Exists(openfile) = False Then
                MessageBox.Show("該当のホルダが削除されたか、名前が変更されているため開くことができません。")
                Exit Sub
            End If

            ' With unsaved work pending the user must confirm; answering No returns before
            ' anything in Form1 changes.
            If Form1.dataSaveFlug = True Then

                Dim res As DialogResult = MessageBox.Show("ファイルを開きます。作成中のデータは破棄されますがよろしいですか？", "注意",
                                                          MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
                If res = System.Windows.Forms.DialogResult.No Then
                    Exit Sub
                End If
            End If

            ' The reader starts as Nothing so the cleanup at Shuuryou1 can test it both after a
            ' full read and after the GoTo.
            Dim sr As System.IO.StreamReader = Nothing
            Dim strArray As String()
            Dim i As Integer = 0
            Dim inputLine As String = ""

            ' The file is decoded as Shift-JIS, the same code page its Japanese text is expected
            ' in.
            sr = New System.IO.StreamReader(openfile,
                System.Text.Encoding.GetEncoding("shift_jis"))

            ' Holds the highest page number found in column 2 of the image rows; rows with pages
            ' 1, 3, 2 leave it at 3, which becomes the page shown.
            Dim Page_MAX As Short = 0

            With Form1
                Do While (Not sr.EndOfStream)
                    'ReadLineメソッドは、一行ずつファイルを読み込み、戻り値としてその行の文字列を返す
                    inputLine = sr.ReadLine()
                    strArray = inputLine.Split(","c)

                    ' i counts lines read, so 0, 1 and 2 are the header lines and anything above 2
                    ' is an image row.
                    If i = 0 Then

                        .d_Path = strArray(0)
                        ' Only 1, 2, 4 and 8 select a radio button; any other count leaves the
                        ' radio buttons as they were.
                        .toriSuu = CShort(strArray(1))

                        '取得数　メイン画像．SubItems(1).Text
                        Select Case .toriSuu
                            Case 1 '１６
                                .RadioButton1.Checked = True
                            Case 2 '３２
                                .RadioButton2.Checked = True
                            Case 4 '６４
                                .RadioButton3.Checked = True
                            Case 8 '１２８
                                .RadioButton4.Checked = True
                        End Select

                        '枠　メイン画像.SubItems(2).Text
                        .waku_Name = strArray(2)

                    End If

                    '最大ページ数
                    If i = 1 Then

                        ' The string converts implicitly; text that is not a number or is outside
                        ' the trackbar's range throws and is reported by the Catch below.
                        .TrackBar2.Value = strArray(0)

                        .CheckBox1.Checked = strArray(2)

                    End If

                    '社員・日時メイン
                    If i = 2 Then
                        .d_Name = strArray(0)
                        .d_SakuseiTime = strArray(1)

                        ' On a wrong marker the GoTo skips the rest, but the header values and
                        ' d_Name and d_SakuseiTime are already written, and openFilename and
                        ' dataSaveFlug stay unchanged.
                        If strArray(2) <> "GYOJI" Then
                            MessageBox.Show("適合してないファイルです。")
                            .sumnailFlug = False
                            GoTo Shuuryou1 '他は処理しない
                        End If
                    End If

                    If i > 2 Then
                        ' Only the last dimension may grow under Preserve; the first image line (i
                        ' = 3) becomes column 0, and only slots 0–2 of the eight are filled here.
                        ReDim Preserve .strGazo_list(7, i - 3)

                        .strGazo_list(0, i - 3) = strArray(0)
                        .strGazo_list(1, i - 3) = strArray(1)
                        .strGazo_list(2, i - 3) = strArray(2)
                        If Page_MAX < CInt(strArray(2)) Then '最大ページ数
                            Page_MAX = CInt(strArray(2))
                        End If
                    End If

                    i += 1

                Loop

                '画像数取得
                .insatuGazo_No = Page_MAX

                ' i now equals the number of lines read, so a file of 8 lines gives 7.
                .Gazosuu = i - 1

                Samnail_Class.samnail_Main()

                '反映
                '読み込んだら画像を表示する
                '全てのサムネ削除
                Call .s_SumnailSakujyo()

                '親画面の画像を表示し直す
                .s_GazouHyoji(.insatuGazo_No)

                '田名字など反映
                .TextBox1.Text = .d_Name
                .TextBox2.Text = .d_SakuseiTime

                '画像枠線表示
                Call .s_Wakumark()
                ' Reached only after a full read; clearing dataSaveFlug means the next open skips
                ' the discard prompt until Form1 sets the flag again.
                .sumnailFlug = True
                .openFilename = openfile
                .dataSaveFlug = False

            End With
Shuuryou1:
            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()

            End If

        Catch ex As Exception

            ' Short lines, non-numeric counts or page numbers, and unreadable files all land here
            ' with the same hint appended.
            MessageBox.Show(ex.Message & "・適用不可のファイルを開いています")

        End Try

    End Sub

    '項目決定
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Try


            ' Files are deleted only while CheckBox1 is checked, which its handler shows in pink.
            If CheckBox1.Checked = True Then
                '対象外を取得　複数選択可
                Dim sentaku As String = ""
                '選択したら
                For j As Integer = 0 To ListView1.SelectedItems.Count - 1
                    If sentaku <> "" Then
                        sentaku = sentaku & ","
                    End If
                    sentaku = sentaku & ListView1.SelectedIndices(j).ToString

                Next

                If sentaku = "" Then
                    Exit Sub
                End If

                '-------ファイル削除---------------
                For Each idx As String In sentaku.Split(","c)
                    ' Indices refer to the list as it was before deleting, which stays valid
                    ' because the list is only rebuilt afterwards.
                    System.IO.File.Delete(ListView1.Items(Short.Parse(idx)).SubItems(1).Text)
                Next

                '------------------------------
                '表示
                ListView1.Items.Clear()

                '番号
                Dim i As Integer
                i = 0

                ' The list is rebuilt from the directory so it shows just the files that remain.
                For Each FileName As String In System.IO.Directory.GetFiles(Form1.myPath & "\data\")
                    ListView1.Items.Add(Dir(FileName)) 'ファイル名を取得し設定
                    ListView1.Items(i).SubItems.Add(FileName)
                    i = i + 1
                Next


            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message)

        End Try

    End Sub

    '    'レ点　削除
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        If CheckBox1.Checked = True Then
            CheckBox1.BackColor = Color.HotPink
        Else
            CheckBox1.BackColor = Color.Silver
        End If
    End Sub
End Class
