Module ModBeLinksFileECO
    ''' <summary>
    ''' Starting upper index of G_BeLinksFileBuf, which DoReadBeLinksFileECO enlarges for a longer
    ''' file. The buffer is filled from index 1, and index 0 stays unused.
    ''' </summary>
    Public Const GC_BELINKSFILE_BUFMAX As Integer = 500
    Public Const GC_DMD_NUMDAY As Integer = 31
    Public Const GC_DMD_NUMDAT As Integer = 50
    ''' <summary>
    ''' A valid data file has exactly this many counted lines: one date line plus 48 data lines.
    ''' Only line numbers 0 to 48 pass the line check. 48 is also the number of distinct times a
    ''' data line may hold: hours 00 to 23, at minute 00 or 30.
    ''' </summary>
    Private Const C_ECOFILE_NUMLINE As Integer = 49

    Public G_BeLinksFile_ParentFolder As String = "C:"
    Public G_BeLinksFileECO_ParentSubFolder2 As String = "EC1"

    Public G_BeLinksFileBuf(GC_BELINKSFILE_BUFMAX) As String
    Public G_BeLinksFileBufCnt As Integer = 0

    Public G_BeLinksDMDBuf(GC_DMD_NUMDAY, GC_DMD_NUMDAT) As String
    Public G_BeLinksDMDBufCnt(GC_DMD_NUMDAY) As Integer

    Public GC_EcoIniName As String = "Eco.ini"

    Public G_DMD_dblMinDM As Double = 999999
    Public G_DMD_dblMinYS As Double = 999999
    Public G_DMD_dblMaxDM As Double = -1
    Public G_DMD_dblMaxYS As Double = -1
    Public G_DMD_sMinYYYYMMDD As String = ""
    Public G_DMD_sMinJIGEN As String = ""
    Public G_DMD_sMaxYYYYMMDD As String = ""
    Public G_DMD_sMaxJIGEN As String = ""

    Private Loc_DMD_FormerCheckType As Integer = -1
    Private Loc_DMD_FormerYYYY As Integer = -1
    Private Loc_DMD_FormerMM As Integer = -1

    Public Function DoMakeBeLinksFileFullPathECO( _
                                                ByVal sBaseDir As String, _
                                                ByVal intYear As Integer, _
                                                ByVal intMonth As Integer, _
                                                ByVal intDay As Integer, _
                                                ByVal intCHNo As Integer) As String

        DoMakeBeLinksFileFullPathECO = ""

        If intYear < 2000 Then
            Exit Function
        End If
        If intMonth < 1 Or intMonth > 12 Then
            Exit Function
        End If
        ' The day is only checked against 1 to 31, not against the month's length, so month 2 with
        ' day 31 still reaches DoMakeFullPath. The base directory and channel number are passed on
        ' unchecked.
        If intDay < 1 Or intDay > GC_DMD_NUMDAY Then
            Exit Function
        End If

        Return DoMakeFullPath(sBaseDir, intYear, intMonth, intDay, intCHNo)
    End Function


    '戻り値：　0以上：カウント
    '　　　　　-2：エラー（読込ができない）
    Public Function DoReadBeLinksFileECO(ByVal sFullPath As String) As Integer
        Dim objIFILE As System.IO.StreamReader
        Dim i As Integer = 0

        G_BeLinksFileBufCnt = 0

        objIFILE = Nothing

        ' -2 is the result if the StreamReader constructor throws. It also stops the Finally block
        ' from calling Close on a reader that is still Nothing.
        i = -2
        Dim strIn As String
        Try
            objIFILE = New System.IO.StreamReader(
                        sFullPath, System.Text.Encoding.Default)
            i = ZERO
            Do While objIFILE.Peek() >= ZERO
                strIn = objIFILE.ReadLine()
                If strIn.Length < 1 Then
                    'do nothing
                Else
                    If strIn.Length > ZERO Then
                        If strIn.Substring(0, 1) = "#" Then
                            Continue Do
                        End If
                    End If

                    i = i + 1
                    If i > UBound(G_BeLinksFileBuf) Then ReDim Preserve G_BeLinksFileBuf(i * 2)
                    G_BeLinksFileBuf(i) = strIn
                    G_BeLinksFileBufCnt = i
                End If

            Loop

        Catch ex As Exception

        Finally

            ' Read errors after a successful open are swallowed. The function then returns the
            ' lines stored so far, just as for a shorter file.
            If i >= ZERO Then
                objIFILE.Close()
            End If

        End Try

        Return i
    End Function

    '戻り値：　0：正常
    '　　　　　-1：ファイルがない
    '　　　　　-2：行数エラー
    '　　　　　-99：チェック番号エラー
    '　　　　　その他：行の内容エラー
    Public Function DoEcoCheckDataFile(ByVal intCheckNo As Integer,
                                       ByVal sFullPath As String) As Integer
        Dim objIFILE As System.IO.StreamReader
        Dim i As Integer
        Dim intRet As Integer
        Dim strIn As String

        If intCheckNo = ZERO Then
            Return -99
        End If

        intRet = ZERO
        intRet = KSPFileIsExist(sFullPath)
        If intRet = ZERO Then
            ' Check numbers of 1 or less, other than 0, stop at the existence test. For example, 1
            ' or -3 give 0 for an existing file, while 2 and above go on to check every line.
            If intCheckNo <= 1 Then
                Return ZERO
            End If
        Else
            intRet = -1
            Return intRet
        End If

        i = ZERO
        objIFILE = Nothing

        i = -2
        intRet = ZERO
        Try
            objIFILE = New System.IO.StreamReader(
                        sFullPath, System.Text.Encoding.Default)
            i = ZERO
            Do While objIFILE.Peek() >= ZERO
                strIn = objIFILE.ReadLine()
                If strIn.Length < 1 Then
                    'do nothing
                Else
                    If strIn.Length > ZERO Then
                        If strIn.Substring(0, 1) = "#" Then
                            Continue Do
                        End If
                    End If

                    ' i counts the lines that passed, so it is also the line number handed over.
                    ' The first counted line is 0, the date line.
                    intRet = DoEcoCheckDataFile1LineDetail(i, strIn)
                    If intRet <> ZERO Then
                        Exit Do
                    End If
                    i = i + 1
                End If
            Loop

        Catch ex As Exception

        Finally

            If i >= ZERO Then
                objIFILE.Close()
            End If

        End Try

        If intRet = ZERO Then
            ' This runs only when every line passed, so 48 good lines give -2. A 50th line already
            ' fails in the line check with -2. If the open throws, i stays -2 and intRet stays 0,
            ' so that case also returns -2.
            If i <> C_ECOFILE_NUMLINE Then
                Return -2
            End If
        End If

        Return intRet
    End Function

    '戻り値：　0：正常
    '　　　　　-2：行番号エラー
    '　　　　　-3：行の長さエラー
    '　　　　　-4：書式エラー
    '　　　　　-5：時刻エラー
    '　　　　　-6：例外
    Public Function DoEcoCheckDataFile1LineDetail(ByVal intLineNo As Integer,
                                                  ByVal s1Line As String) As Integer
        Dim idx As Integer
        Dim intNumChk As Integer = 0
        Dim intMin As Integer
        Dim intHour As Integer

        Try
            If intLineNo < 0 Or intLineNo >= C_ECOFILE_NUMLINE Then
                Return -2
            End If

            ' The length is checked first so that every later Substring stays inside the line: 8
            ' characters for the date line, 28 for a data line.
            If intLineNo = 0 Then
                If s1Line.Length <> 8 Then
                    Return -3
                End If
            Else
                If s1Line.Length <> 28 Then
                    Return -3
                End If
            End If

            If intLineNo = 0 Then
                '日付行
                For idx = 1 To s1Line.Length
                    ' Positions are 1-based. The date line must read NN/NN/NN, with digits
                    ' everywhere except "/" at positions 3 and 6. The values of the digits are not
                    ' checked.
                    Select Case idx
                        Case 3, 6
                            If s1Line.Substring(idx - 1, 1) <> "/" Then
                                Return -4
                            End If
                        Case Else
                            intNumChk = DoIsNumeric(Asc(s1Line.Substring(idx - 1, 1)))
                            If intNumChk <> ZERO Then
                                Return intNumChk
                            End If
                    End Select
                Next
                Return ZERO
            End If

            'データ行
            For idx = 1 To s1Line.Length
                ' Data line layout by position: digits at 1–2, tab at 3, hour at 4–5, ":" at 6,
                ' minute at 7–8. Then come tabs at 9, 14, 19 and 24, each followed by four digits,
                ' ending at position 28.
                Select Case idx
                    Case 6
                        If s1Line.Substring(idx - 1, 1) <> ":" Then
                            Return -4
                        End If
                    Case 3, 9, 14, 19, 24
                        If s1Line.Substring(idx - 1, 1) <> vbTab Then
                            Return -4
                        End If
                    Case Else
                        intNumChk = DoIsNumeric(Asc(s1Line.Substring(idx - 1, 1)))
                        If intNumChk <> ZERO Then
                            Return intNumChk
                        End If
                End Select
            Next

            ' Substring(3, 2) is zero-based, so it reads positions 4–5, the hour, which must be 00
            ' to 23.
            intHour = CInt(Val(s1Line.Substring(3, 2)))
            If intHour > 23 Then
                Return -5
            End If
            ' Positions 7–8 are the minute, and only 00 and 30 pass. So 07:30 is accepted and
            ' 07:15 gives -5.
            intMin = CInt(Val(s1Line.Substring(6, 2)))
            If intMin = 0 Or intMin = 30 Then
                'do nothing
            Else
                Return -5
            End If

        Catch ex As Exception
            Return -6
        End Try

        Return ZERO
    End Function

    ''' <summary>
    ''' Takes a character code from Asc. Codes 48 to 57 are the digits 0 to 9 and give 0; anything
    ''' else gives -4.
    ''' </summary>
    Private Function DoIsNumeric(ByVal int1MOJI As Integer) As Integer
        If int1MOJI < 48 Or int1MOJI > 57 Then
            Return -4
        Else
            Return 0
        End If
    End Function
End Module
