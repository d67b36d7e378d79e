''' <summary>
''' The calendar (FrmCalenderSelect) and the data view (FrmDispDataECO), opened with ShowDialog on
''' the ModIF values that FrmMain and the calendar set, and the rules they rest on.
''' </summary>
<Collection("UI")>
Public Class ViewTests

    ''' <summary>A date line and 48 half-hour rows: a file that passes the detailed check.</summary>
    Private Shared Function ValidEcoLines(header As String) As String()
        ' Row i carries hour i \ 2 and minute 00 or 30, so rows 0 to 47 run 00:00, 00:30 … 23:30;
        ' row 3, for example, reads 01:30. With the header the file has 49 lines.
        Dim lines As New List(Of String) From {header}
        For i = 0 To 47
            lines.Add("01" & vbTab & (i \ 2).ToString("00") & ":" & If(i Mod 2 = 0, "00", "30") & vbTab & "0001" & vbTab & "0002" & vbTab & "0003" & vbTab & "0004")
        Next
        Return lines.ToArray()
    End Function

    ''' <summary>
    ''' Opens the calendar as FrmMain does and runs check on it inside its dialog loop; a dialog that
    ''' check opens is answered by another DialogAnswerer, as this one's tick is busy meanwhile.
    ''' </summary>
    Private Shared Sub ShowCalendar(dir As String, y As Integer, m As Integer, check As Action(Of FrmCalenderSelect), ParamArray answerTexts() As String)
        G_IF_ParentDir = dir : G_IF_YYYY = y : G_IF_MM = m : G_IF_CHNO = 1
        ' G_NumKOKI comes from DoRetMaxCH_byExistCHDir for that folder and year.
        G_NumKOKI = DoRetMaxCH_byExistCHDir(dir, y)
        Using answers As New DialogAnswerer(answerTexts), cal As New FrmCalenderSelect()
            answers.OnDialog = Function(f)
                                   ' Only the calendar gets the check and Cancel; any other modal
                                   ' form is just marked handled. If check throws, the answerer
                                   ' closes the calendar and rethrows the failure on Dispose.
                                   If f Is cal Then check(cal) : cal.btnCancel.PerformClick()
                                   Return True
                               End Function
            cal.ShowDialog()
        End Using
    End Sub

    ''' <summary>Opens the data view as the calendar does; check runs after its first read.</summary>
    Private Shared Sub ShowDataView(dir As String, y As Integer, m As Integer, d As Integer, check As Action(Of FrmDispDataECO))
        G_IF_ParentDir = dir : G_IF_YYYY = y : G_IF_MM = m : G_IF_DD = d : G_IF_CHNO = 1
        ' G_IF_FullPath names the channel 1 file for that day.
        G_IF_FullPath = DoMakeBeLinksFileFullPathECO(dir, y, m, d, 1)
        G_NumKOKI = DoRetMaxCH_byExistCHDir(dir, y)
        Using answers As New DialogAnswerer(), view As New FrmDispDataECO()
            answers.OnDialog = Function(f)
                                   ' False until the view has read its first file, so the callback
                                   ' is offered again on later ticks; after 30 seconds the
                                   ' answerer closes the view and fails.
                                   If view.lstDisp.Items.Count = 0 Then Return False
                                   check(view)
                                   view.btnOK.PerformClick()
                                   Return True
                               End Function
            view.ShowDialog()
        End Using
    End Sub

    ''' <summary>
    ''' Day buttons of the calendar grid. Day 1 sits at index weekday + 1, counting Sunday as 0:
    ''' 2025/05/01, a Thursday, at 5; 2025/11/01, a Saturday, at 7.
    ''' </summary>
    Private Shared Function Slot(cal As FrmCalenderSelect, n As Integer) As Button
        Return DirectCast(GetPrivate(cal, "Loc_btnONOFF"), Button())(n)
    End Function

    ''' <summary>
    ''' Tests compare against the calendar's own colour fields, not fixed colours.
    ''' </summary>
    Private Shared Function Colour(cal As FrmCalenderSelect, name As String) As Drawing.Color
        Return DirectCast(GetPrivate(cal, name), Drawing.Color)
    End Function

    Private Shared Function Items(list As ListBox) As String()
        Return list.Items.Cast(Of String)().ToArray()
    End Function

    <Fact>
    Public Sub Calendar_PlacesDayOneUnderItsWeekdayAndColoursDataDays()
        Dim dir = NewTempDir()
        WriteDayFile(dir, 2025, 5, 1, 1, "x")
        ShowCalendar(dir, 2025, 5, Sub(cal)
                                       ' Slot 4, before day 1, is hidden; day 1 has a file and day
                                       ' 2 (slot 6) has none.
                                       Assert.False(Slot(cal, 4).Visible)
                                       Assert.Equal("01", Slot(cal, 5).Text)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_DATEXIST"), Slot(cal, 5).BackColor)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_NODAT"), Slot(cal, 6).BackColor)
                                       Assert.Contains("[" & dir & "]", cal.Text)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_DetailedCheckMarksMalformedFile()
        Dim dir = NewTempDir()
        WriteDayFile(dir, 2025, 5, 1, 1, ValidEcoLines("25/05/01"))
        ' Day 2's header uses a four-digit year, which DoEcoCheckDataFile(2, …) answers with -3 in
        ' the theory below.
        WriteDayFile(dir, 2025, 5, 2, 1, ValidEcoLines("2025/05/02"))
        ShowCalendar(dir, 2025, 5, Sub(cal)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_DATEXIST"), Slot(cal, 6).BackColor)
                                       ' Index 2 switches to the detailed check: day 1 stays
                                       ' marked as existing, and day 2 turns to the fault colours.
                                       cal.cmbDataCheck.SelectedIndex = 2
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_DATEXIST"), Slot(cal, 5).BackColor)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_DATNG"), Slot(cal, 6).BackColor)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_FORECOLOR_DATNG3"), Slot(cal, 6).ForeColor)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_MonthButtonsStepAcrossTheYearEnd()
        Dim dir = NewTempDir()
        WriteDayFile(dir, 2025, 12, 1, 1, "x")
        ' From 2025/12, Next gives 2026/01, whose day 1 is a Thursday (slot 5); two steps back
        ' give 2025/11, whose day 1 is a Saturday (slot 7).
        ShowCalendar(dir, 2025, 12, Sub(cal)
                                        cal.btnNextMonth.PerformClick()
                                        Assert.Equal({"2026", "01", "01"}, {cal.txtYYYY.Text, cal.cmbMM.Text, Slot(cal, 5).Text})
                                        cal.btnFormerMonth.PerformClick()
                                        cal.btnFormerMonth.PerformClick()
                                        Assert.Equal({"2025", "11", "01"}, {cal.txtYYYY.Text, cal.cmbMM.Text, Slot(cal, 7).Text})
                                    End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_ChannelChangeRedrawsForThatChannel()
        Dim dir = NewTempDir()
        ' Channel 1 has only day 2 and channel 2 only day 1, so slot 5 changes colour with the
        ' channel.
        WriteDayFile(dir, 2025, 5, 2, 1, "x")
        WriteDayFile(dir, 2025, 5, 1, 2, "x")
        ShowCalendar(dir, 2025, 5, Sub(cal)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_NODAT"), Slot(cal, 5).BackColor)
                                       ' Index 1 selects channel 2; the grid is redrawn with no
                                       ' further click.
                                       cal.cmbCHNO.SelectedIndex = 1
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_DATEXIST"), Slot(cal, 5).BackColor)
                                       Assert.Equal(Colour(cal, "Loc_BUTTON_BACKCOLOR_NODAT"), Slot(cal, 6).BackColor)
                                   End Sub)
    End Sub

    <Fact>
    Public Sub Calendar_DayButtonsOpenDataViewOrReportMissingData()
        Dim dir = NewTempDir()
        Dim file = WriteDayFile(dir, 2025, 5, 1, 1, "x")
        Dim opened As String = Nothing
        ' The outer answerer records the missing-data message and closes the data view, keeping
        ' the path the calendar set.
        Using answers As New DialogAnswerer()
            answers.OnDialog = Function(f)
                                   If TypeOf f Is FrmDispDataECO Then opened = G_IF_FullPath : f.Close()
                                   Return True
                               End Function
            ShowCalendar(dir, 2025, 5, Sub(cal)
                                           ' Slot 6 is May 2, which has no file, so only a message
                                           ' appears.
                                           Slot(cal, 6).PerformClick()
                                           Assert.Equal({"指定年月日の指定CH番号のエコデータはありません。"}, answers.Messages)
                                           Slot(cal, 5).PerformClick()
                                       End Sub)
        End Using
        ' The calendar opened the view on the very path WriteDayFile wrote.
        Assert.Equal(file, opened)
    End Sub

    <Fact>
    Public Sub DataView_ShowsFileAndStepsDayAcrossYearOnOneSide()
        Dim dir = NewTempDir()
        ' The empty line and the # line are left out of both lists.
        WriteDayFile(dir, 2025, 12, 31, 1, "25/12/31", "", "# note", "a")
        WriteDayFile(dir, 2026, 1, 1, 1, "26/01/01")
        ShowDataView(dir, 2025, 12, 31, Sub(v)
                                            Assert.Equal({"25/12/31", "a"}, Items(v.lstDisp))
                                            Assert.Equal({"25/12/31", "a"}, Items(v.lstDisp2))
                                            ' Next on the left moves one day, across the year end
                                            ' to 2026/01/01, and leaves the right side on
                                            ' 2025/12/31.
                                            v.btnLeftNext.PerformClick()
                                            Assert.Equal({"2026", "01", "01"}, {v.txtYYYY.Text, v.cmbMM.Text, v.cmbDD.Text})
                                            Assert.Equal({"26/01/01"}, Items(v.lstDisp))
                                            Assert.Equal({"2025", "12", "31"}, {v.txtYYYY2.Text, v.cmbMM2.Text, v.cmbDD2.Text})
                                            Assert.Equal({"25/12/31", "a"}, Items(v.lstDisp2))
                                        End Sub)
    End Sub

    <Fact>
    Public Sub DataView_PreviousFromDayOneGoesToLastDayOfLeapFebruary()
        Dim dir = NewTempDir()
        ' 2400 is divisible by 400, so February has 29 days. The right side's Previous from 03/01
        ' lands on 02/29, and the left side stays where it was.
        WriteDayFile(dir, 2400, 3, 1, 1, "00/03/01")
        WriteDayFile(dir, 2400, 2, 29, 1, "00/02/29")
        ShowDataView(dir, 2400, 3, 1, Sub(v)
                                          v.btnRightFormer.PerformClick()
                                          Assert.Equal({"2400", "02", "29"}, {v.txtYYYY2.Text, v.cmbMM2.Text, v.cmbDD2.Text})
                                          Assert.Equal({"00/02/29"}, Items(v.lstDisp2))
                                          Assert.Equal({"00/03/01"}, Items(v.lstDisp))
                                      End Sub)
    End Sub

    <Fact>
    Public Sub DataView_ChannelModeStepsChannelAndRereadReadsTheFields()
        Dim dir = NewTempDir()
        WriteDayFile(dir, 2025, 5, 1, 1, "ch1")
        WriteDayFile(dir, 2025, 5, 1, 2, "ch2")
        WriteDayFile(dir, 2025, 5, 3, 2, "ch2 day3")
        ShowDataView(dir, 2025, 5, 1, Sub(v)
                                          ' With chkCH checked, Next steps the channel instead of
                                          ' the day: after two clicks the left side shows channel
                                          ' 02, still on day 01.
                                          v.chkCH.Checked = True
                                          v.btnLeftNext.PerformClick()
                                          v.btnLeftNext.PerformClick()
                                          Assert.Equal({"02", "01"}, {v.cmbCHNO.Text, v.cmbDD.Text})
                                          Assert.Equal({"ch2"}, Items(v.lstDisp))
                                          ' Index 2 is day 03; ReRead reads the file named by the
                                          ' fields, and the right side keeps channel 1.
                                          v.cmbDD.SelectedIndex = 2
                                          v.btnReRead.PerformClick()
                                          Assert.Equal({"ch2 day3"}, Items(v.lstDisp))
                                          Assert.Equal({"ch1"}, Items(v.lstDisp2))
                                      End Sub)
    End Sub

    ''' <summary>
    ''' Check 0 gives -99 even for a good file, and check 1 accepts a header-only file. Check 2
    ''' gives 0 for a good file, -2 when the last row is missing, -3 for a four-digit year, -4 for a
    ''' wrong date separator and -5 for a row whose time is out of place.
    ''' </summary>
    <Theory>
    <InlineData(0, "25/05/01", 49, -99)>
    <InlineData(1, "bad", 1, 0)>
    <InlineData(2, "25/05/01", 49, 0)>
    <InlineData(2, "25/05/01", 48, -2)>
    <InlineData(2, "2025/05/01", 49, -3)>
    <InlineData(2, "25-05/01", 49, -4)>
    <InlineData(2, "25/05/01", 49, -5, "01" & vbTab & "10:15" & vbTab & "0001" & vbTab & "0002" & vbTab & "0003" & vbTab & "0004")>
    Public Sub EcoCheck_ReturnsTheCodeOfTheFirstFault(checkNo As Integer, header As String, lineCount As Integer, expected As Integer, Optional badRow As String = Nothing)
        Dim dir = NewTempDir()
        ' Take keeps the first lineCount lines: 49 is the whole file, 48 drops the 23:30 row, and
        ' 1 leaves the header alone.
        Dim lines = ValidEcoLines(header).Take(lineCount).ToArray()
        ' Index 5 is the fifth row, normally 02:00; 10:15 puts it out of the half-hour sequence.
        If badRow IsNot Nothing Then lines(5) = badRow
        Dim file = WriteDayFile(dir, 2025, 5, 1, 1, lines)
        Assert.Equal(expected, DoEcoCheckDataFile(checkNo, file))
        ' A path with no file gives -1 from check 2, whatever the row.
        Assert.Equal(-1, DoEcoCheckDataFile(2, file & "x"))
    End Sub

    <Fact>
    Public Sub ReadFile_SkipsEmptyAndCommentLines()
        Dim file = WriteDayFile(NewTempDir(), 2025, 5, 1, 1, "# head", "25/05/01", "", "row #1")
        ' Two lines are kept: "# head" and the empty line are dropped, while "row #1" stays
        ' because its # is not first.
        Assert.Equal(2, DoReadBeLinksFileECO(file))
        ' The buffer starts at index 1, hence Skip(1); a missing file gives -2.
        Assert.Equal({"25/05/01", "row #1"}, G_BeLinksFileBuf.Skip(1).Take(G_BeLinksFileBufCnt))
        Assert.Equal(-2, DoReadBeLinksFileECO(file & "x"))
    End Sub

    <Theory>
    <InlineData(2024, 29)>
    <InlineData(2025, 28)>
    <InlineData(2100, 28)>
    <InlineData(2400, 29)>
    Public Sub DaysInFebruary_FollowTheGregorianRule(year As Integer, days As Integer)
        ' 2100 is a century not divisible by 400, so it has 28 days; 2400 is divisible by 400, so
        ' 29. The result must also equal DateTime.DaysInMonth.
        Assert.Equal(days, KSPRetNumberOfDate(year, 2))
        Assert.Equal(DateTime.DaysInMonth(year, 2), KSPRetNumberOfDate(year, 2))
    End Sub
End Class
