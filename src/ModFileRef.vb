''' <summary>
''' Wraps the Windows Forms open and save dialogs so the user can pick a text file, starting in the
''' application directory with the TXT filter preselected. DoReadTXTFile and DoSaveTXTFile build the
''' defaults and call DoShowOpenDialog or DoShowSaveDialog. They then set the process current
''' directory back to its value before the dialog, so browsing in the dialog does not change where
''' relative paths resolve. Both return the chosen full path, or an empty string on cancel. The open
''' path also returns empty, after an error box, when the file is missing.
''' </summary>
Module ModFileRef
    Private Const C_FILEEXT As String = ".TXT"
    ''' <summary>
    ''' Filter entries pair a label with a pattern. FilterIndex is 1-based, so the 2 set in both
    ''' dialogs preselects the TXT entry.
    ''' </summary>
    Private Const C_FILTER As String = "全て|*.*|TXTファイル(*.TXT)|*.TXT"

    Public Function DoReadTXTFile() As String
        DoReadTXTFile = ""

        'TXTファイルフルパスの取得
        Dim intFILEEXIST As Integer
        ' Saved so the process directory can be put back after the dialog, whatever folder the
        ' user browsed to.
        Dim s_BaseDir_SAV As String = System.IO.Directory.GetCurrentDirectory()
        Dim s_BaseDir As String = KSPMyAppDir()

        Dim sFName As String = ""
        ' The name and the extension are joined, so with an empty name the dialog's file-name box
        ' starts as ".TXT" alone.
        Dim ssDefaultFileName As String = sFName
        Dim ssDefaultExt As String = C_FILEEXT
        Dim ssDefaultFilter As String = C_FILTER

        Dim s_FullPath As String =
                DoShowOpenDialog(s_BaseDir, ssDefaultFileName, ssDefaultExt, ssDefaultFilter)
        System.Environment.CurrentDirectory = s_BaseDir_SAV

        ' An empty path means the dialog was cancelled.
        If s_FullPath.Length < 1 Then
            Exit Function
        End If
        ' A nonzero result from KSPFileIsExist is taken as missing. The user then sees a critical
        ' message and gets the empty result.
        intFILEEXIST = KSPFileIsExist(s_FullPath)
        If intFILEEXIST <> ZERO Then
            Dim sERRMsg As String =
                    "ファイルがありません。(" & s_FullPath & ")"
            MsgBox(sERRMsg, MsgBoxStyle.Critical,
                   "TEXTファイルの読込")
            Exit Function
        End If
        Return s_FullPath

    End Function
    Public Function DoSaveTXTFile() As String
        DoSaveTXTFile = ""

        'TXTファイルフルパスの取得
        Dim s_BaseDir_SAV As String = System.IO.Directory.GetCurrentDirectory()
        Dim s_BaseDir As String = KSPMyAppDir()

        Dim sFName As String = ""
        Dim ssDefaultFileName As String = sFName
        Dim ssDefaultExt As String = C_FILEEXT
        Dim ssDefaultFilter As String = C_FILTER

        Dim s_FullPath As String =
                   DoShowSaveDialog(s_BaseDir, ssDefaultFileName, ssDefaultExt, ssDefaultFilter)
        System.Environment.CurrentDirectory = s_BaseDir_SAV

        ' There is no existence test here, since a save may name a new file.
        If s_FullPath.Length < 1 Then
            Exit Function
        End If
        Return s_FullPath

    End Function
    Public Function DoShowOpenDialog(
                                    ByVal sDefaultDir As String,
                                    ByVal sDefaultFileName As String,
                                    ByVal SExtName As String,
                                    ByVal sDefaultFilter As String) As String

        Dim r As String = ""
        Dim sCurrentDir As String = KSPGetCurrentDir()
        Dim ofd As New OpenFileDialog

        'はじめのファイル名を指定する
        'はじめに「ファイル名」で表示される文字列を指定する
        ofd.FileName = sDefaultFileName & SExtName
        'はじめに表示されるフォルダを指定する
        'このフォルダのサブフォルダが[My ドキュメント]である
        '（デフォルト）の場合、初めに[My ドキュメント]が表示される
        ofd.InitialDirectory = sDefaultDir
        '[ファイルの種類]に表示される選択肢を指定する
        '指定しないとすべてのファイルが表示される
        ofd.Filter =
            sDefaultFilter
        '[ファイルの種類]ではじめに選択されるものを指定する
        '下から2番目（グレー部分）の場合は２と指定する
        ofd.FilterIndex = 2
        'タイトルを設定する
        ofd.Title = "開くファイルを選択してください"
        ofd.RestoreDirectory = True
        ' The dialog refuses names of files that do not exist, so OK returns only a path that
        ' existed at that moment.
        ofd.CheckFileExists = True
        ofd.CheckPathExists = True

        KSpSetCurrentDir(sCurrentDir)

        'ダイアログを表示する
        If ofd.ShowDialog() = DialogResult.OK Then
            r = ofd.FileName
        Else
            r = ""
        End If
        Return r
    End Function
    Public Function DoShowSaveDialog(
                                    ByVal sDefaultDir As String,
                                    ByVal sDefaultFileName As String,
                                    ByVal SExtName As String,
                                    ByVal sDefaultFilter As String) As String

        Dim r As String = ""
        Dim sCurrentDir As String = KSPGetCurrentDir()

        Dim sfd As New Windows.Forms.SaveFileDialog

        'はじめのファイル名を指定する
        'はじめに「ファイル名」で表示される文字列を指定する
        sfd.FileName = sDefaultFileName & SExtName
        'はじめに表示されるフォルダを指定する
        'このフォルダのサブフォルダが[My ドキュメント]である
        '（デフォルト）の場合、初めに[My ドキュメント]が表示される
        sfd.InitialDirectory = sDefaultDir
        '[ファイルの種類]に表示される選択肢を指定する
        '指定しないとすべてのファイルが表示される
        sfd.Filter =
             sDefaultFilter
        '[ファイルの種類]ではじめに選択されるものを指定する
        '下から2番目（グレー部分）の場合は２と指定する
        sfd.FilterIndex = 2
        'タイトルを設定する
        sfd.Title = "保存先のファイルを選択してください"
        'ダイアログボックスを閉じる前に現在のディレクトリを復元する
        sfd.RestoreDirectory = True
        '既に存在するファイル名を指定したとき警告する
        'デフォルトでTrueなので指定する必要はない
        sfd.OverwritePrompt = True
        '存在しないパスが指定されたとき警告を表示する
        'デフォルトでTrueなので指定する必要はない
        sfd.CheckPathExists = True

        'ダイアログを表示する
        If sfd.ShowDialog() = DialogResult.OK Then
            r = sfd.FileName
        Else
            r = ""
        End If
        ' Restored after the dialog closes, on both OK and cancel.
        KSpSetCurrentDir(sCurrentDir)

        Return r
    End Function


End Module
