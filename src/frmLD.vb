' Plays an interactive movie: a settings file read through frmSET is split into scene rows, each
' row plays a span of the movie shown in frmMV, and timed events inside that span show images,
' play music, wait for pad, key or crosshair input and jump to other scenes. 開始 loads sounds,
' pictures and music and stores every scene's events, sorted by time, in colEVT. シーン移動 starts a
' row's span and, through シーン移動詳細, turns its events into the working lists colJMP, colZAN, colONG,
' colPIC and colINP. timCHK_Tick then compares objMCI.POSITION against those lists, draws through
' 画像描画 and judges input in コマンド入力, which may call シーン移動 again. Score, lives and crosshair state
' sit in the typSCR, typINF and typGUN fields that all of these share.
Imports VelteRex.modLD

Public Class frmLD
    ''' <summary>
    ''' Scene type, read from the 種類 column with Val. The first タイトル row is the start scene and
    ''' clears the lives counter; エンディング stops BGM and adds the lives bonus.
    ''' </summary>
    Public Enum enmシーン種類
        通常
        タイトル
        エンディング
    End Enum
    ''' <summary>
    ''' Input state for one source. typPAD holds the merged pad-and-key state and typKEY the raw
    ''' keyboard state. intTIM is the TickCount before which a fresh press is ignored, and intGUN is
    ''' the TickCount until which the crosshair is not drawn after a shot.
    ''' </summary>
    Private Structure PADINF
        Public objPAD As clsPAD
        Public intTIM As Integer
        Public intGUN As Integer
        Public bolINP() As Boolean
        Public Sub INIT()
            ' Twelve slots, 0 to 11, indexed by clsPAD.enmPAD values. INIT must run before any
            ' slot is touched, as New does for both typPAD and typKEY.
            ReDim bolINP(11)
        End Sub
    End Structure
    '定義情報
    Private Structure DEFINF
        Public bolMOS As Boolean
        Public bolCMD As Boolean
        Public bolSCR As Boolean
        Public bolLIV As Boolean
        ''' <summary>
        ''' bolOVR is set once the lives lost reach intZAN. The jump to strOVR then waits until the
        ''' position reaches decOVR, which is the current scene's end.
        ''' </summary>
        Public bolOVR As Boolean
        Public bolREN As Boolean
        ''' <summary>
        ''' intROW and intCOL are the highest row and column indices of strSAV, not counts.
        ''' </summary>
        Public intROW As Integer
        Public intCOL As Integer
        Public intTYP As Integer
        Public intAIM As Integer
        Public intBUL As Integer
        ''' <summary>
        ''' intZAN is the life limit, or -1 when lives are not counted; intOVR is the number of
        ''' lives lost so far.
        ''' </summary>
        Public intZAN As Integer
        Public intOVR As Integer
        Public decOVR As Decimal
        Public strOVR As String
        Public strSCN As String
        ''' <summary>
        ''' Copy of the frmSET.lstSAV grid, one row per scene, read through the enm項目 column
        ''' indices.
        ''' </summary>
        Public strSAV(,) As String
    End Structure
    ''' <summary>
    ''' One pending input. It is active from decFR and fails after decTO, where -1 means it never
    ''' expires. strSCN1 is the scene for success and strSCN2 the scene for failure. The rectangle
    ''' is used only by crosshair inputs and is in unscaled coordinates that are multiplied by
    ''' dec倍率.
    ''' </summary>
    Private Structure INPINF
        Public decFR As Decimal
        Public decTO As Decimal
        Public strSCN1 As String
        Public strSCN2 As String
        Public intCMD As Integer
        Public intLFT As Integer
        Public intTOP As Integer
        Public intWID As Integer
        Public intHIG As Integer
    End Structure
    Private Structure JMPINF
        Public decFR As Decimal
        Public strSCN1 As String
    End Structure
    Private Structure ONGINF
        Public decFR As Decimal
        Public strFLE As String
        Public bolBGM As Boolean
    End Structure
    ''' <summary>
    ''' One timed picture. intORD picks the draw layer in 画像描画, and decTO -1 keeps it on screen. Its
    ''' coordinates are unscaled, except in typGUN, which holds screen pixels.
    ''' </summary>
    Private Structure PICINF
        Public intORD As Integer
        Public decFR As Decimal
        Public decTO As Decimal
        Public intLFT As Integer
        Public intTOP As Integer
        Public intWID As Integer
        Public intHIG As Integer
        Public imgPIC As Image
        Public bolVIS As Boolean
    End Structure
    Private Structure SCOREINF
        Public intNOW As Integer
        Public intHIG As Integer
    End Structure

    ''' <summary>
    ''' Scale of the window against a 640-pixel-wide base; for example, 800 gives 1.25. Overlay
    ''' positions and sizes are multiplied by it.
    ''' </summary>
    Private dec倍率 As Decimal
    ''' <summary>
    ''' Milliseconds between the last two timer ticks, or 0 on the first tick; 銃チェック uses it to keep
    ''' crosshair speed steady.
    ''' </summary>
    Private int差分 As Integer
    Private intTIC As Integer
    ''' <summary>
    ''' colMUS key of the music treated as looping BGM, or "" when there is none.
    ''' </summary>
    Private strBGM As String

    ''' <summary>
    ''' Off-screen canvas that every frame is drawn into before it is handed to picCAN.
    ''' </summary>
    Private bmpCAN As Bitmap
    Private graFRM As Graphics
    Private objMCI As clsMCI
    Private objBUL As clsBUL

    Private strDAT As String

    Private plyOK As Media.SoundPlayer
    Private plyBT1 As Media.SoundPlayer
    Private plyBT2 As Media.SoundPlayer
    Private plyBT3 As Media.SoundPlayer
    Private plyNG As Media.SoundPlayer
    Private plyGUN1 As Media.SoundPlayer
    Private plyGUN2 As Media.SoundPlayer
    Private plyGUN3 As Media.SoundPlayer

    ''' <summary>
    ''' One list per scene row, holding that row's events sorted by decKEY.
    ''' </summary>
    Private colEVT() As ArrayList
    ''' <summary>
    ''' Working lists for the scene now playing. シーン移動 replaces them, and timCHK_Tick removes
    ''' entries as they are used.
    ''' </summary>
    Private colJMP As ArrayList
    Private colZAN As ArrayList
    Private colONG As ArrayList
    Private colPIC As ArrayList
    Private colINP As ArrayList

    Private typPAD As PADINF
    Private typGUN As PICINF
    Private typKEY As PADINF
    Private typINF As DEFINF
    Private typSCR As SCOREINF

    Private rndVAL As Random

    ''' <summary>
    ''' Command and crosshair pictures, one per clsPAD.enmPAD slot, reloaded by each 開始.
    ''' </summary>
    Private imgCMD(11) As Image
    ''' <summary>
    ''' Pictures and clsMUS objects keyed by the file name written in the event.
    ''' </summary>
    Private colIMG As Hashtable
    Private colMUS As Hashtable

    Public Sub New()
        ' この呼び出しは、Windows フォーム デザイナで必要です。
        InitializeComponent()

        ' InitializeComponent() 呼び出しの後で初期化を追加します。
        objMCI = New clsMCI
        objBUL = New clsBUL

        typPAD.INIT()
        typPAD.objPAD = New clsPAD
        typKEY.INIT()

        rndVAL = New Random

        colJMP = New ArrayList
        colZAN = New ArrayList
        colONG = New ArrayList
        colPIC = New ArrayList
        colINP = New ArrayList
        colIMG = New Hashtable
        colMUS = New Hashtable

        ' Sized for the largest 1600x1200 menu choice, so every window size draws into the same
        ' bitmap.
        bmpCAN = New Bitmap(1600, 1200)
        graFRM = Graphics.FromImage(bmpCAN)
        graFRM.InterpolationMode = Drawing2D.InterpolationMode.NearestNeighbor
        graFRM.TextRenderingHint = System.Drawing.Text.TextRenderingHint.SingleBitPerPixel
        ' Bullets are drawn through the same Graphics, so they appear inside the canvas layer
        ' order.
        objBUL.Graphics = graFRM
        ' Pixels in the form's back colour become see-through; 画像描画詳細 also keys picture
        ' transparency on this colour.
        Me.TransparencyKey = Me.BackColor

        言語ファイル読込()
        メッセージ設定(Me)

        ' Starting scale until 画面サイズ変更 computes the real one from the menu choice.
        dec倍率 = 1
    End Sub
    ''' <summary>
    ''' Runs after FormClosing has already closed the music and the movie, so only images, the
    ''' canvas and references remain to release.
    ''' </summary>
    Private Sub frmLD_FormClosed(sender As Object, e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        frmSET.Hide()
        frmSET.Close()
        frmMV.Visible = False
        frmMV.Dispose()

        For I As Integer = 0 To 11
            If IsNothing(imgCMD(I)) = False Then
                imgCMD(I).Dispose()
            End If
        Next

        ' Detaches the canvas before it is disposed, so picCAN is not left holding a disposed
        ' bitmap.
        picCAN.Image = Nothing
        graFRM.Dispose()
        bmpCAN.Dispose()

        typPAD.objPAD = Nothing

        For Each strIDX As Object In colIMG.Keys
            If IsNothing(colIMG(strIDX)) = False Then
                colIMG(strIDX).Dispose()
            End If
        Next

        plyOK = Nothing
        plyBT1 = Nothing
        plyBT2 = Nothing
        plyBT3 = Nothing
        plyNG = Nothing
        plyGUN1 = Nothing
        plyGUN2 = Nothing
        plyGUN3 = Nothing

        objMCI = Nothing
        objBUL = Nothing

        colJMP = Nothing
        colZAN = Nothing
        colONG = Nothing
        colPIC = Nothing
        colINP = Nothing

        colIMG = Nothing
        colMUS = Nothing
    End Sub
    ''' <summary>
    ''' Closes each music file and the movie while the form still exists.
    ''' </summary>
    Private Sub frmLD_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        For Each strIDX As Object In colMUS.Keys
            If IsNothing(colMUS(strIDX)) = False Then
                CType(colMUS(strIDX), clsMUS).CloseFile()
            End If
        Next
        objMCI.CloseFile()
    End Sub
    Private Sub frmLD_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        キー入力(e, True)
    End Sub
    Private Sub frmLD_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyUp
        キー入力(e, False)
    End Sub
    ''' <summary>
    ''' Arrow keys and Z, X and C set or clear typKEY slots on key down and key up. Diagonals are
    ''' not set here; 入力チェック derives them. Escape acts only on key down: it toggles the menu, then
    ''' resizes the window so the picture area keeps its size.
    ''' </summary>
    Private Sub キー入力(ByVal e As System.Windows.Forms.KeyEventArgs, ByVal bolDWN As Boolean)
        Select Case e.KeyData
            Case Keys.Left
                typKEY.bolINP(clsPAD.enmPAD.左) = bolDWN
            Case Keys.Up
                typKEY.bolINP(clsPAD.enmPAD.上) = bolDWN
            Case Keys.Right
                typKEY.bolINP(clsPAD.enmPAD.右) = bolDWN
            Case Keys.Down
                typKEY.bolINP(clsPAD.enmPAD.下) = bolDWN
            Case Keys.Z
                typKEY.bolINP(clsPAD.enmPAD.ボタン1) = bolDWN
            Case Keys.X
                typKEY.bolINP(clsPAD.enmPAD.ボタン2) = bolDWN
            Case Keys.C
                typKEY.bolINP(clsPAD.enmPAD.ボタン3) = bolDWN
            Case Keys.Escape
                If bolDWN Then
                    mstMNU.Visible = Not mstMNU.Visible

                    画面サイズ変更()
                    ChangeSize()
                End If
            Case Else
        End Select
    End Sub
    Private Sub frmLD_Load(sender As Object, e As System.EventArgs) Handles Me.Load
        ' Making frmMV the owner keeps this form in front of the movie window.
        Me.Owner = frmMV
        frmMV.Show()
        ' Selects 640x480, which also sets dec倍率 and the bullet area.
        tsm640_Click(sender, e)
        typGUN.bolVIS = False

        Dim strARY() As String
        strARY = Environment.GetCommandLineArgs()
        ' Index 0 is the program path, so a file passed on the command line is opened at once.
        If UBound(strARY) >= 1 Then
            開始(strARY(1), True)
        End If
    End Sub
    Private Sub frmLD_Move(sender As Object, e As EventArgs) Handles Me.Move
        ChangeSize()
    End Sub
    Private Sub frmLD_SizeChanged(sender As Object, e As EventArgs) Handles Me.SizeChanged
        ChangeSize()
    End Sub
    'フォーム関連
    Private Sub ChangeSize()
        ' Keeps frmMV laid exactly over the client area below the menu, and hides it while this
        ' form is minimized. The Move and SizeChanged handlers call this, so the two windows move
        ' together.
        If Me.WindowState = FormWindowState.Minimized Then
            frmMV.Visible = False
            Exit Sub
        Else
            If Me.Visible Then
                frmMV.Visible = True
            End If
        End If

        Dim intMNU As Integer
        If mstMNU.Visible Then
            intMNU = mstMNU.Height
        End If

        picCAN.Top = intMNU
        picCAN.Width = Me.ClientSize.Width
        picCAN.Height = Me.ClientSize.Height - intMNU

        ' Client origin on screen: the form's top plus the caption, frame and menu heights, and
        ' the left edge plus the frame width.
        frmMV.Top = Me.Top + SystemInformation.CaptionHeight + SystemInformation.FixedFrameBorderSize.Height + intMNU
        frmMV.Left = Me.Left + SystemInformation.FixedFrameBorderSize.Width
        frmMV.Width = Me.ClientSize.Width
        frmMV.Height = Me.ClientSize.Height - intMNU

        ' objMCI is Nothing once FormClosed has run.
        If IsNothing(objMCI) = False Then
            objMCI.Resize()
        End If
    End Sub
    Private Sub tsmCON_Click(sender As Object, e As EventArgs) Handles tsmCON.Click
        frmHLP.Show(Me)
    End Sub
    Private Sub tsmCLOSE_Click(sender As Object, e As EventArgs) Handles tsmCLOSE.Click
        Me.Close()
    End Sub
    Private Sub tsmSTART_Click(sender As Object, e As EventArgs) Handles tsmSTART.Click
        Dim strFLE As String = ""
        If FILE_DLG(enmファイル.設定, True, strFLE) Then
            開始(strFLE, True)
        End If
    End Sub
    Private Sub tsmPAUSE_Click(sender As Object, e As EventArgs) Handles tsmPAUSE.Click
        ' Pause does nothing when objMCI reports IsNG.
        If objMCI.IsNG Then
            Exit Sub
        End If

        tsmPAUSE.Checked = Not tsmPAUSE.Checked

        objMCI.PAUSE = tsmPAUSE.Checked
        ' Stopping the timer freezes every position check and all input while paused; the BGM is
        ' paused with it.
        timCHK.Enabled = Not tsmPAUSE.Checked
        If strBGM <> "" Then
            CType(colMUS(strBGM), clsMUS).PAUSE = tsmPAUSE.Checked
        End If
    End Sub
    ''' <summary>
    ''' Replays the last opened file. bolOPN False keeps the current high score.
    ''' </summary>
    Private Sub tsmRESET_Click(sender As Object, e As EventArgs) Handles tsmRESET.Click
        開始(strDAT, False)
    End Sub
    '開始
    Public Sub 開始(ByVal strFLE As String, ByVal bolOPN As Boolean)
        '開始
        If strFLE = "" Then
            Exit Sub
        End If

        ' 開始 reads the settings, checks the movie, loads sounds and command pictures, copies the
        ' scene table, reloads music and pictures, sorts the events, opens the movie and enters
        ' the start scene. An empty name, or a failed read, leaves the running game untouched.
        If frmSET.設定読込(strFLE) = False Then
            Exit Sub
        End If

        ' Remembered before the movie check, so reset retries the same file.
        strDAT = strFLE
        ' The timer stays off while the lists are rebuilt, and is turned back on at the end.
        timCHK.Enabled = False
        If frmSET.MOV_CHECK(strFLE) = False Then
            Exit Sub
        End If

        strBGM = ""

        Dim strNAM, strDIR As String
        Dim colSCN As Hashtable
        Dim colWRK As Hashtable

        Dim strBMP() As String = {"left.bmp", _
                                  "up.bmp", _
                                  "right.bmp", _
                                  "down.bmp", _
                                  "upperleft.bmp", _
                                  "upperright.bmp", _
                                  "lowerleft.bmp", _
                                  "lowerright.bmp", _
                                  "button1.bmp", _
                                  "button2.bmp", _
                                  "button3.bmp", _
                                  "crosshair.bmp"}

        Dim strGIF() As String = {"left.gif", _
                                  "up.gif", _
                                  "right.gif", _
                                  "down.gif", _
                                  "upperleft.gif", _
                                  "upperright.gif", _
                                  "lowerleft.gif", _
                                  "lowerright.gif", _
                                  "button1.gif", _
                                  "button2.gif", _
                                  "button3.gif", _
                                  "crosshair.gif"}

        Dim strPNG() As String = {"left.png", _
                                  "up.png", _
                                  "right.png", _
                                  "down.png", _
                                  "upperleft.png", _
                                  "upperright.png", _
                                  "lowerleft.png", _
                                  "lowerright.png", _
                                  "button1.png", _
                                  "button2.png", _
                                  "button3.png", _
                                  "crosshair.png"}

        Dim strWRK As String = ""

        ' Assets are looked up in the folder of frmSET.txtFLE.Text, which is the same path later
        ' opened as the movie.
        strDIR = System.IO.Path.GetDirectoryName(frmSET.txtFLE.Text)
        ' A missing wav leaves that player Nothing, and PlaySOUND then skips it.
        SetSOUND(plyOK, strDIR, "ok.wav")
        SetSOUND(plyBT1, strDIR, "btn1.wav")
        SetSOUND(plyBT2, strDIR, "btn2.wav")
        SetSOUND(plyBT3, strDIR, "btn3.wav")
        SetSOUND(plyNG, strDIR, "ng.wav")
        SetSOUND(plyGUN1, strDIR, "gun1.wav")
        SetSOUND(plyGUN2, strDIR, "gun2.wav")
        SetSOUND(plyGUN3, strDIR, "gun3.wav")

        ' For each slot, the previous picture is disposed, then a .bmp, .gif and .png are tried in
        ' that order; if none exists, the built-in imlHNT picture with the same index is used.
        For intIDX As Integer = 0 To 11
            If IsNothing(imgCMD(intIDX)) = False Then
                imgCMD(intIDX).Dispose()
            End If
            If CHK_PATH(strDIR & "\" & strBMP(intIDX)) Then
                imgCMD_Set(intIDX, strDIR & "\" & strBMP(intIDX))
            ElseIf CHK_PATH(strDIR & "\" & strGIF(intIDX)) Then
                imgCMD_Set(intIDX, strDIR & "\" & strGIF(intIDX))
            ElseIf CHK_PATH(strDIR & "\" & strPNG(intIDX)) Then
                imgCMD_Set(intIDX, strDIR & "\" & strPNG(intIDX))
            Else
                imgCMD(intIDX) = imlHNT.Images(intIDX)
            End If
        Next

        typGUN.bolVIS = False
        ' The crosshair takes its picture and unscaled size from the 銃 slot.
        typGUN.imgPIC = imgCMD(clsPAD.enmPAD.銃)
        typGUN.intWID = imgCMD(clsPAD.enmPAD.銃).Width
        typGUN.intHIG = imgCMD(clsPAD.enmPAD.銃).Height

        colSCN = frmSET.SCENE
        typINF.bolMOS = False
        typINF.bolCMD = frmSET.chkCMD.Checked
        typINF.bolSCR = frmSET.chkSCR.Checked
        typINF.bolLIV = frmSET.chkLIV.Checked
        ' List index 99 gives -1, which turns off life counting and the LIVES display.
        If frmSET.cmbZAN.SelectedIndex = 99 Then
            typINF.intZAN = -1
        Else
            typINF.intZAN = Val(frmSET.cmbZAN.Text)
        End If
        typINF.bolOVR = False
        typINF.intOVR = 0
        typINF.strOVR = frmSET.cmbOVR.Text
        typINF.intROW = frmSET.lstSAV.Items.Count - 1
        typINF.intCOL = frmSET.lstSAV.Columns.Count - 1

        ReDim typINF.strSAV(typINF.intROW, typINF.intCOL)
        For I As Integer = 0 To typINF.intROW
            For J As Integer = 0 To typINF.intCOL
                typINF.strSAV(I, J) = frmSET.lstSAV.Items(I).SubItems(J).Text
            Next
        Next

        ' The old pictures are disposed and the old music closed before the tables are replaced,
        ' so a second 開始 does not keep earlier files open.
        For Each strNAM In colIMG.Keys
            If IsNothing(colIMG(strNAM)) = False Then
                colIMG(strNAM).Dispose()
            End If
        Next

        For Each strNAM In colMUS.Keys
            If IsNothing(colMUS(strNAM)) = False Then
                CType(colMUS(strNAM), clsMUS).CloseFile()
            End If
        Next
        colIMG = New Hashtable
        colMUS = New Hashtable

        Dim typEVT As EVTINF

        Dim fleIMG As System.IO.FileStream
        Dim objMUS As clsMUS

        Dim bolUSE As Boolean
        Dim intUSE, intSTT As Integer

        ReDim colEVT(typINF.intROW)
        For I As Integer = 0 To typINF.intROW

            ' The first タイトル row becomes the start scene. If there is none, intUSE keeps its
            ' default of 0 and row 0 starts.
            If Val(typINF.strSAV(I, enm項目.種類)) = enmシーン種類.タイトル And bolUSE = False Then
                intUSE = I
                bolUSE = True
            End If

            colEVT(I) = New ArrayList
            strNAM = typINF.strSAV(I, enm項目.シーン)

            ' A row whose scene name has no entry in frmSET.SCENE keeps an empty event list.
            If colSCN.Contains(strNAM) Then
                colWRK = colSCN(strNAM)
            Else
                colWRK = Nothing
            End If

            If colWRK Is Nothing = False Then
                ' Counts the events of every scene; the total seeds the first high score.
                intSTT += colWRK.Count
                For J As Integer = 0 To colWRK.Count - 1
                    typEVT = イベント取得(colWRK, colWRK.Keys(J))

                    If typEVT.intTYP = enmイベント.画像 Then
                        ' Each picture file is read once, copied into a new Bitmap, and its stream
                        ' closed, so the file is not held open.
                        If (colIMG.Contains(typEVT.strFLE) = False) AndAlso _
                            File_Check(strDIR, typEVT.strFLE, strWRK) Then
                            fleIMG = New IO.FileStream(strWRK, IO.FileMode.Open, IO.FileAccess.Read)
                            colIMG.Add(typEVT.strFLE, New Bitmap(Image.FromStream(fleIMG)))
                            fleIMG.Close()
                        End If
                    End If

                    If typEVT.intTYP = enmイベント.音楽 Then
                        If colMUS.Contains(typEVT.strFLE) = False Then
                            ' An empty file name is registered too, so a music event with no file
                            ' can still be looked up. It opens no file.
                            strWRK = ""
                            If typEVT.strFLE = "" OrElse File_Check(strDIR, typEVT.strFLE, strWRK) Then
                                objMUS = New clsMUS
                                objMUS.MUSIC = strWRK
                                ' The alias "MUS" plus the current count stays unique, because
                                ' each registration raises the count.
                                objMUS.OpenFile(Me, "MUS" & colMUS.Count)
                                colMUS.Add(typEVT.strFLE, objMUS)
                                objMUS = Nothing
                            End If
                        End If
                    End If

                    ' Inserted in decKEY order, so later passes can take events in time order.
                    colEVT_ADD(colEVT(I), typEVT)
                Next
            End If
        Next

        objMCI.MOVIE = frmSET.txtFLE.Text
        ' Closing first releases any movie from an earlier 開始 before the new one is opened.
        objMCI.CloseFile()
        objMCI.OpenFile(frmMV, "MOV1")
        ' The last row's end is replaced by objMCI.MAX, so the final scene plays to the end of the
        ' movie.
        typINF.strSAV(typINF.intROW, enm項目.終了) = objMCI.MAX

        '初期化
        If bolOPN Then
            ' The first high score is set only for a newly opened file. For example, 72 events
            ' give 2, and Fix(2*500/1000)*1000 gives 1000. 36 events give 1, which gives Fix(0.5)
            ' = 0, so the floor of 500 applies.
            intSTT = intSTT / 36
            typSCR.intHIG = Fix(intSTT * 500 / 1000) * 1000
            If typSCR.intHIG = 0 Then
                typSCR.intHIG = 500
            End If
        End If

        typSCR.intNOW = 0
        シーン移動(typINF.strSAV(intUSE, enm項目.シーン))
        tsmPAUSE.Checked = False
        timCHK.Enabled = True
    End Sub
    ' 指定されたパスがあるか調査する
    Private Function File_Check(ByVal strDIR As String, ByVal strFLE As String, ByRef strPAT As String) As Boolean
        ' Tries the path exactly as written, then the bare file name in strDIR, then in strパス. The
        ' path found is returned in strPAT. When all three miss, it shows the message, sets strPAT
        ' to "" and returns False.
        Dim strFIL As String

        If CHK_PATH(strFLE) Then
            strPAT = strFLE
        Else
            strFIL = System.IO.Path.GetFileName(strFLE)
            If CHK_PATH(strDIR & "\" & strFIL) Then
                strPAT = strDIR & "\" & strFIL
            Else
                strPAT = strパス & "\" & strFIL
                If CHK_PATH(strPAT) = False Then
                    strPAT = ""
                    MessageBox.Show(メッセージ取得("fileerr01", "ファイルが見つかりません。") & vbCrLf & strFIL)
                    Return False
                End If
            End If
        End If
        Return True
    End Function
    ' イメージファイル書き込み
    Private Sub imgCMD_Set(ByVal intIDX As Integer, ByVal strPTH As String)
        ' The stream is closed once the pixels are copied into a new Bitmap, so the file is not
        ' locked.
        Dim fleIMG As System.IO.FileStream
        fleIMG = New IO.FileStream(strPTH, IO.FileMode.Open, IO.FileAccess.Read)
        imgCMD(intIDX) = New Bitmap(Image.FromStream(fleIMG))
        fleIMG.Close()
    End Sub
    ''' <summary>
    ''' strWAV is replaced through ByRef. Any old player is stopped and disposed first, and the
    ''' field stays Nothing when the file is absent.
    ''' </summary>
    Private Sub SetSOUND(ByRef plyWK As Media.SoundPlayer, ByVal strDIR As String, ByVal strWAV As String)
        If plyWK IsNot Nothing Then
            plyWK.Stop()
            plyWK.Dispose()
        End If
        plyWK = Nothing
        If CHK_PATH(strDIR & "\" & strWAV) Then
            plyWK = New Media.SoundPlayer(strDIR & "\" & strWAV)
        End If
    End Sub
    Private Sub PlaySOUND(ByVal plyWK As Media.SoundPlayer)
        ' Does nothing when the sound's wav was not found.
        If plyWK IsNot Nothing Then
            plyWK.Play()
        End If
    End Sub
    ''' <summary>
    ''' Insertion sort by decKEY. The event goes in front of the first strictly larger key, so equal
    ''' keys keep file order. For example, with keys 100 and 300, adding 200 lands at index 1, and
    ''' adding another 300 goes to the end.
    ''' </summary>
    Private Sub colEVT_ADD(ByVal colBUF As ArrayList, ByVal typEVT As EVTINF)
        For J As Integer = 0 To colBUF.Count - 1
            If CType(colBUF(J), EVTINF).decKEY > typEVT.decKEY Then
                colBUF.Insert(J, typEVT)
                Exit Sub
            End If
        Next
        colBUF.Add(typEVT)
    End Sub
    '設定クリック
    Private Sub tsmSET_Click(sender As Object, e As EventArgs) Handles tsmSET.Click
        frmSET.Show(Me)
    End Sub
    'シーン移動
    Private Function CHK_SCENE(ByVal strSCN As String) As Integer
        'シーン存在チェック
        If strSCN = "" Then
            Return -1
        End If

        ' Searches the scene column in row order, so a duplicated name resolves to its earliest
        ' row. An empty or unknown name gives -1, which シーン移動 treats as no move.
        For I As Integer = 0 To typINF.intROW
            If typINF.strSAV(I, enm項目.シーン) = strSCN Then
                Return I
            End If
        Next

        Return -1
    End Function
    '時間チェック
    Private Sub timCHK_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles timCHK.Tick
        ' Environment.TickCount is in milliseconds, so int差分 is the time since the previous tick.
        If intTIC = 0 Then
            int差分 = 0
        Else
            int差分 = Environment.TickCount - intTIC
        End If
        intTIC = Environment.TickCount
        '画像関連
        画像描画()
        'OP関連
        Dim typJMP As JMPINF
        Dim typONG As ONGINF
        ' Walks backwards so RemoveAt does not shift entries not yet visited. Each music event
        ' fires once, when the position reaches decFR.
        For I As Integer = colONG.Count - 1 To 0 Step -1
            typONG = colONG(I)
            If typONG.decFR <= objMCI.POSITION Then
                colONG.RemoveAt(I)
                ' A BGM event with no file name stops the current BGM instead of playing
                ' something.
                If typONG.bolBGM = True And typONG.strFLE = "" Then
                    BGM停止()
                ElseIf colMUS.Contains(typONG.strFLE) Then
                    CType(colMUS(typONG.strFLE), clsMUS).PLAY()
                    If typONG.bolBGM Then
                        strBGM = typONG.strFLE
                    End If
                End If
            End If
        Next

        ' BGM is restarted whenever it has stopped, which makes it loop.
        If strBGM <> "" Then
            If CType(colMUS(strBGM), clsMUS).IsPlay() = False Then
                CType(colMUS(strBGM), clsMUS).PLAY()
            End If
        End If

        ' Every 終了 event passed costs one life when lives are counted. For example, with intZAN 3,
        ' the third one sets bolOVR.
        For I As Integer = colZAN.Count - 1 To 0 Step -1
            If colZAN(I) <= objMCI.POSITION Then
                colZAN.RemoveAt(I)
                If typINF.intZAN <> -1 And typINF.bolOVR = False Then
                    typINF.intOVR += 1
                    If typINF.intZAN <= typINF.intOVR Then
                        typINF.bolOVR = True
                    End If
                End If
            End If
        Next

        ' After the last life, jumps and input are skipped until the scene end decOVR, then play
        ' moves to strOVR. An empty strOVR just clears the flag.
        If typINF.bolOVR Then
            If typINF.strOVR = "" Then
                typINF.bolOVR = False
            Else
                If typINF.decOVR <= objMCI.POSITION Then
                    typINF.bolOVR = False
                    BGM停止()
                    シーン移動(typINF.strOVR)
                End If
                Exit Sub
            End If
        End If

        ' A jump whose target is empty or unknown makes シーン移動 return False. It stays in the list
        ' and is tried again on every tick.
        For I As Integer = colJMP.Count - 1 To 0 Step -1
            typJMP = colJMP(I)
            If typJMP.decFR <= objMCI.POSITION Then
                If シーン移動(typJMP.strSCN1) Then
                    Exit Sub
                End If
            End If
        Next

        コマンド入力()
    End Sub
    ' シーン移動
    Private Function シーン移動(ByVal strSCN As String) As Boolean
        Dim I As Integer = CHK_SCENE(strSCN)
        If I = -1 Then
            Return False
        End If
        ' Clears the press cooldown, so the first press in the new scene counts at once.
        typPAD.intTIM = 0

        ' Leaving a タイトル scene for a different scene starts a new score.
        If typINF.intTYP = enmシーン種類.タイトル And typINF.strSCN <> strSCN Then
            typSCR.intNOW = 0
        End If

        typINF.intTYP = Val(typINF.strSAV(I, enm項目.種類))

        Select Case typINF.intTYP

            Case enmシーン種類.タイトル
                typINF.intOVR = 0
            Case enmシーン種類.エンディング
                BGM停止()

                ' Lives bonus: with intZAN 3 and intOVR 1, (3 - 1) * 3000 adds 6000.
                If typINF.intZAN <> -1 Then
                    スコア加算((typINF.intZAN - typINF.intOVR) * 3000)
                End If
        End Select

        ' Fresh lists drop every event still pending from the previous scene.
        colJMP = New ArrayList
        colZAN = New ArrayList
        colONG = New ArrayList
        colPIC = New ArrayList
        colINP = New ArrayList
        objMCI.PLAY(Val(typINF.strSAV(I, enm項目.開始)), Val(typINF.strSAV(I, enm項目.終了)))
        ' The scene end doubles as the moment for the game-over jump in timCHK_Tick.
        typINF.decOVR = Val(typINF.strSAV(I, enm項目.終了))
        typINF.strSCN = strSCN
        typINF.bolREN = CBoolX(typINF.strSAV(I, enm項目.連射))
        typINF.intAIM = Val(typINF.strSAV(I, enm項目.照準))
        typINF.intBUL = Val(typINF.strSAV(I, enm項目.弾丸))
        ' Bullet type also selects the shot sound in コマンド入力.
        objBUL.Type = typINF.intBUL

        シーン移動詳細(I)

        Return True
    End Function
    ''' <summary>
    ''' Turns each stored event of row intSCN into the working lists. Where an event lists several
    ''' target scenes, one is picked at random each time the scene starts, so replays can branch
    ''' differently.
    ''' </summary>
    Private Sub シーン移動詳細(ByVal intSCN As Integer)
        Dim colBUF As ArrayList
        Dim typEVT As EVTINF
        Dim typJMP As JMPINF
        Dim typONG As ONGINF
        Dim typPIC As PICINF
        Dim typINP As INPINF
        Dim cmbBUF As ComboBox

        Dim intSE1, intSE2 As Integer

        colBUF = colEVT(intSCN)
        If colBUF Is Nothing Then
            Exit Sub
        End If

        Dim bolBUF As Boolean
        ' Records whether the crosshair was already visible, so it is recentred only when it
        ' appears.
        bolBUF = typGUN.bolVIS

        ' The crosshair shows when the row's 照準 value is 1, or when any gun input is present.
        typGUN.bolVIS = (typINF.intAIM = 1)
        For I As Integer = 0 To colBUF.Count - 1
            typPIC.bolVIS = False
            typEVT = colBUF(I)
            If typEVT.colSCN1.Count = 0 Then
                intSE1 = -1
            Else
                ' rndVAL.Next(n) returns 0 to n-1, so any listed alternative can be picked; -1
                ' marks "no target".
                intSE1 = rndVAL.Next(typEVT.colSCN1.Count)
            End If

            If typEVT.colSCN2.Count = 0 Then
                intSE2 = -1
            Else
                intSE2 = rndVAL.Next(typEVT.colSCN2.Count)
            End If

            Select Case typEVT.intTYP
                Case enmイベント.ジャンプ
                    typJMP.decFR = typEVT.decKEY
                    If intSE1 = -1 Then
                        typJMP.strSCN1 = ""
                    Else
                        typJMP.strSCN1 = typEVT.colSCN1(intSE1)
                    End If

                    colJMP.Add(typJMP)

                Case enmイベント.入力
                    ' Input deadlines use cmbTIM1, picture lifetimes cmbTIM2; cmbBUF carries the
                    ' choice to the shared block below.
                    cmbBUF = frmSET.cmbTIM1

                    typPIC.intORD = 0
                    typPIC.imgPIC = imgCMD(typEVT.intCMD)
                    typPIC.intWID = imgCMD(typEVT.intCMD).Width
                    typPIC.intHIG = imgCMD(typEVT.intCMD).Height

                    If typEVT.intCMD = clsPAD.enmPAD.銃 Then
                        ' Gun inputs draw no command picture; the crosshair and the hit rectangle
                        ' stand in for it.
                        typPIC.bolVIS = False
                        typGUN.bolVIS = True
                        typINP.intWID = typEVT.intWID
                        typINP.intHIG = typEVT.intHIG
                        typINP.intLFT = typEVT.intLFT
                        typINP.intTOP = typEVT.intTOP
                        If bolBUF = False Then
                            ' Centres the crosshair. For example, picCAN 480 high with a 32-pixel
                            ' crosshair at scale 1 gives top 224.
                            typGUN.intTOP = CInt((picCAN.Height - (typGUN.intHIG * dec倍率)) / 2)
                            typGUN.intLFT = CInt((picCAN.Width - (typGUN.intWID * dec倍率)) / 2)
                        End If
                    Else
                        ' Other command pictures show only when the command display option is on.
                        typPIC.bolVIS = typINF.bolCMD
                    End If

                    typINP.intCMD = typEVT.intCMD
                    typINP.decFR = typEVT.decKEY

                    ' The last list entry means the input has no deadline (-1). Otherwise, for
                    ' example, entry "3" at decFR 12000 gives decTO 15000.
                    If cmbBUF.Items(typEVT.intTIM) = cmbBUF.Items(cmbBUF.Items.Count - 1) Then
                        typINP.decTO = -1
                    Else
                        typINP.decTO = typINP.decFR + (Val(cmbBUF.Items(typEVT.intTIM)) * 1000)
                    End If

                    If intSE1 = -1 Then
                        typINP.strSCN1 = ""
                    Else
                        typINP.strSCN1 = typEVT.colSCN1(intSE1)
                    End If

                    If intSE2 = -1 Then
                        typINP.strSCN2 = ""
                    Else
                        typINP.strSCN2 = typEVT.colSCN2(intSE2)
                    End If

                    colINP.Add(typINP)

                Case enmイベント.画像
                    cmbBUF = frmSET.cmbTIM2
                    ' Pictures sit one layer above the command layer 0, so event order 0 draws in
                    ' layer 1.
                    typPIC.intORD = typEVT.intORD + 1

                    ' A picture whose file failed to load is skipped.
                    If colIMG.Contains(typEVT.strFLE) Then
                        typPIC.imgPIC = colIMG(typEVT.strFLE)
                        typPIC.intWID = typPIC.imgPIC.Width
                        typPIC.intHIG = typPIC.imgPIC.Height
                        typPIC.bolVIS = True
                    End If

                Case enmイベント.終了
                    colZAN.Add(typEVT.decKEY)

                Case enmイベント.音楽
                    typONG.decFR = typEVT.decKEY
                    typONG.strFLE = typEVT.strFLE
                    ' Any nonzero intCMD on a music event marks it as BGM.
                    typONG.bolBGM = (typEVT.intCMD <> 0)

                    colONG.Add(typONG)

                Case Else
            End Select

            ' Only the input and picture branches can set bolVIS, and both set cmbBUF first, so
            ' the timing lookup below always has its list.
            If typPIC.bolVIS Then
                typPIC.intLFT = typEVT.intLFT
                typPIC.intTOP = typEVT.intTOP
                typPIC.decFR = typEVT.decKEY

                If cmbBUF.Items(typEVT.intTIM) = cmbBUF.Items(cmbBUF.Items.Count - 1) Then
                    typPIC.decTO = -1
                Else
                    typPIC.decTO = typPIC.decFR + (Val(cmbBUF.Items(typEVT.intTIM)) * 1000)
                End If

                colPIC.Add(typPIC)
            End If
        Next

    End Sub
    'コマンド入力
    Private Sub コマンド入力()
        ' Runs every tick. It reads input and moves the crosshair, turns held buttons into fresh
        ' presses, fires shots, then judges each active input as success, failure or still
        ' waiting. A success or failure may call シーン移動 and end the pass.
        Dim typINP As INPINF
        Dim bolNG As Boolean

        Dim bolSAV(11), bolWRK(11) As Boolean
        ' Snapshot of the previous tick's state for indices 0 to 10, taken before 入力チェック
        ' overwrites it.
        Array.Copy(typPAD.bolINP, 0, bolSAV, 0, 11)
        入力チェック()
        If typGUN.bolVIS Then
            銃チェック()
        End If

        Array.Copy(typPAD.bolINP, 0, bolWRK, 0, 11)
        For I As Integer = 0 To 10
            ' A press counts only on the tick it goes down, and only after the cooldown. For
            ' example, Z held for three ticks counts once, on the first.
            bolWRK(I) = bolWRK(I) And (bolSAV(I) = False) And (typPAD.intTIM <= Environment.TickCount)
        Next

        '関連イベント処理
        Dim intTOP, intLFT As Integer
        ' Crosshair centre in screen pixels. The position is stored scaled already; the size still
        ' needs dec倍率.
        intTOP = typGUN.intTOP + (typGUN.intHIG * dec倍率 / 2)
        intLFT = typGUN.intLFT + (typGUN.intWID * dec倍率 / 2)

        If typGUN.bolVIS Then
            ' With the crosshair shown, a fresh ボタン1 press fires a bullet from the crosshair
            ' centre. Type 0 also hides the crosshair for 150 ms.
            If bolWRK(clsPAD.enmPAD.ボタン1) Then
                objBUL.Top = intTOP
                objBUL.Left = intLFT

                Select Case typINF.intBUL
                    Case 0
                        PlaySOUND(plyGUN1)
                        typPAD.intGUN = Environment.TickCount + 150
                    Case 1
                        PlaySOUND(plyGUN2)
                    Case 2
                        PlaySOUND(plyGUN3)
                    Case Else
                End Select

                objBUL.Enabled = True
            End If
        End If

        ' Backwards, so inputs can be removed during the walk.
        For I As Integer = colINP.Count - 1 To 0 Step -1
            typINP = colINP(I)
            If typINP.decFR <= objMCI.POSITION Then
                bolNG = False
                If typINP.intCMD = clsPAD.enmPAD.銃 Then
                    bolWRK(clsPAD.enmPAD.銃) = False
                    If tsmDEBUG.Checked Then
                        graFRM.DrawRectangle(Pens.Red, _
                                         typINP.intLFT * dec倍率, _
                                         typINP.intTOP * dec倍率, _
                                         typINP.intWID * dec倍率, _
                                         typINP.intHIG * dec倍率)
                        picCAN.Image = bmpCAN
                    End If
                    ' Hit test of the crosshair centre against the scaled rectangle. For example,
                    ' left 100 and width 50 at scale 1.25 accept centres from 125 to 187.5.
                    If (typINP.intTOP * dec倍率 <= intTOP) And (intTOP <= typINP.intTOP * dec倍率 + typINP.intHIG * dec倍率) And _
                        (typINP.intLFT * dec倍率 <= intLFT) And (intLFT <= typINP.intLFT * dec倍率 + typINP.intWID * dec倍率) Then
                        bolWRK(clsPAD.enmPAD.銃) = bolWRK(clsPAD.enmPAD.ボタン1)
                    End If
                Else
                    ' Any other fresh press is a wrong press, except the two parts of a wanted
                    ' diagonal.
                    For J As Integer = 0 To 10
                        If (J <> typINP.intCMD) And 斜め入力途中(typINP.intCMD, J) = False Then
                            bolNG = bolNG Or bolWRK(J)
                        End If
                    Next
                End If

                ' Success needs the wanted press with no wrong press. Only inputs with a deadline
                ' add the 500 points.
                If bolWRK(typINP.intCMD) And (bolNG = False) Then
                    If typINP.decTO <> -1 Then
                        スコア加算(500)
                    End If
                    Select Case typINP.intCMD
                        Case clsPAD.enmPAD.ボタン1
                            PlaySOUND(plyBT1)
                        Case clsPAD.enmPAD.ボタン2
                            PlaySOUND(plyBT2)
                        Case clsPAD.enmPAD.ボタン3
                            PlaySOUND(plyBT3)
                        Case clsPAD.enmPAD.銃
                        Case Else
                            PlaySOUND(plyOK)
                    End Select
                    colINP.RemoveAt(I)

                    If シーン移動(typINP.strSCN1) Then
                        Exit Sub
                    End If
                ElseIf ((typINP.decTO < objMCI.POSITION) Or (objMCI.POSITION = typINF.decOVR) Or bolNG) And typINP.decTO <> -1 Then
                    If bolNG = True Then
                        PlaySOUND(plyNG)
                    End If

                    colINP.RemoveAt(I)

                    If シーン移動(typINP.strSCN2) Then
                        Exit Sub
                    End If
                End If
            End If
        Next

        Dim intTIM As Integer
        ' After any fresh press, presses are blocked for 200 ms with rapid fire or 1000 ms
        ' without.
        If typINF.bolREN Then
            intTIM = 200
        Else
            intTIM = 1000
        End If

        Dim intWRK As Integer
        ' With the crosshair shown, the loop starts at ボタン1, so lower-numbered slots, which move
        ' it, skip the cooldown.
        If typGUN.bolVIS Then
            intWRK = clsPAD.enmPAD.ボタン1
        Else
            intWRK = clsPAD.enmPAD.左
        End If

        For I As Integer = intWRK To 11
            If bolWRK(I) And (斜め入力途中(typINP.intCMD, I) = False) Then
                typPAD.intTIM = Environment.TickCount + intTIM
            End If
        Next
    End Sub
    ''' <summary>
    ''' True when intIDX is one of the two directions that make up diagonal intCMD; for example, 左
    ''' or 上 for 左上.
    ''' </summary>
    Private Function 斜め入力途中(ByVal intCMD As Integer, ByVal intIDX As Integer) As Boolean
        Return ((intCMD = clsPAD.enmPAD.左上) And ((intIDX = clsPAD.enmPAD.左) Or (intIDX = clsPAD.enmPAD.上))) Or _
                ((intCMD = clsPAD.enmPAD.右上) And ((intIDX = clsPAD.enmPAD.右) Or (intIDX = clsPAD.enmPAD.上))) Or _
                ((intCMD = clsPAD.enmPAD.左下) And ((intIDX = clsPAD.enmPAD.左) Or (intIDX = clsPAD.enmPAD.下))) Or _
                ((intCMD = clsPAD.enmPAD.右下) And ((intIDX = clsPAD.enmPAD.右) Or (intIDX = clsPAD.enmPAD.下)))
    End Function
    ''' <summary>
    ''' Builds typPAD.bolINP for slots 0 to 10: pad state when GetINFO succeeds, otherwise all
    ''' False, OR'ed with the keyboard. Diagonals then clear their parts.
    ''' </summary>
    Private Sub 入力チェック()
        Dim I As Integer

        If typPAD.objPAD.GetINFO Then
            For I = 0 To 10
                typPAD.bolINP(I) = typPAD.objPAD(I)
            Next
        Else
            For I = 0 To 10
                typPAD.bolINP(I) = False
            Next
        End If

        ' The keyboard has no diagonal keys, so diagonals are derived from pairs of arrow keys.
        With typKEY
            .bolINP(clsPAD.enmPAD.左上) = .bolINP(clsPAD.enmPAD.左) And .bolINP(clsPAD.enmPAD.上)
            .bolINP(clsPAD.enmPAD.右上) = .bolINP(clsPAD.enmPAD.右) And .bolINP(clsPAD.enmPAD.上)
            .bolINP(clsPAD.enmPAD.左下) = .bolINP(clsPAD.enmPAD.左) And .bolINP(clsPAD.enmPAD.下)
            .bolINP(clsPAD.enmPAD.右下) = .bolINP(clsPAD.enmPAD.右) And .bolINP(clsPAD.enmPAD.下)
        End With

        For I = 0 To 10
            typPAD.bolINP(I) = typPAD.bolINP(I) Or typKEY.bolINP(I)
        Next

        '斜め入力関連
        With typPAD
            ' A diagonal clears both its cardinals. For example, 左 plus 上 leaves only 左上 set, so a
            ' 上 input does not match.
            If .bolINP(clsPAD.enmPAD.左上) Or .bolINP(clsPAD.enmPAD.右上) Then
                .bolINP(clsPAD.enmPAD.上) = False
            End If
            If .bolINP(clsPAD.enmPAD.左下) Or .bolINP(clsPAD.enmPAD.右下) Then
                .bolINP(clsPAD.enmPAD.下) = False
            End If
            If .bolINP(clsPAD.enmPAD.右上) Or .bolINP(clsPAD.enmPAD.右下) Then
                .bolINP(clsPAD.enmPAD.右) = False
            End If
            If .bolINP(clsPAD.enmPAD.左上) Or .bolINP(clsPAD.enmPAD.左下) Then
                .bolINP(clsPAD.enmPAD.左) = False
            End If
        End With
    End Sub
    ''' <summary>
    ''' Moves the crosshair by the current directions, then keeps it inside picCAN.
    ''' </summary>
    Private Sub 銃チェック()
        Dim intVAL As Integer = 10

        ' The base step is 10 pixels at scale. Ticks slower than 16 ms scale it up; for example,
        ' 10 at scale 1 and 32 ms gives 20.
        intVAL = intVAL * dec倍率
        If int差分 > 16 Then
            intVAL = intVAL * int差分 / 16
        End If

        With typPAD
            ' Diagonal steps use 0.7 of the step on each axis, close to the straight speed.
            If .bolINP(clsPAD.enmPAD.左上) Or .bolINP(clsPAD.enmPAD.右上) Then
                typGUN.intTOP -= (intVAL * 0.7)
            End If
            If .bolINP(clsPAD.enmPAD.左下) Or .bolINP(clsPAD.enmPAD.右下) Then
                typGUN.intTOP += (intVAL * 0.7)
            End If
            If .bolINP(clsPAD.enmPAD.右上) Or .bolINP(clsPAD.enmPAD.右下) Then
                typGUN.intLFT += (intVAL * 0.7)
            End If
            If .bolINP(clsPAD.enmPAD.左上) Or .bolINP(clsPAD.enmPAD.左下) Then
                typGUN.intLFT -= (intVAL * 0.7)
            End If
            If .bolINP(clsPAD.enmPAD.上) Then
                typGUN.intTOP -= intVAL
            End If
            If .bolINP(clsPAD.enmPAD.下) Then
                typGUN.intTOP += intVAL
            End If
            If .bolINP(clsPAD.enmPAD.右) Then
                typGUN.intLFT += intVAL
            End If
            If .bolINP(clsPAD.enmPAD.左) Then
                typGUN.intLFT -= intVAL
            End If
        End With

        ' Clamps so the whole scaled crosshair stays inside picCAN.
        If typGUN.intLFT < 0 Then
            typGUN.intLFT = 0
        End If
        If typGUN.intLFT > picCAN.Width - (typGUN.intWID * dec倍率) Then
            typGUN.intLFT = picCAN.Width - (typGUN.intWID * dec倍率)
        End If
        If typGUN.intTOP < 0 Then
            typGUN.intTOP = 0
        End If
        If typGUN.intTOP > picCAN.Height - (typGUN.intHIG * dec倍率) Then
            typGUN.intTOP = picCAN.Height - (typGUN.intHIG * dec倍率)
        End If
    End Sub
    '画像描画
    Private Sub 画像描画()
        Dim intIDX As Integer

        ' The frame is drawn back to front. Picture layers from the cmbORD count down to 2 go
        ' first, then the crosshair and bullets, then layers 1 and 0, then the score, lives and
        ' debug text.
        graFRM.Clear(picCAN.BackColor)

        '背景関連
        For intIDX = frmSET.cmbORD.Items.Count To 2 Step -1
            画像描画詳細(intIDX)
        Next

        '銃出力
        With typGUN
            ' Hidden while the post-shot delay set in コマンド入力 runs.
            If typGUN.bolVIS And (typPAD.intGUN <= Environment.TickCount) Then
                graFRM.DrawImage(.imgPIC, _
                .intLFT, _
                .intTOP, _
                .intWID * dec倍率, _
                .intHIG * dec倍率)
            End If
        End With

        '弾出力
        objBUL.Polygon()

        '前景関連
        For intIDX = 1 To 0 Step -1
            画像描画詳細(intIDX)
        Next

        'スコア出力
        If typINF.bolSCR Then
            文字描画("SCORE", 40 * dec倍率, 15, False)
            文字描画(typSCR.intNOW, 116 * dec倍率, 15 + (18 * dec倍率), True)

            文字描画("HI SCORE", 277 * dec倍率, 15, False)
            文字描画(typSCR.intHIG, 353 * dec倍率, 15 + (18 * dec倍率), True)
        End If
        'ライフ出力
        If typINF.bolLIV Then
            ' Lives are shown only when counted and outside タイトル scenes, as a two-digit count, for
            ' example 03.
            If (typINF.intTYP <> enmシーン種類.タイトル) And (typINF.intZAN <> -1) Then
                文字描画("LIVES", picCAN.Width - (95 * dec倍率), 15, False)
                文字描画(Format(typINF.intZAN - typINF.intOVR, "00"), _
                         picCAN.Width - (80 * dec倍率), 15 + (18 * dec倍率), False)
            End If
        End If
        'デバッグ出力
        If tsmDEBUG.Checked Then
            Dim fntWRK As Font
            fntWRK = New Font("MS Gothic", 20)
            graFRM.DrawString(typINF.strSCN, fntWRK, Brushes.Red, 4, picCAN.Height - 34)
            fntWRK.Dispose()
        End If
        '出力
        picCAN.Image = bmpCAN
    End Sub
    '画像描画詳細
    Private Sub 画像描画詳細(ByVal intORD As Integer)
        ' Draws the colPIC entries of one layer whose start has been reached. The walk runs
        ' backwards so expired entries can be removed.
        Dim typPIC As PICINF
        Dim bmpBUF As Bitmap

        For I As Integer = colPIC.Count - 1 To 0 Step -1
            typPIC = CType(colPIC(I), PICINF)
            If typPIC.decFR <= objMCI.POSITION And _
                typPIC.intORD = intORD Then

                bmpBUF = typPIC.imgPIC
                ' bmpBUF refers to the stored picture itself, so the form's back colour becomes
                ' transparent on that picture.
                bmpBUF.MakeTransparent(Me.BackColor)

                graFRM.DrawImage(typPIC.imgPIC, _
                                 typPIC.intLFT * dec倍率, _
                                 typPIC.intTOP * dec倍率, _
                                 typPIC.intWID * dec倍率, _
                                 typPIC.intHIG * dec倍率)

                ' A timed picture is drawn once more after its end, then removed; decTO -1 keeps
                ' it.
                If typPIC.decTO < objMCI.POSITION And _
                    (typPIC.decTO <> -1) Then

                    colPIC.RemoveAt(I)
                End If

            End If
        Next
    End Sub
    ''' <summary>
    ''' Draws strTXT in bold at 14 * dec倍率 points. When bolRGT is set, sinX is the right edge, so
    ''' numbers line up on their last digit.
    ''' </summary>
    Private Sub 文字描画(ByVal strTXT As String, ByVal sinX As Single, ByVal sinY As Single, ByVal bolRGT As Boolean)
        Dim fntBUF As Font
        fntBUF = New Font("MS Gothic", 14 * dec倍率, FontStyle.Bold)
        Dim sinWID As Single

        If bolRGT Then
            sinWID = graFRM.MeasureString(strTXT, fntBUF).Width
            sinWID = sinX - sinWID
        Else
            sinWID = sinX
        End If

        ' A blue copy two pixels left and down acts as a shadow under the white text.
        graFRM.DrawString(strTXT, fntBUF, Brushes.Blue, sinWID - 2, sinY + 2)
        graFRM.DrawString(strTXT, fntBUF, Brushes.White, sinWID, sinY)
        fntBUF.Dispose()
    End Sub
    Private Sub スコア加算(ByVal intSCR As Integer)
        ' The high score follows the current score whenever it is passed.
        typSCR.intNOW += intSCR

        If typSCR.intHIG < typSCR.intNOW Then
            typSCR.intHIG = typSCR.intNOW
        End If
    End Sub
    ''' <summary>
    ''' Each size item checks itself, then resizes the window and rescales.
    ''' </summary>
    Private Sub tsm640_Click(sender As Object, e As EventArgs) Handles tsm640.Click
        画面サイズClick(tsm640)
        画面サイズ変更()
    End Sub
    Private Sub tsm800_Click(sender As Object, e As EventArgs) Handles tsm800.Click
        画面サイズClick(tsm800)
        画面サイズ変更()
    End Sub
    Private Sub tsm1024_Click(sender As Object, e As EventArgs) Handles tsm1024.Click
        画面サイズClick(tsm1024)
        画面サイズ変更()
    End Sub
    Private Sub tsm1280_Click(sender As Object, e As EventArgs) Handles tsm1280.Click
        画面サイズClick(tsm1280)
        画面サイズ変更()
    End Sub
    Private Sub tsm1600_Click(sender As Object, e As EventArgs) Handles tsm1600.Click
        画面サイズClick(tsm1600)
        画面サイズ変更()
    End Sub
    ''' <summary>
    ''' Unchecks every size item before checking tsmCHK, so 画面サイズ変更 sees exactly one.
    ''' </summary>
    Private Sub 画面サイズClick(ByVal tsmCHK As ToolStripMenuItem)
        tsm640.Checked = False
        tsm800.Checked = False
        tsm1024.Checked = False
        tsm1280.Checked = False
        tsm1600.Checked = False

        tsmCHK.Checked = True
    End Sub
    Private Sub 画面サイズ変更()
        Dim intWID, intHIG, intMNU As Integer

        Select Case True
            Case tsm640.Checked
                intWID = 640
                intHIG = 480
            Case tsm800.Checked
                intWID = 800
                intHIG = 600
            Case tsm1024.Checked
                intWID = 1024
                intHIG = 768
            Case tsm1280.Checked
                intWID = 1280
                intHIG = 960
            Case tsm1600.Checked
                intWID = 1600
                intHIG = 1200
        End Select
        If mstMNU.Visible Then
            intMNU = mstMNU.Height
        End If

        ' Outer size is the chosen client size plus the frame, the caption and the menu when
        ' shown.
        Me.Width = intWID + SystemInformation.FixedFrameBorderSize.Width * 2
        Me.Height = intHIG + SystemInformation.CaptionHeight + SystemInformation.FixedFrameBorderSize.Height * 2 + intMNU

        ' For example, 1024 gives 1.6; the bullet area and magnification follow.
        dec倍率 = intWID / 640
        objBUL.Width = Me.ClientSize.Width
        objBUL.Height = Me.ClientSize.Height - intMNU
        objBUL.Magnification = dec倍率
    End Sub
    Private Sub BGM停止()
        ' Stops the BGM, if any, and forgets it, so timCHK_Tick stops restarting it.
        If strBGM <> "" Then
            CType(colMUS(strBGM), clsMUS).Stop()
        End If
        strBGM = ""
    End Sub
    Private Sub tsmDEBUG_Click(sender As Object, e As EventArgs) Handles tsmDEBUG.Click
        tsmDEBUG.Checked = Not tsmDEBUG.Checked
    End Sub
End Class
