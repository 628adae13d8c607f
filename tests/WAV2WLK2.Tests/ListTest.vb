Imports System.Linq

' WAV の追加、再生設定、クリア。
Public Class ListTest

    <Fact>
    Public Sub ドロップしたWAVがヘッダーの値とともに名前順に並ぶ()
        ' b is dropped first, yet the expected rows put a2.wav first because sorting is on unless
        ' chkソート is cleared. The last field is the byte count of the data: 3 and 8.
        Dim b As String = 書く("b2.wav", WAV(16, 2, 44100, {1, 2, 3, 4, 5, 6, 7, 8}))
        Dim a As String = 書く("a2.wav", WAV(8, 1, 11025, {1, 2, 3}))
        Using f As frmWW = 開く()
            ドロップ(一覧(f), b, a)
            Assert.Equal("0,8M-C,a2.wav," & a & ",8,1,False,False,0,0,11025,0,0,3", OpenTest.行(f, 0))
            Assert.Equal("1,16S-C,b2.wav," & b & ",16,2,False,False,0,0,44100,0,0,8", OpenTest.行(f, 1))
        End Using
    End Sub

    <Fact>
    Public Sub 一覧は255行までで並べ替えなしではドロップ順のまま()
        ' The names run from z255 down to z000, so drop order is the reverse of name order. Of 256
        ' files only 255 rows are expected.
        Dim 名 As String() = Enumerable.Range(0, 256).Select(Function(i) 書く("z" & (255 - i).ToString("000") & ".wav", WAV(8, 1, 8000, {0}))).ToArray()
        Using f As frmWW = 開く()
            部品(Of CheckBox)(f, "chkソート").Checked = False
            ドロップ(一覧(f), 名)
            ' SubItems(4) holds the full path, so the rows must match the first 255 paths in drop
            ' order.
            Assert.Equal(名.Take(255), 一覧(f).Items.Cast(Of ListViewItem)().Select(Function(r) r.SubItems(4).Text))
        End Using
    End Sub

    <Fact>
    Public Sub 選択した行の再生設定を表示し変更する()
        Using f As frmWW = 開く()
            ドロップ(一覧(f), 書く("set.wlk", バンク(3, OpenTest.s1, OpenTest.s2)))
            一覧(f).Items(1).Selected = True
            ' These asserts check that selecting row 1 loads that row's settings into the
            ' controls.
            Assert.True(部品(Of CheckBox)(f, "chk排他").Checked)
            Assert.False(部品(Of CheckBox)(f, "chkループ").Checked)
            Assert.Equal("0,-200,11025,0", String.Join(",", {"txt音量", "txtパン", "txt周波数", "txt優先度"}.Select(Function(n) 部品(Of TextBox)(f, n).Text)))

            部品(Of CheckBox)(f, "chk排他").Checked = False
            部品(Of CheckBox)(f, "chkループ").Checked = True
            部品(Of TextBox)(f, "txt音量").Text = "-300"
            部品(Of TextBox)(f, "txtパン").Text = "50"
            部品(Of TextBox)(f, "txt周波数").Text = "16000"
            部品(Of TrackBar)(f, "trk優先度").Value = 9
            ' 範囲外の値は行を変えない
            部品(Of TextBox)(f, "txt音量").Text = "5"
            ' Moving the track bar also updates txt優先度.
            Assert.Equal("9", 部品(Of TextBox)(f, "txt優先度").Text)
            ' The row keeps -300 for the volume after the later "5", together with the other new
            ' values.
            Assert.Equal("1,8MLC,b.wav,,8,1,False,True,-300,50,16000,9,88,3", OpenTest.行(f, 1))
        End Using
    End Sub

    <Fact>
    Public Sub クリアで一覧が空になり一括WAVE保存は断られる()
        Using f As frmWW = 開く()
            ドロップ(一覧(f), 書く("clr.wlk", バンク(1, OpenTest.s1)))
            部品(Of Button)(f, "btnクリア").PerformClick()
            Assert.Empty(一覧(f).Items)
            Assert.Equal("", 部品(Of TextBox)(f, "txtWLK").Text)
            ' With an empty list the button shows a WAV2WLK2 message box instead of the folder
            ' dialog, and the helper answers it with OK.
            Assert.Equal("WAV2WLK2", 応答して押す(f, "btnWAV保存", Sub(d) 押す(d, "OK")))
            ' No WAV may have been written to the base directory.
            Assert.False(File.Exists(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "0000.wav")))
        End Using
    End Sub
End Class
