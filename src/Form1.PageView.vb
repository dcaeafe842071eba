' Draws an on-screen preview of one print page into a fresh bitmap on PictureBox1, using the
' layout chosen by the radio buttons: free placement, one image per sheet, or two, four or eight
' images per sheet. The row for the requested page is found in strGazo_list by matching column 2.
' Its image file is loaded from d_Path and scaled by the zoom from TrackBar1, then an optional
' frame from waku_Name and the TextBox1/TextBox2 texts are drawn over it. For multi-image sheets,
' f_kai2/f_kai4/f_kai8 turn a page number into a slot on the sheet, and the f_jYun*X/Y functions
' turn that slot into a top-left position. Nothing is drawn until startFlug is True, and the
' button and text-change handlers below re-run the preview for insatuGazo_No.
Imports System.IO
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Folder that holds the image files named in column 0 of strGazo_list; each file is checked
    ''' with File.Exists and then opened from here.
    ''' </summary>
    Public d_Path As String  '表示・印刷ボタン押下数データパス
    ''' <summary>
    ''' While False, s_GazouHyoji returns before touching the picture box, so no preview is drawn
    ''' before this is set.
    ''' </summary>
    Private startFlug As Boolean  '初期起動フラグ
    ''' <summary>
    ''' The sentinel "枠なし_99" means no frame overlay. A name starting with "w" is loaded through
    ''' getImage; any other value is opened directly as a bitmap file path.
    ''' </summary>
    Public waku_Name As String = "枠なし_99"
    ''' <summary>
    ''' When True, every image is drawn at the position and size stored in its row instead of
    ''' filling its whole slot, whatever its column 7 value is.
    ''' </summary>
    Private ghenkei_Flug As Boolean
    ''' <summary>
    ''' Set on each successful render to the column 0 file name of the matched row.
    ''' </summary>
    Public GazosaveName As String '各種データ非表示ボタン押下時に本文ファイル名

    ''' <summary>
    ''' TextBox1 and TextBox2 texts are drawn on the preview, TextBox3 receives the "current/total"
    ''' counter, and CheckBox1 decides whether each image's file name is drawn over it.
    ''' </summary>
    Friend WithEvents TextBox1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBox3 As System.Windows.Forms.TextBox
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox

#Region "画像表示処理"
    ''' <summary>
    ''' insatu_N is the print order number to preview, compared against column 2. The whole bitmap
    ''' is rebuilt on every call, so callers can simply call it again after any setting changes.
    ''' </summary>
    Public Sub s_GazouHyoji(ByVal insatu_N As Integer)
        Dim mojiHaichi As Integer '名前配置の高さ
        Dim naiyouHaichi As Integer
        Dim gazo_No As Int16
        Dim fnt As System.Drawing.Font
        Dim myBrush As SolidBrush
        Dim gra As Graphics
        Dim areaWidth, areaHeight As Integer '印刷可能な領域の幅と高さ
        Dim marginX, marginY As Integer '原点（プリンタの余白）
        Dim gX, gY As Single '写真の位置（1枚取りの値をL判に換算）
        Dim gW, gH As Single '写真の大きさ（同上）


        ' Return before any drawing work while startup is not finished.
        If startFlug = False Then
            Exit Sub
        End If
        ' TrackBar1 holds a percentage, so 150 gives a zoom of 1.5. Every coordinate below is
        ' multiplied by it. intSize is an inset in pixels taken off each side of an image (hence
        ' intSize * 2 on widths and heights).
        sinKakudai = TrackBar1.Value / 100
        intSize = TrackBar2.Value

        ' The label font scales with the zoom too, e.g. 9 * 1.5 = 13.5 points.
        fnt = New System.Drawing.Font("MS UI Gothic", 9 * sinKakudai)
        myBrush = New SolidBrush(Color.DarkBlue)
        '表示処理 プリントで印刷します

        With PictureBox1
            ' The old preview bitmap is disposed before it is replaced, and the new one matches
            ' the control size. Because of this, the early return just below still leaves a blank
            ' preview.
            If .Image IsNot Nothing Then .Image.Dispose()
            .Image = New Bitmap(.Size.Width, .Size.Height)
            .SizeMode = PictureBoxSizeMode.Normal
            gra = Graphics.FromImage(.Image)
        End With

        ' A zero or negative page number means nothing to show: the preview stays blank and the
        ' counter reads "0/0".
        If insatu_N <= 0 Then
            TextBox3.Text = "0/0"
            Exit Sub
        End If
        Try
            'データ読込し、一致するデータページ数を取得
            tmpMax = 0
            ' One pass does two jobs. tmpMax becomes the highest order number among rows whose
            ' column 1 is 1. gazo_No becomes the last row whose order number equals insatu_N, and
            ' it stays at row 0 if no row matches.
            For i As Int16 = 0 To UBound(strGazo_list, 2)
                If tmpMax < CInt(strGazo_list(2, i)) And CInt(strGazo_list(1, i)) = 1 Then
                    tmpMax = CInt(strGazo_list(2, i))
                End If
                If insatu_N = CInt(strGazo_list(2, i)) Then
                    gazo_No = i
                End If
            Next i
            ' The counter is given in sheets for the multi-image layouts. Example: page 5 of 10 in
            ' the four-per-sheet layout shows Ceiling(5/4)/Ceiling(10/4) = "2/3". If none of these
            ' buttons is checked, TextBox3 keeps its old text.
            If RadioButton1.Checked Or RadioButton9.Checked Then
                TextBox3.Text = CStr(insatu_N) + "/" + CStr(tmpMax)
            ElseIf RadioButton2.Checked Then
                TextBox3.Text = CStr(Math.Ceiling(insatu_N / 2)) + "/" + CStr(Math.Ceiling(tmpMax / 2))
            ElseIf RadioButton3.Checked Then
                TextBox3.Text = CStr(Math.Ceiling(insatu_N / 4)) + "/" + CStr(Math.Ceiling(tmpMax / 4))
            ElseIf RadioButton4.Checked Then
                TextBox3.Text = CStr(Math.Ceiling(insatu_N / 8)) + "/" + CStr(Math.Ceiling(tmpMax / 8))
            End If

            ' Text baselines: naiyouHaichi is used by the two- and eight-per-sheet layouts, and
            ' mojiHaichi by the one- and four-per-sheet layouts.
            naiyouHaichi = 1137
            mojiHaichi = 791
            GazosaveName = strGazo_list(0, gazo_No)


            ' Free layout. The origin is the printer's hard margin, and the stored row geometry is
            ' rescaled by 2.088 horizontally and 2.194 vertically. For example, the one-per-sheet
            ' area of 1044 x 768 becomes 1044/2.088 = 500 by 768/2.194 ≈ 350, which matches the
            ' 500 x 350 used for the frame below.
            If RadioButton9.Checked Then
                '原点確定
                marginX = PrintDocument1.DefaultPageSettings.HardMarginX
                marginY = PrintDocument1.DefaultPageSettings.HardMarginY
                '印刷可能領域取得
                areaWidth = PrintDocument1.DefaultPageSettings.PrintableArea.Width
                areaHeight = PrintDocument1.DefaultPageSettings.PrintableArea.Height
                '本文の座標はフリー用なので、指定の値を変換
                gX = CInt(strGazo_list(5, gazo_No)) / 2.088
                gY = CInt(strGazo_list(6, gazo_No)) / 2.194
                gW = CInt(strGazo_list(3, gazo_No)) / 2.088
                gH = CInt(strGazo_list(4, gazo_No)) / 2.194

                If File.Exists(d_Path & "\" & strGazo_list(0, gazo_No)) Then
                    Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, gazo_No)))
                    ' Stored geometry is used when ghenkei_Flug is set or column 7 falls outside
                    ' 1.25–1.65. Otherwise the image fills the printable area less the inset, with
                    ' PrintableArea.Height taken as the drawn width and HardMarginY as the left
                    ' position.
                    If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, gazo_No)) > 1.65 OrElse Single.Parse(strGazo_list(7, gazo_No)) < 1.25) Then
                        gra.DrawImage(gazoBmp, (marginX + intSize + gX) * sinKakudai, (marginY + intSize + gY) * sinKakudai, (gW - intSize * 2 - (500 - areaHeight)) * sinKakudai, (gH - intSize * 2 - (350 - areaWidth)) * sinKakudai)
                    Else
                        gra.DrawImage(gazoBmp, (PrintDocument1.DefaultPageSettings.HardMarginY + intSize) * sinKakudai, (PrintDocument1.DefaultPageSettings.HardMarginX + intSize) * sinKakudai, (PrintDocument1.DefaultPageSettings.PrintableArea.Height - intSize * 2) * sinKakudai, (PrintDocument1.DefaultPageSettings.PrintableArea.Width - intSize * 2) * sinKakudai)
                    End If
                    gazoBmp.Dispose()
                End If
                ' The frame covers the 500 x 350 area less the hard margin on both sides, and it
                ' is drawn after the image so it sits on top.
                If waku_Name <> "枠なし_99" Then
                    If waku_Name.StartsWith("w") Then
                        Dim wakuBmp As New Bitmap(getImage(waku_Name))
                        gra.DrawImage(wakuBmp, marginX * sinKakudai, marginY * sinKakudai, (500 - marginX * 2) * sinKakudai, (350 - marginY * 2) * sinKakudai)
                        wakuBmp.Dispose()
                    Else
                        Dim wakuBmp As New Bitmap(waku_Name)
                        gra.DrawImage(wakuBmp, marginX * sinKakudai, marginY * sinKakudai, (500 - marginX * 2) * sinKakudai, (350 - marginY * 2) * sinKakudai)
                        wakuBmp.Dispose()
                    End If
                End If
                ' The file name is drawn at the image's own top-left corner.
                If CheckBox1.Checked Then
                    gra.DrawString(strGazo_list(0, gazo_No), fnt, myBrush, (marginX + intSize + gX) * sinKakudai, (marginY + intSize + gY) * sinKakudai)
                End If
                ' Both footer texts sit 9 pixels above the zoomed marginX + areaWidth line.
                ' TextBox1 is drawn to the right at x 350 and TextBox2 to the left at x 40.
                gra.DrawString(TextBox1.Text, fnt, myBrush, 350 * sinKakudai, (marginX + areaWidth) * sinKakudai - 9)
                gra.DrawString(TextBox2.Text, fnt, myBrush, 40 * sinKakudai, (marginX + areaWidth) * sinKakudai - 9)

            ElseIf RadioButton1.Checked Then
                If File.Exists(d_Path & "\" & strGazo_list(0, gazo_No)) Then
                    Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, gazo_No)))
                    If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, gazo_No)) > 1.65 OrElse Single.Parse(strGazo_list(7, gazo_No)) < 1.25) Then
                        gra.DrawImage(gazoBmp, (56 + intSize + CInt(strGazo_list(5, gazo_No))) * sinKakudai, (20 + intSize + CInt(strGazo_list(6, gazo_No))) * sinKakudai, (CInt(strGazo_list(3, gazo_No)) - intSize * 2) * sinKakudai, (CInt(strGazo_list(4, gazo_No)) - intSize * 2) * sinKakudai)
                    Else
                        gra.DrawImage(gazoBmp, (56 + intSize) * sinKakudai, (20 + intSize) * sinKakudai, (1044 - intSize * 2) * sinKakudai, (768 - intSize * 2) * sinKakudai)
                    End If
                    gazoBmp.Dispose()
                End If
                If waku_Name <> "枠なし_99" Then
                    If waku_Name.StartsWith("w") Then
                        Dim wakuBmp As New Bitmap(getImage(waku_Name))
                        gra.DrawImage(wakuBmp, 56 * sinKakudai, 20 * sinKakudai, 1044 * sinKakudai, 768 * sinKakudai)
                        wakuBmp.Dispose()

                    Else
                        Dim wakuBmp As New Bitmap(waku_Name)
                        gra.DrawImage(wakuBmp, 56 * sinKakudai, 20 * sinKakudai, 1044 * sinKakudai, 768 * sinKakudai)
                        wakuBmp.Dispose()
                    End If
                End If
                ' In this layout only, No_hyoji hides the file name, both footer texts and the
                ' page number.
                If CheckBox1.Checked = True And No_hyoji = False Then
                    gra.DrawString(strGazo_list(0, gazo_No), fnt, myBrush, (56 + intSize + CInt(strGazo_list(5, gazo_No))) * sinKakudai, (20 + intSize + CInt(strGazo_list(6, gazo_No))) * sinKakudai)
                End If
                If No_hyoji = False Then
                    gra.DrawString(TextBox1.Text, fnt, myBrush, 960 * sinKakudai, mojiHaichi * sinKakudai)
                    gra.DrawString(TextBox2.Text, fnt, myBrush, 40 * sinKakudai, mojiHaichi * sinKakudai)
                    ' The page number is drawn centred between the two texts, e.g. "-5-".
                    gra.DrawString("-" & insatu_N & "-", fnt, myBrush, 570 * sinKakudai, mojiHaichi * sinKakudai)
                End If

            ElseIf RadioButton2.Checked Then
                ' zyunban is the current page's slot on its sheet. j2 counts slots down to 1 while
                ' sabun steps back through order numbers, so the sheet is drawn filled up to the
                ' current page. Example: page 4 gives f_kai2(4) = 2; slot 2 draws order 4 and slot
                ' 1 draws order 3.
                Dim zyunban As Int16 = f_kai2(CInt(strGazo_list(2, gazo_No)))
                Dim sabun As Int16 = 0
                For j2 As Int16 = zyunban To 1 Step -1
                    For o As Integer = 0 To UBound(strGazo_list, 2)
                        ' Only the first row with the target order number is drawn, because of
                        ' Exit For. If no row has that number, sabun is not advanced, so the next
                        ' slot searches for the same number again.
                        If CInt(strGazo_list(2, gazo_No)) - sabun = CInt(strGazo_list(2, o)) Then
                            If File.Exists(d_Path & "\" & strGazo_list(0, o)) Then
                                Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, o)))
                                If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, o)) > 1.65 OrElse Single.Parse(strGazo_list(7, o)) < 1.25) Then
                                    ' The factor 0.72 shrinks one-per-sheet coordinates to this
                                    ' slot: 1044 * 0.72 ≈ 752 and 768 * 0.72 ≈ 553, close to the
                                    ' 752 x 552 slot size used below.
                                    gra.DrawImage(gazoBmp, (f_jYun2X(j2) + intSize + CInt(CDbl(strGazo_list(5, o)) * 0.72)) * sinKakudai, (f_jYun2Y(j2) + intSize + CInt(CDbl(strGazo_list(6, o)) * 0.72)) * sinKakudai, (CInt(CDbl(strGazo_list(3, o)) * 0.72) - intSize * 2) * sinKakudai, (CInt(CDbl(strGazo_list(4, o)) * 0.72) - intSize * 2) * sinKakudai)
                                Else
                                    gra.DrawImage(gazoBmp, (f_jYun2X(j2) + intSize) * sinKakudai, (f_jYun2Y(j2) + intSize) * sinKakudai, (752 - intSize * 2) * sinKakudai, (552 - intSize * 2) * sinKakudai)
                                End If
                                gazoBmp.Dispose()
                            End If

                            ' The frame is drawn for every matched slot, even when its image file
                            ' is missing.
                            If waku_Name <> "枠なし_99" Then
                                If waku_Name.StartsWith("w") Then
                                    Dim wakuBmp As New Bitmap(getImage(waku_Name))
                                    gra.DrawImage(wakuBmp, f_jYun2X(j2) * sinKakudai, f_jYun2Y(j2) * sinKakudai, 752 * sinKakudai, 552 * sinKakudai)
                                    wakuBmp.Dispose()
                                Else
                                    Dim wakuBmp As New Bitmap(waku_Name)
                                    gra.DrawImage(wakuBmp, f_jYun2X(j2) * sinKakudai, f_jYun2Y(j2) * sinKakudai, 752 * sinKakudai, 552 * sinKakudai)
                                    wakuBmp.Dispose()
                                End If
                            End If
                            If CheckBox1.Checked Then
                                gra.DrawString(strGazo_list(0, o), fnt, myBrush, (f_jYun2X(j2) + intSize + CInt(CDbl(strGazo_list(5, o)) * 0.72)) * sinKakudai, (f_jYun2Y(j2) + intSize + CInt(CDbl(strGazo_list(6, o)) * 0.72)) * sinKakudai)
                            End If
                            sabun = sabun + 1
                            Exit For
                        End If
                    Next
                Next j2
                '名前表示
                gra.DrawString(TextBox1.Text, fnt, myBrush, 680 * sinKakudai, naiyouHaichi * sinKakudai)
                ' The names use the lower baseline naiyouHaichi (1137), since two slots stacked at
                ' y 20 and 580 reach below mojiHaichi.
                gra.DrawString(TextBox2.Text, fnt, myBrush, 40 * sinKakudai, naiyouHaichi * sinKakudai)
                ' The page number counts sheets: pages 3 and 4 both show "-2-".
                gra.DrawString("-" & CStr(Math.Ceiling(insatu_N / 2)) & "-", fnt, myBrush, 400 * sinKakudai, naiyouHaichi * sinKakudai)
                '終了
            ElseIf RadioButton3.Checked Then
                ' Four per sheet follows the same back-counting pattern. Slots form a 2 x 2 grid
                ' of 516 x 380, and stored coordinates are scaled by 0.494 (1044 * 0.494 ≈ 516,
                ' 768 * 0.494 ≈ 379).
                Dim zyunban As Int16 = f_kai4(CInt(strGazo_list(2, gazo_No)))
                Dim sabun As Int16 = 0
                For j2 As Int16 = zyunban To 1 Step -1
                    For o As Integer = 0 To UBound(strGazo_list, 2)
                        If CInt(strGazo_list(2, gazo_No)) - sabun = CInt(strGazo_list(2, o)) Then
                            If File.Exists(d_Path & "\" & strGazo_list(0, o)) Then
                                Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, o)))
                                If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, o)) > 1.65 OrElse Single.Parse(strGazo_list(7, o)) < 1.25) Then
                                    gra.DrawImage(gazoBmp, (f_jYunX(j2) + intSize + CInt(CDbl(strGazo_list(5, o)) * 0.494)) * sinKakudai, (f_jYunY(j2) + intSize + CInt(CDbl(strGazo_list(6, o)) * 0.494)) * sinKakudai, (CInt(CDbl(strGazo_list(3, o)) * 0.494) - intSize * 2) * sinKakudai, (CInt(CDbl(strGazo_list(4, o)) * 0.494) - intSize * 2) * sinKakudai)
                                Else
                                    gra.DrawImage(gazoBmp, (f_jYunX(j2) + intSize) * sinKakudai, (f_jYunY(j2) + intSize) * sinKakudai, (516 - intSize * 2) * sinKakudai, (380 - intSize * 2) * sinKakudai)
                                End If
                                gazoBmp.Dispose()
                            End If

                            If waku_Name <> "枠なし_99" Then
                                If waku_Name.StartsWith("w") Then
                                    Dim wakuBmp As New Bitmap(getImage(waku_Name))
                                    gra.DrawImage(wakuBmp, f_jYunX(j2) * sinKakudai, f_jYunY(j2) * sinKakudai, 516 * sinKakudai, 380 * sinKakudai)
                                    wakuBmp.Dispose()
                                Else
                                    Dim wakuBmp As New Bitmap(waku_Name)
                                    gra.DrawImage(wakuBmp, f_jYunX(j2) * sinKakudai, f_jYunY(j2) * sinKakudai, 516 * sinKakudai, 380 * sinKakudai)
                                    wakuBmp.Dispose()
                                End If
                            End If
                            If CheckBox1.Checked Then
                                gra.DrawString(strGazo_list(0, o), fnt, myBrush, (f_jYunX(j2) + intSize + CInt(CDbl(strGazo_list(5, o)) * 0.494)) * sinKakudai, (f_jYunY(j2) + intSize + CInt(CDbl(strGazo_list(6, o)) * 0.494)) * sinKakudai)
                            End If
                            sabun = sabun + 1
                            Exit For

                        End If
                    Next

                Next j2
                ' Texts use mojiHaichi (791), the same positions as the one-per-sheet layout.
                gra.DrawString(TextBox1.Text, fnt, myBrush, 960 * sinKakudai, mojiHaichi * sinKakudai)
                gra.DrawString(TextBox2.Text, fnt, myBrush, 40 * sinKakudai, mojiHaichi * sinKakudai)
                gra.DrawString("-" & CStr(Math.Ceiling(insatu_N / 4)) & "-", fnt, myBrush, 570 * sinKakudai, mojiHaichi * sinKakudai)
            ElseIf RadioButton4.Checked Then
                ' Eight per sheet is the same pattern on a 2 x 4 grid of 368 x 272 slots, with
                ' scale 0.353 (1044 * 0.353 ≈ 369, 768 * 0.353 ≈ 271).
                Dim zyunban As Int16 = f_kai8(CInt(strGazo_list(2, gazo_No)))
                Dim sabun As Int16 = 0
                For j2 As Int16 = zyunban To 1 Step -1
                    For o As Integer = 0 To UBound(strGazo_list, 2)
                        If CInt(strGazo_list(2, gazo_No)) - sabun = CInt(strGazo_list(2, o)) Then
                            If File.Exists(d_Path & "\" & strGazo_list(0, o)) Then
                                Dim gazoBmp As New Bitmap(IO.Path.Combine(d_Path, strGazo_list(0, o)))
                                If ghenkei_Flug = True Or (Single.Parse(strGazo_list(7, o)) > 1.65 OrElse Single.Parse(strGazo_list(7, o)) < 1.25) Then
                                    gra.DrawImage(gazoBmp, (f_jYun8X(j2) + intSize + CInt(CDbl(strGazo_list(5, o)) * 0.353)) * sinKakudai, (f_jYun8Y(j2) + intSize + CInt(CDbl(strGazo_list(6, o)) * 0.353)) * sinKakudai, (CInt(CDbl(strGazo_list(3, o)) * 0.353) - intSize * 2) * sinKakudai, (CInt(CDbl(strGazo_list(4, o)) * 0.353) - intSize * 2) * sinKakudai)
                                Else
                                    gra.DrawImage(gazoBmp, (f_jYun8X(j2) + intSize) * sinKakudai, (f_jYun8Y(j2) + intSize) * sinKakudai, (368 - intSize * 2) * sinKakudai, (272 - intSize * 2) * sinKakudai)
                                End If
                                gazoBmp.Dispose()
                            End If

                            If waku_Name <> "枠なし_99" Then
                                If waku_Name.StartsWith("w") Then
                                    Dim wakuBmp As New Bitmap(getImage(waku_Name))
                                    gra.DrawImage(wakuBmp, f_jYun8X(j2) * sinKakudai, f_jYun8Y(j2) * sinKakudai, 368 * sinKakudai, 272 * sinKakudai)
                                    wakuBmp.Dispose()
                                Else
                                    Dim wakuBmp As New Bitmap(waku_Name)
                                    gra.DrawImage(wakuBmp, f_jYun8X(j2) * sinKakudai, f_jYun8Y(j2) * sinKakudai, 368 * sinKakudai, 272 * sinKakudai)
                                    wakuBmp.Dispose()
                                End If
                            End If
                            If CheckBox1.Checked Then
                                gra.DrawString(strGazo_list(0, o), fnt, myBrush, (f_jYun8X(j2) + intSize + CInt(CDbl(strGazo_list(5, o)) * 0.353)) * sinKakudai, (f_jYun8Y(j2) + intSize + CInt(CDbl(strGazo_list(6, o)) * 0.353)) * sinKakudai)
                            End If
                            sabun = sabun + 1
                            Exit For

                        End If
                    Next

                Next j2
                gra.DrawString(TextBox1.Text, fnt, myBrush, 680 * sinKakudai, naiyouHaichi * sinKakudai)
                gra.DrawString(TextBox2.Text, fnt, myBrush, 40 * sinKakudai, naiyouHaichi * sinKakudai)
                ' The sheet number here is Ceiling(insatu_N / 8), e.g. page 9 shows "-2-".
                gra.DrawString("-" & CStr(Math.Ceiling(insatu_N / 8)) & "-", fnt, myBrush, 400 * sinKakudai, naiyouHaichi * sinKakudai)

            End If
            'Graphicsオブジェクトの破棄


            gra.Dispose()
            ' The font and brush are created on every call, so they are released here after
            ' drawing.
            fnt.Dispose()
            myBrush.Dispose()
        Catch ex As Exception
            ' Any failure inside the Try, such as an image file that cannot be opened or a column
            ' that does not parse as a number, shows this message. The partly drawn preview is
            ' left as it is.
            MessageBox.Show(Err.Description & "指定額のファイルが削除されている可能性があります。正しく表示されません。説明書を見て修正ください。")
        End Try
    End Sub
#End Region
#Region "1/2の場合の順番決定関数"
    ''' <summary>
    ''' Slot on a two-per-sheet page. Values below 2 are returned unchanged. Otherwise the result is
    ''' N mod 2 with 0 mapped to 2, so 3 gives 1 and 4 gives 2.
    ''' </summary>
    Private Function f_kai2(ByVal G_2kai As Integer) As Int16
        If G_2kai < 2 Then
            f_kai2 = G_2kai
        Else
            f_kai2 = G_2kai Mod 2
            If f_kai2 = 0 Then
                f_kai2 = 2
            End If
        End If
    End Function
#End Region
#Region "1/4の場合の順番決定関数"
    ''' <summary>
    ''' Slot on a four-per-sheet page. Values 1–4 are returned unchanged. Above that the result is N
    ''' mod 4 with 0 mapped to 4, so 7 gives 3 and 8 gives 4.
    ''' </summary>
    Private Function f_kai4(ByVal G_4kai As Integer) As Int16
        If G_4kai < 5 Then
            f_kai4 = G_4kai
        Else
            f_kai4 = G_4kai Mod 4
            If f_kai4 = 0 Then
                f_kai4 = 4
            End If
        End If
    End Function
#End Region
#Region "1/8の場合の順番決定関数"
    ''' <summary>
    ''' Slot on an eight-per-sheet page, using the same rule with 8: 9 gives 1 and 16 gives 8.
    ''' </summary>
    Private Function f_kai8(ByVal G_8kai As Integer) As Int16
        If G_8kai < 9 Then
            f_kai8 = G_8kai
        Else
            f_kai8 = G_8kai Mod 8
            If f_kai8 = 0 Then
                f_kai8 = 8
            End If
        End If
    End Function
