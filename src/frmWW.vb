' Edits a table of sound entries held in lstTTL and converts between that table and WLK archive
' files. WLK読み込み parses an archive's header and fixed-size records into rows, リスト追加 adds rows from
' single .wav files, and the two save handlers rebuild either a WLK file or separate .wav files
' from those rows. Every value lives as text in a row's sub-items, indexed by enm項目. The editors
' on the form write into the selected row through 選択行設定. Rows marked WLK "True" point into bytOLD,
' so the list is cleared whenever bytOLD is replaced, and WAV export needs bolOLD set by a
' successful load.
Imports System.IO

Public Class frmWW

    ''' <summary>
    ''' Holds every byte of the last loaded WLK file. Rows whose WLK column is "True" keep offsets
    ''' into this array in WAVE位置, so it must stay in place as long as those rows exist.
    ''' </summary>
    Private bytOLD As Byte()
    ''' <summary>
    ''' True only after バイナリ読込 reported success in WLK読み込み. btnクリア clears it, and WAV export checks
    ''' it before doing anything.
    ''' </summary>
    Private bolOLD As Boolean

    Public Sub New()
        MyBase.New()
        Me.InitializeComponent()
        ' Keeps the folder of the running assembly in strパス.
        strパス = IO.Path.GetDirectoryName(Reflection.Assembly.GetExecutingAssembly.Location)
    End Sub
    ''' <summary>
    ''' Scans from the top and returns the index of the first selected row, or -1 when no row is
    ''' selected. bolCHK only decides whether the user is warned in the -1 case.
    ''' </summary>
    Private Function 選択行(ByVal bolCHK As Boolean) As Integer

        For intLOP As Integer = 0 To lstTTL.Items.Count - 1
            If lstTTL.Items(intLOP).Selected = True Then
                Return intLOP
            End If
        Next

        If bolCHK Then
            MessageBox.Show("一覧が選択されていません。", strNAME, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
        End If

        Return -1

    End Function
    Private Sub txtWLK_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtWLK.DragDrop
        ' Only the first dropped file is considered, and only when its extension is .wlk. The path
        ' is lowercased before the check, so "A.WLK" is accepted too.
        Dim strFLE As String() = e.Data.GetData(DataFormats.FileDrop)

        If strFLE.Length - 1 < 0 Then Exit Sub

        If Path.GetExtension(strFLE(0).ToLower) <> ".wlk" Then
            Exit Sub
        End If

        txtWLK.Text = strFLE(0)
        ' WLK読込
        WLK読み込み()

    End Sub
    Private Sub txtWLK_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles txtWLK.DragEnter
        File_DragEnter(sender, e, True)
    End Sub
    Private Sub btnWLK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWLK.Click
        Dim strFLE As String = ""

        ' When FILE_DLG returns False, the text box and the list are left unchanged.
        If FILE_DLG(Me, strFLE, "WAVE LINKファイル(*.wlk)|*.wlk", True) = False Then Exit Sub

        ' テキスト設定
        txtWLK.Text = strFLE

        ' WLK読込
        WLK読み込み()


    End Sub
    Private Sub txtWLK_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles txtWLK.KeyDown
        ' Pressing Enter reloads from whatever path is typed in the box; every other key is
        ' ignored.
        If e.KeyCode <> Keys.Enter Then Exit Sub

        WLK読み込み()

    End Sub

    Private Sub lstTTL_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstTTL.DragDrop
        Dim strFLE As String() = e.Data.GetData(DataFormats.FileDrop)


        If strFLE.Length - 1 < 0 Then Exit Sub


        ' .wav files are appended in drop order and other extensions are skipped. The first .wlk
        ' met loads that archive and ends the handler. Because WLK読み込み clears the list, any .wav
        ' rows added earlier in the same drop are discarded.
        For Each strWRK As String In strFLE
            Select Case Path.GetExtension(strWRK.ToLower)
                Case ".wav"
                    リスト追加(strWRK)
                Case ".wlk"
                    txtWLK.Text = strWRK
                    WLK読み込み()
                    Exit Sub
            End Select
        Next

        ' Sorting is by file name, ascending. Selecting row 0 afterwards fills the editors from
        ' that row.
        If chkソート.Checked Then
            ' リストをソートする。
            リストソート(enm項目.ファイル名, Windows.Forms.SortOrder.Ascending)
        End If

        If lstTTL.Items.Count = 0 Then Exit Sub

        lstTTL.Items(0).Selected = True

    End Sub
    Private Sub lstTTL_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles lstTTL.DragEnter
        File_DragEnter(sender, e, True)
    End Sub
    Private Sub lstTTL_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lstTTL.SelectedIndexChanged

        Dim intSEL As Integer
        ' Copies the selected row into the editors. Each assignment raises that editor's change
        ' event, which writes the same value back into this row through 選択行設定, so the row ends up
        ' unchanged. The Boolean columns must hold text CType can read, such as "True" or "False".
        intSEL = 選択行(False)

        If intSEL = -1 Then Exit Sub

        With lstTTL.Items(intSEL)
            Me.chk排他.Checked = CType(.SubItems(enm項目.排他再生).Text, Boolean)
            Me.chkループ.Checked = CType(.SubItems(enm項目.ループ再生).Text, Boolean)
            Me.txt音量.Text = .SubItems(enm項目.音量).Text
            Me.txtパン.Text = .SubItems(enm項目.パン).Text
            Me.txt周波数.Text = .SubItems(enm項目.周波数).Text
            Me.txt優先度.Text = .SubItems(enm項目.優先度).Text
        End With


    End Sub
    ''' <summary>
    ''' Appends one row built from a .wav file on disk. Bit depth, channel count, sample rate and
    ''' data size are read from the file's header at the enmWAV offsets.
    ''' </summary>
    Private Sub リスト追加(ByVal strFLE As String)

        ' 追加する行番号を決定
        Dim intROW As Integer = lstTTL.Items.Count

        ' The list is capped at 255 rows; further files are ignored without a message.
        If intROW >= 255 Then Exit Sub

        Dim objLST As New ListViewItem

        ' 列追加
        For intLOP As Integer = 1 To enm項目.WLK Step 1
            objLST.SubItems.Add("")
        Next

        Dim bytWRK As Byte()
        bytWRK = New Byte(0) {}

        バイナリ読込(strFLE, bytWRK)

        ' The byte lengths from LenB are later used as copy counts for the Shift_JIS bytes
        ' CHAR_BYTE returns when a WLK is saved with names, so the two counts must agree. Playback
        ' settings start at defaults, with WAVE位置 "0" and WLK "False", so a later save reads the
        ' audio again from the stored path instead of from bytOLD.
        With objLST


            ' 番号
            .SubItems(enm項目.番号).Text = intROW
            ' ファイル名
            .SubItems(enm項目.ファイル名).Text = Path.GetFileName(strFLE)
            ' ファイル名の大きさ
            .SubItems(enm項目.ファイル名長さ).Text = LenB(.SubItems(enm項目.ファイル名).Text)
            ' パス
            .SubItems(enm項目.パス).Text = strFLE
            ' パスの大きさ
            .SubItems(enm項目.パス長さ).Text = LenB(.SubItems(enm項目.パス).Text)
            ' ビット
            .SubItems(enm項目.ビット).Text = bytWRK(enmWAV.BIT_POS)
            ' チャンネル数
            .SubItems(enm項目.チャンネル数).Text = bytWRK(enmWAV.CNL_POS)

            ' 排他再生
            .SubItems(enm項目.排他再生).Text = "False"
            ' ループ再生
            .SubItems(enm項目.ループ再生).Text = "False"
            ' 音量
            .SubItems(enm項目.音量).Text = "0"
            ' パン
            .SubItems(enm項目.パン).Text = "0"
            ' 周波数 or サンプリングレート
            .SubItems(enm項目.周波数).Text = BitConverter.ToUInt32(bytWRK, enmWAV.SMP_POS)
            ' 優先順位
            .SubItems(enm項目.優先度).Text = "0"

            ' WAVE位置
            .SubItems(enm項目.WAVE位置).Text = "0"
            ' WAVEサイズ
            .SubItems(enm項目.WAVEサイズ).Text = BitConverter.ToUInt32(bytWRK, enmWAV.LEN_POS)
            ' WLK
            .SubItems(enm項目.WLK).Text = "False"

        End With

        ' intROW equals the current count, so the insert appends the row at the end.
        lstTTL.BeginUpdate()

        ' 行追加
        lstTTL.Items.Insert(intROW, objLST)

        lstTTL.EndUpdate()

        ' 状態設定
        状態設定(intROW)

        ' 先頭行までスクロールする
        lstTTL.Items(0).EnsureVisible()


    End Sub
    ''' <summary>
    ''' Sorts the rows by the text of column intSEL. Each row's sub-items from column 1 up are
    ''' copied into a string array and the key is duplicated into its enm項目.ソート slot. The arrays are
    ''' then sorted with ItemComparer, the texts are written back, and 番号 is renumbered 0, 1, 2 and
    ''' so on. This assumes lstTTL.Columns.Count does not exceed the number of sub-items each row
    ''' has.
    ''' </summary>
    Private Sub リストソート(ByVal intSEL As Integer, ByVal srtSRT As SortOrder)

        ' Sorting on the ソート slot itself is refused, and a single row needs no sort. An empty list
        ' passes through with zero-length arrays.
        If intSEL = enm項目.ソート Or lstTTL.Items.Count - 1 = 0 Then Exit Sub

        Dim strWRK As String()()
        Dim cpmSRT As ItemComparer

        ReDim strWRK(lstTTL.Items.Count - 1)

        ' ソート対象比較クラスのインスタンス化
        cpmSRT = New ItemComparer(srtSRT)

        For intROW As Integer = 0 To lstTTL.Items.Count - 1 Step 1

            ReDim strWRK(intROW)(lstTTL.Columns.Count - 1)

            ' 比較対象列を項目1に設定
            For intCOL As Integer = 1 To lstTTL.Columns.Count - 1 Step 1
                strWRK(intROW)(intCOL) = lstTTL.Items(intROW).SubItems(intCOL).Text
            Next

            strWRK(intROW)(enm項目.ソート) = strWRK(intROW)(intSEL)

        Next

        ' ソート実行
        Array.Sort(strWRK, cpmSRT)

        ' 結果をListViewに設定
        For intROW As Integer = 0 To lstTTL.Items.Count - 1 Step 1

            lstTTL.Items(intROW).SubItems(enm項目.番号).Text = CStr(intROW)

            ' Only columns from index 2 up are copied back from the sorted arrays.
            For intCOL As Integer = 2 To lstTTL.Columns.Count - 1 Step 1
                lstTTL.Items(intROW).SubItems(intCOL).Text = strWRK(intROW)(intCOL)
            Next

        Next


    End Sub
    ''' <summary>
    ''' Builds the short status text for the 状態 column from four other columns. It joins the
    ''' bit-depth text, then M for one channel or S otherwise, then L for loop or "-", then "-" when
    ''' exclusive or C when not. Example: 16 bits, 2 channels, looping and exclusive give "16SL-"; 8
    ''' bits, mono, no loop and not exclusive give "8M-C". It must be called again whenever one of
    ''' those columns changes.
    ''' </summary>
    Private Sub 状態設定(ByVal intROW As Integer)

        ' ビット
        ' チャンネル数
        ' ループ再生
        ' 排他
        Dim strWRK As String

        With lstTTL.Items(intROW)

            strWRK = .SubItems(enm項目.ビット).Text

            If .SubItems(enm項目.チャンネル数).Text = "1" Then
                strWRK &= "M"
            Else
                strWRK &= "S"
            End If

            If CType(.SubItems(enm項目.ループ再生).Text, Boolean) Then
                strWRK &= "L"
            Else
                strWRK &= "-"
            End If

            If CType(.SubItems(enm項目.排他再生).Text, Boolean) Then
                strWRK &= "-"
            Else
                strWRK &= "C"
            End If

            .SubItems(enm項目.状態).Text = strWRK

        End With



    End Sub
    ''' <summary>
    ''' Writes each archive-sourced row (WLK "True") as its own .wav file in a chosen folder. A
    ''' 44-byte PCM RIFF header is rebuilt from the row's columns, and the audio is copied from
    ''' bytOLD at WAVE位置. Rows added from .wav files are skipped.
    ''' </summary>
    Private Sub btnWAV保存_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWAV保存.Click

        ' Without a loaded archive, bytOLD holds no audio that the rows could point at.
        If bolOLD = False Then
            MessageBox.Show("WLKファイルを読み込んでいません。", strNAME, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        Dim strFLD As String = ""

        If DIR_DLG(Me, strFLD) = False Then Exit Sub

        Dim strFLE As String
        Dim strNAM As String = IO.Path.GetFileNameWithoutExtension(txtWLK.Text)
        Dim bytDAT As Byte()
        Dim bytWRK As Byte()
        Dim intBIT As Integer
        Dim uintBIT As UInteger


        For intLOP As Integer = 0 To lstTTL.Items.Count - 1

            With lstTTL.Items(intLOP)
                'ターゲットを取出す

                If CType(.SubItems(enm項目.WLK).Text, Boolean) = True Then 'WLKがTrueならオリジナルから取得

                    ' ReDim takes the upper bound, so the array is WAVEサイズ + 44 bytes long: the
                    ' header plus the audio.
                    ReDim bytDAT(Val(.SubItems(enm項目.WAVEサイズ).Text) + 43)

                    'ヘッダーを結合
                    bytDAT(0) = Asc("R")
                    bytDAT(1) = Asc("I")
                    bytDAT(2) = Asc("F")
                    bytDAT(3) = Asc("F")

                    ' The RIFF size field is the file length minus the 8 bytes taken by "RIFF" and
                    ' this field. For example, 1000 audio bytes give 1044 - 8 = 1036.
                    bytWRK = BitConverter.GetBytes(CUInt(bytDAT.Length - 8))

                    bytDAT(4) = bytWRK(0)
                    bytDAT(5) = bytWRK(1)
                    bytDAT(6) = bytWRK(2)
                    bytDAT(7) = bytWRK(3)

                    bytDAT(8) = Asc("W")
                    bytDAT(9) = Asc("A")
                    bytDAT(10) = Asc("V")
                    bytDAT(11) = Asc("E")
                    bytDAT(12) = Asc("f")
                    bytDAT(13) = Asc("m")
                    bytDAT(14) = Asc("t")
                    bytDAT(15) = Asc(" ")
                    ' Sets the fmt chunk length to 16, then format tag 1 (PCM) at offset 20. The
                    ' upper bytes of both fields stay zero from the ReDim.
                    bytDAT(16) = 16


                    bytDAT(20) = 1

                    bytDAT(enmWAV.CNL_POS) = CType(.SubItems(enm項目.チャンネル数).Text, Byte)

                    uintBIT = CType(Val(.SubItems(enm項目.周波数).Text), UInteger)

                    bytWRK = BitConverter.GetBytes(uintBIT)
                    bytDAT(24) = bytWRK(0)
                    bytDAT(25) = bytWRK(1)
                    bytDAT(26) = bytWRK(2)
                    bytDAT(27) = bytWRK(3)

                    ' Block align is channels times bytes per sample, and byte rate is sample rate
                    ' times block align. For example, 2 channels at 16 bits give 4, so 44100 Hz
                    ' gives 176400.
                    intBIT = CType(Val(.SubItems(enm項目.チャンネル数).Text), Integer)

                    If Val(.SubItems(enm項目.ビット).Text) = 16 Then
                        intBIT *= 2
                    End If

                    uintBIT *= intBIT
                    bytWRK = BitConverter.GetBytes(uintBIT)
                    bytDAT(28) = bytWRK(0)
                    bytDAT(29) = bytWRK(1)
                    bytDAT(30) = bytWRK(2)
                    bytDAT(31) = bytWRK(3)

                    bytDAT(32) = CType(intBIT, Byte)

                    bytDAT(enmWAV.BIT_POS) = CType(Val(.SubItems(enm項目.ビット).Text), Byte)

                    '音声部分
                    bytDAT(36) = Asc("d")
                    bytDAT(37) = Asc("a")
                    bytDAT(38) = Asc("t")
                    bytDAT(39) = Asc("a")

                    ' The data chunk length is the audio size alone. The audio is then copied to
                    ' enmWAV.DAT_POS, and DAT_POS plus that size has to fit inside the array.
                    bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.WAVEサイズ).Text, UInteger))
                    bytDAT(40) = bytWRK(0)
                    bytDAT(41) = bytWRK(1)
                    bytDAT(42) = bytWRK(2)
                    bytDAT(43) = bytWRK(3)

                    ' スタート位置
                    ' WAVEサイズ

                    Buffer.BlockCopy(bytOLD, CType(Val(.SubItems(enm項目.WAVE位置).Text), Integer), bytDAT, enmWAV.DAT_POS, CType(Val(.SubItems(enm項目.WAVEサイズ).Text), Integer))

                    ' The output name is the archive's base name plus the four-digit row index.
                    ' For example, row 3 of "se.wlk" becomes "se0003.wav".
                    strFLE = strFLD & "\" & strNAM & Format(intLOP, "0000") & ".wav"

                    バイナリ書込(strFLE, bytDAT, 0)

                End If

            End With


        Next

        Beep()

    End Sub
    ''' <summary>
    ''' Rebuilds a WLK file from all rows in three passes: lay out the offsets, write the header and
    ''' fixed-size records, then append the audio, names and paths. The header is 12 bytes for
    ''' WLKF0200 and 2 otherwise. Each record is 0x22 bytes with names, 0x16 without names, and 0x0E
    ''' in the short form.
    ''' </summary>
    Private Sub btnWLK保存_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnWLK保存.Click

        Dim strFLE As String = ""
        Dim bytWVE As Byte() = New Byte(0) {}
        Dim bytOUT As Byte() = New Byte(0) {}

        If FILE_DLG(Me, strFLE, "WAVE LINKファイル(*.wlk)|*.wlk", False) = False Then Exit Sub

        Dim bytWRK As Byte()

        Dim intWLK As Integer
        Dim intSIZ As Integer
        Dim uintSIZ As UInteger

        Dim intHED As Integer
        If chkWLKF0200.Checked Then
            intHED = 12
            If chkファイル名.Checked Then
                intSIZ = &H22
            Else
                intSIZ = &H16
            End If
        Else
            intHED = 2
            intSIZ = &HE
        End If

        ' Audio starts right after the records. For example, WLKF0200 with names and 3 rows gives
        ' 12 + 34 × 3 = 114, so row 0's audio sits at 114 and row 1's at 114 plus row 0's size.
        intWLK = intHED + (intSIZ * (lstTTL.Items.Count))


        uintSIZ = intWLK

        For intLOP As Integer = 0 To lstTTL.Items.Count - 1
            With lstTTL.Items(intLOP)

                ' WAVE新位置 holds the output offset, which leaves WAVE位置 as the bytOLD offset the
                ' copy step still needs.
                .SubItems(enm項目.WAVE新位置).Text = CStr(uintSIZ)
                uintSIZ += Val(.SubItems(enm項目.WAVEサイズ).Text)

            End With
        Next

        ' Names follow all of the audio, and paths follow all of the names. Every row gets a パス位置
        ' even when paths are off; in that case uintSIZ does not grow and the path length field
        ' stays zero.
        If chkWLKF0200.Checked And chkファイル名.Checked Then

            For intLOP As Integer = 0 To lstTTL.Items.Count - 1
                With lstTTL.Items(intLOP)

                    .SubItems(enm項目.ファイル名位置).Text = CStr(uintSIZ)
                    uintSIZ += Val(.SubItems(enm項目.ファイル名長さ).Text)


                End With
            Next

            For intLOP As Integer = 0 To lstTTL.Items.Count - 1
                With lstTTL.Items(intLOP)
                    .SubItems(enm項目.パス位置).Text = CStr(uintSIZ)
                    If chkパス.Checked Then
                        uintSIZ += Val(.SubItems(enm項目.パス長さ).Text)
                    End If
                End With
            Next

        End If

        '-------------------------------
        ReDim bytWVE(uintSIZ - 1)

        ' The long-form header holds the 8-character tag, the row count as a UInt16 at offset 8,
        ' and 3 at offset 10 when names are stored, which is the value WLK読み込み tests for. The
        ' short form stores the count minus one in its two bytes, and WLK読み込み adds the one back.
        If chkWLKF0200.Checked Then
            bytWVE(0) = Asc("W")
            bytWVE(1) = Asc("L")
            bytWVE(2) = Asc("K")
            bytWVE(3) = Asc("F")
            bytWVE(4) = Asc("0")
            bytWVE(5) = Asc("2")
            bytWVE(6) = Asc("0")
            bytWVE(7) = Asc("0")
            bytWRK = BitConverter.GetBytes(CType(lstTTL.Items.Count, UInt16))
            bytWVE(8) = bytWRK(0)
            bytWVE(9) = bytWRK(1)

            If chkファイル名.Checked Then
                bytWVE(10) = 3
                bytWVE(11) = 0
            Else
                bytWVE(10) = 0
                bytWVE(11) = 0
            End If

        Else
            bytWRK = BitConverter.GetBytes(CType(lstTTL.Items.Count - 1, UInt16))
            bytWVE(0) = bytWRK(0)
            bytWVE(1) = bytWRK(1)
        End If
        '-------

        For intLOP As Integer = 0 To lstTTL.Items.Count - 1

            排他ループ結合(bytWVE(intHED + (intLOP * intSIZ) + 1), lstTTL.Items(intLOP))

            ' Record fields, measured from the record start: +0 priority, +1 the flag byte from
            ' 排他ループ結合, +2 audio offset, +6 audio size, +0x0A sample rate. The long form adds
            ' volume at +0x0E and pan at +0x12 as Int32. With names it also adds the name offset
            ' at +0x16, name length (UInt16) at +0x1A, path offset at +0x1C and path length
            ' (UInt16) at +0x20.
            With lstTTL.Items(intLOP)

                ' The priority must fit in one byte, since Val's Double result is narrowed to Byte
                ' here.
                bytWVE(intHED + (intLOP * intSIZ) + 0) = Val(.SubItems(enm項目.優先度).Text) '優先度

                bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.WAVE新位置).Text, UInteger))
                bytWVE(intHED + (intLOP * intSIZ) + 2) = bytWRK(0)
                bytWVE(intHED + (intLOP * intSIZ) + 3) = bytWRK(1)
                bytWVE(intHED + (intLOP * intSIZ) + 4) = bytWRK(2)
                bytWVE(intHED + (intLOP * intSIZ) + 5) = bytWRK(3)

                bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.WAVEサイズ).Text, UInteger))
                bytWVE(intHED + (intLOP * intSIZ) + 6) = bytWRK(0)
                bytWVE(intHED + (intLOP * intSIZ) + 7) = bytWRK(1)
                bytWVE(intHED + (intLOP * intSIZ) + 8) = bytWRK(2)
                bytWVE(intHED + (intLOP * intSIZ) + 9) = bytWRK(3)

                'サンプリングレートを設定する
                bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.周波数).Text, UInteger))

                bytWVE(intHED + (intLOP * intSIZ) + &HA) = bytWRK(0)
                bytWVE(intHED + (intLOP * intSIZ) + &HB) = bytWRK(1)
                bytWVE(intHED + (intLOP * intSIZ) + &HC) = bytWRK(2)
                bytWVE(intHED + (intLOP * intSIZ) + &HD) = bytWRK(3)

                If chkWLKF0200.Checked Then
                    bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.音量).Text, Int32))

                    bytWVE(intHED + (intLOP * intSIZ) + &HE) = bytWRK(0)
                    bytWVE(intHED + (intLOP * intSIZ) + &HF) = bytWRK(1)
                    bytWVE(intHED + (intLOP * intSIZ) + &H10) = bytWRK(2)
                    bytWVE(intHED + (intLOP * intSIZ) + &H11) = bytWRK(3)

                    bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.パン).Text, Int32))

                    bytWVE(intHED + (intLOP * intSIZ) + &H12) = bytWRK(0)
                    bytWVE(intHED + (intLOP * intSIZ) + &H13) = bytWRK(1)
                    bytWVE(intHED + (intLOP * intSIZ) + &H14) = bytWRK(2)
                    bytWVE(intHED + (intLOP * intSIZ) + &H15) = bytWRK(3)

                End If

                If chkWLKF0200.Checked And chkファイル名.Checked Then
                    bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.ファイル名位置).Text, UInteger))
                    bytWVE(intHED + (intLOP * intSIZ) + &H16) = bytWRK(0)
                    bytWVE(intHED + (intLOP * intSIZ) + &H17) = bytWRK(1)
                    bytWVE(intHED + (intLOP * intSIZ) + &H18) = bytWRK(2)
                    bytWVE(intHED + (intLOP * intSIZ) + &H19) = bytWRK(3)

                    bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.ファイル名長さ).Text, UInt16))
                    bytWVE(intHED + (intLOP * intSIZ) + &H1A) = bytWRK(0)
                    bytWVE(intHED + (intLOP * intSIZ) + &H1B) = bytWRK(1)

                    bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.パス位置).Text, UInteger))
                    bytWVE(intHED + (intLOP * intSIZ) + &H1C) = bytWRK(0)
                    bytWVE(intHED + (intLOP * intSIZ) + &H1D) = bytWRK(1)
                    bytWVE(intHED + (intLOP * intSIZ) + &H1E) = bytWRK(2)
                    bytWVE(intHED + (intLOP * intSIZ) + &H1F) = bytWRK(3)

                    If chkパス.Checked Then

                        bytWRK = BitConverter.GetBytes(CType(.SubItems(enm項目.パス長さ).Text, UInt16))
                        bytWVE(intHED + (intLOP * intSIZ) + &H20) = bytWRK(0)
                        bytWVE(intHED + (intLOP * intSIZ) + &H21) = bytWRK(1)

                    End If

                End If


            End With

        Next

        'WAVEデータを繋げる
        For intLOP As Integer = 0 To lstTTL.Items.Count - 1

            With lstTTL.Items(intLOP)

                ' Archive rows copy from bytOLD at their old offset. File rows re-read their .wav
                ' from the stored path and copy from enmWAV.DAT_POS, so that file must still exist
                ' with the same data size.
                If CType(.SubItems(enm項目.WLK).Text, Boolean) = True Then
                    Buffer.BlockCopy(bytOLD, CType(Val(.SubItems(enm項目.WAVE位置).Text), Integer), bytWVE, CType(Val(.SubItems(enm項目.WAVE新位置).Text), Integer), CType(Val(.SubItems(enm項目.WAVEサイズ).Text), Integer))
                Else
                    バイナリ読込(.SubItems(enm項目.パス).Text, bytOUT)
                    Buffer.BlockCopy(bytOUT, enmWAV.DAT_POS, bytWVE, CType(Val(.SubItems(enm項目.WAVE新位置).Text), Integer), CType(Val(.SubItems(enm項目.WAVEサイズ).Text), Integer))
                End If

            End With


        Next

        'ファイル名を連結
        If chkWLKF0200.Checked And chkファイル名.Checked Then

            For intLOP As Integer = 0 To lstTTL.Items.Count - 1

                With lstTTL.Items(intLOP)
                    ' Names are encoded as Shift_JIS and copied for exactly the recorded length,
                    ' so that length must equal the encoded byte count.
                    bytWRK = CHAR_BYTE(.SubItems(enm項目.ファイル名).Text, "Shift_JIS")
                    Buffer.BlockCopy(bytWRK, 0, bytWVE, CType(Val(.SubItems(enm項目.ファイル名位置).Text), Integer), CType(Val(.SubItems(enm項目.ファイル名長さ).Text), Integer))
                End With

            Next
        End If

        'パスを連結
        If chkWLKF0200.Checked And chkファイル名.Checked And chkパス.Checked Then
            ' Paths are written only when all three boxes are checked, which matches the space
            ' reserved in the layout pass.
            For intLOP As Integer = 0 To lstTTL.Items.Count - 1

                With lstTTL.Items(intLOP)
                    bytWRK = CHAR_BYTE(.SubItems(enm項目.パス).Text, "Shift_JIS")
                    Buffer.BlockCopy(bytWRK, 0, bytWVE, CType(Val(.SubItems(enm項目.パス位置).Text), Integer), CType(Val(.SubItems(enm項目.パス長さ).Text), Integer))
                End With

            Next
        End If

        バイナリ書込(strFLE, bytWVE, 0)

        Beep()

    End Sub
    ''' <summary>
    ''' Returns the form to its empty state. With bolOLD False, WAV export is refused until another
    ''' archive loads.
    ''' </summary>
    Private Sub btnクリア_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnクリア.Click

        txtWLK.Text = ""
        リストクリア()
        bolOLD = False

    End Sub
    Private Sub リストクリア()

        lstTTL.BeginUpdate()
        lstTTL.Items.Clear()
        lstTTL.EndUpdate()

    End Sub
    ''' <summary>
    ''' Loads the archive named in txtWLK into bytOLD and turns each record into a row marked WLK
    ''' "True". If the first 8 bytes read "WLKF0200", the count is at offset 8 and a name flag of 3
    ''' is at offset 10. Anything else is the short form, whose first UInt16 is the count minus one.
    ''' The check boxes are set to the detected form, so a later save writes the same layout.
    ''' </summary>
    Private Sub WLK読み込み()

        リストクリア()

        bytOLD = New Byte(0) {}
        Dim bytWRK As Byte() = New Byte(7) {}

        bolOLD = バイナリ読込(txtWLK.Text, bytOLD)

        ' If the read fails, the list stays empty and bolOLD stays False.
        If bolOLD = False Then Exit Sub

        Buffer.BlockCopy(bytOLD, 0, bytWRK, 0, 8)

        Dim intREC As Integer

        Dim bolWLK As Boolean
        Dim usnALL As UShort

        Dim bolNAM As Boolean

        If BYTE_CHAR(bytWRK, "Shift_JIS") = "WLKF0200" Then

            bolWLK = True
            usnALL = BitConverter.ToUInt16(bytOLD, 8)
            If (BitConverter.ToUInt16(bytOLD, 10)) = 3 Then
                bolNAM = True
            End If
        Else
            ' The short form stores the count minus one, so a stored 0 means one record.
            usnALL = BitConverter.ToUInt16(bytOLD, 0) + 1
        End If


        chkWLKF0200.Checked = bolWLK
        chkファイル名.Checked = bolNAM
        chkパス.Checked = False

        For intLOP As Integer = 0 To usnALL - 1

            ' Record offsets mirror btnWLK保存_Click. Row n starts at 12 + n × 0x22 with names, 12 +
            ' n × 0x16 in the long form without names, and 2 + n × 0x0E in the short form. For
            ' example, row 2 with names starts at 80.
            If bolNAM Then
                intREC = intLOP * &H22 + 12
            Else
                If bolWLK Then
                    intREC = intLOP * &H16 + 12
                Else
                    intREC = intLOP * &HE + 2
                End If
            End If

            Dim objLST As New ListViewItem

            For intCOL As Integer = 1 To enm項目.WLK Step 1
                objLST.SubItems.Add("")
            Next
            排他ループ分解(bytOLD(intREC + 1), objLST)

            With objLST

                .SubItems(enm項目.番号).Text = intLOP '番号

                .SubItems(enm項目.WAVE位置).Text = BitConverter.ToUInt32(bytOLD, intREC + 2) 'WAVE位置
                .SubItems(enm項目.WAVEサイズ).Text = BitConverter.ToUInt32(bytOLD, intREC + 2 + 4) 'WAVEサイズ

                .SubItems(enm項目.周波数).Text = BitConverter.ToUInt32(bytOLD, intREC + 2 + 8) '周波数

                .SubItems(enm項目.WLK).Text = "True" 'WLK

                If bolWLK Then

                    .SubItems(enm項目.優先度).Text = bytOLD(intREC) '優先順位
                    .SubItems(enm項目.音量).Text = BitConverter.ToInt32(bytOLD, intREC + 2 + 12) '音量
                    .SubItems(enm項目.パン).Text = BitConverter.ToInt32(bytOLD, intREC + 2 + 16) 'パン

                    If bolNAM Then

                        ' Offsets +2+20 through +2+30 are the name offset (+0x16), name length
                        ' (+0x1A), path offset (+0x1C) and path length (+0x20), the same fields
                        ' the save writes.
                        Dim usnFIL As UShort
                        usnFIL = BitConverter.ToUInt16(bytOLD, intREC + 2 + 24)
                        ReDim bytWRK(usnFIL - 1)
                        Dim intPOS As Integer
                        intPOS = BitConverter.ToUInt32(bytOLD, intREC + 2 + 20)
                        Buffer.BlockCopy(bytOLD, intPOS, bytWRK, 0, usnFIL)

                        .SubItems(enm項目.ファイル名).Text = BYTE_CHAR(bytWRK, "Shift_JIS") 'ファイル名

                        .SubItems(enm項目.ファイル名長さ).Text = CStr(usnFIL) ' ファイル名長さ

                        usnFIL = BitConverter.ToUInt16(bytOLD, intREC + 2 + 30) ' パス長さ
                        ' A zero path length leaves the path empty. chkパス follows row 0 alone, so
                        ' the whole archive counts as having paths if its first row has one.
                        If usnFIL > 0 Then
                            ReDim bytWRK(usnFIL - 1)
                            intPOS = BitConverter.ToUInt32(bytOLD, intREC + 2 + 26)
                            Buffer.BlockCopy(bytOLD, intPOS, bytWRK, 0, usnFIL)
                            .SubItems(enm項目.パス).Text = BYTE_CHAR(bytWRK, "Shift_JIS")  'パス
                            If intLOP = 0 Then
                                chkパス.Checked = True
                            End If
                        End If

                        .SubItems(enm項目.パス長さ).Text = CStr(usnFIL) ' パス長さ
                    Else
                        ' Records without stored names get a placeholder label, and its byte
                        ' length is kept so that a later save with names has bytes to write.
                        .SubItems(enm項目.ファイル名).Text = "No Label Data"

                        .SubItems(enm項目.ファイル名長さ).Text = CStr(LenB(.SubItems(enm項目.ファイル名).Text))

                        .SubItems(enm項目.パス長さ).Text = "0" ' パス長さ
                    End If
                Else
                    ' Short-form records carry no priority, volume or pan, so those fields default
                    ' to 0.
                    .SubItems(enm項目.優先度).Text = "0" '優先順位
                    .SubItems(enm項目.音量).Text = "0" '音量
                    .SubItems(enm項目.パン).Text = "0" 'パン
                    .SubItems(enm項目.ファイル名).Text = "No Label Data"
                    .SubItems(enm項目.ファイル名長さ).Text = CStr(LenB(.SubItems(enm項目.ファイル名).Text))
                    .SubItems(enm項目.パス長さ).Text = "0" ' パス長さ
                End If

            End With

            ' Each row is inserted at its record index, which is always the end of the list
            ' because the list was cleared first.
            lstTTL.BeginUpdate()

            ' 行追加
            lstTTL.Items.Insert(intLOP, objLST)

            lstTTL.EndUpdate()

            状態設定(intLOP)

        Next

        If lstTTL.Items.Count = 0 Then Exit Sub

        lstTTL.Items(0).Selected = True
        lstTTL.Items(0).EnsureVisible()


    End Sub
    ''' <summary>
    ''' Decodes a record's flag byte: 0x80 marks 16 bits, 0x40 two channels, 0x20 loop and 0x01
    ''' exclusive play. For example, 225 (0xE1) has a high nibble of 224, so it is 16 bits, and it
    ''' is stereo because it is at least 192; bits 1 and 32 set both flags. A byte with its 0x10 bit
    ''' set matches neither case and leaves the bits and channels columns empty.
    ''' </summary>
    Private Sub 排他ループ分解(ByVal bytDAT As Byte, ByVal objLST As ListViewItem)
        With objLST

            Select Case bytDAT And 240
                Case 0, 32, 64, 96
                    .SubItems(enm項目.ビット).Text = 8 ' ビット
                    If bytDAT >= 64 Then ' ステレオ
                        .SubItems(enm項目.チャンネル数).Text = 2 ' チャンネル数
                    Else
                        .SubItems(enm項目.チャンネル数).Text = 1 ' チャンネル数
                    End If
                Case 128, 160, 192, 224
                    .SubItems(enm項目.ビット).Text = 16 ' ビット
                    If bytDAT >= 192 Then ' ステレオ
                        .SubItems(enm項目.チャンネル数).Text = 2 ' チャンネル数
                    Else
                        .SubItems(enm項目.チャンネル数).Text = 1 ' チャンネル数
                    End If
            End Select

            ' Text receives "True" or "False", the form CType reads back elsewhere.
            .SubItems(enm項目.排他再生).Text = CType(bytDAT And 1, Boolean)
            .SubItems(enm項目.ループ再生).Text = CType(bytDAT And 32, Boolean)


        End With


    End Sub
    ''' <summary>
    ''' The inverse of 排他ループ分解, written into the record byte in place. For 8 bits mono nothing is
    ''' assigned, so the result relies on the byte still being 0 from the fresh ReDim before the
    ''' flags are added. For example, 8 bits stereo with loop gives 0x40 + 32 = 96.
    ''' </summary>
    Private Sub 排他ループ結合(ByRef bytDAT As Byte, ByVal objLST As ListViewItem)

        With objLST

            If .SubItems(enm項目.ビット).Text = "16" Then
                If .SubItems(enm項目.チャンネル数).Text = "2" Then
                    bytDAT = &HC0
                Else
                    bytDAT = &H80
                End If
            Else
                If .SubItems(enm項目.チャンネル数).Text = "2" Then
                    bytDAT = &H40
                End If
            End If

            If CType(.SubItems(enm項目.排他再生).Text, Boolean) Then
                bytDAT += 1
            End If
            If CType(.SubItems(enm項目.ループ再生).Text, Boolean) Then
                bytDAT += 32
            End If


        End With

    End Sub
    Private Sub txtパン_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtパン.TextChanged

        ' Values outside the trackbar's range are not stored. Val reads only leading digits, so
        ' "12abc" passes the check as 12, but the raw text is what goes into the row.
        If Val(txtパン.Text) < trkパン.Minimum Or Val(txtパン.Text) > trkパン.Maximum Then
            Exit Sub
        End If

        trkパン.Value = CType(Val(Me.txtパン.Text), Integer)
        選択行設定(enm項目.パン, Me.txtパン.Text)

    End Sub
    Private Sub txt音量_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt音量.TextChanged

        If Val(Me.txt音量.Text) < trk音量.Minimum Or Val(Me.txt音量.Text) > trk音量.Maximum Then
            Exit Sub
        End If

        trk音量.Value = CType(Val(Me.txt音量.Text), Integer)
        選択行設定(enm項目.音量, Me.txt音量.Text)

    End Sub
    Private Sub txt周波数_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt周波数.TextChanged

        If Val(Me.txt周波数.Text) < trk周波数.Minimum Or Val(Me.txt周波数.Text) > trk周波数.Maximum Then
            Exit Sub
        End If


        trk周波数.Value = CType(Val(Me.txt周波数.Text), Integer)
        選択行設定(enm項目.周波数, Me.txt周波数.Text)


    End Sub
    Private Sub txt優先度_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txt優先度.TextChanged

        If Val(Me.txt優先度.Text) < trk優先度.Minimum Or Val(Me.txt優先度.Text) > trk優先度.Maximum Then
            Exit Sub
        End If

        trk優先度.Value = CType(Val(Me.txt優先度.Text), Integer)
        選択行設定(enm項目.優先度, Me.txt優先度.Text)

    End Sub


    ''' <summary>
    ''' The trackbar and text box update each other. Setting the text runs its handler, which sets
    ''' the same Value back; that raises no further ValueChanged, so the exchange ends after one
    ''' round.
    ''' </summary>
    Private Sub trkパン_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trkパン.ValueChanged
        Me.txtパン.Text = Me.trkパン.Value
        選択行設定(enm項目.パン, Me.txtパン.Text)
    End Sub
    Private Sub trk音量_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trk音量.ValueChanged
        Me.txt音量.Text = Me.trk音量.Value
        選択行設定(enm項目.音量, Me.txt音量.Text)
    End Sub
    Private Sub trk周波数_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trk周波数.ValueChanged
        Me.txt周波数.Text = Me.trk周波数.Value
        選択行設定(enm項目.周波数, Me.txt周波数.Text)
    End Sub
    Private Sub trk優先度_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles trk優先度.ValueChanged
        Me.txt優先度.Text = Me.trk優先度.Value
        選択行設定(enm項目.優先度, Me.txt優先度.Text)
    End Sub
    ''' <summary>
    ''' Check boxes store "True" or "False", the text that 状態設定 and the save routines parse.
    ''' </summary>
    Private Sub chkループ_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkループ.CheckedChanged
        選択行設定(enm項目.ループ再生, CStr(Me.chkループ.Checked))
    End Sub
    Private Sub chk排他_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chk排他.CheckedChanged
        選択行設定(enm項目.排他再生, CStr(Me.chk排他.Checked))
    End Sub
    ''' <summary>
    ''' Writes one column of the selected row and refreshes that row's 状態 text. It does nothing when
    ''' no row is selected, so the editors can be moved while the list is empty.
    ''' </summary>
    Private Sub 選択行設定(ByVal intCOL As enm項目, ByVal strWRK As String)
        Dim intROW As Integer = 選択行(False)

        If intROW = -1 Then Exit Sub

        lstTTL.Items(intROW).SubItems(intCOL).Text = strWRK

        状態設定(intROW)
    End Sub

End Class
