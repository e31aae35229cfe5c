' Watches a file's last-write time on a timer and runs the selected action when the time has
' changed since the previous check, or has not changed, depending on the checkboxes. The action
' closes a window found by its exact title, starts a program, or does both. Timer1_Tick decides
' whether to act and fires btn実行, whose handler calls 終了処理, 開始処理 or both. Closing posts WM_CLOSE
' once, then twice more on Timer終了送る間隔1sec ticks, using the shared hwnd and a counter. Control
' values and the last seen write time are kept in My.Settings, so a restart carries on from where
' it stopped.
Imports System.Runtime.InteropServices
Imports System.IO

Public Class Form1


    Public Declare Function SendMessage Lib "user32.dll" Alias "SendMessageA" (ByVal hWnd As Integer, ByVal MSG As Integer, _
        ByVal wParam As Integer, ByVal lParam As Integer) As Integer
    '------------- ------------- ------------- ------------- -------------
    Private Const WM_CHAR As UInt32 = &H102
    Private Const WM_CLOSE As Integer = &H10
    Private Const BM_CLICK As Integer = &HF5
    Private Const WM_F11 As UInt32 = &H122
    Private Const WM_KEYDOWN As UInt32 = &H100
    Private Const WM_IME_CHAR As Integer = 646
    Const WM_SETTEXT As Integer = &HC
    '------------- ------------- ------------- ------------- -------------
    '------------- ------------- ------------- ------------- -------------

    Private Declare Function PostMessage Lib "user32.dll" Alias "PostMessageA" ( _
        ByVal hwnd As IntPtr, ByVal wMsg As Integer, _
        ByVal wParam As Integer, ByVal lParam As IntPtr) As IntPtr

    Public Declare Function FindWindow Lib "user32.dll" Alias "FindWindowA" (<MarshalAs(UnmanagedType.LPStr)> ByVal lpClassName As String, ByVal lpWindowName As String) As Integer
    Public Declare Function FindWindowEx Lib "user32.dll" Alias "FindWindowExA" (ByVal hwndParent As Integer, ByVal hwndChildAfter As Integer, ByVal lpszClass As String, ByVal lpszWindow As String) As Integer

    ''' <summary>
    ''' Last-write time seen on the previous Timer1 tick, seeded from My.Settings at load so the
    ''' first comparison uses the value saved in an earlier session.
    ''' </summary>
    Private P内前回更新日時 As DateTime
    Private P内出力前回更新日時 As DateTime

    ''' <summary>
    ''' Found once by 終了処理 and reused for each repeated close request, so all of them go to the same
    ''' window.
    ''' </summary>
    Private hwnd As Long
    ''' <summary>
    ''' Counts close requests already sent; the tick handler stops the repeats once the count
    ''' reaches 3.
    ''' </summary>
    Private 終了送る回数カウント用 As Integer


    Private Sub 開始処理()
        Dim p As New System.Diagnostics.Process()
        p.StartInfo.FileName = 実行するファイルパス.Text
        p.SynchronizingObject = Me '終了を受け取ってプロセスを閉じるためにシンクロするオブジェクトを設定
        AddHandler p.Exited, AddressOf p_Exited '終了を受け取るハンドラを追加
        p.EnableRaisingEvents = True '終了時にExitedイベントが発生するようにする

        Try
            p.Start()
        Catch ex As System.ComponentModel.Win32Exception
            p.Close() 'ファイルが無い・実行できない時は何も実行しない
        Catch ex As InvalidOperationException
            p.Close() 'ファイルパスが空の時は何も実行しない
        End Try
    End Sub
    Private Sub p_Exited(ByVal sender As Object, ByVal e As EventArgs)
        CType(sender, System.Diagnostics.Process).Close() '終了したプロセスを閉じる
    End Sub
    Private Sub 終了処理()
        ' With a null class name this matches a top-level window whose title equals the text
        ' exactly, and it yields 0 when none matches.
        hwnd = FindWindow(vbNullString, 止めるプログラムのタイトル.Text) '該当する開いているプログラムのハンドルを返す

        '------------- ------------- ------------- ------------- -------------
        終了送信() '終了を送る
        '------------- ------------- ------------- ------------- -------------
        終了送る回数カウント用 = 1
        Timer終了送る間隔1sec.Start()

    End Sub


    Private Sub 終了送信()
        Call PostMessage(hwnd, WM_CLOSE, 0, 0) '止める
    End Sub
    Private Sub Timer終了送る間隔1sec_Tick(sender As Object, e As EventArgs) Handles Timer終了送る間隔1sec.Tick

        ' Trace: the count is 1 after the first post, the first tick sends and makes it 2, the
        ' second tick sends and makes it 3, and the third tick stops the timer, so three requests
        ' go out in all.
        If 終了送る回数カウント用 = 3 Then
            Timer終了送る間隔1sec.Stop()
            Exit Sub
        Else
            終了送信()
        End If
        終了送る回数カウント用 = 終了送る回数カウント用 + 1
    End Sub

    Private Sub Form1_FormClosed(sender As Object, e As FormClosedEventArgs) Handles Me.FormClosed
        ' Mirrors Form1_Load, so each control comes back with the value it had at closing.
        My.Settings.確認ファイルパス = TextBox確認ファイルパス.Text
        My.Settings.確認間隔 = TextBox確認間隔.Text
        My.Settings.CHECK_更新されていない = CHECK_更新されていない.Checked
        My.Settings.CHECK_更新されていたら = CHECK_更新されていたら.Checked
        My.Settings.RUN_STOP = RUN_STOP.Checked
        My.Settings.RUN_START = RUN_START.Checked
        My.Settings.RUN_STOPandSTART = RUN_STOPandSTART.Checked
        My.Settings.キャプション = 止めるプログラムのタイトル.Text
        My.Settings.実行するファイルパス = 実行するファイルパス.Text

        My.Settings.CB_自動実行 = CB_自動実行.Checked
        My.Settings.CB_最小化 = CB_最小化.Checked

        My.Settings.Save()
    End Sub

    Private Sub Form1_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        If My.Settings.CB_最小化 = True Then
            Me.WindowState = FormWindowState.Minimized
        End If
        TextBox確認ファイルパス.Text = My.Settings.確認ファイルパス
        TextBox確認間隔.Text = My.Settings.確認間隔
        CHECK_更新されていない.Checked = My.Settings.CHECK_更新されていない
        CHECK_更新されていたら.Checked = My.Settings.CHECK_更新されていたら
        RUN_STOP.Checked = My.Settings.RUN_STOP
        RUN_START.Checked = My.Settings.RUN_START
        RUN_STOPandSTART.Checked = My.Settings.RUN_STOPandSTART
        止めるプログラムのタイトル.Text = My.Settings.キャプション
        実行するファイルパス.Text = My.Settings.実行するファイルパス

        ' When this turns the box from unchecked to checked, CheckedChanged fires and its handler
        ' starts Timer10sec, which is how automatic checking begins after launch.
        CB_自動実行.Checked = My.Settings.CB_自動実行
        CB_最小化.Checked = My.Settings.CB_最小化

        ' Called directly because assigning Text raises TextChanged only when the value differs,
        ' so a saved value equal to the designer text would otherwise never reach Timer1.Interval.
        TextBox確認間隔_TextChanged(TextBox確認間隔, EventArgs.Empty)

        P内前回更新日時 = My.Settings.前回更新日時

    End Sub

    Private Sub TextBox確認間隔_TextChanged(sender As Object, e As EventArgs) Handles TextBox確認間隔.TextChanged
        ' Seconds to milliseconds, e.g. 360 gives 360000, taken at once. Text that is not a positive
        ' whole number of seconds keeps the interval in use.
        Dim 秒 As Integer
        If Integer.TryParse(TextBox確認間隔.Text, 秒) AndAlso 秒 > 0 AndAlso 秒 <= Integer.MaxValue \ 1000 Then
            Timer1.Interval = 秒 * 1000
        End If
    End Sub

    ''' <summary>
    ''' Checking only starts the start-up delay; unchecking stops both timers, so no further checks
    ''' or actions happen.
    ''' </summary>
    Private Sub CB_自動実行_CheckedChanged(sender As Object, e As EventArgs) Handles CB_自動実行.CheckedChanged

        If CB_自動実行.Checked = True Then
            My.Settings.CB_自動実行 = True
            Timer10sec.Start()
        Else
            My.Settings.CB_自動実行 = False
            Timer1.Stop()
            Timer10sec.Stop()

        End If
    End Sub

    Private Sub CB_最小化_CheckedChanged(sender As Object, e As EventArgs) Handles CB_最小化.CheckedChanged

        If CB_最小化.Checked = True Then
            My.Settings.CB_最小化 = True
        Else
            My.Settings.CB_最小化 = False
        End If
    End Sub


    Private Sub btn実行_Click(sender As Object, e As EventArgs) Handles btn実行.Click

        ' Only the first checked option runs, and with none checked the click does nothing. In the
        ' combined case 開始処理 runs right after the first close request is posted, while the other
        ' two requests are still pending on the timer.
        If RUN_STOP.Checked = True Then
            終了処理()
        ElseIf RUN_START.Checked = True Then
            開始処理()

        ElseIf RUN_STOPandSTART.Checked = True Then
            終了処理()
            開始処理()
        End If

    End Sub

    ''' <summary>
    ''' Stops itself so it acts once, as a delay before Timer1 starts; the first file check then
    ''' comes one Timer1 interval later.
    ''' </summary>
    Private Sub Timer10sec_Tick(sender As Object, e As EventArgs) Handles Timer10sec.Tick
        Timer10sec.Stop()
        Timer1.Start()

        If My.Settings.CB_最小化 = True Then
            Me.WindowState = FormWindowState.Minimized
        End If

    End Sub

    ''' <summary>
    ''' Compares the file's last-write time with the one from the previous tick. With "updated"
    ''' checked, a change runs btn実行; otherwise an unchanged time runs it. A missing file, or a path
    ''' that names none, reads as the same fixed time every tick, so it counts as unchanged.
    ''' </summary>
    Private Sub Timer1_Tick(sender As Object, e As EventArgs) Handles Timer1.Tick

        Dim 今回更新日時 As Date
        Try
            今回更新日時 = File.GetLastWriteTime(TextBox確認ファイルパス.Text)
        Catch ex As ArgumentException
            今回更新日時 = Date.FromFileTime(0) '空や使えない文字のパスは無いファイルと同じ時刻
        End Try

        ' Example with this box unchecked: saved T1 and file still T1 gives a click; a write at T2
        ' gives no click on that tick, but the next tick sees T2 again and clicks.
        If CHECK_更新されていたら.Checked = True Then
            If P内前回更新日時 <> 今回更新日時 Then
                btn実行.PerformClick()
            End If
        Else
            If P内前回更新日時 = 今回更新日時 Then
                btn実行.PerformClick()
            End If
        End If

        ' Kept and saved every tick, so the next tick, or the next session, compares against this
        ' reading.
        P内前回更新日時 = 今回更新日時

        My.Settings.前回更新日時 = P内前回更新日時

        My.Settings.Save()

    End Sub
End Class
