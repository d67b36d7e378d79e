''' <summary>
''' Decides whether the program runs licensed or as a trial. DoLicenceInit reads the encrypted LIC
''' value from LIC.INI, decrypts it by running an external crypt executable, and splits the text
''' into a licensed MAC and an optional license number. DoLicenseCheck then needs that MAC in the
''' KSP_MACADR list and the number to share a bit with the requested feature; it sets G_HaveLicense.
''' The trial checks return 0 at once when G_HaveLicense is set, and otherwise compare today with
''' the trial limit. Option items in the ITEM section are checked separately against this machine's
''' MAC.
''' </summary>
Module ModLicense
    Public G_HaveLicense As Integer = ZERO  'ライセンスあり：１，ライセンスなし：0
    Public G_HaveMailLicense As Integer = ZERO  'ライセンスあり：１，ライセンスなし：0

    ''' <summary>
    ''' Compared as an integer with Val(KSPToday2()). A value equal to this limit already counts as
    ''' expired, since only smaller values pass.
    ''' </summary>
    Public Const C_LIMIT_FOR_TRIALVER As Integer = 20241231     '試用限期
    Public GC_NOLICENSE_MSG As String = "試用期限が過ぎているため実行できません。"

    Public G_TrialVer_Msg As String = "【試用版】"
    Public G_TrialVer_Msg2 As String = "【試用版】期限切れです。"
    Public G_TrialVer_Msg3 As String = "【試用版】この機能は実行できません。"

    Public G_LastDayAutoRecvOPTION1 As Integer = ZERO
    Public G_LastMonAutoRecvOPTION2 As Integer = ZERO

    Public G_Lic As String = ""
    Public G_LicensedMAC As String = ""
    Public G_LicensedMAC_BACKUP As String = ""
    Public G_LicensedNo As Integer = ZERO
    Private Const C_CRYPT_PROCESS = "CryptDeCrypt32.exe"
    ''' <summary>
    ''' Decryption prefers this executable and falls back to C_CRYPT_PROCESS. DoCryptMAC always runs
    ''' C_CRYPT_PROCESS.
    ''' </summary>
    Private Const C_CRYPT_PROCESS_New = "Crypt.exe"

    Public Const GC_LIC_INIFILE = "LIC.INI"
    Public Const GC_LIC_INIFILE_ForCHECK As String = "MAC.INI"
    ''' <summary>
    ''' The first 17 characters of the decrypted license are the licensed MAC. Up to four more
    ''' characters are read as the license number.
    ''' </summary>
    Public Const GC_LICENSEMINLEN = 17
    Public Const GC_AESMAC_FILENAME As String = "MAC.TXT"
    Public GC_LICENSE_BUNRUI1 As Integer = 1
    Public GC_LICENSE_BUNRUI5 As Integer = 5
    Public GC_LICENSE_BUNRUI9 As Integer = 9

    ''' <summary>
    ''' Each feature is the base plus one bit, so subtracting the base gives its mask: 5256 gives
    ''' 256 and 9096 gives 4096. A license number can combine bits, such as 5005 for 5001 and 5004.
    ''' 5000 itself grants every requested feature.
    ''' </summary>
    Public GC_APPLI_LICENSE_BASENO As Integer = 5000
    Public GC_APPLI_LICENSE_AL As Integer = 5000
    Public GC_APPLI_LICENSE_01ECS As Integer = 5001
    Public GC_APPLI_LICENSE_02DMV As Integer = 5002
    Public GC_APPLI_LICENSE_03ECV As Integer = 5004
    Public GC_APPLI_LICENSE_04ARD As Integer = 5008
    Public GC_APPLI_LICENSE_05NTM As Integer = 5016
    Public GC_APPLI_LICENSE_06PLS As Integer = 5032

    Public GC_APPLI_LICENSE_07ESM As Integer = 5064
    Public GC_APPLI_LICENSE_08ESE As Integer = 5128
    Public GC_APPLI_LICENSE_09EKP As Integer = 5256
    Public GC_APPLI_LICENSE_10Resv04 As Integer = 5512
    Public GC_APPLI_LICENSE_11Resv05 As Integer = 6024
    Public GC_APPLI_LICENSE_13MAIL As Integer = 9096


    Public GC_LICENSE_NONMSGBOX As Integer = ZERO
    Public GC_LICENSE_USEMSGBOX As Integer = 1
    Public G_License_UseMsgBox_FLag As Integer = GC_LICENSE_USEMSGBOX


    '-V0 -S6 -C2で使用 File    暗号化されているライセンスファイル（LIC.INI）より２６バイトを取得
    '                  out     複合化されるが、２６バイトを超える文字列は無視される
    '                  false   ライセンスファイルの暗号化は２６バイト未満となっているのいで
    '                  out     ２６バイトを超える文字列は不要のため
    Public Sub DoLicenceInit()
        '＊毎日後処理用のオプション情報の取得
        DoLicenceInitDefault()
        '＊当日のライセンス情報を初期化する
        G_License_UseMsgBox_FLag = GC_LICENSE_USEMSGBOX

        ' Cleared first so that a failed or empty decryption leaves no MAC and no license.
        G_LicensedMAC = ""
        G_LicensedMAC_BACKUP = ""
        G_HaveLicense = ZERO

        Dim sDecryptMAC As String
        sDecryptMAC = DoDecryptMAC(G_Lic)
        ' Every init writes the decrypted text to MAC.INI through DoDEBUGSaveLicIniMAC.
        DoDEBUGSaveLicIniMAC(sDecryptMAC)

        ' Worked cases: 16 characters give no MAC. 17 give the MAC and leave G_LicensedNo
        ' unchanged. 21, such as a MAC followed by "5005", give the MAC and 5005. 22 or more give
        ' the MAC and 0.
        If sDecryptMAC.Length < GC_LICENSEMINLEN Then
            G_LicensedMAC = ""
        ElseIf sDecryptMAC.Length = GC_LICENSEMINLEN Then
            G_LicensedMAC = sDecryptMAC
        Else
            G_LicensedMAC = sDecryptMAC.Substring(ZERO, GC_LICENSEMINLEN)
            If sDecryptMAC.Length <= (GC_LICENSEMINLEN + 4) Then
                G_LicensedNo = Val(sDecryptMAC.Substring(GC_LICENSEMINLEN, sDecryptMAC.Length - GC_LICENSEMINLEN))
            Else
                G_LicensedNo = ZERO
            End If
        End If
        ' Kept because DoLicenseCheck clears G_LicensedMAC when a check fails, while this copy
        ' keeps the decrypted value.
        G_LicensedMAC_BACKUP = G_LicensedMAC

    End Sub
    Private Sub DoLicenceInitDefault()
        ' G_Lic is passed as the default, so a missing LIC key leaves its current value in place.
        Dim sIniName As String = G_MyPath & "\" & GC_LIC_INIFILE
        Dim sSection As String = "SYSTEM"
        '----------------------------------------------------------------------
        '（１）ライセンス情報の取得
        G_Lic = KSPDoGetIniString(sSection, "LIC", G_Lic, sIniName)
    End Sub

    Public Sub DoLicenceInitOption()
        '----------------------------------------------------------------------
        '（１）ライセンス情報の取得
        Dim sIniName As String = G_MyPath & "\" & GC_LIC_INIFILE
        Dim sSection As String = "ITEM"
        Dim sDefault As String = ""
        Dim LastDayAutoRecv As String = KSPDoGetIniString(sSection, "ITEM1", sDefault, sIniName)
        Dim LastMonAutoRecv As String = KSPDoGetIniString(sSection, "ITEM2", sDefault, sIniName)
        Dim RecvDATA As String = KSPDoGetIniString(sSection, "ITEM3", sDefault, sIniName)

        ' An empty item counts as off without decrypting. A set item must match this machine
        ' through DoRetOptionLicense.
        If LastDayAutoRecv = "" Then
            G_LastDayAutoRecvOPTION1 = ZERO
        Else
            Dim intOptionNo As Integer = 1
            G_LastDayAutoRecvOPTION1 = DoRetOptionLicense(intOptionNo,
                                                          LastDayAutoRecv)
        End If

        If LastMonAutoRecv = "" Then
            G_LastMonAutoRecvOPTION2 = ZERO
        Else
            Dim intOptionNo As Integer = 2
            G_LastMonAutoRecvOPTION2 = DoRetOptionLicense(intOptionNo,
                                                          LastMonAutoRecv)
        End If

    End Sub
    Private Function DoRetOptionLicense(intOptionNo As Integer,
                                        sWork As String) As Integer

        Dim sENCRYPT As String = ""
        Try
            ' Any exception while decrypting the hex text counts as no option.
            sENCRYPT = KSPCrypt.KSPDoDeCryptHex(1, sWork)
        Catch ex As Exception
            Return ZERO
        End Try
        If sENCRYPT.Length < (22 + 1) Then
            Return ZERO
        End If
        Dim sMAC As String = KSP_MACADR.KSPDoRetSelectedMACADR(ZERO)
        ' The expected plain text is the MAC at index 0 of the selected list, followed by "ITEM"
        ' and the two-digit option number, e.g. ending "ITEM02" for option 2. DoCryptMACOption
        ' builds the same text, so its output is the value to store.
        Dim ss As String = sMAC & "ITEM" & intOptionNo.ToString("00")
        If sENCRYPT = ss Then
            Return 1
        Else
            Return ZERO
        End If

    End Function
    Public Sub DoLicenseMSGBOX3()
        MsgBox(G_TrialVer_Msg3, _
                MsgBoxStyle.Information)
    End Sub
    Public Function DoLicenseDOFUNCCHECK3(intGetYYYY As Integer,
                                          intGetMM As Integer) As Integer

        ' Licensed runs are never limited here.
        If G_HaveLicense <> ZERO Then
            Return ZERO
        End If

        Dim today As String = KSPToday2()
        Dim intTODAY As Integer = Val(today.Substring(ZERO, 6))
        ' Month 7 formats as the year's four digits followed by "07", giving a six-digit number.
        ' It is compared with the first six characters of KSPToday2(). On a trial run any later
        ' month shows a message and returns -1.
        Dim intGET_YYYY_MM As Integer = Val(intGetYYYY.ToString("0000") & intGetMM.ToString("00"))
        If intGET_YYYY_MM > intTODAY Then
            DoLicenseMSGBOX3()
            Return -1
        Else
            Return ZERO
        End If
    End Function
    Public Function DoLicenseDOFUNCCHECK(intBUNRUI As Integer,
                                         intMSGBOXOnOff As Integer) As Integer

        If G_HaveLicense <> ZERO Then
            Return ZERO
        End If

        Dim intTODAY As Integer = Val(KSPToday2())
        ' Before the limit, trial runs are allowed without a message.
        If intTODAY < C_LIMIT_FOR_TRIALVER Then
            Return ZERO
        End If

        ' The message appears unless the caller passes GC_LICENSE_NONMSGBOX.
        If intMSGBOXOnOff <> GC_LICENSE_NONMSGBOX Then
            MsgBox(G_TrialVer_Msg2,
                   MsgBoxStyle.Information)
        End If

        ' After the limit, category 9 still returns 0, while 1, 5 and any other value end at -1.
        ' The GoTo jumps to the same Return that falling through reaches.
        Select Case intBUNRUI
            Case GC_LICENSE_BUNRUI1
                'do nothing
            Case GC_LICENSE_BUNRUI5
                GoTo NOT_TRIALVER

            Case GC_LICENSE_BUNRUI9
                Return ZERO

        End Select

