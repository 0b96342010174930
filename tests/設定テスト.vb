''' <summary>
''' 設定の編集 frmSET: ファイル、動画、シーン、位置、イベント、時間調整、ゲーム設定、閉じる。
''' </summary>
Public Class 設定テスト
    Private Const strHED As String = "1;movie.avi;False;2;True;-1;True;True"

    '** ファイル > 開く でファイルを選んだ後と同じ **
    Private Function 編集開始(ByVal ParamArray strREC() As String) As String
        Dim strDAT As String = 設定作成(strREC)
        ' 一覧の並べ替えはウィンドウができてから働く
        フォームSET.Show()
        フォームSET.Hide()
        フォームSET.tabSET.SelectedIndex = 0
        ' 設定読込 returns True when the file was read. MOV_OPEN then opens its movie so that lengths
        ' and positions are known.
        Assert.True(呼出(フォームSET, "設定読込", strDAT))
        呼出(フォームSET, "MOV_OPEN", strDAT)
        Return strDAT
    End Function

    Private Function シーン名() As String()
        ' Column 1 holds the scene name, and rows are kept in start order, so this lists scenes in
        ' the order they run.
        Return (From itmWRK As ListViewItem In フォームSET.lstSAV.Items Select itmWRK.SubItems(1).Text).ToArray()
    End Function

    Private Sub 行選択(ByVal strSCN As String)
        For Each itmWRK As ListViewItem In フォームSET.lstSAV.Items
            ' Exactly one row ends up selected; every other row is cleared.
            itmWRK.Selected = (itmWRK.SubItems(1).Text = strSCN)
        Next
    End Sub

    Private Sub シーン入力(ByVal strSCN As String, ByVal intPOS As Integer)
        フォームSET.txtNAM.Text = strSCN
        フォームSET.hscMOV.Value = intPOS
    End Sub

    Private Function 行の内容(ByVal strFLE As String) As String()
        ' The first line is the header. The rest are sorted so that the order in which rows are
        ' written does not matter.
        Return File.ReadAllLines(strFLE).Skip(1).OrderBy(Function(strWRK) strWRK).ToArray()
    End Function

    <Fact>
    Public Sub 設定ファイルを開いて保存し保存したファイルは同じ表に読み戻せる()
        ' movie.avi made by 設定作成 is 20000 ms long, shown in lblALL. Lives choice 4 and game-over
        ' position 1, which is b, come from the header.
        Dim strDAT As String = 編集開始("1;movie.avi;False;4;False;1;True;False", "2;a;0;1;False;0;0", "2;b;3000;0;True;1;2",
                                     "3;b;3100;1,0,0,0,a,,0|0|0|0,", "3;a;100;4,0,0,0,,,0|0|0|0,")
        Assert.Equal({"a", "b"}, シーン名())
        Assert.Equal("20000", フォームSET.lblALL.Text)
        Assert.Equal(4, フォームSET.cmbZAN.SelectedIndex)
        Assert.Equal("b", フォームSET.cmbOVR.Text)

        ' Saved rows use tabs instead of semicolons.
        Dim strSAV1 As String = strDAT & ".1"
        Dim strSAV2 As String = strDAT & ".2"
        呼出(フォームSET, "設定保存", strSAV1)
        Assert.Equal({"2" & vbTab & "a" & vbTab & "0" & vbTab & "1" & vbTab & "False" & vbTab & "0" & vbTab & "0",
                      "2" & vbTab & "b" & vbTab & "3000" & vbTab & "0" & vbTab & "True" & vbTab & "1" & vbTab & "2",
                      "3" & vbTab & "a" & vbTab & "100" & vbTab & "4,0,0,0,,,0|0|0|0,",
                      "3" & vbTab & "b" & vbTab & "3100" & vbTab & "1,0,0,0,a,,0|0|0|0,"}, 行の内容(strSAV1))
        ' The saved header ends with the same six settings as the loaded one.
        Assert.EndsWith(vbTab & "False" & vbTab & "4" & vbTab & "False" & vbTab & "1" & vbTab & "True" & vbTab & "False", File.ReadAllLines(strSAV1)(0))

        呼出(フォームSET, "設定読込", strSAV1)
        呼出(フォームSET, "設定保存", strSAV2)
        ' Reading the saved file and saving it again gives the same header and rows, so nothing is
        ' lost on a round trip.
        Assert.Equal(File.ReadAllLines(strSAV1)(0), File.ReadAllLines(strSAV2)(0))
        Assert.Equal(行の内容(strSAV1), 行の内容(strSAV2))
    End Sub

    <Fact>
    Public Sub 動画を選ぶとその長さがスクロールバーと最後のシーンの終わりになる()
        Dim strDAT As String = 編集開始(strHED, "2;a;0;0;False;0;0")
        Dim strAVI As String = Path.Combine(Path.GetDirectoryName(strDAT), "long.avi")
        ' This is a 30000 ms movie. Pressing Enter in txtFLE loads it, and its length becomes
        ' lblALL, the scrollbar maximum and the end of the last scene.
        AVI作成(strAVI, 30000)

        フォームSET.txtFLE.Text = strAVI
        呼出(フォームSET, "txtFLE_KeyDown", フォームSET.txtFLE, New KeyEventArgs(Keys.Enter))

        Assert.Equal("30000", フォームSET.lblALL.Text)
        Assert.Equal(30000, フォームSET.hscMOV.Maximum)
        Assert.Equal("30000", フォームSET.lstSAV.Items(0).SubItems(4).Text)
    End Sub

    <Fact>
    Public Sub シーンを追加し開始順に並べて終わりを決め変更と削除ができる()
        編集開始(strHED)
        シーン入力("b", 5000)
        フォームSET.cmbTYP.SelectedIndex = 2
        フォームSET.chkREN.Checked = True
        フォームSET.cmbAIM.SelectedIndex = 1
        フォームSET.cmbBUL.SelectedIndex = 2
        クリック(フォームSET, "btnADD_Click")
        シーン入力("a", 0)
        フォームSET.cmbTYP.SelectedIndex = 1
        フォームSET.chkREN.Checked = False
        クリック(フォームSET, "btnADD_Click")

        ' b is added before a, but the list sorts by start, so a comes first and ends at 4999, one
        ' below b's start. b, as the last scene, ends at the movie length 20000.
        Assert.Equal({"a", "b"}, シーン名())
        ' After the first column, the row reads name, start, type, end, rapid flag, aim and
        ' bullet.
        Assert.Equal({"b", "5000", "2", "20000", "True", "1", "2"},
                     (From subWRK As ListViewItem.ListViewSubItem In フォームSET.lstSAV.Items(1).SubItems Select subWRK.Text).Skip(1))
        Assert.Equal("4999", フォームSET.lstSAV.Items(0).SubItems(4).Text)

        行選択("b")
        シーン入力("c", 5000)
        クリック(フォームSET, "btnMOD_Click")
        ' Modify with b selected renames it to c at the same start.
        Assert.Equal({"a", "c"}, シーン名())

        行選択("a")
        クリック(フォームSET, "btnDEL_Click")
        Assert.Equal({"c"}, シーン名())
        ' Once a is deleted, c is the last scene and its end moves to 20000.
        Assert.Equal("20000", フォームSET.lstSAV.Items(0).SubItems(4).Text)
    End Sub

    <Theory>
    <InlineData("", 100, "シーン名を入力して下さい。")>
    <InlineData("a", 100, "シーン名が重複しています。")>
    <InlineData("x", 0, "シーンの開始位置が重複しています。")>
    Public Sub 空の名前と重なる名前と重なる開始は断る(ByVal strSCN As String, ByVal intPOS As Integer, ByVal strMSG As String)
        編集開始(strHED, "2;a;0;0;False;0;0")
        シーン入力(strSCN, intPOS)
        ' Each case breaks one rule: an empty name, the existing name a, or the existing start 0.
        ' The message text is checked and the list stays unchanged.
        Assert.Equal(strMSG, 応答(Sub() クリック(フォームSET, "btnADD_Click")))
        Assert.Equal({"a"}, シーン名())
    End Sub

    ''' <summary>
    ''' In scene a, the event at 100 jumps to b or c, and the input at 200 goes to b on success and
    ''' to c on failure.
    ''' </summary>
    <Fact>
    Public Sub シーン名の変更と削除はジャンプと入力のイベントに及ぶ()
        編集開始(strHED, "2;a;0;0;False;0;0", "2;b;3000;0;False;0;0", "2;c;6000;0;False;0;0",
              "3;a;100;1,0,0,0,b|c,,0|0|0|0,", "3;a;200;2,2,0,1,b,c,0|0|0|0,")
        ' colEVT is the table held for scene a, so later changes made through the form show up in
        ' it directly.
        Dim colEVT As Hashtable = フォームSET.SCENE("a")

        行選択("b")
        シーン入力("x", 3000)
        クリック(フォームSET, "btnMOD_Click")
        ' Renaming b to x rewrites every reference to b in a's events.
        Assert.Equal({"x", "c"}, イベント取得(colEVT, "100").colSCN1.ToArray())
        Assert.Equal({"x"}, イベント取得(colEVT, "200").colSCN1.ToArray())
        Assert.Equal({"c"}, イベント取得(colEVT, "200").colSCN2.ToArray())

        行選択("c")
        クリック(フォームSET, "btnDEL_Click")
        ' Deleting c drops it from the jump list and from the failure list.
        Assert.Equal({"x"}, イベント取得(colEVT, "100").colSCN1.ToArray())
        Assert.Empty(イベント取得(colEVT, "200").colSCN2)

        行選択("x")
        クリック(フォームSET, "btnDEL_Click")
        ' With x gone, neither event has a target left, and a's table is emptied.
        Assert.Empty(colEVT)
    End Sub

    <Fact>
    Public Sub ボタンとスクロールバーで位置を動かし再生中は位置を追う()
        編集開始(strHED, "2;a;0;0;False;0;0")
        クリック(フォームSET, "btnMOV08_Click")
        クリック(フォームSET, "btnMOV03_Click")
        ' The two step buttons leave the position at 90, and the scrollbar, the label and MOV2's
        ' MCI position agree.
        Assert.Equal(90, フォームSET.hscMOV.Value)
        Assert.Equal("90", フォームSET.lblNOW.Text)
        Assert.Equal("90", MCI("status MOV2 position"))

        クリック(フォームSET, "btnPLY01_Click")
        Assert.Equal("playing", MCI("status MOV2 mode"))
        ' After about 200 ms of play, a timer tick copies the movie position to the scrollbar;
        ' from 90 that is roughly 290, inside the checked 250 to 2000 range.
        Threading.Thread.Sleep(200)
        クリック(フォームSET, "timNOW_Tick")
        Assert.InRange(フォームSET.hscMOV.Value, 250, 2000)
        Assert.Equal(CStr(フォームSET.hscMOV.Value), フォームSET.lblNOW.Text)
        クリック(フォームSET, "btnSTP_Click")
        ' Stop pauses MOV2 rather than closing it.
        Assert.Equal("paused", MCI("status MOV2 mode"))
    End Sub

    <Fact>
    Public Sub イベントを時間に登録し範囲はマウスで決め時間を選ぶと表示し削除できる()
        編集開始(strHED, "2;a;0;0;False;0;0", "2;b;5000;0;False;0;0")
        フォームSET.Show()
        Try
            行選択("a")
            クリック(フォームSET, "btnEVT_Click")
            ' The event button opens the event tab for the selected scene a, whose last time is
            ' 4999 because b starts at 5000.
            Assert.Equal(1, フォームSET.tabSET.SelectedIndex)
            Assert.Equal("a", フォームSET.lblSCN.Text)
            Assert.Equal(4999, フォームSET.hscEVT.Maximum)

            フォームSET.rdoEVT2.Checked = True
            フォームSET.cmbCMD.SelectedIndex = 11
            フォームSET.cmbTIM1.SelectedIndex = 2
            フォームSET.chkOK.Checked = True
            フォームSET.lstOK.SetSelected(1, True)
            呼出(フォームSET, "picMOV_MouseDown", フォームSET.picMOV, New MouseEventArgs(MouseButtons.Left, 1, 110, 70, 0))
            呼出(フォームSET, "picMOV_MouseMove", フォームSET.picMOV, New MouseEventArgs(MouseButtons.Left, 1, 10, 20, 0))
            呼出(フォームSET, "picMOV_MouseUp", フォームSET.picMOV, New MouseEventArgs(MouseButtons.Left, 1, 10, 20, 0))
            フォームSET.cmbEVT.Text = "100"
            クリック(フォームSET, "btnUPD_Click")
            ' Dragging from 110,70 to 10,20 gives the box 10|20|100|50: left and top are the
            ' smaller coordinates, the width is 110 minus 10 and the height is 70 minus 20. The
            ' stored event also holds type 2, command 11, time choice 2 and success scene b.
            Assert.Equal("2,11,0,2,b,,10|20|100|50,", フォームSET.SCENE("a")("100"))

            フォームSET.rdoEVT1.Checked = True
            フォームSET.cmbEVT.Text = "100"
            ' Typing an existing time loads that event back into the controls, switching the type
            ' option from rdoEVT1 back to rdoEVT2.
            Assert.True(フォームSET.rdoEVT2.Checked)
            Assert.Equal(11, フォームSET.cmbCMD.SelectedIndex)
            Assert.Equal({"b"}, フォームSET.lstOK.SelectedItems.Cast(Of String)())

            フォームSET.cmbEVT.Text = "100"
            クリック(フォームSET, "btnDEL2_Click")
            ' Deleting a scene's only event removes the scene from SCENE altogether.
            Assert.False(フォームSET.SCENE.Contains("a"))
        Finally
            フォームSET.Hide()
        End Try
    End Sub

    <Fact>
    Public Sub 画像イベントは設定ファイルの横の画像を表示する()
        ' The image event at 2300 names banner.png, which is looked up beside the settings file.
        Dim strDAT As String = 編集開始(strHED, "2;a;0;0;False;0;0", "3;a;2300;3,0,1,9,,,220|200|200|60,banner.png")
        Dim strPNG As String = Path.Combine(Path.GetDirectoryName(strDAT), "banner.png")
        Using bmpWRK As New Bitmap(20, 10)
            bmpWRK.Save(strPNG, Imaging.ImageFormat.Png)
        End Using

        行選択("a")
        クリック(フォームSET, "btnEVT_Click")
        フォームSET.cmbEVT.Text = "2300"
        ' Choosing its time selects the image type, shows the full path and loads the 20 by 10
        ' picture into picPOS.
        Assert.True(フォームSET.rdoEVT3.Checked)
        Assert.Equal(strPNG, フォームSET.txtPIC.Text)
        Assert.Equal(New Size(20, 10), フォームSET.picPOS.Image.Size)
    End Sub

    <Fact>
    Public Sub 時間調整は選んだシーンと以降をイベントごとずらす()
        編集開始(strHED, "2;a;0;0;False;0;0", "2;b;3000;0;False;0;0", "2;c;6000;0;False;0;0",
              "3;b;3100;1,0,0,0,a,,0|0|0|0,", "3;c;6500;4,0,0,0,,,0|0|0|0,")
        行選択("b")
        応答(Sub() クリック(フォームSET, "btnADJ_Click"),
            Sub(frmWRK)
                ' The adjust dialog is filled in through the callback: 500 ms for the selected
                ' scene b and the scenes after it.
                Dim frmADJ As frmADJ = frmWRK
                frmADJ.txtMSEC.Text = "500"
                frmADJ.rdoNXT.Checked = True
                frmADJ.btnOK.PerformClick()
            End Sub)

        ' The editor is enabled again once the dialog closes.
        Assert.True(フォームSET.Enabled)
        ' b moves from 3000 to 3500 and c from 6000 to 6500, while a stays at 0 and now ends at
        ' 3499. The events move with their scenes, from 3100 to 3600 and from 6500 to 7000.
        Assert.Equal({"0", "3500", "6500"}, From itmWRK As ListViewItem In フォームSET.lstSAV.Items Select itmWRK.SubItems(2).Text)
        Assert.Equal("3499", フォームSET.lstSAV.Items(0).SubItems(4).Text)
        Assert.Equal({"3600"}, CType(フォームSET.SCENE("b"), Hashtable).Keys.Cast(Of String)())
        Assert.Equal({"7000"}, CType(フォームSET.SCENE("c"), Hashtable).Keys.Cast(Of String)())
    End Sub

    <Fact>
    Public Sub ゲーム設定はファイルに保存されプレイヤーが使う()
        ' Choice 99 saves unlimited lives, which the player reads as -1, and game-over position 1
        ' names over.
        Dim strDAT As String = 編集開始(strHED, "2;a;0;0;False;0;0", "2;over;5000;0;False;0;0")
        フォームSET.cmbZAN.SelectedIndex = 99
        フォームSET.chkCMD.Checked = False
        フォームSET.cmbOVR.SelectedIndex = 1
        フォームSET.chkLIV.Checked = False
        フォームSET.chkSCR.Checked = False
        呼出(フォームSET, "設定保存", strDAT)

        開始(strDAT)
        Assert.Equal(-1, ゲーム("intZAN"))
        Assert.False(ゲーム("bolCMD"))
        Assert.Equal("over", ゲーム("strOVR"))
        Assert.False(ゲーム("bolLIV"))
        Assert.False(ゲーム("bolSCR"))
    End Sub

    <Fact>
    Public Sub 閉じると隠れるだけでプログラムの終わりに動画を閉じる()
        編集開始(strHED, "2;a;0;0;False;0;0")
        ' The close item and the first Close only hide the editor and keep MOV2 open. A Close
        ' while the editor is already hidden closes it, and MOV2 with it.
        Try
            フォームSET.Show()
            クリック(フォームSET, "tsmCLOSE_Click")
            Assert.False(フォームSET.Visible)
            フォームSET.Show()
            フォームSET.Close()
            Assert.False(フォームSET.Visible)
            Assert.NotEqual("", MCI("status MOV2 mode"))

            フォームSET.Close()
            Assert.Equal("", MCI("status MOV2 mode"))
        Finally
            ' Clearing the My.Forms entry gives later tests a fresh editor.
            Global.VelteRex.My.MyProject.Forms.frmSET = Nothing
        End Try
    End Sub
End Class
