' Starts external programs and stops running ones by process name, each launcher using a different
' waiting policy. DoExecProc1 waits until the child ends, and DoExecProc2, DoExecProc2WithArg and
' DoExecProc3 wait at most the given milliseconds. DoExecProc5MULTIRedirect reads standard output
' to its end, and the other launchers return right after starting. Any wait blocks the calling
' thread, which freezes the window when called from the UI thread. Only DoExecProc2WithArg,
' DoExecProc5MULTI and DoExecProc5MULTIRedirect catch exceptions; the other methods let failures
' propagate to the caller.
Option Explicit On

Imports Microsoft.VisualBasic

Module ModProcess

    '----------------------------------------------------
    '外部プロセス起動
    '----------------------------------------------------
    Public Sub DoExecProc1(ByVal sProcName As String)
        Dim objProc As System.Diagnostics.Process

        ' Process.Start can return Nothing when no new process is started, for example when a
        ' document is handed to a program already running. Then there is nothing to wait for.
        objProc = System.Diagnostics.Process.Start(sProcName)
        If objProc Is Nothing Then Exit Sub

        '子プロセスが終了するまで待機する
        objProc.WaitForExit()
        objProc.Dispose()

    End Sub
    Public Sub DoExecProc2(ByVal sProcName As String, _
                           ByVal intMSecWait As Integer)
        Dim objProc As System.Diagnostics.Process

        'sProcNameに指定された実行形式ファイルを別プロセスとして起動する objProc = 子プロセス
        objProc = System.Diagnostics.Process.Start(sProcName)
        If objProc Is Nothing Then Exit Sub

        '子プロセスが終了するまで待機し、終了を待っている間、メインウィンドウがハングする
        objProc.WaitForExit(intMSecWait)

        If objProc.HasExited Then
        Else
            '終了していなかった
        End If
        ' Disposing releases only this object's handle; a child still running after the timeout
        ' keeps running unattended.
        objProc.Dispose()

    End Sub
    Public Sub DoExecProc2WithArg(ByVal sProcName As String, _
                                  ByVal sArg As String, _
                                  ByVal intMSecWait As Integer)
        Dim objProc As System.Diagnostics.Process

        Try
            'sProcNameに指定された実行形式ファイルを別プロセスとして起動する
            'それを行う準備。フルパスでファイル名を指定する必要があるために追加
            Dim objPsi As New System.Diagnostics.ProcessStartInfo()
            ' FileName and Arguments are kept separate, so a program path with spaces needs no
            ' quoting. sArg is passed as it is, so the caller must quote any argument containing
            ' spaces.
            objPsi.FileName = sProcName

            'sProcNameに指定された実行形式ファイル起動時の引数を追加
            objPsi.Arguments = sArg

            'objProc =  子プロセス　(プロセスの起動)
            objProc = System.Diagnostics.Process.Start(objPsi)
            If objProc Is Nothing Then Exit Sub

            '子プロセスが終了するまで待機する (子プロセスの終了を待つ 終了を待っている間、メインウィンドウがハングする)
            objProc.WaitForExit(intMSecWait)

            If objProc.HasExited Then
            Else
                '終了していなかった
            End If
            objProc.Dispose()

        Catch ex As Exception

        End Try
        
    End Sub
    Public Sub DoExecProc3(ByVal sProcName As String, _
                           ByVal intMSecWait As Integer)

        ' Quoting the path keeps spaces in it, which also means sProcName cannot carry arguments.
        ' Shell waits up to intMSecWait milliseconds and leaves the child running after that.
        Shell("""" + sProcName + """", , True, intMSecWait)

    End Sub
    Public Sub DoExecProc4(ByVal sProcName As String)
        Dim objProc As System.Diagnostics.Process

        'sProcNameに指定された実行形式ファイルを別プロセスとして起動する
        'それを行う準備。フルパスでファイル名を指定する必要があるために追加
        Dim objPsi As New System.Diagnostics.ProcessStartInfo()
        objPsi.FileName = sProcName

        'objProc =  子プロセス
        objProc = System.Diagnostics.Process.Start(objPsi)
        ' Starts without waiting; disposing the returned object only releases its handle and
        ' leaves the child running.
        If objProc IsNot Nothing Then objProc.Dispose()

    End Sub
    ''' <summary>
    ''' Wraps sArg in double quotes so a path with spaces reaches the child as one argument; the
    ''' child is not waited for.
    ''' </summary>
    Public Sub DoExecProc5(ByVal sProcName As String, ByVal sArg As String)
        Dim objPsi As New System.Diagnostics.ProcessStartInfo()

        'sProcNameに指定された実行形式ファイルを別プロセスとして起動する
        'それを行う準備。フルパスでファイル名を指定する必要があるために追加
        objPsi.FileName = sProcName

        'sProcNameに指定された実行形式ファイル起動時の引数を追加
        objPsi.Arguments = """" + sArg + """"

        'objProc =  子プロセスを実行する
        '　戻り値として子プロセスのSystem.Diagnostics.Processオブジェクトを返す
        System.Diagnostics.Process.Start(objPsi)
    End Sub


    Public Sub DoExecProc5MULTI(ByVal sProcName As String, ByVal sArg As String)

        Try
            Dim objPsi As New System.Diagnostics.ProcessStartInfo()

            'sProcNameに指定された実行形式ファイルを別プロセスとして起動する
            'それを行う準備。フルパスでファイル名を指定する必要があるために追加
            objPsi.FileName = sProcName

            ' Passed unquoted, so sArg can hold several arguments; the caller quotes any that
            ' contain spaces. A start failure is caught and discarded.
            objPsi.Arguments = sArg

            'objProc =  子プロセスを実行する(プロセスの起動)
            '　戻り値として子プロセスのSystem.Diagnostics.Processオブジェクトを返す
            System.Diagnostics.Process.Start(objPsi)

        Catch ex As Exception
            Dim sBuf As String = ex.Message
        End Try

    End Sub


    '外部プロセスの終了を待つ. 標準出力を受取る場合
    Public Function DoExecProc5MULTIRedirect(ByVal sProcName As String, ByVal sArg As String) As String
        ' Shell execution is turned off below, so sProcName must name an executable rather than a
        ' document. ReadToEnd returns only when the child closes its output, normally when it
        ' exits. On any failure the result is the empty string.
        Dim objPsi As System.Diagnostics.Process
        Dim sRet As String = ""

        Try
            Dim objPsiInf As New System.Diagnostics.ProcessStartInfo()
            
            'sProcNameに指定された実行形式ファイルを別プロセスとして起動する
            'それを行う準備。フルパスでファイル名を指定する必要があるために追加
            objPsiInf.FileName = sProcName
            
            'シェル機能を使用しない ※リダイレクトする場合はシェル機能を使用しない設定にしておく必要がある
            objPsiInf.UseShellExecute = False
            'コンソールウィンドウを開かない
            objPsiInf.CreateNoWindow = True
            '出力を読み取れるようにする
            objPsiInf.RedirectStandardOutput = True
            '子プロセスに渡す引数を指定する
            objPsiInf.Arguments = sArg
            
            '子プロセスの起動
            objPsi = System.Diagnostics.Process.Start(objPsiInf)
            
            '子プロセスの標準出力をすべて読み取る
            sRet = objPsi.StandardOutput.ReadToEnd()
            
            '返された文字列は改行文字が\r(\x000D)\r\n(\x000D\x000A)となっているので、
            '検索用に\r\r\nを\nに置換すると検索しやすい
            sRet = sRet.Replace(vbCr & vbCr & vbLf, vbLf)

        Catch ex As Exception
            Dim sBuf As String = ex.Message
            sRet = ""

        End Try

        Return sRet

    End Function

    Public Sub DoExecProc6(ByVal sProcName As String, ByVal sArg As String)
        Dim objProc As New System.Diagnostics.Process()

        objProc.StartInfo.FileName = sProcName
        ' Quoted like DoExecProc5. The Process object is disposed right after Start, which does
        ' not end the child.
        objProc.StartInfo.Arguments = """" + sArg + """"

        'プロセスの開始
        Dim objRet As Boolean = objProc.Start()
        objProc.Dispose()

    End Sub

    Public Sub DoStopProcess(ByVal sProcName As String)
        ' GetProcessesByName matches the bare process name, without folder or .exe extension.
        Dim objAryProc() As System.Diagnostics.Process
        Dim objProc As System.Diagnostics.Process

        'プロセスの名前を指定して取得
        objAryProc = System.Diagnostics.Process.GetProcessesByName(sProcName)

        ' Each match is asked to close and is waited on for up to 10000 ms in turn, so three
        ' processes that ignore the request hold the caller for about 30 seconds. A process
        ' without a main window gets no close request, so its full wait runs unless it ends on its
        ' own.
        For Each objProc In objAryProc
            '親ウィンドウのメッセージ・キューにWM_CLOSEメッセージをポストして、プロセスを終了
            objProc.CloseMainWindow()

            'プロセスが終了するまで待機。しかし、終了を待っている間、メインウィンドウがハングする
            objProc.WaitForExit(10000)

            If objProc.HasExited Then
            Else
                '10秒たっても終わらなかった
            End If
        Next

        '補足
        'Kill:プロセスをすぐにシステムから削除するため、速やかなプロセスの終了が期待ができるが、バックアップをとっていないデータが失われる
        'CloseMainWindow:バックアップをとっていないデータが失われる可能性は少ないが、すぐに終了するとは限らない
    End Sub

    Public Sub DoKillProcess(ByVal sProcName As String)
        Dim objAryProc() As System.Diagnostics.Process
        Dim objProc As System.Diagnostics.Process

        'プロセスの名前を指定して取得
        objAryProc = System.Diagnostics.Process.GetProcessesByName(sProcName)

        ' Kill ends each match at once, without a close request and without waiting for the exit
        ' to finish.
        For Each objProc In objAryProc
            'プロセスを強制終了
            objProc.Kill()
        Next

    End Sub
End Module
