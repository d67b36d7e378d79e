''' <summary>
''' FrmMain's jobs, run behind the licence check: each test fills the fields and runs the steps
''' that follow DoLicenseCANDOFUNC in the button's handler, in its order.
''' </summary>
<Collection("UI")>
Public Class MainFormTests

    ''' <summary>
    ''' Builds and shows a FrmMain with every field the copy reads filled in. By default 13 months
    ''' are copied from 2025/05 onto 2023/01, so source 2026/01 lands on 2023/09.
    ''' </summary>
    Private Shared Function NewMain(fromDir As String, toDir As String, Optional fromYear As String = "2025", Optional numMonth As String = "13") As FrmMain
        Dim frm As New FrmMain()
        ' Showing the form first means any value its Load handler puts into the text boxes is
        ' overwritten by the ones set below.
        frm.Show()
        frm.txtFROMParentDir.Text = fromDir
        frm.txtFROMyear.Text = fromYear
        frm.txtFROMmonth.Text = "5"
        frm.txtTOParentDIR.Text = toDir
        frm.txtTOyear.Text = "2023"
        frm.txtTOmonth.Text = "1"
        frm.txtNumMonth.Text = numMonth
        Return frm
    End Function

    ''' <summary>btnStart_Click after the check.</summary>
    Private Shared Sub RunCopyStart(frm As FrmMain)
        ' A negative result ends the run before DoClearVAR and DoTextOpe, so a field that fails
        ' validation shows its message and writes nothing to the target.
        If CInt(CallPrivate(frm, "DoGetScreen")) < 0 Then Exit Sub
        CallPrivate(frm, "DoClearVAR")
        ' Each Loc_ field is read only now, after both calls above, so DoTextOpe gets the values
        ' they hold after the screen read.
        CallPrivate(frm, "DoTextOpe", GetPrivate(frm, "Loc_FROMParentDIR"), GetPrivate(frm, "Loc_FROMyear"), GetPrivate(frm, "Loc_FROMmonth"),
                    GetPrivate(frm, "Loc_TOParentDIR"), GetPrivate(frm, "Loc_TOyear"), GetPrivate(frm, "Loc_TOmonth"), GetPrivate(frm, "Loc_NumMonth"))
    End Sub

    ''' <summary>btnCheckFROM_Click (fromSide) or btnCheckTO_Click after the check.</summary>
    Private Shared Sub RunCheck(frm As FrmMain, fromSide As Boolean)
        Dim ret = CInt(CallPrivate(frm, If(fromSide, "DoGetScreenFROM", "DoGetScreenTO")))
        ' Codes -1 to -98 stop here. Zero and above, and -99 or below, reach DoCheckData. A
        ' missing base folder takes that path: its own message, then DoCheckData's no-data report.
        If ret < 0 And ret > -99 Then Exit Sub
        ' False asks no question before the scan: in Check_EmptyOrMissingFolderReportsNoData the
        ' missing folder yields just two messages.
        CallPrivate(frm, "DoCheckData", GetPrivate(frm, If(fromSide, "Loc_FROMParentDIR", "Loc_TOParentDIR")), False)
    End Sub

    ''' <summary>btnDispDataFROM_Click (fromSide) or btnDispData_Click after the check.</summary>
    Private Shared Sub RunDispData(frm As FrmMain, fromSide As Boolean)
        Dim ret = CInt(CallPrivate(frm, If(fromSide, "DoGetScreenFROM", "DoGetScreenTO")))
        ' Only the TO side gets this second test, and only if the screen read passed; its code
        ' then takes the same branch below.
        If ret >= 0 AndAlso Not fromSide Then ret = CInt(CallPrivate(frm, "DoCheckExist_forGetScreenTO"))
        If ret < 0 Then
            ' As in RunCheck, -1 to -98 end quietly. -99 or below runs DoCheckData with True,
            ' which first asks whether to scan, and the calendar is not opened.
            If ret > -99 Then Exit Sub
            CallPrivate(frm, "DoCheckData", GetPrivate(frm, If(fromSide, "Loc_FROMParentDIR", "Loc_TOParentDIR")), True)
            Exit Sub
        End If
        ' The chosen side's year and month reach the calendar through the ModIF globals, with
        ' channel 1. G_IF_ParentDir is not set here, yet the calendar sees it equal to that side's
        ' base folder.
        G_IF_YYYY = CInt(GetPrivate(frm, If(fromSide, "Loc_FROMyear", "Loc_TOyear")))
        G_IF_MM = CInt(GetPrivate(frm, If(fromSide, "Loc_FROMmonth", "Loc_TOmonth")))
        G_IF_CHNO = 1
        CallPrivate(frm, "subFormSelectDispData")
    End Sub

    Private Shared Function ListItems(frm As FrmMain) As List(Of String)
        Return frm.ListBox1.Items.Cast(Of String)().ToList()
    End Function

    <Fact>
    Public Sub CopyStart_CopiesEachDayToTheTargetMonthWithNewHeader()
        ' The one-channel Eco.ini, a CH1 file for the first source month and a CH2 file eight
        ' months later: both fall inside the 13-month run.
        Dim src = NewTempDir(), dst = NewTempDir()
        File.WriteAllText(Path.Combine(src, "Eco.ini"), "[Ch]" & vbCrLf & "Name01=A" & vbCrLf)
        WriteDayFile(src, 2025, 5, 1, 1, "25/05/01", "", "00" & vbTab & "00:00")
        WriteDayFile(src, 2026, 1, 15, 2, "26/01/15", "x")
        Using frm = NewMain(src, dst), answers As New DialogAnswerer("OK")
            RunCopyStart(frm)
            ' The first line is rewritten to the target date and the empty line is dropped; the
            ' tab-separated row is copied as is.
            Assert.Equal({"23/01/01", "00" & vbTab & "00:00"}, File.ReadAllLines(DoMakeFullPath(dst, 2023, 1, 1, 1)))
            Assert.Equal({"23/09/15", "x"}, File.ReadAllLines(DoMakeFullPath(dst, 2023, 9, 15, 2)))
            ' The last three log lines count copied files per source year and channel, then the
            ' total; 2026 lists CH02 although Eco.ini names one channel.
            Assert.Equal({"2025: CH01:1", "2026: CH01:0 CH02:1", "全カウント：2"}, ListItems(frm).Skip(ListItems(frm).Count - 3))
            Assert.True(File.Exists(Path.Combine(dst, "Eco.ini")))
        End Using
    End Sub

    <Fact>
    Public Sub CopyStart_CancelKeepsEcoIniButStillCopiesData()
        ' The source has no Eco.ini, yet the question is still asked; Cancel skips that copy, but
        ' the one month of data is still written.
        Dim src = NewTempDir(), dst = NewTempDir()
        WriteDayFile(src, 2025, 5, 2, 1, "25/05/02", "x")
        Using frm = NewMain(src, dst, numMonth:="1"), answers As New DialogAnswerer("Cancel")
            RunCopyStart(frm)
            Assert.Equal({"Eco.iniファイルをコピーしますか。"}, answers.Messages)
        End Using
        Assert.False(File.Exists(Path.Combine(dst, "Eco.ini")))
        Assert.True(File.Exists(DoMakeFullPath(dst, 2023, 1, 2, 1)))
    End Sub

    <Fact>
    Public Sub CopyStart_CountsAllNinetyNineNamedChannels()
        Dim src = NewTempDir(), dst = NewTempDir()
        File.WriteAllLines(Path.Combine(src, "Eco.ini"), {"[Ch]"}.Concat(Enumerable.Range(1, 99).Select(Function(n) "Name" & n.ToString("00") & "=C" & n)))
        WriteDayFile(src, 2025, 5, 1, 1, "25/05/01", "x")
        Using frm = NewMain(src, dst, numMonth:="1"), answers As New DialogAnswerer("Cancel")
            RunCopyStart(frm)
        End Using
        ' G_NumKOKI is shared module state. The UI collection keeps these tests from running at
        ' once, and the value is read after the form is gone.
        Assert.Equal(99, G_NumKOKI)
    End Sub

    ''' <summary>
    ''' Each row breaks one field of an otherwise good setup: a blank base folder, a year or month
    ''' out of range, a zero month count, or a source year with no folder (only 2025 exists).
    ''' </summary>
    <Theory>
    <InlineData("txtFROMParentDir", " ", "正しいベースディレクトリーを指定してください。")>
    <InlineData("txtTOyear", "1999", "正しい「年」を指定してください。")>
    <InlineData("txtFROMmonth", "13", "正しい「月」を指定してください。")>
    <InlineData("txtTOmonth", "0", "正しい「月」を指定してください。")>
    <InlineData("txtNumMonth", "0", "正しい「月数」を指定してください。")>
    <InlineData("txtFROMyear", "2019", "指定「年」が存在しない。")>
    Public Sub CopyStart_BadFieldShowsItsMessageAndCopiesNothing(field As String, value As String, message As String)
        Dim src = NewTempDir(), dst = NewTempDir()
        WriteDayFile(src, 2025, 5, 1, 1, "25/05/01", "x")
        Using frm = NewMain(src, dst), answers As New DialogAnswerer()
            ' The text box is reached through its private field, whose name is the control name
            ' with a leading underscore.
            CType(frm.GetType().GetField("_" & field, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(frm), TextBox).Text = value
            RunCopyStart(frm)
            ' Exactly one message means the run stopped at validation, before the Eco.ini
            ' question.
            Assert.Single(answers.Messages)
            Assert.StartsWith(message, answers.Messages(0))
        End Using
        Assert.Empty(Directory.GetFileSystemEntries(dst))
    End Sub

    <Fact>
    Public Sub Check_ReportsNewestMonthAndLowestChannel()
        Dim src = NewTempDir(), dst = NewTempDir()
        ' The source's newest month is 2025/03, and its lowest channel is 2. The target reports
        ' 2024/12 although its year field says 2023, so the check scans the folder, not the
        ' field's year.
        WriteDayFile(src, 2025, 3, 9, 3, "x")
        WriteDayFile(src, 2025, 3, 20, 2, "x")
        WriteDayFile(src, 2025, 1, 1, 1, "x")
        WriteDayFile(dst, 2024, 12, 31, 1, "x")
        Using frm = NewMain(src, dst), answers As New DialogAnswerer()
            RunCheck(frm, True)
            RunCheck(frm, False)
            Assert.Equal(2, answers.Messages.Count)
            Assert.EndsWith("2025年03月 CH:02のデータがあります。", answers.Messages(0))
            Assert.EndsWith("2024年12月 CH:01のデータがあります。", answers.Messages(1))
        End Using
    End Sub

    <Fact>
    Public Sub Check_EmptyOrMissingFolderReportsNoData()
        ' The empty target gives one no-data message. The missing source gives its base-folder
        ' message and then DoCheckData's no-data report, three messages in all.
        Dim empty = NewTempDir(), missing = Path.Combine(NewTempDir(), "none")
        Using frm = NewMain(missing, empty), answers As New DialogAnswerer()
            RunCheck(frm, False)
            RunCheck(frm, True)
            Assert.Equal(3, answers.Messages.Count)
            Assert.EndsWith("データがありません。", answers.Messages(0))
            Assert.StartsWith("指定BaseDIRが存在しない。", answers.Messages(1))
            Assert.EndsWith("データがありません。", answers.Messages(2))
        End Using
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub DispData_OpensCalendarOnFolderYearAndMonth(fromSide As Boolean)
        Dim src = NewTempDir(), dst = NewTempDir()
        WriteDayFile(src, 2025, 5, 1, 1, "x")
        WriteDayFile(dst, 2023, 1, 1, 1, "x")
        Dim seen As String = Nothing
        Using frm = NewMain(src, dst), answers As New DialogAnswerer()
            ' Runs inside the calendar's modal loop: records what the calendar shows, then Cancel
            ' closes it so RunDispData can return.
            answers.OnDialog = Function(f)
                                   Dim cal = DirectCast(f, FrmCalenderSelect)
                                   seen = G_IF_ParentDir & "|" & cal.txtYYYY.Text & "|" & cal.cmbMM.Text
                                   cal.btnCancel.PerformClick()
                                   Return True
                               End Function
            RunDispData(frm, fromSide)
        End Using
        Assert.Equal(If(fromSide, src & "|2025|05", dst & "|2023|01"), seen)
    End Sub

    <Theory>
    <InlineData(True)>
    <InlineData(False)>
    Public Sub DispData_MissingYearOffersScanInsteadOfCalendar(fromSide As Boolean)
        Dim src = NewTempDir(), dst = NewTempDir()
        Dim opened = False
        ' Neither folder has the year asked for, so the three queued answers meet, in order, the
        ' missing-year message, the scan question (Yes) and the no-data report.
        Using frm = NewMain(src, dst), answers As New DialogAnswerer("OK", "Yes", "OK")
            answers.OnDialog = Function(f)
                                   opened = True
                                   f.Close()
                                   Return True
                               End Function
            RunDispData(frm, fromSide)
            Assert.Equal(3, answers.Messages.Count)
            Assert.StartsWith("指定「年」が存在しない。", answers.Messages(0))
            Assert.EndsWith("をスキャンし、データの有無をチェックしますか？", answers.Messages(1))
            Assert.EndsWith("データがありません。", answers.Messages(2))
        End Using
        Assert.False(opened)
    End Sub

    <Theory>
    <InlineData("OK", 0)>
    <InlineData("Cancel", 2)>
    Public Sub Clear_EmptiesListOnlyOnOk(answer As String, expected As Integer)
        Using frm = NewMain(NewTempDir(), NewTempDir()), answers As New DialogAnswerer(answer)
            frm.btnClearList.PerformClick()
            Assert.Equal(expected, frm.ListBox1.Items.Count)
        End Using
    End Sub

    <Fact>
    Public Sub End_ClosesTheWindow()
        Dim frm = NewMain(NewTempDir(), NewTempDir())
        frm.btnEnd.PerformClick()
        Assert.True(frm.IsDisposed)
    End Sub
End Class
