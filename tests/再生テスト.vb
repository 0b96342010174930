''' <summary>
''' プレイヤー frmLD: 起動、ゲーム、入力、照準、残機、音楽、パッド、中断、画面サイズ、デバッグ、ヘルプ、終了。
''' </summary>
Public Class 再生テスト
    ''' <summary>
    ''' The fourth field is the lives choice: 2 gives three lives and 99 gives unlimited lives, as
    ''' the ending test shows. The sixth field picks the game-over scene by position, so 1 in the
    ''' miss test names the second scene, over.
    ''' </summary>
    Private Const strHED As String = "1;movie.avi;False;2;True;-1;True;True"   '残機 3

    '** s1 (0) で入力し、成功は ok (5000)、失敗は ng (10000) **
    Private Function 入力ゲーム(ByVal strREN As String, ByVal ParamArray strEVT() As String) As String
        ' Scene records read 2;name;start ms;type;rapid flag;aim;bullet, and event records read
        ' 3;scene;time ms;event. Here s1 starts at 0 and ends at 4999 because ok starts at 5000.
        ' strREN becomes its rapid flag, and every strEVT becomes an event of s1.
        Dim colREC As New List(Of String) From {strHED, "2;s1;0;0;" & strREN & ";0;1", "2;ok;5000;0;False;0;0", "2;ng;10000;0;False;0;0"}
        For Each strWRK As String In strEVT
            colREC.Add("3;s1;" & strWRK)
        Next
        Return 設定作成(colREC.ToArray())
    End Function

    Private Function BGMゲーム() As String
        ' The music event at 0 plays bgm.wav and the one at 2000 names no file, which the BGM test
        ' shows stops the music and clears strBGM.
        Dim strDAT As String = 設定作成(strHED, "2;s1;0;0;False;0;0", "3;s1;0;5,1,0,0,,,0|0|0|0,bgm.wav", "3;s1;2000;5,1,0,0,,,0|0|0|0,")
        ' Media files are written beside the settings file, where the player looks for them.
        WAV作成(Path.Combine(Path.GetDirectoryName(strDAT), "bgm.wav"), 1000)
        Return strDAT
    End Function

    <Fact>
    Public Sub 起動でメニュー付きの主画面が動画の上に開きlanguage_iniの文言を使う()
        Dim objAPP As New Global.VelteRex.My.MyApplication()
        呼出(objAPP, "OnCreateMainForm")
        ' OnCreateMainForm and MainForm are protected members of the application class. So the
        ' call goes through 呼出 and the property is read with NonPublic binding.
        Assert.Same(フォームLD, objAPP.GetType().GetProperty("MainForm", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).GetValue(objAPP))

        フォームLD.Show()
        ' The player form is owned by the video form frmMV, so it sits over the movie window.
        Assert.Same(Global.VelteRex.My.MyProject.Forms.frmMV, フォームLD.Owner)
        Assert.True(フォームLD.Owner.Visible)
        Assert.Equal({"ファイル(&F)", "画面サイズ(&S)", "オプション(&O)", "ヘルプ(&H)"}, From itmWRK As ToolStripItem In フォームLD.mstMNU.Items Select itmWRK.Text)

        ' language.ini beside the program holds one section per form type, with keys given as a
        ' control path such as mstMNU.tsmFILE. A Sonota section holds the messages read by
        ' メッセージ取得.
        Dim strINI As String = Path.Combine(strパス, "language.ini")
        Try
            File.WriteAllText(strINI, "[frmLD]" & vbCrLf & "mstMNU.tsmFILE=File" & vbCrLf & "[Sonota]" & vbCrLf & "datafile=Settings" & vbCrLf)
            言語ファイル読込()
            メッセージ設定(フォームLD)
            Assert.Equal("File", フォームLD.tsmFILE.Text)
            Assert.Equal("Settings", メッセージ取得("datafile", "設定ファイル"))
        Finally
            ' Reloading without the file brings the default messages back, as the last assert
            ' checks. Text already set on a control stays, though, so the menu caption is restored
            ' by hand for later tests.
            File.Delete(strINI)
            言語ファイル読込()
            フォームLD.tsmFILE.Text = "ファイル(&F)"
        End Try
        Assert.Equal("設定ファイル", メッセージ取得("datafile", "設定ファイル"))
    End Sub

    <Fact>
    Public Sub 開始で設定と動画とアイコンを読みタイトルシーンから始める()
        ' s0 jumps to title at time 0, so the jump is taken at start and the current scene is
        ' already title.
        Dim strDAT As String = 設定作成(strHED, "2;s0;0;0;False;0;0", "2;title;3000;1;False;0;0", "3;s0;0;1,0,0,0,title,,0|0|0|0,")
        Dim strDIR As String = Path.GetDirectoryName(strDAT)
        ' left.png replaces the first command icon at its own 10 by 12 size; the second icon has
        ' no file and stays 32 by 32.
        Using bmpWRK As New Bitmap(10, 12)
            bmpWRK.Save(Path.Combine(strDIR, "left.png"), Imaging.ImageFormat.Png)
        End Using
        ' Only ok.wav exists, so the success sound is loaded and the failure sound stays Nothing.
        WAV作成(Path.Combine(strDIR, "ok.wav"), 100)

        開始(strDAT)

        Assert.Equal("title", ゲーム("strSCN"))
        Assert.Equal("playing", MCI("status MOV1 mode"))
        Assert.Equal(500, 値(値(フォームLD, "typSCR"), "intHIG"))
        Dim imgCMD() As Image = 値(フォームLD, "imgCMD")
        Assert.Equal(New Size(10, 12), imgCMD(0).Size)
        Assert.Equal(New Size(32, 32), imgCMD(1).Size)
        Assert.NotNull(値(フォームLD, "plyOK"))
        Assert.Null(値(フォームLD, "plyNG"))
    End Sub

    <Fact>
    Public Sub 入力に成功すると得点し成功シーンへ()
        開始(入力ゲーム("False", "0;2,2,0,1,ok,ng,0|0|0|0,"))
        時間()
        押す(Keys.Right)
        ' Command 2 of the input event is answered by the Right key, and success moves to ok and
        ' adds 500 points.
        Assert.Equal("ok", ゲーム("strSCN"))
        Assert.Equal(500, 得点())
    End Sub

    ''' <summary>
    ''' The cases are a wrong key at once, no key by 1001 ms when intTIM is 1, and no key with
    ''' intTIM 7 until 4999, the last moment of s1. Each case leads to ng with no points.
    ''' </summary>
    <Theory>
    <InlineData(Keys.Left, 1, 0)>
    <InlineData(Keys.None, 1, 1001)>
    <InlineData(Keys.None, 7, 4999)>
    Public Sub 違うキーと時間切れとシーンの終わりは失敗シーンへ(ByVal keyWRK As Keys, ByVal intTIM As Integer, ByVal intPOS As Integer)
        開始(入力ゲーム("False", "0;2,2,0," & intTIM & ",ok,ng,0|0|0|0,"))
        時間(intPOS)
        If keyWRK <> Keys.None Then 押す(keyWRK)
        Assert.Equal("ng", ゲーム("strSCN"))
        Assert.Equal(0, 得点())
    End Sub

    <Fact>
    Public Sub 斜めは二つの矢印で入力し片方だけでは失敗しない()
        開始(入力ゲーム("False", "0;2,4,0,1,ok,ng,0|0|0|0,"))
        時間(0)
        キー(Keys.Left, True)
        ' Command 4 needs Left and Up together: Left alone keeps s1, and after both have been
        ' pressed and released the scene is ok.
        Assert.Equal("s1", ゲーム("strSCN"))
        キー(Keys.Up, True)
        キー(Keys.Up, False)
        キー(Keys.Left, False)
        Assert.Equal("ok", ゲーム("strSCN"))
    End Sub

    <Theory>
    <InlineData("False", 500)>
    <InlineData("True", 1000)>
    Public Sub 入力の後は連射シーンでだけすぐ次を受ける(ByVal strREN As String, ByVal intSCR As Integer)
        開始(入力ゲーム(strREN, "0;2,2,0,1,,ng,0|0|0|0,", "100;2,2,0,1,ok,ng,0|0|0|0,"))
        時間(0)
        押す(Keys.Right)
        時間(100)
        Threading.Thread.Sleep(300)
        押す(Keys.Right)
        ' The first input has no success scene, so a hit there scores 500 and stays in s1. The
        ' second input at 100 is taken only when the rapid flag is True, which brings the score to
        ' 1000.
        Assert.Equal(intSCR, 得点())
    End Sub

    <Fact>
    Public Sub 画像はその層と時間の間だけ描く()
        ' The image event sits at 100 with intTIM 1 and its box starting at 20,30, so pixel 22,32
        ' lies inside the 8 by 8 blue image. The image is absent at 0, drawn at 100 and gone by
        ' 1101.
        Dim strDAT As String = 設定作成(strHED, "2;s1;0;0;False;0;0", "3;s1;100;3,0,1,1,,,20|30|0|0,blue.png")
        Using bmpWRK As New Bitmap(8, 8)
            Graphics.FromImage(bmpWRK).Clear(Color.Blue)
            bmpWRK.Save(Path.Combine(Path.GetDirectoryName(strDAT), "blue.png"), Imaging.ImageFormat.Png)
        End Using
        開始(strDAT)
        Dim bmpCAN As Bitmap = 値(フォームLD, "bmpCAN")

        時間(0)
        Assert.NotEqual(Color.Blue.ToArgb(), bmpCAN.GetPixel(22, 32).ToArgb())
        時間(100)
        Assert.Equal(Color.Blue.ToArgb(), bmpCAN.GetPixel(22, 32).ToArgb())
        ' colPIC holds the shown image with intORD 2 for the event whose order field is 1.
        Assert.Equal(2, 値(値(フォームLD, "colPIC")(0), "intORD"))
        時間(1101)
        時間()
        Assert.NotEqual(Color.Blue.ToArgb(), bmpCAN.GetPixel(22, 32).ToArgb())
    End Sub

    ''' <summary>
    ''' The event rectangle covers the whole 640 by 480 canvas, so a shot with button 1, the Z key
    ''' here, hits and moves to ok at once.
    ''' </summary>
    <Fact>
    Public Sub 照準でボタン1を押すと弾を撃ち当たれば成功()
        開始(設定作成(strHED, "2;s1;0;0;False;0;1", "2;ok;5000;0;False;0;0", "3;s1;0;2,11,0,1,ok,,0|0|640|480,"))
        時間(0)
        Dim objBUL As Object = 値(フォームLD, "objBUL")
        Assert.True(値(値(フォームLD, "typGUN"), "bolVIS"))

        キー(Keys.Z, True)
        Assert.True(objBUL.Enabled)
        Assert.Equal("ok", ゲーム("strSCN"))
        キー(Keys.Z, False)
        ' Twenty Polygon calls carry the shot to its end, after which Enabled is False.
        For intCNT As Integer = 1 To 20
            objBUL.Polygon()
        Next
        Assert.False(objBUL.Enabled)
    End Sub

    <Fact>
    Public Sub 照準は矢印で動き範囲の外で撃っても成功しない()
        開始(設定作成(strHED, "2;s1;0;0;False;0;0", "2;ok;5000;0;False;0;0", "3;s1;0;2,11,0,1,ok,,0|0|10|10,"))
        時間(0)
        Dim intLFT As Integer = 値(値(フォームLD, "typGUN"), "intLFT")
        押す(Keys.Right)
        Assert.True(値(値(フォームLD, "typGUN"), "intLFT") > intLFT)
        押す(Keys.Z)
        ' The target is only 10 by 10, and after the cursor has moved right a Z shot leaves the
        ' scene at s1.
        Assert.Equal("s1", ゲーム("strSCN"))
    End Sub

    ''' <summary>
    ''' Lives choice 0 gives one life, and the sixth field 1 names over. The miss event at 0 sets
    ''' intOVR to 1 at once, but the move to over waits until 9999, the end of s1.
    ''' </summary>
    <Fact>
    Public Sub ミスで残機が尽きるとシーンの終わりでゲームオーバーシーンへ()
        開始(設定作成("1;movie.avi;False;0;True;1;True;True", "2;s1;0;0;False;0;0", "2;over;10000;0;False;0;0", "3;s1;0;4,0,0,0,,,0|0|0|0,"))
        時間(0)
        Assert.Equal(1, ゲーム("intOVR"))
        Assert.Equal("s1", ゲーム("strSCN"))
        時間(9999)
        Assert.Equal("over", ゲーム("strSCN"))
    End Sub

    ''' <summary>
    ''' One miss at 0 is followed by a jump to the ending scene, whose type is 2. With choice 2
    ''' (three lives), two lives remain and 6000 is added, that is 3000 for each; with 99 lives are
    ''' unlimited and nothing is added.
    ''' </summary>
    <Theory>
    <InlineData(2, 6000)>
    <InlineData(99, 0)>
    Public Sub エンディングは残りの残機ごとに加点し無制限ならミスも数えない(ByVal intZAN As Integer, ByVal intSCR As Integer)
        開始(設定作成("1;movie.avi;False;" & intZAN & ";True;-1;True;True", "2;s1;0;0;False;0;0", "2;end;10000;2;False;0;0",
                    "3;s1;0;4,0,0,0,,,0|0|0|0,", "3;s1;100;1,0,0,0,end,,0|0|0|0,"))
        時間(0)
        時間(100)
        Assert.Equal("end", ゲーム("strSCN"))
        Assert.Equal(intSCR, 得点())
    End Sub

    <Fact>
    Public Sub BGMは止まるたびに繰り返し空のBGMで止まる()
        開始(BGMゲーム())
        時間(0)
        ' Music objects are kept in colMUS by file name, and strBGM holds the playing one. A
        ' stopped BGM starts again on the next 時間 call.
        Dim objMUS As Object = 値(フォームLD, "colMUS")("bgm.wav")
        Assert.Equal("bgm.wav", 値(フォームLD, "strBGM"))
        objMUS.Stop()
        Assert.False(objMUS.IsPlay())
        時間()
        Assert.True(objMUS.IsPlay())
        時間(2000)
        Assert.Equal("", 値(フォームLD, "strBGM"))
        Assert.False(objMUS.IsPlay())
    End Sub

    <Fact>
    Public Sub 見つからない画像と音楽は出さず空の音楽は前のファイルを鳴らさない()
        ' none.png and none.wav do not exist and s2's bgm.wav does; s3 holds a music event with no
        ' file.
        Dim strDAT As String = 設定作成(strHED, "2;s1;0;0;False;0;0", "2;s2;5000;0;False;0;0", "2;s3;10000;0;False;0;0",
                                      "3;s1;100;3,0,1,1,,,20|30|0|0,none.png", "3;s1;200;5,0,0,0,,,0|0|0|0,none.wav",
                                      "3;s2;5000;5,0,0,0,,,0|0|0|0,bgm.wav", "3;s3;10100;5,0,0,0,,,0|0|0|0,")
        WAV作成(Path.Combine(Path.GetDirectoryName(strDAT), "bgm.wav"), 1000)
        ' Loading reports the missing files in a message starting with ファイルが見つかりません, and the
        ' missing image never reaches colPIC.
        Assert.StartsWith("ファイルが見つかりません", 応答(Sub() 開始(strDAT)))
        時間(100)
        時間(200)
        Assert.Equal("s1", ゲーム("strSCN"))
        Assert.Empty(値(フォームLD, "colPIC"))

        呼出(フォームLD, "シーン移動", "s3")
        時間(10100)
        ' Jumping straight to s3 skips s2, so bgm.wav never plays. The empty music event is kept
        ' in colMUS under an empty key, and its MCI alias is not playing.
        Assert.NotEqual("playing", MCI("status " & 値(値(フォームLD, "colMUS")(""), "strMUS") & " mode"))
    End Sub

    <Fact>
    Public Sub パッドはキーボードと同じに答える()
        開始(入力ゲーム("False", "0;2,2,0,1,ok,ng,0|0|0|0,"))
        時間(0)
        ' X at 65535 is the right edge of the axis, answered like the Right key.
        Dim strPAD As String = Environment.GetEnvironmentVariable("WINMM_PAD")
        Try
            File.WriteAllText(strPAD, "65535 32767 0")
            時間()
        Finally
            ' The centred state is written back so later tests see no pad input.
            File.WriteAllText(strPAD, "32767 32767 0")
        End Try
        Assert.Equal("ok", ゲーム("strSCN"))
    End Sub

    <Fact>
    Public Sub 中断は動画とタイマーと音楽を止めて再開しリセットは最高得点を残す()
        開始(BGMゲーム())
        時間()
        ' strMUS is the MCI alias of bgm.wav, used to ask MCI for its mode.
        Dim strMUS As String = 値(値(フォームLD, "colMUS")("bgm.wav"), "strMUS")

        クリック(フォームLD, "tsmPAUSE_Click")
        ' The pause item toggles: the first click pauses movie and music and stops timCHK, and the
        ' second click resumes all three.
        Assert.Equal("paused", MCI("status MOV1 mode"))
        Assert.Equal("paused", MCI("status " & strMUS & " mode"))
        Assert.False(フォームLD.timCHK.Enabled)
        クリック(フォームLD, "tsmPAUSE_Click")
        Assert.Equal("playing", MCI("status MOV1 mode"))
        Assert.Equal("playing", MCI("status " & strMUS & " mode"))
        Assert.True(フォームLD.timCHK.Enabled)

        構造体設定(フォームLD, "typSCR", "intNOW", 700)
        構造体設定(フォームLD, "typSCR", "intHIG", 99999)
        クリック(フォームLD, "tsmRESET_Click")
        フォームLD.timCHK.Enabled = False
        ' Reset clears the current score to 0, keeps the high score and leaves the movie playing.
        Assert.Equal(0, 得点())
        Assert.Equal(99999, 値(値(フォームLD, "typSCR"), "intHIG"))
        Assert.Equal("playing", MCI("status MOV1 mode"))
    End Sub

    <Fact>
    Public Sub 画面サイズで拡大しEscでメニューを隠しても画面の大きさを保つ()
        フォームLD.Show()
        Try
            クリック(フォームLD, "tsm1024_Click")
            ' 1024 by 768 is 1.6 times 640 by 480, and the same factor is given to the bullet
            ' object.
            Assert.Equal(New Size(1024, 768), フォームLD.picCAN.Size)
            Assert.Equal(1.6D, 値(フォームLD, "dec倍率"))
            Assert.Equal(1.6D, 値(フォームLD, "objBUL").Magnification)

            呼出(フォームLD, "キー入力", New KeyEventArgs(Keys.Escape), True)
            ' Escape toggles the menu. While the menu is hidden the canvas stays 1024 by 768, and
            ' the video form takes the same size.
            Assert.False(フォームLD.mstMNU.Visible)
            Assert.Equal(New Size(1024, 768), フォームLD.picCAN.Size)
            Assert.Equal(フォームLD.picCAN.Size, フォームLD.Owner.Size)
            呼出(フォームLD, "キー入力", New KeyEventArgs(Keys.Escape), True)
            Assert.True(フォームLD.mstMNU.Visible)
            Assert.Equal(New Size(1024, 768), フォームLD.picCAN.Size)
        Finally
            クリック(フォームLD, "tsm640_Click")
        End Try
    End Sub

    <Fact>
    Public Sub デバッグモードは照準の当たり範囲を描く()
        開始(設定作成(strHED, "2;s1;0;0;False;0;0", "3;s1;0;2,11,0,1,,,10|10|100|100,"))
        Dim bmpCAN As Bitmap = 値(フォームLD, "bmpCAN")
        時間(0)
        ' Debug mode outlines the hit box 10|10|100|100 in red, so pixel 10,50 on its left edge
        ' turns red only after tsmDEBUG is clicked.
        Assert.NotEqual(Color.Red.ToArgb(), bmpCAN.GetPixel(10, 50).ToArgb())
        クリック(フォームLD, "tsmDEBUG_Click")
        Try
            時間(0)
            Assert.Equal(Color.Red.ToArgb(), bmpCAN.GetPixel(10, 50).ToArgb())
        Finally
            クリック(フォームLD, "tsmDEBUG_Click")
        End Try
    End Sub

    <Fact>
    Public Sub ヘルプはexeの横のhelp_htmを開く()
        Dim frmHLP As Form = Global.VelteRex.My.MyProject.Forms.frmHLP
        Assert.True(File.Exists(Path.Combine(strパス, "help.htm")))
        クリック(フォームLD, "tsmCON_Click")
        ' The help item opens frmHLP for help.htm in the program folder.
        Assert.True(frmHLP.Visible)
        frmHLP.Close()
    End Sub

    <Fact>
    Public Sub 終了で音楽と動画を閉じてプログラムを終える()
        開始(BGMゲーム())
        時間()
        Dim strMUS As String = 値(値(フォームLD, "colMUS")("bgm.wav"), "strMUS")
        フォームLD.Show()
        Dim frmMV As Form = フォームLD.Owner
        Try
            クリック(フォームLD, "tsmCLOSE_Click")
            ' Closing from the menu destroys the player window, disposes frmMV and closes the
            ' movie and music aliases, so MCI status answers with an empty string.
            Assert.False(フォームLD.IsHandleCreated)
            Assert.True(frmMV.IsDisposed)
            Assert.Equal("", MCI("status MOV1 mode"))
            Assert.Equal("", MCI("status " & strMUS & " mode"))
        Finally
            ' Setting the My.Forms entries to Nothing makes the next access create fresh forms for
            ' later tests.
            Global.VelteRex.My.MyProject.Forms.frmLD = Nothing
            Global.VelteRex.My.MyProject.Forms.frmSET = Nothing
            Global.VelteRex.My.MyProject.Forms.frmMV = Nothing
        End Try
    End Sub
End Class
