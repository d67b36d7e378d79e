''' <summary>The start and the licence gate (the trial has ended, and no decoder is present).</summary>
<Collection("UI")>
Public Class StartTests

    <Fact>
    Public Sub Start_MainFormShowsTrialTitleTodayAndSavesTheKey()
        ' OnCreateMainForm is called as the application does at start-up. The default FrmMain then
        ' shows a trial title and today's date in its log, and LIC.INI has one KEY line ending in
        ' today's date.
        Dim app = Global.TEXTUTILGRP01.My.MyProject.Application
        CallPrivate(app, "OnCreateMainForm")
        Dim frm = Global.TEXTUTILGRP01.My.MyProject.Forms.FrmMain
        frm.Show()
        Try
            Assert.EndsWith("【試用版】", frm.Text)
            Assert.Contains(DateTime.Now.ToString("yyyy/MM/dd"), frm.ListBox1.Items.Cast(Of String)())
            Dim keyLine = File.ReadAllLines(Path.Combine(G_MyPath, "LIC.INI")).Single(Function(l) l.StartsWith("KEY="))
            Assert.EndsWith(DateTime.Now.ToString("yyyyMMdd"), keyLine)
        Finally
            ' Closes the default instance so it is not left open for later tests.
            frm.Close()
        End Try
    End Sub

    <Fact>
    Public Sub CopyStart_AfterTrialShowsExpiryAndCopiesNothing()
        Dim src = NewTempDir(), dst = NewTempDir()
        WriteDayFile(src, 2025, 5, 1, 1, "25/05/01", "data")
        Using frm As New FrmMain(), answers As New DialogAnswerer()
            frm.Show()
            frm.txtFROMParentDir.Text = src
            frm.txtTOParentDIR.Text = dst
            ' The real handler runs here, so the ended trial shows only G_TrialVer_Msg2 and
            ' nothing reaches the target.
            frm.btnStart.PerformClick()
            Assert.Equal({G_TrialVer_Msg2}, answers.Messages)
        End Using
        Assert.Empty(Directory.GetFileSystemEntries(dst))
    End Sub
End Class
