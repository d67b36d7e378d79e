' Copies a range of monthly data text files from one parent folder tree to another, moving each
' file to a target year and month and rewriting its first line as a yy/MM/dd header; it can also
' scan a tree for its most recent data. The form reads the FROM/TO folders, years, months and
' month count from text boxes and validates them into the Loc_ fields. btnStart then runs
' DoTextOpe, which walks year, month, channel and day and hands each file to DoTextOpe1File and
' DoTextProc. Per-year, per-channel copy counts build up in Loc_NumFileEachCH, and DoDispResult
' prints them after the run. The check and display buttons set the G_IF_ globals before scanning
' with DoCheckExistData or opening a calendar selection dialog.
Imports System.Text      ' Imports追加(EncodingクラスのImports)
Imports System.IO        ' Imports追加(StreamReaderとStreamWriterクラスのImports)

Public Class FrmMain

    Private encUni As System.Text.Encoding = System.Text.Encoding.GetEncoding("utf-16")
    ''' <summary>
    ''' DoTextProc reads source files and writes target files with this Shift-JIS encoding, so text
    ''' passes through without a change of encoding.
    ''' </summary>
    Private encSjis As System.Text.Encoding = System.Text.Encoding.GetEncoding("shift-jis")

    ''' <summary>
    ''' Set to 1 in FrmMain_Load and cleared to 0 on the first Activated event; the Activated
    ''' handler returns early on every later activation.
    ''' </summary>
    Private Loc_FirstTime As Integer

    ''' <summary>
    ''' DoGetScreenFROM and DoGetScreenTO fill the FROM and TO fields from the text boxes; they are
    ''' then passed into DoTextOpe or used by the check and display buttons. The numeric fields hold
    ''' 0 until a validation has run.
    ''' </summary>
    Private Loc_FROMParentDIR As String = ""
    Private Loc_FROMyear As Integer = 0
    Private Loc_FROMmonth As Integer = 0
    Private Loc_TOParentDIR As String = ""
    Private Loc_TOyear As Integer = 0
    Private Loc_TOmonth As Integer = 0
    ''' <summary>
    ''' Number of months to copy, from txtNumMonth; DoGetScreen rejects anything below 1.
    ''' </summary>
    Private Loc_NumMonth As Integer = 0
    ''' <summary>
    ''' Highest existing channel folder number for the year being handled. DoTextOpe sets it per
    ''' source year to bound the channel loop, and DoDispResult recomputes it per displayed year
    ''' from Loc_FROMParentDIR.
    ''' </summary>
    Private Loc_RealMaxCH As Integer = 0

    ' 保持する年数と子フォルダー数
    Private Const C_MAX_YEAR As Integer = 10        ' 最大10年まで
    Private Const C_MAX_CH As Integer = 99          ' 最大99CH子フォルダーまで
    ' year,ch
    ' 最大年数,0
    Private Loc_NumFileEachCH(C_MAX_YEAR, C_MAX_CH) As Integer
    ''' <summary>
    ''' 1-based row into Loc_NumFileEachCH for the year DoTextOpe is copying. Each used row keeps
    ''' the year in column 0 and the count of copied files for channel n in column n. With
    ''' C_MAX_YEAR = 10 and C_MAX_CH = 99, a run covers at most 10 calendar years and channels 1 to
    ''' 99.
    ''' </summary>
    Private Loc_YearPNT As Integer = 0

    ''' <summary>
    ''' Total of all per-channel counts, rebuilt from zero on each DoDispResult call.
    ''' </summary>
    Private Loc_AllCNT As Integer = 0

    ''' <summary>
    ''' Settings file name. DoTextOpe passes the FROM copy's path to DoInitMasCh, and DoCopyECOINI
    ''' copies the file between the two parent folders.
    ''' </summary>
    Private Const C_EcoINI As String = "Eco.ini"
    ''' <summary>
    ''' Form caption captured at load before any suffix is added, so DoDispTitle can rebuild the
    ''' title without repeating suffixes.
    ''' </summary>
    Private Loc_TitleBase As String = ""

    ''' <summary>
    ''' Prints one list line per processed year from the counts DoTextOpe stored, then the grand
    ''' total. Channels below the highest existing one are always shown; the last channel is shown
    ''' only when its count is non-zero. Example: highest channel 3 with counts 5, 0, 0 gives "2021:
    ''' CH01:5 CH02:0".
    ''' </summary>
    Private Sub DoDispResult()
        Dim i As Integer
        Dim intYEAR As Integer
        Dim intNumYear As Integer
        Dim intCNT As Integer
        Dim j As Integer
        Dim Loc_msg_yyyy As String

        ' 全カウントリセット
        Loc_AllCNT = 0
        DoDisp1("")

        ' The number of year rows used is capped at C_MAX_YEAR to stay inside the array.
        intNumYear = Loc_YearPNT
        If intNumYear > C_MAX_YEAR Then
            intNumYear = C_MAX_YEAR
        End If

        For j = 1 To intNumYear
            ' Column 0 holds the year DoTextOpe stored for this row. Loc_YearPNT can point at a
            ' year whose folder turned out to be missing; in that case the run stopped before
            ' copying anything for it, and this row's counts are all zero.
            intYEAR = Loc_NumFileEachCH(j, 0)
            ' 年表示
            Loc_msg_yyyy = intYEAR.ToString("0000") & ":"
            ' 実子フォルダー数
            Loc_RealMaxCH = DoRetMaxCH_byExistCHDir(Loc_FROMParentDIR, intYEAR)
            ' The channel count is taken again from the FROM tree rather than kept from the run,
            ' so it matches the channel loop in DoTextOpe only while the folders are unchanged.
            For i = 1 To Loc_RealMaxCH
                intCNT = Loc_NumFileEachCH(j, i)
                ' 全カウントアップ
                Loc_AllCNT += intCNT
                If i < Loc_RealMaxCH Then
                    Loc_msg_yyyy &= " CH" & i.ToString("00") & ":" & intCNT.ToString
                Else
                    If intCNT = 0 Then
                    Else
                        Loc_msg_yyyy &= " CH" & i.ToString("00") & ":" & intCNT.ToString
                    End If
                End If
            Next i
            DoDisp1(Loc_msg_yyyy)
        Next

        ' 全カウント
        DoDisp1("全カウント：" & Loc_AllCNT.ToString)
    End Sub

    ''' <summary>
    ''' Main copy loop. It starts at the FROM year/month and the TO year/month and advances both one
    ''' month at a time. It stops when intiNumMonth months are done, a FROM year folder is missing,
    ''' or C_MAX_YEAR year rows are used. Example: FROM 2021/11, TO 2023/01, 3 months copies
    ''' 2021/11→2023/01, 2021/12→2023/02 and, if the 2022 folder exists, 2022/01→2023/03. Callers
    ''' must clear Loc_NumFileEachCH first, as btnStart_Click does through DoClearVAR.
    ''' </summary>
    Private Sub DoTextOpe(ByVal sFRDir As String, ByVal intFRyear As Integer, ByVal intFRmonth As Integer, ByVal sTODir As String, ByVal intTOyear As Integer, ByVal intTOmonth As Integer, ByVal intiNumMonth As Integer)
        Dim Loc_Ret As Integer
        Dim Loc_FROMFullPath As String
        Dim iNumMonth As Integer
        Dim CurrYear As Integer
        Dim CurrMonth As Integer
        Dim CurrDay As Integer
        Dim CurrCH As Integer
        Dim CurrcchYear As Integer
        Dim CurrcchMonth As Integer
        Dim iYEARExist As Boolean
        Dim Loc_checkdir As String

        ' Row 1 is labelled with the start year up front; later rows are labelled when the year
        ' pointer advances.
        Loc_NumFileEachCH(1, 0) = intFRyear

        iNumMonth = intiNumMonth

        Loc_FROMFullPath = sFRDir & "\" & C_EcoINI

        ' FROM ParentDirの最大子フォルダー数等を求める。
        DoInitMasCh(Loc_FROMFullPath)

        'Eco.iniをコピー
        DoCopyECOINI(sTODir, sFRDir)

        CurrYear = intFRyear
        CurrMonth = intFRmonth
        CurrcchYear = intTOyear
        CurrcchMonth = intTOmonth
        Loc_YearPNT = 1     ' データ存在年ポインター（1が1年目）
        iYEARExist = True

        ' Outer loop, one pass per source year.
        Do While iNumMonth > 0 And iYEARExist
            Loc_checkdir = DoMakePathOnly_thruYear(sFRDir, CurrYear)

            ' 年がない場合False
            If DoCheckExistDir(Loc_checkdir) = False Then
                ' Leaving here ends the whole run, but DoDispResult below still reports what was
                ' copied.
                Exit Do
            End If

            ' Channel bound for this source year only; a later year may have a different number of
            ' channel folders.
            Loc_RealMaxCH = DoRetMaxCH_byExistCHDir(sFRDir, CurrYear)

            ' 月は12月まで
            Do While CurrMonth <= 12 And iYEARExist
                ' 強制的にCHは１から

                ' 子フォルダーループ
                For CurrCH = 1 To Loc_RealMaxCH

                    ' Every day number from 1 to 31 is tried regardless of the month's real
                    ' length; a day with no source file returns -1 and is not counted.
                    For CurrDay = 1 To 31
                        ' The target keeps the source's day and channel; only the year and month
                        ' are shifted.
                        Loc_Ret = DoTextOpe1File(sFRDir, CurrYear, CurrMonth, CurrDay, sTODir, CurrcchYear, CurrcchMonth, CurrCH)
                        If Loc_Ret = 0 Then
                            ' A return of 0 means the source existed and was written, so only
                            ' copied files are counted, in this year's row under this channel.
                            Loc_NumFileEachCH(Loc_YearPNT, CurrCH) += 1
                        End If
                    Next CurrDay

                    ' 表示
                    DoDispProcess(CurrYear, CurrMonth, CurrCH)
                Next CurrCH

                DoDisp1(CurrYear.ToString("0000") & ":/" & CurrMonth.ToString("00") & " 完了")

                ' 処理月数-1
                iNumMonth -= 1
                ' Reaching the requested month count ends both loops: iYEARExist = False stops the
                ' month loop here and the year loop below.
                If iNumMonth < 1 Then
                    iYEARExist = False
                    Exit Do
                End If

                CurrMonth += 1
                CurrcchMonth += 1

                ' The TO month wraps on its own schedule, independent of the FROM year, because
                ' the two start months can differ.
                If CurrcchMonth > 12 Then
                    CurrcchMonth = 1
                    CurrcchYear += 1
                End If

            Loop

            ' 1年終了
            If iYEARExist = False Then
                Exit Do
            End If

            CurrYear += 1
            CurrMonth = 1

            ' Ten year rows is the array's limit; once the pointer reaches C_MAX_YEAR the run
            ' stops even if months remain.
            If Loc_YearPNT >= C_MAX_YEAR Then   ' C_MAX_YEAR=10
                Exit Do
            Else
                Loc_YearPNT += 1
                ' The new row is labelled with the next year before that year's folder is checked
                ' at the top of the loop.
                Loc_NumFileEachCH(Loc_YearPNT, 0) = CurrYear
            End If
        Loop

        ' 処理結果表示
        DoDispResult()

    End Sub
    ''' <summary>
    ''' Finds the most recent month holding any data file. It searches years from the current year
    ''' down to C_MAX_YEAR years earlier (never before 2000), months 12 to 1, channels 1 to C_MAX_CH
    ''' and days 1 to 31. Returns 0 when a file was found; otherwise it returns -1 and the three
    ''' outputs stay at -1. Example: if the current year is 2005, the lower bound 1995 is raised to
    ''' 2000.
    ''' </summary>
    Private Function DoCheckExistData(ByVal sParentDir As String, ByRef intiYear As Integer, ByRef intiMonth As Integer, ByRef intiCHNO As Integer) As Integer
        Dim intiRet As Integer = -1
        Dim yyyy As Integer
        Dim MM As Integer
        Dim chi As Integer
        Dim KansiAll As Integer = 0
        Dim iYearFullPath As String
        Dim dd As Integer
        Dim intThisYear As Integer
        Dim iCHFullPath As String
        Dim iFullPath As String
        Dim iFileExist As Boolean

        ' Outputs start at -1 so the "< 0" tests below catch only the first hit.
        intiYear = -1
        intiMonth = -1
        intiCHNO = -1

        intThisYear = Today.Year

        ' Today.Yearより10年前(Eco.iniの最大年数は10年)
        Dim iStartFirstYear As Integer = intThisYear - C_MAX_YEAR
        If iStartFirstYear < 2000 Then
            iStartFirstYear = 2000
        End If

        ' 逆並びでチェック（未来年が優先）
        For yyyy = intThisYear To iStartFirstYear Step -1
            lblProcess.Text = yyyy.ToString("0000")

            ' 年フォルダー（xxxx）
            iYearFullPath = ModMainvb.DoMakePathOnly_thruYear(sParentDir, yyyy)
            ' 年フォルダーチェック
            If ModMainvb.DoCheckExistDir(iYearFullPath) = False Then
                Continue For
            End If

            ' 期間内の未来月を探す
            For MM = 12 To 1 Step -1

                lblProcess.Text = yyyy.ToString("0000") & "/" & MM.ToString("00")

                ' Reset per month so the exits below fire only for a hit in this month.
                iFileExist = False
                ' 各CH内の日付ループ
                For chi = 1 To C_MAX_CH
                    ' CHフォルダーパス作成
                    iCHFullPath = ModMainvb.DoMakePathOnly_thruCH(sParentDir, yyyy, chi)
                    ' CHフォルダーチェック
                    If ModMainvb.DoCheckExistDir(iCHFullPath) = False Then
                        Continue For
                    End If

                    For dd = 1 To 31
                        ' フルパス作成（yyyy/MM/dd/ch.****）
                        iFullPath = ModMainvb.DoMakeFullPath(sParentDir, yyyy, MM, dd, chi)
                        ' 実際ファイルの有無
                        iFileExist = ModMainvb.DoCheckExistFile(iFullPath)

                        If iFileExist Then
                            ' カウントアップ
                            KansiAll += 1
                            ' The first file found sets the ByRef outputs and the G_IF_ globals;
                            ' the negative-value guards stop later hits from overwriting them.
                            If intiYear < 0 Then
                                intiYear = yyyy
                                G_IF_YYYY = intiYear
                            End If
                            If intiMonth < 0 Then
                                intiMonth = MM
                                G_IF_MM = intiMonth
                            End If
                            If intiCHNO < 0 Then
                                intiCHNO = chi
                                G_IF_CHNO = intiCHNO
                            End If

                            ' After a hit the day, channel and month loops are left in turn. The
                            ' year loop continues, so each earlier year can add at most one more
                            ' to KansiAll while the outputs keep the first hit.
                            Exit For
                        End If

                    Next dd
                    If iFileExist Then
                        Exit For
                    End If
                Next chi
                If iFileExist Then
                    Exit For
                End If
            Next MM
        Next yyyy

        If KansiAll > 0 Then
            intiRet = 0
        End If

        Return intiRet

    End Function
    ' 最小形態の処理
    Private Function DoTextOpe1File(ByVal sFRBaseDir As String, ByVal intFRYear As Integer, ByVal intFRMonth As Integer, ByVal intDay As Integer, _
                           ByVal sTOBaseDir As String, ByVal intTOYear As Integer, ByVal intTOMonth As Integer, ByVal intCH As Integer) As Integer
        ' Handles one day's file for one channel. It returns -1 when the source file is missing
        ' and 0 otherwise, because DoTextProc, a Sub, reports no result back.
        Dim Loc_Ret As Integer
        Dim sTO As String
        Dim sFROM As String
        Dim intToYY As Integer    ' sTO以下の実際のyy
        Dim sTOHeader As String

        Loc_Ret = 0

        sFROM = DoMakeFullPath(sFRBaseDir, intFRYear, intFRMonth, intDay, intCH)
        ' ファイル
        If DoCheckExistFile(sFROM) = False Then
            Return -1
        End If

        ' 出力
        sTO = DoMakeFullPath(sTOBaseDir, intTOYear, intTOMonth, intDay, intCH)

        ' The header year is two digits counted from 2000. Example: TO year 2023, month 4, day 5
        ' gives "23/04/05". DoGetScreenTO rejects years below 2000.
        intToYY = intTOYear - 2000

        sTOHeader = intToYY.ToString("00") & "/" & intTOMonth.ToString("00") & "/" & intDay.ToString("00")

        Call DoTextProc(sTO, sFROM, sTOHeader)

        Return Loc_Ret

    End Function
    ''' <summary>
    ''' Zeroes every cell, including the year labels in column 0, so counts from an earlier run do
    ''' not add into the next.
    ''' </summary>
    Private Sub DoClearVAR()
        Dim i As Integer
        Dim ii As Integer

        For i = 0 To C_MAX_YEAR
            For ii = 0 To C_MAX_CH
                Loc_NumFileEachCH(i, ii) = 0
            Next ii
        Next i

    End Sub
    ''' <summary>
    ''' Rewrites one file. The target folder is created first, and the target is overwritten rather
    ''' than appended. The first source line is replaced by sHEADER, empty lines are dropped through
    ''' DoCheckandConv, and every other line is copied as read.
    ''' </summary>
    Private Sub DoTextProc(ByVal sTO As String, ByVal sFROM As String, ByVal sHEADER As String)
        Dim WriteFileappend As Boolean = False      'Trueにすると追記　Falseだと上書き
        Dim icnt As Integer = 0
        Dim ikeepcnt As Integer = 0
        Dim s1Line As String
        Dim sConv As String

        'フォルダーの末端ファイル名を取除いたフォルダー作成
        Call DoMakeDIR_withFilename(sTO)

        Using sr As New StreamReader(sFROM, encSjis)
            Using sw As New StreamWriter(sTO, WriteFileappend, encSjis)

                ' Peek returns -1 at end of stream, so an empty source file produces an empty
                ' target with no header line.
                While sr.Peek() > -1

                    icnt += 1

                    'ファイルを1行ずつ読み込む
                    s1Line = sr.ReadLine()

                    If icnt = 1 Then
                        s1Line = sHEADER
                    End If

                    sConv = DoCheckandConv(s1Line, icnt)

                    If sConv <> "" Then
                        ikeepcnt += 1
                        sw.WriteLine(sConv)
                    End If

                End While

                'ファイルを閉じる
                sr.Close()
                sw.Close()
            End Using
        End Using


    End Sub
    ''' <summary>
    ''' Copies Eco.ini from the FROM folder to the TO folder after confirmation. Identical folder
    ''' strings, a cancel, or a missing source each end without a copy. DoFileCopy receives the
    ''' target first and the source second.
    ''' </summary>
    Private Sub DoCopyECOINI(ByVal sTOBaseDir As String, ByVal sFRBaseDIR As String)
        Dim ans As MsgBoxResult
        Dim Loc_Source As String
        Dim Loc_Target As String

        If sFRBaseDIR = sTOBaseDir Then
            MsgBox("指定フォルダーが同じです。" & C_EcoINI & "をコピーする必要ありません。", , Me.Text)
            Exit Sub
        End If

        ans = MsgBox(C_EcoINI & "ファイルをコピーしますか。", MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, Me.Text)

        '返された値を調べる
        If ans = MsgBoxResult.Cancel Then
            Exit Sub
        End If

        ' FROM EcoINI
        Loc_Source = sFRBaseDIR & "\" & C_EcoINI

        If DoCheckExistFile(Loc_Source) = False Then
            MsgBox(Loc_Source & "が存在しない！", , Me.Text)
            Exit Sub
        End If

        ' TO EcoINI
        Loc_Target = sTOBaseDir & "\" & C_EcoINI

        DoFileCopy(Loc_Target, Loc_Source)

    End Sub
    ''' <summary>
    ''' Returns the line unchanged, or "" for an empty line, which DoTextProc treats as a line not
    ''' to write.
    ''' </summary>
    Private Function DoCheckandConv(ByRef s1Line As String, ByVal intINPcnt As Integer) As String
        Dim iLap As Integer
        Dim sRet As String = ""

        iLap = s1Line.Length
        If iLap < 1 Then
            Return sRet
        Else
            sRet = s1Line
        End If

        Return sRet
    End Function
    ''' <summary>
    ''' Clears the progress label and the list, writes the current date and time as the first two
    ''' list lines, then sets the title.
    ''' </summary>
    Private Sub DoInitScreen()
        lblProcess.Text = ""

        ' ListBox
        Call DoInitListbox()

        Dim nowDate As DateTime = DateTime.Now

        DoAddListBox(nowDate.ToString("yyyy/MM/dd"))
        DoAddListBox(nowDate.ToString("HH:mm:ss"))

        DoDispTitle()

    End Sub
    ''' <summary>
    ''' Suffixes are added in a fixed order: first the trial message when G_HaveLicense is 0, then
    ''' 【M】 when G_HaveMailLicense is positive.
    ''' </summary>
    Private Sub DoDispTitle()
        Dim Loc_newTitle As String
        Loc_newTitle = Loc_TitleBase

        If G_HaveLicense = 0 Then
            Loc_newTitle &= G_TrialVer_Msg
        End If

        If G_HaveMailLicense > 0 Then
            Loc_newTitle &= "【M】"
        End If

        Me.Text = Loc_newTitle
    End Sub
    ''' <summary>
    ''' Reads and validates the FROM inputs in order: folder, year ≥ 2000, month 1 to 12, then the
    ''' existence of the base folder and of the year folder. Input errors return -1 and missing
    ''' folders return -99; callers treat the two differently. Val gives 0 for non-numeric text, so
    ''' such a year fails the 2000 test.
    ''' </summary>
    Private Function DoGetScreenFROM() As Integer
        Dim Loc_baseDir As String = ""
        Dim Loc_yearDIR As String = ""

        '=======================================
        ' 画面値取得
        Loc_FROMParentDIR = txtFROMParentDir.Text.Trim
        Loc_FROMyear = CInt(Val(txtFROMyear.Text.Trim))
        Loc_FROMmonth = CInt(Val(txtFROMmonth.Text.Trim))
        '=======================================

        '=======================================
        ' チェック
        If Loc_FROMParentDIR = "" Then
            DoErrMSG0()
            txtFROMParentDir.Focus()
            Return -1
        End If

        If Loc_FROMyear < 2000 Then
            DoErrMSG1()
            txtFROMyear.Focus()
            Return -1
        End If

        If Loc_FROMmonth < 1 Or Loc_FROMmonth > 12 Then
            DoErrMSG2()
            txtFROMmonth.Focus()
            Return -1
        End If

        ' BaseDir存在チェック
        Loc_baseDir = DoMakePathOnly_BaseDir(Loc_FROMParentDIR)
        If DoCheckExistDir(Loc_baseDir) = False Then
            DoErrMSG10(Loc_baseDir)
            txtFROMParentDir.Focus()
            Return -99
        End If

        ' 年存在チェック
        Loc_yearDIR = DoMakePathOnly_thruYear(Loc_FROMParentDIR, Loc_FROMyear)
        If DoCheckExistDir(Loc_yearDIR) = False Then
            DoErrMSG11(Loc_yearDIR)
            txtFROMyear.Focus()
            Return -99
        End If
        '=======================================

        ' 処理用変数（FROM）
        G_IF_ParentDir = Loc_FROMParentDIR
        G_NumKOKI = DoRetMaxCH_byExistCHDir(Loc_FROMParentDIR, Loc_FROMyear)

        Return 0

    End Function
    ''' <summary>
    ''' Same input checks as DoGetScreenFROM for the TO side, without the folder existence checks,
    ''' which DoCheckExist_forGetScreenTO performs separately; it returns only 0 or -1.
    ''' </summary>
    Private Function DoGetScreenTO() As Integer
        '=======================================
        ' 画面値取得
        Loc_TOParentDIR = txtTOParentDIR.Text.Trim
        Loc_TOyear = CInt(Val(txtTOyear.Text.Trim))
        Loc_TOmonth = CInt(Val(txtTOmonth.Text.Trim))
        '=======================================

        '=======================================
        ' チェック
        If Loc_TOParentDIR = "" Then
            DoErrMSG0()
            txtTOParentDIR.Focus()
            Return -1
        End If

        If Loc_TOyear < 2000 Then
            DoErrMSG1()
            txtTOyear.Focus()
            Return -1
        End If

        If Loc_TOmonth < 1 Or Loc_TOmonth > 12 Then
            DoErrMSG2()
            txtTOmonth.Focus()
            Return -1
        End If
        '=======================================

        ' 処理用変数（TO）
        G_IF_ParentDir = Loc_TOParentDIR
        G_NumKOKI = DoRetMaxCH_byExistCHDir(Loc_TOParentDIR, Loc_TOyear)

        Return 0

    End Function

    ''' <summary>
    ''' Existence checks for the TO side, using the fields DoGetScreenTO has already filled; returns
    ''' -99 for a missing base or year folder and 0 otherwise.
    ''' </summary>
    Private Function DoCheckExist_forGetScreenTO() As Integer
        Dim Loc_baseDir As String
        Dim Loc_yearDIR As String

        '=======================================
        ' BaseDir存在チェック
        Loc_baseDir = DoMakePathOnly_BaseDir(Loc_TOParentDIR)
        If DoCheckExistDir(Loc_baseDir) = False Then
            DoErrMSG10(Loc_baseDir)
            txtTOParentDIR.Focus()
            Return -99
        End If

        ' 年存在チェック
        Loc_yearDIR = DoMakePathOnly_thruYear(Loc_TOParentDIR, Loc_TOyear)
        If DoCheckExistDir(Loc_yearDIR) = False Then
            DoErrMSG11(Loc_yearDIR)
            txtTOyear.Focus()
            Return -99
        End If

        Return 0

    End Function


    ''' <summary>
    ''' Validates the month count, then FROM, then TO, stopping at the first failure and passing its
    ''' code on. Loc_RealMaxCH is reset so no value from an earlier run survives.
    ''' </summary>
    Private Function DoGetScreen() As Integer
        Loc_RealMaxCH = 0

        '=======================================
        ' 画面値取得
        Loc_NumMonth = CInt(Val(txtNumMonth.Text.Trim))

        ' チェック
        If Loc_NumMonth < 1 Then
            DoErrMSG3()
            txtNumMonth.Focus()
            Return -1
        End If
        '=======================================

        Dim Loc_ret As Integer = DoGetScreenFROM()
        If Loc_ret < 0 Then
            Return Loc_ret
        End If

        Loc_ret = DoGetScreenTO()
        If Loc_ret < 0 Then
            Return Loc_ret
        End If

        Return 0

    End Function
    ''' <summary>
    ''' Message helpers: numbers 0 to 3 report input errors, while 10 and 11 add the missing path on
    ''' a new line.
    ''' </summary>
    Private Sub DoErrMSG0()
        MsgBox("正しいベースディレクトリーを指定してください。", , Me.Text)
    End Sub
    Private Sub DoErrMSG1()
        MsgBox("正しい「年」を指定してください。", , Me.Text)
    End Sub
    Private Sub DoErrMSG2()
        MsgBox("正しい「月」を指定してください。", , Me.Text)
    End Sub
    Private Sub DoErrMSG3()
        MsgBox("正しい「月数」を指定してください。", , Me.Text)
    End Sub
    Private Sub DoErrMSG10(sMSG As String)
        MsgBox("指定BaseDIRが存在しない。正しいBaseDIRを指定してください。" & vbCrLf & sMSG, , Me.Text)
    End Sub
    Private Sub DoErrMSG11(sMSG As String)
        MsgBox("指定「年」が存在しない。" & vbCrLf & sMSG, , Me.Text)
    End Sub
    Private Sub DoErrMSG12(sMSG As String)
        MsgBox("指定「年」の「CH」データが存在しない。" & vbCrLf & sMSG, , Me.Text)
    End Sub


    Private Sub FrmMain_Activated(sender As Object, e As EventArgs) Handles MyBase.Activated
        If Loc_FirstTime = 0 Then
            Exit Sub
        End If

        Loc_FirstTime = 0

    End Sub


    ''' <summary>
    ''' The caption is captured before DoDispTitle can add suffixes. DoInitScreen, which builds the
    ''' title, runs after the licence setup.
    ''' </summary>
    Private Sub FrmMain_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        Loc_FirstTime = 1 ' 初回

        '======================================
        ' 初期設定
        KSPSetCurrentDirToMyAppDir()
        Loc_TitleBase = Me.Text

        DoInit()
        KSPCenterForm(Me)

        Call DoInitLicenseProc()

        '======================================

        ' 初期画面設定
        DoInitScreen()

    End Sub
    ''' <summary>
    ''' Runs once at load: the four numbered MAC address steps, then licence initialisation, then
    ''' the licence check for GC_APPLI_LICENSE_01ECS.
    ''' </summary>
    Private Sub DoInitLicenseProc()
        Dim iRet As Integer
        Dim iAddr As String, sEncAddr As String

        ' 現コンピューターからMacAddress取得
        iAddr = KSPGetMacAddr()

        '(1)取得したMacAddressをファイル保存（CDイメージ用）
        KSPSaveMacAddress(G_MyPath)

        '(2)CDイメージのMacAddressをファイル取り出し〜１個選択
        sEncAddr = KSPDoRetSelectedMACADR(0)

        '(3)選択したMacAddress復号化
        iAddr = KSPCrypt.KSPDoCryptHex(1, sEncAddr)

        '(4)CDイメージにただ1個コピー
        KSPSaveCryptHexMacAddress(G_MyPath, iAddr)

        '=========================================
        ' ライセンス機能初期化
        DoLicenceInit()
        '=========================================

        ' ライセンスプロセス
        iRet = DoLicenseCheck(GC_APPLI_LICENSE_01ECS)

    End Sub

    ''' <summary>
    ''' Licence gate, then input validation, then a synchronous copy run on the UI thread. The
    ''' button stays disabled until DoTextOpe returns, and the count table is cleared first so the
    ''' results cover this run only.
    ''' </summary>
    Private Sub btnStart_Click(sender As Object, e As EventArgs) Handles btnStart.Click
        Dim Loc_Ret As Integer

        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            Exit Sub
        End If

        Loc_Ret = DoGetScreen()
        If Loc_Ret < 0 Then
            Exit Sub
        End If

        btnStart.Enabled = False ''Buttonの使用不可

        ' 必要な変数クリア
        Call DoClearVAR()

        'メイン処理
        DoTextOpe(Loc_FROMParentDIR, Loc_FROMyear, Loc_FROMmonth, Loc_TOParentDIR, Loc_TOyear, Loc_TOmonth, Loc_NumMonth)

        btnStart.Enabled = True ''Buttonの使用可能
    End Sub

    Private Sub btnEnd_Click(sender As Object, e As EventArgs) Handles btnEnd.Click
        Me.Close()
    End Sub

    Private Sub btnClearList_Click(sender As Object, e As EventArgs) Handles btnClearList.Click
        Dim sMsg As String
        Dim iAns As MsgBoxResult

        ' End MESSAGE
        sMsg = "表示エリア(ListBox)をクリアしてよろしいですか。"
        iAns = MsgBox(sMsg, MsgBoxStyle.OkCancel Or MsgBoxStyle.Question, Me.Text)     ' MsgBox関数の返値を変数iAnsに保存する

        '返された値を調べる
        If iAns = MsgBoxResult.Ok Then

            Call DoClearListbox()

        End If
    End Sub
    ''' <summary>
    ''' Scans the FROM tree without a confirmation prompt. The scan looks at recent years regardless
    ''' of the entered year.
    ''' </summary>
    Private Sub btnCheckFROM_Click(sender As Object, e As EventArgs) Handles btnCheckFROM.Click
        Dim iRET As Integer
        Dim sParentDirMsg As String
        Dim bConfirm As Boolean

        ' 有効チェック
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            ' 無効時
            Exit Sub
        End If

        '==========================================
        ' 画面値取得
        iRET = DoGetScreenFROM()
        ' Only -1 (an input error) stops here; 0 and -99 (a missing base or year folder) both go
        ' on to the scan.
        If iRET < 0 And iRET > -99 Then
            ' 取得NG
            Exit Sub
        End If
        '==========================================
        DoDisp1("")

        sParentDirMsg = "指定親フォルダー" & "(" & Loc_FROMParentDIR & ")" & "をスキャンし、データの有無をチェックしますか？"
        DoDisp1(sParentDirMsg)

        bConfirm = False
        Call DoCheckData(Loc_FROMParentDIR, bConfirm)

    End Sub

    ''' <summary>
    ''' Same scan for the TO tree. DoGetScreenTO returns only 0 or -1, so every validation failure
    ''' exits at the test below.
    ''' </summary>
    Private Sub btnCheckTO_Click(sender As Object, e As EventArgs) Handles btnCheckTO.Click
        Dim iRET As Integer
        Dim sParentDirMsg As String
        Dim bConfirm As Boolean

        ' 有効チェック
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            ' 無効時
            Exit Sub
        End If

        '==========================================
        ' 画面値取得
        iRET = DoGetScreenTO()
        If iRET < 0 And iRET > -99 Then
            ' 取得NG
            Exit Sub
        End If
        '==========================================

        DoDisp1("")
        sParentDirMsg = "指定親フォルダー" & "(" & Loc_TOParentDIR & ")" & "をスキャンし、データの有無をチェック"
        DoDisp1(sParentDirMsg)

        bConfirm = False
        Call DoCheckData(Loc_TOParentDIR, bConfirm)

    End Sub
    ''' <summary>
    ''' Optionally asks first when bConfirm is True, then runs DoCheckExistData and reports the
    ''' found year, month and channel, or that nothing was found, in both the list and a message
    ''' box. ans starts as Yes so that without confirmation the scan always runs.
    ''' </summary>
    Private Sub DoCheckData(ByVal sParentDir As String, ByVal bConfirm As Boolean)
        Dim iRET As Integer
        Dim sParentDirMsg As String
        Dim sMsg As String
        Dim ans As MsgBoxResult = MsgBoxResult.Yes
        Dim iYear As Integer
        Dim iMonth As Integer
        Dim iCHNO As Integer

        If bConfirm = True Then
            sParentDirMsg = "指定親フォルダー" & "(" & sParentDir & ")" & "をスキャンし、データの有無をチェックしますか？"
            ans = MsgBox(sParentDirMsg, MsgBoxStyle.YesNo Or MsgBoxStyle.Critical Or MsgBoxStyle.Question, Me.Text)
        End If


        If ans = MsgBoxResult.Yes Then
            '　該当データの有無を戻り値または、変数で返す
            ' ==========================================================
            iYear = 0
            iMonth = 0
            iCHNO = 0

            iRET = DoCheckExistData(sParentDir, iYear, iMonth, iCHNO)    '最終年月内に1件以上存在すればOK

            sMsg = "親フォルダー[" & sParentDir & "] " & vbCrLf
            If iRET = 0 Then
                sMsg &= iYear.ToString("0000") & "年" & iMonth.ToString("00") & "月 CH:" & iCHNO.ToString("00") & "のデータがあります。"

            Else
                sMsg &= "データがありません。"
            End If
            DoDisp1(sMsg)

            ' End MESSAGE
            MsgBox(sMsg, vbInformation, Me.Text)
        End If

    End Sub

    ''' <summary>
    ''' Opens the calendar dialog with the G_IF_ globals set to the entered FROM year and month and
    ''' channel 1. A missing base or year folder (-99) instead leads to a confirmed scan of the FROM
    ''' tree.
    ''' </summary>
    Private Sub btnDispDataFROM_Click(sender As Object, e As EventArgs) Handles btnDispDataFROM.Click
        Dim iRET As Integer
        Dim sParentDirMsg As String
        Dim bConfirm As Boolean

        ' 有効チェック
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            ' 無効時
            Exit Sub
        End If

        '==========================================
        ' 画面値取得
        iRET = DoGetScreenFROM()
        ' -1 exits after the error message already shown; -99 leads to the scan.
        If iRET < 0 Then
            If iRET > -99 Then
                Exit Sub
            End If
            bConfirm = True
            Call DoCheckData(Loc_FROMParentDIR, bConfirm)
            Exit Sub
        End If

        G_IF_YYYY = Loc_FROMyear
        G_IF_MM = Loc_FROMmonth
        G_IF_CHNO = 1
        '==========================================
        btnDispDataFROM.Enabled = False

        DoDisp1("")
        sParentDirMsg = "【" & "指定親フォルダー" & "(" & Loc_FROMParentDIR & ")" & "の表示】"
        DoDisp1(sParentDirMsg)

        Call subFormSelectDispData()

        btnDispDataFROM.Enabled = True

    End Sub

    ''' <summary>
    ''' Same flow for the TO tree in two steps: input checks, then folder existence, where -99 leads
    ''' to the confirmed scan.
    ''' </summary>
    Private Sub btnDispData_Click(sender As Object, e As EventArgs) Handles btnDispData.Click
        Dim iRET As Integer
        Dim sParentDirMsg As String
        Dim bConfirm As Boolean


        ' 有効チェック
        If DoLicenseCANDOFUNC(GC_LICENSE_BUNRUI1) <> 0 Then
            ' 無効時
            Exit Sub
        End If

        '==========================================
        ' 画面値取得
        iRET = DoGetScreenTO()
        If iRET < 0 Then    ' Loc_TOに戻って訂正
            Exit Sub
        End If

        iRET = DoCheckExist_forGetScreenTO()
        If iRET < 0 Then    ' Loc_TOに戻って訂正
            If iRET > -99 Then
                Exit Sub
            End If
            bConfirm = True
            Call DoCheckData(Loc_TOParentDIR, bConfirm)
            Exit Sub
        End If
        G_IF_YYYY = Loc_TOyear
        G_IF_MM = Loc_TOmonth
        G_IF_CHNO = 1
        '==========================================

        btnDispData.Enabled = False

        DoDisp1("")
        sParentDirMsg = "【" & "指定親フォルダー" & "(" & Loc_TOParentDIR & ")" & "の表示】"
        DoDisp1(sParentDirMsg)

        Call subFormSelectDispData()

        btnDispData.Enabled = True

    End Sub
    ''' <summary>
    ''' A form shown with ShowDialog is not disposed when it closes, so it is disposed explicitly
    ''' after the modal call returns.
    ''' </summary>
    Private Sub subFormSelectDispData()
        Dim clsFRM As New FrmCalenderSelect()

        clsFRM.ShowDialog()

        clsFRM.Dispose()

    End Sub

    ''' <summary>
    ''' Refresh repaints the label at once, because the copy loop runs on the UI thread and painting
    ''' would otherwise wait until the loop ends.
    ''' </summary>
    Private Sub DoDispProcess(ByVal intYear As Integer, ByVal intMonth As Integer, ByVal intCH As Integer)
        ' Message
        lblProcess.Text = intYear.ToString("0000") & "/" & intMonth.ToString("00") & "/CH=" & intCH.ToString("00")
        lblProcess.Refresh()

    End Sub

    ''' <summary>
    ''' Selecting the new last item scrolls the list to it, and Refresh makes it visible during long
    ''' loops.
    ''' </summary>
    Private Sub DoDisp1(ByVal sMsg As String)
        ListBox1.Items.Add(sMsg)
        ListBox1.SetSelected(ListBox1.Items.Count - 1, True)
        ListBox1.Refresh()


    End Sub

    ' リストボックスの初期化
    Private Sub DoInitListbox()

        ' A horizontal scrollbar lets long path messages be scrolled.
        Me.ListBox1.HorizontalScrollbar = True

        DoClearListbox()

    End Sub

    ' リストボックスのクリア
    Private Sub DoClearListbox()

        ListBox1.Items.Clear()

    End Sub

    ' リストボックスへの出力
    Private Sub DoAddListBox(ByVal sMsg As String)

        ' Unlike DoDisp1, adds the item without selecting it or refreshing.
        ListBox1.Items.Add(sMsg)

    End Sub


End Class