NOT_TRIALVER:

        Return -1

    End Function
    Public Function DoLicenseCANDOFUNC(intBUNRUI As Integer) As Integer

        If G_HaveLicense <> ZERO Then
            Return ZERO
        End If

        Dim intTODAY As Integer = Val(KSPToday2())
        If intTODAY < C_LIMIT_FOR_TRIALVER Then
            Return ZERO
        End If

        ' Unlike in DoLicenseDOFUNCCHECK, the expiry message is always shown.
        MsgBox(G_TrialVer_Msg2,
               MsgBoxStyle.Information)
        Select Case intBUNRUI
            Case GC_LICENSE_BUNRUI1
                'do nothing
            Case GC_LICENSE_BUNRUI5
                GoTo NOT_TRIALVER

            Case GC_LICENSE_BUNRUI9
                Return ZERO

        End Select

NOT_TRIALVER:

        Return -1

    End Function
    Public Function DoLicenseCheck(ByVal intAppliLicenseNo As Integer) As Integer

        Dim int_Retval As Integer = -1

        G_HaveLicense = ZERO

        '----------------------------------------------------------------------
        'MACのチェック(G_HaveLicense>=0:成立)
        Call DoLicenseCheck_CheckMAC()
        ' The return value of DoLicenseCheck_CheckMAC is not used; only G_HaveLicense decides.
        If G_HaveLicense = ZERO Then  'エラーメッセージは出ず
            G_LicensedMAC = ""
            Return int_Retval
        End If

        '----------------------------------------------------------------------
        '当該機能のライセンスの有無
        int_Retval = DoLicenseCheck_RetLicenceExistFlag(intAppliLicenseNo)
        If int_Retval = ZERO Then 'MACのエラーメッセージは出ない
            Return ZERO
        End If

        '----------------------------------------------------------------------
