Imports System.Linq

' WLK 保存: 開いたバンクの行と追加した WAV の行を、各形式で保存する。
Public Class SaveTest

    ''' <summary>
    ''' Drives the save dialog through ファイル名 and reads the file back. The tests compare it byte for
    ''' byte with バンク, so the helper's layout must match the program's.
    ''' </summary>
    Private Shared Function 保存(f As Form, name As String) As Byte()
        Dim p As String = Path.Combine(作業, name)
        応答して押す(f, "btnWLK保存", ファイル名(p))
        Return File.ReadAllBytes(p)
    End Function

    ''' <summary>
    ''' True/True/True gives format 3, True/False/False gives format 1, and all False gives the old
    ''' format 0.
    ''' </summary>
    Private Shared Sub 形式(f As Form, wlk As Boolean, names As Boolean, paths As Boolean)
        部品(Of CheckBox)(f, "chkWLKF0200").Checked = wlk
        部品(Of CheckBox)(f, "chkファイル名").Checked = names
        部品(Of CheckBox)(f, "chkパス").Checked = paths
    End Sub

    <Fact>
    Public Sub 開いた行と追加したWAVを各形式で保存する()
        ' The same bytes serve as the WAV payload and as the expected bank data. In this file's
        ' flag test, flag &H80 reads as "16M-C", matching a 16-bit mono WAV.
        Dim w As New 音 With {.フラグ = &H80, .周波数 = 8000, .名前 = "c.wav", .データ = {20, 21, 22, 23}}
        w.パス = 書く(w.名前, WAV(16, 1, 8000, w.データ))
        Using f As frmWW = 開く()
            ドロップ(一覧(f), 書く("mix.wlk", バンク(3, OpenTest.s1, OpenTest.s2)))
            部品(Of CheckBox)(f, "chkソート").Checked = False
            ドロップ(一覧(f), w.パス)

            ' With sorting off, the dropped WAV is added after the bank's two rows, so it becomes
            ' the third record.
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
            ' The old format carries no names, volume, pan or priority. Saving it in format 3
            ' yields "No Label Data", zeros and an empty path.
            Dim 期待 As 音() = {OpenTest.s1, OpenTest.s2}.Select(Function(s) New 音 With {.フラグ = s.フラグ, .周波数 = s.周波数, .名前 = "No Label Data", .データ = s.データ}).ToArray()
            Assert.Equal(バンク(3, 期待), 保存(f, "o3.wlk"))
        End Using
    End Sub

    <Fact>
    Public Sub フラグのビット数とチャンネル数とループと排他を読み書きする()
        ' Each flag byte is also the sound's one-byte data, so records stay distinct.
        Dim 音s As 音() = New Byte() {&H0, &H40, &H80, &HC0, &H21, &H61, &HA0, &HE1}.Select(Function(b) New 音 With {.フラグ = b, .周波数 = 8000, .データ = {b}}).ToArray()
        Dim p As String = 書く("flag.wlk", バンク(1, 音s))
        Using f As frmWW = 開く()
            ドロップ(一覧(f), p)
            Assert.Equal({"8M-C", "8S-C", "16M-C", "16S-C", "8ML-", "8SL-", "16MLC", "16SL-"}, 一覧(f).Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(2).Text))
            Assert.Equal("16,2,True,True", String.Join(",", {5, 6, 7, 8}.Select(Function(c) 列(f, 7, c))))
            ' Saving without touching the format boxes must reproduce the opened format-1 file
            ' exactly.
            Assert.Equal(File.ReadAllBytes(p), 保存(f, "flag2.wlk"))
        End Using
    End Sub

    <Fact>
    Public Sub 開いたバンクの音をWAVとして書き出す()
        ' WAV export writes into the application base directory. Each file is named from the
        ' bank's file name plus a four-digit index.
        Dim dir As String = AppDomain.CurrentDomain.BaseDirectory
        Using f As frmWW = 開く()
            ドロップ(一覧(f), 書く("ex.wlk", バンク(3, OpenTest.s1, OpenTest.s2)))
            Assert.Equal("Browse For Folder", 応答して押す(f, "btnWAV保存", Sub(d) 押す(d, "OK")))
        End Using
        ' The WAV header is rebuilt from each row's bits, channels and rate, for example 16-bit
        ' stereo at 22050 Hz for s1.
        Assert.Equal(WAV(16, 2, 22050, OpenTest.s1.データ), File.ReadAllBytes(Path.Combine(dir, "ex0000.wav")))
        Assert.Equal(WAV(8, 1, 11025, OpenTest.s2.データ), File.ReadAllBytes(Path.Combine(dir, "ex0001.wav")))
        ' Removes the exported files so they do not stay in the base directory.
        File.Delete(Path.Combine(dir, "ex0000.wav"))
        File.Delete(Path.Combine(dir, "ex0001.wav"))
    End Sub
End Class
