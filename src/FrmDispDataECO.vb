' Shows the raw text lines of eco data files in two list boxes, left and right, so one file can be
' viewed or two can be compared. Each side keeps its own year, month, day and channel in its own
' Loc_ fields. DoGetScreen1 and DoGetScreen2 validate the controls into those fields, and the step
' buttons move the date across month and year ends, or move the channel, and then click the reread
' button. A reread builds a path and hands it to DoReadAndDisp, which reads the file into the
' shared G_BeLinksFileBuf buffer and copies it into one or both lists. Load seeds both sides from
' the G_IF_ values, and a one-second timer then loads G_IF_FullPath into both lists once.
Option Explicit On
Option Strict On

Public Class FrmDispDataECO
    '// エコデータ生データ表示 1ファイル表示、2ファイル比較表示
    '//

    Private C_MSG1 As String = ("データ読込中です、しばらくお待ちください．．．")
    '//


    Private Loc_YYYY As Integer = 2017
    ''' <summary>
    ''' Left-side date and channel. Load overwrites the defaults from the G_IF_ values, and
    ''' DoGetScreen1 stores new values here only after all four checks pass.
    ''' </summary>
    Private Loc_MM As Integer = 1
    Private Loc_DD As Integer = 1
    Private Loc_CHNO As Integer = 1

    ''' <summary>
    ''' Right-side counterparts, used by DoGetScreen2, the right step buttons and btnReRead2.
    ''' </summary>
    Private Loc_YYYY2 As Integer = 2017
    Private Loc_MM2 As Integer = 1
    Private Loc_DD2 As Integer = 1
    Private Loc_CHNO2 As Integer = 1

    ''' <summary>
    ''' Number of days in each side's selected month, from KSPRetNumberOfDate. It sets how many
    ''' items the day combo holds and is the limit at which the next buttons roll over to the
    ''' following month.
    ''' </summary>
    Private Loc_NumDayPerMonth As Integer = 31
    Private Loc_NumDayPerMonth2 As Integer = 31

    ''' <summary>
    ''' Gate for the year TextChanged handlers. It is 0 while Load and DoInitScreen set up the
    ''' controls, so those handlers do nothing during setup.
    ''' </summary>
    Private Loc_EnableTextChangedProc As Integer = 0

    Private MSG1 As String = "処理中です、しばらく待ちください．．．"

    ''' <summary>
    ''' Items are zero-padded two-digit text starting at 1, so an item's index is its value minus
    ''' one; the step buttons rely on this when they set SelectedIndex.
    ''' </summary>
    Private Sub DoInitScreen()
        txtBlinkMSG.Text = ""
        lblMSG.Text = ""

        cmbMM.Items.Clear()
        For W_Cnt As Integer = 1 To 12
            cmbMM.Items.Add(W_Cnt.ToString("00"))
            cmbMM2.Items.Add(W_Cnt.ToString("00"))
        Next

        DoRefillComboDD()
        DoRefillComboDD2()

        cmbCHNO.Items.Clear()
        For W_Cnt As Integer = 1 To G_NumKOKI
            cmbCHNO.Items.Add(W_Cnt.ToString("00"))
            cmbCHNO2.Items.Add(W_Cnt.ToString("00"))
        Next
        '//
        txtYYYY.Text = Loc_YYYY.ToString("0000")
        cmbMM.Text = Loc_MM.ToString("00")
        cmbDD.Text = Loc_DD.ToString("00")
        cmbCHNO.Text = Loc_CHNO.ToString("00")

        txtYYYY2.Text = Loc_YYYY2.ToString("0000")
        cmbMM2.Text = Loc_MM2.ToString("00")
        cmbDD2.Text = Loc_DD2.ToString("00")
        cmbCHNO2.Text = Loc_CHNO2.ToString("00")


        ' Turned on only after every control holds its initial value, so from here on typing a
        ' year refills the day list.
        Loc_EnableTextChangedProc = 1
    End Sub

    ''' <summary>
    ''' Reads the left controls with Val, which yields 0 for non-numeric text. Checks run in order:
    ''' year at least 2000, month 1-12, day 1-31, channel 1 to G_NumKOKI. Returns -1 to -4 for the
    ''' first failure and 0 after committing all four values. Day is not checked against month
    ''' length, so "2017","02","31" returns 0, while "2017","13" returns -2 and changes no fields.
    ''' </summary>
    Private Function DoGetScreen1() As Integer
        Dim W_YYYY As Integer = Convert.ToInt32(Val(txtYYYY.Text.Trim))
        Dim W_MM As Integer = Convert.ToInt32(Val(cmbMM.Text.Trim))
        Dim W_DD As Integer = Convert.ToInt32(Val(cmbDD.Text.Trim))
        Dim W_CHNO As Integer = Convert.ToInt32(Val(cmbCHNO.Text.Trim))

        If W_YYYY < 2000 Then
            Return -1
        End If
        If W_MM < 1 Or W_MM > 12 Then
            Return -2
        End If
        If W_DD < 1 Or W_DD > 31 Then
            Return -3
        End If
        If W_CHNO < 1 Or W_CHNO > G_NumKOKI Then
            Return -4
        End If

        Loc_YYYY = W_YYYY
        Loc_MM = W_MM
        Loc_DD = W_DD
        Loc_CHNO = W_CHNO

        Return 0
    End Function


    ''' <summary>
    ''' Same checks and return codes as DoGetScreen1, applied to the right-side controls and fields.
    ''' </summary>
    Private Function DoGetScreen2() As Integer
        Dim W_YYYY As Integer = Convert.ToInt32(Val(txtYYYY2.Text.Trim))
        Dim W_MM As Integer = Convert.ToInt32(Val(cmbMM2.Text.Trim))
        Dim W_DD As Integer = Convert.ToInt32(Val(cmbDD2.Text.Trim))
        Dim W_CHNO As Integer = Convert.ToInt32(Val(cmbCHNO2.Text.Trim))

        If W_YYYY < 2000 Then
            Return -1
        End If
        If W_MM < 1 Or W_MM > 12 Then
            Return -2
        End If
        If W_DD < 1 Or W_DD > 31 Then
            Return -3
        End If
        If W_CHNO < 1 Or W_CHNO > G_NumKOKI Then
            Return -4
        End If

        Loc_YYYY2 = W_YYYY
        Loc_MM2 = W_MM
        Loc_DD2 = W_DD
        Loc_CHNO2 = W_CHNO

        Return 0
    End Function


    ''' <summary>
    ''' Rebuilds the day list as 1..Loc_NumDayPerMonth, so callers must update that count first.
    ''' Clearing the list also drops the current selection.
    ''' </summary>
    Private Sub DoRefillComboDD()
        '// Loc_NumDayPerMonth

        cmbDD.Items.Clear()

        For W_dd As Integer = 1 To Loc_NumDayPerMonth
            cmbDD.Items.Add(W_dd.ToString("00"))
        Next
    End Sub


    Private Sub DoRefillComboDD2()
        '// Loc_NumDayPerMonth2

        cmbDD2.Items.Clear()

        For W_dd As Integer = 1 To Loc_NumDayPerMonth2
            cmbDD2.Items.Add(W_dd.ToString("00"))
        Next
    End Sub


    ''' <summary>
    ''' Acts only once the trimmed text is exactly four characters, then updates Loc_YYYY and
    ''' recomputes the day count for the current Loc_MM. Any exception is swallowed and the previous
    ''' values stay.
    ''' </summary>
    Private Sub txtYYYY_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYYYY.TextChanged
        If Loc_EnableTextChangedProc = 0 Then
            Exit Sub
        End If


        txtYYYY.Text = txtYYYY.Text.Trim
        Try
            If txtYYYY.Text.Length <> 4 Then
                Exit Sub
            End If

            Loc_YYYY = Convert.ToInt32(Val(txtYYYY.Text.Trim))
            Loc_NumDayPerMonth = KSPRetNumberOfDate(Loc_YYYY, Loc_MM)

            DoRefillComboDD()

        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Right-side counterpart of the year handler, using Loc_MM2 and the right day list.
    ''' </summary>
    Private Sub txtYYYY2_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtYYYY2.TextChanged
        If Loc_EnableTextChangedProc = 0 Then
            Exit Sub
        End If


        txtYYYY2.Text = txtYYYY2.Text.Trim
        Try
            If txtYYYY2.Text.Length <> 4 Then
                Exit Sub
            End If

            Loc_YYYY2 = Convert.ToInt32(Val(txtYYYY2.Text.Trim))
            Loc_NumDayPerMonth2 = KSPRetNumberOfDate(Loc_YYYY2, Loc_MM2)

            DoRefillComboDD2()

        Catch ex As Exception

        End Try

    End Sub


    Private Sub FrmDispData2_FormClosed(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed

    End Sub

    ''' <summary>
    ''' The day counts must be computed before DoInitScreen, because it sizes both day combos from
    ''' them. The one-shot timer defers the first read by 1000 ms so the form appears first. The
    ''' blink timer stays off until a read starts.
    ''' </summary>
    Private Sub FrmDispData2_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load
        KSPCenterForm(Me)

        Loc_YYYY = G_IF_YYYY
        Loc_MM = G_IF_MM
        Loc_DD = G_IF_DD
        Loc_CHNO = G_IF_CHNO

        Loc_YYYY2 = G_IF_YYYY
        Loc_MM2 = G_IF_MM
        Loc_DD2 = G_IF_DD
        Loc_CHNO2 = G_IF_CHNO

        Loc_NumDayPerMonth = KSPRetNumberOfDate(Loc_YYYY, Loc_MM)
        Loc_NumDayPerMonth2 = KSPRetNumberOfDate(Loc_YYYY2, Loc_MM2)

        Loc_EnableTextChangedProc = 0
        DoInitScreen()

        tmrOneTIme.Interval = 1000
        tmrOneTIme.Enabled = True

        tmrBlink.Interval = 700
        tmrBlink.Enabled = False

    End Sub

    ''' <summary>
    ''' Commits the left controls first and does nothing if they are invalid. With chkCH checked it
    ''' steps the channel down, stopping at 1. Otherwise it steps the day back, rolling into the
    ''' last day of the previous month; for example, 2017/01/01 becomes 2016/12/31, with the day
    ''' list refilled to the new count before the day is selected.
    ''' </summary>
    Private Sub btnLeftFormer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftFormer.Click
        If DoGetScreen1() <> 0 Then
            Exit Sub
        End If
        '//

        If chkCH.Checked = True Then
            '// CH処理
            If Loc_CHNO <= 1 Then
                Exit Sub
            End If

            Loc_CHNO -= 1
            Try
                cmbCHNO.SelectedIndex = Loc_CHNO - 1

            Catch ex As Exception

            End Try
        Else
            '// DD処理
            Loc_DD -= 1

            If Loc_DD < 1 Then
                Loc_MM -= 1
                If Loc_MM < 1 Then
                    Loc_MM = 12
                    Loc_YYYY -= 1
                End If
                Loc_NumDayPerMonth = KSPRetNumberOfDate(Loc_YYYY, Loc_MM)
                Loc_DD = Loc_NumDayPerMonth
                '//
                DoRefillComboDD()
            End If
            ' With the gate on, this also runs txtYYYY_TextChanged, which recomputes the day count
            ' from the already-updated Loc_YYYY and Loc_MM.
            txtYYYY.Text = Loc_YYYY.ToString("0000")

            Try
                ' Loc_MM already holds the new month, so cmbMM_SelectedIndexChanged returns early
                ' instead of refilling the day list a second time. An out-of-range index is
                ' swallowed.
                cmbMM.SelectedIndex = Loc_MM - 1
                cmbDD.SelectedIndex = Loc_DD - 1
            Catch ex As Exception

            End Try

        End If

        ' PerformClick runs btnReRead_Click, which re-validates from the controls, so the controls
        ' must show the new values before this line.
        If btnReRead.Enabled = True Then
            btnReRead.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Mirror of the previous-button handler: the channel steps up to at most G_NumKOKI, and a day
    ''' past the month length rolls to day 1 of the next month, for example 2017/12/31 to
    ''' 2018/01/01.
    ''' </summary>
    Private Sub btnLeftNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLeftNext.Click
        If DoGetScreen1() <> 0 Then
            Exit Sub
        End If
        '//

        If chkCH.Checked = True Then
            '// CH処理
            If Loc_CHNO >= G_NumKOKI Then
                Exit Sub
            End If

            Loc_CHNO += 1
            Try
                cmbCHNO.SelectedIndex = Loc_CHNO - 1

            Catch ex As Exception

            End Try
        Else
            '// DD処理
            Loc_DD += 1

            If Loc_DD > Loc_NumDayPerMonth Then
                Loc_MM += 1
                If Loc_MM > 12 Then
                    Loc_MM = 1
                    Loc_YYYY += 1
                End If
                Loc_NumDayPerMonth = KSPRetNumberOfDate(Loc_YYYY, Loc_MM)
                Loc_DD = 1
                '//
                DoRefillComboDD()
            End If
            txtYYYY.Text = Loc_YYYY.ToString("0000")

            Try
                cmbMM.SelectedIndex = Loc_MM - 1
                cmbDD.SelectedIndex = Loc_DD - 1
            Catch ex As Exception

            End Try

        End If

        If btnReRead.Enabled = True Then
            btnReRead.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same stepping as btnLeftFormer_Click, applied to the right-side fields, chkCH2 and
    ''' btnReRead2.
    ''' </summary>
    Private Sub btnRightFormer_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightFormer.Click
        If DoGetScreen2() <> 0 Then
            Exit Sub
        End If
        '//

        If chkCH2.Checked = True Then
            '// CH処理
            If Loc_CHNO2 <= 1 Then
                Exit Sub
            End If

            Loc_CHNO2 -= 1
            Try
                cmbCHNO2.SelectedIndex = Loc_CHNO2 - 1

            Catch ex As Exception

            End Try
        Else
            '// DD処理
            Loc_DD2 -= 1

            If Loc_DD2 < 1 Then
                Loc_MM2 -= 1
                If Loc_MM2 < 1 Then
                    Loc_MM2 = 12
                    Loc_YYYY2 -= 1
                End If
                Loc_NumDayPerMonth2 = KSPRetNumberOfDate(Loc_YYYY2, Loc_MM2)
                Loc_DD2 = Loc_NumDayPerMonth2
                '//
                DoRefillComboDD2()
            End If
            txtYYYY2.Text = Loc_YYYY2.ToString("0000")

            Try
                cmbMM2.SelectedIndex = Loc_MM2 - 1
                cmbDD2.SelectedIndex = Loc_DD2 - 1
            Catch ex As Exception

            End Try

        End If

        If btnReRead2.Enabled = True Then
            btnReRead2.PerformClick()
        End If
    End Sub

    ''' <summary>
    ''' Same stepping as btnLeftNext_Click, applied to the right-side fields, chkCH2 and btnReRead2.
    ''' </summary>
    Private Sub btnRightNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRightNext.Click
        If DoGetScreen2() <> 0 Then
            Exit Sub
        End If
        '//

        If chkCH2.Checked = True Then
            '// CH処理
            If Loc_CHNO2 >= G_NumKOKI Then
                Exit Sub
            End If

            Loc_CHNO2 += 1
            Try
                cmbCHNO2.SelectedIndex = Loc_CHNO2 - 1

            Catch ex As Exception

            End Try
        Else
            '// DD処理
            Loc_DD2 += 1

            If Loc_DD2 > Loc_NumDayPerMonth2 Then
                Loc_MM2 += 1
                If Loc_MM2 > 12 Then
                    Loc_MM2 = 1
                    Loc_YYYY2 += 1
                End If
                Loc_NumDayPerMonth2 = KSPRetNumberOfDate(Loc_YYYY2, Loc_MM2)
                Loc_DD2 = 1
                '//
                DoRefillComboDD2()
            End If
            txtYYYY2.Text = Loc_YYYY2.ToString("0000")

            Try
                cmbMM2.SelectedIndex = Loc_MM2 - 1
                cmbDD2.SelectedIndex = Loc_DD2 - 1
            Catch ex As Exception

            End Try

        End If

        If btnReRead2.Enabled = True Then
            btnReRead2.PerformClick()
        End If

    End Sub

    Private Sub btnOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOK.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Builds the path from G_IF_ParentDir and the left date and channel. Selector 1 refreshes only
    ''' the left list.
    ''' </summary>
    Private Sub btnReRead_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReRead.Click
        Dim W_DispSel As Integer
        Dim W_FullPath As String

        If DoGetScreen1() <> 0 Then
            Exit Sub
        End If
        '//
        W_FullPath = DoMakeBeLinksFileFullPathECO(G_IF_ParentDir, Loc_YYYY, Loc_MM, Loc_DD, Loc_CHNO)
        '//
        W_DispSel = 1
        DoReadAndDisp(W_DispSel, W_FullPath)
    End Sub


    ''' <summary>
    ''' Builds the path from the right-side values. Selector 2 refreshes only the right list.
    ''' </summary>
    Private Sub btnReRead2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReRead2.Click
        Dim W_DispSel As Integer
        Dim W_FullPath As String

        If DoGetScreen2() <> 0 Then
            Exit Sub
        End If
        '//
        W_FullPath = DoMakeBeLinksFileFullPathECO(G_IF_ParentDir, Loc_YYYY2, Loc_MM2, Loc_DD2, Loc_CHNO2)
        '//
        W_DispSel = 2
        DoReadAndDisp(W_DispSel, W_FullPath)
    End Sub


    ''' <summary>
    ''' Converts the selected index to a month number. It returns early when the month is unchanged,
    ''' which is how programmatic selection from the step buttons avoids a second refill. Otherwise
    ''' it recomputes the day count with the current Loc_YYYY and rebuilds the day list.
    ''' </summary>
    Private Sub cmbMM_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMM.SelectedIndexChanged
        Dim W_SelItem As Integer
        W_SelItem = cmbMM.SelectedIndex + 1

        If Loc_MM = W_SelItem Then
            Exit Sub
        End If

        Loc_MM = W_SelItem

        Loc_NumDayPerMonth = KSPRetNumberOfDate(Loc_YYYY, Loc_MM)
        DoRefillComboDD()
        '//

    End Sub

    ''' <summary>
    ''' Right-side month handler with the same early return and refill.
    ''' </summary>
    Private Sub cmbMM2_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbMM2.SelectedIndexChanged
        Dim W_SelItem As Integer
        W_SelItem = cmbMM2.SelectedIndex + 1

        If Loc_MM2 = W_SelItem Then
            Exit Sub
        End If

        Loc_MM2 = W_SelItem

        Loc_NumDayPerMonth2 = KSPRetNumberOfDate(Loc_YYYY2, Loc_MM2)
        DoRefillComboDD2()
        '//

    End Sub


    ''' <summary>
    ''' Disables itself first so it fires only once. Selector 3 falls through to Case Else in
    ''' DoReadAndDisp, filling both lists from the same G_IF_FullPath.
    ''' </summary>
    Private Sub tmrOneTIme_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrOneTIme.Tick
        Dim W_DispSel As Integer


        tmrOneTIme.Enabled = False

        W_DispSel = 3
        DoReadAndDisp(W_DispSel, G_IF_FullPath)

    End Sub

    ''' <summary>
    ''' Toggles the wait text every 700 ms while it is non-empty. Empty text hides it instead of
    ''' toggling.
    ''' </summary>
    Private Sub tmrBlink_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tmrBlink.Tick
        If txtBlinkMSG.Text = "" Then
            txtBlinkMSG.Visible = False
            Exit Sub
        End If

        If txtBlinkMSG.Visible = True Then
            txtBlinkMSG.Visible = False
        Else
            txtBlinkMSG.Visible = True
        End If
    End Sub

    ''' <summary>
    ''' Shows the status text, or the path when G_Debug is nonzero (and leaves it shown afterward),
    ''' and starts the blinking wait message. It then reads the file into the shared buffer and
    ''' copies it: selector 1 fills the left list, 2 fills the right list, and any other value fills
    ''' both.
    ''' </summary>
    Private Sub DoReadAndDisp(ByVal intDispSelect As Integer, ByVal sFullPath As String)
        Dim W_RetCode As Integer

        If G_Debug = 0 Then
            lblMSG.Text = MSG1
        Else
            lblMSG.Text = sFullPath
        End If
        '//
        DoDispWaitON()

        W_RetCode = DoReadBeLinksFileECO(sFullPath)

        Select Case intDispSelect
            Case 1
                DoDispData()

            Case 2
                DoDispData2()

            Case Else
                DoDispData()
                DoDispData2()
        End Select
        '//
        DoDispWaitOF()
        '//

        If G_Debug = 0 Then
            lblMSG.Text = ""
        Else
            '//
        End If

    End Sub

    ''' <summary>
    ''' Copies buffer entries 1..G_BeLinksFileBufCnt in order, so the buffer is treated as 1-based
    ''' here and a count of 0 leaves the list empty. It also ends the wait display.
    ''' </summary>
    Private Sub DoDispData()
        Dim W_Loc1 As Integer
        '//
        lstDisp.Items.Clear()
        For W_Loc1 = 1 To G_BeLinksFileBufCnt
            lstDisp.Items.Add(G_BeLinksFileBuf(W_Loc1))
        Next
        '//
        DoDispWaitOF()
        '//
    End Sub

    ''' <summary>
    ''' Same copy into the right list, but it does not stop the wait display itself.
    ''' </summary>
    Private Sub DoDispData2()
        Dim W_Loc1 As Integer
        '//
        lstDisp2.Items.Clear()
        For W_Loc1 = 1 To G_BeLinksFileBufCnt
            lstDisp2.Items.Add(G_BeLinksFileBuf(W_Loc1))
        Next
        '//
    End Sub

    ''' <summary>
    ''' Setting the text before enabling the timer keeps tmrBlink_Tick from hiding the message on
    ''' its first tick.
    ''' </summary>
    Private Sub DoDispWaitON()
        txtBlinkMSG.Text = C_MSG1
        txtBlinkMSG.Visible = True
        tmrBlink.Enabled = True
    End Sub

    Private Sub DoDispWaitOF()
        txtBlinkMSG.Text = ""
        txtBlinkMSG.Visible = False
        tmrBlink.Enabled = False
    End Sub

End Class