#End Region

#Region "1/2の場合の位置決め関数(横)"
    ''' <summary>
    ''' Both slots share x = 35, so the two images are stacked vertically. Any slot outside 1–2
    ''' falls through and returns 0.
    ''' </summary>
    Private Function f_jYun2X(ByVal jyun As Int16) As Int16
        Select Case jyun
            Case 1
                f_jYun2X = 35
            Case 2
                f_jYun2X = 35

        End Select
    End Function
#End Region
#Region "1/4の場合の位置決め関数(横)"
    ''' <summary>
    ''' Odd slots go in the left column (56) and even slots in the right column (588). Slots outside
    ''' 1–4 return 0.
    ''' </summary>
    Private Function f_jYunX(ByVal jyun As Int16) As Int16
        Select Case jyun
            Case 1
                f_jYunX = 56
            Case 2
                f_jYunX = 588
            Case 3
                f_jYunX = 56
            Case 4
                f_jYunX = 588
        End Select
    End Function
#End Region
#Region "1/8の場合の位置決め関数(横)"
    ''' <summary>
    ''' Slots alternate between the left column (35) and the right column (427). Slots outside 1–8
    ''' return 0.
    ''' </summary>
    Private Function f_jYun8X(ByVal jyun As Int16) As Int16
        Select Case jyun
            Case 1
                f_jYun8X = 35
            Case 2
                f_jYun8X = 427
            Case 3
                f_jYun8X = 35
            Case 4
                f_jYun8X = 427
            Case 5
                f_jYun8X = 35
            Case 6
                f_jYun8X = 427
            Case 7
                f_jYun8X = 35
            Case 8
                f_jYun8X = 427
        End Select
    End Function
