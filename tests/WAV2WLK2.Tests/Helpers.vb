Imports System.Linq
Imports System.Reflection
Imports System.Text

' テスト用の補助: フォームの操作、ダイアログへの応答、WAV と WLK のバイト列作成。
Public Class 音
    ''' <summary>
    ''' 優先度 and フラグ are written by バンク as single bytes; 周波数, 音量 and パン are written as 32-bit
    ''' little-endian integers, and 音量 and パン only for formats 1 and up.
    ''' </summary>
    Public 優先度 As Byte, フラグ As Byte, 周波数 As Integer, 音量 As Integer, パン As Integer
    ''' <summary>
    ''' 名前 and パス are counted and written as Shift_JIS bytes, and only by formats 2 and 3. データ has
    ''' no default, so バンク needs it set on every 音.
    ''' </summary>
    Public 名前 As String = "", パス As String = "", データ As Byte()
End Class

Module 補助
    ''' <summary>
    ''' Each run gets a fresh folder in the temp directory, made unique by a GUID. It is created the
    ''' first time the module is touched, and 書く and the save tests put their files there.
    ''' </summary>
    Public ReadOnly 作業 As String = Directory.CreateDirectory(Path.Combine(Path.GetTempPath(), "wav2wlk2-" & Guid.NewGuid().ToString("N"))).FullName

    ''' <summary>
    ''' Show makes the form and its controls visible, which PerformClick needs before it raises
    ''' Click.
    ''' </summary>
    Function 開く() As frmWW
        Dim f As New frmWW()
        f.Show()
        Return f
    End Function

    ''' <summary>
    ''' Find searches nested containers too. No match makes index 0 throw, and a control of another
    ''' type throws InvalidCastException.
    ''' </summary>
    Function 部品(Of T As Control)(f As Form, name As String) As T
        Return CType(f.Controls.Find(name, True)(0), T)
    End Function

    Function 一覧(f As Form) As ListView
        Return 部品(Of ListView)(f, "lstTTL")
    End Function

    ''' <summary>
    ''' row and col are zero-based, and SubItems(0) is the item's own text.
    ''' </summary>
    Function 列(f As Form, row As Integer, col As Integer) As String
        Return 一覧(f).Items(row).SubItems(col).Text
    End Function

    Sub 発生(c As Control, method As String, e As EventArgs)
        ' Calls a protected On… method of Control through reflection, so the control raises its
        ' event as if the user acted. A misspelt name makes GetMethod return Nothing, and Invoke
        ' then fails.
        GetType(Control).GetMethod(method, BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(c, {e})
    End Sub

    ''' <summary>
    ''' The FileDrop data keeps the paths in argument order. Key state and coordinates are zero, and
    ''' both allowed and current effect are Copy.
    ''' </summary>
    Sub ドロップ(c As Control, ParamArray files As String())
        発生(c, "OnDragDrop", New DragEventArgs(New DataObject(DataFormats.FileDrop, files), 0, 0, 0, DragDropEffects.Copy, DragDropEffects.Copy))
    End Sub

    ' ボタンを押し、開いたダイアログ (フォーム) に answer で応答する。ダイアログの題を返す。
    Function 応答して押す(f As Form, button As String, answer As Action(Of Form)) As String
        ' Stays Nothing if no second form opened during the click.
        Dim title As String = Nothing
        ' PerformClick does not return while a modal dialog runs its own message loop. This
        ' Windows Forms timer ticks on the UI thread inside that loop, so the handler can reach
        ' the dialog.
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               ' Any open form other than f is taken as the dialog, so a leftover
                               ' form would be answered instead.
                               Dim d As Form = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x IsNot f)
                               If d Is Nothing Then Return
                               ' Stopping before answer keeps a later tick from answering the same
                               ' dialog again.
                               t.Stop()
                               title = d.Text
                               answer(d)
                           End Sub
        t.Start()
        部品(Of Button)(f, button).PerformClick()
        ' Also stops the timer when the click opened no dialog at all.
        t.Stop()
        t.Dispose()
        Return title
    End Function

    Sub 押す(d As Form, ParamArray texts As String())
        ' Picks the first button whose caption is any of texts. First throws if there is none.
        d.Controls.OfType(Of Button)().First(Function(b) texts.Contains(b.Text)).PerformClick()
    End Sub

    ' ファイルダイアログの名前欄に path を入れて開く・保存を押す。
    Function ファイル名(path As String) As Action(Of Form)
        Return Sub(d)
                   ' The file name field is taken to be the first editable drop-down combo. "Open"
                   ' and "Save" cover both the open and the save dialog.
                   d.Controls.OfType(Of ComboBox)().First(Function(c) c.DropDownStyle = ComboBoxStyle.DropDown).Text = path
                   押す(d, "Open", "Save")
               End Sub
    End Function

    Function 書く(name As String, bytes As Byte()) As String
        Dim p As String = Path.Combine(作業, name)
        File.WriteAllBytes(p, bytes)
        Return p
    End Function

    Function WAV(bits As Integer, ch As Integer, rate As Integer, data As Byte()) As Byte()
        Dim ms As New MemoryStream, w As New BinaryWriter(ms)
        ' Example: 16 bits and 2 channels give a block of 4 bytes, so at 44100 Hz the byte rate is
        ' 176400.
        Dim blk As Integer = ch * bits \ 8
        ' The RIFF size is 36 + data: 4 for "WAVE", 24 for the fmt chunk and 8 for the data chunk
        ' header, which gives a 44-byte header in all.
        w.Write(Encoding.ASCII.GetBytes("RIFF")) : w.Write(36 + data.Length) : w.Write(Encoding.ASCII.GetBytes("WAVEfmt "))
        w.Write(16) : w.Write(CShort(1)) : w.Write(CShort(ch)) : w.Write(rate) : w.Write(rate * blk) : w.Write(CShort(blk)) : w.Write(CShort(bits))
        w.Write(Encoding.ASCII.GetBytes("data")) : w.Write(data.Length) : w.Write(data)
        Return ms.ToArray()
    End Function

    ' 形式 0: 旧形式、1: WLKF0200 名前なし、2: WLKF0200 名前あり、3: WLKF0200 名前とパスあり
    Function バンク(形式 As Integer, ParamArray 音s As 音()) As Byte()
        Dim sjis As Encoding = Encoding.GetEncoding("Shift_JIS")
        Dim ms As New MemoryStream, w As New BinaryWriter(ms)
        ' The header takes 2 bytes in the old format and 12 in WLKF0200, and each record takes 14,
        ' 22, 34 or 34 bytes. Example: format 3 with two sounds puts the first data at 12 + 2×34 =
        ' 80. A 形式 outside 0–3 throws on the array index.
        Dim pos As Integer = If(形式 = 0, 2, 12) + {&HE, &H16, &H22, &H22}(形式) * 音s.Length
        ' Names follow all the data, and paths follow all the names.
        Dim namePos As Integer = pos + 音s.Sum(Function(s) s.データ.Length)
        Dim pathPos As Integer = namePos + If(形式 >= 2, 音s.Sum(Function(s) sjis.GetByteCount(s.名前)), 0)
        If 形式 = 0 Then
            ' The old format stores the count minus one, so an empty 音s makes CUShort(-1) throw
            ' OverflowException.
            w.Write(CUShort(音s.Length - 1))
        Else
            w.Write(Encoding.ASCII.GetBytes("WLKF0200")) : w.Write(CUShort(音s.Length)) : w.Write(CUShort(If(形式 >= 2, 3, 0)))
        End If
        For Each s As 音 In 音s
            w.Write(s.優先度) : w.Write(s.フラグ) : w.Write(pos) : w.Write(s.データ.Length) : w.Write(s.周波数)
            pos += s.データ.Length
            If 形式 >= 1 Then w.Write(s.音量) : w.Write(s.パン)
            If 形式 >= 2 Then
                ' Format 2 still writes a path offset, but with a path length of 0.
                w.Write(namePos) : w.Write(CUShort(sjis.GetByteCount(s.名前))) : w.Write(pathPos)
                namePos += sjis.GetByteCount(s.名前)
                w.Write(CUShort(If(形式 = 3, sjis.GetByteCount(s.パス), 0)))
                If 形式 = 3 Then pathPos += sjis.GetByteCount(s.パス)
            End If
        Next
        For Each s As 音 In 音s : w.Write(s.データ) : Next
        If 形式 >= 2 Then
            For Each s As 音 In 音s : w.Write(sjis.GetBytes(s.名前)) : Next
        End If
        If 形式 = 3 Then
            For Each s As 音 In 音s : w.Write(sjis.GetBytes(s.パス)) : Next
        End If
        Return ms.ToArray()
    End Function
End Module
