Imports System.Reflection

''' <summary>
''' テストの共通処理: 既定のフォーム、作業フォルダ、動画と音声のファイル、非公開メンバーの呼出、
''' 表示されたメッセージボックスやダイアログへの応答。
''' </summary>
Module テスト共通
    ''' <summary>
    ''' Covers public and non-public instance members only, so the reflection helpers below cannot
    ''' reach static fields or methods.
    ''' </summary>
    Private Const bndALL As BindingFlags = BindingFlags.Instance Or BindingFlags.Public Or BindingFlags.NonPublic

    ''' <summary>
    ''' The ANSI entry point is declared, so the command and the reply buffer are passed as
    ''' single-byte strings.
    ''' </summary>
    Private Declare Function mciSendString Lib "winmm.dll" Alias "mciSendStringA" _
        (ByVal lpstrCommand As String, ByVal lpstrReturnString As String, _
         ByVal uReturnLength As Integer, ByVal hwndCallback As IntPtr) As Integer

    Friend ReadOnly Property フォームLD As frmLD
        Get
            Return Global.VelteRex.My.MyProject.Forms.frmLD
        End Get
    End Property

    Friend ReadOnly Property フォームSET As frmSET
        Get
            ' プログラムと同じく、言語ファイルを読む frmLD が先にできる
            Dim frmWRK As frmLD = フォームLD
            Return Global.VelteRex.My.MyProject.Forms.frmSET
        End Get
    End Property

    '** MCI へ直接送る (動画の位置を決めるため) **
    Friend Function MCI(ByVal strCMD As String) As String
        ' The 100 spaces are the reply buffer. The API writes a null-terminated reply into it, and
        ' only the text before the first Chr(0) is returned.
        Dim strRTN As String = Space(100)
        mciSendString(strCMD, strRTN, 100, IntPtr.Zero)
        Return strRTN.Split(Chr(0))(0)
    End Function

    '** 作業フォルダに 640 x 480、20 秒の動画と設定ファイルを作る。項目の区切りは ";" **
    Friend Function 設定作成(ByVal ParamArray strREC() As String) As String
        ' Each call gets its own folder, named from a new GUID without hyphens, so tests do not
        ' share files.
        Dim strDIR As String = Path.Combine(Path.GetTempPath(), "vrx" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(strDIR)
        AVI作成(Path.Combine(strDIR, "movie.avi"), 20000)
        ' The records are joined with CRLF and each ";" becomes a tab. For example, ("a;b", "c")
        ' writes "a", tab, "b", CRLF, "c", CRLF.
        File.WriteAllText(Path.Combine(strDIR, "game.dat"), Join(strREC, vbCrLf).Replace(";", vbTab) & vbCrLf)
        Return Path.Combine(strDIR, "game.dat")
    End Function

    Friend Sub AVI作成(ByVal strFLE As String, ByVal intMS As Integer)
        Using objWRT As New BinaryWriter(File.Create(strFLE))
            objWRT.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            ' The declared sizes match what follows: LIST is 4 + 64 = 68 bytes, and RIFF is 80
            ' bytes.
            objWRT.Write(4 + 12 + 64)
            objWRT.Write(Text.Encoding.ASCII.GetBytes("AVI LIST"))
            objWRT.Write(4 + 64)
            objWRT.Write(Text.Encoding.ASCII.GetBytes("hdrlavih"))
            objWRT.Write(56)
            ' 1 コマ 100 ミリ秒、コマ数、幅、高さ
            For Each intVAL As Integer In {100000, 0, 0, 0, intMS \ 100, 0, 1, 0, 640, 480, 0, 0, 0, 0}
                ' The loop writes 14 integers, which makes the 56 bytes declared above. At 20000
                ' ms, intMS \ 100 gives 200 frames.
                objWRT.Write(intVAL)
            Next
        End Using
    End Sub

    Friend Sub WAV作成(ByVal strFLE As String, ByVal intMS As Integer)
        ' The data length is 8 bytes per millisecond, so 500 ms gives 4000 zero bytes and a RIFF
        ' size of 4036.
        Dim intLEN As Integer = 8 * intMS
        Using objWRT As New BinaryWriter(File.Create(strFLE))
            objWRT.Write(Text.Encoding.ASCII.GetBytes("RIFF"))
            objWRT.Write(36 + intLEN)
            objWRT.Write(Text.Encoding.ASCII.GetBytes("WAVEfmt "))
            For Each intVAL As Integer In {16, &H10001, 8000, 8000, &H80001}
                objWRT.Write(intVAL)
            Next
            objWRT.Write(Text.Encoding.ASCII.GetBytes("data"))
            objWRT.Write(intLEN)
            objWRT.Write(New Byte(intLEN - 1) {})
        End Using
    End Sub

    '** 非公開メンバー **
    Friend Function 値(ByVal objWRK As Object, ByVal strNAM As String) As Object
        ' GetField returns Nothing for an unknown name, so GetValue then throws a
        ' NullReferenceException.
        Return objWRK.GetType().GetField(strNAM, bndALL).GetValue(objWRK)
    End Function

    Friend Sub 構造体設定(ByVal objWRK As Object, ByVal strNAM As String, ByVal strMEM As String, ByVal objVAL As Object)
        Dim fldWRK As FieldInfo = objWRK.GetType().GetField(strNAM, bndALL)
        ' GetValue returns a boxed copy of the structure. The member is set on that box, and the
        ' box is written back. Without that last step, the change is lost.
        Dim objBOX As ValueType = fldWRK.GetValue(objWRK)
        fldWRK.FieldType.GetField(strMEM).SetValue(objBOX, objVAL)
        fldWRK.SetValue(objWRK, objBOX)
    End Sub

    Friend Function 呼出(ByVal objWRK As Object, ByVal strNAM As String, ByVal ParamArray objARG() As Object) As Object
        ' The method is looked up by name alone, so an overloaded name throws
        ' AmbiguousMatchException.
        Return objWRK.GetType().GetMethod(strNAM, bndALL).Invoke(objWRK, objARG)
    End Function

    Friend Sub クリック(ByVal objWRK As Object, ByVal strNAM As String)
        呼出(objWRK, strNAM, Nothing, EventArgs.Empty)
    End Sub

    '** ゲーム: 開始し、時間の進みはテストが timCHK_Tick を呼んで決める **
    Friend Sub 開始(ByVal strDAT As String)
        フォームLD.開始(strDAT, True)
        フォームLD.timCHK.Enabled = False
    End Sub

    ''' <summary>
    ''' With the default of -1 there is no seek, and only one tick runs.
    ''' </summary>
    Friend Sub 時間(Optional ByVal intPOS As Integer = -1)
        If intPOS >= 0 Then MCI("seek MOV1 to " & intPOS)
        クリック(フォームLD, "timCHK_Tick")
    End Sub

    ''' <summary>
    ''' Each key event is followed by exactly one tick. For example, 押す runs two ticks: one after
    ''' the press and one after the release.
    ''' </summary>
    Friend Sub キー(ByVal keyWRK As Keys, ByVal bolDWN As Boolean)
        呼出(フォームLD, "キー入力", New KeyEventArgs(keyWRK), bolDWN)
        時間()
    End Sub

    Friend Sub 押す(ByVal keyWRK As Keys)
        キー(keyWRK, True)
        キー(keyWRK, False)
    End Sub

    Friend Function ゲーム(ByVal strNAM As String) As Object
        ' The value is read from a field of the structure held in typINF.
        Return 値(値(フォームLD, "typINF"), strNAM)
    End Function

    Friend Function 得点() As Integer
        Return 値(値(フォームLD, "typSCR"), "intNOW")
    End Function

    ''' <summary>
    ''' 操作の間に新しく表示されたフォームに応答する。応答が無ければ表示されるたびに閉じ、
    ''' メッセージボックスなら最後の文を返す。
    ''' </summary>
    Friend Function 応答(ByVal subOPE As Action, Optional ByVal subRES As Action(Of Form) = Nothing) As String
        Dim strMSG As String = ""
        Dim colOLD As New ArrayList(Application.OpenForms)
        ' The timer's Tick runs on the UI thread, so it still fires while subOPE is blocked in a
        ' modal message box or dialog.
        Dim timWRK As New Timer With {.Interval = 100}

        AddHandler timWRK.Tick,
            Sub()
                For Each frmWRK As Form In New ArrayList(Application.OpenForms)
                    ' Forms that were open before the operation, and hidden forms, are skipped.
                    If colOLD.Contains(frmWRK) OrElse Not frmWRK.Visible Then Continue For
                    If subRES IsNot Nothing Then
                        ' The timer stops at the first new form, so subRES answers only one form.
                        timWRK.Stop()
                        subRES(frmWRK)
                    Else
                        Dim fldMSG As FieldInfo = frmWRK.GetType().GetField("msgbox_text", bndALL)
                        ' With several message boxes, each overwrites strMSG, so the last one's
                        ' text is returned.
                        If fldMSG IsNot Nothing Then strMSG = fldMSG.GetValue(frmWRK)
                        frmWRK.Close()
                    End If
                Next
            End Sub
        timWRK.Start()
        Try
            subOPE()
        Finally
            ' The timer is disposed even if subOPE throws, so it can never act on later tests.
            timWRK.Dispose()
        End Try
        Return strMSG
    End Function
End Module