#End Region
#Region "1/2の場合の位置決め関数(縦)"
    ''' <summary>
    ''' Slot 1 is at the top (y 20) and slot 2 below it (y 580).
    ''' </summary>
    Private Function f_jYun2Y(ByVal jyun As Int16) As Int16
        Select Case jyun
            Case 1
                f_jYun2Y = 20
            Case 2
                f_jYun2Y = 580
        End Select
    End Function
#End Region
#Region "1/4の場合の位置決め関数(縦)"
    ''' <summary>
    ''' Slots 1–2 share the top row and slots 3–4 the second row, so a sheet fills left to right and
    ''' then top to bottom.
    ''' </summary>
    Private Function f_jYunY(ByVal jyun As Int16) As Int16
        Select Case jyun
            Case 1
                f_jYunY = 20
            Case 2
                f_jYunY = 20
            Case 3
                f_jYunY = 408
            Case 4
                f_jYunY = 408
        End Select
    End Function
    ''' <summary>
    ''' Four rows of two for eight per sheet: 1–2 at y 20, 3–4 at 300, 5–6 at 580 and 7–8 at 862.
    ''' </summary>
    Private Function f_jYun8Y(ByVal jyun As Int16) As Int16
        Select Case jyun
            Case 1
                f_jYun8Y = 20
            Case 2
                f_jYun8Y = 20
            Case 3
                f_jYun8Y = 300
            Case 4
                f_jYun8Y = 300
            Case 5
                f_jYun8Y = 580
            Case 6
                f_jYun8Y = 580
            Case 7
                f_jYun8Y = 862
            Case 8
                f_jYun8Y = 862
        End Select
    End Function

