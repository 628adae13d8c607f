' Shared helpers for a Windows Forms tool. It provides a comparer that orders list items by their
' first element, drag-and-drop handlers that put a dropped path into a control's Text, and open,
' save and folder dialogs that remember the last folder chosen. It also has whole-file byte read
' and write routines that return False instead of throwing, and Shift_JIS string and byte
' conversions. Until a folder has been chosen, the dialogs start in the module-level strパス.
Option Strict Off
Option Explicit On

Imports VB = Microsoft.VisualBasic
Imports System.IO
Imports System.IO.Ports
Imports System.Runtime.InteropServices

Public Class ItemComparer
     Implements System.Collections.IComparer
     Private _order As SortOrder

     Public Sub New(ByVal ord As SortOrder)
          Me._order = ord
     End Sub

     Public Function Compare(ByVal objX As Object, ByVal objY As Object) As Integer _
           Implements System.Collections.IComparer.Compare

          Dim ret As Integer
          ' Items are indexed late-bound, so each compared object needs a default indexer whose
          ' element 0 converts to String; only that element decides the order.
          Dim strX As String = objX(0)
          Dim strY As String = objY(0)

          ret = String.Compare(strX, strY)

          ' Negating flips the culture-aware comparison for Descending; Ascending or None keep the
          ' ascending result.
          If Me._order = SortOrder.Descending Then ret = -ret

          Return ret

     End Function

End Class

Module modWW
Private Const strSJIS As String = "Shift_JIS"

Public Enum enm項目
     ソート
     番号
     状態
     ファイル名
     パス
     ビット
     チャンネル数
     排他再生
     ループ再生
     音量
     パン
     周波数
     優先度
     WAVE位置
     WAVEサイズ
     ファイル名位置
     ファイル名長さ
     パス位置
     パス長さ
     WAVE新位置
     WLK
End Enum
Public Enum enmWAV
     ''' <summary>
     ''' Byte offsets into a 44-byte PCM WAV header: 4 holds the RIFF size, 22 the channels, 24 the
     ''' sample rate, 28 the byte rate, 34 the bits per sample, 40 the data length, and 44 is where
     ''' samples begin.
     ''' </summary>
     SIZ_POS = &H4I
     CNL_POS = &H16I
     SMP_POS = &H18I
     SPD_POS = &H1CI
     BIT_POS = &H22I
     LEN_POS = &H28I
     DAT_POS = &H2CI
End Enum

''' <summary>
''' Sequential layout keeps the fields in declared order so the structure marshals field by field.
''' </summary>
<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
Public Structure WAVEHDR
     Dim lpData As Int32 'ポインタ
     Dim dwBufferLength As Int32
     Dim dwBytesRecorded As Int32
     Dim dwUser As Int32
     Dim dwFlags As Int32
     Dim dwLoops As Int32
     Dim lpNext As Int32
     Dim Reserved As Int32
End Structure

Private WAV_HDR As WAVEHDR

<StructLayout(LayoutKind.Sequential, CharSet:=CharSet.Auto)> _
Public Structure WAVEFORMATEX
     Dim wFormatTag As Int16
     Dim nChannels As Int16
     Dim nSamplesPerSec As Int32
     Dim nAvgBytesPerSec As Int32
     Dim nBlockAlign As Int16
     Dim wBitsPerSample As Int16
     Dim cbSize As Int16
End Structure

Private WAV_FMT As WAVEFORMATEX

Public Const strNAME As String = "WAV2WLK2"
Public strパス As String

Public Sub File_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs)

     Dim strFIL() As String = e.Data.GetData(DataFormats.FileDrop)

     ' Only the first dropped path is used; an empty list leaves Text unchanged.
     If UBound(strFIL) < 0 Then Exit Sub

     sender.Text = strFIL(0)

End Sub

''' <summary>
''' With bolFILE True only an existing file is accepted, with False only an existing folder;
''' otherwise Effect keeps its default and the drop is refused.
''' </summary>
Public Sub File_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs, _
                                                             Optional ByVal bolFILE As Boolean = True)

     If Not e.Data.GetDataPresent(DataFormats.FileDrop) Then Exit Sub

     Dim strFIL() As String = e.Data.GetData(DataFormats.FileDrop)

     If UBound(strFIL) < 0 Then Exit Sub

     If bolFILE Then
          If Not File.Exists(strFIL(0)) Then Exit Sub
     Else
          If Not Directory.Exists(strFIL(0)) Then Exit Sub
     End If

     e.Effect = DragDropEffects.Copy

End Sub

