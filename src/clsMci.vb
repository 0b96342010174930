' Plays a video file by sending MCI command strings to winmm.dll and fits its picture inside a
' host control. OpenFile stores the control and alias, opens the path set through MOVIE, switches
' the time format to milliseconds and sends the output to the control's window. It also reads the
' source size and length into typINF. Resize then scales the picture to the control while keeping
' its aspect ratio, centres it, and records the scale and offsets that STRETCH, LEFT and TOP
' return. POSITION, PLAY and MAX all work in the millisecond units that OpenFile selected.
Imports System.Runtime.InteropServices

Public Class clsMCI
    Private ctrMOV As Control
    ''' <summary>
    ''' Source width and height in pixels and the length in milliseconds, all filled by OpenFile.
    ''' </summary>
    Private typINF As INFO
    Private strMOV  As String
    Private strMOVIE As String
    Private bolOPN  As Boolean
    ''' <summary>
    ''' Ratio of displayed height to source height; it stays 1 until Resize first runs.
    ''' </summary>
    Private dec伸縮 As Decimal = 1
    Private lngTOP  As Integer
    Private lngLEFT As Integer
    Private bolPAUSE As Boolean
    Private Structure INFO
        Public lngX As Integer
        Public lngY As Integer
        Public decMAX As Decimal
    End Structure
    Private Declare Function mciSendString _
            Lib "winmm.dll" _
            Alias "mciSendStringA" _
            (ByVal lpstrCommand As String, _
            ByVal lpstrReturnString As String, _
            ByVal uReturnLength As Integer, _
            ByVal hwndCallback As IntPtr) _
        As Integer

    Private Structure SIZ
        Dim lngX As Integer
        Dim lngY As Integer
    End Structure ' SIZ

    Public WriteOnly Property MOVIE() As String
        Set(ByVal value As String)
            strMOVIE = value
        End Set
    End Property

    Public ReadOnly Property MAX() As Integer
        Get
            Return CInt(typINF.decMAX)
        End Get
    End Property

    Public ReadOnly Property STRETCH() As Decimal
        Get
            Return dec伸縮
        End Get
    End Property

    Public ReadOnly Property TOP() As Integer
        Get
            Return lngTOP
        End Get
    End Property

    Public ReadOnly Property LEFT() As Integer
        Get
            Return lngLEFT
        End Get
    End Property

    ''' <summary>
    ''' True until OpenFile stores a control; until then SendString sends nothing.
    ''' </summary>
    Public ReadOnly Property IsNG() As Boolean
        Get
            Return ctrMOV Is Nothing
        End Get
    End Property

    Public Property POSITION() As Decimal
        Get
            Dim strWRK As String
            Call SendString("status " & strMOV & " position", strWRK)
            ' Val reads only the leading number, so the null and padding after the reply do not
            ' matter.
            Return Val(strWRK)
        End Get
        Set(ByVal value As Decimal)
            ' A value outside 0 to MAX is ignored and no seek is sent; wait blocks until the seek
            ' ends.
            If value > MAX Or value < 0 Then Exit Property
            Call SendString("seek " & strMOV & " to " & value & " wait")

        End Set
    End Property

    Public Sub PLAY(Optional ByVal curFR As Decimal = -1, _
                    Optional ByVal curTO As Decimal = -1)
        Dim strWRK As String
        ' A negative argument leaves out from or to, so PLAY() carries on from the current
        ' position, while PLAY(1000, 5000) sends from 1000 to 5000.
        If curFR >= 0 Then
            strWRK &= " from " & curFR
        End If

        If curTO >= 0 Then
            strWRK &= " to " & curTO
        End If

        Call SendString("play " & strMOV & strWRK)
        bolPAUSE = False
    End Sub

    Public Property PAUSE() As Boolean
        Get
            Return bolPAUSE
        End Get
        Set(ByVal value As Boolean)
            If value Then
                Call SendString("Pause " & strMOV)
            Else
                Call SendString("Resume " & strMOV)
            End If
            bolPAUSE = value
        End Set

    End Property

    Public Sub OpenFile(ByVal objWRK As Object, _
                        ByVal strMOVN As String)

        Dim strRTN As String
        Dim strARY() As String

        ctrMOV = objWRK
        strMOV = strMOVN
        Cursor.Current = Cursors.WaitCursor

        Call SendString("open """ & strMOVIE & """  alias " & strMOV & " wait")
        ' Milliseconds give the length, position, seek and play values one shared unit.
        Call SendString("Set " & strMOV & " time format milliseconds")
        Call SendString("window " & strMOV & " handle " & ctrMOV.Handle.ToString() & " wait")

        ' The reply lists left, top, width and height, so "0 0 640 480" gives a 640 by 480 source;
        ' fewer than four fields before its null, as when the query fails, fall back to a square
        ' 1 by 1.
        Call SendString("where " & strMOV & " source", strRTN)
        strARY = Split(Split(strRTN, Chr(0))(0), " ")

        If UBound(strARY) < 3 Then
            typINF.lngX = 1
            typINF.lngY = 1
        Else
            typINF.lngX = Val(strARY(2))
            typINF.lngY = Val(strARY(3))
        End If

        Call SendString("status " & strMOV & " length", strRTN)
        ' This length becomes MAX and the upper bound that POSITION accepts.
        typINF.decMAX = Val(strRTN)
        ' bolOPN must be set before Resize, which does nothing while it is False.
        bolOPN = True
        Call Resize()

        Cursor.Current = Cursors.Default
    End Sub

    Public Sub CloseFile()
        Call SendString("close " & strMOV)
    End Sub

    ''' <summary>
    ''' Works from the control's current size, so a new control size is only reflected when this is
    ''' called again.
    ''' </summary>
    Public Sub Resize()
        Dim sizDSP, sizPOS As SIZ
        Dim dec比 As Decimal

        If Not bolOPN Then Exit Sub

        With ctrMOV
            ' In a wide control the height is filled first: a 400 by 200 source in a 900 by 300
            ' control gives ratio 2 and a 600 by 300 picture at left 150, with stretch 1.5.
            If .Width > .Height Then
                ' A zero source dimension gives ratio 0 instead of a division by zero, so the
                ' picture gets zero size in that direction.
                If typINF.lngY = 0 Then
                    dec比 = 0
                Else
                    dec比 = typINF.lngX / typINF.lngY
                End If

                sizDSP.lngY = .Height
                sizDSP.lngX = sizDSP.lngY * dec比
                ' If the width then overflows, both sides shrink by one factor: 400 by 200 in 500
                ' by 400 first gives 800 by 400, then shrinks by 0.625 to 500 by 250 at top 75.
                If sizDSP.lngX > .Width Then  '幅が大きい場合
                    dec比 = .Width / sizDSP.lngX
                    sizDSP.lngY = sizDSP.lngY * dec比
                    sizDSP.lngX = sizDSP.lngX * dec比
                End If

            Else
                ' In a tall or square control the width is filled first, and the height is scaled
                ' in the same way.
                If typINF.lngX = 0 Then
                    dec比 = 0
                Else
                    dec比 = typINF.lngY / typINF.lngX
                End If
                sizDSP.lngX = .Width
                sizDSP.lngY = sizDSP.lngX * dec比
                If sizDSP.lngY > .Height Then
                    dec比 = .Height / sizDSP.lngY
                    sizDSP.lngY = sizDSP.lngY * dec比
                    sizDSP.lngX = sizDSP.lngX * dec比
                End If
            End If

            ' Half the spare space on each side centres the picture.
            sizPOS.lngX = (.Width - sizDSP.lngX) / 2
            sizPOS.lngY = (.Height - sizDSP.lngY) / 2

            If typINF.lngY = 0 Then
                dec伸縮 = 0
            Else
                dec伸縮 = sizDSP.lngY / typINF.lngY
            End If
        End With

        ' The rectangle is sent as left, top, width and height in the control's pixels.
        Call SendString("put " & strMOV & " destination at " & _
                             sizPOS.lngX & " " & _
                             sizPOS.lngY & " " & _
                             sizDSP.lngX & " " & _
                             sizDSP.lngY)

        lngLEFT = sizPOS.lngX
        lngTOP = sizPOS.lngY

    End Sub

    Private Function SendString(ByVal cmdString As String, _
             Optional ByRef strMSG As String = "") As Boolean

        ' The reply is not cut at its null here, so callers split on Chr(0) or use Val themselves.
        strMSG = Space(500)

        If ctrMOV Is Nothing Then
            SendString = False
        Else
            SendString = mciSendString(cmdString, strMSG, Len(strMSG), ctrMOV.Handle)
        End If
    End Function
End Class
