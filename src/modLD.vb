' Shared helpers: whole-file text read and write, parsing of comma-separated event records into
' EVTINF, open/save dialogs that remember the last folder, and screen text from language.ini.
' 言語ファイル読込 fills colLINI, which メッセージ設定 and メッセージ取得 read. It must run before メッセージ設定, which reads
' colLINI outside its Try. FILE_DLG takes its filter and title text from メッセージ取得, so these fall
' back to the built-in Japanese defaults when no text is loaded.
Option Explicit On

Imports System.IO
Imports System.Reflection
Imports System.Collections

Module modLD

#Region "Structure(ENUM)定義"

    ''' <summary>
    ''' One event record as built by イベント取得 from a stored comma-separated string.
    ''' </summary>
    Public Structure EVTINF
        Dim decKEY As Decimal       'イベントKEY
        Dim intTYP As Integer       'イベント種類
        Dim intCMD As Integer       'イベントコマンド
        Dim intORD As Integer       'イベント不動フラグ
        Dim intTIM As Integer       'イベント持続時間
        Dim colSCN1 As ArrayList    '該当イベント適用シーン
        Dim colSCN2 As ArrayList    '非該当イベント適用シーン
        ''' <summary>
        ''' LFT, TOP, WID and HIG come from the "L|T|W|H" field in that order.
        ''' </summary>
        Dim intLFT As Integer       'マスター貼付位置
        Dim intTOP As Integer       'マスター貼付位置
        Dim intWID As Integer       'マスター貼付位置
        Dim intHIG As Integer       'マスター貼付位置
        Dim strFLE As String        '画像・音楽ファイル名
    End Structure

    Public Enum enm項目
        ソート = 0
        シーン = 1
        開始 = 2
        種類 = 3
        終了 = 4
        連射 = 5
        照準 = 6
        弾丸 = 7
    End Enum

    Public Enum enmイベント
        ジャンプ = 1
        入力 = 2
        画像 = 3
        終了 = 4
        音楽 = 5
    End Enum

    ''' <summary>
    ''' FILE_DLG picks its filter from these values.
    ''' </summary>
    Public Enum enmファイル
        設定 = 0
        動画 = 1
        画像 = 2
        音声 = 3
    End Enum


#End Region

    ''' <summary>
    ''' Folder of the running assembly: the folder where language.ini is looked for, and the dialog
    ''' start folder until a file is chosen.
    ''' </summary>
    Public strパス As String = Path.GetDirectoryName(Assembly.GetExecutingAssembly.Location)
    ''' <summary>
    ''' Folder of the last file chosen with OK in FILE_DLG; while empty, dialogs open at strパス.
    ''' </summary>
    Private strフォルダ As String = ""
    ''' <summary>
    ''' Section header with its brackets, e.g. "[Form1]", maps to a Hashtable of key to an ArrayList
    ''' of that key's values in file order.
    ''' </summary>
    Private colLINI As Hashtable

    Public Function テキスト読込(ByVal strNAM As String, ByRef strBUF As String) As Boolean

        '===============================================================================
        '変数    ： 
        '   strNAM      I   Char    [  ]    ファイル名称
        '   strBUF      O   Char    [  ]    データ文字列
        '
        '   戻り値      O   Bool    [True]  読込成功
        '                           [False] 読込失敗
        '
        '===============================================================================

        If Dir(strNAM) = "" Then
            ' Dir returns "" when no file matches, so a missing file gives False and strBUF keeps
            ' its value.
            Return False
        End If

        Try
            Dim objReader As New StreamReader(strNAM)
            strBUF = objReader.ReadToEnd()
            objReader.Close()
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    Public Function テキスト書込(ByVal strNAM As String, ByVal strBUF As String) As Boolean

        '===============================================================================
        '変数    ： 
        '   strNAM      I   Char    [  ]    ファイル名称
        '   strBUF      I   Char    [  ]    データ文字列
        '
        '   戻り値      O   Bool    [True]  書込成功
        '                           [False] 書込失敗
        '
        '===============================================================================

        Try
            ' False means any existing file is overwritten rather than appended to.
            Dim objWriter As New StreamWriter(strNAM, False)
            objWriter.Write(strBUF)
            objWriter.Close()
            Return True

        Catch ex As Exception

            Return False

        End Try

    End Function

    ''' <summary>
    ''' The record has eight comma fields: type, command, fixed flag, duration, scenes1, scenes2,
    ''' "L|T|W|H" and file name. For example "1,2,0,30,a|b,,10|20|300|200,x.png" gives scenes1 {a,
    ''' b}, an empty scenes2 and WID 300. Fewer fields, or a key not in colEVT, throw
    ''' IndexOutOfRangeException. Val turns non-numeric text into 0.
    ''' </summary>
    Public Function イベント取得(ByVal colEVT As Hashtable, ByVal strEVT As String) As EVTINF

        Dim strDAT() As String = Split(CStr(colEVT.Item(strEVT)), ",")
        Dim strREC() As String
        Dim typINF As EVTINF

        typINF.intTYP = CInt(Val(strDAT(0)))
        typINF.decKEY = CDec(Val(strEVT))
        typINF.intCMD = CInt(Val(strDAT(1)))
        typINF.intORD = CInt(Val(strDAT(2)))
        typINF.intTIM = CInt(Val(strDAT(3)))
        typINF.colSCN1 = New ArrayList
        typINF.colSCN2 = New ArrayList

        For Each strWRK As String In Split(strDAT(4), "|")
            If strWRK = "" Then Continue For
            typINF.colSCN1.Add(strWRK)
        Next
        For Each strWRK As String In Split(strDAT(5), "|")
            If strWRK = "" Then Continue For
            typINF.colSCN2.Add(strWRK)
        Next

        strREC = Split(strDAT(6), "|")
        typINF.intLFT = CInt(Val(strREC(0)))
        typINF.intTOP = CInt(Val(strREC(1)))
        typINF.intWID = CInt(Val(strREC(2)))
        typINF.intHIG = CInt(Val(strREC(3)))

        typINF.strFLE = strDAT(7)

        Return typINF

    End Function

    Public Function CHK_PATH(ByVal strPTH As String) As Boolean

        Try

            ' An empty path gives False before File.Exists is called; File.Exists itself gives
            ' False for bad paths.
            If strPTH = "" Then Return False

            Return File.Exists(strPTH)

        Catch ex As Exception

            Return False

        End Try

    End Function

    Public Function FILE_DLG(ByVal lngTYP As enmファイル, ByVal bolOPN As Boolean, ByRef strFLE As String) As Boolean

        ' Both dialogs derive from FileDialog, so one code path sets filter, title and folder for
        ' either.
        Dim objDLG As FileDialog

        If bolOPN Then
            objDLG = New OpenFileDialog
        Else
            objDLG = New SaveFileDialog
        End If

        Select Case lngTYP
            Case enmファイル.設定
                objDLG.Filter = メッセージ取得("datafile", "設定ファイル") & "|*.dat"
            Case enmファイル.動画
                objDLG.Filter = メッセージ取得("moviefile", "動画ファイル") & "|*.wmv;*.avi;*.mpg;*.mpeg;*.m2v"
            Case enmファイル.画像
                objDLG.Filter = メッセージ取得("picturefile", "画像ファイル") & "|*.bmp;*.gif;*.png"
            Case enmファイル.音声
                objDLG.Filter = メッセージ取得("musicfile", "音声ファイル") & "|*.wav;*.mp3"
        End Select

        objDLG.Title = メッセージ取得("newfilename", "ファイル名を指定して下さい")
        If strフォルダ = "" Then
            objDLG.InitialDirectory = strパス
        Else
            objDLG.InitialDirectory = strフォルダ
        End If

        ' On Cancel the implicit return value stays False and strFLE is left as passed in.
        If objDLG.ShowDialog() = DialogResult.OK Then
            strFLE = objDLG.FileName
            ' Remembering the folder makes the next dialog, of either kind, open there.
            strフォルダ = Path.GetDirectoryName(strFLE)

            FILE_DLG = True
        End If

        objDLG.Dispose()

        Return FILE_DLG

    End Function

    Public Function CBoolX(ByVal strBUF As String) As Boolean

        ' The match ignores case, so "TRUE" gives True; any other text, such as "yes", gives
        ' False.
        Select Case strBUF.ToLower
            Case "false", "0", ""
                Return False
            Case "true", "1"
                Return True
            Case Else
                Return False
        End Select

    End Function

    Public Sub 言語ファイル読込()

        Dim strBUF As String = ""
        Dim strWRK As String = ""
        Dim strDAT() As String

        colLINI = New Hashtable
        Dim colSCN As New Hashtable
        Dim colDAT As ArrayList

        テキスト読込(strパス & "\language.ini", strBUF)
        ' With no file or an empty file, colLINI stays an empty table and every lookup uses its
        ' default.
        If strBUF = "" Then Exit Sub

        Try
            ' Lines are split on CRLF only; a file with LF-only line ends is read as one line.
            For Each strREC As String In Split(strBUF, vbCrLf)
                If Left(strREC, 1) = "[" And Right(strREC, 1) = "]" Then
                    ' The previous section is stored when a new header starts. Adding a header
                    ' already in colLINI throws, and the empty Catch then ends parsing, leaving
                    ' out that and later sections.
                    If strWRK <> "" And strWRK <> strREC Then colLINI.Add(strWRK, colSCN)
                    strWRK = strREC
                    colSCN = New Hashtable
                ElseIf strREC <> "" AndAlso Left(strREC, 1) <> ";" Then
                    ' Only the first "=" splits, so "a=b=c" gives key "a" and value "b=c"; a line
                    ' with no "=" makes strDAT(1) throw and ends parsing.
                    strDAT = Split(strREC, "=", 2)
                    strDAT(0) = Replace(Trim(strDAT(0)), vbTab, "")
                    strDAT(1) = Replace(Trim(strDAT(1)), vbTab, "")

                    ' A repeated key adds to its list, so "cmbX=One" then "cmbX=Two" gives {One,
                    ' Two}.
                    If colSCN.Contains(strDAT(0)) Then
                        colDAT = CType(colSCN(strDAT(0)), ArrayList)
                        colSCN.Remove(strDAT(0))
                    Else
                        colDAT = New ArrayList
                    End If
                    colDAT.Add(strDAT(1))
                    colSCN.Add(strDAT(0), colDAT)
                End If
            Next
            ' The last section has no following header, so it is added here; lines before any
            ' header are kept under "" only if no header follows.
            colLINI.Add(strWRK, colSCN)

        Catch ex As Exception

        End Try

    End Sub

    Public Sub メッセージ設定(ByVal frmWRK As Form)

        ' A form's texts live in the section named after the form, e.g. "[Form1]".
        Dim strNAM As String = "[" & frmWRK.Name & "]"

        If colLINI.Contains(strNAM) = False Then Exit Sub

        Try
            Dim colDIC As Hashtable = CType(colLINI(strNAM), Hashtable)
            For Each key In colDIC.Keys
                Dim strCID As String = CStr(key)
                ' Keys have up to three dot-separated parts: control name, then item and sub-item
                ' for menus, tabs and list columns.
                Dim strCTL() As String = Split(strCID, ".", 3)
                ' The search includes nested controls; only the first match is used.
                Dim objCTL() As Control = frmWRK.Controls.Find(strCTL(0), True)
                If objCTL.Count > 0 Then
                    Dim arlDAT As ArrayList = CType(colDIC(strCID), ArrayList)
                    ' The first three letters of the control name choose how the text is applied.
                    Select Case Mid(strCTL(0), 1, 3)
                        Case "mst"
                            ' The second key part names the top menu item; a third part names an
                            ' item in its drop-down.
                            Dim mstMST As ToolStripMenuItem = CType(DirectCast(objCTL(0), MenuStrip).Items(strCTL(1)), ToolStripMenuItem)
                            If strCTL.Count = 3 Then
                                mstMST.DropDownItems(strCTL(2)).Text = CStr(arlDAT(0))
                            Else
                                mstMST.Text = CStr(arlDAT(0))
                            End If
                        Case "tab"
                            Dim tabTAB As TabControl = CType(objCTL(0), TabControl)
                            tabTAB.TabPages(strCTL(1)).Text = CStr(arlDAT(0))
                        Case "cmb"
                            Dim cmbCMB As ComboBox = CType(objCTL(0), ComboBox)
                            ' One value replaces only the last item; two or more values rebuild
                            ' the whole list, e.g. {A, B} gives items A, B.
                            If arlDAT.Count = 1 Then
                                cmbCMB.Items.Item(cmbCMB.Items.Count - 1) = arlDAT(0)
                            Else
                                cmbCMB.Items.Clear()
                                For Each strCMB As String In arlDAT
                                    cmbCMB.Items.Add(strCMB)
                                Next
                            End If
                        Case "lst"
                            Dim lstLST As ListView = CType(objCTL(0), ListView)
                            lstLST.Columns(strCTL(1)).Text = CStr(arlDAT(0))
                        Case Else
                            ' Any other control gets the first value as its Text.
                            objCTL(0).Text = CStr(arlDAT(0))
                    End Select
                End If
            Next

        Catch ex As Exception

        End Try

    End Sub

    Public Function メッセージ取得(ByVal strNAM As String, ByVal strDEF As String) As String

        ' General texts not tied to a form are kept in this section.
        Const strKEY = "[Sonota]"

        Try
            If colLINI.Contains(strKEY) = False Then
                Return strDEF
            Else
                ' The first value of the key is used; a missing key yields Nothing, indexing it
                ' throws, and the Catch returns strDEF.
                Return CStr(CType(CType(colLINI(strKEY), Hashtable)(strNAM), ArrayList)(0))
            End If

        Catch ex As Exception
            Return strDEF
        End Try

    End Function

End Module
