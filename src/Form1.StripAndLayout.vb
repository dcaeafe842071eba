' Lets the user pick which images to print, exclude or leave unset, and lays the chosen ones out
' for printing. Each image in strGazo_list is marked unset, print or excluded, and print images
' get consecutive order numbers grouped into sheets of toriSuu images. Clicks on the thumbnail
' strip in PictureBox2 and the bulk buttons change the list; s_SumnailSakujyo then redraws the
' overlays and counts, and s_GazouHyoji shows the sheet that holds insatuGazo_No. The layout radio
' buttons set toriSuu, the sample icon and the preview size, and the two track bars set the zoom
' and the inset of the cut lines painted on PictureBox1. tmpMax is recomputed on each thumbnail
' click and is then read by s_insatu_Sakujyo and the layout handlers.
Partial Public Class Form1
    Inherits System.Windows.Forms.Form


    ''' <summary>
    ''' Only rows 1 and 2 are used here. Row 1 is the status: 0 unset, 1 print, 2 excluded. Row 2 is
    ''' the print order number, 0 when the image has none. The second subscript is the image index,
    ''' which matches the 82-pixel thumbnail slot in PictureBox2.
    ''' </summary>
    Public strGazo_list(,) As String
    ''' <summary>
    ''' Set True every time s_SumnailSakujyo redraws the overlays, so any change made through this
    ''' strip leaves it True.
    ''' </summary>
    Public dataSaveFlug As Boolean
    ''' <summary>
    ''' Image count; zero makes the overlay redraw and the bulk buttons exit at once.
    ''' </summary>
    Public Gazosuu As Integer

    ''' <summary>
    ''' Zoom factor, TrackBar1 percent divided by 100, refreshed in PictureBox1_Paint before each
    ''' use.
    ''' </summary>
    Private sinKakudai As Single
    ''' <summary>
    ''' Cut-line inset in preview units, taken from TrackBar2 on each paint.
    ''' </summary>
    Private intSize As Short
    ''' <summary>
    ''' Index of the thumbnail last clicked, from the X coordinate divided by the 82-pixel slot
    ''' width.
    ''' </summary>
    Private G_no As Integer

    ''' <summary>
    ''' Order number of the image whose sheet is previewed; -1 is passed to s_GazouHyoji after a
    ''' full clear.
    ''' </summary>
    Public insatuGazo_No As Short

    ''' <summary>
    ''' Thumbnail clicks are ignored while this is False.
    ''' </summary>
    Public sumnailFlug As Boolean

    ''' <summary>
    ''' Images per sheet: 1, 2, 4 or 8 depending on the layout. Order n falls on sheet Ceiling(n /
    ''' toriSuu), so with 4 per sheet, orders 5 to 8 are sheet 2.
    ''' </summary>
    Public toriSuu As Short
    ''' <summary>
    ''' Highest order number among print-status images, recomputed at each thumbnail click.
    ''' s_insatu_Sakujyo decrements it, so it depends on that fresh value.
    ''' </summary>
    Private tmpMax As Short

    Private No_hyoji As Boolean          'ボタンを押した場合に表示していた画像を解除する為のフラグ

    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox

    Friend WithEvents RadioButton1 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton2 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton3 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton4 As System.Windows.Forms.RadioButton

    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox

    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents TrackBar2 As System.Windows.Forms.TrackBar
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Private WithEvents TrackBar1 As System.Windows.Forms.TrackBar
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument


    ''' <summary>
    ''' Refresh clears the old overlays first, then the loop draws each slot's status at 82 * index.
    ''' A print slot whose sheet matches the sheet of insatuGazo_No also gets a red marker. For
    ''' example, with toriSuu 2, orders 3 and 4 are both marked while insatuGazo_No is 4. The three
    ''' tallies feed Label1 to Label3.
    ''' </summary>
    Public Sub s_SumnailSakujyo()
        Dim mikan, insatu, jyogai As Integer
        Dim g As Graphics
        Dim hanko As Font

        Dim rsize As Font

        Dim Mpen As Pen

        If Gazosuu = 0 Then Exit Sub

        ' Drawing goes straight onto the control surface, not into its Image, so without this
        ' refresh the marks of the previous state would stay under the new ones.
        PictureBox2.Refresh()

        g = PictureBox2.CreateGraphics()
        hanko = New Font("MS UI Gothic", 10.5)
        rsize = New Font("MS UI Gothic", 10.5, FontStyle.Bold)


        Mpen = New Pen(Color.Red, 2)


        ' Rows 1 and 2 are strings compared with numbers, so the comparisons rely on implicit
        ' conversion of "0", "1" and "2".
        For imu As Integer = 0 To UBound(strGazo_list, 2)
            If strGazo_list(1, imu) = 0 Then
                g.DrawString("未設", hanko, Brushes.Black, 82 * imu + 20, 62)
                mikan = mikan + 1
            ElseIf strGazo_list(1, imu) = 1 Then
                g.DrawString("印刷：" & strGazo_list(2, imu), hanko, Brushes.Black, 82 * imu + 5, 62)
                g.DrawEllipse(Mpen, 82 * imu + 16, 5, 50, 50)      '丸を描く
                insatu = insatu + 1
                ' Compares sheet numbers, not order numbers. With toriSuu 4, order 6 and
                ' insatuGazo_No 8 both give sheet 2, so order 6 is marked.
                If Math.Ceiling(CInt(strGazo_list(2, imu)) / toriSuu) = Math.Ceiling(insatuGazo_No / toriSuu) Then
                    g.DrawString("表示中", rsize, Brushes.Red, 82 * imu + 20, 25)
                    Label15.Text = insatuGazo_No
                End If

            ElseIf strGazo_list(1, imu) = 2 Then
                g.DrawString("除外", hanko, Brushes.Red, 82 * imu + 20, 62)
                ' Box with both diagonals across the 78 by 60 thumbnail area, drawn in the red
                ' pen.
                g.DrawRectangle(Mpen, 82 * imu, 0, 78, 60)
                g.DrawLine(Mpen, 82 * imu, 0, 82 * imu + 78, 60)
                g.DrawLine(Mpen, 82 * imu, 60, 82 * imu + 78, 0)


                jyogai = jyogai + 1
            End If

        Next imu

        hanko.Dispose()
        rsize.Dispose()
        Mpen.Dispose()

        g.Dispose()

        Label1.Text = "未設数：" & mikan
        Label2.Text = "印刷数：" & insatu
        Label3.Text = "除外数：" & jyogai


        dataSaveFlug = True


    End Sub

    ''' <summary>
    ''' Overlays are painted onto the surface rather than into the image, so they are redrawn after
    ''' the strip moves.
    ''' </summary>
    Private Sub Panel2_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Panel2.Scroll
        s_SumnailSakujyo()          'スクロールに合わせてサムネイルを動かす

    End Sub

    Private Sub Panel2_MouseWheel(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Panel2.MouseWheel
        s_SumnailSakujyo()          'スクロールに合わせてサムネイルを動かす
    End Sub


#Region "印刷済リセットボタン処理"

    ''' <summary>
    ''' Resets both status and order of every image, excluded ones included, unlike s_insatuCler,
    ''' which keeps exclusions. It asks for confirmation first, and -1 clears the preview.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        Dim dig As DialogResult
        If Gazosuu < 1 Then Exit Sub
        dig = MessageBox.Show("印刷・除外の設定を全て未設に戻しますが、よろしいですか", "設定クリア", MessageBoxButtons.YesNo)
        If dig = DialogResult.No Then Exit Sub

        For imu As Integer = 0 To UBound(strGazo_list, 2)
            strGazo_list(1, imu) = 0
            strGazo_list(2, imu) = 0

        Next imu
        s_SumnailSakujyo()
        s_GazouHyoji(-1)

    End Sub

    ''' <summary>
    ''' The Y position picks the action: 50 to 100 toggles unset and excluded; 1 to 50 with the left
    ''' button adds an unset image or views a print one; the right button removes a print one.
    ''' Clicks at X 10 or less match no branch. A click past the last thumbnail indexes outside the
    ''' list and ends in the Catch as a message box.
    ''' </summary>
    Private Sub PictureBox2_MouseDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseDown

        Dim ans As Integer
        If sumnailFlug = False Then Exit Sub
        G_no = e.X \ 82


        Try
            ' tmpMax is rebuilt from print-status rows before any branch, because s_insatu_Sakujyo
            ' decrements it and expects the current highest order.
            tmpMax = 0
            For imu As Integer = 0 To UBound(strGazo_list, 2)
                If tmpMax < CInt(strGazo_list(2, imu)) And CInt(strGazo_list(1, imu)) = 1 Then tmpMax = CInt(strGazo_list(2, imu))
            Next imu

            If e.X > 10 And e.Y > 50 And e.Y < 100 Then       '×を押した場合の処理


                ' Only unset and excluded toggle here; a print image clicked in this band is left
                ' unchanged.
                If strGazo_list(1, G_no) = 0 Then             '未設定なら除外に設定
                    strGazo_list(1, G_no) = 2
                ElseIf strGazo_list(1, G_no) = 2 Then         '除外なら未設定に
                    strGazo_list(1, G_no) = 0

                End If

            ElseIf e.X > 10 And e.Y < 50 And e.Y > 1 And strGazo_list(1, G_no) = 0 And e.Button = MouseButtons.Left Then       '未印刷の画像なので印刷数を増やす

                strGazo_list(1, G_no) = 1
                ' The new order is one above the highest order in the whole row, so numbering
                ' stays consecutive. With orders 1 to 3 in use, the clicked image gets 4 and that
                ' sheet is shown.
                ans = 0
                For imu As Integer = 0 To UBound(strGazo_list, 2)
                    If ans < CInt(strGazo_list(2, imu)) Then ans = strGazo_list(2, imu)
                Next imu
                strGazo_list(2, G_no) = ans + 1
                insatuGazo_No = ans + 1
                s_GazouHyoji(insatuGazo_No)

            ElseIf e.X > 10 And e.Y < 50 And e.Y > 1 And strGazo_list(1, G_no) = 1 And e.Button = MouseButtons.Left Then       '印刷済みの画像を再び見る為の処理

                Dim tmp2 As Short
                tmp2 = CInt(strGazo_list(2, G_no))
                ' Shows the last slot of the clicked image's sheet, capped at tmpMax. With toriSuu
                ' 4 and order 6, Ceiling(1.5) * 4 = 8; if tmpMax is 7, the target is 7.
                If Math.Ceiling(tmp2 / toriSuu) * toriSuu > tmpMax Then
                    insatuGazo_No = tmpMax
                    s_GazouHyoji(tmpMax)
                Else
                    insatuGazo_No = Math.Ceiling(tmp2 / toriSuu) * toriSuu
                    s_GazouHyoji(Math.Ceiling(tmp2 / toriSuu) * toriSuu)
                End If


            ElseIf e.X > 10 And e.Y < 50 And e.Y > 1 And strGazo_list(1, G_no) = 1 And e.Button = MouseButtons.Right Then '画像を未設定にする

                s_insatu_Sakujyo()

            End If
            s_SumnailSakujyo()

        Catch ex As Exception
            MessageBox.Show(Err.Description)

        End Try


    End Sub

    ''' <summary>
    ''' Removes image G_no from the print order and shifts every later order down by one, so
    ''' numbering stays 1..tmpMax. Removing 2 from 1,2,3,4 gives 1,2,3. It then picks which order to
    ''' preview for the current layout; TMP_no keeps the removed order.
    ''' </summary>
    Private Sub s_insatu_Sakujyo()
        Dim TMP_no As Short
        If G_no < 0 Then Exit Sub
        TMP_no = strGazo_list(2, G_no)
        ' Relies on tmpMax from the click that called this; after this line it counts the print
        ' images left.
        tmpMax = tmpMax - 1
        For imu As Integer = 0 To UBound(strGazo_list, 2)
            If TMP_no < CInt(strGazo_list(2, imu)) Then strGazo_list(2, imu) = CInt(strGazo_list(2, imu)) - 1
        Next imu
        strGazo_list(1, G_no) = 0           '画像G_noを未設定に戻す
        strGazo_list(2, G_no) = 0


        ' One image per sheet. Show the previous order, or the new order 1 when the first image
        ' was removed and others remain; with none left, 0 is shown.
        If RadioButton1.Checked = True Or RadioButton9.Checked = True Then            'A4横とL判のとき
            If tmpMax = 0 Then
                s_GazouHyoji(tmpMax)
                insatuGazo_No = tmpMax

            ElseIf TMP_no = 1 And tmpMax > 0 Then      'tmpmaxは残りの印刷済画像数で、1枚目の画像を削除した時は既に一回削除処理を行って最大枚数が減っている
                s_GazouHyoji(TMP_no)
                insatuGazo_No = TMP_no

            Else
                s_GazouHyoji(TMP_no - 1)
                insatuGazo_No = TMP_no - 1
            End If

        ElseIf RadioButton2.Checked = True Then                                               'A4縦1枚だけのとき
            ' Two per sheet. Removing order 1 while more than one remains shows order 2, the
            ' second slot of the first sheet.
            If TMP_no = 1 And tmpMax > 1 Then              '1枚目を削除して残りの印刷済画像が1枚以上の時
                s_GazouHyoji(TMP_no + 1)
                insatuGazo_No = TMP_no + 1

            ElseIf ((TMP_no - 1) Mod 2) = 1 And tmpMax <> TMP_no - 1 Or TMP_no = 1 And tmpMax = 1 Then   '削除した画像が奇数番目で、次が表示しても良い画像の場合
                s_GazouHyoji(TMP_no)
                insatuGazo_No = TMP_no

            Else                 '削除した画像が偶数番目だった場合
                s_GazouHyoji(TMP_no - 1)
                insatuGazo_No = TMP_no - 1

            End If

        ElseIf RadioButton3.Checked = True Then                                            'A4横4枚取りのとき
            Dim tmp As Short
            tmp = f_kai4(TMP_no)            '何付近の画像かを判定

            ' tmpMax \ 4 * 4 is the number of slots on full sheets. With tmpMax 9 that is 8, so
            ' removing order 9 or later, or having 4 or fewer left, shows tmpMax itself. Otherwise
            ' the target is offset using f_kai4's result.
            If tmpMax <= 4 Or tmpMax \ 4 * 4 <= TMP_no - 1 Then
                s_GazouHyoji(tmpMax)
                insatuGazo_No = tmpMax
            Else
                s_GazouHyoji(TMP_no + 4 - tmp)
                insatuGazo_No = TMP_no + 4 - tmp
            End If

        ElseIf RadioButton4.Checked = True Then                                            'A4縦8枚取りのとき
            Dim tmp As Short
            tmp = f_kai8(TMP_no)            '何付近の画像かを判定

            ' Same rule as the four-per-sheet case with 8: with tmpMax 17, full-sheet slots are
            ' 16, so removing order 17 shows tmpMax.
            If tmpMax <= 8 Or tmpMax \ 8 * 8 <= TMP_no - 1 Then
                s_GazouHyoji(tmpMax)
                insatuGazo_No = tmpMax
            Else
                s_GazouHyoji(TMP_no + 8 - tmp)
                insatuGazo_No = TMP_no + 8 - tmp
            End If


        End If

    End Sub
#End Region

    ''' <summary>
    ''' Appends every image that has no order and is not excluded after the current highest order,
    ''' in index order. With highest order 3 and two such images, they get 4 and 5, and the sheet of
    ''' 5 is shown.
    ''' </summary>
    Private Sub Button4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button4.Click      '全数取り込みボタン処理
        Dim imuCount As Integer = 0

        If Gazosuu < 1 Then Exit Sub

        For imu As Integer = 0 To UBound(strGazo_list, 2)
            If imuCount < CInt(strGazo_list(2, imu)) Then imuCount = CInt(strGazo_list(2, imu))    '印刷数を数える
        Next imu

        For imu As Integer = 0 To UBound(strGazo_list, 2)
            ' Excluded images are skipped; every other image with order 0 becomes print status.
            If strGazo_list(2, imu) = 0 And strGazo_list(1, imu) <> 2 Then
                strGazo_list(1, imu) = 1
                strGazo_list(2, imu) = imuCount + 1
                imuCount = imuCount + 1

            End If

        Next imu

        insatuGazo_No = imuCount
        s_GazouHyoji(insatuGazo_No)
        s_SumnailSakujyo()
        Beep() '一応

    End Sub

    Private Sub Button5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button5.Click '全数取消ボタン処理
        Dim dig As DialogResult
        If Gazosuu < 1 Then Exit Sub
        dig = MessageBox.Show("印刷設定を全て未設に戻しますが、よろしいですか", "設定クリア", MessageBoxButtons.YesNo)
        If dig = DialogResult.No Then Exit Sub
        s_insatuCler()

    End Sub

    ''' <summary>
    ''' Only print-status entries are reset, so excluded images keep their exclusion. -1 clears the
    ''' preview.
    ''' </summary>
    Private Sub s_insatuCler()
        If Gazosuu < 1 Then Exit Sub
        For imu As Integer = 0 To UBound(strGazo_list, 2)
            If strGazo_list(1, imu) = 1 Then
                strGazo_list(1, imu) = 0
                strGazo_list(2, imu) = 0
            End If
        Next imu
        s_SumnailSakujyo()
        s_GazouHyoji(-1)

    End Sub

    ''' <summary>
    ''' CheckedChanged fires for the button losing the check too, so the Checked test lets only the
    ''' newly selected layout act. Each layout handler unchecks CheckBox4 and restores its text,
    ''' turns off Panel1 autoscroll and resizes. It clears when nothing is ordered, otherwise it
    ''' re-shows the target given by f_oKuri("bb").
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        If RadioButton1.Checked = True Then
            s_youshi()
            s_Haichisample()
            Label8.Text = "用紙サイズ：A4横"
            ' One image per sheet, the same value the L-size layout uses.
            toriSuu = 1
            CheckBox4.Checked = False
            CheckBox4.Text = "自動変更"
            Panel1.AutoScroll = False
            s_formResize()

            ' Both must be below 1 to count as nothing ordered; tmpMax is only as fresh as the
            ' last thumbnail click.
            If insatuGazo_No < 1 And tmpMax < 1 Then
                Call s_insatuCler()
            Else
                s_GazouHyoji(f_oKuri("bb"))
                s_SumnailSakujyo()
            End If
        End If

    End Sub

    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        If RadioButton2.Checked = True Then
            s_youshi()
            s_Haichisample()
            Label8.Text = "用紙サイズ：A4縦"
            toriSuu = 2
            CheckBox4.Checked = False
            CheckBox4.Text = "自動変更"
            Panel1.AutoScroll = False
            s_formResize()

            If insatuGazo_No < 1 And tmpMax < 1 Then
                Call s_insatuCler()
            Else
                s_GazouHyoji(f_oKuri("bb"))
                s_SumnailSakujyo()
            End If
        End If
    End Sub

    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        If RadioButton3.Checked = True Then
            s_youshi()
            s_Haichisample()
            Label8.Text = "用紙サイズ：A4横"
            toriSuu = 4
            CheckBox4.Checked = False
            CheckBox4.Text = "自動変更"
            Panel1.AutoScroll = False
            s_formResize()

            If insatuGazo_No < 1 And tmpMax < 1 Then
                Call s_insatuCler()
            Else
                s_GazouHyoji(f_oKuri("bb"))
                s_SumnailSakujyo()
            End If
        End If

    End Sub

    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        If RadioButton4.Checked = True Then
            s_youshi()
            s_Haichisample()
            Label8.Text = "用紙サイズ：A4縦"
            toriSuu = 8
            CheckBox4.Checked = False
            CheckBox4.Text = "自動変更"
            Panel1.AutoScroll = False
            s_formResize()

            If insatuGazo_No < 1 And tmpMax < 1 Then
                Call s_insatuCler()
            Else
                s_GazouHyoji(f_oKuri("bb"))
                s_SumnailSakujyo()
            End If
        End If


    End Sub

    Private Sub RadioButton9_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton9.CheckedChanged
        If RadioButton9.Checked = True Then
            s_youshi()
            s_Haichisample()
            Label8.Text = "用紙サイズ：L判"
            toriSuu = 1
            CheckBox4.Checked = False
            CheckBox4.Text = "自動変更"
            Panel1.AutoScroll = False
            s_formResize()

            If insatuGazo_No < 1 And tmpMax < 1 Then
                Call s_insatuCler()
            Else
                s_GazouHyoji(f_oKuri("bb"))
                s_SumnailSakujyo()
            End If
        End If
    End Sub

    ''' <summary>
    ''' The old bitmap is disposed before a new one the size of PictureBox4 replaces it. The layout
    ''' icon is drawn 100 by 75 for landscape, 75 by 100 for portrait and 40 by 30 for L size.
    ''' </summary>
    Private Sub s_Haichisample()
        Dim g As Graphics
        With PictureBox4
            If .Image IsNot Nothing Then .Image.Dispose()
            .Image = New Bitmap(.Size.Width, .Size.Height)
            .SizeMode = PictureBoxSizeMode.Normal
            g = Graphics.FromImage(.Image)

        End With
        If RadioButton9.Checked = True Then        'L版
            Dim bm As New Bitmap(My.Resources.Ｌ版)
            g.DrawImage(bm, 32, 15, 40, 30)
            bm.Dispose()

        ElseIf RadioButton1.Checked = True Then    'A4横1枚
            Dim bm As New Bitmap(My.Resources.yoko1)
            g.DrawImage(bm, 5, 15, 100, 75)
            bm.Dispose()

        ElseIf RadioButton2.Checked = True Then    'A4縦1枚
            Dim bm As New Bitmap(My.Resources.tate2)
            g.DrawImage(bm, 15, 5, 75, 100)
            bm.Dispose()

        ElseIf RadioButton3.Checked = True Then  'A4横4枚取り
            Dim bm As New Bitmap(My.Resources.yoko4)
            g.DrawImage(bm, 5, 15, 100, 75)
            bm.Dispose()
        ElseIf RadioButton4.Checked = True Then     'A4縦8枚取り
            Dim bm As New Bitmap(My.Resources.tate8)
            g.DrawImage(bm, 15, 5, 75, 100)
            bm.Dispose()
        End If
        g.Dispose()

    End Sub

    ''' <summary>
    ''' This local shadows the field of the same name, so only this method's sizing uses it.
    ''' </summary>
    Private Sub s_hyojigamen()
        Dim sinKakudai As Single
        sinKakudai = TrackBar1.Value / 100
        Label9.Text = TrackBar1.Value & "%"


        PictureBox1.Refresh()

        ' Scroll is reset to the origin first so the fixed Locations below are measured from the
        ' top left of the content.
        Panel1.AutoScrollPosition = New Point(0, 0)
        ' Base page is 840 by 1184 for portrait, swapped for landscape. PictureBox3 sits 5 pixels
        ' outside PictureBox1 on each side as a frame. At 50% zoom, PictureBox1 is 415 by 587 and
        ' PictureBox3 430 by 602.
        If RadioButton2.Checked = True Or RadioButton4.Checked = True Then  'プレビュー画面に表示するpictureboxの大きさの決定　下記と理論は一緒
            PictureBox1.Location = New Point(70, 10)
            PictureBox1.Width = 840 * sinKakudai - 5
            PictureBox1.Height = 1184 * sinKakudai - 5

            PictureBox3.Location = New Point(65, 5)
            PictureBox3.Width = 840 * sinKakudai + 10
            PictureBox3.Height = 1184 * sinKakudai + 10
        ElseIf RadioButton1.Checked = True Or RadioButton3.Checked = True Then
            PictureBox1.Location = New Point(10, 10)
            PictureBox1.Width = 1184 * sinKakudai - 5
            PictureBox1.Height = 840 * sinKakudai - 5

            PictureBox3.Location = New Point(5, 5)
            PictureBox3.Width = 1184 * sinKakudai + 10
            PictureBox3.Height = 840 * sinKakudai + 10

        ElseIf RadioButton9.Checked = True Then
            PictureBox1.Location = New Point(10, 10)
            PictureBox1.Width = 500 * sinKakudai - 4
            PictureBox1.Height = 350 * sinKakudai - 1

            PictureBox3.Location = New Point(5, 5)
            PictureBox3.Width = 508 * sinKakudai + 10
            PictureBox3.Height = 356 * sinKakudai + 10
        End If

    End Sub

    ''' <summary>
    ''' Resizes first, then redraws the current sheet at the new zoom; a negative insatuGazo_No
    ''' leaves the preview empty.
    ''' </summary>
    Private Sub TrackBar1_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.ValueChanged
        s_hyojigamen()
        If insatuGazo_No < 0 Then Exit Sub
        s_GazouHyoji(insatuGazo_No)

    End Sub

    ''' <summary>
    ''' Cut lines are drawn only while CheckBox3 is checked. Each rectangle is moved in by intSize
    ''' and made 2 * intSize smaller, then scaled by the zoom. For example, intSize 4 turns a
    ''' 516-wide cell into 508.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint
        Dim Klist As RectangleF
        If CheckBox3.Checked = False Then Exit Sub

        sinKakudai = TrackBar1.Value / 100
        intSize = TrackBar2.Value

        ' Only the single-landscape layout also checks No_hyoji before drawing.
        If RadioButton1.Checked = True And No_hyoji = False Then

            e.Graphics.DrawRectangle(Pens.Brown, (56 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (1044 - intSize * 2) * sinKakudai, (768 - intSize * 2) * sinKakudai)

        ElseIf RadioButton2.Checked = True Then                  '切り取り線表示
            e.Graphics.DrawRectangle(Pens.Brown, (35 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (752 - intSize * 2) * sinKakudai, (552 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (35 + intSize) * sinKakudai, (580 + intSize) * sinKakudai, (752 - intSize * 2) * sinKakudai, (552 - intSize * 2) * sinKakudai)

        ElseIf RadioButton3.Checked = True Then                  '切り取り線表示
            ' Four cells in a 2 by 2 grid: x at 56 and 588, y at 20 and 408.
            e.Graphics.DrawRectangle(Pens.Brown, (56 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (516 - intSize * 2) * sinKakudai, (380 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (588 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (516 - intSize * 2) * sinKakudai, (380 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (56 + intSize) * sinKakudai, (408 + intSize) * sinKakudai, (516 - intSize * 2) * sinKakudai, (380 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (588 + intSize) * sinKakudai, (408 + intSize) * sinKakudai, (516 - intSize * 2) * sinKakudai, (380 - intSize * 2) * sinKakudai)
        ElseIf RadioButton4.Checked = True Then                  '切り取り線表示
            ' Eight cells in 2 columns (x 35 and 427) by 4 rows (y 20, 300, 580, 860).
            e.Graphics.DrawRectangle(Pens.Brown, (35 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (427 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (35 + intSize) * sinKakudai, (300 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (427 + intSize) * sinKakudai, (300 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (35 + intSize) * sinKakudai, (580 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (427 + intSize) * sinKakudai, (580 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (35 + intSize) * sinKakudai, (860 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
            e.Graphics.DrawRectangle(Pens.Brown, (427 + intSize) * sinKakudai, (860 + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)

        ElseIf RadioButton9.Checked = True Then '切り取り線表示
            Klist = PrintDocument1.DefaultPageSettings.PrintableArea

            ' Uses the printer's margins and printable area with X and Y swapped, so the printable
            ' area is drawn rotated: HardMarginY gives the left edge and the printable height
            ' gives the width.
            e.Graphics.DrawRectangle(Pens.Brown, (PrintDocument1.DefaultPageSettings.HardMarginY + intSize) * sinKakudai, (PrintDocument1.DefaultPageSettings.HardMarginX + intSize) * sinKakudai, (Klist.Height - intSize * 2) * sinKakudai, (PrintDocument1.DefaultPageSettings.PrintableArea.Width - intSize * 2) * sinKakudai)

        End If

    End Sub


    Private Sub TrackBar2_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TrackBar2.ValueChanged
        ' Shows the inset in millimetres as value * 0.25 * 2, negated; a value of 4 reads -2.
        ' Moving the slider also turns off the CheckBox4 auto option, then the preview is resized
        ' and redrawn.
        Label10.Text = "サイズ調整：" & TrackBar2.Value * 0.25 * 2 * (-1) & "ｍｍ"
        CheckBox4.Text = "自動変更"
        CheckBox4.Checked = False

        s_formResize()

        If insatuGazo_No < 0 Then Exit Sub
        s_GazouHyoji(insatuGazo_No)

    End Sub


End Class
