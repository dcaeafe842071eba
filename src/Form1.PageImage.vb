' Captures PictureBox1 as a JPEG in two ways, and both do nothing while GazosaveName is empty.
' Button1 redraws the current page with No_hyoji set and saves it under data\gazo with
' GazosaveName. It then redraws normally, copies Form1's bounds into public fields and shows
' Form3. Button2 and ToolStripButton7 ask for a destination, write the capture to data\bmp1.jpg
' and move it to the chosen file, remembering the folder in My.Settings.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''画像の保存
    Public myPath As String
    '画像編集画面（Form3）の位置と大きさ
    Public f1_t, f1_l, f1_w, f1_h As Integer

    '表示中のページを画像編集画面（Form3）で開く
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        If GazosaveName = "" Then Exit Sub

        ' CheckBox4 takes CheckBox6's state before drawing, as Button2 does for the reason its
        ' comment gives.
        CheckBox4.Checked = CheckBox6.Checked
        '文字と切取り線を外して描き、data\gazoへ保存
        No_hyoji = True
        ' The page is drawn twice: once with No_hyoji True for the capture, then again at the end
        ' so the on-screen page gets back what the capture left out.
        s_GazouHyoji(insatuGazo_No)
        Dim bmp As New Bitmap(PictureBox1.Width, PictureBox1.Height)
        ' DrawToBitmap copies the control at its current size, so the saved JPEG has exactly
        ' PictureBox1's pixel dimensions.
        PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, PictureBox1.Width, PictureBox1.Height))
        ' No Try surrounds this save, so an error here leaves the handler before No_hyoji is reset
        ' and the page is redrawn.
        bmp.Save(IO.Path.Combine(myPath, "data", "gazo", GazosaveName), System.Drawing.Imaging.ImageFormat.Jpeg)
        bmp.Dispose()
        No_hyoji = False
        s_GazouHyoji(insatuGazo_No)

        ' These fields must be set before Form3.Show, because the comment below says Form3_Load
        ' picks the window position itself.
        f1_t = Me.Top
        f1_l = Me.Left
        f1_w = Me.Width
        f1_h = Me.Height
        Form3.StartPosition = FormStartPosition.Manual 'Form3_Loadで決めた位置のまま
        Form3.Show()
    End Sub

    Private Sub Button2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button2.Click, ToolStripButton7.Click
        If GazosaveName <> "" Then

            '初期表示するディレクトリの指定（My.Settings.gazo_save_1）
            If My.Settings.gazo_save_1 = "" Then

                ' With no folder remembered yet, the dialog starts on the desktop.
                SaveFileDialog1.InitialDirectory =
                    My.Computer.FileSystem.SpecialDirectories.Desktop
            Else
                SaveFileDialog1.InitialDirectory = My.Settings.gazo_save_1
            End If

            Try
                '"ファイルの種類"に表示される選択肢を指定する
                SaveFileDialog1.Filter = _
                    "画像ファイル(*.jpg)|*.jpg"
                '最初に表示されるファイル名の指定
                SaveFileDialog1.FileName = "Gazo_" & GazosaveName

                'ダイアログを表示する
                Dim btn As DialogResult = SaveFileDialog1.ShowDialog()
                'OKボタンがクリックされたとき、選択されたファイル名を表示する
                If btn = DialogResult.OK Then

                    'フォルダを記録する
                    My.Settings.gazo_save_1 = _
                        System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)

                    '半透過の時、重くなるので当たり判定しない処理入れる
                    If Me.CheckBox6.Checked = True Then
                        CheckBox4.Checked = True
                    Else
                        CheckBox4.Checked = False
                    End If

                    '画像コピーから貼り付け
                    Dim w, h As Integer
                    w = PictureBox1.Width
                    h = PictureBox1.Height

                    Dim bmp As New Bitmap(w, h)
                    PictureBox1.DrawToBitmap(bmp, New Rectangle(0, 0, w, h))
                    ' The capture goes to a fixed file first; MoveFile with overwrite True then
                    ' replaces any existing file at the chosen name.
                    bmp.Save(IO.Path.Combine(myPath, "data", "bmp1.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)

                    My.Computer.FileSystem.MoveFile(myPath & "\data\bmp1.jpg", SaveFileDialog1.FileName, True)
                    bmp.Dispose()

                    '半透過の時、重くなるので当たり判定しない処理入れる
                    If Me.CheckBox6.Checked = True Then
                        ' When CheckBox6 is off, CheckBox4 was already set False above, so only
                        ' the checked case needs resetting.
                        CheckBox4.Checked = False
                    End If
                    MessageBox.Show("画像ファイルを次のホルダーへ出力しました。" & Chr(13) & Chr(10) & "出力先： " & SaveFileDialog1.FileName)

                End If


            Catch ex As Exception

                ' Any failure in the dialog, capture or move ends up here; the folder setting may
                ' already have been updated.
                MessageBox.Show(ex.Message)

            End Try

        End If
    End Sub

    Private Sub PictureBox2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox2.Click

    End Sub

    Private Sub PictureBox1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox1.Click

    End Sub

End Class
