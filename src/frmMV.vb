''' <summary>
''' 動画ウィンドウ。frmLD が自分の下に重ねて置き、clsMCI が動画を描く。
''' </summary>
Public Class frmMV

End Class
