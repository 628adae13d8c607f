Imports System.Linq

' WLK 保存: 開いたバンクの行と追加した WAV の行を、各形式で保存する。
Public Class SaveTest

    Private Shared Function 保存(f As Form, name As String) As Byte()
        Dim p As String = Path.Combine(作業, name)
        応答して押す(f, "btnWLK保存", ファイル名(p))
        Return File.ReadAllBytes(p)
    End Function

    Private Shared Sub 形式(f As Form, wlk As Boolean, names As Boolean, paths As Boolean)
        部品(Of CheckBox)(f, "chkWLKF0200").Checked = wlk
        部品(Of CheckBox)(f, "chkファイル名").Checked = names
        部品(Of CheckBox)(f, "chkパス").Checked = paths
    End Sub

    <Fact>
    Public Sub 開いた行と追加したWAVを各形式で保存する()
        Dim w As New 音 With {.フラグ = &H80, .周波数 = 8000, .名前 = "c.wav", .データ = {20, 21, 22, 23}}
        w.パス = 書く(w.名前, WAV(16, 1, 8000, w.データ))
        Using f As frmWW = 開く()
            ドロップ(一覧(f), 書く("mix.wlk", バンク(3, OpenTest.s1, OpenTest.s2)))
            部品(Of CheckBox)(f, "chkソート").Checked = False
            ドロップ(一覧(f), w.パス)

            Assert.Equal(バンク(3, OpenTest.s1, OpenTest.s2, w), 保存(f, "s3.wlk"))
            形式(f, True, False, False)
            Assert.Equal(バンク(1, OpenTest.s1, OpenTest.s2, w), 保存(f, "s1.wlk"))
            形式(f, False, False, False)
            Assert.Equal(バンク(0, OpenTest.s1, OpenTest.s2, w), 保存(f, "s0.wlk"))
        End Using
    End Sub

    <Fact>
    Public Sub 旧形式を名前とパス付きのWLKF0200で保存する()
        Using f As frmWW = 開く()
            ドロップ(一覧(f), 書く("old2.wlk", バンク(0, OpenTest.s1, OpenTest.s2)))
            形式(f, True, True, True)
            Dim 期待 As 音() = {OpenTest.s1, OpenTest.s2}.Select(Function(s) New 音 With {.フラグ = s.フラグ, .周波数 = s.周波数, .名前 = "No Label Data", .データ = s.データ}).ToArray()
            Assert.Equal(バンク(3, 期待), 保存(f, "o3.wlk"))
        End Using
    End Sub
End Class
