''' <summary>
''' Each test prepares settings through 起動, which resets them, applies the given lambda and saves
''' them before a new Form1 is shown. It then checks the form's controls and timers, or polls with
''' 待つ, which pumps the message loop so the form's timers can fire. Runs of the program to execute
''' are counted by a temporary script that appends one line to its log per run. Saved settings are
''' shared by every test, so each one starts from a reset and closes its form, which saves the
''' fields again.
''' </summary>
Public Class Form1Tests

    <Fact>
    Public Sub 起動_保存された設定が欄に出る()
        Dim f = 起動(Sub()
                       設定.確認ファイルパス = "/tmp/監視.txt"
                       設定.確認間隔 = "7"
                       設定.CHECK_更新されていたら = True
                       設定.CHECK_更新されていない = False
                       設定.RUN_START = True
                       設定.RUN_STOP = False
                       設定.キャプション = "窓の名前"
                       設定.実行するファイルパス = "/bin/true"
                   End Sub)
        Try
            Assert.Equal("/tmp/監視.txt", f.TextBox確認ファイルパス.Text)
            Assert.Equal("7", f.TextBox確認間隔.Text)
            ' The saved interval is text in seconds, and Load turns it into milliseconds for the
            ' timer: "7" gives 7000.
            Assert.Equal(7000, f.Timer1.Interval)
            Assert.True(f.CHECK_更新されていたら.Checked)
            Assert.False(f.CHECK_更新されていない.Checked)
            Assert.True(f.RUN_START.Checked)
            Assert.False(f.RUN_STOP.Checked)
            Assert.Equal("窓の名前", f.止めるプログラムのタイトル.Text)
            Assert.Equal("/bin/true", f.実行するファイルパス.Text)
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub 閉じる_欄と選択を保存する()
        Dim f = 起動()
        f.TextBox確認ファイルパス.Text = "/tmp/別.txt"
        f.TextBox確認間隔.Text = "30"
        f.CHECK_更新されていたら.Checked = True
        f.RUN_STOPandSTART.Checked = True
        f.止めるプログラムのタイトル.Text = "別の窓"
        f.実行するファイルパス.Text = "/bin/echo"
        f.CB_最小化.Checked = True
        ' Closing the form is what writes the fields back, and Reload then reads the stored values
        ' rather than the ones in memory.
        f.Close()

        設定.Reload()
        Assert.Equal("/tmp/別.txt", 設定.確認ファイルパス)
        Assert.Equal("30", 設定.確認間隔)
        Assert.True(設定.CHECK_更新されていたら)
        Assert.False(設定.CHECK_更新されていない)
        Assert.True(設定.RUN_STOPandSTART)
        ' RUN_STOP reads False after RUN_STOPandSTART is checked, so the saved options follow the
        ' checked state of each control.
        Assert.False(設定.RUN_STOP)
        Assert.Equal("別の窓", 設定.キャプション)
        Assert.Equal("/bin/echo", 設定.実行するファイルパス)
        Assert.True(設定.CB_最小化)
        Assert.False(設定.CB_自動実行)
    End Sub

    <Fact>
    Public Sub START_実行ファイルを実行する()
        Dim script = 記録スクリプト()
        Dim f = 起動(Sub()
                       設定.RUN_START = True
                       設定.RUN_STOP = False
                       設定.実行するファイルパス = script
                   End Sub)
        Try
            f.btn実行.PerformClick()
            Assert.True(待つ(Function() 実行回数(script) = 1, 5000))
            ' A path that does not exist has no assertion; the test fails only if the click
            ' throws.
            f.実行するファイルパス.Text = script & ".無い"
            f.btn実行.PerformClick()
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Auto run resumes at start from the saved check; the first check after the delay compares
    ''' with the time saved before the start.
    ''' </summary>
    <Theory>
    <InlineData(False, True)>
    <InlineData(True, True)>
    <InlineData(False, False)>
    Public Sub 自動実行_更新の有無で実行する(更新されていたら As Boolean, ファイルあり As Boolean)
        Dim script = 記録スクリプト()
        ' When ファイルあり is False the file is never created, yet GetLastWriteTime still returns a
        ' value, so the saved time equals what the form reads.
        Dim 確認ファイル = IO.Path.Combine(IO.Path.GetDirectoryName(script), "確認.txt")
        If ファイルあり Then IO.File.WriteAllText(確認ファイル, "x")
        Dim f = 起動(Sub()
                       設定.確認ファイルパス = 確認ファイル
                       設定.確認間隔 = "1"
                       設定.CHECK_更新されていたら = 更新されていたら
                       設定.CHECK_更新されていない = Not 更新されていたら
                       設定.RUN_START = True
                       設定.RUN_STOP = False
                       設定.実行するファイルパス = script
                       設定.前回更新日時 = IO.File.GetLastWriteTime(確認ファイル)
                       設定.CB_自動実行 = True
                   End Sub)
        Try
            ' With auto run saved, Load starts the start-delay timer and not the check timer.
            Assert.True(f.Timer10sec.Enabled)
            Assert.False(f.Timer1.Enabled)
            ' Shortens the start delay so the first check comes almost at once.
            f.Timer10sec.Interval = 100
            If Not 更新されていたら Then
                ' In "not updated" mode the script runs at each one-second check while the time
                ' stays the same, so at least two runs are expected.
                Assert.True(待つ(Function() 実行回数(script) >= 2, 5000))
            Else
                ' In "updated" mode no run happens while the file time equals the saved one.
                Assert.False(待つ(Function() 実行回数(script) > 0, 2500))
                Dim 新しい時刻 = Date.Now.AddMinutes(1)
                IO.File.SetLastWriteTime(確認ファイル, 新しい時刻)
                Assert.True(待つ(Function() 実行回数(script) = 1, 3000))
                ' Exactly one run, because the form stores the new time after running, and the
                ' next check sees no change.
                Assert.False(待つ(Function() 実行回数(script) > 1, 2500))
                Assert.Equal(新しい時刻, 設定.前回更新日時)
            End If
            f.CB_自動実行.Checked = False
            Dim 止めた時 = 実行回数(script)
            ' Unchecking auto run must stop further runs.
            Assert.False(待つ(Function() 実行回数(script) > 止めた時, 2500))
        Finally
            f.Close()
        End Try
    End Sub

    ''' <summary>
    ''' Under Mono a Minimized set in Load is what WindowState reports then, but the window is
    ''' mapped normal; read right after Load.
    ''' </summary>
    <Fact>
    Public Sub 最小化_保存されていれば最小化で起動する()
        設定.Reset()
        設定.CB_最小化 = True
        設定.Save()
        Dim f As New Global.FileCK_ProgramSSR.Form1()
        Dim Load後 As FormWindowState
        AddHandler f.Load, Sub() Load後 = f.WindowState
        f.Show()
        f.Close()
        Assert.Equal(FormWindowState.Minimized, Load後)
    End Sub

    <Fact>
    Public Sub 最小化_自動実行の10秒後に最小化する()
        Dim f = 起動()
        Try
            f.CB_最小化.Checked = True
            f.CB_自動実行.Checked = True
            ' Timer1 must stay off for the first nine seconds after auto run is turned on.
            Assert.False(待つ(Function() f.Timer1.Enabled, 9000))
            Assert.Equal(FormWindowState.Normal, f.WindowState)
            Assert.True(待つ(Function() f.Timer1.Enabled AndAlso f.WindowState = FormWindowState.Minimized, 3000))
        Finally
            f.Close()
        End Try
    End Sub

End Class
