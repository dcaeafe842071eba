''' <summary>
''' Edits one picture and exports it as a JPEG. The picture is read from the data\gazo folder,
''' scaled into PictureBox1, and can be cropped, brightened, stamped with icon images picked from
''' the thumbnail strip in PictureBox2, or overlaid with text. Placed icons and text live as entries
''' in two string tables (strIcon, strMoji) along their second dimension, with entry 0 left empty;
''' s_Gazou rebuilds the whole image from the source file plus every entry not marked erased, so
''' every table change is followed by a call to it. Mouse moves store the cursor and invalidate
''' PictureBox1 so Paint draws a live preview, and MouseUp commits that preview, marks an entry
''' erased, or performs the crop. The cut, icon and text mode checkboxes switch each other off, and
''' cutOn, icon_onFL and moji_onFL mark unexported edits that are checked on close and on zoom
''' change.
''' </summary>
Public Class Form3
    ''' <summary>
    ''' True from mouse down in crop mode until MouseUp finishes; Paint draws the rubber band only
    ''' while it is set.
    ''' </summary>
    Dim Dragging As Boolean
    ''' <summary>
    ''' Set only for the synchronous Refresh in PictureBox1_MouseUp, so that one paint pass crops
    ''' the image instead of drawing the focus rectangle.
    ''' </summary>
    Dim requireClip As Boolean = False
    ''' <summary>
    ''' MousePos1 is where the crop drag started, MousePos2 the cursor at the latest paint, both in
    ''' PictureBox1 client coordinates.
    ''' </summary>
    Dim MousePos1, MousePos2 As Point
    Dim myfilename As String = ""
    ''' <summary>
    ''' s_Gazou returns at once until Form3_Load sets this, so nothing is drawn before the form is
    ''' positioned.
    ''' </summary>
    Dim myStart As Boolean = False
    ''' <summary>
    ''' Size of the displayed image, Form1.PictureBox1's size times Gazo_kakudai; held as Int16, so
    ''' CShort throws above 32767.
    ''' </summary>
    Dim zuWidth As Int16 = 100
    Dim zuHeight As Int16 = 100
    Public gazou_Hyoji As Boolean = False '別フォームでの表示ON処理済み
    ''' <summary>
    ''' Set by a finished crop; while set, the design modes and zoom changes are refused until
    ''' Button3 or an export clears it.
    ''' </summary>
    Dim cutOn As Boolean = False
    ''' <summary>
    ''' Base of the suggested export file name; each crop prefixes "Cut_", so two crops give
    ''' "Cut_Cut_" plus the name.
    ''' </summary>
    Dim saveName As String = ""

    ''' <summary>
    ''' Columns: 0 icon file path, 1-2 position, 3 icon scale, 4 image zoom, 5 erased flag, 6 erase
    ''' order, 7 zero, 8-9 drawn width and height; s_Gazou uses only 0-2, 5, 8 and 9.
    ''' </summary>
    Dim strIcon(,) As String '表示中(orMap中)のIconデータ格納
    ''' <summary>
    ''' Columns: 0 text, 1-2 position, 3 font name, 4 size, 5 erased flag, 6 erase order, 7 zero,
    ''' 8-10 RGB, 11 vertical flag, 12 bold flag, all stored as strings.
    ''' </summary>
    Dim strMoji(,) As String '表示中(orMap中)の文字データ格納
    ''' <summary>
    ''' Row 0 is the file path, rows 1-2 are width and height; each column is one image file of the
    ''' gazou folder in GetFiles order, and sumX indexes it.
    ''' </summary>
    Public mySamunaile(,) As String 'サムネイル画像情報格納
    ''' <summary>
    ''' False until the very end of Form3_Load; s_Gazou skips the overlays and the font, size and
    ''' bold handlers skip writing settings while it is false.
    ''' </summary>
    Dim f3_startFL As Boolean
    ''' <summary>
    ''' Thumbnail edge in pixels; each strip slot is KAKUDAI+10 wide, so 70 with the default 60.
    ''' </summary>
    Dim KAKUDAI As Int16 = 60 'サムネイルの大きさ（ｐIX幅)

    ''' <summary>
    ''' Selected thumbnail column; 999 means nothing is selected, and PictureBox2_Paint and the icon
    ''' preview test for that value.
    ''' </summary>
    Dim sumX As Int16 = 999 'サムネイルFORMのCkick_X位置(サムネイル位置)
    ''' <summary>
    ''' p1_IchiX/Y is the last cursor position over PictureBox1 and is where previews are drawn and
    ''' new entries are placed; p2_IchiX is the last X over the strip.
    ''' </summary>
    Dim p1_IchiX As Long
    Dim p1_IchiY As Long
    Dim p2_IchiX As Long
    Dim p2_IchiY As Long
    ''' <summary>
    ''' Also enables commits in PictureBox1_MouseUp and, with cutOn and moji_onFL, locks the zoom
    ''' and triggers the close prompt.
    ''' </summary>
    Dim icon_onFL As Boolean '現在作業中のIconデータ有時True
    Dim moji_onFL As Boolean '現在作業中の文字データ有時True
    ''' <summary>
    ''' icon_Kakudai is TrackBar1's value divided by 100; Gazo_kakudai is the ToolStripComboBox1
    ''' percentage divided by 100 and scales the base image, icons and fonts.
    ''' </summary>
    Dim icon_Kakudai As Single = 1.0 '現在拡大中の率
    Dim Gazo_kakudai As Single = 1.0 '現在拡大中の率
    ''' <summary>
    ''' Size computed by the icon preview in PictureBox1_Paint and reused by MouseUp, so a commit
    ''' stores whatever size the last preview paint produced.
    ''' </summary>
    Dim icon_w As Integer
    Dim icon_h As Integer
    ''' <summary>
    ''' Number of erased icon entries still undoable; each erase stamps the new count into column 6
    ''' so Button7 can restore them newest first.
    ''' </summary>
    Dim intKeshi As Int16 = 0
    ''' <summary>
    ''' Same counter for text entries, used by Button11.
    ''' </summary>
    Dim intKeshi_moji As Int16 = 0

    ''' <summary>
    ''' Brightness offset in 0-255 units, changed in steps of 10 by Button6 and Button9 and applied
    ''' by s_Gazou.
    ''' </summary>
    Dim gazo_brite As Int16 = 0


    Private Sub PictureBox2_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseMove
        ' Only X is kept because the strip is a single row of thumbnails.
        p2_IchiX = e.X
    End Sub

    Private Sub PictureBox2_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox2.MouseUp

        If CheckBox2.Checked = True Then

            ' Integer division maps X to a slot; with KAKUDAI 60 each slot is 70 wide, so X=150
            ' gives slot 2, and a click in the 10-pixel gap still picks the thumbnail on its left.
            sumX = CShort(p2_IchiX \ (KAKUDAI + 10))

            ' Clicks to the right of the last thumbnail return here.
            If sumX > UBound(mySamunaile, 2) Then
                Exit Sub
            End If

            ' An empty path, which is what the strip holds when the folder has no images, or a
            ' file deleted outside the form clears the selection.
            If System.IO.File.Exists(mySamunaile(0, sumX)) = False Then
                sumX = 999
                Exit Sub
            End If
            ' Marks an icon as selected so the next click on PictureBox1 adds it.
            icon_onFL = True

            ' Refresh paints the red frame now, and that paint invalidates PictureBox1 so the icon
            ' preview follows the new selection.
            Me.PictureBox2.Refresh()


        Else
            MessageBox.Show("IconデザインをONしてから選択してください。")
        End If

    End Sub

    Private Sub PictureBox2_Paint(ByVal sender As Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox2.Paint
        If sumX < 999 Then
            ' A fixed 65x72 frame at the slot's left edge, enclosing the name label and the
            ' 60-pixel thumbnail below it.
            e.Graphics.DrawRectangle(Pens.Red, sumX * (KAKUDAI + 10), 1, 65, 72)
            Me.PictureBox1.Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' Rebuilds the thumbnail strip from every image file in the gazou folder: a first pass records
    ''' path and size into mySamunaile, a second pass draws each scaled image with its name into a
    ''' fresh strip bitmap sized to the count.
    ''' </summary>
    Public Sub s_sumnailMake()
        Dim L_press As Integer = 0
        Dim myImage As Bitmap
        Dim myG As Graphics
        For Each myFN As String In System.IO.Directory.GetFiles(IO.Path.Combine(Form1.myPath, "gazou"))

            If F_IsImage(myFN) Then
                ' ReDim Preserve may only grow the last dimension, so each file is a column and
                ' the three attribute rows stay fixed.
                ReDim Preserve Me.mySamunaile(2, L_press)
                Me.mySamunaile(0, L_press) = myFN
                Dim mybmp As New Bitmap(myFN)
                Me.mySamunaile(1, L_press) = CStr(mybmp.Width)
                Me.mySamunaile(2, L_press) = CStr(mybmp.Height)
                ' Only the size is needed here; disposing at once releases the file before the
                ' drawing pass opens it again.
                mybmp.Dispose()

                L_press = L_press + 1
            End If
        Next


        ' With no images, a single empty column keeps UBound valid for the selection checks.
        If L_press = 0 Then
            ReDim Me.mySamunaile(2, L_press)
        End If

        ' Three images give 70*3+10 = 220 pixels; no images give a 10-pixel strip.
        Me.PictureBox2.Width = (KAKUDAI + 10) * L_press + 10
        Me.PictureBox2.Height = KAKUDAI + 15

        With Me.PictureBox2
            ' The previous strip bitmap is disposed before being replaced, since this runs again
            ' after every import or delete.
            If .Image IsNot Nothing Then .Image.Dispose()
            .Image = New Bitmap(.Size.Width, .Size.Height)
            .SizeMode = PictureBoxSizeMode.Normal
            myG = Graphics.FromImage(.Image)
        End With


        myG.SmoothingMode = Drawing2D.SmoothingMode.AntiAlias
        Dim myFont As New Font("MS UI Gothic", 8)
        For press As Integer = 0 To L_press - 1
            myImage = New Bitmap(mySamunaile(0, press))
            ' Dir returns just the file name, and the label keeps its first 8 characters.
            Dim fn As String = Dir(mySamunaile(0, press))
            fn = Strings.Left(fn, 8)
            Dim ww As Integer
            Dim hh As Integer
            ' Aspect-preserving fit with the longer side set to KAKUDAI: 200x100 gives ww=60 and
            ' hh=100/200*60=30, while 100x200 gives ww=30 and hh=60.
            If CInt(mySamunaile(1, press)) >= CInt(mySamunaile(2, press)) Then
                ww = KAKUDAI

                hh = CInt(CInt(mySamunaile(2, press)) / CInt(mySamunaile(1, press)) * KAKUDAI)
            Else

                ww = CInt(CInt(mySamunaile(1, press)) / CInt(mySamunaile(2, press)) * KAKUDAI)
                hh = KAKUDAI
            End If

            ' The image starts at y=10, below the name drawn at y=1, with a blue outline matching
            ' its scaled size.
            myG.DrawImage(myImage, (KAKUDAI + 10) * press, 10, ww, hh)
            myG.DrawRectangle(Pens.Blue, (KAKUDAI + 10) * press, 10, ww, hh)
            myG.DrawString(fn, myFont, Brushes.Black, (KAKUDAI + 10) * press, 1)
            myImage.Dispose()
        Next

        myFont.Dispose()
        myG.Dispose()

    End Sub

    ''' <summary>
    ''' Icon取込みで選べる画像ファイル（jpeg, jpg, bmp, gif, png）ならTrue
    ''' </summary>
    Private Function F_IsImage(ByVal myFN As String) As Boolean
        ' Lowercasing lets ".PNG" or ".JPG" match; the list is the same as the import dialog's
        ' filter.
        Select Case LCase(System.IO.Path.GetExtension(myFN))
            Case ".jpeg", ".jpg", ".bmp", ".gif", ".png"
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Appends an icon entry for the selected thumbnail at the current cursor, with the preview
    ''' size i_w x i_h, then redraws the image so the icon becomes part of it. sumX must name a
    ''' valid column, which MouseUp checks first.
    ''' </summary>
    Public Sub s_Icon_set(ByVal i_w As Integer, ByVal i_h As Integer)

        ' strIcon must already be dimensioned, as Form3_Load and Button8 do; the new entry index
        ' is the new UBound.
        ReDim Preserve Me.strIcon(9, UBound(Me.strIcon, 2) + 1)
        strIcon(0, UBound(strIcon, 2)) = Me.mySamunaile(0, Me.sumX)
        strIcon(1, UBound(strIcon, 2)) = CStr(Me.p1_IchiX)
        strIcon(2, UBound(strIcon, 2)) = CStr(Me.p1_IchiY)
        strIcon(3, UBound(strIcon, 2)) = CStr(Me.icon_Kakudai)
        strIcon(4, UBound(strIcon, 2)) = CStr(Me.Gazo_kakudai)
        strIcon(5, UBound(strIcon, 2)) = CStr(0) 'クリア
        strIcon(6, UBound(strIcon, 2)) = CStr(0) '０の時は存在せず
        strIcon(7, UBound(strIcon, 2)) = CStr(0) ' 拡大率は縮小時分を含む
        strIcon(8, UBound(strIcon, 2)) = CStr(i_w)
        strIcon(9, UBound(strIcon, 2)) = CStr(i_h)

        Me.icon_onFL = True

        ' Without this redraw the entry would be stored but not shown until the next s_Gazou.
        s_Gazou()

    End Sub
    ''' <summary>
    ''' Appends a text entry from the current text box, font name, size, colour and vertical and
    ''' bold flags at the cursor, then redraws; the flags are stored as Boolean strings and read
    ''' back with CBool.
    ''' </summary>
    Public Sub s_Moji_Set()

        ReDim Preserve Me.strMoji(12, UBound(Me.strMoji, 2) + 1)
        strMoji(0, UBound(strMoji, 2)) = Me.TextBox2.Text
        strMoji(1, UBound(strMoji, 2)) = CStr(Me.p1_IchiX)
        strMoji(2, UBound(strMoji, 2)) = CStr(Me.p1_IchiY)
        strMoji(3, UBound(strMoji, 2)) = Me.ComboBox2.Text
        strMoji(4, UBound(strMoji, 2)) = Me.ComboBox3.Text
        strMoji(5, UBound(strMoji, 2)) = CStr(0) 'クリア
        strMoji(6, UBound(strMoji, 2)) = CStr(0) '０の時は存在せず
        strMoji(7, UBound(strMoji, 2)) = CStr(0) ' 拡大率は縮小時分を含む
        ' color_R/G/B are the same values the text preview paints with, so the committed colour
        ' matches the preview.
        strMoji(8, UBound(strMoji, 2)) = CStr(color_R)
        strMoji(9, UBound(strMoji, 2)) = CStr(color_G)
        strMoji(10, UBound(strMoji, 2)) = CStr(color_B)
        strMoji(11, UBound(strMoji, 2)) = CStr(Me.CheckBox7.Checked) '縦書き
        strMoji(12, UBound(strMoji, 2)) = CStr(Me.CheckBox6.Checked) '太字
        Me.moji_onFL = True

        s_Gazou()

    End Sub

    ''' <summary>
    ''' Only crop mode starts a drag; the start point is the cursor in PictureBox1 client
    ''' coordinates.
    ''' </summary>
    Private Sub PictureBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseDown
        If CheckBox1.Checked Then
            Dragging = True
            'マウスがダウンの時の位置を記憶する
            MousePos1 = PictureBox1.PointToClient(Control.MousePosition)
            PictureBox1.Invalidate()
        End If
    End Sub

    ''' <summary>
    ''' In any mode the cursor is recorded and the box repainted, which moves the icon or text
    ''' preview or stretches the crop rectangle.
    ''' </summary>
    Private Sub PictureBox1_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseMove

        If CheckBox1.Checked OrElse CheckBox2.Checked OrElse CheckBox8.Checked Then

            Me.p1_IchiX = e.X
            Me.p1_IchiY = e.Y
            Me.Label8.Text = CStr(Me.p1_IchiX) & "/" & CStr(Me.p1_IchiY)
            PictureBox1.Invalidate()

        End If

    End Sub

    ''' <summary>
    ''' In icon mode a click either erases the topmost icon under the cursor or adds the selected
    ''' icon; in text mode it erases or adds text; in crop mode it performs the crop.
    ''' </summary>
    Private Sub PictureBox1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles PictureBox1.MouseUp

        If Me.CheckBox2.Checked = True Then

            If Me.CheckBox4.Checked Then
                ' Scans from the newest entry down to 1, so the icon drawn last, and therefore on
                ' top, is hit first and only one entry is erased per click.
                For press As Integer = UBound(strIcon, 2) To 1 Step -1
                    ' Hit box is the stored drawn size shrunk by 2 pixels on each side; entries
                    ' already erased (column 5 not 0) are ignored.
                    If (CInt(strIcon(1, press)) + 2 < Me.p1_IchiX AndAlso ( _
                        CInt(strIcon(1, press)) + CInt(strIcon(8, press)) - 2 > Me.p1_IchiX) AndAlso _
                         CInt(strIcon(2, press)) + 2 < Me.p1_IchiY AndAlso ( _
                        CInt(strIcon(2, press)) + CInt(strIcon(9, press)) - 2 > Me.p1_IchiY)) AndAlso CDbl(strIcon(5, press)) = 0 Then
                        ' The entry is marked rather than removed so Button7 can restore it, and
                        ' column 6 records its place in the erase order.
                        strIcon(5, press) = CStr(1)
                        Me.intKeshi = CShort(Me.intKeshi + 1)
                        strIcon(6, press) = CStr(Me.intKeshi)
                        s_Gazou()
                        Exit Sub
                    End If
                Next
            ElseIf Me.icon_onFL = True AndAlso Me.sumX <> 999 Then '新規追加
                Me.s_Icon_set(icon_w, icon_h)
                Exit Sub
            End If
        ElseIf Me.CheckBox8.Checked Then

            If Me.CheckBox9.Checked Then
                For press As Integer = UBound(strMoji, 2) To 1 Step -1

                    ' The hit box is estimated from the longest line and the count of non-empty
                    ' lines.
                    Dim bufFn() As String = Strings.Split(strMoji(0, press), vbCrLf)
                    Dim buf_s As Integer = 0
                    Dim lin_c As Integer = 0

                    For i As Integer = 0 To UBound(bufFn)
                        If bufFn(i).Length > buf_s Then
                            buf_s = bufFn(i).Length
                        End If
                        If bufFn(i) <> "" Then
                            lin_c = lin_c + 1
                        End If
                    Next

                    ' Vertical text spans (size+5) per line across and longest*size down; size 20,
                    ' two lines and a longest line of 5 at (100,50) hit for X in 106..144 and Y in
                    ' 51..149.
                    If CBool(strMoji(11, press)) Then
                        If (CInt(strMoji(1, press)) + 5 < Me.p1_IchiX AndAlso ( _
                            CInt(strMoji(1, press)) + (CInt(strMoji(4, press)) + 5) * lin_c > Me.p1_IchiX) AndAlso _
                             CInt(strMoji(2, press)) < Me.p1_IchiY AndAlso ( _
                            CInt(strMoji(2, press)) + buf_s * CInt(strMoji(4, press)) > Me.p1_IchiY)) AndAlso CDbl(strMoji(5, press)) = 0 Then
                            strMoji(5, press) = CStr(1)
                            Me.intKeshi_moji = CShort(Me.intKeshi_moji + 1)
                            strMoji(6, press) = CStr(Me.intKeshi_moji)
                            s_Gazou()
                            Exit Sub
                        End If
                    Else
                        ' Horizontal text swaps the axes: longest*size across and (size+5) per
                        ' line down, with the 5-pixel margin at the top.
                        If (CInt(strMoji(1, press)) < Me.p1_IchiX AndAlso ( _
                            CInt(strMoji(1, press)) + buf_s * CInt(strMoji(4, press)) > Me.p1_IchiX) AndAlso _
                             CInt(strMoji(2, press)) + 5 < Me.p1_IchiY AndAlso ( _
                            CInt(strMoji(2, press)) + (CInt(strMoji(4, press)) + 5) * lin_c > Me.p1_IchiY)) AndAlso CDbl(strMoji(5, press)) = 0 Then
                            strMoji(5, press) = CStr(1)
                            Me.intKeshi_moji = CShort(Me.intKeshi_moji + 1)
                            strMoji(6, press) = CStr(Me.intKeshi_moji)
                            s_Gazou()
                            Exit Sub
                        End If
                    End If

                Next
            ElseIf Me.moji_onFL = True Then '新規追加
                Me.s_Moji_Set()
                Exit Sub
            End If

        End If

        ' Refresh paints synchronously while requireClip is True, so the crop happens in that
        ' paint; an Invalidate would paint after the flags below are cleared and crop nothing.
        If Me.CheckBox1.Checked Then
            Me.requireClip = True
            PictureBox1.Refresh()

            Me.Dragging = False
            Me.requireClip = False
        End If
    End Sub
    ''' <summary>
    ''' Restores the icon whose erase stamp equals the counter, then lowers the counter, so after
    ''' erasing A (1) then B (2) the first click brings back B and the second A.
    ''' </summary>
    Private Sub Button7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button7.Click
        If intKeshi > 0 Then
            For press As Integer = UBound(strIcon, 2) To 1 Step -1
                If CInt(strIcon(6, press)) = intKeshi Then
                    strIcon(5, press) = CStr(0)
                    intKeshi = CShort(intKeshi - 1)
                    strIcon(6, press) = CStr(0)
                    s_Gazou()
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Same newest-first undo for erased text entries.
    ''' </summary>
    Private Sub Button11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button11.Click
        If intKeshi_moji > 0 Then
            For press As Integer = UBound(strMoji, 2) To 1 Step -1
                If CInt(strMoji(6, press)) = intKeshi_moji Then
                    strMoji(5, press) = CStr(0)
                    intKeshi_moji = CShort(intKeshi_moji - 1)
                    strMoji(6, press) = CStr(0)
                    s_Gazou()
                    Exit For
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' After confirmation every icon entry is dropped, leaving only the empty entry 0, and the
    ''' image is redrawn.
    ''' </summary>
    Private Sub Button8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button8.Click
        Dim dig As Long
        dig = MessageBox.Show("全てのｱｲｺﾝ画像を削除しますがよろしいでしょうか？", "注意", MessageBoxButtons.YesNo)
        If dig = DialogResult.Yes Then
            ' ReDim without Preserve discards all entries.
            ReDim Me.strIcon(9, 0)
            s_Gazou()
        End If
    End Sub
    ''' <summary>
    ''' Drops every text entry after confirmation, the same way.
    ''' </summary>
    Private Sub Button12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button12.Click
        Dim dig As Long
        dig = MessageBox.Show("全ての文字を削除しますがよろしいでしょうか？", "注意", MessageBoxButtons.YesNo)
        If dig = DialogResult.Yes Then
            ReDim Me.strMoji(12, 0)
            s_Gazou()
        End If
    End Sub
    ''' <summary>
    ''' Draws the mode's live preview straight onto the control, not into its Image, so it
    ''' disappears on the next repaint unless MouseUp commits it; in crop mode this paint also
    ''' performs the crop.
    ''' </summary>
    Private Sub PictureBox1_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles PictureBox1.Paint

        If Me.CheckBox2.Checked Then

            If Me.CheckBox4.Checked Then
                Dim myFont As New Font("MS UI Gothic", 12, FontStyle.Bold Or FontStyle.Underline)
                e.Graphics.DrawString("Iconの消ゴム", myFont, Brushes.HotPink, CSng(p1_IchiX), CSng(p1_IchiY))
                myFont.Dispose()

            Else
                'Iconｲﾒｰｼﾞ表示
                If Me.sumX = 999 Then
                    Exit Sub
                End If
                ' The icon file is reopened on every paint; its size is original times icon scale
                ' times zoom, so 100x80 at 0.5 and 1.0 gives 50x40, stored for MouseUp.
                Dim Baimp As New Drawing.Bitmap(Me.mySamunaile(0, Me.sumX))
                Me.icon_w = CInt(Baimp.Width * Me.icon_Kakudai * Me.Gazo_kakudai)
                Me.icon_h = CInt(Baimp.Height * Me.icon_Kakudai * Me.Gazo_kakudai)
                Dim bmp_x As New Bitmap(Baimp, Me.icon_w, Me.icon_h)

                e.Graphics.DrawImage(bmp_x, CSng(p1_IchiX), CSng(p1_IchiY))
                Baimp.Dispose()
                bmp_x.Dispose()
            End If

        ElseIf Me.CheckBox8.Checked Then

            If Me.CheckBox9.Checked Then
                Dim myFont As New Font("MS UI Gothic", 12, FontStyle.Bold Or FontStyle.Underline)
                e.Graphics.DrawString("文字の消ゴム", myFont, Brushes.HotPink, CSng(p1_IchiX), CSng(p1_IchiY))
                myFont.Dispose()

            Else
                ' An empty text box shows a warning at the cursor instead of a preview.
                If Me.TextBox2.Text = "" Then
                    Dim myFont As New Font("MS UI Gothic", 12, FontStyle.Bold Or FontStyle.Underline)
                    e.Graphics.DrawString("注意：文字を入力してください", myFont, Brushes.HotPink, CSng(p1_IchiX), CSng(p1_IchiY))
                    myFont.Dispose()
                Else


                    ' Size is multiplied by the zoom just as in s_Gazou so the preview matches the
                    ' committed text; a size text that is not numeric makes CInt throw.
                    Dim myFont As New Font(Me.ComboBox2.Text, CInt(Me.ComboBox3.Text) * Gazo_kakudai, FontStyle.Regular)
                    If Me.CheckBox6.Checked Then
                        myFont.Dispose()
                        myFont = New Font(Me.ComboBox2.Text, CInt(Me.ComboBox3.Text) * Gazo_kakudai, FontStyle.Bold)
                    End If


                    Dim FontBrush As New SolidBrush(Color.FromArgb(color_R, color_G, color_B))
                    If Me.CheckBox7.Checked Then
                        Dim StrFor As New StringFormat
                        ' Vertical flow matches column 11 handling in s_Gazou and the vertical hit
                        ' box in MouseUp.
                        StrFor.FormatFlags = StringFormatFlags.DirectionVertical
                        e.Graphics.DrawString(Me.TextBox2.Text, myFont, FontBrush, CSng(p1_IchiX), CSng(p1_IchiY), StrFor)
                        StrFor.Dispose()
                    Else
                        e.Graphics.DrawString(Me.TextBox2.Text, myFont, FontBrush, CSng(p1_IchiX), CSng(p1_IchiY))
                    End If

                    myFont.Dispose()
                    FontBrush.Dispose()

                End If
            End If
        ElseIf Me.CheckBox1.Checked Then
            If Me.Dragging Then
                ' The current cursor is the far corner; Min and Abs normalise the rectangle, so
                ' dragging from (50,80) to (10,20) gives x=10, y=20, 40x60.
                MousePos2 = PictureBox1.PointToClient(Control.MousePosition)
                Dim r As New Rectangle( _
        Math.Min(MousePos1.X, MousePos2.X), Math.Min(MousePos1.Y, MousePos2.Y), _
        Math.Abs(MousePos1.X - MousePos2.X), Math.Abs(MousePos1.Y - MousePos2.Y))
                e.Graphics.DrawRectangle(Pens.Red, r)

                ' A drag of 10 pixels or less in either direction only shows the red outline and
                ' never crops.
                If r.Width > 10 AndAlso r.Height > 10 Then

                    If Me.requireClip = False Then

                        ControlPaint.DrawFocusRectangle(e.Graphics, r)

                    Else

                        ' The selected region is copied pixel for pixel from the box's Image, or
                        ' its BackgroundImage if there is none, into a bitmap of the rectangle's
                        ' size.
                        Dim bmp As Bitmap = New Bitmap(r.Width, r.Height)

                        Dim g As Graphics = Graphics.FromImage(bmp)

                        Dim im As Image = If(PictureBox1.Image, PictureBox1.BackgroundImage)

                        If im Is Nothing Then

                            g.Clear(PictureBox1.BackColor)

                        Else

                            g.DrawImage(im, New Rectangle(Point.Empty, bmp.Size), r, GraphicsUnit.Pixel)

                        End If

                        g.Dispose()
                        ' The box shrinks to the crop size and gets a new bitmap holding only the
                        ' copied region.
                        PictureBox1.Width = r.Width
                        PictureBox1.Height = r.Height
                        'クロッピング処理
                        '再割付
                        With Me.PictureBox1
                            If .Image IsNot Nothing Then .Image.Dispose()
                            .Image = New Bitmap(.Size.Width, .Size.Height)
                            .SizeMode = PictureBoxSizeMode.Normal
                            g = Graphics.FromImage(.Image)
                        End With


                        g.InterpolationMode = Drawing2D.InterpolationMode.HighQualityBicubic

                        g.DrawImage(bmp, 0, 0)

                        bmp.Dispose()
                        g.Dispose()
                        ' Marks the crop as an unexported edit and renames the suggested output.
                        cutOn = True
                        Me.saveName = "Cut_" & Me.saveName
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Asks before closing when a crop, icon or text edit has not been exported; answering No
    ''' cancels the close. Otherwise it clears Form1.CheckBox4 and disposes PictureBox1.
    ''' </summary>
    Private Sub Form3_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.cutOn = True Or Me.icon_onFL = True Or Me.moji_onFL = True Then
            Dim fin As Long
            fin = MessageBox.Show("編集した画像出力をしていませんが、よろしいでしょうか？", "注意", MessageBoxButtons.YesNo)
            If fin = DialogResult.No Then
                e.Cancel = True
                Exit Sub
            End If
        End If
        Form1.CheckBox4.Checked = False
        Me.PictureBox1.Dispose()
    End Sub

    ''' <summary>
    ''' Order matters: myStart is set before the first s_Gazou so the base image draws, and
    ''' f3_startFL is still False so the not yet dimensioned icon and text tables are skipped; they
    ''' are created afterwards, and f3_startFL is set last so restoring the settings below does not
    ''' write them back.
    ''' </summary>
    Private Sub Form3_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = Form1.f1_t
        Me.Left = Form1.f1_l
        Me.Width = Form1.f1_w
        Me.Height = Form1.f1_h
        Me.gazou_Hyoji = True
        myStart = True '元画像表示（オープン前にチェック）
        Me.s_Gazou() '元画像表示
        Me.saveName = Form1.GazosaveName
        ' One empty column so s_sumnailMake and UBound checks work even before the scan.
        ReDim Me.mySamunaile(2, 0)
        Me.s_sumnailMake()
        ReDim strIcon(9, 0)
        ReDim strMoji(12, 0)

        '文字フォント名
        For Each myFontFamily As FontFamily In FontFamily.Families
            'コンボボックスに登録する
            Me.ComboBox2.Items.Add(myFontFamily.Name)
        Next
        ' Owner drawing lets ComboBox2_DrawItem show each font name in its own typeface.
        Me.ComboBox2.DrawMode = DrawMode.OwnerDrawFixed

        'インストールされているすべてのフォントを列挙する
        Dim ifont As New System.Drawing.Text.InstalledFontCollection
        Dim ff As FontFamily
        ' Adds installed families that support Regular style and are not already listed, so no
        ' name appears twice.
        For Each ff In ifont.Families
            'Regular (標準)のフォントスタイルをサポートしているものに限定する
            If ff.IsStyleAvailable(FontStyle.Regular) AndAlso Not Me.ComboBox2.Items.Contains(ff.Name) Then
                Me.ComboBox2.Items.Add(ff.Name)
            End If
        Next

        color_In() '色モジュール
        ' Each of the six radio buttons shows one palette column of color_Data (rows 0-2 are R, G,
        ' B), the same columns color_Change copies.
        Me.RadioButton1.BackColor = Color.FromArgb(color_Data(0, 0), color_Data(1, 0), color_Data(2, 0))
        Me.RadioButton2.BackColor = Color.FromArgb(color_Data(0, 1), color_Data(1, 1), color_Data(2, 1))
        Me.RadioButton3.BackColor = Color.FromArgb(color_Data(0, 2), color_Data(1, 2), color_Data(2, 2))
        Me.RadioButton4.BackColor = Color.FromArgb(color_Data(0, 3), color_Data(1, 3), color_Data(2, 3))
        Me.RadioButton5.BackColor = Color.FromArgb(color_Data(0, 4), color_Data(1, 4), color_Data(2, 4))
        Me.RadioButton6.BackColor = Color.FromArgb(color_Data(0, 5), color_Data(1, 5), color_Data(2, 5))

        '文字サイス
        Me.ComboBox3.Items.Add(12)
        Me.ComboBox3.Items.Add(14)
        Me.ComboBox3.Items.Add(16)
        Me.ComboBox3.Items.Add(20)
        Me.ComboBox3.Items.Add(24)
        Me.ComboBox3.Items.Add(28)
        Me.ComboBox3.Items.Add(32)
        Me.ComboBox3.Items.Add(64)
        Me.ComboBox3.Items.Add(80)
        Me.ComboBox3.Items.Add(100)
        Me.ComboBox3.Items.Add(120)
        Me.ComboBox3.Items.Add(140)
        Me.ComboBox3.Items.Add(160)
        Me.ComboBox3.Items.Add(180)
        Me.ComboBox3.Items.Add(200)
        Me.ComboBox3.Items.Add(220)
        Me.ComboBox3.Items.Add(240)
        ' These assignments can fire the change handlers, which ignore them because f3_startFL is
        ' still False.
        Me.ComboBox2.Text = My.Settings.Mojifont
        Me.ComboBox3.Text = CStr(My.Settings.Mojisize)
        Me.CheckBox6.Checked = My.Settings.ftoji
        Me.f3_startFL = True
    End Sub
    ''' <summary>
    ''' Draws one font list entry using the font it names; index -1 is the edit portion, which shows
    ''' the current text instead.
    ''' </summary>
    Private Sub ComboBox2_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles ComboBox2.DrawItem

        '描画を背景のクリア
        e.DrawBackground()

        Dim combo As ComboBox = CType(sender, ComboBox)

        '描画する文字列とフォントと色
        Dim itemText As String
        If e.Index > -1 Then
            itemText = combo.Items(e.Index).ToString()
        Else
            itemText = combo.Text
        End If
        ' The item text is used as the family name, at the combo's own size.
        Dim font As New Font(itemText, combo.Font.Size)
        Dim B As New SolidBrush(e.ForeColor)
        '描画する位置(上下中央に配置する)
        Dim y As Single = (e.Bounds.Height - e.Graphics.MeasureString(itemText, font).Height) / 2
        '文字列を描画する
        e.Graphics.DrawString(itemText, font, B, _
                                e.Bounds.X, e.Bounds.Y + y)
        font.Dispose()
        B.Dispose()
        'フォーカスを示す四角を描画する
        e.DrawFocusRectangle()

    End Sub
    ''' <summary>
    ''' Returns a new bitmap of the same size with brightness/255 added to each RGB channel through
    ''' the translation row of a colour matrix; alpha is unchanged and the input image is untouched.
    ''' </summary>
    Public Shared Function AdjustBrightness( _
    ByVal img As Image, ByVal brightness As Integer) As Image
        Dim bmp As Bitmap = New Bitmap(img.Width, img.Height)

        Dim g As Graphics = Graphics.FromImage(bmp)

        ' 30 becomes about 0.118, so each channel rises by about 30 of 255 and GDI+ clamps at the
        ' ends.
        Dim b As Single = CSng(brightness) / 255

        Dim matrix As Imaging.ColorMatrix = _
            New Imaging.ColorMatrix(New Single()() {New Single() _
        {1, 0, 0, 0, 0}, New Single() _
        {0, 1, 0, 0, 0}, New Single() _
        {0, 0, 1, 0, 0}, New Single() _
        {0, 0, 0, 1, 0}, New Single() _
        {b, b, b, 0, 1}})

        Dim attributes As Imaging.ImageAttributes = New Imaging.ImageAttributes()
        attributes.SetColorMatrix(matrix)

        g.DrawImage(img, New Rectangle(0, 0, img.Width, img.Height), _
                    0, 0, img.Width, img.Height, GraphicsUnit.Pixel, _
                    attributes)

        ' The caller owns and must dispose the returned bitmap.
        g.Dispose()

        Return bmp
    End Function
    ''' <summary>
    ''' Rebuilds PictureBox1 from the source file: size from Form1.PictureBox1 times the zoom,
    ''' scaled base image, brightness offset, then every live icon and then every live text entry.
    ''' Because it starts from the file, it also discards a crop, which Button3 relies on.
    ''' </summary>
    Private Sub s_Gazou()
        If Me.myStart = False Then
            Exit Sub
        End If
        Dim gp As Graphics
        ' A Form1 box of 800x600 at zoom 0.5 gives 400x300.
        zuWidth = CShort(Form1.PictureBox1.Width * Me.Gazo_kakudai)
        zuHeight = CShort(Form1.PictureBox1.Height * Me.Gazo_kakudai)
        Me.PictureBox1.Width = Me.zuWidth
        Me.PictureBox1.Height = Me.zuHeight
        '記事再掲載で表示が残る現象当悩み
        '前の画ゾウを破棄DISPOSE
        If Me.PictureBox1.Image IsNot Nothing Then
            Me.PictureBox1.Image.Dispose()
        End If

        With PictureBox1
            .Image = New Bitmap(.Size.Width, .Size.Height)
            .SizeMode = PictureBoxSizeMode.Normal
            gp = Graphics.FromImage(.Image)

        End With
        ' The image is reread from data\gazo on every call, so edits live only in the tables and
        ' never in that file.
        Dim bmp As New Bitmap(IO.Path.Combine(Form1.myPath, "data", "gazo", Form1.GazosaveName))
        Dim bmp2 As Image = New Bitmap(bmp, Me.zuWidth, Me.zuHeight)
        '戻る時
        If Me.gazo_brite <> 0 Then
            Dim bmp3 As Image = AdjustBrightness(bmp2, Me.gazo_brite)
            bmp2.Dispose()
            bmp2 = bmp3
        End If
        gp.DrawImage(bmp2, 0, 0)
        bmp.Dispose()
        bmp2.Dispose()

        ' Before Form3_Load finishes, the tables are not yet dimensioned, so only the base image
        ' is drawn.
        If Me.f3_startFL = False Then
            gp.Dispose()
            Exit Sub
        End If
        ' Entry 0 and erased entries (column 5 = 1) are skipped; icons are drawn in insertion
        ' order, so later ones cover earlier ones, and all text is drawn above all icons.
        For press As Integer = 1 To UBound(strIcon, 2)
            If CDbl(strIcon(5, press)) <> 1 Then
                Dim bmp_k As New Drawing.Bitmap(strIcon(0, press))
                Dim ww As Integer = CInt(strIcon(8, press))
                Dim hh As Integer = CInt(strIcon(9, press))
                Dim bmp_kx As New Bitmap(bmp_k, ww, hh)

                gp.DrawImage(bmp_kx, CInt(strIcon(1, press)), CInt(strIcon(2, press)))
                bmp_k.Dispose()
                bmp_kx.Dispose()
            End If
        Next


        For press As Integer = 1 To UBound(strMoji, 2)
            If CDbl(strMoji(5, press)) <> 1 Then
                ' Font size follows the current zoom but the stored positions do not, which is why
                ' zoom changes are refused while edits exist.
                Dim myFont As New Font(strMoji(3, press), CInt(strMoji(4, press)) * Me.Gazo_kakudai, FontStyle.Regular)
                If CBool(strMoji(12, press)) Then
                    myFont.Dispose()
                    myFont = New Font(strMoji(3, press), CInt(strMoji(4, press)) * Me.Gazo_kakudai, FontStyle.Bold)
                End If

                Dim FontBrush As New SolidBrush(Color.FromArgb(CInt(strMoji(8, press)), CInt(strMoji(9, press)), CInt(strMoji(10, press))))
                If CBool(strMoji(11, press)) Then
                    Dim StrFor As New StringFormat
                    StrFor.FormatFlags = StringFormatFlags.DirectionVertical

                    gp.DrawString(strMoji(0, press), myFont, FontBrush, CSng(strMoji(1, press)), CSng(strMoji(2, press)), StrFor)
                    StrFor.Dispose()

                Else

                    gp.DrawString(strMoji(0, press), myFont, FontBrush, CSng(strMoji(1, press)), CSng(strMoji(2, press)))
                End If

                myFont.Dispose()
                FontBrush.Dispose()
            End If
        Next
        gp.Dispose()
    End Sub
    ''' <summary>
    ''' Exports PictureBox1 as displayed to a JPEG the user picks, remembering the chosen folder,
    ''' and clears the unexported-edit flags on success; any exception is shown in a message box.
    ''' </summary>
    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click

        If My.Settings.gazo_save = "" Then
            SaveFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        Else
            SaveFileDialog1.InitialDirectory = My.Settings.gazo_save
        End If

        Try
            SaveFileDialog1.Filter = "画像ファイル(*.jpg)|*.jpg"
            ' Suggested name is "Gazo_" plus saveName, so a cropped image is offered as
            ' "Gazo_Cut_" plus the name.
            SaveFileDialog1.FileName = "Gazo_" & Me.saveName


            Dim r As DialogResult = SaveFileDialog1.ShowDialog()
            If r = DialogResult.OK Then

                My.Settings.gazo_save = System.IO.Path.GetDirectoryName(SaveFileDialog1.FileName)

                Dim w As Integer = Me.PictureBox1.Width
                Dim h As Integer = Me.PictureBox1.Height
                Dim bmp1 As Bitmap = New Bitmap(w, h)

                ' DrawToBitmap captures the control's rendering at its current size, cropped or
                ' zoomed.
                Me.PictureBox1.DrawToBitmap(bmp1, New Rectangle(0, 0, w, h))
                ' The image is saved to data\bmp1.jpg first and then moved over the chosen path,
                ' replacing any existing file; the data is JPEG whatever extension the user types.
                bmp1.Save(IO.Path.Combine(Form1.myPath, "data", "bmp1.jpg"), System.Drawing.Imaging.ImageFormat.Jpeg)
                My.Computer.FileSystem.MoveFile(Form1.myPath & "\data\bmp1.jpg", SaveFileDialog1.FileName, True)

                bmp1.Dispose()
                MessageBox.Show("画像ファイルを次のホルダーへ出力しました。" & vbCrLf & "出力先： " & SaveFileDialog1.FileName)

                Me.cutOn = False
                Me.icon_onFL = False
                Me.moji_onFL = False

            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Enables GroupBox3 only when no crop has been made; after a crop the box is unchecked again.
    ''' </summary>
    Private Sub CheckBox5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox5.CheckedChanged
        If Me.cutOn Then
            MessageBox.Show("切取り作業した場合は本デザイン機能は使えません。「元に戻す」ボタンで切取り作業をリセットするか、本フォームを閉じて再度実施ください。")
            CheckBox5.Checked = False
        ElseIf CheckBox5.Checked = True Then
            CheckBox5.BackColor = Color.HotPink
            Me.GroupBox3.Enabled = True
        Else
            CheckBox5.BackColor = Color.Chocolate
            Me.GroupBox3.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Turning icon mode on enables its group and switches off crop and text modes; turning it off
    ''' clears the thumbnail selection and the eraser and repaints both boxes.
    ''' </summary>
    Private Sub CheckBox2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox2.CheckedChanged
        If Me.cutOn Then
            MessageBox.Show("切取り作業した場合は本デザイン機能は使えません。「元に戻す」ボタンで切取り作業をリセットするか、本フォームを閉じて再度実施ください。")
            CheckBox2.Checked = False
        ElseIf CheckBox2.Checked = True Then
            CheckBox2.BackColor = Color.HotPink
            CheckBox2.Text = "ﾃﾞｻﾞｲﾝ　　　ON"
            Me.GroupBox5.Enabled = True
            Me.CheckBox1.Checked = False
            Me.CheckBox8.Checked = False
        Else
            Me.sumX = 999
            ' Placed icons stay an unexported edit.
            icon_onFL = icon_onFL AndAlso UBound(strIcon, 2) > 0
            Me.PictureBox1.Invalidate()
            Me.PictureBox2.Invalidate()
            CheckBox2.BackColor = Color.LightSeaGreen
            CheckBox2.Text = "ﾃﾞｻﾞｲﾝ　　　OFF"
            Me.CheckBox4.Checked = False
            Me.GroupBox5.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Turning text mode on sets moji_onFL at once, which lets the next click add text and locks
    ''' the zoom; turning it off clears the eraser and the preview.
    ''' </summary>
    Private Sub CheckBox8_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox8.CheckedChanged
        If Me.cutOn Then
            MessageBox.Show("切取り作業した場合は本デザイン機能は使えません。「元に戻す」ボタンで切取り作業をリセットするか、本フォームを閉じて再度実施ください。")
            CheckBox8.Checked = False
        ElseIf CheckBox8.Checked = True Then
            CheckBox8.BackColor = Color.HotPink
            CheckBox8.Text = "文字　　　　　ON"
            Me.moji_onFL = True
            Me.GroupBox6.Enabled = True
            Me.CheckBox1.Checked = False
            Me.CheckBox2.Checked = False
        Else
            Me.PictureBox1.Invalidate()
            CheckBox8.BackColor = Color.Green
            CheckBox8.Text = "文字　　　　　OFF"
            ' Placed text stays an unexported edit.
            Me.moji_onFL = Me.moji_onFL AndAlso UBound(strMoji, 2) > 0
            Me.CheckBox9.Checked = False
            Me.GroupBox6.Enabled = False

        End If
    End Sub
    ''' <summary>
    ''' Crop mode has no cutOn check, so repeated crops are allowed; switching it on turns the other
    ''' two modes off.
    ''' </summary>
    Private Sub CheckBox1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBox1.CheckedChanged

        If CheckBox1.Checked = True Then
            CheckBox1.BackColor = Color.HotPink
            CheckBox1.Text = "切取り　　　ON"
            Me.GroupBox2.Enabled = True
            Me.CheckBox2.Checked = False
            Me.CheckBox8.Checked = False
        Else
            CheckBox1.BackColor = Color.LightSeaGreen
            CheckBox1.Text = "切取り　　　OFF"
            Me.GroupBox2.Enabled = False
        End If
    End Sub
    ''' <summary>
    ''' Undoes a crop by rebuilding from the source file, which also restores the pre-crop size and
    ''' name.
    ''' </summary>
    Private Sub Button3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button3.Click

        If Me.cutOn = True Then
            s_Gazou()
            Me.cutOn = False
            Me.saveName = Form1.GazosaveName
        End If
    End Sub
    ''' <summary>
    ''' A slider value of 150 gives scale 1.5; it affects the preview and icons placed afterwards,
    ''' not placed ones.
    ''' </summary>
    Private Sub TrackBar1_Scroll(ByVal sender As Object, ByVal e As System.EventArgs) Handles TrackBar1.Scroll
        Me.Label2.Text = CStr(Me.TrackBar1.Value / 100)
        Me.icon_Kakudai = CSng(Me.TrackBar1.Value / 100)
        Me.PictureBox1.Invalidate()

    End Sub
    ''' <summary>
    ''' Turning the eraser off repaints so the eraser label is replaced by the normal preview.
    ''' </summary>
    Private Sub CheckBox4_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox4.CheckedChanged
        If Me.CheckBox4.Checked = True Then
            Me.CheckBox4.BackColor = Color.HotPink
            Me.CheckBox4.Text = "消しON"

        Else
            Me.CheckBox4.BackColor = Color.CadetBlue
            Me.CheckBox4.Text = "消しOFF"
            Me.PictureBox1.Invalidate()

        End If
    End Sub
    Private Sub CheckBox9_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox9.CheckedChanged
        If Me.CheckBox9.Checked = True Then
            Me.CheckBox9.BackColor = Color.HotPink
            Me.CheckBox9.Text = "消しON"

        Else
            Me.CheckBox9.BackColor = Color.CadetBlue
            Me.CheckBox9.Text = "消しOFF"
            Me.PictureBox1.Invalidate()

        End If
    End Sub
    ''' <summary>
    ''' Raises the offset by 10 from the label's value; the check comes before the step, so from 200
    ''' it still goes to 210 and stops there.
    ''' </summary>
    Private Sub Button6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button6.Click
        If gazo_brite > 200 Then
            Exit Sub
        End If
        gazo_brite = CShort(CInt(Me.Label4.Text) + 10)
        Me.Label4.Text = CStr(gazo_brite)
        Me.s_Gazou()
    End Sub
    ''' <summary>
    ''' Lowers by 10 in the same way, stopping at -210.
    ''' </summary>
    Private Sub Button9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button9.Click
        If gazo_brite < -200 Then
            Exit Sub
        End If
        gazo_brite = CShort(CInt(Me.Label4.Text) - 10)
        Me.Label4.Text = CStr(gazo_brite)
        Me.s_Gazou()
    End Sub
    Private Sub Button14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button14.Click
        Me.TextBox2.Text = ""
        Me.TextBox2.Focus()
    End Sub
    ''' <summary>
    ''' Saves the chosen font only after loading and refreshes the text preview.
    ''' </summary>
    Private Sub ComboBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox2.SelectedIndexChanged
        If Me.f3_startFL = False Then
            Exit Sub
        End If
        My.Settings.Mojifont = ComboBox2.Text
        Me.PictureBox1.Invalidate()
    End Sub
    Private Sub ComboBox3_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBox3.SelectedIndexChanged
        If Me.f3_startFL = False Then
            Exit Sub
        End If
        ' A size typed that is not numeric makes CInt throw here.
        My.Settings.Mojisize = CInt(ComboBox3.Text)
        Me.PictureBox1.Invalidate()
    End Sub
    Private Sub CheckBox6_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox6.CheckedChanged
        If Me.f3_startFL = False Then
            Exit Sub
        End If
        My.Settings.ftoji = CheckBox6.Checked
        Me.PictureBox1.Invalidate()
    End Sub
    Private Sub CheckBox7_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBox7.CheckedChanged
        If Me.f3_startFL = False Then
            Exit Sub
        End If
        Me.PictureBox1.Invalidate()
    End Sub


    ''' <summary>
    ''' Copies palette column N into color_R/G/B for the preview and new text, and shows N+1 in
    ''' Label11, which Color_Set reads back.
    ''' </summary>
    Private Sub color_Change(ByVal N As Short)
        color_R = CShort(color_Data(0, N))
        color_G = CShort(color_Data(1, N))
        color_B = CShort(color_Data(2, N))
        PictureBox1.Invalidate()
        Me.Label11.Text = CStr(N + 1)
    End Sub
    ''' <summary>
    ''' Edits the palette column shown in Label11 with the colour dialog; cancelling changes
    ''' nothing, otherwise the matching radio button is recoloured and the colour applied.
    ''' </summary>
    Private Sub Color_Set()
        Dim N As Integer
        ' Label11 holds a 1-based number, so 3 selects column 2.
        N = CInt(Me.Label11.Text) - 1
        Dim r As DialogResult = Me.ColorDialog1.ShowDialog()
        If r = Windows.Forms.DialogResult.Cancel Then
            Exit Sub
        End If
        color_Data(0, N) = Me.ColorDialog1.Color.R
        color_Data(1, N) = Me.ColorDialog1.Color.G
        color_Data(2, N) = Me.ColorDialog1.Color.B

        Select Case N
            Case 0
                Me.RadioButton1.BackColor = Color.FromArgb(Me.ColorDialog1.Color.R, Me.ColorDialog1.Color.G, Me.ColorDialog1.Color.B)
            Case 1
                Me.RadioButton2.BackColor = Color.FromArgb(Me.ColorDialog1.Color.R, Me.ColorDialog1.Color.G, Me.ColorDialog1.Color.B)
            Case 2
                Me.RadioButton3.BackColor = Color.FromArgb(Me.ColorDialog1.Color.R, Me.ColorDialog1.Color.G, Me.ColorDialog1.Color.B)
            Case 3
                Me.RadioButton4.BackColor = Color.FromArgb(Me.ColorDialog1.Color.R, Me.ColorDialog1.Color.G, Me.ColorDialog1.Color.B)
            Case 4
                Me.RadioButton5.BackColor = Color.FromArgb(Me.ColorDialog1.Color.R, Me.ColorDialog1.Color.G, Me.ColorDialog1.Color.B)
            Case 5
                Me.RadioButton6.BackColor = Color.FromArgb(Me.ColorDialog1.Color.R, Me.ColorDialog1.Color.G, Me.ColorDialog1.Color.B)

        End Select
        Me.color_Change(CShort(N))
    End Sub


    ''' <summary>
    ''' Each radio button maps to one palette column, 0 to 5, matching the order used in Form3_Load.
    ''' </summary>
    Private Sub RadioButton1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton1.CheckedChanged
        Me.color_Change(0)
    End Sub
    Private Sub RadioButton2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton2.CheckedChanged
        Me.color_Change(1)
    End Sub
    Private Sub RadioButton3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton3.CheckedChanged
        Me.color_Change(2)
    End Sub
    Private Sub RadioButton4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton4.CheckedChanged
        Me.color_Change(3)
    End Sub
    Private Sub RadioButton5_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton5.CheckedChanged
        Me.color_Change(4)
    End Sub
    Private Sub RadioButton6_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles RadioButton6.CheckedChanged
        Me.color_Change(5)
    End Sub


    ''' <summary>
    ''' Zoom changes are refused while any crop, icon or text edit exists, and the box text is put
    ''' back to the current percentage; otherwise "50" gives zoom 0.5 and the image is rebuilt.
    ''' </summary>
    Private Sub ToolStripComboBox1_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.TextChanged
        If Me.cutOn Or Me.icon_onFL Or Me.moji_onFL Then
            ToolStripComboBox1.Text = CStr(Me.Gazo_kakudai * 100)
            MessageBox.Show("画像切取り中のため縮小変更はできません。")
            Exit Sub
        End If
        Me.Gazo_kakudai = CInt(ToolStripComboBox1.Text) / 100


        Me.s_Gazou()
    End Sub
    Private Sub ToolStripButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton1.Click
        ' Closing goes through Form3_FormClosing and its unexported-edit prompt.
        Me.Close()
    End Sub
    Private Sub ToolStripButton2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton2.Click
        Me.Color_Set()

    End Sub
    ''' <summary>
    ''' Copies a chosen image of at most 200 KB into the gazou folder, asking before overwriting a
    ''' file of the same name, then rebuilds the thumbnail strip.
    ''' </summary>
    Private Sub ToolStripButton3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton3.Click
        If My.Settings.open_D = "" Then
            Me.OpenFileDialog1.InitialDirectory = My.Computer.FileSystem.SpecialDirectories.Desktop
        Else
            Me.OpenFileDialog1.InitialDirectory = My.Settings.open_D
        End If

        Me.OpenFileDialog1.Filter = _
             "画像ファイル|*.jpeg;*.jpg;*.bmp;*.gif;*.png"
        Me.OpenFileDialog1.Multiselect = False
        Me.OpenFileDialog1.FileName = ""

        Dim t As DialogResult = OpenFileDialog1.ShowDialog()
        If t = Windows.Forms.DialogResult.OK Then

            My.Settings.open_D = System.IO.Directory.GetParent(Me.OpenFileDialog1.FileName).ToString

            Dim openFl As String = Me.OpenFileDialog1.FileName
            Dim sr As System.IO.StreamReader = Nothing

            ' The file is opened and closed again without reading; an unreadable file throws here
            ' before anything is copied.
            sr = New System.IO.StreamReader(openFl, System.Text.Encoding.GetEncoding("shift_jis"))


            If sr IsNot Nothing Then
                sr.Close()
                sr.Dispose()
            End If

            If System.IO.File.Exists(Form1.myPath & "\gazou\" & Me.OpenFileDialog1.SafeFileName) Then
                Dim dig As DialogResult
                dig = MessageBox.Show("同じファイル名があります。ファイルが書き換えられますがよろしいですか？", "注意", MessageBoxButtons.OKCancel)
                If dig = DialogResult.Cancel Then
                    Exit Sub
                End If
            End If

            Dim FI As New IO.FileInfo(openFl)
            ' The limit is in units of 1024 bytes: 204,800 bytes passes and 204,801 is rejected.
            If FI.Length / 1024 > 200 Then
                MessageBox.Show("ファイルの容量が大きすぎます。【容量】 " & CInt(FI.Length / 1024) & "(KB)" & vbCrLf & "　ファイル容量は200KB以下にしてください。")
                Exit Sub
            End If
            My.Computer.FileSystem.CopyFile(Me.OpenFileDialog1.FileName, Form1.myPath & "\gazou\" & Me.OpenFileDialog1.SafeFileName, True)
            MessageBox.Show("ファイルをインポートしました。" & vbCrLf & Form1.myPath & "\gazou\" & Me.OpenFileDialog1.SafeFileName)

        Else
            Exit Sub
        End If
        Me.s_sumnailMake()
    End Sub

    ''' <summary>
    ''' Deletes the selected thumbnail's file after confirmation, unless any icon entry still refers
    ''' to it, then clears the selection and rebuilds the strip.
    ''' </summary>
    Private Sub ToolStripButton4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButton4.Click
        If icon_onFL = False Or sumX = 999 Then
            MessageBox.Show("削除するｱｲｺﾝを選択してください。")
            Exit Sub
        End If

        Dim dig As Long = MessageBox.Show(Dir(Me.mySamunaile(0, sumX)) & " の画像を削除しますがよろしいでしょうか？", " 削除", MessageBoxButtons.YesNo)

        If dig = DialogResult.No Then
            Exit Sub
        End If

        ' Erased entries still count as in use, because undo can bring them back and s_Gazou would
        ' then reopen the file.
        For press As Integer = 0 To UBound(Me.strIcon, 2)
            If Me.mySamunaile(0, sumX) = Me.strIcon(0, press) Then
                MessageBox.Show("現在、作業表示中の画像のため削除できません")
                Exit Sub
            End If
        Next


        If System.IO.File.Exists(Me.mySamunaile(0, sumX)) = False Then
            Exit Sub
        End If

        System.IO.File.Delete(Me.mySamunaile(0, sumX))

        Me.sumX = 999
        Me.icon_onFL = False
        Me.s_sumnailMake()
    End Sub

    Private Sub ToolStripComboBox1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripComboBox1.Click

    End Sub
End Class
