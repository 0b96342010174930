''' <summary>
''' 照準で撃った弾を画面に描く。Enabled の間、Polygon を呼ぶたびに Type の弾を1コマずつ描き、
''' 最後のコマで Enabled を戻す。位置と大きさは画面のピクセル、大きさは Magnification 倍。
''' </summary>
Public Class clsBUL
    ''' <summary>
    ''' Draws a shot's hit effect one frame per Polygon call: setting Enabled restarts at frame 0,
    ''' each call draws the effect for Type at Left and Top, then advances the frame. Enabled turns
    ''' itself off after intコマ数 calls. Graphics must be set before Polygon runs while enabled, and a
    ''' Type other than 0 to 2 draws nothing but still uses up frames.
    ''' </summary>
    Private Const intコマ数 As Integer = 8
    Private intコマ As Integer
    Private bolENA As Boolean

    Public Property Graphics As Graphics            '描画先
    Public Property Width As Integer                '描画先の幅
    Public Property Height As Integer               '描画先の高さ
    Public Property Magnification As Decimal = 1    '倍率
    Public Property Type As Integer                 '弾種類 0:炸裂 1:ビーム 2:ツインビーム
    Public Property Left As Integer                 '着弾位置
    Public Property Top As Integer                  '着弾位置

    Public Property Enabled() As Boolean
        Get
            Return bolENA
        End Get
        Set(ByVal value As Boolean)
            ' 撃つたびに最初のコマから描く
            bolENA = value
            intコマ = 0
        End Set
    End Property

    Public Sub Polygon()
        If Not bolENA Then Exit Sub

        Select Case Type
            ' The burst grows 3 pixels per frame, from an outer radius of 4 at frame 0 to 25 at
            ' frame 7. The white core is half that size, and both are scaled by Magnification.
            Case 0
                炸裂描画(Brushes.Orange, (4 + intコマ * 3) * Magnification)
                炸裂描画(Brushes.White, (2 + intコマ * 1.5) * Magnification)
            Case 1
                ' 画面下の中央から着弾位置へ
                ビーム描画(Width / 2, Height)
            Case 2
                ' 画面下の両隅から着弾位置へ
                ビーム描画(0, Height)
                ビーム描画(Width, Height)
        End Select

        intコマ += 1
        ' Frames 0 to 7 are drawn, so the eighth call is the last one that draws.
        If intコマ >= intコマ数 Then
            bolENA = False
        End If
    End Sub

    ' 着弾位置を中心とする八方向の星形
    Private Sub 炸裂描画(ByVal brsWRK As Brush, ByVal sinR As Single)
        Dim pntARY(15) As PointF
        Dim sinLEN As Single

        ' There are 16 points 22.5 degrees apart. Even points sit at the full radius and odd
        ' points at half, which gives eight tips.
        For I As Integer = 0 To 15
            If I Mod 2 = 0 Then
                sinLEN = sinR
            Else
                sinLEN = sinR / 2
            End If
            pntARY(I) = New PointF(CSng(Left + sinLEN * Math.Cos(I * Math.PI / 8)), _
                                   CSng(Top + sinLEN * Math.Sin(I * Math.PI / 8)))
        Next

        Graphics.FillPolygon(brsWRK, pntARY)
    End Sub

    ' 発射位置から着弾位置へ細くなる光線。コマが進むほど細くなる
    Private Sub ビーム描画(ByVal sinX As Single, ByVal sinY As Single)
        Dim sinDX As Single = Left - sinX
        Dim sinDY As Single = Top - sinY
        Dim sinLEN As Single = CSng(Math.Sqrt(sinDX * sinDX + sinDY * sinDY))
        ' 弾道に直角な向きの、発射位置での半幅
        Dim sinNX As Single = -sinDY / sinLEN * (intコマ数 - intコマ) * Magnification
        Dim sinNY As Single = sinDX / sinLEN * (intコマ数 - intコマ) * Magnification

        ' At frame 0 with Magnification 1, the half-width is 8 at the firing point and 2 at the
        ' impact point.
        Graphics.FillPolygon(Brushes.Cyan, New PointF() { _
                             New PointF(sinX + sinNX, sinY + sinNY), _
                             New PointF(sinX - sinNX, sinY - sinNY), _
                             New PointF(Left - sinNX / 4, Top - sinNY / 4), _
                             New PointF(Left + sinNX / 4, Top + sinNY / 4)})
    End Sub

End Class
