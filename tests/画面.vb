<Assembly: CollectionBehavior(DisableTestParallelization:=True)>

''' <summary>Starts Form1 from saved settings, as the program does, and runs its message loop.</summary>
Friend Module 画面

    Friend ReadOnly Property 設定 As Global.FileCK_ProgramSSR.My.MySettings
        Get
            Return Global.FileCK_ProgramSSR.My.MySettings.Default
        End Get
    End Property

    ''' <summary>Saves the defaults changed by 保存, then shows a new Form1 (its Load runs).</summary>
    Friend Function 起動(Optional 保存 As Action = Nothing) As Global.FileCK_ProgramSSR.Form1
        設定.Reset()
        If 保存 IsNot Nothing Then 保存()
        設定.Save()
        Dim f As New Global.FileCK_ProgramSSR.Form1()
        f.Show()
        待つ(Function() f.Visible, 2000)
        Return f
    End Function

    ''' <summary>Runs the message loop until 条件 holds (True) or ミリ秒 pass (False).</summary>
    Friend Function 待つ(条件 As Func(Of Boolean), ミリ秒 As Integer) As Boolean
        Dim 期限 = Date.Now.AddMilliseconds(ミリ秒)
        Do Until 条件()
            If Date.Now > 期限 Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        Loop
        Return True
    End Function

    ''' <summary>A script in a new temporary folder that adds a line to its 実行記録.txt at each run.</summary>
    Friend Function 記録スクリプト() As String
        Dim dir = IO.Path.Combine(IO.Path.GetTempPath(), IO.Path.GetRandomFileName())
        IO.Directory.CreateDirectory(dir)
        Dim path = IO.Path.Combine(dir, "run.sh")
        IO.File.WriteAllText(path, "#!/bin/sh" & vbLf & "echo run >> '" & dir & "/実行記録.txt'" & vbLf)
        Process.Start("chmod", "+x '" & path & "'").WaitForExit()
        Return path
    End Function

    Friend Function 実行回数(script As String) As Integer
        Dim log = IO.Path.Combine(IO.Path.GetDirectoryName(script), "実行記録.txt")
        Return If(IO.File.Exists(log), IO.File.ReadAllLines(log).Length, 0)
    End Function

End Module
