<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class Form1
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

    'Windows フォーム デザイナで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナで必要です。
    'Windows フォーム デザイナを使用して変更できます。  
    'コード エディタを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TextBox確認ファイルパス = New System.Windows.Forms.TextBox()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.TextBox確認間隔 = New System.Windows.Forms.TextBox()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.CHECK_更新されていない = New System.Windows.Forms.RadioButton()
        Me.CHECK_更新されていたら = New System.Windows.Forms.RadioButton()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.RUN_STOPandSTART = New System.Windows.Forms.RadioButton()
        Me.RUN_STOP = New System.Windows.Forms.RadioButton()
        Me.RUN_START = New System.Windows.Forms.RadioButton()
        Me.CB_自動実行 = New System.Windows.Forms.CheckBox()
        Me.止めるプログラムのタイトル = New System.Windows.Forms.TextBox()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.実行するファイルパス = New System.Windows.Forms.TextBox()
        Me.btn実行 = New System.Windows.Forms.Button()
        Me.CB_最小化 = New System.Windows.Forms.CheckBox()
        Me.Timer終了送る間隔1sec = New System.Windows.Forms.Timer(Me.components)
        Me.Timer10sec = New System.Windows.Forms.Timer(Me.components)
        Me.Timer1 = New System.Windows.Forms.Timer(Me.components)
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'TextBox確認ファイルパス
        '
        Me.TextBox確認ファイルパス.Location = New System.Drawing.Point(12, 26)
        Me.TextBox確認ファイルパス.Name = "TextBox確認ファイルパス"
        Me.TextBox確認ファイルパス.Size = New System.Drawing.Size(383, 19)
        Me.TextBox確認ファイルパス.TabIndex = 12
        Me.TextBox確認ファイルパス.Text = "C:\xxxx\xxxx.txt"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(13, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(158, 12)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "更新日時を確認するファイルパス"
        '
        'TextBox確認間隔
        '
        Me.TextBox確認間隔.Location = New System.Drawing.Point(12, 73)
        Me.TextBox確認間隔.Name = "TextBox確認間隔"
        Me.TextBox確認間隔.Size = New System.Drawing.Size(383, 19)
        Me.TextBox確認間隔.TabIndex = 14
        Me.TextBox確認間隔.Text = "360"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(13, 58)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(153, 12)
        Me.Label2.TabIndex = 15
        Me.Label2.Text = "更新日時を確認する間隔（秒）"
        '
        'CHECK_更新されていない
        '
        Me.CHECK_更新されていない.AutoSize = True
        Me.CHECK_更新されていない.Checked = True
        Me.CHECK_更新されていない.Location = New System.Drawing.Point(6, 18)
        Me.CHECK_更新されていない.Name = "CHECK_更新されていない"
        Me.CHECK_更新されていない.Size = New System.Drawing.Size(138, 16)
        Me.CHECK_更新されていない.TabIndex = 16
        Me.CHECK_更新されていない.TabStop = True
        Me.CHECK_更新されていない.Text = "更新されていなかったら、"
        Me.CHECK_更新されていない.UseVisualStyleBackColor = True
        '
        'CHECK_更新されていたら
        '
        Me.CHECK_更新されていたら.AutoSize = True
        Me.CHECK_更新されていたら.Location = New System.Drawing.Point(6, 40)
        Me.CHECK_更新されていたら.Name = "CHECK_更新されていたら"
        Me.CHECK_更新されていたら.Size = New System.Drawing.Size(110, 16)
        Me.CHECK_更新されていたら.TabIndex = 17
        Me.CHECK_更新されていたら.Text = "更新されていたら、"
        Me.CHECK_更新されていたら.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CHECK_更新されていない)
        Me.GroupBox1.Controls.Add(Me.CHECK_更新されていたら)
        Me.GroupBox1.Location = New System.Drawing.Point(33, 98)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(362, 66)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "どれか選択（チェック）"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.RUN_STOPandSTART)
        Me.GroupBox2.Controls.Add(Me.RUN_STOP)
        Me.GroupBox2.Controls.Add(Me.RUN_START)
        Me.GroupBox2.Location = New System.Drawing.Point(15, 170)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(380, 89)
        Me.GroupBox2.TabIndex = 19
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "どれか選択（実行）"
        '
        'RUN_STOPandSTART
        '
        Me.RUN_STOPandSTART.AutoSize = True
        Me.RUN_STOPandSTART.Location = New System.Drawing.Point(6, 62)
        Me.RUN_STOPandSTART.Name = "RUN_STOPandSTART"
        Me.RUN_STOPandSTART.Size = New System.Drawing.Size(331, 16)
        Me.RUN_STOPandSTART.TabIndex = 18
        Me.RUN_STOPandSTART.Text = "タイトルのプログラムを止めて、実行ファイルを実行する(RESTART)"
        Me.RUN_STOPandSTART.UseVisualStyleBackColor = True
        '
        'RUN_STOP
        '
        Me.RUN_STOP.AutoSize = True
        Me.RUN_STOP.Checked = True
        Me.RUN_STOP.Location = New System.Drawing.Point(6, 18)
        Me.RUN_STOP.Name = "RUN_STOP"
        Me.RUN_STOP.Size = New System.Drawing.Size(194, 16)
        Me.RUN_STOP.TabIndex = 16
        Me.RUN_STOP.TabStop = True
        Me.RUN_STOP.Text = "タイトルのプログラムを止める（STOP）"
        Me.RUN_STOP.UseVisualStyleBackColor = True
        '
        'RUN_START
        '
        Me.RUN_START.AutoSize = True
        Me.RUN_START.Location = New System.Drawing.Point(6, 40)
        Me.RUN_START.Name = "RUN_START"
        Me.RUN_START.Size = New System.Drawing.Size(178, 16)
        Me.RUN_START.TabIndex = 17
        Me.RUN_START.Text = "実行ファイルを実行する(START)"
        Me.RUN_START.UseVisualStyleBackColor = True
        '
        'CB_自動実行
        '
        Me.CB_自動実行.AutoSize = True
        Me.CB_自動実行.Location = New System.Drawing.Point(21, 392)
        Me.CB_自動実行.Name = "CB_自動実行"
        Me.CB_自動実行.Size = New System.Drawing.Size(208, 16)
        Me.CB_自動実行.TabIndex = 20
        Me.CB_自動実行.Text = "自動実行(チェックしたら10秒後スタート)"
        Me.CB_自動実行.UseVisualStyleBackColor = True
        '
        '止めるプログラムのタイトル
        '
        Me.止めるプログラムのタイトル.Location = New System.Drawing.Point(21, 280)
        Me.止めるプログラムのタイトル.Name = "止めるプログラムのタイトル"
        Me.止めるプログラムのタイトル.Size = New System.Drawing.Size(374, 19)
        Me.止めるプログラムのタイトル.TabIndex = 21
        Me.止めるプログラムのタイトル.Text = "無題 - メモ帳"
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(19, 265)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(297, 12)
        Me.Label3.TabIndex = 22
        Me.Label3.Text = "止めるプログラムのタイトル（タイトルバーに表示されている名称）"
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(19, 302)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(169, 12)
        Me.Label4.TabIndex = 24
        Me.Label4.Text = "実行する実行ファイルのファイルパス"
        '
        '実行するファイルパス
        '
        Me.実行するファイルパス.Location = New System.Drawing.Point(21, 317)
        Me.実行するファイルパス.Name = "実行するファイルパス"
        Me.実行するファイルパス.Size = New System.Drawing.Size(374, 19)
        Me.実行するファイルパス.TabIndex = 23
        Me.実行するファイルパス.Text = "C:\xx\xx.exe"
        '
        'btn実行
        '
        Me.btn実行.Location = New System.Drawing.Point(39, 352)
        Me.btn実行.Name = "btn実行"
        Me.btn実行.Size = New System.Drawing.Size(110, 23)
        Me.btn実行.TabIndex = 25
        Me.btn実行.Text = "手動実行(試し)"
        Me.btn実行.UseVisualStyleBackColor = True
        '
        'CB_最小化
        '
        Me.CB_最小化.AutoSize = True
        Me.CB_最小化.Location = New System.Drawing.Point(21, 414)
        Me.CB_最小化.Name = "CB_最小化"
        Me.CB_最小化.Size = New System.Drawing.Size(195, 16)
        Me.CB_最小化.TabIndex = 26
        Me.CB_最小化.Text = "最小化(チェックしたら最小化で起動)"
        Me.CB_最小化.UseVisualStyleBackColor = True
        '
        'Timer終了送る間隔1sec
        '
        Me.Timer終了送る間隔1sec.Interval = 1000
        '
        'Timer10sec
        '
        Me.Timer10sec.Interval = 10000
        '
        'Timer1
        '
        Me.Timer1.Interval = 5000
        '
        'Form1
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.ClientSize = New System.Drawing.Size(407, 441)
        Me.Controls.Add(Me.CB_最小化)
        Me.Controls.Add(Me.btn実行)
        Me.Controls.Add(Me.Label4)
        Me.Controls.Add(Me.実行するファイルパス)
        Me.Controls.Add(Me.Label3)
        Me.Controls.Add(Me.止めるプログラムのタイトル)
        Me.Controls.Add(Me.CB_自動実行)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.TextBox確認間隔)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.TextBox確認ファイルパス)
        Me.Name = "Form1"
        Me.Text = "FileCK_DE_ProgramSSR"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents TextBox確認ファイルパス As TextBox
    Friend WithEvents Label1 As Label
    Friend WithEvents TextBox確認間隔 As TextBox
    Friend WithEvents Label2 As Label
    Friend WithEvents CHECK_更新されていない As RadioButton
    Friend WithEvents CHECK_更新されていたら As RadioButton
    Friend WithEvents GroupBox1 As GroupBox
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents RUN_STOPandSTART As RadioButton
    Friend WithEvents RUN_STOP As RadioButton
    Friend WithEvents RUN_START As RadioButton
    Friend WithEvents CB_自動実行 As CheckBox
    Friend WithEvents 止めるプログラムのタイトル As TextBox
    Friend WithEvents Label3 As Label
    Friend WithEvents Label4 As Label
    Friend WithEvents 実行するファイルパス As TextBox
    Friend WithEvents btn実行 As Button
    Friend WithEvents CB_最小化 As CheckBox
    Friend WithEvents Timer終了送る間隔1sec As Timer
    Friend WithEvents Timer10sec As Timer
    Friend WithEvents Timer1 As Timer

End Class
