''' <summary>
''' Appends timestamped messages to a log file in the executable's folder, named by the two-digit
''' day of the month, so each file is reused on the same day of a later month. The first line of
''' each file records the date it belongs to. On the first message of a new day, DoNewLog compares
''' that line with today and truncates the file when they differ. A restart on the same day
''' therefore keeps appending. Loc_FormerLogdate remembers the date last handled, so this check runs
''' once per day in a process.
''' </summary>
Module ModLOGDayOfMonth
    '日ごとのログファイルを使用し、翌月の同じ日に上書きする
    Private Loc_FormerLogdate As String = ""

    'ログファイル名：　実行ファイルのディレクトリに、日付の日部分（２ケタ）のLOGファイルを作成
    Public Sub DoLog1_DayOfMonth(sMsg As String)
        '日付が変わったら、新しいログファイルに移行する

        Dim d As Date = Today
        ' Only the last two characters name the file, and they are the day digits whatever date
        ' separator the culture puts in place of "/". For example, day 7 gives "07.LOG".
        Dim curDate As String = d.ToString("yyyy/MM/dd")
        If curDate <> Loc_FormerLogdate Then
            'Loc_FormerLogdate <> curDate => New Log
            DoNewLog(curDate)
        End If
        Dim sOFullName = DoRetFileName_DayOfMonth(curDate)
        Dim dd As Date = Date.Now
        Dim sToday As String = dd.ToString("yyyy/MM/dd (ddd) HH:mm:ss")
        DoWrite1Msg_Add(sOFullName, sToday & ": " & sMsg)
    End Sub

    Private Sub DoNewLog(sToday As String)
        '一度新しいログに移行した後は、何もする必要なし
        'ログファイルの先頭行の日付が異なる場合は、新しいログとして上書きする

        If Loc_FormerLogdate = sToday Then Exit Sub

        '-------------------------------------------------------------------------------
        '新しいログへ移行作業のスタート
        '-------------------------------------------------------------------------------
        Loc_FormerLogdate = sToday
        Dim sMsgWork As String
        Dim iFileExist As Integer

        sMsgWork = ""
        Dim sIFullName As String = DoRetFileName_DayOfMonth(sToday)
        '指定された日のログファイルが存在するかどうか
        iFileExist = DoRead1Msg(sIFullName, sMsgWork)
        ' DoRead1Msg gives 1 only when the file has a first line. An empty file (0) or one that
        ' cannot be opened (-1) is rewritten with just the date line.
        If iFileExist = 1 Then
            '----------------------------------------------------------------------------
            ' 既にログファイルが存在する場合
            If sToday = sMsgWork Then
                'do nothing
            Else
                '異なっている場合、上書きする
                DoWrite1Msg_New(sIFullName, sToday)
            End If

        Else
            DoWrite1Msg_New(sIFullName, sToday)
        End If

    End Sub
    Private Function DoRead1Msg(sIFullName As String,
                                ByRef sMsg As String) As Integer
        ' -1 stays the result when opening throws, for example for a missing file.
        DoRead1Msg = -1
        Try
            Dim objIFILE As System.IO.StreamReader
            objIFILE = New System.IO.StreamReader( _
                        sIFullName, System.Text.Encoding.Default)
            DoRead1Msg = ZERO
            If objIFILE.Peek() >= ZERO Then
                sMsg = objIFILE.ReadLine()
                DoRead1Msg = 1
            End If
            objIFILE.Close()
        Catch ex As Exception

        Finally
            'do nothing
        End Try
    End Function
    Private Sub DoWrite1Msg_New(sOFullName As String,
                                sMsg As String)

        Dim objOFILE As System.IO.StreamWriter
        ' False truncates the file. Exceptions are not caught here and reach the caller of
        ' DoLog1_DayOfMonth.
        objOFILE = New System.IO.StreamWriter( _
                        sOFullName, False,
                        System.Text.Encoding.GetEncoding("shift_jis"))

        objOFILE.WriteLine(sMsg)

        objOFILE.Close()
    End Sub
    Private Sub DoWrite1Msg_Add(sOFullName As String,
                                sMsg As String)
        Dim objOFILE As System.IO.StreamWriter
        ' True appends and creates the file if needed. The file is opened and closed again for
        ' every message.
        objOFILE = New System.IO.StreamWriter( _
                        sOFullName, True,
                        System.Text.Encoding.GetEncoding("shift_jis"))

        objOFILE.WriteLine(sMsg)

        objOFILE.Close()
    End Sub

    Private Function DoRetFileName_DayOfMonth(sToday As String) As String
        'ログファイル名：　実行ファイルのディレクトリに作成
        '                  ファイル名：　  　sTodayの日部分（２ケタ）
        Return Application.StartupPath & "\" & sToday.Substring(sToday.Length - 2, 2) & ".LOG"
    End Function

End Module
