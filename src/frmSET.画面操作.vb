' Drives the settings form: it loads and saves a tab-separated settings file, fills the editing
' controls from the selected row or event, and keeps two scroll bars, a timer and objMCI in step
' during playback. colSCN maps each scene name to a Hashtable of event keys and their stored event
' strings. 設定読込 rebuilds colSCN and lstSAV, 設定保存 writes them back, and btnOK_Click shifts their
' times by an offset. Moving hscEVT writes its value into cmbEVT.Text, whose change handlers look
' that key up in the current scene and show the event, so seeking and event display are chained
' through that text. picPOS and the four position text boxes update each other through their
' change events.
Partial Public Class frmSET
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills the event editor from colSCN for the scene named in lblSCN and the event key chosen or
    ''' typed in cmbEVT. Nothing happens while bol更新 is True or when the scene or the key is
    ''' missing, so the controls then keep their previous values.
    ''' </summary>
    Private Sub cmbEVT_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEVT.SelectedIndexChanged
        Dim evtWRK As EVTINF
        Dim colWRK As Hashtable

        If bol更新 = False AndAlso colSCN.Contains(lblSCN.Text) Then
            colWRK = colSCN.Item(lblSCN.Text)

            If colWRK.Contains(cmbEVT.Text) Then
                evtWRK = イベント取得(colWRK, cmbEVT.Text)

                ' Each case first sets the radio button for the event type; when its state
                ' changes, its CheckedChanged handler updates picPOS visibility and image before
                ' the stored values below are applied.
                Select Case evtWRK.intTYP
                    Case enmイベント.ジャンプ
                        '音声
                        rdoEVT1.Checked = True

                        SetList(lstSCN, evtWRK.colSCN1)
                    Case enmイベント.入力
                        '処理
                        rdoEVT2.Checked = True

                        cmbCMD.SelectedIndex = evtWRK.intCMD
                        cmbTIM1.SelectedIndex = evtWRK.intTIM

                        ' Each box reflects whether its stored scene list has entries, so an empty
                        ' NG list leaves chkNG unchecked.
                        chkOK.Checked = evtWRK.colSCN1.Count > 0
                        chkNG.Checked = evtWRK.colSCN2.Count > 0

                        SetList(lstOK, evtWRK.colSCN1)
                        SetList(lstNG, evtWRK.colSCN2)

                        '位置の設定
                        picPOS.Left = evtWRK.intLFT
                        picPOS.Top = evtWRK.intTOP
                        picPOS.Width = evtWRK.intWID
                        picPOS.Height = evtWRK.intHIG
                    Case enmイベント.画像
                        '画像
                        rdoEVT3.Checked = True

                        Set_FilePath(txtPIC, evtWRK.strFLE)

                        cmbTIM2.SelectedIndex = evtWRK.intTIM
                        cmbORD.SelectedIndex = evtWRK.intORD

                        ' Reads the text after Set_FilePath, which may have swapped a missing
                        ' stored path for a copy of the file found elsewhere.
                        picPOS.ImageLocation = txtPIC.Text

                        '位置の設定
                        picPOS.Left = evtWRK.intLFT
                        picPOS.Top = evtWRK.intTOP
                        picPOS.Width = evtWRK.intWID
                        picPOS.Height = evtWRK.intHIG
                    Case enmイベント.終了
                        '文章
                        rdoEVT4.Checked = True
                    Case enmイベント.音楽
                        'BGM
                        rdoEVT5.Checked = True

                        '再生
                        chkBGM.Checked = 0 <> evtWRK.intCMD
                        Set_FilePath(txtMUS, evtWRK.strFLE)
                End Select

                '設定ファイルより該当の処理へ移動
                If Val(cmbEVT.Text) >= hscEVT.Minimum And Val(cmbEVT.Text) <= hscEVT.Maximum And bolPLY = False Then
                    hscEVT.Value = CInt(Val(cmbEVT.Text))

                    ' EVT_Scroll writes CStr(hscEVT.Value) back into cmbEVT.Text. When that equals
                    ' the current text, no TextChanged follows. A key such as "1500.5" becomes
                    ' "1500", because CInt rounds half to even, and that re-enters this handler
                    ' with the new key.
                    EVT_Scroll()
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Shows strFLE in txtWRK. If CHK_PATH rejects it, the same file name is tried first in the
    ''' folder of the settings file strDAT and then in strパス, and the first candidate CHK_PATH
    ''' accepts is shown. For example, a stored "old\bgm.mp3" with strDAT "set\s.txt" tries
    ''' "set\bgm.mp3". If neither candidate passes, the original text stays.
    ''' </summary>
    Private Sub Set_FilePath(ByVal txtWRK As System.Windows.Forms.TextBox, ByVal strFLE As String)
        Dim strPTH As String
        Dim strNAM As String

        txtWRK.Text = strFLE

        If CHK_PATH(strFLE) = False Then
            ' strDAT is set by 設定読込, so this search follows the folder of the last loaded file.
            strPTH = IO.Path.GetDirectoryName(strDAT)
            strNAM = IO.Path.GetFileName(strFLE)

            If CHK_PATH(strPTH & "\" & strNAM) Then
                txtWRK.Text = IO.Path.Combine(strPTH, strNAM)
            ElseIf CHK_PATH(strパス & "\" & strNAM) Then
                txtWRK.Text = IO.Path.Combine(strパス, strNAM)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Text typed by the user or written by EVT_Scroll and timNOW_Tick runs the same lookup as a
    ''' list selection.
    ''' </summary>
    Private Sub cmbEVT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEVT.TextChanged
        cmbEVT_SelectedIndexChanged(sender, e)
    End Sub

    ''' <summary>
    ''' Joins the selected items with "|" and Mid drops the leading separator: "A" and "B" give
    ''' "|A|B" and then "A|B". No selection gives "".
    ''' </summary>
    Private Function GetList(ByVal lstWRK As ListBox) As String
        Dim strVAL As String = ""

        For Each objVAL As Object In lstWRK.SelectedItems
            strVAL = strVAL & "|" & objVAL.ToString
        Next objVAL

        Return Mid(strVAL, 2)
    End Function

    ''' <summary>
    ''' Makes the selection match colVAL. Each item is selected when its text equals any value in
    ''' colVAL and deselected otherwise; values not present in the list are ignored.
    ''' </summary>
    Private Sub SetList(ByVal lstWRK As ListBox, ByVal colVAL As ArrayList)
        Dim bolVAL As Boolean

        For intCNT As Integer = 0 To lstWRK.Items.Count - 1
            bolVAL = False

            For Each objVAL As Object In colVAL
                If lstWRK.Items(intCNT).ToString = objVAL Then
                    bolVAL = True
                    Exit For
                End If
            Next objVAL

            lstWRK.SetSelected(intCNT, bolVAL)
        Next intCNT
    End Sub

    ''' <summary>
    ''' Copies the columns of the row chosen by 選択行(False) into the editing controls and seeks the
    ''' movie to that row's start. An index of -1 leaves everything as it was.
    ''' </summary>
    Private Sub lstSAV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSAV.Click
        Dim itmWRK As ListViewItem
        Dim intIDX As Integer

        intIDX = 選択行(False)

        If intIDX <> -1 Then
            itmWRK = lstSAV.Items(intIDX)

            txtNAM.Text = itmWRK.SubItems(enm項目.シーン).Text

            ' A start value outside hscMOV's range throws on assignment. The exception is
            ' swallowed, so hscMOV keeps its previous value and MOV_Scroll below seeks there.
            Try
                hscMOV.Value = Val(itmWRK.SubItems(enm項目.開始).Text)
            Catch ex As Exception

            End Try

            ' The column text converted by Val is used directly as the list index, so "2" selects
            ' the third entry.
            cmbTYP.SelectedIndex = Val(itmWRK.SubItems(enm項目.種類).Text)
            chkREN.Checked = CBoolX(itmWRK.SubItems(enm項目.連射).Text)
            cmbAIM.SelectedIndex = Val(itmWRK.SubItems(enm項目.照準).Text)
            cmbBUL.SelectedIndex = Val(itmWRK.SubItems(enm項目.弾丸).Text)

            MOV_Scroll()

            itmWRK = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Only hides the form, so its controls and loaded data remain for the next time it is shown.
    ''' </summary>
    Private Sub tsmCLOSE_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmCLOSE.Click
        '終了メニュー
        Hide()
    End Sub

    ''' <summary>
    ''' Returns to the first tab before loading; picPOS is only shown while the second tab is
    ''' selected. 設定読込 returns False only for an empty name, and MOV_OPEN runs only after a
    ''' successful load.
    ''' </summary>
    Private Sub tsmOPN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmOPN.Click
        Dim strFLE As String = ""

        '開くダイアログ
        If FILE_DLG(enmファイル.設定, True, strFLE) = True Then
            tabSET.SelectedIndex = 0

            If 設定読込(strFLE) = True Then
                MOV_OPEN(strFLE)
            End If
        End If
    End Sub

    Private Sub tsmSAV_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tsmSAV.Click
        Dim strFLE As String = ""

        '保存ダイアログ
        If FILE_DLG(enmファイル.設定, False, strFLE) = True Then
            設定保存(strFLE)
        End If
    End Sub

    ''' <summary>
    ''' Builds the whole file in one string and writes it with a single テキスト書込 call. It holds one
    ''' header record "1", one "2" record per lstSAV row in display order, and one "3" record per
    ''' scene and event pair. Fields are tab-separated and each line ends with vbCrLf. An empty name
    ''' writes nothing.
    ''' </summary>
    Private Sub 設定保存(ByVal strFLE As String)
        Dim colEVT As Hashtable

        Dim strWRK As String
        Dim strSCN As String
        Dim strEVT As String

        If strFLE <> "" Then
            ' Header fields by index: 1 txtFLE, 2 a constant False that 設定読込 skips, 3 cmbZAN
            ' index, 4 chkCMD, 5 cmbOVR index, 6 chkLIV, 7 chkSCR. Booleans are written as text
            ' and read back with CBoolX.
            strWRK = "1" & vbTab
            strWRK = strWRK & txtFLE.Text & vbTab
            strWRK = strWRK & CStr(False) & vbTab
            strWRK = strWRK & cmbZAN.SelectedIndex & vbTab
            strWRK = strWRK & chkCMD.Checked & vbTab
            strWRK = strWRK & cmbOVR.SelectedIndex & vbTab
            strWRK = strWRK & chkLIV.Checked & vbTab
            strWRK = strWRK & chkSCR.Checked & vbCrLf

            For intCNT As Integer = 0 To lstSAV.Items.Count - 1
                With lstSAV.Items.Item(intCNT)
                    strWRK = strWRK & "2" & vbTab
                    strWRK = strWRK & .SubItems(enm項目.シーン).Text & vbTab
                    strWRK = strWRK & .SubItems(enm項目.開始).Text & vbTab
                    strWRK = strWRK & .SubItems(enm項目.種類).Text & vbTab
                    strWRK = strWRK & .SubItems(enm項目.連射).Text & vbTab
                    strWRK = strWRK & .SubItems(enm項目.照準).Text & vbTab
                    strWRK = strWRK & .SubItems(enm項目.弾丸).Text & vbCrLf
                End With
            Next

            ' Hashtable order is not fixed, so "3" records may come out in any order. Loading only
            ' adds them to tables and does not depend on that order.
            For intCNT1 As Integer = 0 To colSCN.Count - 1
                strSCN = CStr(colSCN.Keys(intCNT1))

                colEVT = colSCN.Item(strSCN)

                For intCNT2 As Integer = 0 To colEVT.Count - 1

                    strEVT = CStr(colEVT.Keys(intCNT2))

                    strWRK = strWRK & "3" & vbTab
                    strWRK = strWRK & strSCN & vbTab
                    strWRK = strWRK & strEVT & vbTab
                    ' The stored event string is written unchanged. Loading keeps only field 3, so
                    ' a value containing a tab or a line break would be cut short on reload.
                    strWRK = strWRK & colEVT.Item(strEVT) & vbCrLf
                Next intCNT2
            Next intCNT1

            テキスト書込(strFLE, strWRK)
        End If
    End Sub

    ''' <summary>
    ''' Replaces all loaded state from strFLE and sets bol読込 when done. strDAT is updated before
    ''' parsing so that Set_FilePath searches beside this file.
    ''' </summary>
    Public Function 設定読込(ByVal strFLE As String) As Boolean
        Dim strWRK As String = ""
        Dim strTXT() As String
        Dim strVAL() As String

        Dim colEVT As Hashtable

        Dim intIDX As Integer
        Dim intOVR As Integer

        If strFLE = "" Then
            設定読込 = False
            Exit Function
        End If

        テキスト読込(strFLE, strWRK)

        strDAT = strFLE

        ' A new table and cleared lists discard everything from the previously loaded file.
        colSCN = New Hashtable

        lstSAV.Items.Clear()
        cmbOVR.Items.Clear()
        ' The sorter is removed so that each Insert at the end keeps file order. Sorting is
        ' switched on again once, after all rows are added.
        lstSAV.ListViewItemSorter = Nothing

        strTXT = Split(strWRK, vbCrLf)

        For Each strREC As String In strTXT
            ' Three extra tabs let short records read missing trailing fields as "". A header with
            ' only fields 0–5 splits into 9 parts, so strVAL(6) and strVAL(7) are empty and both
            ' boxes default to True. A blank line gives Val("") = 0 and matches no case.
            strVAL = Split(strREC & vbTab & vbTab & vbTab, vbTab)

            Select Case Val(strVAL(0))
                Case 1
                    'Vo-Trainer
                    txtFLE.Text = strVAL(1)
                    cmbZAN.SelectedIndex = Val(strVAL(3))
                    chkCMD.Checked = CBoolX(strVAL(4))
                    intOVR = Val(strVAL(5))
                    If strVAL(6) = "" Then
                        chkLIV.Checked = True
                    Else
                        chkLIV.Checked = CBoolX(strVAL(6))
                    End If
                    If strVAL(7) = "" Then
                        chkSCR.Checked = True
                    Else
                        chkSCR.Checked = CBoolX(strVAL(7))
                    End If

                Case 2
                    'Voice
                    intIDX = lstSAV.Items.Count

                    ' The item text is the start time passed through Format with strFMT;
                    ' ItemComparer sorts on it. The subitems are file fields 1–6 with an empty
                    ' column after field 3, so the enm項目 indices must match this layout for 設定保存
                    ' to write the right columns back.
                    lstSAV.Items.Insert(intIDX, Format(Val(strVAL(2)), strFMT))

                    lstSAV.Items.Item(intIDX).SubItems.Add(strVAL(1))
                    lstSAV.Items.Item(intIDX).SubItems.Add(strVAL(2))
                    lstSAV.Items.Item(intIDX).SubItems.Add(strVAL(3))
                    lstSAV.Items.Item(intIDX).SubItems.Add("")
                    lstSAV.Items.Item(intIDX).SubItems.Add(strVAL(4))
                    lstSAV.Items.Item(intIDX).SubItems.Add(strVAL(5))
                    lstSAV.Items.Item(intIDX).SubItems.Add(strVAL(6))

                    ' Each row's scene name becomes a cmbOVR entry in row order, and intOVR
                    ' indexes these entries.
                    cmbOVR.Items.Add(strVAL(1))
                ' Groups events by scene name (field 1), keyed by event key (field 2), with the
                ' stored string (field 3) as the value. A repeated event key within one scene
                ' makes Hashtable.Add throw.
                Case 3
                    'SCN-EVT
                    If colSCN.Contains(strVAL(1)) Then
                        '存在する場合
                        colEVT = colSCN.Item(strVAL(1))
                        colEVT.Add(strVAL(2), strVAL(3))
                        colSCN.Remove(strVAL(1))
                        colSCN.Add(strVAL(1), colEVT)
                    Else
                        '存在しない場合
                        colEVT = New Hashtable()
                        colEVT.Add(strVAL(2), strVAL(3))
                        colSCN.Add(strVAL(1), colEVT)
                    End If
            End Select
        Next

        ' Applied after all records are read because cmbOVR is filled from the "2" records. For
        ' example, intOVR 3 with only two rows leaves nothing selected.
        If cmbOVR.Items.Count > intOVR And intOVR > -1 Then
            cmbOVR.SelectedIndex = intOVR
        Else
            cmbOVR.SelectedIndex = -1
        End If

        lstSAV.ListViewItemSorter = New ItemComparer(SortOrder.Ascending)

        リスト更新()

        bol読込 = True

        設定読込 = True
    End Function

    ''' <summary>
    ''' picPOS is visible only for 入力 or 画像 events and only while the second tab is selected. Each
    ''' radio handler recomputes the same expression, because each one fires only on its own state
    ''' change.
    ''' </summary>
    Private Sub rdoEVT1_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEVT1.CheckedChanged
        picPOS.Visible = (rdoEVT2.Checked Or rdoEVT3.Checked) And tabSET.SelectedIndex = 1
    End Sub

    Private Sub rdoEVT2_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEVT2.CheckedChanged
        picPOS.Visible = (rdoEVT2.Checked Or rdoEVT3.Checked) And tabSET.SelectedIndex = 1

        ' Refreshes the hint image for the current command when switching to the 入力 type.
        cmbCMD_SelectedIndexChanged(sender, e)
    End Sub

    Private Sub rdoEVT3_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEVT3.CheckedChanged
        picPOS.Visible = (rdoEVT2.Checked Or rdoEVT3.Checked) And tabSET.SelectedIndex = 1

        ' Clearing Image as well as ImageLocation also removes a picture assigned directly, such
        ' as a hint image set by cmbCMD_SelectedIndexChanged.
        If rdoEVT3.Checked Then
            If CHK_PATH(txtPIC.Text) = True Then
                picPOS.ImageLocation = txtPIC.Text
            Else
                picPOS.ImageLocation = ""
                picPOS.Image = Nothing
            End If
        End If
    End Sub

    Private Sub rdoEVT4_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles rdoEVT4.CheckedChanged
        picPOS.Visible = (rdoEVT2.Checked Or rdoEVT3.Checked) And tabSET.SelectedIndex = 1
    End Sub

    Private Sub btnBAK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnBAK.Click
        tabSET.SelectedIndex = 0
    End Sub

    Private Sub txtPIC_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtPIC.KeyDown
        If e.KeyCode = Keys.Enter Then
            PIC_OPEN()
        End If
    End Sub

    Private Sub btnPIC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPIC.Click
        Dim strFLE As String = ""

        If FILE_DLG(enmファイル.画像, True, strFLE) = True Then
            txtPIC.Text = strFLE

            PIC_OPEN()
        End If
    End Sub

    ''' <summary>
    ''' Shows txtPIC's file in picPOS when CHK_PATH accepts it. Otherwise it shows the メッセージ取得 text
    ''' for the given key and leaves picPOS unchanged.
    ''' </summary>
    Private Sub PIC_OPEN()
        If CHK_PATH(txtPIC.Text) = True Then
            picPOS.ImageLocation = txtPIC.Text
        Else
            MessageBox.Show(メッセージ取得("pictureerr01", "画像が見つかりません。"))
        End If
    End Sub

    ''' <summary>
    ''' Only fills in the path; nothing is checked or played here.
    ''' </summary>
    Private Sub btnMUS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMUS.Click
        Dim strFLE As String = ""

        If FILE_DLG(enmファイル.音声, True, strFLE) = True Then
            txtMUS.Text = strFLE
        End If
    End Sub

    ''' <summary>
    ''' The label appears whenever more than one target scene is selected.
    ''' </summary>
    Private Sub lstSCN_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSCN.SelectedIndexChanged
        lblRND1.Visible = lstSCN.SelectedItems.Count > 1
    End Sub

    Private Sub lstOK_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstOK.SelectedIndexChanged
        lblRND2.Visible = lstOK.SelectedItems.Count > 1
    End Sub

    Private Sub lstNG_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNG.SelectedIndexChanged
        lblRND3.Visible = lstNG.SelectedItems.Count > 1
    End Sub

    ''' <summary>
    ''' For 入力 events, picPOS shows the frmLD.imlHNT image at the same index as the selected
    ''' command. 銃 shows no image, and other event types leave the image alone.
    ''' </summary>
    Private Sub cmbCMD_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbCMD.SelectedIndexChanged
        If rdoEVT2.Checked Then
            If cmbCMD.SelectedIndex <> clsPAD.enmPAD.銃 Then
                picPOS.Image = frmLD.imlHNT.Images(cmbCMD.SelectedIndex)
            Else
                picPOS.Image = Nothing
            End If
        End If
    End Sub

    ''' <summary>
    ''' Buttons 01–08 step hscMOV by -100, -50, -10, -1, +1, +10, +50 and +100.
    ''' </summary>
    Private Sub btnMOV01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV01.Click
        Scroll_Value(True, -100)
    End Sub

    Private Sub btnMOV02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV02.Click
        Scroll_Value(True, -50)
    End Sub

    Private Sub btnMOV03_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV03.Click
        Scroll_Value(True, -10)
    End Sub

    Private Sub btnMOV04_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV04.Click
        Scroll_Value(True, -1)
    End Sub

    Private Sub btnMOV05_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV05.Click
        Scroll_Value(True, 1)
    End Sub

    Private Sub btnMOV06_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV06.Click
        Scroll_Value(True, 10)
    End Sub

    Private Sub btnMOV07_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV07.Click
        Scroll_Value(True, 50)
    End Sub

    Private Sub btnMOV08_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV08.Click
        Scroll_Value(True, 100)
    End Sub

    ''' <summary>
    ''' Buttons 09–16 apply the same steps to hscEVT.
    ''' </summary>
    Private Sub btnMOV09_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV09.Click
        Scroll_Value(False, -100)
    End Sub

    Private Sub btnMOV10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV10.Click
        Scroll_Value(False, -50)
    End Sub

    Private Sub btnMOV11_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV11.Click
        Scroll_Value(False, -10)
    End Sub

    Private Sub btnMOV12_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV12.Click
        Scroll_Value(False, -1)
    End Sub

    Private Sub btnMOV13_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV13.Click
        Scroll_Value(False, 1)
    End Sub

    Private Sub btnMOV14_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV14.Click
        Scroll_Value(False, 10)
    End Sub

    Private Sub btnMOV15_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV15.Click
        Scroll_Value(False, 50)
    End Sub

    Private Sub btnMOV16_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnMOV16.Click
        Scroll_Value(False, 100)
    End Sub

    ''' <summary>
    ''' Moves the chosen bar by intVAL, clamped to its range. Value 30 with -50 and Minimum 0 gives
    ''' 0; Value 990 with +50 and Maximum 1000 gives 1000. Setting Value in code does not raise
    ''' Scroll, so the seek is called explicitly.
    ''' </summary>
    Private Sub Scroll_Value(ByVal bolMOV As Boolean, ByVal intVAL As Integer)
        Dim hscWRK As System.Windows.Forms.HScrollBar

        If bolMOV Then
            hscWRK = hscMOV
        Else
            hscWRK = hscEVT
        End If

        If intVAL < 0 Then
            If hscWRK.Minimum > hscWRK.Value + intVAL Then
                hscWRK.Value = hscWRK.Minimum
            Else
                hscWRK.Value = hscWRK.Value + intVAL
            End If
        Else
            If hscWRK.Maximum < hscWRK.Value + intVAL Then
                hscWRK.Value = hscWRK.Maximum
            Else
                hscWRK.Value = hscWRK.Value + intVAL
            End If
        End If

        If bolMOV Then
            MOV_Scroll()
        Else
            EVT_Scroll()
        End If
    End Sub

    ''' <summary>
    ''' Setting bolPLY makes timNOW_Tick follow playback. PLAY(-1, -1) is the same call MOV_Scroll
    ''' and EVT_Scroll use to resume after a seek.
    ''' </summary>
    Private Sub btnPLY01_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPLY01.Click
        If Not objMCI Is Nothing Then
            bolPLY = True
            objMCI.PLAY(-1, -1)
        End If
    End Sub

    ''' <summary>
    ''' Plays from the event bar's current position to its Maximum.
    ''' </summary>
    Private Sub btnPLY02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPLY02.Click
        If Not objMCI Is Nothing Then
            bolPLY = True
            objMCI.PLAY(hscEVT.Value, hscEVT.Maximum)
        End If
    End Sub

    ''' <summary>
    ''' Shared by both stop buttons and called by timNOW_Tick at the end. Clearing bolPLY stops the
    ''' timer from moving the bars.
    ''' </summary>
    Private Sub btnSTP_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSTP01.Click, btnSTP02.Click
        If Not objMCI Is Nothing Then
            bolPLY = False
            objMCI.PAUSE = True
        End If
    End Sub

    ''' <summary>
    ''' While playing, copies objMCI.POSITION into the bar of the visible tab and shows it. Reaching
    ''' Maximum clamps the position and pauses playback, which keeps the Value assignment in range.
    ''' </summary>
    Private Sub timNOW_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles timNOW.Tick
        Dim hscWRK As System.Windows.Forms.HScrollBar

        If Not objMCI Is Nothing AndAlso bolPLY = True Then
            If tabSET.SelectedIndex = 0 Then
                hscWRK = hscMOV
            Else
                hscWRK = hscEVT
            End If

            If hscWRK.Maximum <= objMCI.POSITION Then
                objMCI.POSITION = hscWRK.Maximum
                btnSTP_Click(sender, e)
            End If

            hscWRK.Value = CInt(objMCI.POSITION)

            If tabSET.SelectedIndex = 0 Then
                lblNOW.Text = CStr(hscMOV.Value)
            Else
                ' Writing cmbEVT.Text runs cmbEVT_TextChanged, so the editor shows any event
                ' stored at the played time. Its seek is skipped while bolPLY is True.
                cmbEVT.Text = CStr(hscEVT.Value)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hovering gives the bar focus so keyboard input reaches it without a click.
    ''' </summary>
    Private Sub hscMOV_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hscMOV.MouseEnter
        hscMOV.Focus()
    End Sub

    Private Sub hscMOV_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hscMOV.Scroll
        MOV_Scroll()
    End Sub

    ''' <summary>
    ''' Seeks objMCI to hscMOV, resumes if playing and updates lblNOW. Nothing changes when objMCI
    ''' is Nothing.
    ''' </summary>
    Private Sub MOV_Scroll()
        If Not objMCI Is Nothing Then
            objMCI.POSITION = hscMOV.Value

            If bolPLY = True Then
                objMCI.PLAY(-1, -1)
            End If

            lblNOW.Text = CStr(hscMOV.Value)
        End If
    End Sub

    Private Sub hscEVT_MouseEnter(ByVal sender As Object, ByVal e As System.EventArgs) Handles hscEVT.MouseEnter
        hscEVT.Focus()
    End Sub

    Private Sub hscEVT_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs) Handles hscEVT.Scroll
        EVT_Scroll()
    End Sub

    ''' <summary>
    ''' Seeks objMCI to hscEVT and resumes if playing. Writing cmbEVT.Text then triggers the event
    ''' lookup for the new time.
    ''' </summary>
    Private Sub EVT_Scroll()
        If Not objMCI Is Nothing Then
            objMCI.POSITION = hscEVT.Value

            If bolPLY = True Then
                objMCI.PLAY(-1, -1)
            End If

            cmbEVT.Text = CStr(hscEVT.Value)
        End If
    End Sub

    ''' <summary>
    ''' picPOS and txtLFT, txtTOP, txtWID and txtHIG mirror each other. The cycle stops because Left
    ''' 5 writes "5", which sets Left to 5 again, so no further LocationChanged follows. Non-numeric
    ''' text reads as 0 through Val.
    ''' </summary>
    Private Sub picPOS_LocationChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPOS.LocationChanged
        txtLFT.Text = CStr(picPOS.Left)
        txtTOP.Text = CStr(picPOS.Top)
    End Sub

    ''' <summary>
    ''' For image events, draws a small black cross at half the image's own width and height in
    ''' picPOS client coordinates. The halves round to even when stored, so width 101 gives 50.5 and
    ''' then 50.
    ''' </summary>
    Private Sub picPOS_Paint(ByVal sender As System.Object, ByVal e As System.Windows.Forms.PaintEventArgs) Handles picPOS.Paint
        Dim intWID As Integer
        Dim intHIG As Integer

        If rdoEVT3.Checked And Not picPOS.Image Is Nothing Then
            intWID = picPOS.Image.Width / 2
            intHIG = picPOS.Image.Height / 2

            e.Graphics.DrawLine(Pens.Black, intWID - 2, intHIG, intWID + 2, intHIG)
            e.Graphics.DrawLine(Pens.Black, intWID, intHIG - 2, intWID, intHIG + 2)
        End If
    End Sub

    Private Sub picPOS_SizeChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles picPOS.SizeChanged
        txtWID.Text = CStr(picPOS.Width)
        txtHIG.Text = CStr(picPOS.Height)
    End Sub

    Private Sub txtLFT_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtLFT.TextChanged
        picPOS.Left = Val(txtLFT.Text)
    End Sub

    Private Sub txtTOP_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtTOP.TextChanged
        picPOS.Top = Val(txtTOP.Text)
    End Sub

    Private Sub txtWID_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtWID.TextChanged
        picPOS.Width = Val(txtWID.Text)
    End Sub

    Private Sub txtHIG_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtHIG.TextChanged
        picPOS.Height = Val(txtHIG.Text)
    End Sub

    ''' <summary>
    ''' Passes the selected row index and scene name to frmADJ and opens it modally. The handler is
    ''' removed before it is added so it stays attached once across reopenings; removing a handler
    ''' that is not attached does nothing.
    ''' </summary>
    Private Sub btnADJ_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnADJ.Click
        Dim intSEL As Integer
        Dim itmWRK As ListViewItem

        intSEL = 選択行(True)

        If intSEL <> -1 Then
            frmADJ.intSEL = intSEL

            itmWRK = lstSAV.Items(intSEL)
            frmADJ.lblNAM.Text = itmWRK.SubItems(enm項目.シーン).Text
            itmWRK = Nothing

            RemoveHandler frmADJ.btnOK.Click, AddressOf btnOK_Click
            AddHandler frmADJ.btnOK.Click, AddressOf btnOK_Click
            frmADJ.ShowDialog(Me)
        End If
    End Sub

    ''' <summary>
    ''' Applies frmADJ's offset: txtMSEC is added (以降) or subtracted (以前) from the start and end of
    ''' every row from frmADJ.intSEL down. Each such row's sort text is rebuilt and every event of
    ''' its scene is re-keyed by the same offset. For example, "200" with 以前 turns start 1500 into
    ''' 1300 and event key 1600 into 1400.
    ''' </summary>
    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim colEVT As New Hashtable
        Dim colWRK As Hashtable

        Dim strSCN As String
        Dim strEVT As String
        Dim strOK As String
        Dim strNG As String

        Dim evtWRK As EVTINF

        Dim intVAL As Integer

        Dim intNEW As Integer
        Dim itmWRK As ListViewItem

        If frmADJ.rdoNXT.Checked Then
            '以降
            intVAL = 1
        Else
            '以前
            intVAL = -1
        End If

        intNEW = frmADJ.intSEL

        ' Covers rows at and after intSEL in the current display order. A scene that appears on
        ' several of these rows has its events shifted once per row.
        For intCNT1 As Integer = intNEW To lstSAV.Items.Count - 1
            itmWRK = lstSAV.Items(intCNT1)

            itmWRK.SubItems(enm項目.開始).Text = CStr(Val(itmWRK.SubItems(enm項目.開始).Text) + Val(frmADJ.txtMSEC.Text) * intVAL)
            itmWRK.SubItems(enm項目.終了).Text = CStr(Val(itmWRK.SubItems(enm項目.終了).Text) + Val(frmADJ.txtMSEC.Text) * intVAL)

            itmWRK.SubItems(enm項目.ソート).Text = Format(Val(itmWRK.SubItems(enm項目.開始).Text), strFMT)

            strSCN = itmWRK.SubItems(enm項目.シーン).Text

            If colSCN.Contains(strSCN) Then
                colWRK = colSCN.Item(strSCN)

                ' A fresh table is needed because the keys change. Each entry is rebuilt with
                ' イベント設定, with the scene lists rejoined by "|" in the same format GetList
                ' produces.
                colEVT = New Hashtable

                For intCNT2 As Integer = 0 To colWRK.Count - 1
                    strOK = ""
                    strNG = ""
                    strEVT = CStr(colWRK.Keys(intCNT2))

                    evtWRK = イベント取得(colWRK, strEVT)
                    evtWRK.decKEY = CDec(evtWRK.decKEY + Val(frmADJ.txtMSEC.Text) * intVAL)

                    For Each strWRK As String In evtWRK.colSCN1
                        strOK = strOK & "|" & strWRK
                    Next
                    For Each strWRK As String In evtWRK.colSCN2
                        strNG = strNG & "|" & strWRK
                    Next

                    picPOS.Left = evtWRK.intLFT
                    picPOS.Top = evtWRK.intTOP
                    picPOS.Width = evtWRK.intWID
                    picPOS.Height = evtWRK.intHIG

                    colEVT.Add(CStr(evtWRK.decKEY), イベント設定(evtWRK.intTYP, evtWRK.intCMD, evtWRK.intORD, evtWRK.intTIM, Mid(strOK, 2), Mid(strNG, 2), evtWRK.strFLE))
                Next

                colSCN(strSCN) = colEVT
            End If

            itmWRK = Nothing
        Next

        リスト更新()

        ' frmADJ is disposed once the shift has been applied. Closing it first ends the dialog
        ' so that this form is enabled again.
        frmADJ.Close()
        frmADJ.Dispose()
    End Sub
End Class

''' <summary>
''' Sorts lstSAV rows by String.Compare on item text, which is culture-sensitive. Rows therefore
''' follow time order only when the formatted text sorts like the numbers; unpadded, "900" sorts
''' after "1000".
''' </summary>
Public Class ItemComparer
    Implements IComparer

    Private _order As SortOrder

    Public Sub New(ByVal ord As SortOrder)
        _order = ord
    End Sub

    Public Function Compare(ByVal objX As Object, ByVal objY As Object) As Integer Implements IComparer.Compare
        ' Text is read through late binding, so any object with a Text property, such as a
        ' ListViewItem, can be compared.
        Dim strX As String = objX.text
        Dim strY As String = objY.text
        Dim intRET As Integer = String.Compare(strX, strY)

        ' Negating reverses the result for Descending; any other SortOrder keeps ascending order.
        If _order = SortOrder.Descending Then
            intRET = -intRET
        End If

        Return intRET
    End Function
End Class
