' Prints photo sheets and runs the frame picker and slide-show controls for the form. Each
' PrintPage call picks the row of strGazo_list to print from a running target number (count) and a
' static page counter. It then lays that photo, and for the 2-, 4- and 8-up layouts the photos
' numbered just below it, into fixed slots, followed by frame, file name, footer text and page
' number. The frame strip in PictureBox5 maps each 80-pixel column to an entry of f_wakuList.
' Clicking a column sets waku_Name, which every later print and redisplay reads.
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Stop request for the slide show: the stop menu item sets it, and the slide-show loop checks
    ''' it after each DoEvents, then clears it before leaving.
    ''' </summary>
    Dim teishiFlug As Boolean
    ''' <summary>
    ''' Number of pages in one print job. PrintPage keeps asking for more pages while its page
    ''' counter is below this.
    ''' </summary>
    Dim insatuMaisuu As Short
    ''' <summary>
    ''' Photo number the job starts from. PrintPage rounds it up to a whole multiple of toriSuu to
    ''' get the first sheet's last photo number.
    ''' </summary>
    Dim Start_print_N As Short
    ''' <summary>
    ''' True for a real print and False for a preview. It chooses which origin shift PrintPage
    ''' applies, because the printer and the preview treat margins differently.
    ''' </summary>
    Dim isPrint As Boolean
    ''' <summary>
    ''' Running target number kept between PrintPage calls. It is set back to 0 with the page
    ''' counter when the job ends or a page fails, so the next job starts fresh.
    ''' </summary>
    Dim count As Integer

    ''' <summary>
    ''' WithEvents lets the Handles clauses attach. RadioButton6 decides whether page numbers print,
    ''' and TextBox4 follows RadioButton7's checked state.
    ''' </summary>
    Friend WithEvents ComboBox1 As System.Windows.Forms.ComboBox
    Friend WithEvents RadioButton7 As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButton6 As System.Windows.Forms.RadioButton
    Friend WithEvents TextBox4 As System.Windows.Forms.TextBox

    ''' <summary>
    ''' Draws one sheet per call. It moves the origin, finds the row to print, and draws it in
    ''' whichever layout radio button is checked. It sets HasMorePages from the static page counter,
    ''' so the whole job's state lives in intPageNo and the count field.
    ''' </summary>
    Private Sub PrintDocument1_PrintPage(ByVal sender As Object, ByVal e As System.Drawing.Printing.PrintPageEventArgs) Handles PrintDocument1.PrintPage

        ' A local that starts at 0 on every call. When no row matches below, the sheet is built
        ' from row 0.
        Dim i As Short
        Dim j As Integer

        ''印刷領域の原点（0,0）を印刷が可能となる位置に移動
        Dim ps As PageSettings = PrintDocument1.DefaultPageSettings

        ' Real print: a shift is always applied, either the user margins or the printer's hard
        ' margins. Preview: a shift is applied only with OriginAtMargins, and then only by the
        ' margin minus the hard margin, because the preview already offsets by the margins.
        If isPrint Then
            ' Mono's printing places text in points while it places pictures in hundredths of an
            ' inch; working in points scaled by 0.72 puts both where the preview has them. Mono
            ' hands the same Graphics to every page, so the scale is set afresh on each.
            If Type.GetType("Mono.Runtime") IsNot Nothing Then
                e.Graphics.ResetTransform()
                e.Graphics.PageUnit = GraphicsUnit.Point
                e.Graphics.ScaleTransform(0.72F, 0.72F)
            End If
            '実機印刷の場合は指定なされない場合（マージン無視）
            If PrintDocument1.OriginAtMargins Then
                '印刷原点をユーザー設定値にあわせる
                e.Graphics.TranslateTransform(ps.Margins.Left * -1, ps.Margins.Top * -1)
            Else
                'プリンタのリジッドエリアの左上座標分原点を移動
                e.Graphics.TranslateTransform(ps.HardMarginX * -1, ps.HardMarginY * -1)
            End If
        Else
            'プリントプレビューの場合はマージンが常に反映される
            If PrintDocument1.OriginAtMargins Then
                'プリンタの印刷原点とマージンが反映されるプレビュー設定の差異をなくす
                e.Graphics.TranslateTransform((ps.Margins.Left - ps.HardMarginX) * -1, (ps.Margins.Top - ps.HardMarginY) * -1)
            End If
        End If
        ' Static keeps the page number across PrintPage calls. It is reset when the last page is
        ' printed or a page fails.
        Static intPageNo As Integer

        ' The page counter is 1-based. The first page is detected by intPageNo = 1 when count is
        ' seeded.
        intPageNo += 1
        'この部分でページの数を設定
        Dim nowPage As Short
        ' Rounds the start number up to the end of its sheet. With Start_print_N 5 and toriSuu 4,
        ' Ceiling(1.25) = 2, giving 8. A start of 4 stays 4.
        nowPage = CShort(Math.Ceiling(Start_print_N / toriSuu) * toriSuu)

        ' Only rows with a non-zero number in column 2 are counted, and bangouMax keeps the highest
        ' number. Every column 2 entry must convert with CInt or the page fails.
        Dim bangouSuu As Integer = 0
        Dim bangouMax As Integer = 0
        ' 配列の各行の添字に対して繰り返す
        For j = 0 To UBound(strGazo_list, 2)
            ' 配列の各要素に対して繰り返す
            If CInt(strGazo_list(2, j)) <> 0 Then
                bangouSuu = bangouSuu + 1
            End If
            If bangouMax < CInt(strGazo_list(2, j)) Then
                bangouMax = CInt(strGazo_list(2, j))
            End If
        Next j

        Dim temp_yun1 As Short

        Dim Amariho1 As Short
        ' Splits the numbered photos into full sheets of toriSuu, counted from the first printed
        ' sheet, and a remainder. For example, bangouSuu 10 with toriSuu 4 and nowPage 8 gives 1
        ' full page (sheet 2) and 2 photos left over.
        temp_yun1 = CShort((bangouSuu - nowPage + toriSuu) \ toriSuu)
        Amariho1 = CShort(bangouSuu Mod toriSuu)

        ' count is nowPage on the first page and grows by toriSuu on each page after it. With
        ' nowPage 4 and toriSuu 2 it is 4, then 6, and i becomes the row whose number (column 2)
        ' is count, which is the last photo of that page. If no row holds that number, i stays 0.
        count = count + If(intPageNo = 1, nowPage, toriSuu)
        For j = 0 To UBound(strGazo_list, 2)
            ' Pages up to temp_yun1 are full sheets, found by the exact number count.
            If intPageNo <= temp_yun1 Then
                If count = CInt(strGazo_list(2, j)) Then i = CShort(j) : Exit For
            Else
                ' Pages past the full sheets print the leftover photos, ending at the highest
                ' number. The search runs from the last row back, so a duplicate highest number
                ' picks its last row. With no remainder, i stays 0.
                If Amariho1 > 0 Then
                    For jj As Integer = UBound(strGazo_list, 2) To 0 Step -1
                        If CInt(strGazo_list(2, jj)) = bangouMax Then i = CShort(jj) : Exit For
                    Next jj
                    Exit For
                End If
            End If
        Next j

        ' Every coordinate below is multiplied by this. At 1 the positions and sizes are used as
        ' written.
        sinKakudai = 1
        '何番目の画像か？
        '画像に付加する余白
        intSize = CShort(TrackBar2.Value)

        'この部分で印刷
        Dim fo As New Font("MS UI Gothic", 9)
        ' Footer baselines. y2 serves the RadioButton9, RadioButton1 and 4-up layouts, and y1 the
        ' taller 2-up and 8-up layouts.
        Dim brush1 As New SolidBrush(Color.DarkBlue)
        Dim y1 As Integer = 1137
        Dim y2 As Integer = 791

        ' Any failure below goes to the Catch: a missing frame file, a resource that is not an
        ' image, or a non-numeric column.
        Try
            ''''用紙設定を取得する
            If RadioButton9.Checked = True Then
                ' Small-sheet layout in a 500 by 350 area. The photo is fitted against the hard
                ' margins and the printable area instead of fixed offsets.
                Dim marginX As Integer = CInt(PrintDocument1.DefaultPageSettings.HardMarginX)
                Dim marginY As Integer = CInt(PrintDocument1.DefaultPageSettings.HardMarginY)
                Dim areaWidth As Integer = CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Width)
                Dim areaHeight As Integer = CInt(PrintDocument1.DefaultPageSettings.PrintableArea.Height)
                '次に画像の大きさ（Orijinarサイズ）
                Dim gX As Single = CInt(strGazo_list(5, i)) / 2.088
                Dim gY As Single = CInt(strGazo_list(6, i)) / 2.194
                '次に画像の大きさ（作成サイズ）
                Dim gW As Single = CInt(strGazo_list(3, i)) / 2.088
                Dim gH As Single = CInt(strGazo_list(4, i)) / 2.194

                ' A missing photo file only skips the photo. The frame and footer text still print
                ' on the sheet.
                If System.IO.File.Exists(d_Path + "\" + strGazo_list(0, i)) Then
                    Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, i)))
                    ' Or does not short-circuit, so column 7 is parsed as a Single even when
                    ' ghenkei_Flug is True. Values from 1.25 to 1.65 fill the whole slot, and
                    ' others use the stored offset and size.
                    If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, i)) > 1.65 OrElse Single.Parse(strGazo_list(7, i)) < 1.25) Then

                        ' Keeps the stored offset and shrinks the stored size by the inset on both
                        ' sides. It also shrinks by how far the printable area falls short of 500
                        ' by 350.
                        e.Graphics.DrawImage(gazoBmp, (marginX + intSize + gX) * sinKakudai, (marginY + intSize + gY) * sinKakudai, (gW - intSize * 2 - (500 - areaWidth)) * sinKakudai, (gH - intSize * 2 - (350 - areaHeight)) * sinKakudai)
                    Else
                        ' Fills the slot inside the hard margins. With intSize 10 and marginX 12,
                        ' the width is 500 - 20 - 24 = 456.
                        e.Graphics.DrawImage(gazoBmp, (marginX + intSize) * sinKakudai, (marginY + intSize) * sinKakudai, (500 - intSize * 2 - marginX * 2) * sinKakudai, (350 - intSize * 2 - marginY * 2) * sinKakudai)
                    End If
                    gazoBmp.Dispose()
                End If
                '枠の設定
                'No.0
                If waku_Name = "枠なし_99" Then
                ElseIf waku_Name.StartsWith("areaWidth") Then
                    ' "枠なし_99" means no frame, names starting with "areaWidth" go through getImage, and
                    ' anything else is opened as a file path. The frame is drawn after the photo,
                    ' over the whole slot, without the intSize inset.
                    Dim wakuBmp As New Bitmap(getImage(waku_Name))
                    e.Graphics.DrawImage(wakuBmp, marginX * sinKakudai, marginY * sinKakudai, (500 - marginX * 2) * sinKakudai, (350 - marginY * 2) * sinKakudai)
                    wakuBmp.Dispose()
                Else
                    Dim wakuBmp As New Bitmap(waku_Name)
                    e.Graphics.DrawImage(wakuBmp, marginX * sinKakudai, marginY * sinKakudai, (500 - marginX * 2) * sinKakudai, (350 - marginY * 2) * sinKakudai)
                    wakuBmp.Dispose()
                End If
                'ファイル名の印刷
                If CheckBox1.Checked = True Then
                    ' The file name is drawn at the photo's top-left, the same point the offset
                    ' draw uses.
                    e.Graphics.DrawString(strGazo_list(0, i), fo, brush1, (marginX + intSize + gX) * sinKakudai, (marginY + intSize + gY) * sinKakudai)
                End If
                '校正日付、（校正者印）
                e.Graphics.DrawString(TextBox1.Text, fo, brush1, 350 * sinKakudai, y2 * sinKakudai)
                '固定文字
                e.Graphics.DrawString(TextBox2.Text, fo, brush1, 40 * sinKakudai, y2 * sinKakudai)
            ElseIf RadioButton1.Checked = True Then

                ' One photo per A4 sheet in a slot at (56, 20) of 1044 by 768. Stored columns 3 to
                ' 6 are used without scaling.
                If System.IO.File.Exists(d_Path + "\" + strGazo_list(0, i)) Then
                    Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, i)))
                    If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, i)) > 1.65 OrElse Single.Parse(strGazo_list(7, i)) < 1.25) Then

                        ' The photo is placed at the slot origin plus its stored offset and the
                        ' inset, and sized to its stored size minus twice the inset.
                        e.Graphics.DrawImage(gazoBmp, (56 + intSize + CInt(strGazo_list(5, i))) * sinKakudai, (20 + intSize + CInt(strGazo_list(6, i))) * sinKakudai, (CInt(strGazo_list(3, i)) - intSize * 2) * sinKakudai, (CInt(strGazo_list(4, i)) - intSize * 2) * sinKakudai)
                    Else
                        'A4サイズ=1160×820
                        e.Graphics.DrawImage(gazoBmp, (56 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (1044 - intSize * 2) * sinKakudai, (768 - intSize * 2) * sinKakudai)
                    End If
                    gazoBmp.Dispose()
                End If
                '枠の設定	
                'No.1
                If waku_Name = "枠なし_99" Then
                ElseIf waku_Name.StartsWith("w") Then
                    Dim wakuBmp As New Bitmap(getImage(waku_Name))
                    ' The frame covers the whole slot, so it sits over the photo's inset edge.
                    e.Graphics.DrawImage(wakuBmp, 56 * sinKakudai, 20 * sinKakudai, 1044 * sinKakudai, 768 * sinKakudai)
                    wakuBmp.Dispose()
                Else
                    Dim wakuBmp As New Bitmap(waku_Name)
                    e.Graphics.DrawImage(wakuBmp, 56 * sinKakudai, 20 * sinKakudai, 1044 * sinKakudai, 768 * sinKakudai)
                    wakuBmp.Dispose()
                End If

                'ファイル名の印刷
                If CheckBox1.Checked = True Then
                    e.Graphics.DrawString(strGazo_list(0, i), fo, brush1, (56 + intSize + CInt(strGazo_list(5, i))) * sinKakudai, (20 + intSize + CInt(strGazo_list(6, i))) * sinKakudai)
                End If
                '枠外への印刷
                '校正日付、（校正者印）
                e.Graphics.DrawString(TextBox1.Text, fo, brush1, 960 * sinKakudai, y2 * sinKakudai)
                '固定文字
                e.Graphics.DrawString(TextBox2.Text, fo, brush1, 40 * sinKakudai, y2 * sinKakudai)
                'ページ数の印刷
                If RadioButton6.Checked = True Then
                    ' The page number is the job's page counter, not the photo number, printed as
                    ' "-3-" for the third page.
                    e.Graphics.DrawString("-" & intPageNo & "-", fo, brush1, 570 * sinKakudai, y2 * sinKakudai)
                End If
            ElseIf RadioButton2.Checked = True Then

                ' 2-up layout. temp_yun is how many slots the loop below walks, derived from the
                ' number of the sheet's last photo.
                Dim temp_yun As Short = f_kai2(CInt(strGazo_list(2, i)))

                Dim a_temp As Short = 0
                ' Slots are filled from temp_yun down to 1 with numbers counting down from row i's
                ' number. With number 8 and temp_yun 2, slot 2 gets 8 and slot 1 gets 7. If a
                ' number has no row, a_temp does not advance, so that slot stays empty and the
                ' next slot looks for the same number again.
                For ii As Short = temp_yun To 1 Step -1

                    For j = 0 To UBound(strGazo_list, 2)
                        ' 配列の各要素に対して繰り返す
                        If CInt(strGazo_list(2, i)) - a_temp = CInt(strGazo_list(2, j)) Then
                            ' Inside the match, row j is the photo for slot ii, while i stays the
                            ' sheet's last photo.
                            If System.IO.File.Exists(d_Path + "\" + strGazo_list(0, j)) Then
                                Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, j)))
                                If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, j)) > 1.65 OrElse Single.Parse(strGazo_list(7, j)) < 1.25) Then
                                    ' Same stored offset and size as the single layouts, scaled by
                                    ' 0.72 and rounded with CInt before the inset is taken off.
                                    e.Graphics.DrawImage(gazoBmp, (f_jYun2X(ii) + intSize + CInt(CDbl(strGazo_list(5, j)) * 0.72)) * sinKakudai, (f_jYun2Y(ii) + intSize + CInt(CDbl(strGazo_list(6, j)) * 0.72)) * sinKakudai, (CInt(CDbl(strGazo_list(3, j)) * 0.72) - intSize * 2) * sinKakudai, (CInt(CDbl(strGazo_list(4, j)) * 0.72) - intSize * 2) * sinKakudai)
                                Else
                                    ' The fill case uses the 752 by 552 slot that the frame below
                                    ' also covers.
                                    e.Graphics.DrawImage(gazoBmp, (f_jYun2X(ii) + intSize) * sinKakudai, (f_jYun2Y(ii) + intSize) * sinKakudai, (752 - intSize * 2) * sinKakudai, (552 - intSize * 2) * sinKakudai)
                                End If
                                gazoBmp.Dispose()
                            End If
                            '枠の設定(No.2)
                            If waku_Name = "枠なし_99" Then
                            ElseIf waku_Name.StartsWith("w") Then
                                Dim wakuBmp As New Bitmap(getImage(waku_Name))
                                e.Graphics.DrawImage(wakuBmp, f_jYun2X(ii) * sinKakudai, f_jYun2Y(ii) * sinKakudai, 752 * sinKakudai, 552 * sinKakudai)
                                wakuBmp.Dispose()
                            Else
                                Dim wakuBmp As New Bitmap(waku_Name)
                                e.Graphics.DrawImage(wakuBmp, f_jYun2X(ii) * sinKakudai, f_jYun2Y(ii) * sinKakudai, 752 * sinKakudai, 552 * sinKakudai)
                                wakuBmp.Dispose()
                            End If

                            If CheckBox1.Checked = True Then
                                e.Graphics.DrawString(strGazo_list(0, j), fo, brush1, (f_jYun2X(ii) + intSize + CInt(CDbl(strGazo_list(5, j)) * 0.72)) * sinKakudai, (f_jYun2Y(ii) + intSize + CInt(CDbl(strGazo_list(6, j)) * 0.72)) * sinKakudai)
                            End If
                            ' Advances only after a match, so the next slot asks for the next
                            ' lower number.
                            a_temp = a_temp + 1
                            Exit For
                        End If
                    Next j            'i:元画像 j:枠の数 a_temp:余網掛けの数（ランダム配列も見る必要有）
                Next ii
                '*********************以下枠外への印刷
                '校正日付、（校正者印）
                e.Graphics.DrawString(TextBox1.Text, fo, brush1, 680 * sinKakudai, y1 * sinKakudai)
                '固定文字
                e.Graphics.DrawString(TextBox2.Text, fo, brush1, 40 * sinKakudai, y1 * sinKakudai)
                'ページ印刷
                If RadioButton6.Checked = True Then
                    ' The 2-up footer sits on y1 with the page number at x 400, unlike the y2
                    ' footers of the other layouts.
                    e.Graphics.DrawString("-" & intPageNo & "-", fo, brush1, 400 * sinKakudai, y1 * sinKakudai)
                End If
            ElseIf RadioButton3.Checked = True Then

                ' 4-up layout, with f_kai4 and the f_jYunX/f_jYunY slot origins. The countdown is
                ' the same as in the 2-up loop.
                Dim temp_yun As Short = f_kai4(CInt(strGazo_list(2, i)))

                Dim a_temp As Short = 0
                '4面取り
                For ii As Short = temp_yun To 1 Step -1

                    For j = 0 To UBound(strGazo_list, 2)
                        ' 配列の各要素に対して繰り返す
                        If CInt(strGazo_list(2, i)) - a_temp = CInt(strGazo_list(2, j)) Then
                            If System.IO.File.Exists(d_Path + "\" + strGazo_list(0, j)) Then
                                Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, j)))
                                If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, j)) > 1.65 OrElse Single.Parse(strGazo_list(7, j)) < 1.25) Then
                                    ' Stored geometry scaled by 0.494. The fill case uses a 516 by
                                    ' 380 slot.
                                    e.Graphics.DrawImage(gazoBmp, (f_jYunX(ii) + intSize + CInt(CDbl(strGazo_list(5, j)) * 0.494)) * sinKakudai, (f_jYunY(ii) + intSize + CInt(CDbl(strGazo_list(6, j)) * 0.494)) * sinKakudai, (CInt(CDbl(strGazo_list(3, j)) * 0.494) - intSize * 2) * sinKakudai, (CInt(CDbl(strGazo_list(4, j)) * 0.494) - intSize * 2) * sinKakudai)
                                Else
                                    e.Graphics.DrawImage(gazoBmp, (f_jYunX(ii) + intSize) * sinKakudai, (f_jYunY(ii) + intSize) * sinKakudai, (516 - intSize * 2) * sinKakudai, (380 - intSize * 2) * sinKakudai)
                                End If
                                gazoBmp.Dispose()
                            End If
                            '枠の設定(No.3)
                            If waku_Name = "枠なし_99" Then
                            ElseIf waku_Name.StartsWith("w") Then
                                Dim wakuBmp As New Bitmap(getImage(waku_Name))
                                e.Graphics.DrawImage(wakuBmp, f_jYunX(ii) * sinKakudai, f_jYunY(ii) * sinKakudai, 516 * sinKakudai, 380 * sinKakudai)
                                wakuBmp.Dispose()
                            Else
                                Dim wakuBmp As New Bitmap(waku_Name)
                                e.Graphics.DrawImage(wakuBmp, f_jYunX(ii) * sinKakudai, f_jYunY(ii) * sinKakudai, 516 * sinKakudai, 380 * sinKakudai)
                                wakuBmp.Dispose()
                            End If

                            If CheckBox1.Checked = True Then
                                e.Graphics.DrawString(strGazo_list(0, j), fo, brush1, (f_jYunX(ii) + intSize + CInt(CDbl(strGazo_list(5, j)) * 0.494)) * sinKakudai, (f_jYunY(ii) + intSize + CInt(CDbl(strGazo_list(6, j)) * 0.494)) * sinKakudai)
                            End If
                            a_temp = a_temp + 1
                            Exit For
                        End If
                    Next j
                Next ii

                '*********************以下枠外への印刷
                '校正日付、（校正者印）
                e.Graphics.DrawString(TextBox1.Text, fo, brush1, 960 * sinKakudai, y2 * sinKakudai)
                '固定文字
                e.Graphics.DrawString(TextBox2.Text, fo, brush1, 40 * sinKakudai, y2 * sinKakudai)
                'ページ印刷
                If RadioButton6.Checked = True Then
                    e.Graphics.DrawString("-" & intPageNo & "-", fo, brush1, 570 * sinKakudai, y2 * sinKakudai)
                End If
            ElseIf RadioButton4.Checked = True Then

                ' 8-up layout, with f_kai8 and the f_jYun8X/f_jYun8Y origins, using 368 by 272
                ' slots and the same countdown.
                Dim temp_yun As Short = f_kai8(CInt(strGazo_list(2, i)))

                Dim a_temp As Short = 0
                '8面取り
                For ii As Short = temp_yun To 1 Step -1

                    For j = 0 To UBound(strGazo_list, 2)
                        ' 配列の各要素に対して繰り返す
                        If CInt(strGazo_list(2, i)) - a_temp = CInt(strGazo_list(2, j)) Then
                            If System.IO.File.Exists(d_Path + "\" + strGazo_list(0, j)) Then
                                Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, j)))
                                If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, j)) > 1.65 OrElse Single.Parse(strGazo_list(7, j)) < 1.25) Then
                                    ' Stored geometry scaled by 0.354 before the inset is
                                    ' subtracted.
                                    e.Graphics.DrawImage(gazoBmp, (f_jYun8X(ii) + intSize + CInt(CDbl(strGazo_list(5, j)) * 0.354)) * sinKakudai, (f_jYun8Y(ii) + intSize + CInt(CDbl(strGazo_list(6, j)) * 0.354)) * sinKakudai, (CInt(CDbl(strGazo_list(3, j)) * 0.354) - intSize * 2) * sinKakudai, (CInt(CDbl(strGazo_list(4, j)) * 0.354) - intSize * 2) * sinKakudai)
                                Else
                                    e.Graphics.DrawImage(gazoBmp, (f_jYun8X(ii) + intSize) * sinKakudai, (f_jYun8Y(ii) + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
                                End If
                                gazoBmp.Dispose()
                            End If
                            '枠の設定(No.3)
                            If waku_Name = "枠なし_99" Then
                            ElseIf waku_Name.StartsWith("w") Then
                                Dim wakuBmp As New Bitmap(getImage(waku_Name))
                                e.Graphics.DrawImage(wakuBmp, f_jYun8X(ii) * sinKakudai, f_jYun8Y(ii) * sinKakudai, 368 * sinKakudai, 272 * sinKakudai)
                                wakuBmp.Dispose()
                            Else
                                Dim wakuBmp As New Bitmap(waku_Name)
                                e.Graphics.DrawImage(wakuBmp, f_jYun8X(ii) * sinKakudai, f_jYun8Y(ii) * sinKakudai, 368 * sinKakudai, 272 * sinKakudai)
                                wakuBmp.Dispose()
                            End If

                            If CheckBox1.Checked = True Then
                                e.Graphics.DrawString(strGazo_list(0, j), fo, brush1, (f_jYun8X(ii) + intSize + CInt(CDbl(strGazo_list(5, j)) * 0.354)) * sinKakudai, (f_jYun8Y(ii) + intSize + CInt(CDbl(strGazo_list(6, j)) * 0.354)) * sinKakudai)
                            End If
                            a_temp = a_temp + 1

                            Exit For
                        End If
                    Next j
                Next ii

                '*********************以下枠外への印刷
                '校正日付、（校正者印）
                e.Graphics.DrawString(TextBox1.Text, fo, brush1, 680 * sinKakudai, y1 * sinKakudai)
                '固定文字
                e.Graphics.DrawString(TextBox2.Text, fo, brush1, 40 * sinKakudai, y1 * sinKakudai)
                'ページ印刷
                If RadioButton6.Checked = True Then
                    e.Graphics.DrawString("-" & intPageNo & "-", fo, brush1, 400 * sinKakudai, y1 * sinKakudai)
                End If
            End If

            ' The font and brush are disposed on both the normal and the Catch path, since each
            ' call creates new ones.
            fo.Dispose()
            brush1.Dispose()

            ' With insatuMaisuu 3, pages 1 and 2 request another call. Page 3 ends the job and
            ' resets both counters for the next job.
            If intPageNo < insatuMaisuu Then
                e.HasMorePages = True
            Else
                e.HasMorePages = False
                intPageNo = 0
                count = 0
            End If
        Catch ex As Exception
            ' HasMorePages is not set here, so the job stops after the failing page. The counters
            ' reset so a retry starts at page 1.
            fo.Dispose()
            brush1.Dispose()
            intPageNo = 0
            count = 0
            MessageBox.Show(Err.Description)
        End Try

    End Sub


    ''' <summary>
    ''' Redraws the current photo so the file-name option shows on screen right away.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged
        s_GazouHyoji(insatuGazo_No)
    End Sub
    ''' <summary>
    ''' TextBox4 can be edited only while RadioButton7 is checked.
    ''' </summary>
    Private Sub RadioButton7_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton7.CheckedChanged
        If RadioButton7.Checked = True Then
            TextBox4.Enabled = True
        Else
            TextBox4.Enabled = False
        End If
    End Sub

    ''' <summary>
    ''' Slide show: steps through sheets with a delay until the sheet holding tmpMax is reached or
    ''' stop is requested. The loop runs on the UI thread, so DoEvents is what lets the stop menu
    ''' item run between steps.
    ''' </summary>
    Private Sub 自動閲覧スタートToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 自動閲覧スタートToolStripMenuItem.Click
        Dim i As Short

        ' Needs a current photo number of at least 1 to start.
        If insatuGazo_No < 1 Then Exit Sub
        teishiFlug = False

        ' Shows the photo that f_oKuri("bb") returns before the loop begins stepping.
        Call s_GazouHyoji(f_oKuri("bb"))
        For i = 0 To UBound(strGazo_list, 2)
            ' Processes pending clicks so a stop request set during the previous step is seen
            ' below.
            Application.DoEvents()
            If teishiFlug = True Then
                teishiFlug = False

                Exit Sub
            End If
            ' The check after this call ends the show on the last sheet. With insatuGazo_No 5,
            ' tmpMax 8 and toriSuu 4, both round up to sheet 2, so the loop exits.
            Call s_SumnailSakujyo()
            If Math.Ceiling(insatuGazo_No / toriSuu) = Math.Ceiling(tmpMax / toriSuu) Then
                Exit Sub
            Else
                Application.DoEvents()
                ' Delay per step taken from the combo text: 500 ms or 3000 ms for the two named
                ' choices, and 1500 ms for anything else.
                If ToolStripComboBox1.Text = "閲覧時間(早)" Then
                    System.Threading.Thread.Sleep(500)
                ElseIf ToolStripComboBox1.Text = "閲覧時間(遅い)" Then
                    System.Threading.Thread.Sleep(3000)
                Else
                    System.Threading.Thread.Sleep(1500)
                End If
            End If
            ' Advances to the photo that f_oKuri("f") returns. The loop bound of the row count
            ' caps the number of steps even if the sheet check never matches.
            Call s_GazouHyoji(f_oKuri("f"))
        Next i
    End Sub
    ''' <summary>
    ''' Only sets the flag; the slide-show loop sees it on its next DoEvents pass.
    ''' </summary>
    Private Sub 停止ToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles 停止ToolStripMenuItem.Click
        teishiFlug = True
    End Sub
    ''' <summary>
    ''' Colour is turned on only when the printer reports colour support. Otherwise the combo text
    ''' is changed and the page settings stay black and white.
    ''' </summary>
    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        If ComboBox1.Text = "カラー印刷" Then
            'カラー印刷許可
            If PrintDocument1.PrinterSettings.SupportsColor = True Then
                PrintDocument1.DefaultPageSettings.Color = True
            Else
                ' This text matches neither option, so a later change event leaves the colour
                ' setting as it is.
                ComboBox1.Text = "カラー印刷できません"
                PrintDocument1.DefaultPageSettings.Color = False
            End If
        ElseIf ComboBox1.Text = "白黒印刷" Then
            '黒印刷許可
            PrintDocument1.DefaultPageSettings.Color = False
        End If
    End Sub

    ''' <summary>
    ''' Opens the 75-pixel frame strip and draws it with the current mark. Closing only collapses
    ''' the panel to height 0 and keeps the strip image.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(sender As Object, e As EventArgs) Handles CheckBox2.CheckedChanged
        If CheckBox2.Checked = True Then
            Panel5.Height = 75
            CheckBox2.Text = "額閉る"
            Call s_wakuhyoji()
            Call s_Wakumark()
        Else
            Panel5.Height = 0
            CheckBox2.Text = "額表示"
        End If
    End Sub

#Region "額"
    ''' <summary>
    ''' Set on MouseDown because the Click event carries no position. It is read as waku_X \ 80 to
    ''' find the column.
    ''' </summary>
    Dim waku_X As Integer '額の帯を押した X 位置

    ''' <summary>
    ''' 名前が w で始まる額の画像を My.Resources から返す
    ''' </summary>
    Private Function getImage(ByVal wakuMei As String) As Image
        ' Looks the name up in the project resources. ResourceManager.GetObject returns Nothing
        ' for an unknown name.
        Return CType(My.Resources.ResourceManager.GetObject(wakuMei, My.Resources.Culture), Image)
    End Function

    ''' <summary>
    ''' 額の帯に並ぶ名前：枠なし_99 の後にリソースの額（w で始まる名前）
    ''' </summary>
    Private Function f_wakuList() As List(Of String)
        ' Index k in this list matches strip column k, from x = 80k to 80k + 79. Both the strip
        ' drawing and click lookup depend on this order.
        Dim wakuList As New List(Of String)
        For Each de As System.Collections.DictionaryEntry In My.Resources.ResourceManager.GetResourceSet(Globalization.CultureInfo.CurrentUICulture, True, True)
            If CStr(de.Key).StartsWith("w") And TypeOf de.Value Is Image Then wakuList.Add(CStr(de.Key))
        Next
        ' Sorting before inserting the no-frame entry keeps it at index 0 and the rest in name
        ' order.
        wakuList.Sort()
        wakuList.Insert(0, "枠なし_99")
        Return wakuList
    End Function

    '額の帯（PictureBox5）に 80 ピクセルごとに額を描く
    Public Sub s_wakuhyoji()
        Dim wakuList As List(Of String) = f_wakuList()
        Dim g As Graphics
        Dim fnt As New Font("MS UI Gothic", 9)

        ' One 80-pixel column per list entry. A fresh bitmap replaces the strip image, so the
        ' drawing persists when the control repaints.
        PictureBox5.Width = 80 * wakuList.Count
        PictureBox5.Image = New Bitmap(PictureBox5.Width, PictureBox5.Height)
        g = Graphics.FromImage(PictureBox5.Image)
        ' Column 0 shows only text; columns from 1 get a white 70 by 36 box, the frame image and
        ' its name below it.
        g.DrawString("枠なし", fnt, Brushes.Black, 15, 15)
        For i As Integer = 1 To wakuList.Count - 1
            g.FillRectangle(Brushes.White, 80 * i + 5, 3, 70, 36)
            g.DrawImage(getImage(wakuList(i)), 80 * i + 5, 3, 70, 36)
            g.DrawString(wakuList(i), fnt, Brushes.Black, 80 * i + 5, 41)
        Next
        fnt.Dispose()
        g.Dispose()
    End Sub

    '選んでいる額に印を付ける（再描画で消えるのでスクロールのたびに呼ぶ）
    Public Sub s_Wakumark()
        ' A frame chosen from a file is not in the list, so idx is -1 and no mark is drawn.
        Dim idx As Integer = f_wakuList().IndexOf(waku_Name)
        ' The mark is drawn with CreateGraphics and is not kept in the image. Refresh clears the
        ' old mark before the new one is drawn.
        PictureBox5.Refresh()
        If idx < 0 Then Exit Sub
        Dim g As Graphics = PictureBox5.CreateGraphics()
        Dim Mpen As New Pen(Color.Red, 2)
        ' The red box spans column idx from x = 80 * idx + 2, about 76 wide, around the thumbnail
        ' and its name.
        g.DrawRectangle(Mpen, 80 * idx + 2, 1, 76, 54)
        Mpen.Dispose()
        g.Dispose()
    End Sub

    ''' <summary>
    ''' Stores the press position for the Click handler that follows.
    ''' </summary>
    Private Sub PictureBox5_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox5.MouseDown
        waku_X = e.X
    End Sub

    Private Sub PictureBox5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PictureBox5.Click
        Dim wakuList As List(Of String) = f_wakuList()
        ' Clicks right of the last column are ignored. With X 165 the column is 165 \ 80 = 2.
        If waku_X \ 80 >= wakuList.Count Then Exit Sub
        waku_Name = wakuList(waku_X \ 80)
        s_Wakumark()
        If insatuGazo_No > 0 Then s_GazouHyoji(insatuGazo_No)
    End Sub

    Private Sub Panel5_Scroll(ByVal sender As Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles Panel5.Scroll
        s_Wakumark()
    End Sub

    '額の画像ファイルを選ぶ
    Private Sub Button19_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button19.Click
        OpenFileDialog1.FileName = ""
        ' The name is cleared first so the dialog opens without the previous choice. Cancel leaves
        ' the frame unchanged.
        If OpenFileDialog1.ShowDialog() <> Windows.Forms.DialogResult.OK Then Exit Sub
        ' A full file path goes into waku_Name; PrintPage opens such names as files.
        waku_Name = OpenFileDialog1.FileName
        s_Wakumark()
        If insatuGazo_No > 0 Then s_GazouHyoji(insatuGazo_No)
    End Sub
#End Region

End Class
