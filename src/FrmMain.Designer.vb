<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmMain
    Inherits System.Windows.Forms.Form

    'Form はコンポーネント一覧をクリーンアップするために dispose をオーバーライドします。
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Windows フォーム デザイナーで必要です。
    Private components As System.ComponentModel.IContainer

    'メモ: 以下のプロシージャは Windows フォーム デザイナーで必要です。
    'Windows フォーム デザイナーを使用して変更できます。  
    'コード エディターを使って変更しないでください。
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmMain))
        Me.ListBox1 = New System.Windows.Forms.ListBox()
        Me.btnEnd = New System.Windows.Forms.Button()
        Me.btnStart = New System.Windows.Forms.Button()
        Me.GroupBoxFR = New System.Windows.Forms.GroupBox()
        Me.btnCheckFROM = New System.Windows.Forms.Button()
        Me.btnDispDataFROM = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtFROMmonth = New System.Windows.Forms.TextBox()
        Me.txtFROMyear = New System.Windows.Forms.TextBox()
        Me.txtFROMParentDir = New System.Windows.Forms.TextBox()
        Me.GroupBoxTO = New System.Windows.Forms.GroupBox()
        Me.btnCheckTO = New System.Windows.Forms.Button()
        Me.btnDispData = New System.Windows.Forms.Button()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label11 = New System.Windows.Forms.Label()
        Me.Label12 = New System.Windows.Forms.Label()
        Me.txtTOmonth = New System.Windows.Forms.TextBox()
        Me.txtTOyear = New System.Windows.Forms.TextBox()
        Me.txtTOParentDIR = New System.Windows.Forms.TextBox()
        Me.txtNumMonth = New System.Windows.Forms.TextBox()
        Me.Label13 = New System.Windows.Forms.Label()
        Me.btnClearList = New System.Windows.Forms.Button()
        Me.lblProcess = New System.Windows.Forms.Label()
        Me.GroupBoxFR.SuspendLayout()
        Me.GroupBoxTO.SuspendLayout()
        Me.SuspendLayout()
        '
        'ListBox1
        '
        Me.ListBox1.BackColor = System.Drawing.Color.Black
        Me.ListBox1.ForeColor = System.Drawing.Color.White
        Me.ListBox1.FormattingEnabled = True
        Me.ListBox1.ItemHeight = 12
        Me.ListBox1.Location = New System.Drawing.Point(3, 107)
        Me.ListBox1.Name = "ListBox1"
        Me.ListBox1.Size = New System.Drawing.Size(537, 316)
        Me.ListBox1.TabIndex = 33
        Me.ListBox1.TabStop = False
        '
        'btnEnd
        '
        Me.btnEnd.BackColor = System.Drawing.Color.Navy
        Me.btnEnd.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnEnd.ForeColor = System.Drawing.Color.White
        Me.btnEnd.Location = New System.Drawing.Point(3, 81)
        Me.btnEnd.Name = "btnEnd"
        Me.btnEnd.Size = New System.Drawing.Size(77, 25)
        Me.btnEnd.TabIndex = 0
        Me.btnEnd.Text = "End"
        Me.btnEnd.UseVisualStyleBackColor = False
        '
        'btnStart
        '
        Me.btnStart.BackColor = System.Drawing.Color.Green
        Me.btnStart.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnStart.ForeColor = System.Drawing.Color.White
        Me.btnStart.Location = New System.Drawing.Point(417, 81)
        Me.btnStart.Name = "btnStart"
        Me.btnStart.Size = New System.Drawing.Size(124, 26)
        Me.btnStart.TabIndex = 3
        Me.btnStart.Text = "CopyStart"
        Me.btnStart.UseVisualStyleBackColor = False
        '
        'GroupBoxFR
        '
        Me.GroupBoxFR.Controls.Add(Me.btnCheckFROM)
        Me.GroupBoxFR.Controls.Add(Me.btnDispDataFROM)
        Me.GroupBoxFR.Controls.Add(Me.Label3)
        Me.GroupBoxFR.Controls.Add(Me.Label2)
        Me.GroupBoxFR.Controls.Add(Me.Label1)
        Me.GroupBoxFR.Controls.Add(Me.txtFROMmonth)
        Me.GroupBoxFR.Controls.Add(Me.txtFROMyear)
        Me.GroupBoxFR.Controls.Add(Me.txtFROMParentDir)
        Me.GroupBoxFR.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBoxFR.ForeColor = System.Drawing.Color.White
        Me.GroupBoxFR.Location = New System.Drawing.Point(277, 3)
        Me.GroupBoxFR.Name = "GroupBoxFR"
        Me.GroupBoxFR.Size = New System.Drawing.Size(261, 79)
        Me.GroupBoxFR.TabIndex = 32
        Me.GroupBoxFR.TabStop = False
        Me.GroupBoxFR.Text = "[[[[ FROM ]]]]"
        '
        'btnCheckFROM
        '
        Me.btnCheckFROM.BackColor = System.Drawing.Color.OliveDrab
        Me.btnCheckFROM.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCheckFROM.ForeColor = System.Drawing.Color.White
        Me.btnCheckFROM.Location = New System.Drawing.Point(173, 34)
        Me.btnCheckFROM.Name = "btnCheckFROM"
        Me.btnCheckFROM.Size = New System.Drawing.Size(82, 21)
        Me.btnCheckFROM.TabIndex = 19
        Me.btnCheckFROM.Text = "確認"
        Me.btnCheckFROM.UseVisualStyleBackColor = False
        '
        'btnDispDataFROM
        '
        Me.btnDispDataFROM.BackColor = System.Drawing.Color.Green
        Me.btnDispDataFROM.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDispDataFROM.ForeColor = System.Drawing.Color.White
        Me.btnDispDataFROM.Location = New System.Drawing.Point(173, 55)
        Me.btnDispDataFROM.Name = "btnDispDataFROM"
        Me.btnDispDataFROM.Size = New System.Drawing.Size(82, 21)
        Me.btnDispDataFROM.TabIndex = 20
        Me.btnDispDataFROM.Text = "データ表示"
        Me.btnDispDataFROM.UseVisualStyleBackColor = False
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(149, 39)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(18, 12)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "月"
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(104, 39)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(18, 12)
        Me.Label2.TabIndex = 4
        Me.Label2.Text = "年"
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(4, 19)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(40, 12)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "親DIR"
        '
        'txtFROMmonth
        '
        Me.txtFROMmonth.Location = New System.Drawing.Point(120, 35)
        Me.txtFROMmonth.Name = "txtFROMmonth"
        Me.txtFROMmonth.Size = New System.Drawing.Size(27, 19)
        Me.txtFROMmonth.TabIndex = 18
        Me.txtFROMmonth.Text = "5"
        '
        'txtFROMyear
        '
        Me.txtFROMyear.Location = New System.Drawing.Point(50, 35)
        Me.txtFROMyear.Name = "txtFROMyear"
        Me.txtFROMyear.Size = New System.Drawing.Size(53, 19)
        Me.txtFROMyear.TabIndex = 17
        Me.txtFROMyear.Text = "2025"
        '
        'txtFROMParentDir
        '
        Me.txtFROMParentDir.Location = New System.Drawing.Point(50, 15)
        Me.txtFROMParentDir.Name = "txtFROMParentDir"
        Me.txtFROMParentDir.Size = New System.Drawing.Size(204, 19)
        Me.txtFROMParentDir.TabIndex = 16
        Me.txtFROMParentDir.Text = "C:\GRP01_TORLAZO"
        '
        'GroupBoxTO
        '
        Me.GroupBoxTO.Controls.Add(Me.btnCheckTO)
        Me.GroupBoxTO.Controls.Add(Me.btnDispData)
        Me.GroupBoxTO.Controls.Add(Me.Label10)
        Me.GroupBoxTO.Controls.Add(Me.Label11)
        Me.GroupBoxTO.Controls.Add(Me.Label12)
        Me.GroupBoxTO.Controls.Add(Me.txtTOmonth)
        Me.GroupBoxTO.Controls.Add(Me.txtTOyear)
        Me.GroupBoxTO.Controls.Add(Me.txtTOParentDIR)
        Me.GroupBoxTO.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.GroupBoxTO.ForeColor = System.Drawing.Color.White
        Me.GroupBoxTO.Location = New System.Drawing.Point(5, 3)
        Me.GroupBoxTO.Name = "GroupBoxTO"
        Me.GroupBoxTO.Size = New System.Drawing.Size(260, 79)
        Me.GroupBoxTO.TabIndex = 31
        Me.GroupBoxTO.TabStop = False
        Me.GroupBoxTO.Text = "[[[[ TO]]]]"
        '
        'btnCheckTO
        '
        Me.btnCheckTO.BackColor = System.Drawing.Color.OliveDrab
        Me.btnCheckTO.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnCheckTO.ForeColor = System.Drawing.Color.White
        Me.btnCheckTO.Location = New System.Drawing.Point(173, 34)
        Me.btnCheckTO.Name = "btnCheckTO"
        Me.btnCheckTO.Size = New System.Drawing.Size(82, 21)
        Me.btnCheckTO.TabIndex = 14
        Me.btnCheckTO.Text = "確認"
        Me.btnCheckTO.UseVisualStyleBackColor = False
        '
        'btnDispData
        '
        Me.btnDispData.BackColor = System.Drawing.Color.Green
        Me.btnDispData.Font = New System.Drawing.Font("ＭＳ ゴシック", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnDispData.ForeColor = System.Drawing.Color.White
        Me.btnDispData.Location = New System.Drawing.Point(173, 55)
        Me.btnDispData.Name = "btnDispData"
        Me.btnDispData.Size = New System.Drawing.Size(82, 21)
        Me.btnDispData.TabIndex = 15
        Me.btnDispData.Text = "データ表示"
        Me.btnDispData.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Location = New System.Drawing.Point(149, 39)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(18, 12)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "月"
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(104, 39)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(18, 12)
        Me.Label11.TabIndex = 4
        Me.Label11.Text = "年"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(4, 19)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(40, 12)
        Me.Label12.TabIndex = 3
        Me.Label12.Text = "親DIR"
        '
        'txtTOmonth
        '
        Me.txtTOmonth.Location = New System.Drawing.Point(122, 35)
        Me.txtTOmonth.Name = "txtTOmonth"
        Me.txtTOmonth.Size = New System.Drawing.Size(27, 19)
        Me.txtTOmonth.TabIndex = 13
        Me.txtTOmonth.Text = "1"
        '
        'txtTOyear
        '
        Me.txtTOyear.Location = New System.Drawing.Point(50, 35)
        Me.txtTOyear.Name = "txtTOyear"
        Me.txtTOyear.Size = New System.Drawing.Size(53, 19)
        Me.txtTOyear.TabIndex = 12
        Me.txtTOyear.Text = "2023"
        '
        'txtTOParentDIR
        '
        Me.txtTOParentDIR.Location = New System.Drawing.Point(50, 15)
        Me.txtTOParentDIR.Name = "txtTOParentDIR"
        Me.txtTOParentDIR.Size = New System.Drawing.Size(204, 19)
        Me.txtTOParentDIR.TabIndex = 11
        Me.txtTOParentDIR.Text = "C:\GRP01"
        '
        'txtNumMonth
        '
        Me.txtNumMonth.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.txtNumMonth.Location = New System.Drawing.Point(317, 85)
        Me.txtNumMonth.Name = "txtNumMonth"
        Me.txtNumMonth.Size = New System.Drawing.Size(35, 19)
        Me.txtNumMonth.TabIndex = 2
        Me.txtNumMonth.Text = "13"
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("MS UI Gothic", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(355, 89)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(55, 12)
        Me.Label13.TabIndex = 13
        Me.Label13.Text = "数か月分"
        '
        'btnClearList
        '
        Me.btnClearList.BackColor = System.Drawing.Color.Navy
        Me.btnClearList.Font = New System.Drawing.Font("ＭＳ ゴシック", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(128, Byte))
        Me.btnClearList.ForeColor = System.Drawing.Color.White
        Me.btnClearList.Location = New System.Drawing.Point(80, 81)
        Me.btnClearList.Name = "btnClearList"
        Me.btnClearList.Size = New System.Drawing.Size(77, 25)
        Me.btnClearList.TabIndex = 1
        Me.btnClearList.Text = "Clear"
        Me.btnClearList.UseVisualStyleBackColor = False
        '
        'lblProcess
        '
        Me.lblProcess.BackColor = System.Drawing.Color.Silver
        Me.lblProcess.Location = New System.Drawing.Point(4, 425)
        Me.lblProcess.Name = "lblProcess"
        Me.lblProcess.Size = New System.Drawing.Size(535, 14)
        Me.lblProcess.TabIndex = 34
        Me.lblProcess.Text = "Message"
        '
        'FrmMain
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 12.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Gray
        Me.ClientSize = New System.Drawing.Size(543, 442)
        Me.Controls.Add(Me.lblProcess)
        Me.Controls.Add(Me.btnClearList)
        Me.Controls.Add(Me.Label13)
        Me.Controls.Add(Me.txtNumMonth)
        Me.Controls.Add(Me.GroupBoxTO)
        Me.Controls.Add(Me.GroupBoxFR)
        Me.Controls.Add(Me.btnStart)
        Me.Controls.Add(Me.btnEnd)
        Me.Controls.Add(Me.ListBox1)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmMain"
        Me.Text = "【TEXTOPE】GRP01のコピー"
        Me.GroupBoxFR.ResumeLayout(False)
        Me.GroupBoxFR.PerformLayout()
        Me.GroupBoxTO.ResumeLayout(False)
        Me.GroupBoxTO.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBox1 As System.Windows.Forms.ListBox
    Friend WithEvents btnEnd As System.Windows.Forms.Button
    Friend WithEvents btnStart As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFR As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtFROMmonth As System.Windows.Forms.TextBox
    Friend WithEvents txtFROMyear As System.Windows.Forms.TextBox
    Friend WithEvents txtFROMParentDir As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxTO As System.Windows.Forms.GroupBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtTOmonth As System.Windows.Forms.TextBox
    Friend WithEvents txtTOyear As System.Windows.Forms.TextBox
    Friend WithEvents txtTOParentDIR As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtNumMonth As System.Windows.Forms.TextBox
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents btnClearList As System.Windows.Forms.Button
    Friend WithEvents lblProcess As Label
    Friend WithEvents btnDispDataFROM As Button
    Friend WithEvents btnDispData As Button
    Friend WithEvents btnCheckFROM As Button
    Friend WithEvents btnCheckTO As Button
End Class
