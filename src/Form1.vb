' Implements the main form's workflow for choosing a photo folder, building its image list, saving
' the work data and storing settings on close. Opening a folder fills d_Path and the shared table
' strGazo_list, and sets Gazosuu. Thumbnails are built only after that list exists. dataSaveFlug
' marks unsaved changes and is checked before opening another folder or closing. Saving writes
' d_Path, the same table and several control values to a text file under myPath, which Form1_Load
' sets from the current directory.
Imports System.Drawing
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    Friend WithEvents 自動閲覧スタートToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabel3 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripStatusLabel4 As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Panel5 As System.Windows.Forms.Panel
    Friend WithEvents Button19 As System.Windows.Forms.Button
    Friend WithEvents CheckBox2 As System.Windows.Forms.CheckBox
    Friend WithEvents PictureBox5 As System.Windows.Forms.PictureBox
    Friend WithEvents SaveFileDialog1 As System.Windows.Forms.SaveFileDialog
    Friend WithEvents Panel6 As System.Windows.Forms.Panel
    Friend WithEvents Button17 As System.Windows.Forms.Button
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents RadioButton9 As System.Windows.Forms.RadioButton
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents CheckBox3 As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBox4 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStripComboBox1 As System.Windows.Forms.ToolStripComboBox
    Friend WithEvents CheckBox5 As System.Windows.Forms.CheckBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButton1 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton2 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton3 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton4 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton6 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButton5 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripLabel1 As System.Windows.Forms.ToolStripLabel
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripButton7 As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents CheckBox6 As System.Windows.Forms.CheckBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Panel7 As System.Windows.Forms.Panel

    ''' <summary>
    ''' Set from the chosen folder's name when a folder is opened, then shown in TextBox1, which
    ''' also names the default save file.
    ''' </summary>
    Public d_Name As String         'フォルダ名
    Public d_SakuseiTime As String  'フォルダの作成日時（保存データからは日付の文字）
    Public openFilename As String = ""  '開いている保存データのパス（新規は空）

    'ファイルーオープン

    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        Try
            Dim a_Path As String()
            Dim DialogResult1 As System.Windows.Forms.DialogResult
            Dim DialogResult2 As Short
            Dim dinfo_Base1 As System.IO.DirectoryInfo

            '保存フラグがある場合
            If dataSaveFlug = True Then
                ' Answering Yes clears dataSaveFlug at once, so cancelling the file dialog
                ' afterwards leaves the flag cleared even though nothing new was loaded.
                DialogResult2 = MessageBox.Show("データが保存されてません。変更内容が破棄されますがよろしいですか？", "保存アラーム", MessageBoxButtons.YesNo)

                If DialogResult2 = DialogResult.No Then
                    Exit Sub
                Else : dataSaveFlug = False
                End If

            End If

            ' Starts from the parent path stored at the end of the previous successful open.
            OpenFileDialog1.InitialDirectory = My.Settings.OpenFile
            OpenFileDialog1.FileName = ""

            DialogResult1 = OpenFileDialog1.ShowDialog()
            If DialogResult1 = Windows.Forms.DialogResult.OK Then
                'フォルダの名前と作成時の時刻　及びパスの取得
                dinfo_Base1 = System.IO.Directory.GetParent(OpenFileDialog1.FileName)

                d_Path = dinfo_Base1.FullName()
                d_Name = dinfo_Base1.Name
                ' The DateTime is stored as a string in the current culture's format, and
                ' DateValue parses it back when TextBox2 is filled.
                d_SakuseiTime = dinfo_Base1.CreationTime
            Else
                Exit Sub
            End If

            insatuGazo_No = 0

            ' This must run before s_Gazolist, and the list must exist before samnail_Main;
            ' returning when Gazosuu is zero skips the thumbnail steps for an empty folder.
            s_GazouHyoji(-1)
            s_Gazolist()

            If Gazosuu = 0 Then
                MessageBox.Show("表示できる写真がありません")
                Exit Sub
            End If

            Samnail_Class.samnail_Main()


            s_SumnailSakujyo()

            TextBox1.Text = d_Name
            TextBox2.Text = Format(DateValue(d_SakuseiTime), "yyyy年MM月dd日")
            ' Clearing the saved-file path makes the next save create a new file named from
            ' TextBox1 instead of overwriting the previously opened one.
            openFilename = ""

            Dim MakePath As String
            Dim a As String
            '／でフォルダ分け
            a = d_Path  'ディレクトリ全パス 
            ' Splitting on the directory separator and rejoining all but the last part stores the
            ' folder above the chosen one, with a trailing separator; for example "C:\Photos\Event"
            ' gives "C:\Photos\" and "/home/Photos/Event" gives "/home/Photos/". With fewer than
            ' three parts, as in "C:\Photos" or "/Photos", the stored path becomes empty.
            a_Path = a.Split(IO.Path.DirectorySeparatorChar)
            MakePath = ""
            If a_Path.GetUpperBound(0) > 1 Then
                For Cnt As Short = 0 To (a_Path.GetUpperBound(0) - 1)
                    MakePath = MakePath & a_Path(Cnt) & IO.Path.DirectorySeparatorChar
                Next
            End If

            ' A path of fewer than three parts stores an empty string, so the next dialog starts
            ' from its default folder.
            My.Settings.OpenFile = MakePath

        Catch ex As Exception
            ' Err.Description holds the same message as the caught exception.
            MessageBox.Show(Err.Description)

        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds strGazo_list with one column per image file in d_Path, in sorted path order, and
    ''' sets Gazosuu to the column count. sumnailFlug is true only when at least one image was
    ''' found.
    ''' </summary>
    Sub s_Gazolist()

        '写真の種類の設定
        Dim i As Integer
        ' Extensions are compared exactly, so only these spellings match; for example ".Jpg" or
        ' ".Png" is skipped.
        Dim Syurui() As String = {".jpg", ".JPG", ".bmp", ".BMP", ".jpeg", ".JPEG", ".PNG", ".png", ".GIF", ".gif"}
        Dim idx As Integer = 0
        Dim path As String = ""
        Dim f As String
        Dim ex As String
        Dim syu As String
        Dim ary() As String

        sumnailFlug = False
        ary = IO.Directory.GetFiles(d_Path, "*.*") 'プロジェクトフォルダの名前を取得
        Array.Sort(ary)

        '指定フォルダ内にあるすべてのファイルの数だけ繰り返し
        For i = 0 To ary.Length - 1


            f = ary(i)
            ex = System.IO.Path.GetExtension(f)

            For Each syu In Syurui
                path = syu
                If path = ex Then


                    ' Preserve may only grow the last dimension, so rows 0 to 7 stay fixed and idx
                    ' adds a column. Rows above 2 are left unset here.
                    ReDim Preserve strGazo_list(7, idx)
                    ' Dir returns only the file name, without the folder, so later code must join
                    ' it with d_Path.
                    strGazo_list(0, idx) = Dir(f, FileAttribute.Normal)

                    ' Rows 1 and 2 start as "0" for every image; the save code reads row 2 as an
                    ' integer.
                    strGazo_list(1, idx) = "0"
                    '左右にひっくり返しているか 1:ひっくり返している
                    strGazo_list(2, idx) = "0"

                    idx = idx + 1
                End If
            Next

        Next i
        Gazosuu = idx

        If idx > 0 Then
            sumnailFlug = True
        End If

    End Sub

    ''' <summary>
    ''' The settings are copied before the prompt, so they are kept even when the user cancels the
    ''' close.
    ''' </summary>
    Private Sub Form1_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim DialogResult1 As System.Windows.Forms.DialogResult

        '拡大率の設定値を保存
        My.Settings.G_kakudai = TrackBar2.Value
        '名前を保存するかの設定を保存
        My.Settings.G_name = CheckBox1.Checked
        '枠をつけるかの設定を保存
        My.Settings.G_Waku = CheckBox3.Checked
        '大きさを変える写真についての設定保存
        My.Settings.moto_kakudai = ghenkei_Flug


        If dataSaveFlug = True Then
            DialogResult1 = MessageBox.Show("終了します。作成中のデータは破棄されますがよろしいですか？", "注意", MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If DialogResult1 = DialogResult.No Then
                ' Cancelling keeps the form open with the unsaved data still in memory.
                e.Cancel = True
            End If
        End If

    End Sub

    Private Sub Form1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim Gazo As String

        ' Both the temporary image folder and the default save location are built from this
        ' directory, so they depend on where the program was started.
        myPath = System.IO.Directory.GetCurrentDirectory


        s_Haichisample()


        Label8.Text = "用紙サイズ：A4縦"

        s_hyojigamen()

        TrackBar2.Value = My.Settings.G_kakudai
        CheckBox1.Checked = My.Settings.G_name

        'デフォルトプリンタの名前を取得する
        Label13.Text = PrintDocument1.PrinterSettings.PrinterName


        ComboBox1.Items.Add("カラー印刷")
        ComboBox1.Items.Add("白黒印刷")
        'デフォルトの印刷を設定
        If PrintDocument1.PrinterSettings.SupportsColor = True Then
            ComboBox1.Text = "カラー印刷"
            PrintDocument1.DefaultPageSettings.Color = True
        Else
            ComboBox1.Text = "白黒印刷"
            PrintDocument1.DefaultPageSettings.Color = False
        End If

        Panel5.Height = 0
        CheckBox3.Checked = My.Settings.G_Waku

        ghenkei_Flug = My.Settings.moto_kakudai
        If ghenkei_Flug = True Then
            CheckBox5.Checked = True
        Else
            CheckBox5.Checked = False
        End If

        '古い画像の削除
        Try
            ' Files in data\gazo are removed on every start; a failure only shows a message and
            ' does not stop loading.
            For Each Gazo In System.IO.Directory.GetFiles(myPath & "\data\gazo")
                System.IO.File.Delete(Gazo)
            Next
        Catch ex As Exception
            MessageBox.Show("古い画像が削除できませんでした。")
        End Try


        ' Set last, once every control has its stored value.
        startFlug = True
    End Sub

    '保存データを開く
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        Form2.ShowDialog()
        ' Disposing the default instance makes the next Form2 reference create a new form, so its
        ' list is rebuilt.
        Form2.Dispose() '次回は一覧を作り直す
    End Sub

    '作業データの保存（Form2.s_Fileopenで読む形式、Shift_JIS・カンマ区切り）
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        ' The largest integer in row 2 of any image; for row 2 values "0", "3" and "1" it becomes
        ' 3. It is written on the second header line.
        Dim saidai As Integer = 0 '最大ページ数

        If Gazosuu < 1 Then Exit Sub
        Try
            For imu As Integer = 0 To UBound(strGazo_list, 2)
                If saidai < CInt(strGazo_list(2, imu)) Then saidai = CInt(strGazo_list(2, imu))
            Next imu

            If openFilename = "" Then
                ' Later saves reuse this path and overwrite the file, because the writer is opened
                ' with append set to False.
                openFilename = myPath & "\data\" & TextBox1.Text & ".txt"
            End If

            Dim sw As New System.IO.StreamWriter(openFilename, False, System.Text.Encoding.GetEncoding("shift_jis"))
            ' Three header lines come before one line per image holding rows 0, 1 and 2 of
            ' strGazo_list, each line comma-separated, in the order Form2 expects.
            sw.WriteLine(d_Path & "," & toriSuu & "," & waku_Name)
            sw.WriteLine(TrackBar2.Value & "," & saidai & "," & CheckBox1.Checked)
            sw.WriteLine(TextBox1.Text & "," & TextBox2.Text & ",GYOJI")
            For imu As Integer = 0 To UBound(strGazo_list, 2)
                sw.WriteLine(strGazo_list(0, imu) & "," & strGazo_list(1, imu) & "," & strGazo_list(2, imu))
            Next imu
            sw.Close()

            dataSaveFlug = False
            MessageBox.Show("データを保存しました。" & Chr(13) & Chr(10) & "保存先： " & openFilename)
        Catch ex As Exception
            MessageBox.Show(Err.Description)
        End Try
    End Sub

    Private Sub Panel2_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles Panel2.MouseEnter
        ' Gives the panel focus whenever the pointer enters it, so keyboard and mouse-wheel input
        ' go to the panel without a click.
        Panel2.Select()
    End Sub
End Class
