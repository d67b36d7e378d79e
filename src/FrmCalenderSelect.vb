''' <summary>
''' Shows one month as a grid of 37 day buttons for a chosen year, month and channel. It checks each
''' day's data file, colours the button by the result, and opens a data display dialog for a clicked
''' day. Loading copies the year, month and channel from ModIF, and DoInitScreen fills the controls.
''' DoDispSelectedMMCH then lays out the days, runs DoCheckDataFile and calls
''' DoDispSetButtonColor_byCheckDataFileFlag, in that order, because Loc_Calendar and
''' Loc_DataFileFlg are parallel arrays indexed by button number. Month, channel and check-level
''' changes go through DoGetScreen to validate the controls and write the Loc_ fields before
''' redrawing, and Loc_Preparing keeps the combo events silent until the first layout is done.
''' </summary>
Public Class FrmCalenderSelect

    ''' <summary>
    ''' Number of day slots; 37 is enough for a 31-day month shifted by up to 6 leading slots, since
    ''' the layout writes day d into slot d plus the offset. Arrays sized with it use indexes 1 to
    ''' 37 and leave index 0 unused.
    ''' </summary>
    Private Const C_BUTTON_ONOFF_CNT As Integer = 37
    ''' <summary>
    ''' Day buttons btn01 to btn37 in grid order, filled by DoControlWARIATE; it must be filled
    ''' before anything enables, labels or colours them.
    ''' </summary>
    Private Loc_btnONOFF() As System.Windows.Forms.Button

    ''' <summary>
    ''' Colours for a day not checked yet (flag -99); the _W foreground is used for the first and
    ''' last column of each seven-slot row.
    ''' </summary>
    Private Loc_BUTTON_BACKCOLOR_NORMAL As Color = Color.Black
    Private Loc_BUTTON_FORECOLOR_NORMAL As Color = Color.FromArgb(0, 200, 0)
    Private Loc_BUTTON_FORECOLOR_NORMAL_W As Color = Color.FromArgb(200, 0, 0)

    ''' <summary>
    ''' Colours for a flag of 0 returned by the data file check.
    ''' </summary>
    Private Loc_BUTTON_BACKCOLOR_DATEXIST As Color = Color.FromArgb(0, 220, 0)
    Private Loc_BUTTON_FORECOLOR_DATEXIST As Color = Color.FromArgb(0, 0, 0)
    Private Loc_BUTTON_FORECOLOR_DATEXIST_W As Color = Color.FromArgb(120, 0, 0)

    ''' <summary>
    ''' Colours for a flag of -1 returned by the data file check.
    ''' </summary>
    Private Loc_BUTTON_BACKCOLOR_NODAT As Color = Color.FromArgb(180, 0, 0)
    Private Loc_BUTTON_FORECOLOR_NODAT As Color = Color.FromArgb(0, 0, 0)
    Private Loc_BUTTON_FORECOLOR_NODAT_W As Color = Color.FromArgb(60, 0, 0)

    'データ不良
    Private Loc_BUTTON_BACKCOLOR_DATNG As Color = Color.FromArgb(255, 0, 130)
    ''' <summary>
    ''' Foregrounds for flags -2, -3, -4 and -5 in that order, all drawn on the DATNG background.
    ''' </summary>
    Private Loc_BUTTON_FORECOLOR_DATNG2 As Color = Color.FromArgb(0, 0, 0)
    Private Loc_BUTTON_FORECOLOR_DATNG3 As Color = Color.FromArgb(0, 0, 255)
    Private Loc_BUTTON_FORECOLOR_DATNG4 As Color = Color.FromArgb(128, 0, 0)
    Private Loc_BUTTON_FORECOLOR_DATNG5 As Color = Color.FromArgb(0, 0, 160)

    ''' <summary>
    ''' Copies of the ModIF year, month and channel taken at load.
    ''' </summary>
    Private Loc_YYYYsv As Integer
    Private Loc_MMsv As Integer
    Private Loc_CHNOsv As Integer
    ''' <summary>
    ''' Current selection; DoGetScreen, the year box and the month buttons write it, and
    ''' DoDispSelectedMMCH lays out the grid from the year and month held here.
    ''' </summary>
    Private Loc_YYYY As Integer = 2017
    Private Loc_MM As Integer = 1
    Private Loc_CHNO As Integer = 1
    ''' <summary>
    ''' Day number shown in each slot, or -1 for an empty slot; only slots holding a day above 0 are
    ''' checked, labelled and coloured.
    ''' </summary>
    Private Loc_Calendar(C_BUTTON_ONOFF_CNT) As Integer
    ''' <summary>
    ''' Check result per slot: -99 means not checked yet, otherwise it is the value
    ''' DoEcoCheckDataFile returned, which picks the button colours.
    ''' </summary>
    Private Loc_DataFileFlg(C_BUTTON_ONOFF_CNT) As Integer

    ''' <summary>
    ''' Check level passed to DoEcoCheckDataFile; it equals the selected index of cmbDataCheck (0 to
    ''' 2), so the three combo strings below must stay in that order.
    ''' </summary>
    Private Loc_DataCheckFlag As Integer = 1

    ''' <summary>
    ''' Nonzero while the form is being filled; the combo handlers return at once so that setting
    ''' SelectedIndex during DoInitScreen does not trigger a redraw. DoInitScreen clears it as its
    ''' last step.
    ''' </summary>
    Private Loc_Preparing As Integer = 1

    '------------------------
    '　作業中タイマー処理
    '-----------------------
    Private Const C_MSG_WAITAMINUTE As String = "処理中です、しばらくお待ちください．．．"

    '-----------------------

    '-----------------------
    '　データチェック関連のメッセージ
    '-----------------------
    Private Loc_cmbDataCheck1 As String = "チェック無"
    Private Loc_cmbDataCheck2 As String = "チェック有"
    Private Loc_cmbDataCheck3 As String = "チェック有(詳細)"
    '-----------------------

    '----------------------------------------------
    '　エラーメッセージ
    '----------------------------------------------
    Private Loc_ErrMsg1 As String = "指定が間違っています。"
    ''' <summary>
    ''' Shown when a clicked day's data file is not found.
    ''' </summary>
    Private Loc_ErrMsg2 As String = "指定年月日の指定CH番号のエコデータはありません。"

    ''' <summary>
    ''' Shown by DoGetScreen for a year below 2000, a month outside 1 to 12 or a channel outside 1
    ''' to G_NumKOKI.
    ''' </summary>
    Private Loc_ErrMsg3 As String = "指定「年」が間違っています。"
    Private Loc_ErrMsg4 As String = "指定「月」が間違っています。"
    Private Loc_ErrMsg5 As String = "指定「CH#」が間違っています。"
    '----------------------------------------------
    Private Loc_TitleBase As String = ""


    ''' <summary>
    ''' Runs the data file check for every slot that holds a day and stores each result in
    ''' Loc_DataFileFlg; slots without a day keep -99 from the clearing step. Controls stay disabled
    ''' and the wait message stays shown for the length of the loop, and both are restored at the
    ''' end.
    ''' </summary>
    Private Sub DoCheckDataFile()

        DoDispProcessingONOFF(True)   '作業中表示開始

        DoControlEnableDisable(False)
        ' Resets every flag to -99 so results from the previous month or check level cannot remain
        ' in empty slots.
        DoClearFileCheckFlg()

        For j As Integer = 1 To C_BUTTON_ONOFF_CNT
            If Loc_Calendar(j) > 0 Then
                Dim intDD As Integer = Loc_Calendar(j)
                ' The path uses this slot's day, not the slot number; for example, slot 5 holding
                ' day 2 builds the path for day 2.
                Dim strFullPath As String = ModBeLinksFileECO.DoMakeBeLinksFileFullPathECO(ModIF.G_IF_ParentDir, Loc_YYYY, Loc_MM, intDD, Loc_CHNO)

                ' In debug mode the status bar shows each path as it is checked;
                ' DoDispProcessingONOFF leaves the last one there.
                If ModMainvb.G_Debug > 0 Then
                    Me.ToolStripStatusLblMsg.Text = strFullPath
                End If
                Loc_DataFileFlg(j) = ModBeLinksFileECO.DoEcoCheckDataFile(Loc_DataCheckFlag, strFullPath)
            End If

        Next

        DoControlEnableDisable(True)

        DoDispProcessingONOFF(False)   '作業中表示終了

    End Sub

    ''' <summary>
    ''' Handles a click on day button intBtnNo (1 to 37). It stores the year, month, day, channel
    ''' and built file path in ModIF, shows an error and stops if the path is empty or the file
    ''' check fails, and otherwise opens the display dialog. The ModIF values stay set even when it
    ''' stops early.
    ''' </summary>
    Private Sub DoCalenderBtnOpe(ByVal intBtnNo As Integer)

        ' Out-of-range numbers are ignored so Loc_Calendar is never read outside 1 to 37.
        If intBtnNo < 1 Or intBtnNo > C_BUTTON_ONOFF_CNT Then
            Return
        End If

        ModIF.G_IF_YYYY = Loc_YYYY
        ModIF.G_IF_MM = Loc_MM
        ' The day comes from the slot, not the button number; in a month whose first day sits in
        ' slot 4, button 4 gives day 1.
        ModIF.G_IF_DD = Loc_Calendar(intBtnNo)
        ModIF.G_IF_CHNO = Loc_CHNO
        ModIF.G_IF_FullPath = ModBeLinksFileECO.DoMakeBeLinksFileFullPathECO(ModIF.G_IF_ParentDir, ModIF.G_IF_YYYY, ModIF.G_IF_MM, ModIF.G_IF_DD, ModIF.G_IF_CHNO)

        ' An empty path from DoMakeBeLinksFileFullPathECO is reported as an invalid selection.
        If ModIF.G_IF_FullPath.Length < 1 Then
            MsgBox(Loc_ErrMsg1, vbExclamation, Me.Text)
            Exit Sub
        End If

        ' Any nonzero result from KSPFileIsExist is treated as the file being absent.
        If KSPFileIsExist(ModIF.G_IF_FullPath) <> 0 Then
            MsgBox(Loc_ErrMsg2, vbExclamation, Me.Text)
            Exit Sub
        End If

        Call subFormDispData()

    End Sub

    ''' <summary>
    ''' Opens FrmDispDataECO modally, so this form waits until that form closes, then disposes it.
    ''' </summary>
    Private Sub subFormDispData()
        Dim frm As New FrmDispDataECO

        frm.ShowDialog()
        frm.Dispose()

    End Sub

    ''' <summary>
    ''' Marks every slot as not checked (-99), which DoDispSetButtonColor_byCheckDataFileFlag draws
    ''' in the normal colours.
    ''' </summary>
    Private Sub DoClearFileCheckFlg()

        For j As Integer = 1 To C_BUTTON_ONOFF_CNT
            Loc_DataFileFlg(j) = -99
        Next

    End Sub

    ''' <summary>
    ''' Enables or disables the input controls and all 37 day buttons together, so no selection can
    ''' change while a check is running.
    ''' </summary>
    Private Sub DoControlEnableDisable(ByVal bONOF As Boolean)

        cmbDataCheck.Enabled = bONOF
        txtYYYY.Enabled = bONOF
        cmbMM.Enabled = bONOF
        cmbCHNO.Enabled = bONOF
        btnFormerMonth.Enabled = bONOF
        btnNextMonth.Enabled = bONOF
        btnCancel.Enabled = bONOF

        For j As Integer = 1 To C_BUTTON_ONOFF_CNT
            Loc_btnONOFF(j).Enabled = bONOF
        Next

    End Sub

    ''' <summary>
    ''' The title is the designer caption saved at load, followed by the parent directory and
    ''' channel count, so it does not grow when this is called again.
    ''' </summary>
    Private Sub DoDispTitle()
        Me.Text = Loc_TitleBase & "[" & ModIF.G_IF_ParentDir & "] NumCH[" & ModMainvb.G_NumKOKI.ToString & "]"
    End Sub

    ''' <summary>
    ''' Wires the button array, fills the combos from the current selection and lays out the first
    ''' month, then clears Loc_Preparing. DoControlWARIATE must run first because every later step
    ''' uses Loc_btnONOFF.
    ''' </summary>
    Private Sub DoInitScreen()

        DoControlWARIATE()
        DoSetBackColorButton()

        Me.ToolStripStatusLblMsg.Text = ""

        ' Setting the text can raise TextChanged and a redraw; DoDispSelectedMMCH returns early
        ' while the month combo text does not yet read as 1 to 12.
        txtYYYY.Text = Loc_YYYY.ToString("0000")

        cmbDataCheck.Items.Clear()
        cmbDataCheck.Items.Add(Loc_cmbDataCheck1)
        cmbDataCheck.Items.Add(Loc_cmbDataCheck2)
        cmbDataCheck.Items.Add(Loc_cmbDataCheck3)
        ' Index 0 to 2 matches the order of the three items just added.
        cmbDataCheck.SelectedIndex = Loc_DataCheckFlag

        cmbMM.Items.Clear()
        For j As Integer = 1 To 12
            cmbMM.Items.Add(j.ToString("00"))
        Next
        ' A month from ModIF outside 1 to 12 falls back to January so SelectedIndex stays in
        ' range; the channel below is handled the same way against G_NumKOKI.
        If Loc_MM < 1 Or Loc_MM > 12 Then
            Loc_MM = 1
        End If
        cmbMM.SelectedIndex = Loc_MM - 1

        cmbCHNO.Items.Clear()
        ' The channel list holds 01 to G_NumKOKI, so a selected index plus 1 is the channel
        ' number, which the channel handler relies on.
        For j As Integer = 1 To ModMainvb.G_NumKOKI
            cmbCHNO.Items.Add(j.ToString("00"))
        Next
        If Loc_CHNO < 1 Or Loc_CHNO > ModMainvb.G_NumKOKI Then
            Loc_CHNO = 1
        End If
        cmbCHNO.SelectedIndex = Loc_CHNO - 1

        Call DoDispSelectedMMCH(Loc_YYYY, Loc_MM, Loc_CHNO)

        Call DoDispTitle()

        Loc_Preparing = 0

    End Sub


    ''' <summary>
    ''' Reads the year, month and channel from the controls with Val, where empty text gives 0, and
    ''' checks them in that order. On the first failure it shows a message, focuses that control and
    ''' returns -1, -2 or -3 without changing any Loc_ field. Only when all three pass does it store
    ''' them and return 0.
    ''' </summary>
    Private Function DoGetScreen() As Integer

        Dim intYYYY As Integer = Val(txtYYYY.Text.Trim)
        Dim intMM As Integer = Val(cmbMM.Text.Trim)
        Dim intCHNO As Integer = Val(cmbCHNO.Text.Trim)

        If intYYYY < 2000 Then
            MsgBox(Loc_ErrMsg3, vbExclamation, Me.Text)
            txtYYYY.Focus()
            Return -1
        End If

        If intMM < 1 Or intMM > 12 Then
            MsgBox(Loc_ErrMsg4, vbExclamation, Me.Text)
            cmbMM.Focus()
            Return -2
        End If

        If intCHNO < 1 Or intCHNO > ModMainvb.G_NumKOKI Then
            MsgBox(Loc_ErrMsg5, vbExclamation, Me.Text)
            cmbCHNO.Focus()
            Return -3
        End If

        Loc_YYYY = intYYYY
        Loc_MM = intMM
        Loc_CHNO = intCHNO

        Return 0

    End Function

    Private Sub DoSetBackColorButton()

    End Sub


    ''' <summary>
    ''' Fills Loc_btnONOFF(1) to (37) with btn01 to btn37 in order, leaving index 0 empty. This
    ''' order defines the grid: slot j is in row (j-1)\7 and column (j-1) Mod 7.
    ''' </summary>
    Private Sub DoControlWARIATE()

        ReDim Loc_btnONOFF(C_BUTTON_ONOFF_CNT)
        Dim intCont As Integer = 0
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn01
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn02
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn03
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn04
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn05
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn06
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn07
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn08
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn09

        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn10
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn11
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn12
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn13
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn14
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn15
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn16
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn17
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn18
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn19

        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn20
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn21
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn22
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn23
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn24
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn25
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn26
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn27
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn28
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn29

        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn30
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn31
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn32
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn33
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn34
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn35
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn36
        intCont += 1 : Loc_btnONOFF(intCont) = Me.btn37

    End Sub

    ''' <summary>
    ''' Accepts a typed year only once it is four characters long after trimming and at least 2000,
    ''' then redraws. Shorter or lower entries stay in the box without changing Loc_YYYY. The month
    ''' and channel are not reread here.
    ''' </summary>
    Private Sub txtYYYY_TextChanged(sender As Object, e As EventArgs) Handles txtYYYY.TextChanged

        ' When trimming changes the text, this assignment re-enters the handler, which runs the
        ' checks and the redraw itself before the outer call carries on.
        txtYYYY.Text = txtYYYY.Text.Trim

        If txtYYYY.Text.Length <> 4 Then
            Exit Sub
        End If

        Dim intYYYY As Integer = Val(txtYYYY.Text)
        If intYYYY < 2000 Then
            Exit Sub
        End If

        Loc_YYYY = intYYYY

        Call DoDispSelectedMMCH(Loc_YYYY, Loc_MM, Loc_CHNO)

    End Sub

    Private Sub FrmCalenderSelect_FormClosed(sender As Object, e As FormClosedEventArgs) Handles MyBase.FormClosed

    End Sub

    ''' <summary>
    ''' The grid opens on the year, month and channel held in ModIF; DoInitScreen range-checks only
    ''' the month and channel.
    ''' </summary>
    Private Sub FrmCalenderSelect_Load(sender As Object, e As EventArgs) Handles MyBase.Load

        ' Saved before DoDispTitle appends to Me.Text.
        Loc_TitleBase = Me.Text
        Loc_Preparing = 1
        Loc_DataCheckFlag = 1

        KSPCenterForm(Me) ' フォームをスクリーン中央に表示する

        Loc_YYYY = Today.Year
        Loc_MM = Today.Month
        Loc_CHNO = 1

        Loc_YYYYsv = ModIF.G_IF_YYYY
        Loc_MMsv = ModIF.G_IF_MM
        Loc_CHNOsv = ModIF.G_IF_CHNO

        Loc_YYYY = ModIF.G_IF_YYYY
        Loc_MM = ModIF.G_IF_MM
        Loc_CHNO = ModIF.G_IF_CHNO

        DoInitScreen()

    End Sub

    ''' <summary>
    ''' Toggles the wait message on each tick so it blinks. An empty message keeps it hidden, which
    ''' is how DoDispProcessingONOFF stops the blinking without stopping the timer.
    ''' </summary>
    Private Sub tmrBlink_Tick(sender As Object, e As EventArgs) Handles tmrBlink.Tick

        '-----------------------
        '　点滅表示用メッセージ表示
        '-----------------------
        If txtBlinkMSG.Text = "" Then
            txtBlinkMSG.Visible = False
        Else

            If txtBlinkMSG.Visible = True Then
                txtBlinkMSG.Visible = False
            Else
                txtBlinkMSG.Visible = True
            End If

        End If

    End Sub


    Private Sub btnCancel_Click(sender As Object, e As EventArgs) Handles btnCancel.Click

        Close()

    End Sub

    ''' <summary>
    ''' Validates the controls, then steps one month forward, rolling December into January of the
    ''' next year; for example, 2019/12 gives 2020/01.
    ''' </summary>
    Private Sub btnNextMonth_Click(sender As Object, e As EventArgs) Handles btnNextMonth.Click

        Dim intRetCode As Integer = DoGetScreen()
        If intRetCode <> 0 Then
            Exit Sub
        End If

        Dim YYYY As Integer = Val(txtYYYY.Text)
        Dim MM As Integer = Val(cmbMM.Text)

        MM += 1
        If MM > 12 Then
            MM = 1
            YYYY += 1
        End If
        ' The 2000 limit matches DoGetScreen and the year box handler.
        If YYYY < 2000 Then
            Exit Sub
        End If

        Loc_YYYY = YYYY
        Loc_MM = MM

        ' Updating the year box may raise TextChanged and redraw. Setting SelectedIndex raises the
        ' month event, which returns because Loc_MM already equals the new month.
        txtYYYY.Text = Loc_YYYY.ToString("0000")

        cmbMM.SelectedIndex = Loc_MM - 1

        Call DoDispSelectedMMCH(Loc_YYYY, Loc_MM, Loc_CHNO)

    End Sub

    ''' <summary>
    ''' Mirrors the next-month handler in the other direction: January rolls to December of the
    ''' previous year. Because the year is then checked against 2000, stepping back from 2000/01
    ''' does nothing.
    ''' </summary>
    Private Sub btnFormerMonth_Click(sender As Object, e As EventArgs) Handles btnFormerMonth.Click

        Dim intRetCode As Integer = DoGetScreen()
        If intRetCode <> 0 Then
            Exit Sub
        End If

        Dim YYYY As Integer = Val(txtYYYY.Text)
        Dim MM As Integer = Val(cmbMM.Text)

        MM -= 1
        If MM < 1 Then
            MM = 12
            YYYY -= 1
        End If
        If YYYY < 2000 Then
            Exit Sub
        End If

        Loc_YYYY = YYYY
        Loc_MM = MM

        txtYYYY.Text = Loc_YYYY.ToString("0000")

        cmbMM.SelectedIndex = Loc_MM - 1

        Call DoDispSelectedMMCH(Loc_YYYY, Loc_MM, Loc_CHNO)

    End Sub

    ''' <summary>
    ''' Each day button handler passes its own slot number to DoCalenderBtnOpe; btn37 passes
    ''' C_BUTTON_ONOFF_CNT, which is also 37.
    ''' </summary>
    Private Sub btn01_Click(sender As Object, e As EventArgs) Handles btn01.Click
        Dim intBtnNo As Integer = 1
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn02_Click(sender As Object, e As EventArgs) Handles btn02.Click
        Dim intBtnNo As Integer = 2
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn03_Click(sender As Object, e As EventArgs) Handles btn03.Click
        Dim intBtnNo As Integer = 3
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn04_Click(sender As Object, e As EventArgs) Handles btn04.Click
        Dim intBtnNo As Integer = 4
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn05_Click(sender As Object, e As EventArgs) Handles btn05.Click
        Dim intBtnNo As Integer = 5
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn06_Click(sender As Object, e As EventArgs) Handles btn06.Click
        Dim intBtnNo As Integer = 6
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn07_Click(sender As Object, e As EventArgs) Handles btn07.Click
        Dim intBtnNo As Integer = 7
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn08_Click(sender As Object, e As EventArgs) Handles btn08.Click
        Dim intBtnNo As Integer = 8
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn09_Click(sender As Object, e As EventArgs) Handles btn09.Click
        Dim intBtnNo As Integer = 9
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn10_Click(sender As Object, e As EventArgs) Handles btn10.Click
        Dim intBtnNo As Integer = 10
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn11_Click(sender As Object, e As EventArgs) Handles btn11.Click
        Dim intBtnNo As Integer = 11
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn12_Click(sender As Object, e As EventArgs) Handles btn12.Click
        Dim intBtnNo As Integer = 12
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn13_Click(sender As Object, e As EventArgs) Handles btn13.Click
        Dim intBtnNo As Integer = 13
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn14_Click(sender As Object, e As EventArgs) Handles btn14.Click
        Dim intBtnNo As Integer = 14
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn15_Click(sender As Object, e As EventArgs) Handles btn15.Click
        Dim intBtnNo As Integer = 15
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn16_Click(sender As Object, e As EventArgs) Handles btn16.Click
        Dim intBtnNo As Integer = 16
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn17_Click(sender As Object, e As EventArgs) Handles btn17.Click
        Dim intBtnNo As Integer = 17
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn18_Click(sender As Object, e As EventArgs) Handles btn18.Click
        Dim intBtnNo As Integer = 18
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn19_Click(sender As Object, e As EventArgs) Handles btn19.Click
        Dim intBtnNo As Integer = 19
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn20_Click(sender As Object, e As EventArgs) Handles btn20.Click
        Dim intBtnNo As Integer = 20
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn21_Click(sender As Object, e As EventArgs) Handles btn21.Click
        Dim intBtnNo As Integer = 21
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn22_Click(sender As Object, e As EventArgs) Handles btn22.Click
        Dim intBtnNo As Integer = 22
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn23_Click(sender As Object, e As EventArgs) Handles btn23.Click
        Dim intBtnNo As Integer = 23
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn24_Click(sender As Object, e As EventArgs) Handles btn24.Click
        Dim intBtnNo As Integer = 24
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn25_Click(sender As Object, e As EventArgs) Handles btn25.Click
        Dim intBtnNo As Integer = 25
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn26_Click(sender As Object, e As EventArgs) Handles btn26.Click
        Dim intBtnNo As Integer = 26
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn27_Click(sender As Object, e As EventArgs) Handles btn27.Click
        Dim intBtnNo As Integer = 27
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn28_Click(sender As Object, e As EventArgs) Handles btn28.Click
        Dim intBtnNo As Integer = 28
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn29_Click(sender As Object, e As EventArgs) Handles btn29.Click
        Dim intBtnNo As Integer = 29
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn30_Click(sender As Object, e As EventArgs) Handles btn30.Click
        Dim intBtnNo As Integer = 30
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn31_Click(sender As Object, e As EventArgs) Handles btn31.Click
        Dim intBtnNo As Integer = 31
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn32_Click(sender As Object, e As EventArgs) Handles btn32.Click
        Dim intBtnNo As Integer = 32
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn33_Click(sender As Object, e As EventArgs) Handles btn33.Click
        Dim intBtnNo As Integer = 33
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn34_Click(sender As Object, e As EventArgs) Handles btn34.Click
        Dim intBtnNo As Integer = 34
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn35_Click(sender As Object, e As EventArgs) Handles btn35.Click
        Dim intBtnNo As Integer = 35
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn36_Click(sender As Object, e As EventArgs) Handles btn36.Click
        Dim intBtnNo As Integer = 36
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    Private Sub btn37_Click(sender As Object, e As EventArgs) Handles btn37.Click
        Dim intBtnNo As Integer = C_BUTTON_ONOFF_CNT
        Call DoCalenderBtnOpe(intBtnNo)
    End Sub

    ''' <summary>
    ''' Redraws after the user picks another month. The equality test skips the redraw when code has
    ''' already set Loc_MM to the new month before changing the index, as the month buttons do.
    ''' </summary>
    Private Sub cmbMM_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbMM.SelectedIndexChanged

        If Loc_Preparing <> 0 Then
            Exit Sub
        End If

        Dim intMM As Integer = cmbMM.SelectedIndex + 1
        If intMM = Loc_MM Then
            Exit Sub
        End If

        ' DoGetScreen writes the new month into Loc_MM; if the year box or channel is invalid, the
        ' grid is left unchanged and Loc_MM keeps the old month.
        Dim intRetCode As Integer = DoGetScreen()
        If intRetCode <> 0 Then
            Exit Sub
        End If

        Call DoDispSelectedMMCH(Loc_YYYY, Loc_MM, Loc_CHNO)

    End Sub

    ''' <summary>
    ''' Follows the same pattern as the month handler for the channel, comparing the selected index
    ''' plus 1 with Loc_CHNO.
    ''' </summary>
    Private Sub cmbCHNO_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbCHNO.SelectedIndexChanged

        If Loc_Preparing <> 0 Then
            Exit Sub
        End If

        Dim intCHNO As Integer = cmbCHNO.SelectedIndex + 1
        If intCHNO = Loc_CHNO Then
            Exit Sub
        End If

        Dim intRetCode As Integer = DoGetScreen()
        If intRetCode <> 0 Then
            Exit Sub
        End If

        Call DoDispSelectedMMCH(Loc_YYYY, Loc_MM, Loc_CHNO)

    End Sub

    ''' <summary>
    ''' Changing the check level reruns the file check for every day with the new level and
    ''' recolours the buttons. Selecting the level already in use does nothing.
    ''' </summary>
    Private Sub cmbDataCheck_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cmbDataCheck.SelectedIndexChanged

        If Loc_Preparing <> 0 Then
            Exit Sub
        End If

        'データ存在チェック
        '   0 = chkなし         現状のボタンカラーを表示するだけ(データ有無)
        '   1 = データ有0       データに応じて「無」は赤色   データ「有」はグリーン
        '   2 = データ有無OK    データに応じて「無」は赤色   データ「有」はグリーンでデータOKはゴールド

        Dim flg As Integer = cmbDataCheck.SelectedIndex

        If Loc_DataCheckFlag = flg Then
            Exit Sub
        End If

        '選択値をデータチェックフラグに設定
        Loc_DataCheckFlag = flg

        'データチェックフラグに応じたチェックを行い、データファイルチェックフラグに設定
        Call DoCheckDataFile()

        'データファイルチェックフラグに応じてCalenderボタンの色を帰る
        Select Case Loc_DataCheckFlag
            ' All three levels use the same colouring method, so any difference in colour comes
            ' only from the flags the check returned.
            Case 0 'チェック無　ありなしのボタンの色
                Call DoDispSetButtonColor_byCheckDataFileFlag()
            Case 1 'データ有無チェック　ありなしのボタンの色
                Call DoDispSetButtonColor_byCheckDataFileFlag()
            Case 2 'チェック有(詳細)　有無、データのケ猿色により色が変わる
                Call DoDispSetButtonColor_byCheckDataFileFlag()
        End Select


    End Sub

    ''' <summary>
    ''' Colours each day button from its flag, testing -99, -1 and 0 in turn and treating any other
    ''' value as bad data; empty slots are skipped and stay hidden. For -99, -1 and 0, slots in the
    ''' first and last grid columns, where j-1 Mod 7 is 0 or 6, get the _W foreground.
    ''' </summary>
    Private Sub DoDispSetButtonColor_byCheckDataFileFlag()

        For j As Integer = 1 To C_BUTTON_ONOFF_CNT

            If Loc_Calendar(j) < 1 Then
                Continue For
            End If

            Dim flg As Integer = Loc_DataFileFlg(j)
            If flg = -99 Then ' 判定未処置
                ' For example, slot 8 gives j-1 = 7, the first column of the second row, so it is
                ' drawn with the _W foreground.
                Select Case j - 1
                    Case 0, 7, 14, 21, 28, 35  ' 0からスタート
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NORMAL
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NORMAL_W
                    Case 6, 13, 20, 27, 34
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NORMAL
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NORMAL_W
                    Case Else
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NORMAL
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NORMAL
                End Select
                Continue For
            End If


            If flg = -1 Then
                Select Case j - 1
                    Case 6, 13, 20, 27, 34
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NODAT
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NODAT_W
                    Case 0, 7, 14, 21, 28, 35
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NODAT
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NODAT_W
                    Case Else
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NODAT
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NODAT
                End Select
                Continue For
            End If


            If flg = 0 Then
                Select Case j - 1
                    Case 6, 13, 20, 27, 34
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATEXIST
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATEXIST_W
                    Case 0, 7, 14, 21, 28, 35
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATEXIST
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATEXIST_W
                    Case Else
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATEXIST
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATEXIST
                End Select
                Continue For

            End If

            'データ不良
            Dim kind As Integer = 0
            Select Case j - 1
                ' Both branches set kind to 1, so every flag reaching this point goes on to the
                ' Select below.
                Case 0, 6, 7, 13, 14, 20, 21, 27, 28, 34, 35 ' 0オリジン
                    kind = 1
                Case Else
                    kind = 1
            End Select
            If kind = 0 Then
            Else

                ' Flags -2 to -5 share the DATNG background and differ by foreground; any other
                ' value, such as a positive one, gets the normal colours.
                Select Case Loc_DataFileFlg(j)
                    Case -2
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATNG
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATNG2
                    Case -3
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATNG
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATNG3
                    Case -4
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATNG
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATNG4
                    Case -5
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_DATNG
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_DATNG5
                    Case Else
                        Loc_btnONOFF(j).BackColor = Loc_BUTTON_BACKCOLOR_NORMAL
                        Loc_btnONOFF(j).ForeColor = Loc_BUTTON_FORECOLOR_NORMAL
                End Select

            End If

        Next

    End Sub

    ''' <summary>
    ''' Clears the flags, lays out the month from Loc_YYYY and Loc_MM, shows only the buttons that
    ''' hold a day, then checks the files and colours them. Of the arguments only the year is
    ''' checked, and the month and channel used come from the fields. The month combo text must read
    ''' as 1 to 12, or it returns -2 before changing anything.
    ''' </summary>
    Private Function DoDispSelectedMMCH(ByVal intYYYY As Integer, ByVal intMM As Integer, ByVal intCHNO As Integer) As Integer

        If intYYYY < 2000 Then
            Return -1
        End If

        Dim intMM2 As Integer = Val(cmbMM.Text.Trim)
        Dim intCHNO2 As Integer = Val(cmbCHNO.Text.Trim)

        If intMM2 < 1 Or intMM2 > 12 Then
            Return -2
        End If

        Call DoClearFileCheckFlg()   'データファイルチェックフラグをクリア

        For j As Integer = 1 To C_BUTTON_ONOFF_CNT
            Loc_Calendar(j) = -1
        Next

        ' KSPRetWeek is called for day 1, and its result is used as the number of empty slots
        ' before day 1.
        Dim intWK As Integer = 1
        Dim intWeek As Integer = KSPRetWeek(Loc_YYYY, Loc_MM, intWK)
        Dim intNumOfDate As Integer = KSPRetNumberOfDate(Loc_YYYY, Loc_MM)

        ' For example, with an offset of 3 and 30 days, slots 4 to 33 hold days 1 to 30 and the
        ' rest stay -1. The offset plus the day count must not exceed 37.
        For j As Integer = 1 To intNumOfDate
            Loc_Calendar(j + intWeek) = j
        Next

        For j As Integer = 1 To C_BUTTON_ONOFF_CNT
            If Loc_Calendar(j) > 0 Then
                Loc_btnONOFF(j).Text = Loc_Calendar(j).ToString("00")
                Loc_btnONOFF(j).Visible = True
            Else
                Loc_btnONOFF(j).Visible = False
            End If
        Next

        ' Must follow the layout, because the check only visits slots that hold a day.
        DoCheckDataFile()   'データファイルチェックフラグをセット

        Call DoDispSetButtonColor_byCheckDataFileFlag() 'データファイルチェックフラグに応じてCalenderボタンの色を帰る

        Return 0

    End Function

    ''' <summary>
    ''' Shows or hides the blinking wait text. Refresh paints it at once because the check loop runs
    ''' on the UI thread and would otherwise block painting until it ends. In debug mode the status
    ''' bar is left for the file paths instead of the wait message.
    ''' </summary>
    Private Sub DoDispProcessingONOFF(ByVal bOnOff As Boolean)

        If bOnOff Then
            txtBlinkMSG.Text = C_MSG_WAITAMINUTE
            txtBlinkMSG.Visible = True
            txtBlinkMSG.Refresh()

            If ModMainvb.G_Debug = 0 Then
                ToolStripStatusLblMsg.Text = C_MSG_WAITAMINUTE
            Else
                ToolStripStatusLblMsg.Text = ""
            End If
        Else
            txtBlinkMSG.Text = ""
            txtBlinkMSG.Visible = False

            If ModMainvb.G_Debug = 0 Then
                ToolStripStatusLblMsg.Text = ""
            Else
            End If
        End If

    End Sub

End Class
