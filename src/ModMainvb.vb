' Shared helpers for a program that keeps daily text files per channel, laid out as
' base\EC1\Yyyyy\DAY\CHnn\mMMdDD.TXT, with channel names read from the Ch section of an INI file.
' The helpers share state through module-level fields. DoInit stores the executable's folder.
' DoInitMasCh fills the name table and then counts the leading names. KSPDoSplitDir fills the
' G_KSPSTRWRK work array, which KSPDoMakeCascadeDir2MakeFile reads right after. INI access goes
' through kernel32 profile functions, and one reader writes the default back when a key is empty.
' The rest are file, folder, date, leap-year and form-centering helpers.
Option Explicit On
Imports System.Text
Imports Microsoft.VisualBasic

Module ModMainvb

    ''' <summary>
    ''' Set by DoInit to the folder of the running executable.
    ''' </summary>
    Public G_MyPath As String

    Public G_TCP As Boolean = True

    Public Const ZERO As Integer = 0

    Public G_DEBUG0 As Integer = 0
    Public G_Debug As Integer = 0

    '----------------------------------------------------
    Public Const GC_Ch_Max = 99
    ''' <summary>
    ''' Channel names by number, read into slots 1..GC_Ch_Max by DoInitMasCh; slot 0 is left
    ''' unfilled.
    ''' </summary>
    Public G_ChName(GC_Ch_Max) As String
    ''' <summary>
    ''' Count of consecutive non-empty names starting at slot 1, set by DoInitMasCh after the table
    ''' is loaded.
    ''' </summary>
    Public G_NumKOKI As Integer = 0

    '----------------------------------------------------
    Public Const GC_COMMENT_MARK = "#"

    '----------------------------------------------------
    Public Const GC_KSPSTRWRK_MAXCNT = 20
    ''' <summary>
    ''' Work array filled by KSPDoSplitDir from index 1 upward, last path component first and drive
    ''' last; index 0 is not used. G_KSPSTRWRK_Cnt says how many entries of the latest split are
    ''' valid, and entries beyond it keep values from earlier splits.
    ''' </summary>
    Public G_KSPSTRWRK(GC_KSPSTRWRK_MAXCNT) As String
    Public G_KSPSTRWRK_Cnt As Integer = 0

    '----------------------------------------------------
    Private Declare Auto Function GetPrivateProfileString Lib "kernel32" Alias _
        "GetPrivateProfileString" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, _
            ByVal lpDefault As String, _
            ByVal lpReturnedString As StringBuilder, _
            ByVal nSize As UInteger, _
            ByVal lpFileName As String) As Integer

    Private Declare Auto Function GetPrivateProfileInt Lib "kernel32" Alias _
        "GetPrivateProfileInt" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, _
            ByVal nDefault As Integer, _
            ByVal lpFileName As String) As Integer

    ''' <summary>
    ''' Used both to store defaults during reads and for plain writes; callers here do not check its
    ''' return value.
    ''' </summary>
    Private Declare Auto Function WritePrivateProfileString Lib "kernel32" Alias _
        "WritePrivateProfileString" (ByVal lpApplicationName As String, _
            ByVal lpKeyName As String, _
            ByVal lpString As String, _
            ByVal lpFileName As String) As Integer


    Public Sub DoInit()

        G_MyPath = KSPMyAppDir()

    End Sub

    ''' <summary>
    ''' Reads keys Name01 to Name99 of section Ch into G_ChName. KSPDoGetIniString writes the empty
    ''' default back for every missing or blank key, so reading a file that names three channels
    ''' adds empty entries Name04= through Name99= to it.
    ''' </summary>
    Public Sub DoInitMasCh(sEcoINI As String)
        Dim wCnt As Integer

        For wCnt = 1 To GC_Ch_Max
            G_ChName(wCnt) = KSPDoGetIniString("Ch", "Name" + Format(wCnt, "00"), "", sEcoINI)
        Next

        ' Must follow the loop, since the count scans G_ChName as just loaded.
        G_NumKOKI = DoRetCountNumKOKI_ByCHName()

    End Sub

    ''' <summary>
    ''' Counts names up to the first empty one. For example, names at 1..3 with 4 empty gives 3, and
    ''' names after a gap are ignored. An empty name 1 gives 0, and no empty name gives GC_Ch_Max.
    ''' </summary>
    Public Function DoRetCountNumKOKI_ByCHName() As Integer
        Dim wNumKOKI As Integer = GC_Ch_Max
        Dim wCnt As Integer

        For wCnt = 1 To GC_Ch_Max
            If G_ChName(wCnt) = "" Then
                wNumKOKI = wCnt - 1
                Exit For
            End If
        Next

        Return wNumKOKI
    End Function

    ''' <summary>
    ''' Probes channel folders from GC_Ch_Max down to 1 under sParentDIR\EC1\Yyyyy\DAY\ and returns
    ''' the first that exists, which is the highest channel number present. Gaps below it do not
    ''' matter, so folders CH01 and CH05 give 5. Returns 0 when none exists.
    ''' </summary>
    Public Function DoRetMaxCH_byExistCHDir(sParentDIR As String, intYEAR As Integer) As Integer
        Dim wRetMaxCH As Integer = 0
        Dim wCnt As Integer
        Dim wDIR As String

        For wCnt = GC_Ch_Max To 1 Step -1
            wDIR = DoMakePathOnly_thruCH(sParentDIR, intYEAR, wCnt)
            If DoCheckExistDir(wDIR) Then
                wRetMaxCH = wCnt
                Exit For
            End If
        Next

        Return wRetMaxCH
    End Function

    ''' <summary>
    ''' Appends the daily file name to the channel folder. Month and day are only zero-padded, not
    ''' checked: year 12, month 4, day 7, channel 3 under D:\Data gives
    ''' D:\Data\EC1\Y0012\DAY\CH03\m04d07.TXT, and month 13 would give m13.
    ''' </summary>
    Public Function DoMakeFullPath(sBaseDir As String, _
                                   intYear As Integer, _
                                   intMonth As Integer, _
                                   intDay As Integer, _
                                   intCH As Integer) As String
        Dim wPath As String

        wPath = DoMakePathOnly(sBaseDir, intYear, intCH)
        wPath = wPath _
                + "m" + intMonth.ToString("00") _
                + "d" + intDay.ToString("00") _
                + ".TXT"

        Return wPath

    End Function

    ''' <summary>
    ''' Builds the channel folder with a trailing backslash. sBaseDir is expected without one;
    ''' otherwise the result holds a doubled separator. Produces the same string as
    ''' DoMakePathOnly_thruCH.
    ''' </summary>
    Public Function DoMakePathOnly(sBaseDir As String, _
                                   intYear As Integer, _
                                   intCH As Integer) As String
        Dim wPath As String

        wPath = sBaseDir _
                + "\EC1\" _
                + "Y" + intYear.ToString("0000") + "\" _
                + "DAY\" _
                + "CH" + intCH.ToString("00") + "\"

        Return wPath

    End Function

    ''' <summary>
    ''' Only appends a backslash, so a base already ending in one gets two.
    ''' </summary>
    Public Function DoMakePathOnly_BaseDir(sBaseDir As String) As String
        Dim wPath As String

        wPath = sBaseDir _
                + "\"

        Return wPath

    End Function

    ''' <summary>
    ''' Stops at the year folder, e.g. Y0012\ for year 12, with a trailing backslash.
    ''' </summary>
    Public Function DoMakePathOnly_thruYear(sBaseDir As String, _
                                            intYear As Integer) As String
        Dim wPath As String

        wPath = sBaseDir _
                + "\EC1\" _
                + "Y" + intYear.ToString("0000") + "\"

        Return wPath

    End Function

    ''' <summary>
    ''' Same string as DoMakePathOnly; DoRetMaxCH_byExistCHDir builds its probe paths with this one.
    ''' </summary>
    Public Function DoMakePathOnly_thruCH(sBaseDir As String, _
                                            intYear As Integer, _
                                            intCH As Integer) As String
        Dim wPath As String

        wPath = sBaseDir _
                + "\EC1\" _
                + "Y" + intYear.ToString("0000") + "\" _
                + "DAY\" _
                + "CH" + intCH.ToString("00") + "\"

        Return wPath

    End Function

    ''' <summary>
    ''' Creates the destination folder first so File.Copy does not fail on a missing folder; the
    ''' folder is created even when the source is absent. A missing source is skipped silently and
    ''' an existing destination is replaced. Errors from the copy itself propagate, and the return
    ''' value is 0 whenever the method returns.
    ''' </summary>
    Public Function DoFileCopy(sDST As String, sSRC As String) As Integer
        Dim bOverwrite As Boolean
        Dim wRetCode As Integer = 0
        Dim wDIR As String

        wDIR = System.IO.Path.GetDirectoryName(sDST)
        If Not System.IO.Directory.Exists(wDIR) Then
            System.IO.Directory.CreateDirectory(
                wDIR)
        End If

        bOverwrite = True

        '上書きコピーする
        If System.IO.File.Exists(sSRC) Then
            System.IO.File.Copy(sSRC, sDST, bOverwrite)
        End If

        Return wRetCode

    End Function

    Public Function DoCheckExistFile(sFullPath As String) As Boolean

        If System.IO.File.Exists(sFullPath) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Tests only the folder part of the path, so the file itself need not exist.
    ''' </summary>
    Public Function DoCheckExistDir_withFilename(sFullPath As String) As Boolean
        Dim wDIR As String

        wDIR = System.IO.Path.GetDirectoryName(sFullPath)
        Return DoCheckExistDir(wDIR)

    End Function

    Public Function DoCheckExistDir(sDIR As String) As Boolean

        If System.IO.Directory.Exists(sDIR) Then
            Return True
        Else
            Return False
        End If

    End Function

    ''' <summary>
    ''' Creates the folder that would hold the given file, including any missing parent folders,
    ''' since CreateDirectory builds the whole chain.
    ''' </summary>
    Public Sub DoMakeDIR_withFilename(sFullPath As String)
        Dim wDIR As String

        wDIR = System.IO.Path.GetDirectoryName(sFullPath)
        DoMakeDIR(wDIR)

    End Sub

    Public Sub DoMakeDIR(sDIR As String)

        If System.IO.Directory.Exists(sDIR) Then
        Else
            System.IO.Directory.CreateDirectory(sDIR)
        End If

    End Sub


    '----------------------------------------------------------
    '　機能：フォームのセンターに移動
    '  入力：フォームのコントロール名
    '　出力：なし
    '----------------------------------------------------------
    Public Sub KSPCenterForm(ByRef Fm As Form)
        Dim intMaxX As Integer
        Dim intMaxY As Integer

        intMaxX = SystemInformation.WorkingArea.Width
        intMaxY = SystemInformation.WorkingArea.Height

        ' Centers within the working area's size using integer division. A 1920x1040 area and an
        ' 800x600 form give location (560, 220), and a form larger than the area gets negative
        ' coordinates.
        Fm.Location = New Point((intMaxX - Fm.Width) \ 2, (intMaxY - Fm.Height) \ 2)

    End Sub
    '----------------------------------------------------------
    '　機能：ファイル存在チェック(文字）
    '  入力：パス
    '　出力：OK = 0
    '        ファイルが存在しない場合 = -1
    '----------------------------------------------------------
    Public Function KSPFileIsExist(ByVal sFullPath As String) As Integer
        ' Starts at 0, so an existing file returns 0. File.Exists reports false, and so gives -1,
        ' for a missing file, for a folder and for an inaccessible path alike; -2 appears only if
        ' the check throws.
        Dim wRet As Integer = 0

        Try
            '存在する場合0を返す
            If System.IO.File.Exists(sFullPath) Then
            Else
                wRet = -1
            End If

        Catch ex As Exception
            wRet = -2
        End Try

        Return wRet

    End Function
    '----------------------------------------------------------
    '　機能：カレントディレクトリの取得
    '　入力：なし
    '　出力：カレントディレクトリ
    '----------------------------------------------------------
    Public Function KSPGetCurrentDir() As String
        Dim sRetDir As String

        '取得
        sRetDir = System.IO.Directory.GetCurrentDirectory()
        Return sRetDir

    End Function
    '----------------------------------------------------------
    '　機能：カレントディレクトリの設定
    '  入力：ディレクトリ
    '　出力：なし
    '----------------------------------------------------------
    Public Sub KSPSetCurrentDirToMyAppDir()
        ' Makes relative paths resolve against the executable's folder rather than the folder the
        ' program was started from.
        KSpSetCurrentDir(KSPMyAppDir())
    End Sub
    '----------------------------------------------------------
    '　機能：カレントディレクトリの設定
    '  入力：ディレクトリ
    '　出力：なし
    '----------------------------------------------------------
    Public Sub KSpSetCurrentDir(ByVal sDir As String)
        'カレントディレクトリを変更
        System.Environment.CurrentDirectory = sDir

        ' Both this and the Environment property set the same process-wide working directory,
        ' which affects every relative path used afterwards.
        System.IO.Directory.SetCurrentDirectory(sDir)
    End Sub
    '----------------------------------------------------------
    '　機能：ログオンユーザーのMyAppディレクトリの取得
    '  入力：なし
    '　出力：ディレクトリ
    '----------------------------------------------------------
    Public Function KSPMyAppDir() As String

        '自分の実行されているプログラムのディレクトリ取得
        Return My.Application.Info.DirectoryPath
    End Function

    '----------------------------------------------------------
    '　機能：日付を取得　yyyymmdd 形式
    '  入力：なし
    '　出力：今日日付
    '----------------------------------------------------------
    Public Function KSPToday2() As String

        ' Each part is zero-padded, so the result is always eight digits for DateTime's years
        ' 1..9999; year 5, month 3, day 9 would give 00050309.
        Return Format(Today.Year, "0000") & Format(Today.Month, "00") & Format(Today.Day, "00")

    End Function

    '----------------------------------------------------------
    '　機能：指定年月の日数を返す
    '  入力：西暦年、月
    '　出力：日数
    '----------------------------------------------------------
    Public Function KSPDaysInMonth(ByVal intYYYY As Integer, ByVal intMM As Integer) As Integer

        ' Throws for a month outside 1..12 or a year outside 1..9999; within that range
        ' KSPRetNumberOfDate gives the same counts.
        Return DateTime.DaysInMonth(intYYYY, intMM)

    End Function

    ''' <summary>
    ''' A multiple of 4 is a leap year unless it is a multiple of 100 that is not a multiple of 400,
    ''' so 8 and 400 give True while 100 and 7 give False.
    ''' </summary>
    Public Function KSPIsLeapYear(ByVal intYear As Integer) As Boolean
        If intYear Mod 4 = 0 Then
            If intYear Mod 100 = 0 Then
                If intYear Mod 400 = 0 Then
                    Return True
                Else
                    Return False
                End If
            Else
                Return True
            End If
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Table of month lengths with February taken from KSPIsLeapYear, with no range check on the
    ''' year. A month outside 1..12 matches no case, so the function ends without a Return and
    ''' yields 0, the Integer default.
    ''' </summary>
    Public Function KSPRetNumberOfDate(ByVal intY As Integer, ByVal intM As Integer) As Integer

        Select Case intM
            Case 1
                Return 31
            Case 2
                If KSPIsLeapYear(intY) Then
                    Return 29
                Else
                    Return 28
                End If
            Case 3
                Return 31
            Case 4
                Return 30
            Case 5
                Return 31
            Case 6
                Return 30
            Case 7
                Return 31
            Case 8
                Return 31
            Case 9
                Return 30
            Case 10
                Return 31
            Case 11
                Return 30
            Case 12
                Return 31


        End Select

    End Function

    '----------------------------------------------------------
    '　機能：曜日番号を返す
    '  入力：西暦年、月、日
    '　出力：曜日番号（0:日、1:月、2:火、3:水、4:木、5:金、6:土）
    '----------------------------------------------------------
    Public Function KSPRetWeek(ByVal intYYYY As Integer, ByVal intMM As Integer, ByVal intDD As Integer) As Integer
        'DateTimeオブジェクトの作成（時間は12:30:30とする）
        Dim dt As New DateTime(intYYYY, intMM, intDD, 12, 30, 30)

        ' The fixed midday time does not affect the weekday. An impossible date such as February
        ' 30 throws in the constructor above.
        Return CType(dt.DayOfWeek, Integer)

    End Function

    '----------------------------------------------------------
    '　機能：指定ファイルパスまでを作成します。（すでに存在している場合は何もしない）
    '  入力：指定ファイルパス（フルパス）
    '　出力：OK = 0
    '        NG = 0以外
    '----------------------------------------------------------
    Public Function KSPDoMakeCascadeDir2MakeFile(ByVal sFileFullPath As String) As Integer
        ' Relies on KSPDoSplitDir's layout: C:\A\B\f.txt gives a count of 4 with entries f.txt, B,
        ' A, C:. The loop below rebuilds C:\A, then C:\A\B, creating each; index 1, the file name,
        ' is never turned into a folder.
        Dim StrDir As String
        Dim sRetCode As Integer = 0
        Dim intCnt As Integer

        'フルパスを分解
        sRetCode = KSPDoSplitDir(sFileFullPath)

        ' Needs a successful split with at least drive, one folder and file name. For C:\f.txt the
        ' count is 2, so nothing is created and 0 is returned. A failed split's -1 or -2 is
        ' returned unchanged.
        If sRetCode = 0 And G_KSPSTRWRK_Cnt > 2 Then
            StrDir = ""
            'フルパス分解したカウント数分
            For intCnt = G_KSPSTRWRK_Cnt - 1 To 2 Step -1

                'カウント数と一致する場合
                If intCnt = G_KSPSTRWRK_Cnt Then

                Else
                    'ドライブの場合
                    If intCnt = G_KSPSTRWRK_Cnt - 1 Then
                        ' The first pass joins the drive entry with the topmost folder, giving
                        ' C:\A; later passes append one folder each.
                        StrDir = StrDir & G_KSPSTRWRK(intCnt + 1) & "\" & G_KSPSTRWRK(intCnt)

                    Else
                        StrDir = StrDir & "\" & G_KSPSTRWRK(intCnt)

                    End If
                    If System.IO.Directory.Exists("") Then

                    Else
                        Try
                            ' CreateDirectory is attempted at every level; a folder that already
                            ' exists is left as it is.
                            System.IO.Directory.CreateDirectory(StrDir)
                        Catch ex As Exception
                            ' Stops at the first level that cannot be created; levels made before
                            ' it remain.
                            sRetCode = -3

                            Exit For
                        End Try
                    End If
                End If

            Next intCnt


        End If

        Return sRetCode

    End Function

    ''' <summary>
    ''' Lets CreateDirectory build every missing level of the path part in one call. A bare file
    ''' name has an empty path part, which CreateDirectory rejects, so it returns -3. A relative
    ''' path part is created under the current directory.
    ''' </summary>
    Public Function KSPDoMakeCascadeDir2MakeFile2(ByVal sFileFullPath As String) As Integer
        Dim sPathInHere As String = ""
        Dim sFileInHere As String = ""
        Dim sExtInHere As String = ""
        Dim sRetCode As Integer = 0

        Call KSPDoSplitFileName(sFileFullPath, sPathInHere, sFileInHere, sExtInHere)

        Try
            System.IO.Directory.CreateDirectory(sPathInHere)
        Catch ex As Exception
            sRetCode = -3
        End Try

        Return sRetCode

    End Function

    ''' <summary>
    ''' Cuts at the last "." that follows the last "\", then at the last "\" in the rest, or at
    ''' ":" when there is no "\". Example: "C:\D\m04d07.TXT" gives path "C:\D", file "m04d07" and ext
    ''' "TXT". Results carry no trailing separator and no dot, and missing parts come back as "".
    ''' </summary>
    Public Sub KSPDoSplitFileName(ByVal istrFullPath As String, ByRef oPath As String, ByRef oFile As String, ByRef oExt As String)
        Dim lngPoint As Integer

        oPath = ""
        oFile = ""
        oExt = ""
        Dim strPathWOExt As String

        lngPoint = InStrRev(istrFullPath, ".")
        ' A dot before the last backslash belongs to a folder name, so C:\v1.2\readme gets no
        ' extension.
        If lngPoint < InStrRev(istrFullPath, "\") Then lngPoint = 0
        If lngPoint > 0 Then
            ' A trailing dot yields an empty extension and is dropped from the rest, so name.
            ' gives file name with an empty ext.
            If lngPoint = istrFullPath.Length Then
                oExt = ""
                If istrFullPath.Length = 1 Then
                    strPathWOExt = ""
                Else
                    strPathWOExt = Mid(istrFullPath, 1, istrFullPath.Length - 1)
                End If
            Else
                oExt = Mid(istrFullPath, lngPoint + 1, istrFullPath.Length - lngPoint)
                If lngPoint > 1 Then
                    strPathWOExt = Mid(istrFullPath, 1, lngPoint - 1)
                Else
                    strPathWOExt = ""
                End If
            End If
        Else
            oExt = ""
            strPathWOExt = istrFullPath
        End If

        '============拡張子を除いたパスの整理
        If strPathWOExt = "" Then
            'パスを分解時に有効なパスがなかった場合何もしない
        Else
            lngPoint = InStrRev(strPathWOExt, "\")
            ' Without a backslash the colon splits, and the colon is dropped too: C:f.txt gives
            ' path C, file f, ext txt.
            If lngPoint <= 0 Then
                lngPoint = InStrRev(strPathWOExt, ":")
            End If

            If lngPoint > 0 Then
                ' A remainder ending in a separator, such as C:\D\, gives an empty file and path
                ' C:\D.
                If lngPoint = strPathWOExt.Length Then
                    oFile = ""
                    If strPathWOExt.Length = 1 Then
                        oPath = ""
                    Else
                        oPath = Mid(strPathWOExt, 1, strPathWOExt.Length - 1)
                    End If
                Else
                    oFile = Mid(strPathWOExt, lngPoint + 1, strPathWOExt.Length - lngPoint)
                    If lngPoint > 1 Then
                        oPath = Mid(strPathWOExt, 1, lngPoint - 1)
                    Else
                        oPath = ""
                    End If
                End If
            Else
                ' With no separator at all, the whole remainder is the file name and the path is
                ' empty.
                oFile = strPathWOExt
                oPath = ""
            End If
        End If
    End Sub

    '----------------------------------------------------------
    '　機能：パスを "\" 単位に分解して G_KSPSTRWRK にセット
    '  入力：パス
    '　出力：OK = 0
    '      NG = -1, -2
    '----------------------------------------------------------
    Public Function KSPDoSplitDir(ByVal sDir As String) As Integer
        ' Walks from the right, storing one component per pass, so C:\A\B\f.txt gives f.txt, B, A,
        ' C: at indexes 1..4 and returns 0.
        Dim intCnt As Integer
        Dim strWork As String
        Dim sRetCode As Integer = 0

        ' Resetting the count makes the array describe only this split, so a caller must read
        ' G_KSPSTRWRK before the next split.
        G_KSPSTRWRK_Cnt = 0

        '対象変数へセット
        strWork = sDir

        ' Remains -1 only if the loop runs out of slots before reaching the leftmost component and
        ' the final check then passes. The final check otherwise overwrites it with -2, so a path
        ' deeper than GC_KSPSTRWRK_MAXCNT components usually reports -2.
        sRetCode = -1

        '終端の"\"を削って文字分解
        Do Until G_KSPSTRWRK_Cnt >= GC_KSPSTRWRK_MAXCNT '文字分解最大カウント分
            'KSPSTRに分解してカウントすすめる
            intCnt = InStrRev(strWork, "\")
            If intCnt > 0 Then
                ' A trailing or doubled backslash is trimmed without storing an empty entry, so
                ' C:\A\\B\ splits like C:\A\B.
                If intCnt = strWork.Length Then
                    If strWork.Length = 1 Then
                        strWork = ""
                    Else
                        strWork = Mid(strWork, 1, strWork.Length - 1)
                    End If
                Else
                    G_KSPSTRWRK_Cnt = G_KSPSTRWRK_Cnt + 1
                    G_KSPSTRWRK(G_KSPSTRWRK_Cnt) = Mid(strWork, intCnt + 1, strWork.Length - intCnt)

                    'KSPSTRのエラーチェック（最後の"\"が見つかった場所が、１文字以上なければまだドライブが見つかってない）
                    If intCnt > 1 Then
                        strWork = Mid(strWork, 1, intCnt - 1)
                    Else
                        strWork = ""
                    End If
                End If
            Else
                ' The leftmost component has been reached. A bare drive such as C: is stored as it
                ' is, while drive-relative C:A stores A and then C: when a slot remains.
                intCnt = InStrRev(strWork, ":")
                If intCnt > 0 Then
                    If intCnt = strWork.Length Then
                        G_KSPSTRWRK_Cnt = G_KSPSTRWRK_Cnt + 1
                        G_KSPSTRWRK(G_KSPSTRWRK_Cnt) = strWork
                    Else
                        G_KSPSTRWRK_Cnt = G_KSPSTRWRK_Cnt + 1
                        G_KSPSTRWRK(G_KSPSTRWRK_Cnt) = Mid(strWork, intCnt + 1, strWork.Length - intCnt)

                        'KSPSTRのエラーチェック（最後の"\"が見つかった場所が、１文字以上なければまだドライブが見つかってない）
                        If intCnt > 1 Then
                            If G_KSPSTRWRK_Cnt < GC_KSPSTRWRK_MAXCNT Then
                                'KSPSTRに分解してカウントすすめる
                                G_KSPSTRWRK_Cnt = G_KSPSTRWRK_Cnt + 1
                                If Mid(strWork, intCnt, 1) = ":" Then
                                    G_KSPSTRWRK(G_KSPSTRWRK_Cnt) = Mid(strWork, 1, intCnt)
                                Else
                                    G_KSPSTRWRK(G_KSPSTRWRK_Cnt) = Mid(strWork, 1, intCnt - 1)
                                End If
                            End If
                        End If
                    End If
                Else
                    'KSPSTRに分解してカウントすすめる
                    G_KSPSTRWRK_Cnt = G_KSPSTRWRK_Cnt + 1
                    ' A leftmost component without a colon, as in A\B, is stored but fails the
                    ' final drive check, so relative paths return -2.
                    G_KSPSTRWRK(G_KSPSTRWRK_Cnt) = strWork
                    strWork = ""
                End If

                sRetCode = 0
                Exit Do
            End If

        Loop

        ' The last stored entry must look like a drive, at least two characters with a colon
        ' second, such as C:; a one-character entry or one like D1 yields -2.
        If G_KSPSTRWRK_Cnt > 0 Then
            If G_KSPSTRWRK(G_KSPSTRWRK_Cnt).Length < 2 Then
                '長さが１の文字があった場合エラー
                sRetCode = -2
            ElseIf Mid(G_KSPSTRWRK(G_KSPSTRWRK_Cnt), 2, 1) <> ":" Then
                sRetCode = -2
            End If
        Else
            'ドライブなしとする
        End If

        Return sRetCode

    End Function

    '----------------------------------------------------------
    '　機能：インフォルメーション用INIファイル読み込み
    '  入力：インフォルメーション用INIファイル
    '　出力：設定値
    '----------------------------------------------------------
    Public Function KSPDoGetIniString(ByVal iSec As String, ByVal iKey As String, ByVal iDef As String, ByVal iniFllPath As String) As String
        ' Any runtime error jumps to SUB_ERR and resumes at SUB_EXIT. If that happens before the
        ' result is assigned, the function returns Nothing instead of throwing.
        On Error GoTo SUB_ERR

        Dim intRet As Integer
        Dim sBuf As New StringBuilder(256)
        Dim sDefWork As String
        Dim sDefWork2 As String
        Dim sWork As String

        'iniFileを読み込む

        'デフォルト設定
        sDefWork = iDef
        ' Reads with an empty default, so a missing key and a key with an empty value both come
        ' back empty. At most 255 characters fit in the 256-character buffer; longer values are
        ' cut.
        intRet = GetPrivateProfileString(iSec, iKey, "", sBuf, Convert.ToUInt32(sBuf.Capacity), iniFllPath)

        sWork = sBuf.ToString()

        ' An empty read writes iDef into the file under that key, so the next read finds it. The
        ' untrimmed iDef is stored, but the trimmed one is returned.
        If sWork = "" Then
            'INIファイルに書き込まれてない場合はデフォルト値を書き込む
            intRet = WritePrivateProfileString(iSec, iKey, sDefWork, iniFllPath)
            sWork = sDefWork
        End If

        '余分なスペースを消す
        sDefWork2 = sWork
        KSPDoGetIniString = Trim(sDefWork2)

SUB_EXIT:
        On Error GoTo 0
        Exit Function
SUB_ERR:
        Resume SUB_EXIT
    End Function
    '----------------------------------------------------------
    '　機能：インフォルメーション用INIファイル読み込み
    '  入力：インフォルメーション用INIファイル
    '　出力：設定値
    '----------------------------------------------------------
    Public Function KSPDoGetIniString2(ByVal iSec As String, ByVal iKey As String, ByVal iDef As String, ByVal iniFllPath As String) As String
        ' Unlike KSPDoGetIniString, passes iDef to the API as its default, so a missing key
        ' returns iDef without changing the file. A key present with an empty value returns empty,
        ' not iDef.
        On Error GoTo SUB_ERR

        Dim intRet As Integer
        Dim sBuf As New StringBuilder(256)
        Dim sDefWork As String
        Dim sDefWork2 As String
        Dim sWork As String

        'デフォルト設定
        sDefWork = iDef
        intRet = GetPrivateProfileString(iSec, iKey, sDefWork, sBuf, Convert.ToUInt32(sBuf.Capacity), iniFllPath)

        sWork = sBuf.ToString()

        '余分なスペースを消す
        sDefWork2 = sWork
        KSPDoGetIniString2 = Trim(sDefWork2)

SUB_EXIT:
        On Error GoTo 0
        Exit Function
SUB_ERR:
        Resume SUB_EXIT
    End Function
    '----------------------------------------------------------
    '　機能：インフォルメーション用INIファイル書き込み
    '  入力：インフォルメーション用INIファイル
    '　出力：なし
    '----------------------------------------------------------
    Public Sub KSPDoSetIniString(ByVal iSec As String, ByVal iKey As String, ByVal iStr As String, ByVal iniFllPath As String)
        ' Errors are swallowed by the same On Error pattern and the API result is ignored, so a
        ' failed write leaves no trace.
        On Error GoTo SUB_ERR

        Dim intRet As Integer
        Dim sDefWork As String

        'INIファイルに書き込む
        sDefWork = iStr
        intRet = WritePrivateProfileString(iSec, iKey, sDefWork, iniFllPath)

SUB_EXIT:
        On Error GoTo 0
        Exit Sub
SUB_ERR:
        Resume SUB_EXIT
    End Sub

End Module