NO_APPLILICENSE:
        ' Clearing the MAC makes DoMakeLicenseInfForTitleBar show the MAC passed to it instead.
        G_LicensedMAC = ""

        '----------------------------------------------------------------------
DoLicenseCheck_998GOUT:
        Return int_Retval

    End Function

    Public Function DoLicenseCheck_CheckMAC() As Integer
        'モジュールタイトル： ModLicense.DoLicenseCheck_CheckMAC
        '--------------------------------------------------------------------------------
        '処理概要
        '   MACアドレスのチェックを行う
        '   G_HaveLicense=0：実行不可、０以外：可
        '入力パラメータ
        '   なし
        '戻り値
        '   0   Normal
        '   -1  Abnormal(Irreparable Error)
        '--------------------------------------------------------------------------------
        G_HaveLicense = ZERO
        Dim int_Retval As Integer = -1
        Try
            If G_LicensedMAC.Length < 1 Then
                '"Databank用MAC文字列がセットされていない"
                Return int_Retval
            End If

            '---Licenseのmacアドレスが登録MACリストに存在するかどうか
            If KSP_MACADR.KSD_MACADRESS_Cnt < 1 Then
                Return int_Retval
            End If

            ' The MAC list is 1-based and compared by exact string equality. An exception during
            ' the scan is swallowed, and whatever G_HaveLicense reached by then decides.
            For idx = 1 To KSP_MACADR.KSD_MACADRESS_Cnt
                If G_LicensedMAC = KSP_MACADR.KSD_MACADRESS(idx) Then
                    G_HaveLicense = 1
                    Exit For
                End If
            Next

        Catch ex As Exception

        End Try

        If G_HaveLicense = ZERO Then
            '"対象MAC文字列が登録されていない"
            Return int_Retval
        End If

        'Normality End

        '----------------------------------------------------------------------