Public Function FILE_DLG(ByVal wform As System.Windows.Forms.Form, _
       ByRef strBUF As String, ByVal strFIL As String, ByVal bolOPN As Boolean) As Boolean

     Dim bolOK As Boolean
     Dim objカレント As Windows.Forms.FileDialog

     Dim strDIR As String = ""

     ' Static keeps the last chosen folder across calls and is shared by open and save dialogs,
     ' separately from DIR_DLG's own.
     Static strフォルダ As String = ""

     If bolOPN Then
          objカレント = New Windows.Forms.OpenFileDialog
     Else
          objカレント = New Windows.Forms.SaveFileDialog
     End If

     objカレント.Filter = strFIL
     objカレント.Title = "ファイル名を指定して下さい"

     If Not strフォルダ = "" Then
          objカレント.InitialDirectory = strフォルダ
     Else
          objカレント.InitialDirectory = strパス
     End If

     If objカレント.ShowDialog() = Windows.Forms.DialogResult.OK Then
          strDIR = objカレント.FileName
          bolOK = True
     End If

     objカレント.Dispose()

     ' strBUF and the remembered folder change only on OK, so a cancel leaves the caller's value
     ' as it was.
     If bolOK Then
          strBUF = strDIR
          strフォルダ = Path.GetDirectoryName(strDIR)
     End If

     Return bolOK

End Function
Public Function DIR_DLG(ByVal wform As System.Windows.Forms.Form, _
                                                             ByRef strBUF As String) As Boolean

     Dim bolOK As Boolean
     Dim dlgカレント As New Windows.Forms.FolderBrowserDialog

     Static strフォルダ As String = ""

     dlgカレント.Description = "フォルダを指定して下さい"
     dlgカレント.RootFolder = Environment.SpecialFolder.Desktop

     If Not strフォルダ = "" Then
          dlgカレント.SelectedPath = strフォルダ
     Else
          dlgカレント.SelectedPath = strパス
     End If

     If dlgカレント.ShowDialog() = Windows.Forms.DialogResult.OK Then
          strフォルダ = dlgカレント.SelectedPath
          bolOK = True
     End If

     dlgカレント.Dispose()

     If bolOK Then strBUF = strフォルダ

     Return bolOK

End Function

''' <summary>
''' ReDim to Length-1 sizes the buffer exactly, so an empty file gives ReDim(-1), an empty array.
''' Any exception returns False, possibly after bytBUF was already resized.
''' </summary>
Public Function バイナリ読込(ByVal strNAM As String, ByRef bytBUF As Byte()) As Boolean

     Dim i As Long, intEOF As Long, objFST As FileStream

     Try

          objFST = New FileStream(strNAM, FileMode.Open, FileAccess.Read)

          intEOF = objFST.Length - 1
          ReDim bytBUF(intEOF)

          For i = 0 To intEOF
               bytBUF(i) = objFST.ReadByte
          Next

          objFST.Close()
          Return True

     Catch ex As Exception

          Return False

     End Try

End Function

''' <summary>
''' lngPOS 0 creates or truncates the file; a positive offset opens an existing file and overwrites
''' in place, e.g. 4 bytes at SIZ_POS patch only the RIFF size.
''' </summary>
Public Function バイナリ書込(ByVal strNAM As String, ByVal bytBUF As Byte(), _
                                          Optional ByVal lngPOS As Long = 0) As Boolean

     Dim objFST As FileStream, enmFMD As System.IO.FileMode

     If lngPOS = 0 Then
          enmFMD = FileMode.Create
     Else
          enmFMD = FileMode.Open
     End If

     Try

          objFST = New FileStream(strNAM, enmFMD, FileAccess.Write)
          If lngPOS > 0 Then objFST.Position = lngPOS
          objFST.Write(bytBUF, 0, bytBUF.Length)
          objFST.Close()
          Return True

     Catch ex As Exception

          Return False

     End Try

End Function

Public Function CHAR_BYTE(ByVal strBUF As String, _
                      Optional ByVal strCOD As String = strSJIS) As Byte()

     Dim objCOD As System.Text.Encoding
     objCOD = System.Text.Encoding.GetEncoding(strCOD)
     Return objCOD.GetBytes(strBUF)

End Function

Public Function BYTE_CHAR(ByVal bytBUF As Byte(), _
                Optional ByVal strCOD As String = strSJIS) As String

     ' Nothing yields an empty string rather than an exception.
     If bytBUF Is Nothing Then Return ""
     Dim objCOD As System.Text.Encoding
     objCOD = System.Text.Encoding.GetEncoding(strCOD)
     Return objCOD.GetString(bytBUF)

End Function

Public Function LenB(ByVal strWRD As String) As Integer

     ' Counts bytes, not characters: "Aあ" gives 3, one for A and two for あ.
     Return System.Text.Encoding.GetEncoding(strSJIS).GetByteCount(strWRD)

End Function

End Module
