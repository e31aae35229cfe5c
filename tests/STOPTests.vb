''' <summary>STOP and RESTART close a top-level window of this display by its exact title.</summary>
Public Class STOPTests

    Private Shared Function 窓(title As String) As Form
        Dim w As New Form With {.Text = title}
        w.Show()
        待つ(Function() w.Visible, 2000)
        Return w
    End Function

    Private Shared Function 止める(title As String, Optional script As String = Nothing) As Global.FileCK_ProgramSSR.Form1
        Dim f = 起動(Sub()
                       設定.キャプション = title
                       If script IsNot Nothing Then
                           設定.RUN_STOP = False
                           設定.RUN_STOPandSTART = True
                           設定.実行するファイルパス = script
                       End If
                   End Sub)
        f.btn実行.PerformClick()
        Return f
    End Function

    <Fact>
    Public Sub STOP_同じタイトルの窓を閉じる()
        Dim w = 窓("無題 - メモ帳")
        Dim f = 止める("無題 - メモ帳")
        Try
            Assert.True(待つ(Function() w.IsDisposed, 3000))
        Finally
            f.Close()
        End Try
    End Sub

    <Fact>
    Public Sub STOP_どの窓にもないタイトルでは何も閉じない()
        Dim w = 窓("無題 - メモ帳 (2)")
        Dim f = 止める("無題 - メモ帳")
        Try
            ' For 1.5 seconds the window must stay open and the sending timer must keep running
            ' while no title matches.
            Assert.False(待つ(Function() w.IsDisposed OrElse Not f.Timer終了送る間隔1sec.Enabled, 1500))
            ' The sending timer must then stop on its own, with the unmatched window still open.
            Assert.True(待つ(Function() Not f.Timer終了送る間隔1sec.Enabled, 2000))
            Assert.False(w.IsDisposed)
        Finally
            f.Close()
            w.Close()
        End Try
    End Sub

    <Fact>
    Public Sub RESTART_窓を閉じて実行ファイルを実行する()
        Dim script = 記録スクリプト()
        Dim w = 窓("再起動する窓")
        Dim f = 止める("再起動する窓", script)
        Try
            ' RESTART closes the window and then runs the script once.
            Assert.True(待つ(Function() w.IsDisposed AndAlso 実行回数(script) = 1, 5000))
        Finally
            f.Close()
        End Try
    End Sub

End Class
