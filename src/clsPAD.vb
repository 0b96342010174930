' Reads a game pad through the winmm joystick functions and exposes its directions and its first
' three buttons as flags. The constructor picks the first device that answers joyGetPos, reads its
' capabilities into typCAPS and stores its index, or -1 when no device is usable. Each GetINFO
' call polls the pad once through PadCHECK and refreshes typPAD. The default INPUT property only
' reads those stored flags, so GetINFO must run before each read to see new input. A failed poll
' clears every flag.
Imports System.Runtime.InteropServices

Public Class clsPAD
    ''' <summary>
    ''' Axis limits and the button count of the chosen device; GetINFO compares readings against
    ''' these limits.
    ''' </summary>
    Private typCAPS As JOYCAPS
    Private typINFO As JOYINFO
    ''' <summary>
    ''' Flags from the latest GetINFO, plus intNO, which holds the device index or -1.
    ''' </summary>
    Private typPAD As PADINF

    '// ===================
    '//   ゲームパッド操作
    '// ===================

    Public Enum enmPAD As Integer
        左
        上
        右
        下
        左上
        右上
        左下
        右下
        ボタン1
        ボタン2
        ボタン3
        銃
    End Enum

    <DllImport("winmm.dll")> _
    Private Shared Function joyGetNumDevs() As Integer
    End Function

    <DllImport("winmm.dll")> _
    Private Shared Function joyGetDevCaps( _
                    ByVal uJoyID As Integer, ByRef pjc As JOYCAPS, _
              ByVal cbjc As Integer) As Integer
    End Function

    <DllImport("winmm.dll")> _
    Private Shared Function joyGetPos( _
              ByVal uJoyID As Integer, ByRef pji As JOYINFO) As Integer
    End Function

    ''' <summary>
    ''' The layout follows the native capability record; with one-byte characters its marshalled
    ''' size is 2+2+32+19×4+32+260 = 404, the size the constructor passes.
    ''' </summary>
    Public Structure JOYCAPS
        Dim wMid As Short                               '// Manufacturer ID 
        Dim wPid As Short                               '// Product ID 
        <MarshalAs(UnmanagedType.ByValTStr, _
                   SizeConst:=32)> _
        Dim szPname As String                           '// Product Name (NULL terminated string) 

        Dim wXmin As Integer                            '// X-coord minimum value 
        Dim wXmax As Integer                            '// X-coord maximum value 
        Dim wYmin As Integer                            '// Y-coord minimum value 
        Dim wYmax As Integer                            '// Y-coord maximum value 
        Dim wZmin As Integer                            '// Z-coord minimum value 
        Dim wZmax As Integer                            '// Z-coord maximum value 
        Dim wNumButtons As Integer                      '// Number of Buttons 

        Dim wPeriodMin As Integer                       '// Min polling period 
        Dim wPeriodMax As Integer                       '// Max polling period 
        Dim wRmin As Integer                            '// R-coord minimum value 
        Dim wRmax As Integer                            '// R-coord maximum value 
        Dim wUmin As Integer                            '// U-coord minimum value 
        Dim wUmax As Integer                            '// U-coord maximum value 
        Dim wVmin As Integer                            '// V-coord minimum value 
        Dim wVmax As Integer                            '// V-coord maximum value 

        Dim wCaps As Integer                            '// Capabilities bit mask 
        Dim wMaxAxes As Integer                         '// Maximum number of axes supported 
        Dim wNumAxes As Integer                         '// Number of axes in use 
        Dim wMaxButtons As Integer                      '// Maximum number of buttons supported 

        <MarshalAs(UnmanagedType.ByValTStr, _
                   SizeConst:=32)> _
        Dim szRegKey As String                          '// Registry key 
        <MarshalAs(UnmanagedType.ByValTStr, _
                   SizeConst:=260)> _
        Dim szOEMVxD As String                          '// OEM VxD in use 
    End Structure

    ''' <summary>
    ''' Filled by joyGetPos with three axis readings and a bit mask of pressed buttons.
    ''' </summary>
    Public Structure JOYINFO
        Dim wxPos As Integer
        Dim wyPos As Integer
        Dim wzPos As Integer
        Dim wButtons As Integer
    End Structure

    Public Structure PADINF
        Dim intNO As Integer
        Dim bolLFT As Boolean
        Dim bolRGT As Boolean
        Dim bolUP As Boolean
        Dim bolDWN As Boolean
        ''' <summary>
        ''' One flag per button bit, with index 0 for bit 0.
        ''' </summary>
        Dim bolBTN() As Boolean
    End Structure


    Private Const JOYERR_NOERROR As Integer = 0

    Public Function GetINFO() As Boolean
        If PadCHECK() Then

            With typPAD
                ' A direction counts only when the axis reads exactly its minimum or maximum, so a
                ' reading between the limits sets nothing.
                .bolLFT = (typINFO.wxPos = typCAPS.wXmin)
                .bolRGT = (typINFO.wxPos = typCAPS.wXmax)
                .bolUP = (typINFO.wyPos = typCAPS.wYmin)
                .bolDWN = (typINFO.wyPos = typCAPS.wYmax)
            End With
            GetINFO = True
        Else
            With typPAD
                .bolLFT = False
                .bolRGT = False
                .bolUP = False
                .bolDWN = False
                ' A one-element array of False means button reads through INPUT report nothing
                ' pressed.
                ReDim .bolBTN(0)
            End With
            GetINFO = False
        End If
    End Function

    ''' <summary>
    ''' A diagonal is true only when both of its directions are; 銃 has no case and always gives
    ''' False.
    ''' </summary>
    Default Public ReadOnly Property INPUT(ByVal intIDX As enmPAD) As Boolean
        Get
            Dim bolRTN As Boolean
            Select Case intIDX
                Case enmPAD.左
                    bolRTN = typPAD.bolLFT
                Case enmPAD.上
                    bolRTN = typPAD.bolUP
                Case enmPAD.右
                    bolRTN = typPAD.bolRGT
                Case enmPAD.下
                    bolRTN = typPAD.bolDWN
                Case enmPAD.左上
                    bolRTN = typPAD.bolLFT And typPAD.bolUP
                Case enmPAD.右上
                    bolRTN = typPAD.bolRGT And typPAD.bolUP
                Case enmPAD.左下
                    bolRTN = typPAD.bolLFT And typPAD.bolDWN
                Case enmPAD.右下
                    bolRTN = typPAD.bolRGT And typPAD.bolDWN
                Case enmPAD.ボタン1
                    ' Buttons past the end of the array, as on a pad with fewer buttons, read as
                    ' False.
                    If UBound(typPAD.bolBTN) >= 0 Then
                        bolRTN = typPAD.bolBTN(0)
                    End If
                Case enmPAD.ボタン2
                    If UBound(typPAD.bolBTN) >= 1 Then
                        bolRTN = typPAD.bolBTN(1)
                    End If
                Case enmPAD.ボタン3
                    If UBound(typPAD.bolBTN) >= 2 Then
                        bolRTN = typPAD.bolBTN(2)
                    End If
            End Select
            Return bolRTN
        End Get
    End Property

    Private Function PadCHECK() As Boolean
        Dim i As Integer
        Dim intBIT As Integer

        ' The constructor leaves -1 when it found no usable pad, so nothing is polled.
        If typPAD.intNO = -1 Then
            Return False
        End If

        If joyGetPos(typPAD.intNO, typINFO) = JOYERR_NOERROR Then
            ' ReDim to wNumButtons gives indices 0 to wNumButtons, which is one more element than
            ' the count.
            ReDim typPAD.bolBTN(typCAPS.wNumButtons)
            For i = LBound(typPAD.bolBTN) To UBound(typPAD.bolBTN)
                ' Bit i of wButtons is button i: a mask of 5, binary 101, sets indices 0 and 2.
                intBIT = 2 ^ i
                typPAD.bolBTN(i) = (typINFO.wButtons And intBIT) = intBIT
            Next
            PadCHECK = True
        Else
            PadCHECK = False
        End If

    End Function

    Public Sub New()

        ' Devices are tried in index order, and the first one that answers a position query is
        ' kept.
        For i As Integer = 0 To joyGetNumDevs() - 1
            If joyGetPos(i, typINFO) = JOYERR_NOERROR Then
                typPAD.intNO = i
                ' If its capabilities cannot be read, the loop ends and the index falls to -1
                ' without trying later devices.
                If JOYERR_NOERROR <> joyGetDevCaps(typPAD.intNO, typCAPS, 404) Then
                    Exit For
                End If
                ' On success the constructor leaves here, before the -1 below.
                Return
            End If
        Next i
        typPAD.intNO = -1

    End Sub

End Class
