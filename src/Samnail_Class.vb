Imports System.IO

''' <summary>
''' 写真の寸法とサムネイル帯の作成。Form1.strGazo_list の 0～2（名前・状態・印刷番号）が入った後に呼ぶ。
''' </summary>
Public Class Samnail_Class

    ''' <summary>
    ''' 全写真について 3～7（1枚取りの枠 1044×768 に縦横比を保って収めた幅・高さ、中央寄せの X・Y、
    ''' 幅÷高さ）を入れ、PictureBox2 に 82 ピクセルごとのサムネイルを描く。無い写真の枠は空のまま。
    ''' </summary>
    Public Shared Sub samnail_Main()
        Dim g As Graphics
        Dim bairitu As Single
        Dim w, h As Integer

        With Form1
            ' The photo count comes from the upper bound of the list's second dimension, so it
            ' covers every column of strGazo_list whether or not the file still exists.
            Dim kazu As Integer = UBound(.strGazo_list, 2) + 1

            ' Each photo gets an 82-pixel slot, and a fresh bitmap replaces the strip, so the
            ' margins and the slots of missing files stay transparent.
            .PictureBox2.Width = 82 * kazu
            .PictureBox2.Image = New Bitmap(.PictureBox2.Width, .PictureBox2.Height)
            g = Graphics.FromImage(.PictureBox2.Image)

            For i As Integer = 0 To kazu - 1
                Dim gazoPath As String = Path.Combine(.d_Path, .strGazo_list(0, i))
                If File.Exists(gazoPath) Then
                    Dim bmp As New Bitmap(gazoPath)
                    '1枚取りの枠に収める
                    bairitu = Math.Min(1044 / bmp.Width, 768 / bmp.Height)
                    ' The scale is the smaller fit ratio, so one side fills the frame. For
                    ' 640×480: min(1.63125, 1.6) = 1.6, giving 1024×768 with X = (1044−1024)\2 =
                    ' 10 and Y = 0.
                    w = CInt(bmp.Width * bairitu)
                    h = CInt(bmp.Height * bairitu)
                    .strGazo_list(3, i) = CStr(w)
                    .strGazo_list(4, i) = CStr(h)
                    .strGazo_list(5, i) = CStr((1044 - w) \ 2)
                    .strGazo_list(6, i) = CStr((768 - h) \ 2)
                    ' Field 7 holds the unrounded width-to-height ratio, for example 640/480 ≈
                    ' 1.333.
                    .strGazo_list(7, i) = CStr(bmp.Width / bmp.Height)

                    'サムネイル（78×60 に収める）
                    bairitu = Math.Min(78 / bmp.Width, 60 / bmp.Height)
                    w = CInt(bmp.Width * bairitu)
                    h = CInt(bmp.Height * bairitu)
                    ' For 480×640: min(0.1625, 0.09375) = 0.09375 gives a 45×60 thumbnail, drawn
                    ' at 82·i+16, y 0.
                    g.DrawImage(bmp, 82 * i + (78 - w) \ 2, (60 - h) \ 2, w, h)
                    ' Disposing releases the file as well as the bitmap's memory.
                    bmp.Dispose()
                Else
                    ' For a missing file, fields 3–7 all become "0", so later readers get numbers
                    ' rather than Nothing.
                    For k As Integer = 3 To 7
                        .strGazo_list(k, i) = "0"
                    Next
                End If
            Next i
        End With
        g.Dispose()
    End Sub

End Class
