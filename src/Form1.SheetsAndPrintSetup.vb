' Lays out the on-screen sheet preview, moves through the numbered entries, and prepares
' PrintDocument1 for preview or printing. s_formResize fits PictureBox1 and PictureBox3 into
' Panel1 for the layout chosen by the radio buttons. The navigation buttons call f_oKuri, which
' updates insatuGazo_No, scrolls Panel2, and returns the number that is then passed to
' s_GazouHyoji. The preview and print handlers share one sequence: s_youshi sets setPaperSize,
' then page settings are applied, then s_insatuSetei either fills Start_print_N, print_N and
' insatuMaisuu or raises insatuErr_Flug, which the handler clears before it stops.
Imports System.Drawing.Printing

Partial Public Class Form1
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True by s_insatuSetei on a cancel or an invalid range. Each print handler resets it
    ''' to False as it aborts, so the next attempt starts clear.
    ''' </summary>
    Dim insatuErr_Flug As Boolean 
    ''' <summary>
    ''' End of the print range, written by s_insatuSetei together with Start_print_N.
    ''' </summary>
    Dim print_N As Short
    ''' <summary>
    ''' s_youshi resets this to False and sets it to True only when the printer offers a matching
    ''' paper kind. Both print handlers stop when it stays False.
    ''' </summary>
    Dim setPaperSize As Boolean

    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents PrintDialog1 As System.Windows.Forms.PrintDialog
    Friend WithEvents PrintPreviewDialog1 As System.Windows.Forms.PrintPreviewDialog
    Friend WithEvents RadioButton5 As System.Windows.Forms.RadioButton
    Friend WithEvents Label13 As System.Windows.Forms.Label

    ''' <summary>
    ''' Redraws only after a current number of 1 or more exists.
    ''' </summary>
    Private Sub TextBox2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBox2.TextChanged
        If (insatuGazo_No > 0) Then
            s_GazouHyoji(insatuGazo_No)
        End If
    End Sub


    Private Sub Form1_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize

        'フォームをリサイズするたびに自動ズームに
        CheckBox4.Text = "自動変更"
        ' Unchecking raises CheckBox4_CheckedChanged only if the box was checked, and that handler
        ' already calls s_formResize. In that case the fit runs twice per resize.
        CheckBox4.Checked = False

        s_formResize()

    End Sub

    '自動変更：チェックで100%表示（スクロール）、外すと画面に合わせる
    Private Sub CheckBox4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        ' Checked shows the sheet at 100% with Panel1 scrolling. This branch does not call
        ' s_formResize, so fitting happens only when the box is unchecked.
        If CheckBox4.Checked Then
            CheckBox4.Text = "100%表示"
            Panel1.AutoScroll = True
            TrackBar1.Value = 100
        Else
            CheckBox4.Text = "自動変更"
            Panel1.AutoScroll = False
            s_formResize()
        End If
    End Sub

    '写真の大きさを変えない（ghenkei_Flug）
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        ' ghenkei_Flug mirrors the box, and the current entry is redrawn so the change shows at
        ' once.
        ghenkei_Flug = CheckBox5.Checked
        If insatuGazo_No > 0 Then s_GazouHyoji(insatuGazo_No)
    End Sub

    'プリンタの選択
    Private Sub Button17_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button17.Click
        ' Label13 reads the name back from PrintDocument1's settings, which reflect the dialog's
        ' choice when PrintDialog1.Document points to PrintDocument1, as the print handlers set
        ' it.
        If PrintDialog1.ShowDialog() = DialogResult.OK Then
            Label13.Text = PrintDocument1.PrinterSettings.PrinterName
        End If
    End Sub

    ''' <summary>
    ''' Picks the smaller of the height and width ratios so the whole sheet fits Panel1 with a 20 px
    ''' allowance. The base sizes are 840x1184 for RadioButton2/4, 1184x840 for RadioButton1/3, and
    ''' 500x350 for RadioButton9. If none of these is checked, the current TrackBar1 value is kept.
    ''' Example: Panel1 800x600 with RadioButton1 gives 580/840 = 0.690 and 780/1184 = 0.659, so the
    ''' zoom is 0.659 and the label shows 66%.
    ''' </summary>
    Private Sub s_formResize()
        Dim rZoom As Single
        Dim rZoom2 As Single
        Dim rZoom3 As Single

        ' A minimized form gives Panel1 a near-zero size, which would drive the zoom negative and
        ' clamp it to 0. Returning keeps the last layout.
        If (Me.WindowState = FormWindowState.Minimized) Then
            Return
        End If

        rZoom = TrackBar1.Value / 100

        If (RadioButton2.Checked Or RadioButton4.Checked) Then
            rZoom2 = CSng((Panel1.Height - 20) / 1184)
            rZoom3 = CSng((Panel1.Width - 20) / 840)
            If (rZoom2 >= rZoom3) Then
                rZoom = rZoom3
            Else
                rZoom = rZoom2
            End If
        ElseIf (RadioButton1.Checked Or RadioButton3.Checked) Then
            rZoom2 = CSng((Panel1.Height - 20) / 840)
            rZoom3 = CSng((Panel1.Width - 20) / 1184)
            If (rZoom2 >= rZoom3) Then
                rZoom = rZoom3
            Else
                rZoom = rZoom2
            End If
        ElseIf (RadioButton9.Checked) Then
            rZoom2 = CSng((Panel1.Height - 20) / 350)
            rZoom3 = CSng((Panel1.Width - 20) / 500)
            If (rZoom2 >= rZoom3) Then
                rZoom = rZoom3
            Else
                rZoom = rZoom2
            End If

        End If


        ' The clamp keeps the zoom between 0 and 1, so fitting can shrink the sheet but never
        ' enlarge it past 100%.
        If (rZoom < 0) Then rZoom = 0
        If (rZoom > 1) Then rZoom = 1
        
        TrackBar1.Value = CInt(rZoom * 100)
        
        Label9.Text = CInt(rZoom * 100).ToString & "%"

        PictureBox1.Refresh()

        ' Scrolling back to the origin first makes the Location values below absolute inside
        ' Panel1.
        Panel1.AutoScrollPosition = New Point(0, 0)

        'PictureBox1の表示サイズを調整
        If (RadioButton2.Checked Or RadioButton4.Checked) Then
            ' PictureBox3 is sized 10 px beyond the scaled sheet on each axis and PictureBox1 a
            ' few px under it. Only PictureBox1 is repositioned. Example at zoom 0.659 in
            ' landscape: PictureBox1 becomes 770x546 and PictureBox3 790x563.
            PictureBox1.Location = New Point(70, 10)
            PictureBox1.Width = CInt(840 * rZoom - 3)
            PictureBox1.Height = CInt(1184 * rZoom - 5)
            PictureBox3.Width = CInt(840 * rZoom + 10)
            PictureBox3.Height = CInt(1184 * rZoom + 10)
        ElseIf (RadioButton1.Checked Or RadioButton3.Checked) Then
            PictureBox1.Location = New Point(10, 10)
            PictureBox1.Width = CInt(1184 * rZoom - 10)
            PictureBox1.Height = CInt(840 * rZoom - 7)
            PictureBox3.Width = CInt(1184 * rZoom + 10)
            PictureBox3.Height = CInt(840 * rZoom + 10)
        ElseIf (RadioButton9.Checked) Then
            PictureBox1.Location = New Point(10, 10)
            PictureBox1.Width = CInt(500 * rZoom - 4)
            PictureBox1.Height = CInt(350 * rZoom - 1)
            PictureBox3.Width = CInt(500 * rZoom + 10)
            PictureBox3.Height = CInt(350 * rZoom + 10)
        End If

    End Sub
    ''' <summary>
    ''' myHokou "f", "b", "ff" or "bb" moves the current number forward, back, to the end or to the
    ''' start. The result is written to insatuGazo_No and also returned. Steps are 1 for
    ''' RadioButton1/9, 2 for RadioButton2, 4 for RadioButton3 and 8 for RadioButton4. Any other
    ''' myHokou, an unchecked layout, or a caught exception leaves the Short result at 0.
    ''' </summary>
    Private Function f_oKuri(ByVal myHokou As String) As Short
        Dim i As Integer

        Dim tate_i As Integer
        Dim tate_j As Integer
        Dim tateSum As Short

        Dim taten_i As Integer
        Dim tatenSum As Short

        ' Returns -1 with nothing selected, before any list access.
        If (insatuGazo_No < 1) Then
            f_oKuri = -1
            Return f_oKuri
        End If

        Try
            tmpMax = 0
            ' tmpMax is the largest value in column 2 among rows whose column 1 equals 1. Each of
            ' those cells must convert with CInt or the Catch below runs.
            For i = 0 To UBound(strGazo_list, 2)
                If (tmpMax < CInt(strGazo_list(2, i)) And CInt(strGazo_list(1, i)) = 1) Then
                    tmpMax = CInt(strGazo_list(2, i))
                End If
            Next i

            ' "ff" is handled before the layout branches, so every layout jumps to tmpMax and
            ' Panel2 scrolls fully right.
            If (myHokou = "ff") Then
                f_oKuri = tmpMax
                insatuGazo_No = tmpMax
                Panel2.AutoScrollPosition = New Point(Panel2.HorizontalScroll.Maximum, 0)
                Exit Function
            End If


            ' Single steps, held within 1..tmpMax.
            If (RadioButton1.Checked) Then

                If (myHokou = "f") Then
                    If (insatuGazo_No >= tmpMax) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = insatuGazo_No + 1
                        insatuGazo_No = insatuGazo_No + 1
                    End If

                ElseIf (myHokou = "b") Then
                    If (insatuGazo_No <= 1) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = insatuGazo_No - 1
                        insatuGazo_No = insatuGazo_No - 1
                    End If

                ElseIf (myHokou = "bb") Then
                    f_oKuri = 1
                    insatuGazo_No = 1
                End If

                'スクロール
                For tate_i = 0 To UBound(strGazo_list, 2)
                    ' Finds the list index holding the new number. If no row matches, tateSum
                    ' stays 0.
                    If (CInt(strGazo_list(2, tate_i)) = insatuGazo_No) Then
                        tateSum = tate_i
                        Exit For
                    End If
                Next
                ' Scroll is proportional to the index, then pulled back by a fixed offset.
                ' Example: Maximum 2000, Gazosuu 20, index 5 gives 100*5-78 = 422.
                Panel2.AutoScrollPosition = New Point(((Panel2.HorizontalScroll.Maximum) / Gazosuu) * tateSum - 78, 0)


            ElseIf (RadioButton2.Checked) Then

                ' tatenSum is the higher number of the pair containing the current one. Example: 3
                ' gives Ceiling(1.5) = 2, so tatenSum is 4. "f" adds 2 unless only one number
                ' remains, so 3 becomes 4 when tmpMax is 4. "b" goes to tatenSum-2, so both 3 and
                ' 4 go to 2.
                taten_i = Math.Ceiling(insatuGazo_No / 2)
                tatenSum = taten_i * 2

                If (myHokou = "f") Then
                    If (insatuGazo_No >= tmpMax) Then
                        f_oKuri = insatuGazo_No
                    Else
                        If ((tmpMax - insatuGazo_No) <= 1) Then
                            f_oKuri = insatuGazo_No + 1
                            insatuGazo_No = insatuGazo_No + 1
                        Else
                            f_oKuri = insatuGazo_No + 2
                            insatuGazo_No = insatuGazo_No + 2
                        End If
                    End If

                ElseIf (myHokou = "b") Then
                    If (tatenSum <= 2) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = tatenSum - 2
                        insatuGazo_No = tatenSum - 2
                    End If

                ElseIf (myHokou = "bb") Then
                    If (tmpMax = 1) Then
                        f_oKuri = 1
                        insatuGazo_No = 1
                    Else
                        f_oKuri = 2
                        insatuGazo_No = 2
                    End If
                End If

                'スクロール
                For tate_j = 0 To UBound(strGazo_list, 2)
                    If (CInt(strGazo_list(2, tate_j)) = insatuGazo_No) Then
                        tateSum = tate_j
                        Exit For
                    End If
                Next
                ' Same proportional scroll as above, with a larger offset for paired sheets.
                Panel2.AutoScrollPosition = New Point(((Panel2.HorizontalScroll.Maximum) / Gazosuu) * tateSum - 120, 0)

            ElseIf (RadioButton3.Checked) Then

                taten_i = Math.Ceiling(insatuGazo_No / 4)
                tatenSum = taten_i * 4

                If (myHokou = "f") Then
                    If (insatuGazo_No >= tmpMax) Then
                        f_oKuri = insatuGazo_No
                    Else
                        If ((tmpMax - tatenSum) < 4) Then
                            f_oKuri = tatenSum + (tmpMax - tatenSum)
                            insatuGazo_No = tatenSum + (tmpMax - tatenSum)
                        Else
                            f_oKuri = tatenSum + 4
                            insatuGazo_No = tatenSum + 4
                        End If
                    End If

                ElseIf (myHokou = "b") Then
                    ' Numbers 1-4 stay put. Otherwise the move goes to the previous group's last
                    ' number, so 6 goes to 4.
                    If (insatuGazo_No <= 4) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = tatenSum - 4
                        insatuGazo_No = tatenSum - 4
                    End If

                ElseIf (myHokou = "bb") Then
                    ' "bb" lands on the first group's last number, capped at tmpMax.
                    If (tmpMax <= 4) Then
                        f_oKuri = tmpMax
                        insatuGazo_No = tmpMax
                    Else
                        f_oKuri = 4
                        insatuGazo_No = 4
                    End If
                End If

                'スクロール
                For tate_i = 0 To UBound(strGazo_list, 2)
                    If (CInt(strGazo_list(2, tate_i)) = insatuGazo_No) Then
                        tateSum = tate_i
                        Exit For
                    End If
                Next
                Panel2.AutoScrollPosition = New Point(((Panel2.HorizontalScroll.Maximum) / Gazosuu) * tateSum - 250, 0)

            ElseIf (RadioButton4.Checked) Then

                ' Same arithmetic as the group-of-four branch with eight. This branch scrolls
                ' Panel2 only through the "ff" and "bb" handling.
                taten_i = Math.Ceiling(insatuGazo_No / 8)
                tatenSum = taten_i * 8

                If (myHokou = "f") Then
                    If (insatuGazo_No >= tmpMax) Then
                        f_oKuri = insatuGazo_No
                    Else
                        If ((tmpMax - tatenSum) < 8) Then
                            f_oKuri = tatenSum + (tmpMax - tatenSum)
                            insatuGazo_No = tatenSum + (tmpMax - tatenSum)
                        Else
                            f_oKuri = tatenSum + 8
                            insatuGazo_No = tatenSum + 8
                        End If
                    End If

                ElseIf (myHokou = "b") Then
                    If (insatuGazo_No <= 8) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = tatenSum - 8
                        insatuGazo_No = tatenSum - 8
                    End If

                ElseIf (myHokou = "bb") Then
                    If (tmpMax <= 8) Then
                        f_oKuri = tmpMax
                        insatuGazo_No = tmpMax
                    Else
                        f_oKuri = 8
                        insatuGazo_No = 8
                    End If
                End If

            ElseIf (RadioButton9.Checked) Then

                ' Same single-step rules as RadioButton1.
                If (myHokou = "f") Then
                    If (insatuGazo_No >= tmpMax) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = insatuGazo_No + 1
                        insatuGazo_No = insatuGazo_No + 1

                    End If

                ElseIf (myHokou = "b") Then
                    If (insatuGazo_No <= 1) Then
                        f_oKuri = insatuGazo_No
                    Else
                        f_oKuri = insatuGazo_No - 1
                        insatuGazo_No = insatuGazo_No - 1
                    End If
                ElseIf (myHokou = "bb") Then
                    f_oKuri = 1
                    insatuGazo_No = 1
                End If

                'スクロール
                For tate_i = 0 To UBound(strGazo_list, 2)
                    If (CInt(strGazo_list(2, tate_i)) = insatuGazo_No) Then
                        tateSum = tate_i
                        Exit For
                    End If
                Next
                Panel2.AutoScrollPosition = New Point(((Panel2.HorizontalScroll.Maximum) / Gazosuu) * tateSum - 78, 0)
            End If

            ' For "bb" this overrides the proportional scroll above and returns Panel2 to the left
            ' edge.
            If (myHokou = "bb") Then
                Panel2.AutoScrollPosition = New Point(0, 0)
            End If

        Catch ex As Exception
            ' Err.Description carries the caught exception's message through the VB Err object.
            MessageBox.Show(Err.Description)
        End Try


    End Function

    ''' <summary>
    ''' Steps back one group. The returned number feeds s_GazouHyoji, followed by s_SumnailSakujyo.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Beep()

        ' Mirrors f_oKuri's own guard, so these buttons never pass -1 to s_GazouHyoji.
        If (insatuGazo_No < 1) Then
            Exit Sub
        End If

        s_GazouHyoji(f_oKuri("b"))

        s_SumnailSakujyo()
    End Sub

    ''' <summary>
    ''' Steps forward one group.
    ''' </summary>
    Private Sub Button13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button13.Click
        Beep()

        If (insatuGazo_No < 1) Then
            Exit Sub
        End If


        s_GazouHyoji(f_oKuri("f"))

        s_SumnailSakujyo()


    End Sub

    ''' <summary>
    ''' Jumps to the highest number.
    ''' </summary>
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Beep()

        If (insatuGazo_No < 1) Then
            Exit Sub
        End If

        s_GazouHyoji(f_oKuri("ff"))

        s_SumnailSakujyo()


    End Sub
    ''' <summary>
    ''' Jumps to the first group.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click

        Beep()

        If (insatuGazo_No < 1) Then
            Exit Sub
        End If

        s_GazouHyoji(f_oKuri("bb"))

        s_SumnailSakujyo()


    End Sub

    ''' <summary>
    ''' Ignored until startFlug is True. There is no insatuGazo_No guard here, so with nothing
    ''' selected f_oKuri returns -1 and that value is passed on.
    ''' </summary>
    Private Sub CheckBox3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox3.CheckedChanged
        If (startFlug = False) Then
            Exit Sub
        End If
        s_GazouHyoji(f_oKuri("bb"))

        s_SumnailSakujyo()
    End Sub


    ''' <summary>
    ''' Preview path. It runs the same setup as Button10_Click, but ends in PrintPreviewDialog1
    ''' rather than Print.
    ''' </summary>
    Private Sub Button18_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button18.Click, ToolStripButton4.Click
        If (Gazosuu = 0) Then
            Exit Sub
        End If

        count = 0 '各行のカウントを初期化

        Try
            '印刷の設定------------------------------------------------------------------
            Dim yokoMuki As Boolean
            yokoMuki = False
            ' Landscape for the layouts that s_formResize draws wider than tall.
            If (RadioButton1.Checked Or RadioButton3.Checked Or RadioButton9.Checked) Then
                yokoMuki = True
            End If


            TopMost = False

            Label13.Text = PrintDocument1.PrinterSettings.PrinterName


            ' setPaperSize is only meaningful right after this call, which resets it.
            s_youshi()

            If (setPaperSize = False) Then
                MessageBox.Show("A４サイズの紙が利用できませんので印刷を中止します。")
                Exit Sub

            End If


            ' All four margins are zero. The document title is built from TextBox1.
            With Me.PrintDocument1
                .DefaultPageSettings.Landscape = yokoMuki
                .DefaultPageSettings.Margins.Left = 0
                .DefaultPageSettings.Margins.Right = 0
                .DefaultPageSettings.Margins.Top = 0
                .DefaultPageSettings.Margins.Bottom = 0
                .DocumentName = "行事：" & TextBox1.Text
            End With

            With Me.PrintDialog1
                .Document = Me.PrintDocument1
            End With


            '印刷部数・範囲設定-------------------------------
            s_insatuSetei()

            ' Clearing the flag here keeps one cancelled or invalid range from blocking later
            ' attempts.
            If (insatuErr_Flug = True) Then
                insatuErr_Flug = False
                Exit Sub
            End If

            'プレビュー画面表示-----------------------------------------
            isPrint = False
            ' isPrint is set False here and True in Button10_Click before Print.
            PrintPreviewDialog1.Document = PrintDocument1
            PrintPreviewDialog1.WindowState = System.Windows.Forms.FormWindowState.Maximized

            ' The L-size layout previews at actual size; the others auto-fit the window.
            If (RadioButton9.Checked) Then
                PrintPreviewDialog1.PrintPreviewControl.Zoom = 1
            Else
                PrintPreviewDialog1.PrintPreviewControl.AutoZoom = True
            End If

            PrintPreviewDialog1.ShowDialog()


        Catch ex As Exception
            MessageBox.Show(Err.Description)
        End Try
    End Sub
    ''' <summary>
    ''' Print path. Its setup matches Button18_Click, then it prints directly with a
    ''' StandardPrintController.
    ''' </summary>
    Private Sub Button10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button10.Click, ToolStripButton5.Click

        If (Gazosuu = 0) Then
            Exit Sub
        End If

        TopMost = False
        count = 0 '各行のカウントを初期化
        Try
            '印刷の設定------------------------------------------------------------------
            Dim yokoMuki As Boolean

            Label13.Text = PrintDocument1.PrinterSettings.PrinterName

            yokoMuki = False
            If (RadioButton1.Checked Or RadioButton3.Checked Or RadioButton9.Checked) Then
                yokoMuki = True
            End If

            s_youshi()

            If (setPaperSize = False) Then
                MessageBox.Show("指定サイズの紙が利用できませんので印刷を中止します。")
                Exit Sub

            End If

            With Me.PrintDocument1
                .DefaultPageSettings.Landscape = yokoMuki
                .DefaultPageSettings.Margins.Left = 0
                .DefaultPageSettings.Margins.Right = 0
                .DefaultPageSettings.Margins.Top = 0
                .DefaultPageSettings.Margins.Bottom = 0
                .DocumentName = "行事：" & TextBox1.Text
            End With

            With Me.PrintDialog1
                .Document = Me.PrintDocument1
            End With


            '印刷部数・範囲設定-------------------------------
            s_insatuSetei()

            If (insatuErr_Flug = True) Then
                insatuErr_Flug = False
                Exit Sub
            End If

            '印刷----------------------------------------------
            isPrint = True
            PrintDocument1.DocumentName = "行事：" & TextBox1.Text

            ' The preview leaves its own controller on PrintDocument1 (Mono); printing takes the printer's.
            PrintDocument1.PrintController = New StandardPrintController()
            PrintDocument1.Print()

        Catch ex As Exception
            MessageBox.Show(Err.Description)
        End Try

    End Sub
    ''' <summary>
    ''' Chooses DefaultPageSettings.PaperSize and reports success in setPaperSize.
    ''' </summary>
    Private Sub s_youshi()
        Dim ps As PaperSize
        Dim pss As PaperSize

        '用紙の設定------------------------------------------------------------------
        setPaperSize = False
        If (RadioButton9.Checked) Then
            'L判
            pss = New PaperSize("L判", 350, 500)
            ' The custom size built above is applied whenever the printer lists any Custom kind.
            ' The printer's own entry is not used.
            For Each ps In PrintDocument1.PrinterSettings.PaperSizes
                If (ps.Kind = PaperKind.Custom) Then
                    PrintDocument1.DefaultPageSettings.PaperSize = pss
                    setPaperSize = True
                End If
            Next
        Else
            'A4に設定する
            ' The loop does not stop at the first match, so the last A4 entry in the list is the
            ' one applied.
            For Each ps In PrintDocument1.PrinterSettings.PaperSizes
                If (ps.Kind = PaperKind.A4) Then
                    PrintDocument1.DefaultPageSettings.PaperSize = ps
                    setPaperSize = True
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Turns the chosen range option into Start_print_N, print_N and insatuMaisuu, or sets
    ''' insatuErr_Flug. If none of RadioButton5-7 is checked, nothing is changed. Example for all
    ''' pages: tmpMax 10 and toriSuu 4 give Ceiling(2.5) = 3 pages, starting at 1 and ending at 10.
    ''' </summary>
    Private Sub s_insatuSetei()
        Dim ret As Integer
        Dim tmpStart As Short
        Dim tmpEnd As Short
        Dim i As Short

        tmpStart = 0
        tmpEnd = 1

        ' Recomputes tmpMax with the same rule as f_oKuri, so the range reflects the list at print
        ' time.
        tmpMax = 0
        For i = 0 To UBound(strGazo_list, 2)
            If (tmpMax < CInt(strGazo_list(2, i)) And CInt(strGazo_list(1, i)) = 1) Then
                tmpMax = CInt(strGazo_list(2, i))
            End If
        Next i


        If (RadioButton5.Checked) Then
            '現在のページのみ
            ret = MessageBox.Show("現在表示中のページのみ印刷します", "印刷", MessageBoxButtons.OKCancel)
            If (ret = DialogResult.Cancel) Then
                insatuErr_Flug = True
                Exit Sub
            End If
            ' Current-page mode starts and ends on insatuGazo_No.
            insatuMaisuu = 1
            Start_print_N = insatuGazo_No
            print_N = Start_print_N

        ElseIf (RadioButton6.Checked) Then
            insatuMaisuu = Math.Ceiling(tmpMax / toriSuu)
            Start_print_N = 1
            print_N = tmpMax
            ret = MessageBox.Show("全ページ（" & insatuMaisuu & "ページ)印刷します", "印刷", MessageBoxButtons.OKCancel)
            ' On cancel the flag is set and the method simply reaches its end.
            If (ret = DialogResult.Cancel) Then
                insatuErr_Flug = True
            End If
        ElseIf (RadioButton7.Checked) Then
            Dim strTmp() As String
            ' "3" alone fails the bound check below. "3-5-7" passes, and only the first two parts
            ' are used.
            strTmp = TextBox4.Text.Split("-"c)

            If (IsNumeric(strTmp(0)) = False) Then
                MessageBox.Show("ページ番号の指定が正しくありません。再確認して入力ください。")
                insatuErr_Flug = True
                Exit Sub
            End If

            If (UBound(strTmp) < 1) Then
                MessageBox.Show("ページ番号の指定が正しくありません。再確認して入力ください。")
                insatuErr_Flug = True
                Exit Sub
            End If


            If (IsNumeric(strTmp(1)) = False) Then
                MessageBox.Show("ページ番号の指定が正しくありません。再確認して入力ください。")
                insatuErr_Flug = True
                Exit Sub
            End If

            tmpStart = CInt(strTmp(0))
            tmpEnd = CInt(strTmp(1))

            ' Counted before validation. When validation fails, the flag stops the print
            ' regardless of this value.
            insatuMaisuu = tmpEnd - tmpStart + 1

            'ページ指定が正しい指定されているかどうかの確認（"3-2"のような逆順も不可）
            If (tmpStart < 1 Or tmpStart > Math.Ceiling(tmpMax / toriSuu) Or tmpEnd < tmpStart Or tmpEnd > Math.Ceiling(tmpMax / toriSuu)) Then
                MessageBox.Show("ページ番号の指定が正しくありません。再確認して入力ください。")
                insatuErr_Flug = True
                Exit Sub
            End If

            ' Both ends are page numbers times toriSuu, and the end is capped at tmpMax. Example:
            ' "2-3" with toriSuu 4 and tmpMax 10 gives 2 pages, Start_print_N 8, and print_N 12
            ' capped to 10.
            Start_print_N = (tmpStart * toriSuu)
            print_N = (tmpEnd * toriSuu)
            If (print_N > tmpMax) Then print_N = tmpMax

        End If

    End Sub

End Class