#End Region

    ''' <summary>
    ''' Closes the form.
    ''' </summary>
    Private Sub ToolStripButton6_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ToolStripButton6.Click


        Me.Close()
    End Sub

    ''' <summary>
    ''' Clears the text drawn at the right of the footer, moves focus there and redraws the current
    ''' page when one is selected. Clear also raises TextBox1_TextChanged, which redraws too when
    ''' the box held text.
    ''' </summary>
    Private Sub Button15_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button15.Click
        TextBox1.Clear()
        TextBox1.Select()
        If insatuGazo_No > 0 Then
            Call s_GazouHyoji(insatuGazo_No)
        End If
    End Sub

    ''' <summary>
    ''' Clears the text drawn at the left of the footer (x 40) and redraws the current page so the
    ''' preview drops it.
    ''' </summary>
    Private Sub Button16_Click(ByVal sender As Object, ByVal e As EventArgs) Handles Button16.Click
        TextBox2.Clear()
        TextBox2.Select()
        If insatuGazo_No > 0 Then
            Call s_GazouHyoji(insatuGazo_No)
        End If
    End Sub

    ''' <summary>
    ''' Each edit to TextBox1 rebuilds the whole preview for the current page, so the drawn text
    ''' follows typing.
    ''' </summary>
    Private Sub TextBox1_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBox1.TextChanged
        If insatuGazo_No > 0 Then
            Call s_GazouHyoji(insatuGazo_No)
        End If
    End Sub


End Class
