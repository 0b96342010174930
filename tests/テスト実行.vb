Imports System.Threading
Imports Xunit.Runners

''' <summary>
''' テストを自分のプロセスで実行する。xunit.console では引数にテストの dll が渡り、
''' frmLD の起動時にそれを設定ファイルとして開いてしまうため。
''' </summary>
Module テスト実行
    ''' <summary>
    ''' The return value becomes the process exit code: 0 when no test failed, 1 when at least one
    ''' did.
    ''' </summary>
    Function Main() As Integer
        Dim intOK, intNG As Integer
        Dim objEND As New ManualResetEvent(False)
        Dim strPAD As String = Path.Combine(Path.GetTempPath(), "vrx_pad.txt")

        ' winmm の代わりが読むパッドの状態 (中央、ボタン無し)
        File.WriteAllText(strPAD, "32767 32767 0")
        ' Tests find the pad file through this variable. They write other axis and button values
        ' into it, then put this centred state back.
        Environment.SetEnvironmentVariable("WINMM_PAD", strPAD)

        Using objRUN As AssemblyRunner = AssemblyRunner.WithoutAppDomain(GetType(テスト実行).Assembly.Location)
            objRUN.OnTestPassed = Sub(i) intOK += 1
            objRUN.OnTestFailed = Sub(i)
                                      intNG += 1
                                      Console.WriteLine("[FAIL] " & i.TestDisplayName & vbLf & i.ExceptionMessage & vbLf & i.ExceptionStackTrace)
                                  End Sub
            objRUN.OnExecutionComplete = Sub(i) objEND.Set()
            ' Tests run strictly one after another because they share the same player and editor
            ' forms and the same pad file.
            objRUN.Start(New AssemblyRunnerStartOptions With {.Parallel = False, .MaxParallelThreads = 1})
            objEND.WaitOne()
            ' The completion signal can come before the runner reports Idle, so this loop waits
            ' for Idle before Using disposes the runner.
            Do While objRUN.Status <> AssemblyRunnerStatus.Idle
                Thread.Sleep(100)
            Loop
        End Using

        Console.WriteLine(intOK & " passed, " & intNG & " failed")
        Return If(intNG = 0, 0, 1)
    End Function
End Module
