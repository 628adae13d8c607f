Imports System.Diagnostics

Public Class StartTest

    ' 起動: README のとおり mono で起動し、メインウィンドウを出したまま例外で落ちないこと。
    <Fact>
    Public Sub 起動するとメインウィンドウが開く()
        ' 先にこのプロセスの X 接続を開く。起動した子が最後のクライアントとして終わると Xvfb が
        ' リセットし、その間に後の試験が表示を開けず失敗する。
        Dim 接続 As Boolean = SystemInformation.MenuAccessKeysUnderlined
        Dim exe As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "WAV2WLK2.exe")
        ' Redirecting stderr needs UseShellExecute False. The captured text is both the failure
        ' message and the check for exceptions.
        Dim psi As New ProcessStartInfo("mono", """" & exe & """") With {.UseShellExecute = False, .RedirectStandardError = True}
        Using p As Process = Process.Start(psi)
            ' A fixed six-second wait gives the window time to appear.
            Threading.Thread.Sleep(6000)
            ' xwininfo lists every window with its name in quotes, which the later Contains looks
            ' for.
            Dim tree As String = Process.Start(New ProcessStartInfo("xwininfo", "-root -tree") With {.UseShellExecute = False, .RedirectStandardOutput = True}).StandardOutput.ReadToEnd()
            ' alive is read before Kill, so it reflects whether the program stayed up on its own.
            Dim alive As Boolean = Not p.HasExited
            If alive Then p.Kill()
            ' Reading to the end only after Kill lets the stream close, instead of waiting on a
            ' running process.
            Dim err As String = p.StandardError.ReadToEnd()
            Assert.True(alive, err)
            Assert.Contains("""WAV2WLK2""", tree)
            Assert.DoesNotContain("Exception", err)
        End Using
    End Sub

End Class
