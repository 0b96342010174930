''' <summary>
''' Plays an audio file by sending MCI command strings to winmm.dll. OpenFile must run first. It
''' stores the control whose window handle goes with every command and the alias that later commands
''' name, then opens the path set through MUSIC. PLAY, Stop, PAUSE, IsPlay and CloseFile each build
''' a command around that alias and pass it to SendString, which also collects the text reply.
''' </summary>
Public Class clsMUS
    Private ctrMUS As Control
    Private strMUS  As String
    Private strMUSIC As String
    Private bolOPN  As Boolean
    Private bolPAUSE As Boolean

    Private Declare Function mciSendString _
        Lib "winmm.dll" _
        Alias "mciSendStringA" _
        (ByVal lpstrCommand As String, _
        ByVal lpstrReturnString As String, _
        ByVal uReturnLength As Integer, _
        ByVal hwndCallback As IntPtr) _
    As Integer

    Public WriteOnly Property MUSIC() As String
        Set(ByVal value As String)
            strMUSIC = value
        End Set
    End Property

    Public Sub PLAY()
        ' Each play starts again from position 0, so it restarts the track; setting PAUSE to False
        ' is what carries on from the current point.
        Call SendString("play " & strMUS & " from 0")
        bolPAUSE = False
    End Sub

    Public Sub [Stop]()
        Call SendString("stop " & strMUS)
        bolPAUSE = False
    End Sub

    Public Function IsPlay() As Boolean
        Dim strSTA As String
        Call SendString("status  " & strMUS & " mode", strSTA)
        ' A reply of stopped gives False; any other reply, paused included, gives True.
        IsPlay = strSTA <> "stopped"
    End Function

    Public Property PAUSE() As Boolean
        Get
            Return bolPAUSE
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Call SendString("Pause " & strMUS)
            Else
                Call SendString("Resume " & strMUS)
            End If
            bolPAUSE = value
        End Set
    End Property

    Public Sub OpenFile(ByVal objWRK As Object, _
                        ByVal strMUSN As String)

        ctrMUS = objWRK
        strMUS = strMUSN
        Cursor.Current = Cursors.WaitCursor

        ' MUSIC must be set beforehand; the quotes keep a path with spaces whole, and wait blocks
        ' until the device is open.
        Call SendString("open """ & strMUSIC & """  alias " & strMUS & " wait")
        bolOPN = True

        Cursor.Current = Cursors.Default
    End Sub

    Public Sub CloseFile()
        Call SendString("close " & strMUS)
    End Sub

    Private Function SendString(ByVal cmdString As String, _
             Optional ByRef strMSG As String = "") As Boolean

        Dim intPOS As Integer

        ' The 500-space buffer receives the reply, which is then cut at its first null, so an
        ' empty reply becomes an empty string.
        strMSG = Space(500)

        ' Before OpenFile no control is stored, so nothing is sent and the result is False.
        If ctrMUS Is Nothing Then

            SendString = False
        Else
            SendString = mciSendString(cmdString, strMSG, Len(strMSG), ctrMUS.Handle)
            intPOS = InStr(strMSG, Chr(0))

            If intPOS > 0 Then
                strMSG = Mid(strMSG, 1, intPOS - 1)
            End If
        End If
    End Function

End Class