DoLicenseCheck_CheckMAC_999GOUT:
        Return ZERO
    End Function

    Public Function DoLicenseCheck_RetLicenceExistFlag(ByVal intAppliLicenseNo As Integer) As Integer
        'モジュールタイトル： ModLicense.DoLicenseCheck_RetLicenceExistFlag
        '--------------------------------------------------------------------------------
        '処理概要
        '   G_LicensedNo=0   ：Licenseを取得していない
        '   G_LicensedNo>=0  ：Licenseを取得している
        '入力パラメータ
        'PARAM01:LicNo  Integer    Input     LICENSE_NO
        '戻り値
        '   0   Normal
        '   -1  Abnormal(Irreparable Error)
        '--------------------------------------------------------------------------------
        Dim int_Retval As Integer = -1

        ' Also covers 0, which DoLicenceInit sets for a decrypted value that is too long or not
        ' numeric.
        If G_LicensedNo < GC_APPLI_LICENSE_BASENO Then
            G_HaveLicense = ZERO
            Return int_Retval
        End If

        '---機能別のライセンスの有無を判断する
        If G_LicensedNo = GC_APPLI_LICENSE_AL Then
            '--------------------------------------------------------------------
            ' ALの場合
            G_HaveLicense = 1
            Return ZERO
        End If
        ' The mail flag is set here but never cleared in this module. A 5000 license returns
        ' before reaching this line.
        If ((G_LicensedNo - GC_APPLI_LICENSE_BASENO) And (GC_APPLI_LICENSE_13MAIL - GC_APPLI_LICENSE_BASENO)) <> ZERO Then
            G_HaveMailLicense = 1           'Mail機能有
        End If

        '----------------------------------------------------------------------
        ' 個別機能、ALの場合
        If ((G_LicensedNo - GC_APPLI_LICENSE_BASENO) And (intAppliLicenseNo - GC_APPLI_LICENSE_BASENO)) <> ZERO Then
            ' Reached when the bits overlap. With license 5005, requesting 5004 gives 5 And 4 = 4,
            ' so the feature is licensed; requesting 5002 gives 5 And 2 = 0, so -1. Requesting
            ' 5000 masks to 0, and only the exact 5000 license passes.
            G_HaveLicense = 1
            Return ZERO
        End If

        '----------------------------------------------------------------------
        'Else(Else See feature module)
        G_HaveLicense = 0
        Return int_Retval

    End Function

    Public Function DoDecryptMAC(ByVal sAESMAC As String) As String
        'モジュールタイトル： ModLicense.DoDecryptMAC
        '--------------------------------------------------------------------------------
        '処理概要
        '   ファイルのライセンス文字列をデコードを行う
        '入力パラメータ
        'PARAM01:sAESMAC Char     Input     暗号化されたライセンス文字列
        '戻り値
        '   複合化された文字列（エラー時は""）
        '--------------------------------------------------------------------------------
        DoDecryptMAC = ""

        Dim intFILEEXIST As Integer
        Dim spc As String = Space(1)
        Dim intKEY As Integer = (2017)
        Dim sKEY As String = "-AYOUR_CRYPT_KEY" & intKEY.ToString("0000") & ""
        ' These options differ from DoCryptMAC only in "-C2" instead of "-C1". Key, options and
        ' data are joined by single spaces into one command line.
        Dim sVERSION_CRYPTMODE As String = "-V0" & spc & "-C2" & spc & "-S6"
        If sAESMAC.Length < 1 Then Return ""
        Dim sENCRYPT As String = "" & sAESMAC & ""
        '_____________________________________________________________________
        Dim sPARAM As String = sKEY & spc & sVERSION_CRYPTMODE & spc & sENCRYPT
        ' If neither executable exists the result is "", and DoLicenceInit then leaves no license.
        Dim sCRYPT As String = G_MyPath & "\" & C_CRYPT_PROCESS_New
        intFILEEXIST = KSPFileIsExist(sCRYPT)
        If intFILEEXIST <> ZERO Then
            sCRYPT = G_MyPath & "\" & C_CRYPT_PROCESS
            intFILEEXIST = KSPFileIsExist(sCRYPT)
            If intFILEEXIST <> ZERO Then
                Return ""
            End If
        End If

        '---パラメータを付加して、複合化処理の実行
        DoDecryptMAC = DoExecProc5MULTIRedirect(sCRYPT, sPARAM)
        ' Trimmed so that trailing white space or a line break from the process output does not
        ' add to the length tests in DoLicenceInit.
        DoDecryptMAC = DoDecryptMAC.Trim

    End Function
    Public Function DoCryptMAC(ByVal sMAC As String) As String
        'モジュールタイトル： ModLicense.DoCryptMAC
        '--------------------------------------------------------------------------------
        '処理概要
        '   MACの暗号化を行う
        '入力パラメータ
        'PARAM01:sMAC Char     Input     MACアドレス
        '戻り値
        '   暗号化された文字列（エラー時は""）
        '--------------------------------------------------------------------------------

        Dim spc As String = Space(1)
        Dim intKEY As Integer = (2017)
        Dim sKEY As String = "-AYOUR_CRYPT_KEY" & intKEY.ToString("0000") & ""
        Dim sVERSION_CRYPTMODE As String = "-V0" & spc & "-C1" & spc & "-S6"
        Dim sENCRYPT As String = "" & sMAC & ""
        '_____________________________________________________________________
        DoCryptMAC = ""
        If sMAC.Length < 1 Then Return ""

        Dim sPARAM As String = sKEY & spc & sVERSION_CRYPTMODE & spc & sENCRYPT
        Dim sCRYPT As String = G_MyPath & "\" & C_CRYPT_PROCESS
        DoCryptMAC = DoExecProc5MULTIRedirect(sCRYPT, sPARAM)
        DoCryptMAC = DoCryptMAC.Trim
    End Function

    Public Function DoCryptMACOption(ByVal sMAC As String,
                                     ByVal intOptionNo As Integer) As String

        Dim sENCRYPT As String = ""
        If sMAC.Length < 1 Then Return ""
        Dim ss As String = sMAC & "ITEM" & intOptionNo.ToString("00")

        ' Counterpart of DoRetOptionLicense, which decrypts with the same mode 1 and compares the
        ' text.
        sENCRYPT = KSPCrypt.KSPDoCryptHex(1, ss)
        sENCRYPT = sENCRYPT.Trim()
        Return sENCRYPT
    End Function
    Public Function DoMakeLicenseInfForTitleBar(ByVal sMe As String,
                                                ByVal sVerNo As String,
                                                ByVal sMacAdr As String,
                                                ByVal sIP As String,
                                                ByVal intPortNo As Integer,
                                                ByVal sCOMPort As String,
                                                ByVal intBaudRate As Integer) As String

        Dim sWork As String = sMe & _
                              " Ver." & sVerNo & _
                              Space(3)
        If G_HaveLicense = ZERO Then
            sWork = sWork & G_TrialVer_Msg
        End If
        If G_HaveMailLicense > 0 Then                       'MAIL機能を使える
            sWork = sWork & "【M】"
        End If
        ' The licensed MAC takes priority. The passed MAC, with four leading spaces, appears only
        ' when none is set, such as after a failed DoLicenseCheck.
        If G_LicensedMAC.Length > 0 Then
            sWork = sWork & "MAC【" & G_LicensedMAC & "】"
        Else
            sWork = sWork & "    MAC【" & sMacAdr & "】"
        End If

        ' G_TCP decides whether the trailing brackets show IP and port or COM port and baud rate.
        If G_TCP Then
            sWork = sWork & Space(3) & _
                    "[IP=" & sIP & "," & _
                    "PORT#=" & intPortNo.ToString() & "]"
        Else
            sWork = sWork & Space(3) & _
                    "[PORT=" & sCOMPort & "," & _
                    "BAUDRATE=" & intBaudRate.ToString() & "]"
        End If

        Return sWork
    End Function
    Public Sub DoDEBUGSaveLicIniMAC(sDecryptMAC As String)
        Dim sIniName As String = G_MyPath & "\" & GC_LIC_INIFILE_ForCHECK
        Dim sSECTION As String = "MAC"
        ' Stored under key MACnn in section MAC of MAC.INI.
        KSPDoSetIniString(sSECTION, "MACnn",
                          sDecryptMAC, sIniName)

    End Sub
End Module
