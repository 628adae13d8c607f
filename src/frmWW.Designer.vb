<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmWW
    Inherits System.Windows.Forms.Form

    'フォームがコンポーネントの一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmWW))
        Me.lstTTL = New System.Windows.Forms.ListView()
        Me.ColumnHeader1 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader2 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader3 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader4 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader5 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader6 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader7 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader8 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader9 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader10 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader11 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader12 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader13 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader14 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader15 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader16 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader17 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader18 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader19 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader20 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.ColumnHeader21 = CType(New System.Windows.Forms.ColumnHeader(), System.Windows.Forms.ColumnHeader)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.txtWLK = New System.Windows.Forms.TextBox()
        Me.btnWLK = New System.Windows.Forms.Button()
        Me.chk排他 = New System.Windows.Forms.CheckBox()
        Me.chkループ = New System.Windows.Forms.CheckBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.trk優先度 = New System.Windows.Forms.TrackBar()
        Me.txt優先度 = New System.Windows.Forms.TextBox()
        Me.Label7 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.trk周波数 = New System.Windows.Forms.TrackBar()
        Me.txt周波数 = New System.Windows.Forms.TextBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.trkパン = New System.Windows.Forms.TrackBar()
        Me.txtパン = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.txt音量 = New System.Windows.Forms.TextBox()
        Me.trk音量 = New System.Windows.Forms.TrackBar()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnWLK保存 = New System.Windows.Forms.Button()
        Me.btnWAV保存 = New System.Windows.Forms.Button()
        Me.chkファイル名 = New System.Windows.Forms.CheckBox()
        Me.chkパス = New System.Windows.Forms.CheckBox()
        Me.chkWLKF0200 = New System.Windows.Forms.CheckBox()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnクリア = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.chkソート = New System.Windows.Forms.CheckBox()
        Me.GroupBox1.SuspendLayout()
        CType(Me.trk優先度, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trk周波数, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trkパン, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.trk音量, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'lstTTL
        '
        Me.lstTTL.Activation = System.Windows.Forms.ItemActivation.OneClick
        Me.lstTTL.AllowDrop = True
        Me.lstTTL.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader18, Me.ColumnHeader19, Me.ColumnHeader20, Me.ColumnHeader21})
        Me.lstTTL.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.lstTTL.FullRowSelect = True
        Me.lstTTL.HideSelection = False
        Me.lstTTL.LabelEdit = True
        Me.lstTTL.Location = New System.Drawing.Point(6, 18)
        Me.lstTTL.MultiSelect = False
        Me.lstTTL.Name = "lstTTL"
        Me.lstTTL.Size = New System.Drawing.Size(301, 381)
        Me.lstTTL.TabIndex = 4
        Me.lstTTL.UseCompatibleStateImageBehavior = False
        Me.lstTTL.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ソート"
        Me.ColumnHeader1.Width = 0
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "番号"
        Me.ColumnHeader2.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader2.Width = 39
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "状態"
        Me.ColumnHeader3.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader3.Width = 54
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ファイル名"
        Me.ColumnHeader4.Width = 196
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "パス"
        Me.ColumnHeader5.Width = 281
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "ビット"
        Me.ColumnHeader6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader6.Width = 55
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "チャンネル数"
        Me.ColumnHeader7.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader7.Width = 90
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "排他再生"
        Me.ColumnHeader8.Width = 65
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "ループ再生"
        Me.ColumnHeader9.Width = 90
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "音量"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "パン"
        Me.ColumnHeader11.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "周波数"
        Me.ColumnHeader12.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader12.Width = 66
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "優先順位"
        Me.ColumnHeader13.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader13.Width = 66
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "WAVE位置"
        Me.ColumnHeader14.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader14.Width = 70
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "WAVEサイズ"
        Me.ColumnHeader15.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader15.Width = 80
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "ファイル名位置"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader16.Width = 100
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "ファイル名長さ"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader17.Width = 100
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "パス位置"
        Me.ColumnHeader18.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader18.Width = 70
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "パス長さ"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader19.Width = 70
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "WAVE新位置"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Right
        Me.ColumnHeader20.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "WLK"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(12, 9)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(73, 12)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "WLKファイル名"
        '
        'txtWLK
        '
        Me.txtWLK.AllowDrop = True
        Me.txtWLK.Location = New System.Drawing.Point(12, 24)
        Me.txtWLK.Name = "txtWLK"
        Me.txtWLK.Size = New System.Drawing.Size(538, 19)
        Me.txtWLK.TabIndex = 7
        '
        'btnWLK
        '
        Me.btnWLK.Location = New System.Drawing.Point(556, 24)
        Me.btnWLK.Name = "btnWLK"
        Me.btnWLK.Size = New System.Drawing.Size(21, 19)
        Me.btnWLK.TabIndex = 8
        Me.btnWLK.Tag = ""
        Me.btnWLK.Text = "..."
        Me.btnWLK.UseVisualStyleBackColor = True
        '
        'chk排他
        '
        Me.chk排他.AutoSize = True
        Me.chk排他.Location = New System.Drawing.Point(11, 18)
        Me.chk排他.Name = "chk排他"
        Me.chk排他.Size = New System.Drawing.Size(72, 16)
        Me.chk排他.TabIndex = 9
        Me.chk排他.Text = "排他再生"
        Me.chk排他.UseVisualStyleBackColor = True
        '
        'chkループ
        '
        Me.chkループ.AutoSize = True
        Me.chkループ.Location = New System.Drawing.Point(11, 40)
        Me.chkループ.Name = "chkループ"
        Me.chkループ.Size = New System.Drawing.Size(77, 16)
        Me.chkループ.TabIndex = 10
        Me.chkループ.Text = "ループ再生"
        Me.chkループ.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.trk優先度)
        Me.GroupBox1.Controls.Add(Me.txt優先度)
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.trk周波数)
        Me.GroupBox1.Controls.Add(Me.txt周波数)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.trkパン)
        Me.GroupBox1.Controls.Add(Me.txtパン)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txt音量)
        Me.GroupBox1.Controls.Add(Me.trk音量)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.chk排他)
        Me.GroupBox1.Controls.Add(Me.chkループ)
        Me.GroupBox1.Location = New System.Drawing.Point(331, 49)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(246, 289)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "WAVEデータ設定情報"
        '
        'trk優先度
        '
        Me.trk優先度.AutoSize = False
        Me.trk優先度.Location = New System.Drawing.Point(6, 255)
        Me.trk優先度.Maximum = 255
        Me.trk優先度.Name = "trk優先度"
        Me.trk優先度.Size = New System.Drawing.Size(234, 25)
        Me.trk優先度.TabIndex = 23
        '
        'txt優先度
        '
        Me.txt優先度.Location = New System.Drawing.Point(56, 230)
        Me.txt優先度.Name = "txt優先度"
        Me.txt優先度.Size = New System.Drawing.Size(99, 19)
        Me.txt優先度.TabIndex = 22
        Me.txt優先度.Text = "0"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(9, 233)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(41, 12)
        Me.Label7.TabIndex = 21
        Me.Label7.Text = "優先度"
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(161, 197)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(18, 12)
        Me.Label5.TabIndex = 20
        Me.Label5.Text = "Hz"
        '
        'trk周波数
        '
        Me.trk周波数.AutoSize = False
        Me.trk周波数.Location = New System.Drawing.Point(6, 199)
        Me.trk周波数.Maximum = 88200
        Me.trk周波数.Minimum = 100
        Me.trk周波数.Name = "trk周波数"
        Me.trk周波数.Size = New System.Drawing.Size(234, 25)
        Me.trk周波数.TabIndex = 19
        Me.trk周波数.Value = 100
        '
        'txt周波数
        '
        Me.txt周波数.Location = New System.Drawing.Point(56, 174)
        Me.txt周波数.Name = "txt周波数"
        Me.txt周波数.Size = New System.Drawing.Size(99, 19)
        Me.txt周波数.TabIndex = 18
        Me.txt周波数.Text = "100"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(9, 177)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(41, 12)
        Me.Label4.TabIndex = 17
        Me.Label4.Text = "周波数"
        '
        'trkパン
        '
        Me.trkパン.AutoSize = False
        Me.trkパン.Location = New System.Drawing.Point(6, 143)
        Me.trkパン.Maximum = 10000
        Me.trkパン.Minimum = -10000
        Me.trkパン.Name = "trkパン"
        Me.trkパン.Size = New System.Drawing.Size(234, 25)
        Me.trkパン.TabIndex = 16
        '
        'txtパン
        '
        Me.txtパン.Location = New System.Drawing.Point(56, 118)
        Me.txtパン.Name = "txtパン"
        Me.txtパン.Size = New System.Drawing.Size(99, 19)
        Me.txtパン.TabIndex = 15
        Me.txtパン.Text = "0"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(9, 121)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(24, 12)
        Me.Label3.TabIndex = 14
        Me.Label3.Text = "パン"
        '
        'txt音量
        '
        Me.txt音量.Location = New System.Drawing.Point(56, 62)
        Me.txt音量.Name = "txt音量"
        Me.txt音量.Size = New System.Drawing.Size(99, 19)
        Me.txt音量.TabIndex = 13
        Me.txt音量.Text = "0"
        '
        'trk音量
        '
        Me.trk音量.AutoSize = False
        Me.trk音量.Location = New System.Drawing.Point(6, 87)
        Me.trk音量.Maximum = 0
        Me.trk音量.Minimum = -10000
        Me.trk音量.Name = "trk音量"
        Me.trk音量.Size = New System.Drawing.Size(234, 25)
        Me.trk音量.TabIndex = 12
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(9, 65)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(29, 12)
        Me.Label1.TabIndex = 11
        Me.Label1.Text = "音量"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lstTTL)
        Me.GroupBox2.Location = New System.Drawing.Point(12, 49)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(313, 405)
        Me.GroupBox2.TabIndex = 12
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "WAVファイル・リンクリスト"
        '
        'btnWLK保存
        '
        Me.btnWLK保存.Location = New System.Drawing.Point(12, 460)
        Me.btnWLK保存.Name = "btnWLK保存"
        Me.btnWLK保存.Size = New System.Drawing.Size(107, 23)
        Me.btnWLK保存.TabIndex = 13
        Me.btnWLK保存.Text = "WLK保存"
        Me.btnWLK保存.UseVisualStyleBackColor = True
        '
        'btnWAV保存
        '
        Me.btnWAV保存.Location = New System.Drawing.Point(125, 460)
        Me.btnWAV保存.Name = "btnWAV保存"
        Me.btnWAV保存.Size = New System.Drawing.Size(107, 23)
        Me.btnWAV保存.TabIndex = 14
        Me.btnWAV保存.Text = "一括WAVE保存"
        Me.btnWAV保存.UseVisualStyleBackColor = True
        '
        'chkファイル名
        '
        Me.chkファイル名.AutoSize = True
        Me.chkファイル名.Location = New System.Drawing.Point(11, 40)
        Me.chkファイル名.Name = "chkファイル名"
        Me.chkファイル名.Size = New System.Drawing.Size(94, 16)
        Me.chkファイル名.TabIndex = 15
        Me.chkファイル名.Text = "ファイル名保存"
        Me.chkファイル名.UseVisualStyleBackColor = True
        '
        'chkパス
        '
        Me.chkパス.AutoSize = True
        Me.chkパス.Location = New System.Drawing.Point(142, 40)
        Me.chkパス.Name = "chkパス"
        Me.chkパス.Size = New System.Drawing.Size(67, 16)
        Me.chkパス.TabIndex = 16
        Me.chkパス.Text = "パス保存"
        Me.chkパス.UseVisualStyleBackColor = True
        '
        'chkWLKF0200
        '
        Me.chkWLKF0200.AutoSize = True
        Me.chkWLKF0200.Checked = True
        Me.chkWLKF0200.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkWLKF0200.Location = New System.Drawing.Point(11, 18)
        Me.chkWLKF0200.Name = "chkWLKF0200"
        Me.chkWLKF0200.Size = New System.Drawing.Size(127, 16)
        Me.chkWLKF0200.TabIndex = 17
        Me.chkWLKF0200.Text = "WLKF0200フォーマット"
        Me.chkWLKF0200.UseVisualStyleBackColor = True
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkファイル名)
        Me.GroupBox3.Controls.Add(Me.chkパス)
        Me.GroupBox3.Controls.Add(Me.chkWLKF0200)
        Me.GroupBox3.Location = New System.Drawing.Point(331, 344)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(247, 63)
        Me.GroupBox3.TabIndex = 5
        Me.GroupBox3.TabStop = False
        '
        'btnクリア
        '
        Me.btnクリア.Location = New System.Drawing.Point(470, 460)
        Me.btnクリア.Name = "btnクリア"
        Me.btnクリア.Size = New System.Drawing.Size(107, 23)
        Me.btnクリア.TabIndex = 15
        Me.btnクリア.Text = "クリア"
        Me.btnクリア.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.chkソート)
        Me.GroupBox4.Location = New System.Drawing.Point(333, 413)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(244, 41)
        Me.GroupBox4.TabIndex = 16
        Me.GroupBox4.TabStop = False
        '
        'chkソート
        '
        Me.chkソート.AutoSize = True
        Me.chkソート.Checked = True
        Me.chkソート.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkソート.Location = New System.Drawing.Point(9, 16)
        Me.chkソート.Name = "chkソート"
        Me.chkソート.Size = New System.Drawing.Size(223, 16)
        Me.chkソート.TabIndex = 18
        Me.chkソート.Text = "ドロップしたWAVEファイルを名前順にソート"
        Me.chkソート.UseVisualStyleBackColor = True
        '
        'frmWW
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(592, 495)
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.btnクリア)
        Me.Controls.Add(Me.btnWAV保存)
        Me.Controls.Add(Me.btnWLK保存)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.btnWLK)
        Me.Controls.Add(Me.txtWLK)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.GroupBox3)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmWW"
        Me.Text = "WAV2WLK2"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        CType(Me.trk優先度, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trk周波数, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trkパン, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.trk音量, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents lstTTL As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtWLK As System.Windows.Forms.TextBox
    Friend WithEvents btnWLK As System.Windows.Forms.Button
    Friend WithEvents chk排他 As System.Windows.Forms.CheckBox
    Friend WithEvents chkループ As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txt周波数 As System.Windows.Forms.TextBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents trkパン As System.Windows.Forms.TrackBar
    Friend WithEvents txtパン As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txt音量 As System.Windows.Forms.TextBox
    Friend WithEvents trk音量 As System.Windows.Forms.TrackBar
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents trk優先度 As System.Windows.Forms.TrackBar
    Friend WithEvents txt優先度 As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents trk周波数 As System.Windows.Forms.TrackBar
    Friend WithEvents btnWLK保存 As System.Windows.Forms.Button
    Friend WithEvents btnWAV保存 As System.Windows.Forms.Button
    Friend WithEvents chkファイル名 As System.Windows.Forms.CheckBox
    Friend WithEvents chkパス As System.Windows.Forms.CheckBox
    Friend WithEvents chkWLKF0200 As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnクリア As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents chkソート As System.Windows.Forms.CheckBox

End Class
