' Runs the scene editor for a movie: scenes are rows of lstSAV, each starting at an hscMOV
' position, and their timed events live in colSCN, a Hashtable from scene name to a Hashtable from
' time text to an encoded event string. The first tab adds, changes and deletes scenes. リスト更新 then
' re-sorts the rows, sets each row's end from the next row's start and refills the scene pickers.
' イベント更新 keeps the scene names inside other events in step with renames and deletions. The second
' tab edits one scene's events through btnEVT_Click and イベント登録, and picPOS, dragged over picMOV,
' supplies the rectangle that イベント設定 stores with each event. pnlMOV is moved into whichever tab is
' shown, and closing the form only hides it until a close arrives while it is already hidden.
Partial Public Class frmSET
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Thirteen-digit zero padding for the ソート column, so comparing keys as text gives the same
    ''' order as the numbers; for example, a start of 1500 becomes "0000000001500".
    ''' </summary>
    Private strFMT As String = "0000000000000"      'パディング

    '** シーン一覧プロパティ **
    Public ReadOnly Property SCENE() As Hashtable
        Get
            Return colSCN
        End Get
    End Property

    '**************
    '** コントロール設定 **
    '**************

    '//** シーン設定へ **//
    Private Sub tabSET_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabSET.SelectedIndexChanged
        ' Every tab switch first runs btnSTP_Click. The one movie panel pnlMOV is then re-parented
        ' to the tab being shown.
        btnSTP_Click(sender, e)
        If tabSET.SelectedIndex = 0 Then
            pnlMOV.Parent = tabSET.TabPages(0)
            picPOS.Visible = False
            MOV_Scroll()
        Else
            Me.pnlMOV.Parent = tabSET.TabPages(1)
            ' The rectangle marker is needed only by input (rdoEVT2) and image (rdoEVT3) events,
            ' as イベント登録 shows.
            picPOS.Visible = rdoEVT2.Checked Or rdoEVT3.Checked
            ' If no scene is selected, btnEVT_Click sets the tab back to 0, which re-enters this
            ' handler down the first branch.
            btnEVT_Click(sender, e)
            EVT_Scroll()
        End If
    End Sub

    '//** シーン設定へ **//
    Private Sub lstSAV_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstSAV.DoubleClick
        btnEVT_Click(sender, e)
    End Sub
    ''' <summary>
    ''' Loads the selected scene into the event tab: its name, a time scrollbar limited to the
    ''' scene's start and end, and its sorted event times. Setting SelectedIndex to 1 from the first
    ''' tab re-enters through tabSET_SelectedIndexChanged, which calls this method again; the inner
    ''' call finds the tab already at 1.
    ''' </summary>
    Private Sub btnEVT_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnEVT.Click
        Dim intROW As Integer                   '選択行
        Dim colEVT As New Hashtable()           'イベント一覧
        intROW = 選択行(True)
        If intROW = -1 Then
            tabSET.SelectedIndex = 0
            Exit Sub
        End If
        tabSET.SelectedIndex = 1
        With lstSAV.Items(intROW)
            lblSCN.Text = .SubItems(enm項目.シーン).Text
            ' Widening the range to the whole movie before assigning Value, and only then
            ' narrowing it to the scene's start and end, keeps the assignment inside the range;
            ' the Try absorbs a value that still falls outside.
            hscEVT.Minimum = 0
            hscEVT.Maximum = objMCI.MAX
            Try
                hscEVT.Value = Val(.SubItems(enm項目.開始).Text)
            Catch ex As Exception
            End Try
            hscEVT.Minimum = Val(.SubItems(enm項目.開始).Text)
            hscEVT.Maximum = Val(.SubItems(enm項目.終了).Text)
        End With
        If colSCN.Contains(lblSCN.Text) Then
            colEVT = colSCN(lblSCN.Text)
        End If
        ' bol更新 stays True while cmbEVT is rebuilt and is cleared afterwards; イベント登録 uses the same
        ' bracket.
        bol更新 = True
        cmbEVT.Items.Clear()
        ' Hashtable keys come back in no set order, so each time is placed by cmbEVT_ADD rather
        ' than appended.
        For intROW = 0 To colEVT.Count - 1
            cmbEVT_ADD(Val(colEVT.Keys.Cast(Of Object)()(intROW)))
        Next intROW
        bol更新 = False
        rdoEVT1.Checked = True
        cmbEVT.Text = hscEVT.Minimum
    End Sub
    ''' <summary>
    ''' Inserts the value before the first item whose number is larger, keeping cmbEVT in ascending
    ''' numeric order. With items 100 and 300, adding 200 inserts at index 1, and adding 400 reaches
    ''' the loop's end and appends. An equal value goes after the existing ones, and duplicates are
    ''' not rejected.
    ''' </summary>
    Private Sub cmbEVT_ADD( _
                ByVal decVAL As Decimal)
        Dim strVAL As String
        Dim intROW As Integer                   '処理行
        strVAL = decVAL
        For intROW = 0 To cmbEVT.Items.Count - 1
            If Val(cmbEVT.Items(intROW).ToString) > decVAL Then
                cmbEVT.Items.Insert(intROW, strVAL)
                Exit Sub
            End If
        Next intROW
        cmbEVT.Items.Add(strVAL)
    End Sub

    '**************
    '** 動画読込 **
    '**************

    '//** ファイル検索 **//
    Private Sub btnFLE_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnFLE.Click
        Dim strFLE As String = ""               '選択ファイル

        ' When FILE_DLG returns True, strFLE holds the chosen movie path, which is shown and then
        ' opened.
        If FILE_DLG(enmファイル.動画, True, strFLE) Then
            txtFLE.Text = strFLE
            MOV_OPEN()
        End If
    End Sub

    '//** 初期処理 **//
    Public Sub New()
        InitializeComponent()
        objMCI = New clsMCI()
        ' pntMUS at -1,-1 means no drag is in progress; picMOV_MouseMove ignores moves until
        ' MouseDown sets a real point.
        pntMUS.X = -1
        pntMUS.Y = -1
        colSCN = New Hashtable()
        メッセージ設定(Me)
        picPOS.BringToFront()
        cmbCMD.SelectedIndex = 0
        cmbTIM1.SelectedIndex = 1
        cmbTIM2.SelectedIndex = 5
        cmbTYP.SelectedIndex = 0
        cmbORD.SelectedIndex = 1
        cmbZAN.SelectedIndex = 0
        cmbAIM.SelectedIndex = 0
        cmbBUL.SelectedIndex = 0
        picPOS.Visible = False
        ' Each caption is an arrow count over a step size, and the second set of eight buttons
        ' copies the first set's captions.
        btnMOV01.Text = "<<<<" & vbCr & "0.100"
        btnMOV02.Text = "<<<" & vbCr & "0.050"
        btnMOV03.Text = "<<" & vbCr & "0.010"
        btnMOV04.Text = "<" & vbCr & "0.001"
        btnMOV05.Text = ">" & vbCr & "0.001"
        btnMOV06.Text = ">>" & vbCr & "0.010"
        btnMOV07.Text = ">>>" & vbCr & "0.050"
        btnMOV08.Text = ">>>>" & vbCr & "0.100"
        btnMOV09.Text = btnMOV01.Text
        btnMOV10.Text = btnMOV02.Text
        btnMOV11.Text = btnMOV03.Text
        btnMOV12.Text = btnMOV04.Text
        btnMOV13.Text = btnMOV05.Text
        btnMOV14.Text = btnMOV06.Text
        btnMOV15.Text = btnMOV07.Text
        btnMOV16.Text = btnMOV08.Text
        lstSAV.ListViewItemSorter = New ItemComparer(Windows.Forms.SortOrder.Ascending)
        ' Runs the picPOS location and size handlers once, so whatever they derive from picPOS
        ' starts in step with it.
        picPOS_LocationChanged(Nothing, Nothing)
        picPOS_SizeChanged(Nothing, Nothing)
    End Sub
    Private Sub frmSET_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
        ' bol読込 requests a reload on activation; MOV_OPEN clears it, so the reload happens once
        ' per request.
        If bol読込 Then
            tabSET.SelectedIndex = 0
            MOV_OPEN()
        End If
    End Sub


    '//** 終了処理 **//
    Private Sub frmSET_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        btnSTP_Click(sender, e)
        ' A close while the form is visible only hides it and cancels, keeping the movie and
        ' colSCN for reuse. A close while it is hidden releases the movie and drops both
        ' references.
        If Me.Visible Then
            Me.Hide()
            e.Cancel = True
        Else
            If objMCI IsNot Nothing Then objMCI.CloseFile()
            objMCI = Nothing
            colSCN = Nothing
        End If
    End Sub

    '//** 動画オープン **//
    Private Sub txtFLE_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtFLE.KeyDown
        If e.KeyCode = Keys.Enter Then MOV_OPEN()
    End Sub
    ''' <summary>
    ''' strFLE is only a directory hint passed to MOV_CHECK. bol読込 is cleared before the check, so a
    ''' failed open is not retried on the next activation.
    ''' </summary>
    Private Sub MOV_OPEN(Optional ByVal strFLE As String = "")
        bol読込 = False
        If MOV_CHECK(strFLE) Then
            ' The new name is set before CloseFile and OpenFile; OpenFile then attaches the movie
            ' to picMOV. Both scrollbars are reset to 0 through the new length.
            objMCI.MOVIE = txtFLE.Text
            objMCI.CloseFile()
            objMCI.OpenFile(picMOV, "MOV2")
            objMCI.POSITION = 0
            hscMOV.Maximum = objMCI.MAX
            hscMOV.Minimum = 0
            hscMOV.Value = 0
            lblALL.Text = objMCI.MAX
            hscEVT.Maximum = objMCI.MAX
            hscEVT.Minimum = 0
            hscEVT.Value = 0
            ' The last scene always runs to the movie's end, matching the rule in リスト更新.
            If lstSAV.Items.Count > 0 Then
                lstSAV.Items(lstSAV.Items.Count - 1).SubItems(enm項目.終了).Text = objMCI.MAX
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns True at once when txtFLE already names an existing path. Otherwise it looks for the
    ''' same file name first in strFLE's folder, then in strパス, and rewrites txtFLE on a hit. For
    ''' example, a missing "D:\old\a.avi" with strFLE "E:\proj\x.dat" existing is retried as
    ''' "E:\proj\a.avi". It shows a message and returns False only when neither candidate exists.
    ''' </summary>
    Public Function MOV_CHECK( _
                ByVal strFLE As String) _
                As Boolean
        Dim strNAM As String
        Dim strDIR As String
        MOV_CHECK = True
        If CHK_PATH(txtFLE.Text) Then Exit Function
        strNAM = System.IO.Path.GetFileName(txtFLE.Text)
        If CHK_PATH(strFLE) Then
            strDIR = System.IO.Path.GetDirectoryName(strFLE)
        Else
            strDIR = ""
        End If
        If CHK_PATH(strDIR & "\" & strNAM) Then
            txtFLE.Text = strDIR & "\" & strNAM
        ElseIf CHK_PATH(strパス & "\" & strNAM) Then
            txtFLE.Text = strパス & "\" & strNAM
        Else
            MOV_CHECK = False
            MessageBox.Show(メッセージ取得("movieerr01", "動画が見つかりません。") & vbCrLf & strNAM)
        End If
    End Function

    '**************
    '** シーン設定 **
    '**************

    '//** シーン設定追加 **//
    Private Sub btnADD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnADD.Click
        Dim objNEW As ListViewItem
        Dim strSET() As String = _
                {"", "", "", "", "", "", "", ""}
        ' 項目確認 fills strSET from the controls and rejects empty or duplicate input before any row
        ' is built.
        If 項目確認(strSET) Then
            objNEW = New ListViewItem()
            With objNEW
                ' A new ListViewItem starts with one subitem, which is the ソート column. The loop
                ' appends シーン through 弾丸 in enum order, so the columns follow the enum.
                .SubItems(enm項目.ソート).Text = strSET(enm項目.ソート)
                For intCNT As enm項目 = enm項目.シーン To enm項目.弾丸
                    .SubItems.Add(strSET(intCNT))
                Next intCNT
            End With
            ' リスト更新 sorts the rows and recomputes every end, so the new row may appear anywhere in
            ' the list.
            lstSAV.Items.Add(objNEW)
            リスト更新()
        End If
    End Sub

    '//** シーン設定変更 **//
    Private Sub btnMOD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnMOD.Click
        Dim intROW As Integer                   '選択行
        Dim strNAM As String                    '古シーン名
        Dim strSET() As String = _
                {"", "", "", "", "", "", "", ""}
        Dim colEVT As New Hashtable             'イベント一覧
        intROW = 選択行(True)
        If intROW = -1 Then Exit Sub
        If Not 項目確認(strSET, intROW) Then Exit Sub
        strNAM = lstSAV.Items(intROW).SubItems(enm項目.シーン).Text
        ' A rename moves the scene's event table to the new key. An empty table is dropped rather
        ' than moved.
        If colSCN.Contains(strNAM) Then
            colEVT = colSCN(strNAM)
            colSCN.Remove(strNAM)
            If colEVT.Count > 0 Then
                colSCN.Add(strSET(enm項目.シーン), colEVT)
            End If
        End If
        With lstSAV.Items(intROW)
            For intCNT As enm項目 = enm項目.ソート To enm項目.弾丸
                .SubItems(intCNT).Text = strSET(intCNT)
            Next intCNT
        End With
        リスト更新()
        イベント更新(strNAM, strSET(enm項目.シーン))
    End Sub

    '//** シーン設定削除 **//
    Private Sub btnDEL_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDEL.Click
        Dim intROW As Integer                   '選択行
        Dim strNAM As String                    '古シーン名
        intROW = 選択行(True)
        If intROW = -1 Then Exit Sub
        strNAM = lstSAV.Items(intROW).SubItems(enm項目.シーン).Text
        ' Deleting a scene discards its own events. イベント更新 with "" then strips the name from other
        ' events and removes any event left with no target.
        If colSCN.Contains(strNAM) Then colSCN.Remove(strNAM)
        lstSAV.Items.RemoveAt(intROW)
        リスト更新()
        イベント更新(strNAM, "")
    End Sub

    '//** シーン設定更新 **//
    Private Sub リスト更新()
        Dim strSCN As String
        Dim strVAL As String
        Dim intIDX As Integer
        Dim intROW As Integer
        lstSAV.BeginUpdate()
        strVAL = cmbOVR.Text
        intIDX = cmbOVR.SelectedIndex
        cmbOVR.Items.Clear()
        lstSCN.Items.Clear()
        lstOK.Items.Clear()
        lstNG.Items.Clear()
        ' The selection handlers run with Nothing so they react to the lists being emptied.
        lstSCN_SelectedIndexChanged(Nothing, Nothing)
        lstOK_SelectedIndexChanged(Nothing, Nothing)
        lstNG_SelectedIndexChanged(Nothing, Nothing)
        For intROW = 0 To lstSAV.Items.Count - 1
            strSCN = lstSAV.Items(intROW).SubItems(enm項目.シーン).Text
            cmbOVR.Items.Add(strSCN)
            lstSCN.Items.Add(strSCN)
            lstOK.Items.Add(strSCN)
            lstNG.Items.Add(strSCN)
            With lstSAV.Items(intROW).SubItems(enm項目.終了)
                If intROW = lstSAV.Items.Count - 1 Then
                    .Text = objMCI.MAX
                Else
                    .Text = Val(lstSAV.Items(intROW + 1).SubItems(enm項目.開始).Text) - 1
                End If
            End With
        Next intROW
        lstSAV.Sort()
        lstSAV.EndUpdate()
        ' Restores the cmbOVR choice by its old text if that name still exists, otherwise by its
        ' old index if it is still in range.
        For intROW = 0 To cmbOVR.Items.Count - 1
            If cmbOVR.Items(intROW).ToString = strVAL Then
                cmbOVR.SelectedIndex = intROW
                Exit Sub
            End If
        Next
        If intIDX <> -1 And intIDX < cmbOVR.Items.Count Then
            cmbOVR.SelectedIndex = intIDX
        End If
    End Sub

    '//** シーン設定イベント更新 **//
    Private Sub イベント更新( _
                ByVal strOLD As String, _
                ByVal strNEW As String)
        Dim strSCN As String                    'シーン名
        Dim strSCN1 As String                   'シーン名1
        Dim strSCN2 As String                   'シーン名2
        Dim bolCNG As Boolean                   '変更有
        Dim strKEY As String                    'イベント
        Dim objEVT As EVTINF                    'イベント情報
        Dim colEVT As Hashtable                 'イベント一覧
        ' An unchanged name needs no rewrite.
        If strOLD = strNEW Then Exit Sub
        For intROW As Integer = lstSAV.Items.Count - 1 To 0 Step -1
            strSCN = lstSAV.Items(intROW).SubItems(enm項目.シーン).Text
            If Not colSCN.Contains(strSCN) Then Continue For
            bolCNG = False
            colEVT = colSCN(strSCN)
            ' 値を書き換えるとキーの順が変わることがあるので、先にキーを写しておく
            Dim arlKEY As New ArrayList(colEVT.Keys)
            For intEVT As Integer = colEVT.Count - 1 To 0 Step -1
                strKEY = arlKEY(intEVT)
                objEVT = イベント取得(colEVT, strKEY)
                Select Case objEVT.intTYP
                    Case enmイベント.ジャンプ, enmイベント.入力
                        ' Each kept name is appended with a leading "|", which Mid(…, 2) strips
                        ' later. For example, {A, B} with A renamed to C builds "|C|B" and stores
                        ' "C|B".
                        Dim strLST1 As String = ""
                        Dim strLST2 As String = ""
                        Dim bolCHK As Boolean = False
                        For Each strSCN1 In objEVT.colSCN1
                            If strSCN1 = strOLD Then
                                bolCHK = True
                                If strNEW <> "" Then strLST1 &= "|" & strNEW
                            Else
                                strLST1 &= "|" & strSCN1
                            End If
                        Next
                        For Each strSCN2 In objEVT.colSCN2
                            If strSCN2 = strOLD Then
                                bolCHK = True
                                If strNEW <> "" Then strLST2 &= "|" & strNEW
                            Else
                                strLST2 &= "|" & strSCN2
                            End If
                        Next
                        If bolCHK Then
                            bolCNG = True
                            ' A jump needs its first list, while an input survives if either list
                            ' still has a name.
                            If (objEVT.intTYP = enmイベント.ジャンプ And strLST1 <> "") Or _
                               (objEVT.intTYP = enmイベント.入力 And (strLST1 & strLST2) <> "") Then
                                ' イベント設定 reads its rectangle from picPOS, so the marker is first
                                ' moved to the event's stored bounds, keeping them unchanged. This
                                ' also leaves the marker at that position on screen.
                                picPOS.Left = objEVT.intLFT
                                picPOS.Top = objEVT.intTOP
                                picPOS.Width = objEVT.intWID
                                picPOS.Height = objEVT.intHIG
                                colEVT(strKEY) = イベント設定(objEVT.intTYP, objEVT.intCMD, objEVT.intORD, _
                                                             objEVT.intTIM, Mid(strLST1, 2), Mid(strLST2, 2), objEVT.strFLE)
                            Else
                                colEVT.Remove(strKEY)
                            End If
                        End If
                End Select
            Next intEVT
            If bolCNG Then colSCN(strSCN) = colEVT
        Next intROW
    End Sub

    '//** 項目確認処理 **//
    Private Function 項目確認( _
                ByVal strVAL() As String, Optional ByVal intROW As Integer = -1) _
                As Boolean
        Dim bolNAM As Boolean
        Dim bolPOS As Boolean
        ' The ソート key is the start, padded with strFMT.
        strVAL(enm項目.ソート) = Format(hscMOV.Value, strFMT)
        If txtNAM.Text = "" Then
            MessageBox.Show(メッセージ取得("sceneerr04", "シーン名を入力して下さい。"))
            Return False
        End If
        ' Commas are removed because イベント設定 separates its fields with commas, and scene names end
        ' up inside those fields.
        strVAL(enm項目.シーン) = Replace(txtNAM.Text, ",", "")
        strVAL(enm項目.開始) = hscMOV.Value
        strVAL(enm項目.種類) = cmbTYP.SelectedIndex
        strVAL(enm項目.連射) = chkREN.Checked
        strVAL(enm項目.照準) = cmbAIM.SelectedIndex
        strVAL(enm項目.弾丸) = cmbBUL.SelectedIndex
        For intR As Integer = 0 To lstSAV.Items.Count - 1
            With lstSAV.Items(intR)
                ' On the skipped row both flags keep the False from the row before, since a True
                ' would already have returned.
                If intR <> intROW Then
                    bolNAM = .SubItems(enm項目.シーン).Text = strVAL(enm項目.シーン)
                    bolPOS = Val(.SubItems(enm項目.開始).Text) = hscMOV.Value
                End If
            End With
            If bolNAM Then
                MessageBox.Show(メッセージ取得("sceneerr01", "シーン名が重複しています。"))
                Return False
            ElseIf bolPOS Then
                MessageBox.Show(メッセージ取得("sceneerr02", "シーンの開始位置が重複しています。"))
                Return False
            End If
        Next intR
        Return True
    End Function

    '//** 選択行取得 **//
    Private Function 選択行( _
                ByVal bolCHK As Boolean) _
                As Integer
        For intROW As Integer = 0 To lstSAV.Items.Count - 1
            If lstSAV.Items(intROW).Selected Then
                Return intROW
            End If
        Next
        If bolCHK Then MessageBox.Show(メッセージ取得("sceneerr03", "シーンが選択されていません。"))
        Return -1
    End Function

    '//** BOX範囲レフトクリック処理 **//
    Private Sub picMOV_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMOV.MouseDown
        ' A left press while the marker is shown anchors the drag at the pointer and collapses the
        ' marker to 1 by 1.
        If Not Me.ChkCLICK(e) Then Exit Sub
        If Not Me.picPOS.Visible Then Exit Sub
        pntMUS.X = e.X
        pntMUS.Y = e.Y
        picPOS.Width = 1
        picPOS.Height = 1
    End Sub

    '//** BOX範囲移動処理 **//
    Private Sub picMOV_MouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMOV.MouseMove
        Dim intWID As Integer                   '幅
        Dim intHGT As Integer                   '高さ
        Dim pntXY As Point                      '座標
        If Not Me.ChkCLICK(e) Then Exit Sub
        If Not Me.picPOS.Visible Then Exit Sub
        ' Moves do nothing until a MouseDown has set an anchor, and MouseUp clears it again.
        If pntMUS.X = -1 Or pntMUS.Y = -1 Then Exit Sub
        pntXY.X = e.X
        pntXY.Y = e.Y
        ' The pointer is clamped to picMOV. The rectangle is then built from the two corners in
        ' either direction; a press at (100,80) dragged to (40,120) gives Left 40, width 60, Top
        ' 80 and height 40.
        If pntXY.X > picMOV.Width Then pntXY.X = picMOV.Width
        If pntXY.X < 0 Then pntXY.X = 0
        If pntXY.Y > picMOV.Height Then pntXY.Y = picMOV.Height
        If pntXY.Y < 0 Then pntXY.Y = 0
        If pntXY.X > pntMUS.X Then
            intWID = pntXY.X - pntMUS.X
            picPOS.Left = pntMUS.X
        Else
            intWID = pntMUS.X - pntXY.X
            picPOS.Left = pntXY.X
        End If
        If pntXY.Y > pntMUS.Y Then
            intHGT = pntXY.Y - pntMUS.Y
            picPOS.Top = pntMUS.Y
        Else
            intHGT = pntMUS.Y - pntXY.Y
            picPOS.Top = pntXY.Y
        End If
        ' When picPOS shows an image, the rectangle is capped at that image's size.
        If Not picPOS.Image Is Nothing Then
            If picPOS.Image.Width < intWID Then intWID = picPOS.Image.Width
            If picPOS.Image.Height < intHGT Then intHGT = picPOS.Image.Height
        End If
        picPOS.Width = intWID
        picPOS.Height = intHGT
    End Sub

    '//** BOX範囲レフトクリック処理 **//
    Private Sub picMOV_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles picMOV.MouseUp
        If Not Me.ChkCLICK(e) Then Exit Sub
        If Not Me.picPOS.Visible Then Exit Sub
        pntMUS.X = -1
        pntMUS.Y = -1
    End Sub

    '//** マウスクリックチェック **//
    Private Function ChkCLICK( _
                ByVal e As System.Windows.Forms.MouseEventArgs) _
                As Boolean
        ' OR-ing Left into the button gives Left only for a left button or no button. Right gives
        ' False; None gives True, so plain moves also pass this check.
        Return (e.Button Or MouseButtons.Left) = MouseButtons.Left
    End Function

    '//** 変化登録 **//
    Private Sub btnUPD_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnUPD.Click
        イベント登録(True)
    End Sub

    '//** 変化削除 **//
    Private Sub btnDEL2_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnDEL2.Click
        イベント登録(False)
    End Sub

    '//** シーン設定イベント登録 **//
    Private Sub イベント登録( _
                ByVal bolUPD As Boolean)
        Dim intROW As Integer                   '処理行
        Dim strTIM As String                    '時間
        Dim colEVT As Hashtable                 'イベント
        Dim strLST() As String = _
                {"", ""}                        'シーン一覧
        Dim bolBRK As Boolean

        If cmbEVT.Text = "" Then Exit Sub
        strTIM = cmbEVT.Text
        intROW = -1
        colEVT = New Hashtable()
        If rdoEVT1.Checked Then
            strLST(0) = GetList(lstSCN)
            bolBRK = strLST(0) = ""
        ElseIf rdoEVT2.Checked Then
            If chkOK.Checked Then
                strLST(0) = GetList(lstOK)
                bolBRK = strLST(0) = ""
            End If
            If chkNG.Checked Then
                strLST(1) = GetList(lstNG)
                bolBRK = bolBRK Or strLST(1) = ""
            End If
        End If
        If bolBRK Then
            MessageBox.Show(メッセージ取得("eventerr01", "シーンが選択されていません。"))
            Exit Sub
        End If
        ' Only registration is limited to the scene's start and end; a delete accepts any time.
        If bolUPD And (Val(strTIM) < hscEVT.Minimum Or Val(strTIM) > hscEVT.Maximum) Then
            MessageBox.Show(メッセージ取得("eventerr02", "シーンの範囲外の時間が指定されています。"))
            Exit Sub
        End If
        For intCNT As Integer = 0 To cmbEVT.Items.Count - 1
            If cmbEVT.Items(intCNT).ToString = strTIM Then
                intROW = intCNT
                Exit For
            End If
        Next intCNT
        bol更新 = True
        If intROW <> -1 Then
            cmbEVT.Items.RemoveAt(intROW)
        End If
        cmbEVT.Text = hscEVT.Value
        ' The scene's key is taken out and put back later. A delete restores it only if events
        ' remain, and an update always restores it, so the final Add cannot meet an existing key.
        If colSCN.Contains(lblSCN.Text) Then
            colEVT = colSCN(lblSCN.Text)
            colSCN.Remove(lblSCN.Text)
            If colEVT.Contains(strTIM) Then
                colEVT.Remove(strTIM)
            End If
        End If
        If Not bolUPD Then
            If colEVT.Count > 0 Then
                colSCN.Add(lblSCN.Text, colEVT)
            End If
            bol更新 = False
            Exit Sub
        End If
        ' The time goes back into cmbEVT in numeric order, and the event kind follows whichever
        ' radio button is checked.
        cmbEVT_ADD(Val(strTIM))
        If rdoEVT1.Checked Then
            colEVT.Add(strTIM, イベント設定(enmイベント.ジャンプ, 0, 0, 0, strLST(0), "", ""))
        ElseIf rdoEVT2.Checked Then
            colEVT.Add(strTIM, イベント設定(enmイベント.入力, cmbCMD.SelectedIndex, 0, cmbTIM1.SelectedIndex, _
                                       strLST(0), strLST(1), ""))
        ElseIf rdoEVT3.Checked Then
            colEVT.Add(strTIM, イベント設定(enmイベント.画像, 0, cmbORD.SelectedIndex, cmbTIM2.SelectedIndex, _
                                       strLST(0), "", txtPIC.Text))
        ElseIf rdoEVT4.Checked Then
            colEVT.Add(strTIM, イベント設定(enmイベント.終了, 0, 0, 0, "", "", ""))
        ElseIf rdoEVT5.Checked Then
            colEVT.Add(strTIM, イベント設定(enmイベント.音楽, IIf(chkBGM.Checked, 1, 0), 0, 0, "", "", txtMUS.Text))
        End If
        colSCN.Add(lblSCN.Text, colEVT)
        bol更新 = False
    End Sub

    ''' <summary>
    ''' Encodes an event as comma-separated fields: type, command, order, time, the two "|"-joined
    ''' scene lists, picPOS bounds as "left|top|width|height", then the file. With picPOS at 10,20
    ''' and size 30 by 40, the seventh field is "10|20|30|40". Every kind of event stores the
    ''' current picPOS bounds.
    ''' </summary>
    Private Function イベント設定( _
                ByVal intTYP As Integer, _
                ByVal intCMD As Integer, _
                ByVal intORD As Integer, _
                ByVal intTIM As Integer, _
                ByVal strSCN1 As String, _
                ByVal strSCN2 As String, _
                ByVal strFLE As String) _
                As String
        Return intTYP & "," & intCMD & "," & intORD & "," & intTIM & "," & strSCN1 & "," & strSCN2 & "," & _
               picPOS.Left & "|" & picPOS.Top & "|" & picPOS.Width & "|" & picPOS.Height & "," & strFLE
    End Function
End Class
