''' <summary>
''' modLD の読み取りと言語ファイル、clsMCI の合わせ方、clsPAD の方向とボタン。
''' </summary>
Public Class 部品テスト

    <Fact>
    Public Sub イベント取得は八つの項目を読み足りなければ例外()
        ' An event string holds eight comma-separated fields; 9 has only three, so reading it
        ' throws.
        Dim colEVT As New Hashtable From {{"1500", "2,3,1,4,a|b,,10|20|300|200,x.png"}, {"9", "1,0,0"}}
        Dim typEVT As EVTINF = イベント取得(colEVT, "1500")

        ' The key 1500 becomes a decimal, and a|b splits into the first scene list. The empty
        ' sixth field gives an empty list, and 10|20|300|200 gives left, top, width and height.
        Assert.Equal(1500D, typEVT.decKEY)
        Assert.Equal({2, 3, 1, 4}, {typEVT.intTYP, typEVT.intCMD, typEVT.intORD, typEVT.intTIM})
        Assert.Equal({"a", "b"}, typEVT.colSCN1.ToArray())
        Assert.Empty(typEVT.colSCN2)
        Assert.Equal({10, 20, 300, 200}, {typEVT.intLFT, typEVT.intTOP, typEVT.intWID, typEVT.intHIG})
        Assert.Equal("x.png", typEVT.strFLE)
        Assert.Throws(Of IndexOutOfRangeException)(Function() イベント取得(colEVT, "9"))
    End Sub

    <Fact>
    Public Sub CBoolXは大文字小文字を問わずtrueと1だけ真()
        ' CBoolX is true only for true in any letter case and for 1; other text such as yes is
        ' false, and Nothing throws.
        Assert.True(CBoolX("TRUE"))
        Assert.True(CBoolX("1"))
        Assert.False(CBoolX("False"))
        Assert.False(CBoolX("yes"))
        Assert.Throws(Of NullReferenceException)(Function() CBoolX(Nothing))
    End Sub

    <Fact>
    Public Sub 言語ファイルはフォームの種類ごとの文言と既定のメッセージを置き換える()
        Dim strINI As String = Path.Combine(strパス, "language.ini")
        Dim frmWRK As frmSET = Nothing
        Try
            ' Repeated cmbTYP keys replace the item list in order, and a cmbZAN key replaces only
            ' its last item. Lines starting with ; are ignored, so cmbAIM keeps its two items, and
            ' lstSAV.clhSCN reaches a column header.
            File.WriteAllText(strINI, Join({"[frmSET]", "mstMNU.tsmFILE.tsmOPN=Open", "tabSET.tabEVT=Events", "cmbZAN=Endless",
                                            "cmbTYP=A", "cmbTYP=B", "; cmbAIM=X", "lstSAV.clhSCN=Scene", "btnADD=Add",
                                            "[Sonota]", "movieerr01=No movie", ""}, vbCrLf))
            言語ファイル読込()
            frmWRK = New frmSET()

            Assert.Equal("Open", frmWRK.tsmOPN.Text)
            Assert.Equal("Events", frmWRK.tabEVT.Text)
            ' Items 98 and 99 are the last two: 99 keeps its number, and the unlimited entry takes
            ' the new text.
            Assert.Equal({"99", "Endless"}, frmWRK.cmbZAN.Items.Cast(Of String)().Skip(98))
            Assert.Equal({"A", "B"}, frmWRK.cmbTYP.Items.Cast(Of String)())
            Assert.Equal(2, frmWRK.cmbAIM.Items.Count)
            Assert.Equal("Scene", frmWRK.clhSCN.Text)
            Assert.Equal("Add", frmWRK.btnADD.Text)
            Assert.Equal("No movie", メッセージ取得("movieerr01", "動画が見つかりません。"))
            ' A key missing from the file falls back to the default passed in.
            Assert.Equal("既定", メッセージ取得("nokey", "既定"))
        Finally
            ' Removing the file and reloading brings the defaults back for later tests.
            File.Delete(strINI)
            言語ファイル読込()
            frmWRK.Dispose()
        End Try
    End Sub

    <Fact>
    Public Sub 動画は縦横の比を保って中央に合わせる()
        Dim strAVI As String = Path.Combine(Path.GetTempPath(), "vrx_fit.avi")
        AVI作成(strAVI, 1000)
        Using pnlWRK As New Panel With {.Size = New Size(800, 400)}
            Dim objMCI As New clsMCI With {.MOVIE = strAVI}
            objMCI.OpenFile(pnlWRK, "FIT1")
            Try
                ' In the 800 by 400 panel, the scale is 400/480, smaller than 800/640, so the
                ' height fills the panel and the picture is centred left to right at about 134.
                Assert.Equal({134, 0}, {objMCI.LEFT, objMCI.TOP})
                Assert.Equal(400D / 480D, objMCI.STRETCH, 6)

                ' At 300 by 600 the width limits: 300/640 equals 225/480, so the height becomes
                ' 225 and the top is (600 - 225) / 2, rounded to 188.
                pnlWRK.Size = New Size(300, 600)
                objMCI.Resize()
                Assert.Equal({0, 188}, {objMCI.LEFT, objMCI.TOP})
                Assert.Equal(225D / 480D, objMCI.STRETCH, 6)
            Finally
                objMCI.CloseFile()
            End Try
        End Using
    End Sub

    <Fact>
    Public Sub パッドは軸の端を方向にしボタンはビットで読む()
        Dim strPAD As String = Environment.GetEnvironmentVariable("WINMM_PAD")
        Dim objPAD As New clsPAD()
        Try
            ' X at 0 and Y at 65535 are axis ends, and button value 5 sets the bits worth 1 and 4.
            ' The twelve results follow the order of enmPAD.
            File.WriteAllText(strPAD, "0 65535 5")
            Assert.True(objPAD.GetINFO())
            Assert.Equal({True, False, False, True, False, False, True, False, True, False, True, False},
                         From intIDX As clsPAD.enmPAD In [Enum].GetValues(GetType(clsPAD.enmPAD)) Select objPAD(intIDX))

            ' A centred X and a Y of 1 give no direction, so only the button for the bit worth 2
            ' is on.
            File.WriteAllText(strPAD, "32767 1 2")
            objPAD.GetINFO()
            Assert.Equal({False, False, False, False, False, False, False, False, False, True, False, False},
                         From intIDX As clsPAD.enmPAD In [Enum].GetValues(GetType(clsPAD.enmPAD)) Select objPAD(intIDX))
        Finally
            ' The centred state is restored for the other tests.
            File.WriteAllText(strPAD, "32767 32767 0")
        End Try
    End Sub
End Class
