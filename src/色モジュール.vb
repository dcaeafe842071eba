''' <summary>
''' 文字色のモジュール。color_Data(チャンネル R/G/B, 色ボタン 0～5) が Form3 の六つの色ボタンの色、
''' color_R / color_G / color_B が使用中の色。
''' </summary>
Module 色モジュール
    Public color_Data(2, 5) As Integer
    Public color_R As Short
    Public color_G As Short
    Public color_B As Short

    '六つの色ボタンに基本色を入れる
    Public Sub color_In()
        Dim iro() As Color = {Color.Black, Color.Red, Color.Blue, Color.Green, Color.Yellow, Color.White}
        For N As Integer = 0 To 5
            color_Data(0, N) = iro(N).R
            color_Data(1, N) = iro(N).G
            color_Data(2, N) = iro(N).B
        Next
    End Sub
End Module
